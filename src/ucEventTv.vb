''' <summary>
''' A user control that shows one channel's telephony events in a collapsible panel titled with the
''' channel name, with callers pushing dialled digits, ring, caller ID and subscriber text into its
''' labels.
''' </summary>
Public Class ucEventTv
    Private m_sChannelName As String = ""
    Public bSaved As Boolean = True

    Public ReadOnly Property ChannelName() As String
        Get
            Return m_sChannelName
        End Get
    End Property

    Sub New(ByVal sChannelName As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_sChannelName = sChannelName
        pnlEvt.TitleText = sChannelName

    End Sub

    Private Sub pnlEvt_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles pnlEvt.ExpandedChanged
        ' Sizing the control to the panel lets the host's layout follow collapse and expand.
        Me.Height = pnlEvt.Height
        Me.Width = pnlEvt.Width

    End Sub

    Public Sub SaveStateChanged(bNewState As Boolean)
        ' True paints the title red and leaves the panel as it is; false greys it and collapses
        ' it.
        If bNewState Then
            pnlEvt.TitleStyle.ForeColor.Color = System.Drawing.Color.Red
            bSaved = True
        Else
            pnlEvt.TitleStyle.ForeColor.Color = System.Drawing.Color.Gray
            pnlEvt.Expanded = False
            bSaved = False
        End If
    End Sub

    Public Sub DTMFDetect(ByVal sDtmf As String)
        ' Every 't' and 'p' is stripped, so "t12p" shows as 12, in red here and blue for pulse.
        lblDialledNumber.Text = "[Dialled]: <font color=""#ED1C24"">" & sDtmf.Replace("t", "").Replace("p", "") & "</font>"
    End Sub

    Public Sub PulseDetect(ByVal sPulse As String)
        lblDialledNumber.Text = "[Dialled]: <font color=""#0072BC"">" & sPulse.Replace("t", "").Replace("p", "") & "</font>"
    End Sub

    Public Sub RingDetect(ByVal sRing As String)
        lblRing.Text = "[Ring]: " & sRing
    End Sub

    Public Sub Cid(ByVal sCid As String)
        lblCid.Text = "[Cid]: " & sCid
    End Sub

    Public Sub SubscriberDetect(ByVal sSubscriber As String)
        lblSubscriber.Text = "[Subscriber]: " & sSubscriber
    End Sub


End Class
