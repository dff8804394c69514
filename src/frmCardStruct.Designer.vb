''' <summary>
''' Shows a card's structure as read from CARDS STRUCT: one captioned label for each field.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCardStruct
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.tblFields = New System.Windows.Forms.TableLayoutPanel()
        Me.lblJumperId = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.lblSignallingType = New System.Windows.Forms.Label()
        Me.lblSampleCoding = New System.Windows.Forms.Label()
        Me.lblDSPType = New System.Windows.Forms.Label()
        Me.lblIoModes = New System.Windows.Forms.Label()
        Me.lblDataChannelCount = New System.Windows.Forms.Label()
        Me.lblE11Type = New System.Windows.Forms.Label()
        Me.lblE12Type = New System.Windows.Forms.Label()
        Me.lblFeatures = New System.Windows.Forms.Label()
        Me.lblPortsD = New System.Windows.Forms.Label()
        Me.lblportsSp0 = New System.Windows.Forms.Label()
        Me.lblportsSp16 = New System.Windows.Forms.Label()
        Me.lblHdlcPort = New System.Windows.Forms.Label()
        Me.tblFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblFields
        '
        Me.tblFields.AutoScroll = True
        Me.tblFields.ColumnCount = 2
        Me.tblFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.tblFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFields.Name = "tblFields"
        AddField("BoardJumper ID:", Me.lblJumperId)
        AddField("Card Model:", Me.lblModel)
        AddField("Signalling Type:", Me.lblSignallingType)
        AddField("Samples Coding:", Me.lblSampleCoding)
        AddField("DSP Type:", Me.lblDSPType)
        AddField("IO Modes:", Me.lblIoModes)
        AddField("DataChannel Count:", Me.lblDataChannelCount)
        AddField("E11 Type:", Me.lblE11Type)
        AddField("E12 Type:", Me.lblE12Type)
        AddField("Features:", Me.lblFeatures)
        AddField("Ports:", Me.lblPortsD)
        AddField("Special0 ports:", Me.lblportsSp0)
        AddField("Special16 ports:", Me.lblportsSp16)
        AddField("HDLC port:", Me.lblHdlcPort)
        '
        'frmCardStruct
        '
        Me.ClientSize = New System.Drawing.Size(420, 400)
        Me.Controls.Add(Me.tblFields)
        Me.Name = "frmCardStruct"
        Me.Text = "Card Struct"
        Me.tblFields.ResumeLayout(False)
        Me.tblFields.PerformLayout()
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Adds a row: the caption, then the label that shows the field's value.</summary>
    Private Sub AddField(ByVal sCaption As String, ByVal lblValue As System.Windows.Forms.Label)
        lblValue.AutoSize = True
        Me.tblFields.Controls.Add(New System.Windows.Forms.Label() With {.Text = sCaption, .AutoSize = True})
        Me.tblFields.Controls.Add(lblValue)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend WithEvents tblFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblJumperId As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents lblSignallingType As System.Windows.Forms.Label
    Friend WithEvents lblSampleCoding As System.Windows.Forms.Label
    Friend WithEvents lblDSPType As System.Windows.Forms.Label
    Friend WithEvents lblIoModes As System.Windows.Forms.Label
    Friend WithEvents lblDataChannelCount As System.Windows.Forms.Label
    Friend WithEvents lblE11Type As System.Windows.Forms.Label
    Friend WithEvents lblE12Type As System.Windows.Forms.Label
    Friend WithEvents lblFeatures As System.Windows.Forms.Label
    Friend WithEvents lblPortsD As System.Windows.Forms.Label
    Friend WithEvents lblportsSp0 As System.Windows.Forms.Label
    Friend WithEvents lblportsSp16 As System.Windows.Forms.Label
    Friend WithEvents lblHdlcPort As System.Windows.Forms.Label
End Class
