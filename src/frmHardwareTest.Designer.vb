''' <summary>
''' Hardware test view of one channel: its card and channel, the incremental test state, the
''' file send modes, and the last test error the service reported.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHardwareTest
    Inherits System.Windows.Forms.Form

    Public m_sCardId As String = ""
    Public m_sChannelId As String = ""

    Private Sub InitializeComponent()
        Me.chkIncTest = New System.Windows.Forms.CheckBox()
        Me.rbFileOnce = New System.Windows.Forms.RadioButton()
        Me.rbFileForEver = New System.Windows.Forms.RadioButton()
        Me.txtErrors = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'chkIncTest
        '
        Me.chkIncTest.AutoSize = True
        Me.chkIncTest.Location = New System.Drawing.Point(12, 12)
        Me.chkIncTest.Name = "chkIncTest"
        Me.chkIncTest.Text = "Incremental test"
        '
        'rbFileOnce
        '
        Me.rbFileOnce.AutoSize = True
        Me.rbFileOnce.Location = New System.Drawing.Point(12, 38)
        Me.rbFileOnce.Name = "rbFileOnce"
        Me.rbFileOnce.Text = "File once"
        '
        'rbFileForEver
        '
        Me.rbFileForEver.AutoSize = True
        Me.rbFileForEver.Location = New System.Drawing.Point(120, 38)
        Me.rbFileForEver.Name = "rbFileForEver"
        Me.rbFileForEver.Text = "File for ever"
        '
        'txtErrors
        '
        Me.txtErrors.Location = New System.Drawing.Point(12, 64)
        Me.txtErrors.Multiline = True
        Me.txtErrors.Name = "txtErrors"
        Me.txtErrors.ReadOnly = True
        Me.txtErrors.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrors.Size = New System.Drawing.Size(260, 90)
        '
        'frmHardwareTest
        '
        Me.ClientSize = New System.Drawing.Size(284, 166)
        Me.Controls.Add(Me.chkIncTest)
        Me.Controls.Add(Me.rbFileOnce)
        Me.Controls.Add(Me.rbFileForEver)
        Me.Controls.Add(Me.txtErrors)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmHardwareTest"
        Me.Text = "HardwareTest"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend WithEvents chkIncTest As System.Windows.Forms.CheckBox
    Friend WithEvents rbFileOnce As System.Windows.Forms.RadioButton
    Friend WithEvents rbFileForEver As System.Windows.Forms.RadioButton
    Friend WithEvents txtErrors As System.Windows.Forms.TextBox
End Class
