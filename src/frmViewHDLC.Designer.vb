<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewHDLC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewHDLC))
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.btnPause = New DevComponents.DotNetBar.ButtonItem
        Me.btnClear = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveAll = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveBits = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveBin = New DevComponents.DotNetBar.ButtonItem
        Me.btnSaveHex = New DevComponents.DotNetBar.ButtonItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtHex = New System.Windows.Forms.TextBox
        Me.txtAscii = New System.Windows.Forms.TextBox
        Me.lvAll = New System.Windows.Forms.ListView
        Me.colTime = New System.Windows.Forms.ColumnHeader
        Me.colBytes = New System.Windows.Forms.ColumnHeader
        Me.colText = New System.Windows.Forms.ColumnHeader
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bar1
        '
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnPause, Me.btnClear, Me.btnSaveAll, Me.btnSaveBits, Me.btnSaveBin, Me.btnSaveHex})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(747, 41)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.Bar1.TabIndex = 3
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'btnPause
        '
        Me.btnPause.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnPause.Image = My.Resources.Resources.RunBlue
        Me.btnPause.ImagePaddingHorizontal = 8
        Me.btnPause.Name = "btnPause"
        Me.btnPause.PressedImage = My.Resources.Resources.ConnectingBlue
        Me.btnPause.Text = "  Pause"
        '
        'btnClear
        '
        Me.btnClear.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnClear.Image = My.Resources.Resources.Deleted
        Me.btnClear.ImagePaddingHorizontal = 8
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Text = "Clear All"
        '
        'btnSaveAll
        '
        Me.btnSaveAll.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveAll.Image = CType(resources.GetObject("btnSaveAll.Image"), System.Drawing.Image)
        Me.btnSaveAll.ImageFixedSize = New System.Drawing.Size(32, 32)
        Me.btnSaveAll.ImagePaddingHorizontal = 8
        Me.btnSaveAll.Name = "btnSaveAll"
        Me.btnSaveAll.Text = " Save All..."
        '
        'btnSaveBits
        '
        Me.btnSaveBits.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveBits.Image = CType(resources.GetObject("btnSaveBits.Image"), System.Drawing.Image)
        Me.btnSaveBits.ImageFixedSize = New System.Drawing.Size(32, 32)
        Me.btnSaveBits.ImagePaddingHorizontal = 8
        Me.btnSaveBits.Name = "btnSaveBits"
        Me.btnSaveBits.Text = " Save Asci"
        '
        'btnSaveBin
        '
        Me.btnSaveBin.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveBin.Image = CType(resources.GetObject("btnSaveBin.Image"), System.Drawing.Image)
        Me.btnSaveBin.ImageFixedSize = New System.Drawing.Size(32, 32)
        Me.btnSaveBin.ImagePaddingHorizontal = 8
        Me.btnSaveBin.Name = "btnSaveBin"
        Me.btnSaveBin.Text = "Save Bin"
        Me.btnSaveBin.Visible = False
        '
        'btnSaveHex
        '
        Me.btnSaveHex.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btnSaveHex.Image = CType(resources.GetObject("btnSaveHex.Image"), System.Drawing.Image)
        Me.btnSaveHex.ImageFixedSize = New System.Drawing.Size(32, 32)
        Me.btnSaveHex.ImagePaddingHorizontal = 8
        Me.btnSaveHex.Name = "btnSaveHex"
        Me.btnSaveHex.Text = "Save Hex"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "text files|*.txt|bin files|*.bin"
        Me.SaveFileDialog1.SupportMultiDottedExtensions = True
        Me.SaveFileDialog1.Title = "Save hdlc..."
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 78.41328!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.58672!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtHex, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtAscii, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lvAll, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 41)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(747, 447)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'txtHex
        '
        Me.txtHex.BackColor = System.Drawing.SystemColors.Window
        Me.txtHex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHex.Location = New System.Drawing.Point(648, 3)
        Me.txtHex.Multiline = True
        Me.txtHex.Name = "txtHex"
        Me.txtHex.ReadOnly = True
        Me.txtHex.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHex.Size = New System.Drawing.Size(96, 441)
        Me.txtHex.TabIndex = 12
        '
        'txtAscii
        '
        Me.txtAscii.BackColor = System.Drawing.SystemColors.Window
        Me.txtAscii.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAscii.Location = New System.Drawing.Point(509, 3)
        Me.txtAscii.Multiline = True
        Me.txtAscii.Name = "txtAscii"
        Me.txtAscii.ReadOnly = True
        Me.txtAscii.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAscii.Size = New System.Drawing.Size(133, 441)
        Me.txtAscii.TabIndex = 8
        '
        'lvAll
        '
        Me.lvAll.BackColor = System.Drawing.Color.DarkGray
        Me.lvAll.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTime, Me.colBytes, Me.colText})
        Me.lvAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvAll.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lvAll.ForeColor = System.Drawing.Color.White
        Me.lvAll.FullRowSelect = True
        Me.lvAll.Location = New System.Drawing.Point(3, 3)
        Me.lvAll.Name = "lvAll"
        Me.lvAll.Size = New System.Drawing.Size(500, 441)
        Me.lvAll.TabIndex = 13
        Me.lvAll.UseCompatibleStateImageBehavior = False
        Me.lvAll.View = System.Windows.Forms.View.Details
        '
        'colTime
        '
        Me.colTime.Text = "Time"
        '
        'colBytes
        '
        Me.colBytes.Text = "# Byte(s)"
        Me.colBytes.Width = 100
        '
        'colText
        '
        Me.colText.Text = "Text"
        Me.colText.Width = 600
        '
        'frmViewHDLC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 488)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Bar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmViewHDLC"
        Me.Text = "View HDLC"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents btnPause As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnClear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveBits As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtHex As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveHex As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnSaveBin As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents txtAscii As System.Windows.Forms.TextBox
    Friend WithEvents lvAll As System.Windows.Forms.ListView
    Friend WithEvents colTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBytes As System.Windows.Forms.ColumnHeader
    Friend WithEvents colText As System.Windows.Forms.ColumnHeader
End Class
