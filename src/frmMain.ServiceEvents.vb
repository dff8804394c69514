' Mirrors events from the hardware service connection into the main form's tree view, and also
' handles startup login and the child forms this form opens. The tree's first root node holds one
' server node, under it card nodes, and under each card its channel nodes. A channel's image key
' is also its state: ringing, on hook, off hook and online each have a plain and a recording
' variant, and every handler chooses its next key from the current one. Each channel node's Tag
' holds a clsChannelInfo that the handlers update. Handlers find nodes through GetNode, and most
' of them do nothing when it returns Nothing, so channel events change the tree only after
' CheckCard has built that card's channel nodes. tbChannel.Tag holds the channel node shown in the
' detail panel, and handlers update its controls only when the event is for that node.
Imports System.Drawing.Drawing2D
Imports System.ServiceProcess
Imports System.Collections.ObjectModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Constants "


#End Region

#Region " Members "

#End Region

#Region " Initialization "

    ''' <summary>
    ''' Shows the main form either at once or after a successful login. A non-empty server name is
    ''' first stored in settings; an empty one keeps the stored name.
    ''' </summary>
    Public Sub Init(ByVal sServer As String)
        If (sServer.Length > 0) Then
            My.Settings.Server = sServer
        End If
        ' The login dialog is created on every path, so it is disposed at the end even when it was
        ' never shown.
        Dim frm As New frmLogin
        ' When the stored user name and password equal this fixed pair, the login dialog is
        ' skipped. Otherwise the form is shown only if the dialog returns OK, and on any other
        ' result Init returns with the form still hidden.
        If (My.Settings.UserName = "NORVIVEX") And (My.Settings.Password = "PASSWORD_PLACEHOLDER") Then
            Show()
        Else
            If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Show()
            End If
        End If
        frm.Dispose()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns the pen for the newest channel, creating one pen per call when there are fewer pens
    ''' than channels. With 3 pens and 3 channels it returns pen index 2. With 2 pens and 3 channels
    ''' it adds a third pen and returns it. m_colors must already hold at least one pen, because the
    ''' new pen takes its width from pen 0.
    ''' </summary>
    Public ReadOnly Property LastColors() As Pen
        Get
            If (m_colors.Count >= m_channels.Count) Then
                Return m_colors.Item(m_channels.Count - 1)
            End If
            ' r.Next has an exclusive upper bound, so each colour component falls in 0 to 254.
            Dim c As Color = Color.FromArgb(r.Next(0, 255), r.Next(0, 255), r.Next(0, 255))
            Dim newPen As New System.Drawing.Pen(c, m_colors.Item(0).Width)
            m_colors.Add(newPen)
            Return newPen

        End Get
    End Property

    ''' <summary>
    ''' The form is created lazily and created again once the cached one is disposed, so a caller
    ''' always gets a live form. The setter only replaces the cached reference. The properties below
    ''' follow the same pattern.
    ''' </summary>
    Public Property RegisterForm() As frmChooseServer
        Get
            If IsNothing(m_frmRegister) OrElse m_frmRegister.IsDisposed Then
                m_frmRegister = New frmChooseServer
            End If
            Return m_frmRegister
        End Get
        Set(ByVal Value As frmChooseServer)
            m_frmRegister = Value
        End Set
    End Property

    Public Property SplashForm() As spl
        Get
            If IsNothing(m_spl) OrElse m_spl.IsDisposed Then
                m_spl = New spl
            End If
            Return m_spl
        End Get
        Set(ByVal Value As spl)
            m_spl = Value
        End Set
    End Property


    Public Property CardStructForm() As frmCardStruct
        Get
            If IsNothing(m_CardStruct) OrElse m_CardStruct.IsDisposed Then
                m_CardStruct = New frmCardStruct
            End If
            Return m_CardStruct
        End Get
        Set(ByVal Value As frmCardStruct)
            m_CardStruct = Value
        End Set
    End Property
    ''' <summary>
    ''' IncTestCardError reads this form's controls, so when no live test form exists, that read
    ''' creates a new one.
    ''' </summary>
    Public Property HardwareTestForm() As frmHardwareTest
        Get
            If IsNothing(m_HardwareTest) OrElse m_HardwareTest.IsDisposed Then
                m_HardwareTest = New frmHardwareTest
            End If
            Return m_HardwareTest
        End Get
        Set(ByVal Value As frmHardwareTest)
            m_HardwareTest = Value
        End Set
    End Property

    Public Property ViewHDLCForm() As frmViewHDLC
        Get
            If IsNothing(m_frmViewHDLC) OrElse m_frmViewHDLC.IsDisposed Then
                m_frmViewHDLC = New frmViewHDLC
            End If
            Return m_frmViewHDLC
        End Get
        Set(ByVal Value As frmViewHDLC)
            m_frmViewHDLC = Value
        End Set
    End Property
    Public Property SignalForm() As frmSignal
        Get
            If IsNothing(m_frmSignal) OrElse m_frmSignal.IsDisposed Then
                m_frmSignal = New frmSignal
            End If
            Return m_frmSignal
        End Get
        Set(ByVal Value As frmSignal)
            m_frmSignal = Value
        End Set
    End Property

    ''' <summary>
    ''' DetachCard calls Close through this getter, so when no live form exists it first creates one
    ''' and then closes it.
    ''' </summary>
    Public Property DCForm() As frmDC
        Get
            If IsNothing(m_frmDC) OrElse m_frmDC.IsDisposed Then
                m_frmDC = New frmDC
            End If
            Return m_frmDC
        End Get
        Set(ByVal Value As frmDC)
            m_frmDC = Value
        End Set
    End Property

    ''' <summary>
    ''' Ends each process with this fixed name and then makes sure the THW Windows service is
    ''' started on sServer.
    ''' </summary>
    Private Sub PrepareEnv(ByVal sServer As String)
        'kill all other TELSAVAS Process 
        Try
            Dim clsProcess() As Process = Process.GetProcessesByName("NorvivexVAS")
            For iIndex As Integer = 0 To clsProcess.Length - 1
                ' Each process is killed in its own Try, so one failure, such as the process
                ' having already exited, does not stop the loop.
                Try
                    clsProcess(iIndex).Kill()
                    clsProcess(iIndex).CloseMainWindow()
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        'use service 
        Try
            ' ServiceController.Start only asks the service to start and does not wait for it to
            ' be running. A missing service or denied access ends up in the empty Catch.
            Dim c As New ServiceController("THW", sServer)
            If (c.Status <> ServiceProcess.ServiceControllerStatus.Running) Then
                c.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " EventHandlers "

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title combines a fixed caption with the text returned by clsDebugInfo.
        Text = "RecorderTester Version: " & clsDebugInfo.GetPersianDebugDate_MonthExtended()
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Only THW connection events are handled, and other service types fall through with no change.
    ''' The root node Tv.Nodes(0) must already exist.
    ''' </summary>
    Public Sub ConnectionStateChanged(ByVal sServer As String, ByVal State As EnumMdl.enmConnectionState, ByVal ServiceType As EnumMdl.enmServiceType)
        Select Case ServiceType
            Case EnumMdl.enmServiceType.THW
                Select Case State
                    Case EnumMdl.enmConnectionState.Connected
                        ' The server node is created only once, keyed and labelled by sServer,
                        ' with a placeholder child so the tree shows an expand glyph before any
                        ' cards are loaded. Later calls recolour Nodes(0).Nodes(0) whatever
                        ' sServer they pass.
                        If Tv.Nodes(0).Nodes.Count = 0 Then
                            Tv.Nodes(0).Nodes.Add(sServer, sServer, CONNECTEDSERVER, CONNECTEDSERVER)
                            Tv.Nodes(0).Nodes(0).Nodes.Add("initilaizing...")
                        End If
                        Tv.Nodes(0).Nodes(0).ImageKey = CONNECTEDSERVER
                        Tv.Nodes(0).Nodes(0).SelectedImageKey = CONNECTEDSERVER
                    Case EnumMdl.enmConnectionState.DisConnected
                        If Tv.Nodes(0).Nodes.Count = 0 Then
                            Tv.Nodes(0).Nodes.Add(sServer, sServer, STOPEDSERVER, STOPEDSERVER)
                            Tv.Nodes(0).Nodes(0).Nodes.Add("initilaizing...")
                        End If
                        Tv.Nodes(0).Nodes(0).ImageKey = STOPEDSERVER
                        Tv.Nodes(0).Nodes(0).SelectedImageKey = STOPEDSERVER
                    ' In the tree, Connecting and Unknown share one image, but the status label
                    ' below tells them apart.
                    Case Else 'Unknown, Connecting
                        If Tv.Nodes(0).Nodes.Count = 0 Then
                            Tv.Nodes(0).Nodes.Add(sServer, sServer, UNKNOWNSERVER, UNKNOWNSERVER)
                            Tv.Nodes(0).Nodes(0).Nodes.Add("initilaizing...")
                        End If
                        Tv.Nodes(0).Nodes(0).ImageKey = UNKNOWNSERVER
                        Tv.Nodes(0).Nodes(0).SelectedImageKey = UNKNOWNSERVER
                End Select
                Tv.Nodes(0).Expand()
                Select Case State
                    Case EnumMdl.enmConnectionState.Connected
                        Me.lblTHWState.Image = My.Resources.RunBlue
                        Me.lblTHWState.ToolTipText = "Connected"
                    Case EnumMdl.enmConnectionState.Connecting
                        Me.lblTHWState.Image = My.Resources.ConnectingBlue
                        Me.lblTHWState.ToolTipText = "Connecting"
                    Case EnumMdl.enmConnectionState.DisConnected
                        Me.lblTHWState.Image = My.Resources.StopBlue
                        Me.lblTHWState.ToolTipText = "DisConnected"
                    Case EnumMdl.enmConnectionState.Unknown
                        Me.lblTHWState.Image = My.Resources.UnknownBlue
                        Me.lblTHWState.ToolTipText = "Unknown"
                End Select
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Marks a card online, stores the card description from the service in its Tag, and sizes its
    ''' channel list to the data channel count found in that description.
    ''' </summary>
    Private Sub CheckCard(ByVal card As TreeNode, ByVal sCard As String)
        card.ImageKey = CARDONLINE
        card.SelectedImageKey = CARDONLINE
        Dim count As Integer = 0
        ' The card node's name is reduced to its number before the query, so "Card 3" becomes "3".
        Dim info As String = m_THWConnection.CardInfo(sCard.Replace(" ", "").Replace("Card", ""))
        card.Tag = info
        ' The count comes from the line at DATACHANNELCOUNTLOC, after the first colon. For a line
        ' such as "Channels:30" the count is 30. A description with fewer lines, or a line with no
        ' colon, throws here instead of reaching the message. On a parse failure the card keeps
        ' its online image and its Tag.
        If Not Integer.TryParse(info.Replace(vbCr, "").Split(vbLf)(DATACHANNELCOUNTLOC).Split(":")(1), count) Then
            MsgBox("not enouph parameter")
            Exit Sub
        End If
        ' Nodes are updated only when the card already has more than two children. The last two
        ' nodes are the special zero and 16 channels, and when there are more than 34 data
        ' channels the last four are two such pairs.
        If card.Nodes.Count > 2 Then
            card.Nodes(card.Nodes.Count - 1).ImageKey = CHANNEL16ONLINE
            card.Nodes(card.Nodes.Count - 1).SelectedImageKey = CHANNEL16ONLINE
            card.Nodes(card.Nodes.Count - 2).ImageKey = CHANNELZEROONLINE
            card.Nodes(card.Nodes.Count - 2).SelectedImageKey = CHANNELZEROONLINE
            If (count > 34) Then
                card.Nodes(card.Nodes.Count - 3).ImageKey = CHANNEL16ONLINE
                card.Nodes(card.Nodes.Count - 3).SelectedImageKey = CHANNEL16ONLINE
                card.Nodes(card.Nodes.Count - 4).ImageKey = CHANNELZEROONLINE
                card.Nodes(card.Nodes.Count - 4).SelectedImageKey = CHANNELZEROONLINE
            End If
            ' The first count nodes are set online. A missing node is appended under the key and
            ' text "Channel n", where n is one-based, so when the loop reaches index i the node
            ' count is exactly i.
            For iIndex As Integer = 0 To count - 1
                If card.Nodes.Count > iIndex Then
                    card.Nodes(iIndex).ImageKey = CHANNELONLINE
                    card.Nodes(iIndex).SelectedImageKey = CHANNELONLINE
                Else
                    card.Nodes.Add("Channel " & (iIndex + 1).ToString, "Channel " & (iIndex + 1).ToString, CHANNELONLINE, CHANNELONLINE)
                    card.Nodes(iIndex).StateImageIndex = 0
                End If
            Next
            ' For example, with 12 nodes and count 8 the range runs from 8 to 12 - 3 = 9. Nodes 8
            ' and 9 are removed, which keeps channels 0 to 7 and the two trailing nodes.
            Try
                Dim nods As New System.Collections.ArrayList
                ' The surplus channel nodes, from index count up to the last one before the
                ' trailing nodes, are collected before any is removed, so removals do not shift
                ' the indexes still being read. An exception from an index past the end is
                ' swallowed, and then nothing is removed.
                For iIndex As Integer = count To CInt(IIf(count > 34, card.Nodes.Count - 5, card.Nodes.Count - 3))
                    nods.Add(card.Nodes.Item(iIndex))
                Next

                For iIndex As Integer = 0 To nods.Count - 1
                    card.Nodes.Remove(nods(iIndex))
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the outcome of a pattern test as a good or bad card image. Events for unknown cards
    ''' are ignored.
    ''' </summary>
    Private Sub PatternState(ByVal bOk As Boolean, ByVal sServer As String, ByVal sCard As String)
        Dim c As TreeNode = GetNode(sServer, sCard)
        If IsNothing(c) Then Exit Sub
        If bOk Then
            c.ImageKey = CARDOK
            c.SelectedImageKey = CARDOK
        Else
            c.ImageKey = CARDBAD
            c.SelectedImageKey = CARDBAD
        End If
    End Sub

    ''' <summary>
    ''' The channel name loses its spaces before the lookup. A hook level that is not an integer
    ''' leaves the stored level unchanged. The node's Tag must be a clsChannelInfo.
    ''' </summary>
    Private Sub HookLevel(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sHookLevel As String)
        Dim ch As TreeNode = GetNode(sServer, sCard, sChannel.Replace(" ", ""))
        If Not IsNothing(ch) Then
            Dim i As Integer = 0
            If Integer.TryParse(sHookLevel, i) Then
                CType(ch.Tag, clsChannelInfo).m_nHookLevel = i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts a card and all of its channel nodes into their offline images, mirroring the online
    ''' layout that CheckCard sets.
    ''' </summary>
    Private Sub DetachCard(ByVal sServer As String, ByVal sCard As String)
        Try
            ' Any exception from closing the form is ignored, so the tree update below always
            ' runs.
            DCForm.Close()
        Catch ex As Exception
        End Try
        Dim c As TreeNode = GetNode(sServer, sCard)
        If Not IsNothing(c) Then
            c.ImageKey = CARDOFFLINE
            c.SelectedImageKey = CARDOFFLINE

            If (c.Nodes.Count > 2) Then
                ' The four-node layout is chosen here from the node count, where CheckCard uses
                ' the parsed channel count. For example, 38 nodes give 38 - 2 = 36, which is above
                ' 34.
                Dim real As Integer = c.Nodes.Count
                c.Nodes(c.Nodes.Count - 1).ImageKey = CHANNEL16OFFLINE
                c.Nodes(c.Nodes.Count - 1).SelectedImageKey = CHANNEL16OFFLINE
                c.Nodes(c.Nodes.Count - 2).ImageKey = CHANNELZEROOFFLINE
                c.Nodes(c.Nodes.Count - 2).SelectedImageKey = CHANNELZEROOFFLINE
                ' Four trailing nodes only for more than 34 channels, as in CheckCard.
                If (real - 2 > 34) Then
                    c.Nodes(c.Nodes.Count - 3).ImageKey = CHANNEL16OFFLINE
                    c.Nodes(c.Nodes.Count - 3).SelectedImageKey = CHANNEL16OFFLINE
                    c.Nodes(c.Nodes.Count - 4).ImageKey = CHANNELZEROOFFLINE
                    c.Nodes(c.Nodes.Count - 4).SelectedImageKey = CHANNELZEROOFFLINE
                    real -= 5
                Else


                    real -= 3
                End If
                ' real is the index of the last plain channel. With 40 nodes, 40 - 5 = 35 skips
                ' the four trailing nodes and turns a count into an index, so nodes 35 down to 0
                ' go offline. With 12 nodes, 12 - 3 = 9.
                For iIndex As Integer = real To 0 Step -1
                    c.Nodes(iIndex).ImageKey = CHANNELOFFLINE
                    c.Nodes(iIndex).SelectedImageKey = CHANNELOFFLINE
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the channel's text colour from the LED state: red, green, the normal text colour for
    ''' "OFF", and orange for any other value. Unlike the other channel handlers, the channel name
    ''' is passed to GetNode unchanged.
    ''' </summary>
    Private Sub LedChange(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String)
        Dim ch As TreeNode = GetNode(sServer, sCard, sChannel)
        If Not IsNothing(ch) Then
            If sInfo = "RED" Then
                ch.ForeColor = Color.Red
            ElseIf sInfo = "GREEN" Then
                ch.ForeColor = Color.Green
            ElseIf sInfo = "OFF" Then
                ch.ForeColor = SystemColors.ControlText
            Else
                ch.ForeColor = Color.Orange
            End If
        End If
    End Sub

    Private Sub HookstateChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        ' Spaces and line breaks are stripped so the name matches the node key, so "Channel 3"
        ' followed by CR LF becomes "Channel3".
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)
        If Not IsNothing(c) Then
            Select Case t
                ' Going on hook keeps the recording marker only when coming from
                ' off-hook-recording. Any other image, including ringing-recording, becomes plain
                ' on hook.
                Case EnumMdl.TEventType.ONHOOK
                    If c.ImageKey = CHANNELOFFHOOKRECORDING Then
                        c.ImageKey = CHANNELONHOOKRECORDING
                        c.SelectedImageKey = CHANNELONHOOKRECORDING
                    Else
                        c.ImageKey = CHANNELONHOOK
                        c.SelectedImageKey = CHANNELONHOOK
                    End If
                    ' The balloon is set to close by itself, so a number balloon still open from
                    ' the call does not stay on screen after hang-up.
                    BalloonTip1.ShowAlways = False
                    BalloonTip1.AutoClose = True
                    Dim info As clsChannelInfo = CType(c.Tag, clsChannelInfo)
                    info.HookStateChanged(EnumMdl.enmHookState.OnHook)
                Case EnumMdl.TEventType.OFFHOOK
                    ' Going off hook from any of the four recording images gives
                    ' off-hook-recording, and from any other image gives plain off hook. Event
                    ' types other than ONHOOK and OFFHOOK change nothing.
                    If c.ImageKey = CHANNELONHOOKRECORDING OrElse c.ImageKey = CHANNELRINGINGRECORDING OrElse c.ImageKey = CHANNELOFFHOOKRECORDING OrElse c.ImageKey = CHANNELONLINERECORDING Then
                        c.ImageKey = CHANNELOFFHOOKRECORDING
                        c.SelectedImageKey = CHANNELOFFHOOKRECORDING
                    Else
                        c.ImageKey = CHANNELOFFHOOK
                        c.SelectedImageKey = CHANNELOFFHOOK
                    End If
                    Dim info As clsChannelInfo = CType(c.Tag, clsChannelInfo)
                    info.HookStateChanged(EnumMdl.enmHookState.OffHook)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Stores a dialled number or caller ID in the channel's clsChannelInfo and shows it in a
    ''' balloon.
    ''' </summary>
    Private Sub NumberDetect(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)
        If Not IsNothing(c) Then
            Select Case t
                Case EnumMdl.TEventType.NUMBERDETECT, EnumMdl.TEventType.PULSEDETECT
                    ' Line breaks, spaces and every lowercase t and p are removed from dialled
                    ' digits, so " 12t3p" becomes "123". Caller ID below keeps those letters.
                    CType(c.Tag, clsChannelInfo).m_sNumber = sInfo.Replace(vbLf, "").Replace(vbCr, "").Replace(" ", "").Replace("t", "").Replace("p", "")
                    If Not c.Parent Is Nothing Then
                        ' The balloon appears only while the card node is expanded, so the
                        ' channel's bounds are on screen. lblPoint is moved next to the node to
                        ' act as the balloon's anchor.
                        If c.Parent.IsExpanded Then
                            lblPoint.Location = c.Bounds.Location + New Point(20, 5)


                            BalloonTip1.SetBalloonCaption(lblPoint, "Card: " & sCard & " Channel: " & sChannel)
                            BalloonTip1.SetBalloonText(lblPoint, CType(c.Tag, clsChannelInfo).m_sNumber)
                            BalloonTip1.ShowBalloon(lblPoint)
                        End If
                    End If
                Case EnumMdl.TEventType.CIDDETECT
                    CType(c.Tag, clsChannelInfo).m_sCID = sInfo.Replace(vbLf, "").Replace(vbCr, "").Replace(" ", "")
                    If Not c.Parent Is Nothing Then
                        If c.Parent.IsExpanded Then
                            lblPoint.Location = c.Bounds.Location + New Point(20, 5)
                            BalloonTip1.SetBalloonCaption(lblPoint, "Card: " & sCard & " Channel: " & sChannel)
                            BalloonTip1.SetBalloonText(lblPoint, CType(c.Tag, clsChannelInfo).m_sCID)
                            BalloonTip1.ShowBalloon(lblPoint)
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When ringing times out, a ringing channel returns to on hook and keeps its recording marker.
    ''' A channel with any other image is left as it is.
    ''' </summary>
    Private Sub RingtimeOut(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)
        If Not IsNothing(c) Then
            Select Case c.ImageKey
                Case CHANNELRINGINGRECORDING
                    c.ImageKey = CHANNELONHOOKRECORDING
                    c.SelectedImageKey = CHANNELONHOOKRECORDING
                Case CHANNELRINGING
                    c.ImageKey = CHANNELONHOOK
                    c.SelectedImageKey = CHANNELONHOOK
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Stores the channel's send mode from the integer before the first colon of sInfo, so "3:..."
    ''' gives mode 3.
    ''' </summary>
    Private Sub SendModeChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)
        ' A missing node, a non-numeric mode or a Tag of another type throws inside this Try, and
        ' the event then changes nothing.
        Try
            sInfo = sInfo.Split(":")(0)
            Dim val As Integer = Integer.Parse(sInfo)
            CType(c.Tag, clsChannelInfo).m_sendMode = CType(val, EnumMdl.enmSendMode)

            ' The radio buttons are synced only when this channel is the one on display. The DTMF
            ' modes select no button, so the previous choice stays checked.
            If ReferenceEquals(c, tbChannel.Tag) Then
                Select Case CType(c.Tag, clsChannelInfo).m_sendMode
                    Case EnumMdl.enmSendMode.DTMFOnce, EnumMdl.enmSendMode.DTMFForEver

                    Case EnumMdl.enmSendMode.FileForEver
                        rbChannelFileForEver.Checked = True
                    Case EnumMdl.enmSendMode.FileOnce
                        rbChannelFileOnce.Checked = True
                    Case EnumMdl.enmSendMode.Incremental
                        rbChannelInc.Checked = True
                    Case EnumMdl.enmSendMode.Slience
                        rbChannelSlience.Checked = True
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ReadWriteModeChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)

        Try
            If ReferenceEquals(c, tbChannel.Tag) Then

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies a ring event only when sInfo is a ring count.
    ''' </summary>
    Private Sub RingDetect(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)

        If Not IsNothing(c) Then
            Dim val As Integer = 0
            If Integer.TryParse(sInfo, val) Then
                ' On-hook images move to their ringing variant and ringing images stay as they
                ' are. Any other image, such as off hook or offline, exits before the count is
                ' stored or the balloon is shown.
                Select Case c.ImageKey
                    Case CHANNELONHOOKRECORDING
                        c.ImageKey = CHANNELRINGINGRECORDING
                        c.SelectedImageKey = CHANNELRINGINGRECORDING
                    Case CHANNELONHOOK
                        c.ImageKey = CHANNELRINGING
                        c.SelectedImageKey = CHANNELRINGING
                    Case CHANNELRINGING, CHANNELRINGINGRECORDING

                    Case Else
                        Exit Sub
                End Select
                CType(c.Tag, clsChannelInfo).m_nRing = val
                ' Unlike NumberDetect, this balloon is shown even when the card node is collapsed.
                lblPoint.Location = c.Bounds.Location + New Point(20, 5)
                BalloonTip1.SetBalloonCaption(lblPoint, "Card: " & sCard & " Channel: " & sChannel)
                BalloonTip1.SetBalloonText(lblPoint, "Ring: " & CType(c.Tag, clsChannelInfo).m_nRing.ToString())
                BalloonTip1.ShowBalloon(lblPoint)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles a channel's recording variant image and its saving flag. On start or stop, only the
    ''' four known base or recording images are swapped, but the flag is set in every case.
    ''' </summary>
    Private Sub SavestateChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal t As EnumMdl.TEventType)
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        Dim c As TreeNode = GetNode(sServer, sCard, sChannel)
        If Not c Is Nothing Then
            Select Case t
                Case EnumMdl.TEventType.STARTSAVE
                    If c.ImageKey = CHANNELOFFHOOK Then
                        c.ImageKey = CHANNELOFFHOOKRECORDING
                        c.SelectedImageKey = CHANNELOFFHOOKRECORDING
                    ElseIf c.ImageKey = CHANNELONHOOK Then
                        c.ImageKey = CHANNELONHOOKRECORDING
                        c.SelectedImageKey = CHANNELONHOOKRECORDING
                    ElseIf c.ImageKey = CHANNELRINGING Then
                        c.ImageKey = CHANNELRINGINGRECORDING
                        c.SelectedImageKey = CHANNELRINGINGRECORDING
                    ElseIf c.ImageKey = CHANNELONLINE Then
                        c.ImageKey = CHANNELONLINERECORDING
                        c.SelectedImageKey = CHANNELONLINERECORDING
                    End If
                    CType(c.Tag, clsChannelInfo).m_bSaving = True
                Case EnumMdl.TEventType.STOPSAVE
                    If c.ImageKey = CHANNELOFFHOOKRECORDING Then
                        c.ImageKey = CHANNELOFFHOOK
                        c.SelectedImageKey = CHANNELOFFHOOK
                    ElseIf c.ImageKey = CHANNELONHOOKRECORDING Then
                        c.ImageKey = CHANNELONHOOK
                        c.SelectedImageKey = CHANNELONHOOK
                    ElseIf c.ImageKey = CHANNELRINGINGRECORDING Then
                        c.ImageKey = CHANNELRINGING
                        c.SelectedImageKey = CHANNELRINGING
                    ElseIf c.ImageKey = CHANNELONLINERECORDING Then
                        c.ImageKey = CHANNELONLINE
                        c.SelectedImageKey = CHANNELONLINE
                    End If
                    CType(c.Tag, clsChannelInfo).m_bSaving = False
            End Select
            ' When the event is for the channel on display, the save button follows the new flag.
            ' A tbChannel.Tag that is not a TreeNode throws, and the exception is ignored.
            Try
                If Object.Equals(CType(tbChannel.Tag, TreeNode), c) Then
                    btnChannelSaveState.Checked = CType(c.Tag, clsChannelInfo).m_bSaving
                    If (btnChannelSaveState.Checked) Then
                        btnChannelSaveState.Text = "Stop Save"
                    Else
                        btnChannelSaveState.Text = "Start Save"
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows an incremental test error in the hardware test form, tinted pink, but only while its
    ''' incremental test box is checked. Exceptions are ignored.
    ''' </summary>
    Private Sub IncTestCardError(ByVal sServer As String, ByVal sCard As String, ByVal schannel As String, ByVal sInfo As String)
        Try
            If HardwareTestForm.chkIncTest.Checked Then
                HardwareTestForm.txtErrors.Text = sInfo
                HardwareTestForm.txtErrors.BackColor = Color.Pink
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows firmware, FPGA or TMS download progress, with a generic caption for any other event
    ''' type.
    ''' </summary>
    Private Sub ReportDownload(ByVal evt As EnumMdl.TEventType, ByVal sInfo As String)
        Try
            Select Case evt
                Case EnumMdl.TEventType.DOWNLOADDFIRMWARE
                    ProgressBarX1.Text = "[Downloading FirmWare]"
                Case EnumMdl.TEventType.DOWNLOADDFPGA
                    ProgressBarX1.Text = "[Downloading FPGA]"
                Case EnumMdl.TEventType.DOWNLOADDTMS
                    ProgressBarX1.Text = "[Downloading TMS]"
                Case Else
                    ProgressBarX1.Text = "[Downloading UnKnown]"
            End Select
            If Not ProgressBarX1.Visible Then
                ProgressBarX1.Visible = True
            End If
            Dim i As Integer = 0
            ' A numeric sInfo is taken as the progress value. Text containing "END" or "SUCCESS"
            ' fills the bar, and any other text only updates the caption. An exception, such as
            ' one from a value the bar rejects, is ignored.
            If Integer.TryParse(sInfo, i) Then
                ProgressBarX1.Value = i
            ElseIf sInfo.Contains("END") OrElse sInfo.Contains("SUCCESS") Then
                ProgressBarX1.Value = 100
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
