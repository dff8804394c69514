<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecorderSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecorderSetting))
        Me.lblcFlashTime = New System.Windows.Forms.Label()
        Me.lblcStateClearTimeOut = New System.Windows.Forms.Label()
        Me.lblcNumberClearTimeOut = New System.Windows.Forms.Label()
        Me.lblcCidTimeOut = New System.Windows.Forms.Label()
        Me.nudFlashTime = New System.Windows.Forms.NumericUpDown()
        Me.nudStateClearTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.nudNumberClearTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.nudCidTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudMaxRecordTime = New System.Windows.Forms.NumericUpDown()
        Me.picFlashTime = New System.Windows.Forms.PictureBox()
        Me.picStateClear = New System.Windows.Forms.PictureBox()
        Me.picNumberClear = New System.Windows.Forms.PictureBox()
        Me.picCidTimeOut = New System.Windows.Forms.PictureBox()
        Me.picMaxRecordTime = New System.Windows.Forms.PictureBox()
        CType(Me.nudFlashTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStateClearTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumberClearTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCidTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudMaxRecordTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFlashTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStateClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNumberClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCidTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMaxRecordTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcFlashTime
        '
        Me.lblcFlashTime.AutoSize = True
        Me.lblcFlashTime.Location = New System.Drawing.Point(3, 0)
        Me.lblcFlashTime.Name = "lblcFlashTime"
        Me.lblcFlashTime.Size = New System.Drawing.Size(61, 13)
        Me.lblcFlashTime.TabIndex = 0
        Me.lblcFlashTime.Text = "Flash Time:"
        '
        'lblcStateClearTimeOut
        '
        Me.lblcStateClearTimeOut.AutoSize = True
        Me.lblcStateClearTimeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblcStateClearTimeOut.Location = New System.Drawing.Point(3, 30)
        Me.lblcStateClearTimeOut.Name = "lblcStateClearTimeOut"
        Me.lblcStateClearTimeOut.Size = New System.Drawing.Size(128, 30)
        Me.lblcStateClearTimeOut.TabIndex = 3
        Me.lblcStateClearTimeOut.Text = "State Clear Time Out:"
        Me.lblcStateClearTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblcNumberClearTimeOut
        '
        Me.lblcNumberClearTimeOut.AutoSize = True
        Me.lblcNumberClearTimeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblcNumberClearTimeOut.Location = New System.Drawing.Point(3, 60)
        Me.lblcNumberClearTimeOut.Name = "lblcNumberClearTimeOut"
        Me.lblcNumberClearTimeOut.Size = New System.Drawing.Size(128, 30)
        Me.lblcNumberClearTimeOut.TabIndex = 6
        Me.lblcNumberClearTimeOut.Text = "Number Clear Time Out:"
        Me.lblcNumberClearTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblcCidTimeOut
        '
        Me.lblcCidTimeOut.AutoSize = True
        Me.lblcCidTimeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblcCidTimeOut.Location = New System.Drawing.Point(3, 90)
        Me.lblcCidTimeOut.Name = "lblcCidTimeOut"
        Me.lblcCidTimeOut.Size = New System.Drawing.Size(128, 30)
        Me.lblcCidTimeOut.TabIndex = 9
        Me.lblcCidTimeOut.Text = "Cid Time Out:"
        Me.lblcCidTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudFlashTime
        '
        Me.nudFlashTime.Location = New System.Drawing.Point(137, 3)
        Me.nudFlashTime.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudFlashTime.Name = "nudFlashTime"
        Me.nudFlashTime.Size = New System.Drawing.Size(60, 20)
        Me.nudFlashTime.TabIndex = 1
        '
        'nudStateClearTimeOut
        '
        Me.nudStateClearTimeOut.Location = New System.Drawing.Point(137, 33)
        Me.nudStateClearTimeOut.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudStateClearTimeOut.Name = "nudStateClearTimeOut"
        Me.nudStateClearTimeOut.Size = New System.Drawing.Size(60, 20)
        Me.nudStateClearTimeOut.TabIndex = 4
        '
        'nudNumberClearTimeOut
        '
        Me.nudNumberClearTimeOut.Location = New System.Drawing.Point(137, 63)
        Me.nudNumberClearTimeOut.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudNumberClearTimeOut.Name = "nudNumberClearTimeOut"
        Me.nudNumberClearTimeOut.Size = New System.Drawing.Size(60, 20)
        Me.nudNumberClearTimeOut.TabIndex = 7
        '
        'nudCidTimeOut
        '
        Me.nudCidTimeOut.Location = New System.Drawing.Point(137, 93)
        Me.nudCidTimeOut.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudCidTimeOut.Name = "nudCidTimeOut"
        Me.nudCidTimeOut.Size = New System.Drawing.Size(60, 20)
        Me.nudCidTimeOut.TabIndex = 10
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(6, 157)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(90, 157)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 2
        Me.btnDefault.Text = "Default"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(267, 156)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(187, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(203, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 30)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "[MilliSecodn(s)]"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(203, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 30)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "[MilliSecodn(s)]"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(203, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 30)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "[MilliSecodn(s)]"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(203, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 30)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "[Secodn(s)]"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblcFlashTime, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcStateClearTimeOut, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcNumberClearTimeOut, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcCidTimeOut, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudFlashTime, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.nudStateClearTimeOut, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.nudNumberClearTimeOut, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudCidTimeOut, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.nudMaxRecordTime, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.picFlashTime, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picStateClear, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.picNumberClear, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.picCidTimeOut, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.picMaxRecordTime, 3, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(339, 148)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(203, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 30)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "[Minute(s)]"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 30)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Max Record Time:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudMaxRecordTime
        '
        Me.nudMaxRecordTime.Location = New System.Drawing.Point(137, 123)
        Me.nudMaxRecordTime.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudMaxRecordTime.Name = "nudMaxRecordTime"
        Me.nudMaxRecordTime.Size = New System.Drawing.Size(60, 20)
        Me.nudMaxRecordTime.TabIndex = 13
        '
        'picFlashTime
        '
        Me.picFlashTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picFlashTime.Location = New System.Drawing.Point(297, 3)
        Me.picFlashTime.Name = "picFlashTime"
        Me.picFlashTime.Size = New System.Drawing.Size(34, 24)
        Me.picFlashTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFlashTime.TabIndex = 7
        Me.picFlashTime.TabStop = False
        '
        'picStateClear
        '
        Me.picStateClear.Location = New System.Drawing.Point(297, 33)
        Me.picStateClear.Name = "picStateClear"
        Me.picStateClear.Size = New System.Drawing.Size(34, 24)
        Me.picStateClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStateClear.TabIndex = 8
        Me.picStateClear.TabStop = False
        '
        'picNumberClear
        '
        Me.picNumberClear.Location = New System.Drawing.Point(297, 63)
        Me.picNumberClear.Name = "picNumberClear"
        Me.picNumberClear.Size = New System.Drawing.Size(34, 24)
        Me.picNumberClear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picNumberClear.TabIndex = 9
        Me.picNumberClear.TabStop = False
        '
        'picCidTimeOut
        '
        Me.picCidTimeOut.Location = New System.Drawing.Point(297, 93)
        Me.picCidTimeOut.Name = "picCidTimeOut"
        Me.picCidTimeOut.Size = New System.Drawing.Size(34, 24)
        Me.picCidTimeOut.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCidTimeOut.TabIndex = 10
        Me.picCidTimeOut.TabStop = False
        '
        'picMaxRecordTime
        '
        Me.picMaxRecordTime.Location = New System.Drawing.Point(297, 123)
        Me.picMaxRecordTime.Name = "picMaxRecordTime"
        Me.picMaxRecordTime.Size = New System.Drawing.Size(34, 24)
        Me.picMaxRecordTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMaxRecordTime.TabIndex = 11
        Me.picMaxRecordTime.TabStop = False
        '
        'frmRecorderSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 188)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRecorderSetting"
        Me.Text = "frmRecorderSetting"
        CType(Me.nudFlashTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStateClearTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumberClearTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCidTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudMaxRecordTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFlashTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStateClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNumberClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCidTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMaxRecordTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblcFlashTime As System.Windows.Forms.Label
    Friend WithEvents lblcStateClearTimeOut As System.Windows.Forms.Label
    Friend WithEvents lblcNumberClearTimeOut As System.Windows.Forms.Label
    Friend WithEvents lblcCidTimeOut As System.Windows.Forms.Label
    Friend WithEvents nudFlashTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudStateClearTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudNumberClearTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCidTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudMaxRecordTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents picFlashTime As System.Windows.Forms.PictureBox
    Friend WithEvents picStateClear As System.Windows.Forms.PictureBox
    Friend WithEvents picNumberClear As System.Windows.Forms.PictureBox
    Friend WithEvents picCidTimeOut As System.Windows.Forms.PictureBox
    Friend WithEvents picMaxRecordTime As System.Windows.Forms.PictureBox
End Class
