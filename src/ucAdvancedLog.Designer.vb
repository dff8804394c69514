<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAdvancedLog
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tblpnl = New System.Windows.Forms.TableLayoutPanel()
        Me.lv = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.btnClear = New DevComponents.DotNetBar.ButtonX
        Me.btnPause = New DevComponents.DotNetBar.ButtonX
        Me.btnSave = New DevComponents.DotNetBar.ButtonX
        Me.tblpnl.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblpnl
        '
        Me.tblpnl.BackColor = System.Drawing.Color.Transparent
        Me.tblpnl.ColumnCount = 1
        Me.tblpnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnl.Controls.Add(Me.lv, 0, 0)
        Me.tblpnl.Controls.Add(Me.pnl, 0, 1)
        Me.tblpnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnl.Location = New System.Drawing.Point(0, 0)
        Me.tblpnl.Name = "tblpnl"
        Me.tblpnl.RowCount = 2
        Me.tblpnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tblpnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnl.Size = New System.Drawing.Size(309, 144)
        Me.tblpnl.TabIndex = 3
        '
        'lv
        '
        Me.lv.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer))
        '
        '
        '
        Me.lv.Border.BackColor2SchemePart = CType(0, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BackColorBlend.AddRange(New DevComponents.DotNetBar.BackgroundColorBlend() {New DevComponents.DotNetBar.BackgroundColorBlend(System.Drawing.Color.MistyRose, 0.0!)})
        Me.lv.Border.BackColorSchemePart = CType(6, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderBottomWidth = 10
        Me.lv.Border.BorderColor2SchemePart = CType(4, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderColorLight2SchemePart = CType(59, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderColorLightSchemePart = CType(0, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderColorSchemePart = CType(6, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderLeftWidth = 10
        Me.lv.Border.BorderRightWidth = 10
        Me.lv.Border.BorderTopColorSchemePart = CType(4, DevComponents.DotNetBar.eColorSchemePart)
        Me.lv.Border.BorderTopWidth = 10
        Me.lv.Border.Class = "ListViewBorder"
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv.Location = New System.Drawing.Point(3, 3)
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(303, 106)
        Me.lv.TabIndex = 0
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 6000
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.btnClear)
        Me.pnl.Controls.Add(Me.btnPause)
        Me.pnl.Controls.Add(Me.btnSave)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Location = New System.Drawing.Point(3, 115)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(303, 26)
        Me.pnl.TabIndex = 1
        '
        'btnClear
        '
        Me.btnClear.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClear.Image = My.Resources.Resources.Deleted
        Me.btnClear.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.btnClear.Location = New System.Drawing.Point(0, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(59, 21)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "Clear"
        '
        'btnPause
        '
        Me.btnPause.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPause.Image = My.Resources.Resources.PauseHS
        Me.btnPause.Location = New System.Drawing.Point(65, 3)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.PressedImage = My.Resources.Resources.PlayHS
        Me.btnPause.Size = New System.Drawing.Size(78, 21)
        Me.btnPause.TabIndex = 14
        Me.btnPause.Text = "Pause"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.Image = My.Resources.Resources.saveHS
        Me.btnSave.Location = New System.Drawing.Point(149, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlS)
        Me.btnSave.Size = New System.Drawing.Size(101, 21)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save to file..."
        Me.btnSave.Visible = False
        '
        'ucAdvancedLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        AutoSize = True
        Me.Controls.Add(Me.tblpnl)
        Me.Name = "ucAdvancedLog"
        Me.Size = New System.Drawing.Size(309, 144)
        Me.tblpnl.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblpnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lv As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents btnClear As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnPause As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSave As DevComponents.DotNetBar.ButtonX
End Class
