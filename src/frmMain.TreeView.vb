' Routes hardware events from the server connection into the form's tree of root, servers, cards
' and channels, and keeps the log list, settings panel and context menus in step with them.
' tvStateChanged dispatches each event type to a handler, then passes the event on to m_evtmgr
' unless a handler throws. The three GetNode overloads find nodes by their text at each depth,
' each building on the one above it. AddTHWLog holds coloured log lines in m_arlogs while
' m_bPauseLog is set and flushes them into ListBox1 on the next unpaused call. The context menu's
' Opening handler chooses menu groups by the selected node's depth and reads card or channel
' settings from m_THWConnection to set the check marks.
Imports DirectXWrapper
Imports System.ServiceProcess

Imports DevComponents.DotNetBar

Imports Microsoft.Win32

Imports WelroNor.EnumMdl


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Treeview Functions"
    ''' <summary>
    ''' All branches share one Try, so a failure in any handler, such as Boolean.Parse rejecting
    ''' sInfo, drops the event silently and also skips the m_evtmgr forwarding at the end.
    ''' </summary>
    Public Sub tvStateChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal evt As TEventType)
        Dim nd As TreeNode = Nothing
        Dim nd1 As TreeNode = Nothing
        Try
            Select Case evt
                Case TEventType.ATTACH
                    ' An ATTACH for a card that is already shown replaces it: the old node is
                    ' removed from its server and the card and channel panels are disabled, then
                    ' AddOneCard adds the card again under the server node.
                    nd = GetNode(sServer, sCard)
                    ' nd1 is only used when the card was found, and GetNode(sServer) falls back to
                    ' the first server rather than returning Nothing.
                    nd1 = GetNode(sServer)

                    If nd IsNot Nothing Then
                        nd1.Nodes.Remove(nd)
                        pnlCard.Enabled = False
                        pnlChannel.Enabled = False
                    End If
                    nd = GetNode(sServer)
                    AddOneCard(nd, sCard, sServer)
                    SignalForm.Close()
                    DCForm.Close()
                Case TEventType.DETACH
                    DetachCard(sServer, sCard)
                    SignalForm.Close()
                    DCForm.Close()
                ' The three download events share ReportDownload, which receives the event type to
                ' tell them apart.
                Case TEventType.DOWNLOADDFIRMWARE
                    ReportDownload(evt, sInfo)
                Case TEventType.DOWNLOADDFPGA
                    ReportDownload(evt, sInfo)
                Case TEventType.DOWNLOADDTMS
                    ReportDownload(evt, sInfo)
                Case TEventType.LEDCHANGED
                    LedChange(sServer, sCard, sChannel, sInfo)
                Case TEventType.CARDERROR
                    IncTestCardError(sServer, sCard, sChannel, sInfo)
                Case TEventType.ONHOOK
                    HookstateChanged(sServer, sCard, sChannel, sInfo, TEventType.ONHOOK)
                Case TEventType.OFFHOOK
                    HookstateChanged(sServer, sCard, sChannel, sInfo, TEventType.OFFHOOK)
                Case TEventType.NUMBERDETECT
                    NumberDetect(sServer, sCard, sChannel, sInfo, TEventType.NUMBERDETECT)
                Case TEventType.PULSEDETECT
                    NumberDetect(sServer, sCard, sChannel, sInfo, TEventType.PULSEDETECT)
                Case TEventType.FPGALOOPBACKCHANGED
                    ' Spaces are stripped from the panel title, so the checkbox follows the event
                    ' only while the card panel shows that card; for example, the title "Card 3"
                    ' matches sCard "3".
                    If tbCard.Text.Replace(" ", "") = "Card" & sCard Then
                        ' Boolean.Parse accepts only "True" or "False" (any case, surrounding
                        ' whitespace allowed); anything else throws into the outer Catch.
                        chkCardFPGAloopback.Checked = Boolean.Parse(sInfo)
                    End If
                Case TEventType.STARTSAVE
                    SavestateChanged(sServer, sCard, sChannel, sInfo, TEventType.STARTSAVE)
                Case TEventType.STOPSAVE
                    SavestateChanged(sServer, sCard, sChannel, sInfo, TEventType.STOPSAVE)
                Case TEventType.WATCHDOGTIMERSTATECHANGED
                    If tbCard.Text.Replace(" ", "") = "Card" & sCard Then
                        chkCardWatchDogTimer.Checked = Boolean.Parse(sInfo)
                    End If
                Case TEventType.OKPATTERN
                    PatternState(True, sServer, sCard)
                Case TEventType.BADPATTERNERN
                    PatternState(False, sServer, sCard)
                Case TEventType.HOOKLEVELCHANGED
                    HookLevel(sServer, sCard, sChannel, sInfo)
                Case TEventType.RING
                    RingDetect(sServer, sCard, sChannel, sInfo, TEventType.RING)
                Case TEventType.CIDDETECT
                    NumberDetect(sServer, sCard, sChannel, sInfo, TEventType.CIDDETECT)
                Case TEventType.RINGTIMEOUT
                    RingtimeOut(sServer, sCard, sChannel, sInfo, TEventType.RINGTIMEOUT)
                Case TEventType.SENDMODECHANGED
                    SendModeChanged(sServer, sCard, sChannel, sInfo, TEventType.SENDMODECHANGED)
                Case TEventType.READWRITEMODE
                    ReadWriteModeChanged(sServer, sCard, sChannel, sInfo, TEventType.READWRITEMODE)
            End Select

            ' Forwarding comes after the form's own update, so m_evtmgr sees each event after the
            ' tree and panels have changed.
            m_evtmgr.OnEvent(sServer, sCard, sChannel, sInfo, evt)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Server nodes are the children of the single root Tv.Nodes(0) and are matched by exact,
    ''' case-sensitive text. An unknown name returns the first server, not Nothing; an empty tree or
    ''' a root with no servers throws instead.
    ''' </summary>
    Private Function GetNode(sServer As String) As TreeNode
        Dim i As Integer

        Dim nd As TreeNode
        nd = Tv.Nodes(0)

        For i = 0 To nd.Nodes.Count - 1
            If nd.Nodes(i).Text = sServer Then
                Return nd.Nodes(i)
            End If
        Next
        Return nd.Nodes(0)
    End Function
    ''' <summary>
    ''' Looks up a card under the server found by the one-argument overload, so an unknown server
    ''' searches the first server's cards.
    ''' </summary>
    Private Function GetNode(sServer As String, sCard As String) As TreeNode
        Dim i As Integer
        Dim nd As TreeNode

        GetNode = Nothing
        nd = GetNode(sServer)
        ' Line breaks and spaces are removed from the card id before the Nothing check, so a
        ' Nothing card throws here rather than returning Nothing.
        sCard = sCard.Replace(vbLf, "").Replace(vbCr, "").Replace(" ", "")
        If sServer Is Nothing Then Return GetNode
        sCard = " Card " & sCard & " "
        For i = 0 To nd.Nodes.Count - 1
            ' Both sides are compared with every space removed; for example, sCard " 3" & vbCrLf
            ' becomes " Card 3 ", and it matches the node text "Card 3" as "Card3". The id is
            ' compared as text, so "03" does not match "Card 3".
            If nd.Nodes(i).Text.Replace(" ", "") = sCard.Replace(" ", "") Then
                Return nd.Nodes(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns Nothing when either the card or the channel is missing.
    ''' </summary>
    Private Function GetNode(sServer As String, sCard As String, sChannel As String) As TreeNode
        Dim i As Integer
        Dim nd As TreeNode

        GetNode = Nothing
        nd = GetNode(sServer, sCard)
        If nd Is Nothing Then Return GetNode
        sChannel = sChannel.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        sChannel = "Channel " & sChannel
        For i = 0 To nd.Nodes.Count - 1
            ' Unlike the card lookup, this comparison is exact, so a node matches only when its
            ' text is "Channel " plus the cleaned id, with one space and nothing after it.
            If nd.Nodes(i).Text = sChannel Then
                Return nd.Nodes(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Pipe-separated messages need at least five fields; the fourth (index 3) is returned
    ''' unchanged when it is numeric, e.g. "a|b|0|5|x" gives "5". Any other shape gives "".
    ''' </summary>
    Private Function GetChannelName(sMsg As String) As String
        Dim lst As String()
        lst = sMsg.Split("|")
        If lst.Length > 4 Then
            If lst(3).Length > 0 AndAlso IsNumeric(lst(3)) Then
                Return lst(3)
            Else
                Return ""
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Reads the third pipe field (index 2) and adds one, so "a|b|0|5|x" gives card "1"; fewer than
    ''' five fields or a non-numeric field gives "".
    ''' </summary>
    Private Function GetCardName(sMsg As String) As String
        Dim lst As String()
        lst = sMsg.Split("|")
        If lst.Length > 4 Then
            If lst(2).Length > 0 AndAlso IsNumeric(lst(2)) Then
                Return (CInt(lst(2)) + 1).ToString
            Else
                Return ""
            End If
        End If
        Return ""
    End Function
    Public Sub AddTHWLog(ByVal sServer As String, ByVal sMsg As String, ByVal type As TMsgType)
        Try

            Dim sChnl As String
            Dim sCrdName As String
            Dim nd As TreeNode
            ' The sender's node is looked up by its name, before the label below extends it.
            Dim sFrom As String = sServer

            ' These messages are dropped completely: they are not logged, and they do not mark the
            ' server as connected.
            If sMsg.Contains("INCTESTERROR") OrElse sMsg.Contains("CLEARCARDERROR") Then Exit Sub

            sChnl = GetChannelName(sMsg)
            sCrdName = GetCardName(sMsg)
            ' The advanced log only receives messages that carry both a card and a channel.
            If sChnl.Length > 0 AndAlso sCrdName.Length > 0 Then m_AdvLogMgr.AddLog(sServer, sCrdName, sChnl, sMsg)

            ' Builds the label shown before each message; for example, server "S1" with card "1"
            ' and channel "5" becomes "S1 [ Card 1 ,Channel 5 ] ". A channel without a card is not
            ' added.
            If sChnl.Length > 0 Then sChnl = " ,Channel " & sChnl
            If sCrdName.Length > 0 Then
                sCrdName = " Card " & sCrdName
                sServer = sServer & " [" & sCrdName & sChnl & " ] "
            End If

            ' While the log is paused, each new item is built and stored in m_arlogs instead of
            ' being shown. Empty messages are not stored here, though the unpaused branch below
            ' still shows them.
            If m_bPauseLog Then
                If sMsg.Length = 0 Then Exit Sub
                Dim s As String
                s = sServer & ": " & sMsg
                Dim itm As New ListViewItem(s)
                Select Case type
                    Case TMsgType.Command
                        itm.ForeColor = Color.Red
                    Case TMsgType.Comment
                        itm.ForeColor = Color.Beige
                    Case TMsgType.Event
                        itm.ForeColor = Color.Blue
                    Case TMsgType.Report
                        itm.ForeColor = Color.Green
                    Case TMsgType.Unknown
                        itm.ForeColor = Color.White
                End Select
                ' The check ignores case. The two excluded error messages never reach this point,
                ' because of the early exit above.
                If UCase(sMsg).Contains("CARDERROR") Then
                    Try
                        Dim nArr() As String
                        Dim sTmp As String
                        nArr = sMsg.Split("|")
                        ' The last pipe field is read as name:code, as below, and only the code is
                        ' looked up. A failed lookup still leaves the line marked red.
                        sTmp = nArr(nArr.Length - 1)
                        ' A last field without a colon makes the index throw; the Catch keeps the
                        ' plain text and the line is still painted red below.
                        sTmp = sTmp.Split(":")(1)
                        sTmp = m_THWConnection.GetCustomErrorDescription(sTmp)
                        If sTmp.Length > 0 Then itm.Text = "[" & sTmp & "] " & itm.Text
                    Catch ex As Exception

                    End Try
                    itm.BackColor = Color.Red
                End If
                ' m_arlogs keeps arrival order, which the flush loop relies on to put the oldest
                ' buffered line lowest.
                m_arlogs.Add(itm)
            Else
                Dim s As String
                s = sServer & ": " & sMsg

                ' Each buffered line is inserted at the top, so the oldest ends lowest. DoEvents
                ' lets the form repaint while a long backlog is flushed; it runs after the line is
                ' taken, so a log call it lets in finds the rest still buffered.
                Do While m_arlogs.Count > 0
                    ListBox1.Items.Insert(0, m_arlogs(0))
                    m_arlogs.RemoveAt(0)
                    Application.DoEvents()
                Loop

                s = sServer & ": " & sMsg
                ' s always contains ": ", so this holds whenever the server name or the message is
                ' non-empty.
                If s.Length > 2 Then
                    Dim itm As New ListViewItem(s)
                    Select Case type
                        Case TMsgType.Command
                            itm.ForeColor = Color.Red

                        Case TMsgType.Comment
                            itm.ForeColor = Color.Beige
                        Case TMsgType.Event
                            itm.ForeColor = Color.Blue
                        Case TMsgType.Report
                            itm.ForeColor = Color.Green
                        Case TMsgType.Unknown
                            itm.ForeColor = Color.White
                    End Select
                    If UCase(sMsg).Contains("CARDERROR") Then
                        itm.BackColor = Color.Red
                        Try
                            Dim nArr() As String
                            Dim sTmp As String
                            nArr = sMsg.Split("|")
                            sTmp = nArr(nArr.Length - 1)
                            sTmp = sTmp.Split(":")(1)
                            sTmp = m_THWConnection.GetCustomErrorDescription(sTmp)
                            If sTmp.Length > 0 Then itm.Text = "[" & sTmp & "] " & itm.Text
                        Catch ex As Exception

                        End Try
                    End If
                    ' New lines go to the top, above any buffered lines flushed just before them.
                    ListBox1.Items.Insert(0, itm)
                End If

            End If
            ' Every logged message marks its sender as connected. Because GetNode falls back to
            ' the first server, a sender name not in the tree marks the first server instead.
            nd = GetNode(sFrom)
            If nd IsNot Nothing Then
                ' This reads as (ImageKey = CONNECTEDSERVER) = False, so both keys are reassigned
                ' only when the icon differs.
                If nd.ImageKey = CONNECTEDSERVER = False Then
                    nd.ImageKey = CONNECTEDSERVER : nd.SelectedImageKey = CONNECTEDSERVER
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Messages that arrive while no HDLC viewer is open, or after it has been disposed, are
    ''' dropped, not buffered.
    ''' </summary>
    Public Sub AddHDLClog(ByVal sServer As String, ByVal sMsg As String, ByVal bHDLC As Byte(), ByVal nPort As Integer)
        Try
            If m_frmViewHDLC Is Nothing Then Exit Sub
            If m_frmViewHDLC.IsDisposed Then Exit Sub

            m_frmViewHDLC.AddHDLClogs(nPort, sMsg, bHDLC)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SettingUpdated(ByVal sServer As String, ByVal sMsg As String)
        Try
            sMsg = sMsg.ToUpper().Replace(vbLf, "")
            If sMsg.Contains("CARDSETTING") Then
                Exit Sub
            End If

            Dim s() As String = sMsg.Split(New Char() {vbCr})
            ' The reset runs before any value is applied, so the fields are set starting from its
            ' result.
            btnReset_Click(Me, Nothing)
            Try
                ' Fields are assigned in order inside one Try: a missing line, a bad number or a
                ' value outside a NumericUpDown's Minimum..Maximum stops at that field. Earlier
                ' fields keep their new values, and the panel is not enabled.
                nudFlashTime.Value = CDec(s(1).Split(New Char() {":"})(1))
                nudClearStateTimeOut.Value = CDec(s(2).Split(New Char() {":"})(1))
                numberClearTimeOut.Value = CDec(s(3).Split(New Char() {":"})(1))
                cidTimeOut.Value = CDec(s(4).Split(New Char() {":"})(1))
                maxRecordTime.Value = CDec(s(5).Split(New Char() {":"})(1))
                cmbOfflineDetection.Text = s(6).Split(New Char() {":"})(1)
                cmbUSBWatcher.Text = s(7).Split(New Char() {":"})(1)
                ResetMspTime.Value = CDec(s(8).Split(New Char() {":"})(1))
                ReAlighnTime.Value = CDec(s(9).Split(New Char() {":"})(1))
                cmbStereo.Text = s(10).Split(New Char() {":"})(1)
                RingPatternCount.Value = CDec(s(12).Split(New Char() {":"})(1))
                pnlGeneralSetting.Enabled = True
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnChannelTestHW_Click(sender As System.Object, e As System.EventArgs) Handles btnChannelTestHW.Click
        Try
            Dim nd As TreeNode
            Dim chnl As clsChannelInfo

            ' tbChannel.Tag is expected to hold the channel's TreeNode, whose Tag holds its
            ' clsChannelInfo; if either is missing, the conversion throws and the click does
            ' nothing.
            nd = tbChannel.Tag
            chnl = nd.Tag
            HardwareTestForm.m_sCardId = chnl.m_sCard
            HardwareTestForm.m_sChannelId = chnl.m_sChannel
            HardwareTestForm.Tag = nd
            HardwareTestForm.Text = "HardwareTest:Card" & HardwareTestForm.m_sCardId & " Channel" & HardwareTestForm.m_sChannelId
            HardwareTestForm.Show()
            HardwareTestForm.Activate()
            ' Calling these after Show also brings an already open but minimized test window back
            ' to the front.
            HardwareTestForm.TopLevel = True
            HardwareTestForm.WindowState = FormWindowState.Normal
            HardwareTestForm.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Context Menu"

    ''' <summary>
    ''' The four Set...Visability helpers each toggle one menu group; cmsRegister_Opening calls all
    ''' of them so that only the group for the selected node's depth shows.
    ''' </summary>
    Private Sub SetCardmnusVisability(bVisible As Boolean)
        mnuCardGetCardStruct.Visible = bVisible
        mnuCardDownload.Visible = bVisible
        mnuCardE1LoopBack.Visible = bVisible
        mnuCardFPGALoopback.Visible = bVisible
        mnuCardSep1.Visible = bVisible
        mnuCardWatchdogTimerstate.Visible = bVisible
        mnuCardDetach.Visible = bVisible
        mnuCardReadWriteMode.Visible = bVisible
        mnuCardRealighn.Visible = bVisible
        mnuCardResetE1.Visible = bVisible
        mnuCardResetMSP.Visible = bVisible
        mnuCardSep2.Visible = bVisible
        mnuCardSep3.Visible = bVisible
        mnuCardAllDataDC.Visible = bVisible
        mnuCardAllDataSignal.Visible = bVisible
        mnuCardViewHDLC.Visible = bVisible
        mnuCardRefresh.Visible = bVisible
    End Sub
    Private Sub SetChannelmnusVisability(bVisible As Boolean, bsp16 As Boolean, bsp0 As Boolean)
        mnuChannelE1ChannelLoopBack.Visible = bVisible
        mnuChannelSetLedState.Visible = bVisible
        mnuChannelOnlineplay.Visible = bVisible
        mnuChannelSendMode.Visible = bVisible
        mnuChannelTestHardWare.Visible = bVisible
        mnuChannelsep1.Visible = bVisible

    End Sub
    Private Sub SetRootmnusVisability(bVisible As Boolean)
        mnuRootRegisterNew.Visible = bVisible
    End Sub
    Private Sub SetServermnusVisability(bVisible As Boolean)
        mnuTHWServerReConnect.Visible = bVisible
        mnuServerGetCards.Visible = bVisible
        mnuTHWServerAbout.Visible = bVisible
        mnuServerSep2.Visible = bVisible
        mnuTHWServerStart.Visible = bVisible
        mnuServerCommandList.Visible = bVisible
    End Sub

    ''' <summary>
    ''' Clears every mark, then sets them from substrings, so tokens can combine; for example,
    ''' "R1W3" checks Read with chkFirstRead, and Write with chkThirdWrite. ReadWrite and None are
    ''' only ever cleared here.
    ''' </summary>
    Private Sub SetRWMode(rwMode As String)
        rwMode = UCase(rwMode.Replace(vbCr, "").Replace(" ", ""))
        ReadToolStripMenuItem.Checked = False
        ReadWriteToolStripMenuItem.Checked = False
        NoneToolStripMenuItem.Checked = False
        WriteToolStripMenuItem.Checked = False
        chkFirstRead.Checked = False : chkSecondRead.Checked = False
        chkThirdRead.Checked = False
        chkThirdWrite.Checked = False
        If rwMode.ToUpper.Contains("R1") Then ReadToolStripMenuItem.Checked = True : chkFirstRead.Checked = True
        If rwMode.ToUpper.Contains("R2") Then ReadToolStripMenuItem.Checked = True : chkSecondRead.Checked = True
        If rwMode.ToUpper.Contains("R3") Then ReadToolStripMenuItem.Checked = True : chkThirdRead.Checked = True
        If rwMode.ToUpper.Contains("W3") Then WriteToolStripMenuItem.Checked = True : chkThirdWrite.Checked = True
    End Sub
    ''' <summary>
    ''' Parses the mode text sent by the server; the enum overload below applies the same marks from
    ''' a typed value.
    ''' </summary>
    Private Sub SetsendMode(sendMode As String)
        sendMode = UCase(sendMode.Replace(vbCr, "").Replace(" ", ""))
        INCToolStripMenuItem.Checked = False
        SLIENCEToolStripMenuItem.Checked = False
        FILEFOREVERToolStripMenuItem.Checked = False
        FILEONCEToolStripMenuItem.Checked = False
        HardwareTestForm.rbFileForEver.Checked = False
        HardwareTestForm.rbFileOnce.Checked = False
        ' Silence is selected first as the default, so an unknown mode leaves the silence radio
        ' button on while no menu item is checked.
        rbChannelSlience.Checked = True
        Select Case sendMode
            Case "INC"
                INCToolStripMenuItem.Checked = True : rbChannelInc.Checked = True
            Case "SLIENCE"
                SLIENCEToolStripMenuItem.Checked = True : rbChannelSlience.Checked = True
            Case "FILEFOREVER"
                FILEFOREVERToolStripMenuItem.Checked = True : HardwareTestForm.rbFileForEver.Checked = True : rbChannelFileForEver.Checked = True
            Case "FILEONCE"
                FILEONCEToolStripMenuItem.Checked = True : HardwareTestForm.rbFileOnce.Checked = True : rbChannelFileOnce.Checked = True
        End Select
    End Sub
    Private Sub SetsendMode(sendMode As enmSendMode)
        INCToolStripMenuItem.Checked = False
        SLIENCEToolStripMenuItem.Checked = False
        FILEFOREVERToolStripMenuItem.Checked = False
        FILEONCEToolStripMenuItem.Checked = False
        HardwareTestForm.rbFileForEver.Checked = False
        HardwareTestForm.rbFileOnce.Checked = False
        rbChannelSlience.Checked = True
        Select Case sendMode
            Case enmSendMode.Incremental
                INCToolStripMenuItem.Checked = True : rbChannelInc.Checked = True
            Case enmSendMode.Slience
                SLIENCEToolStripMenuItem.Checked = True : rbChannelSlience.Checked = True
            Case enmSendMode.FileForEver
                FILEFOREVERToolStripMenuItem.Checked = True : HardwareTestForm.rbFileForEver.Checked = True : rbChannelFileForEver.Checked = True
            Case enmSendMode.FileOnce
                FILEONCEToolStripMenuItem.Checked = True : HardwareTestForm.rbFileOnce.Checked = True : rbChannelFileOnce.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Only these exact upper-case words check an item (spelling included, e.g. "METALIC"); any
    ''' other value leaves all six unchecked.
    ''' </summary>
    Private Sub SetE1CardLoopBack(E1CardLoopBack As String)
        E1CardLoopBack = UCase(E1CardLoopBack.Replace(vbCr, "").Replace(" ", ""))
        DIGITALToolStripMenuItem.Checked = False
        METALICToolStripMenuItem.Checked = False
        mnuCardE1LoopBackNone.Checked = False
        PAYLOADToolStripMenuItem.Checked = False
        mnuCardE1LoopBackRemote.Checked = False
        STBUSToolStripMenuItem.Checked = False
        Select Case E1CardLoopBack
            Case "DIGITAL"
                DIGITALToolStripMenuItem.Checked = True
            Case "METALIC"
                METALICToolStripMenuItem.Checked = True
            Case "NONE"
                mnuCardE1LoopBackNone.Checked = True
            Case "PAYLOAD"
                PAYLOADToolStripMenuItem.Checked = True
            Case "REMOTE"
                mnuCardE1LoopBackRemote.Checked = True
            Case "STBUS"
                STBUSToolStripMenuItem.Checked = True
        End Select
    End Sub
#End Region

#Region "Register"
    ''' <summary>
    ''' Picks the server name from saved settings, or from the register dialog on the first run
    ''' while a network is available, or LOCALHOST when there is no network. It then prepares the
    ''' environment and creates the client once; later calls reuse the existing m_THWConnection.
    ''' </summary>
    Private Sub Firstconnect()
        Try
            Dim bConnect As Boolean = True
            If My.Settings.Server.Length = 0 Then
                If My.Computer.Network.IsAvailable Then
                    RegisterForm.Visible = False
                    If m_frmRegister.Visible Then m_frmRegister.Close()
                    ' Cancelling the dialog skips the connection, but the name in the dialog is
                    ' still saved below.
                    If m_frmRegister.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        bConnect = False
                    End If
                Else
                    RegisterForm.ServerNameMTB.Text = "LOCALHOST"
                End If
            Else
                RegisterForm.ServerNameMTB.Text = My.Settings.Server
            End If
            If bConnect Then
                PrepareEnv(m_frmRegister.ServerNameMTB.Text)
                If m_THWConnection Is Nothing Then
                    m_THWConnection = New clsTHWClient(p_logmgr, m_frmRegister.ServerNameMTB.Text)
                    m_THWConnection.EnableConnection = True
                    m_THWConnection.EnableMsg = True
                    m_THWConnection.EnableCommands = True
                End If
            End If
            My.Settings.Server = m_frmRegister.ServerNameMTB.Text
            My.Settings.Save()
        Catch ex As Exception

        End Try
        ' This is set outside the Try, so it is True even when connecting failed, and the menu
        ' then takes the re-register path.
        m_bConnected = True
    End Sub
    ''' <summary>
    ''' Before a first connection, this runs Firstconnect. Afterwards, a confirmed new server is
    ''' saved and the process is killed at once, without a normal shutdown; the saved name is read
    ''' by Firstconnect on the next start.
    ''' </summary>
    Private Sub RegisterNewTHWServiceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuRootRegisterNew.Click
        If m_bConnected = False Then
            Firstconnect()
        Else
            RegisterForm.Visible = False
            If m_frmRegister.Visible Then m_frmRegister.Close()
            If m_frmRegister.ShowDialog() = Windows.Forms.DialogResult.OK Then
                My.Settings.Server = m_frmRegister.ServerNameMTB.Text
                My.Settings.Save()
                System.Diagnostics.Process.GetCurrentProcess().Kill()
            End If
        End If
    End Sub
#End Region

#Region "ContextMenu"
    ''' <summary>
    ''' The menu depends on the selected node's depth: the root has no parent, a server has one
    ''' ancestor, a card two and a channel three. Anything deeper, or no selection, cancels the
    ''' menu.
    ''' </summary>
    Private Sub cmsRegister_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsRegister.Opening
        If Tv.SelectedNode Is Nothing Then e.Cancel = True : Exit Sub
        mnuSetting.Visible = True
        If Tv.SelectedNode.Parent Is Nothing Then
            'Root
            SetRootmnusVisability(True)
            mnuSetting.Visible = False
            SetServermnusVisability(False)
            SetCardmnusVisability(False)
            SetChannelmnusVisability(False, False, False)
        ElseIf Tv.SelectedNode.Parent.Parent Is Nothing Then
            'Server
            SetRootmnusVisability(False)
            SetServermnusVisability(True)
            SetCardmnusVisability(False)
            SetChannelmnusVisability(False, False, False)
            Dim s As String
            s = Tv.SelectedNode.Text
            ' ServiceController needs a real machine name, so LOCALHOST is replaced by this
            ' computer's name.
            If UCase(s) = "LOCALHOST" Then s = My.Computer.Name
            Try
                Dim objservice As New ServiceController("NorvivexTHW", s)
                ' Reading Status queries the service on that machine. Any failure, such as the
                ' service missing or access being refused, shows the unknown icon and leaves the
                ' item's text from the last time the menu opened.
                If objservice.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    mnuTHWServerStart.Text = "Stop NorvivexTHW"
                    mnuTHWServerStart.Image = My.Resources.StopBlue

                Else
                    mnuTHWServerStart.Text = "Start NorvivexTHW"
                    mnuTHWServerStart.Image = My.Resources.RunBlue
                End If
            Catch ex As Exception
                mnuTHWServerStart.Image = My.Resources.UnknownBlue
            End Try

        ElseIf Tv.SelectedNode.Parent.Parent.Parent Is Nothing Then
            SetRootmnusVisability(False)
            SetServermnusVisability(False)
            SetCardmnusVisability(True)
            SetChannelmnusVisability(False, False, False)
            Dim sCard As String
            Dim nArr() As String
            sCard = Me.m_THWConnection.CardSetting(GetSingleCard)
            nArr = sCard.Replace(vbLf, "").Split(vbCr)
            If nArr.Length > 7 Then
                Dim n1() As String
                n1 = nArr(2).Split(":")
                If n1.Length > 1 Then
                    mnuCardFPGALoopback.Checked = Boolean.Parse(n1(1))
                End If
                n1 = nArr(3).Split(":")
                If n1.Length > 1 Then
                    SetRWMode(n1(1))
                End If
                n1 = nArr(6).Split(":")
                If n1.Length > 1 Then
                    SetE1CardLoopBack(n1(1))
                End If
                n1 = nArr(7).Split(":")
                If n1.Length > 1 Then
                    HardwareTestForm.chkIncTest.Checked = Boolean.Parse(n1(1))
                End If
            End If

        ElseIf Tv.SelectedNode.Parent.Parent.Parent.Parent Is Nothing Then
            SetRootmnusVisability(False)
            SetServermnusVisability(False)
            SetCardmnusVisability(False)
            ' Channel nodes whose text contains "-" get no channel items, though mnuSetting stays
            ' visible.
            If Tv.SelectedNode.Text.Contains("-") = False Then
                SetChannelmnusVisability(True, False, False)
                Dim sCrd As String
                Dim sChnl As String
                sCrd = GetCard   'Get Parent Card
                sChnl = GetChannel
                Dim nArr() As String
                Dim sChannel As String
                sChannel = Me.m_THWConnection.ChannelSetting(sCrd, sChnl)
                nArr = sChannel.Replace(vbLf, "").Split(vbCr)
                If nArr.Length > 3 Then
                    Dim n1() As String
                    n1 = nArr(2).Split(":")
                    If n1.Length > 1 Then
                        SetsendMode(n1(1))
                    End If
                    n1 = nArr(3).Split(":")
                    If n1.Length > 1 Then
                        HardwareTestForm.chkIncTest.Checked = Boolean.Parse(n1(1))
                    End If
                End If
            End If
        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub


#End Region

    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSendTHW.Click
        If cmdTHWCommands.Text.Length > 0 Then

            ' The text is sent exactly as typed, and nothing is sent while the box is empty.
            Me.m_THWConnection.SendCommand(cmdTHWCommands.Text)
        End If

    End Sub

End Class
