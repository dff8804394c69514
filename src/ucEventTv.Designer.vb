<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(System.Windows.Forms.Button))> _
Partial Class ucEventTv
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
        Me.pnlEvt = New DevComponents.DotNetBar.ExpandablePanel()
        Me.lblSubscriber = New DevComponents.DotNetBar.LabelX()
        Me.lblRing = New DevComponents.DotNetBar.LabelX()
        Me.lblCid = New DevComponents.DotNetBar.LabelX()
        Me.lblDialledNumber = New DevComponents.DotNetBar.LabelX()
        Me.pnlEvt.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEvt
        '
        Me.pnlEvt.AutoSize = True
        Me.pnlEvt.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlEvt.ColorScheme.BarBackground = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarBackground2 = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionBackground = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionBackground2 = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionInactiveBackground = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionInactiveBackground2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionInactiveText = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarCaptionText = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarDockedBorder = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarFloatingBorder = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarPopupBackground = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarPopupBorder = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlEvt.ColorScheme.BarStripeColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.pnlEvt.ColorScheme.CustomizeBackground = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.CustomizeBackground2 = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemCheckedBackground = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemCheckedBackground2 = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemCheckedBorder = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemDesignTimeBorder = System.Drawing.Color.Black
        Me.pnlEvt.ColorScheme.ItemDisabledText = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(141, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemExpandedBackground = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemExpandedBorder = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemHotBackground = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemHotBackground2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(117, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemHotBorder = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemPressedBackground = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemPressedBackground2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemPressedBorder = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemSeparator = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(154, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.ItemSeparatorShade = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuBackground = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuBarBackground = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuBorder = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuSide = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuUnusedBackground = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pnlEvt.ColorScheme.MenuUnusedSide = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.pnlEvt.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlEvt.Controls.Add(Me.lblSubscriber)
        Me.pnlEvt.Controls.Add(Me.lblRing)
        Me.pnlEvt.Controls.Add(Me.lblCid)
        Me.pnlEvt.Controls.Add(Me.lblDialledNumber)
        Me.pnlEvt.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEvt.ExpandOnTitleClick = True
        Me.pnlEvt.Location = New System.Drawing.Point(0, 0)
        Me.pnlEvt.Name = "pnlEvt"
        Me.pnlEvt.Size = New System.Drawing.Size(163, 72)
        Me.pnlEvt.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlEvt.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlEvt.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlEvt.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlEvt.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlEvt.Style.GradientAngle = 90
        Me.pnlEvt.TabIndex = 1
        Me.pnlEvt.TitleHeight = 20
        Me.pnlEvt.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlEvt.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarCaptionInactiveBackground
        Me.pnlEvt.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarCaptionInactiveBackground2
        Me.pnlEvt.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.pnlEvt.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarOuterBorder
        Me.pnlEvt.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.pnlEvt.TitleStyle.ForeColor.Color = System.Drawing.Color.Red
        Me.pnlEvt.TitleStyle.GradientAngle = 90
        Me.pnlEvt.TitleStyle.WordWrap = True
        Me.pnlEvt.TitleText = "[channel Name]"
        '
        'lblSubscriber
        '
        Me.lblSubscriber.AutoSize = True
        Me.lblSubscriber.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSubscriber.Location = New System.Drawing.Point(0, 59)
        Me.lblSubscriber.Name = "lblSubscriber"
        Me.lblSubscriber.Size = New System.Drawing.Size(64, 13)
        Me.lblSubscriber.TabIndex = 4
        Me.lblSubscriber.Text = "[Subscriber]:"
        '
        'lblRing
        '
        Me.lblRing.AutoSize = True
        Me.lblRing.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRing.Location = New System.Drawing.Point(0, 46)
        Me.lblRing.Name = "lblRing"
        Me.lblRing.Size = New System.Drawing.Size(34, 13)
        Me.lblRing.TabIndex = 3
        Me.lblRing.Text = "[Ring]:"
        '
        'lblCid
        '
        Me.lblCid.AutoSize = True
        Me.lblCid.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCid.Location = New System.Drawing.Point(0, 33)
        Me.lblCid.Name = "lblCid"
        Me.lblCid.Size = New System.Drawing.Size(28, 13)
        Me.lblCid.TabIndex = 2
        Me.lblCid.Text = "[Cid]:"
        '
        'lblDialledNumber
        '
        Me.lblDialledNumber.AutoSize = True
        Me.lblDialledNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDialledNumber.Location = New System.Drawing.Point(0, 20)
        Me.lblDialledNumber.Name = "lblDialledNumber"
        Me.lblDialledNumber.Size = New System.Drawing.Size(51, 13)
        Me.lblDialledNumber.TabIndex = 1
        Me.lblDialledNumber.Text = "[Dialled]: "
        '
        'ucEventTv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlEvt)
        Me.Name = "ucEventTv"
        Me.Size = New System.Drawing.Size(163, 73)
        Me.pnlEvt.ResumeLayout(False)
        Me.pnlEvt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlEvt As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents lblCid As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblDialledNumber As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblRing As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblSubscriber As DevComponents.DotNetBar.LabelX

End Class
