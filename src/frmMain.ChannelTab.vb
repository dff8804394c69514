' Forwards the user's actions on the channel and card tabs to the hardware connection, and shows
' or hides the signal and DC forms for the channels in the tree. Most handlers start from the tree
' node stored in tbChannel.Tag and read card, channel and port from its clsChannelInfo. They then
' send text commands through m_THWConnection.SendCommand. ShowDC builds on the ShowSp16Signal and
' ShowDataChannelSignal helpers and keeps DCForm's lists and the linked clients consistent. Most
' handlers swallow every exception, so a missing selection or a failed send leaves the UI
' unchanged.
Imports DirectXWrapper
Imports System.Threading
Imports WelroNor.EnumMdl
Imports System.Runtime.InteropServices
Imports System.Net.Sockets

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves all LED buttons. The command's last argument is the clicked button's text
    ''' with spaces turned into underscores, so a button labelled "SLOW RED BLINK" on card 1,
    ''' channel 2 sends LED(1,2,SLOW_RED_BLINK). Text is read late-bound from the Object sender.
    ''' </summary>
    Private Sub btnChannelLEDREAD_Click(sender As Object,
                                        e As EventArgs) Handles btnChannelLEDREAD.Click, btnChannelLEDGREEN.Click, btnChannelLEDOFF.Click, btnChannelLEDFASTGREENBLINK.Click, btnChannelLEDFASTREDBLINK.Click, btnChannelLEDSLOWGREENBLINK.Click, btnChannelLEDSLOWREDBLINK.Click
        Try
            Dim AllBtn = sender
            Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
            Dim sCard As String = (CType(SelNode.Tag, clsChannelInfo).m_sCard)
            Dim sChannel As String = (CType(SelNode.Tag, clsChannelInfo).m_sChannel)
            m_THWConnection.SendCommand("LED(" + sCard + "," + sChannel + "," + AllBtn.Text.Replace(" ", "_") + ")")
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Adds the client for port Sport to SignalForm's channel list, or removes it. When bRefresh is
    ''' False, an add only updates the list and skips both showing the form and syncing the toolbar
    ''' button.
    ''' </summary>
    Private Sub UpdateSignalForm(Sport As String, bAdd As Boolean, bForcedShowform As Boolean, Optional bRefresh As Boolean = True)
        Dim cli As clsChannelClient = m_channels.Item(Sport)
        If bAdd Then
            If (cli IsNot Nothing) AndAlso (Not SignalForm.m_Purechannels.Contains(cli.port.ToString())) Then
                SignalForm.m_Purechannels.Add(cli)
            End If
            If bRefresh = False Then Exit Sub
            ' A topmost form is shown as a free window with no MDI parent. Otherwise it is
            ' attached to this form as an MDI child before Show and brought to the front.
            If SignalForm.TopMost = False Then
                SignalForm.MdiParent = Me
                SignalForm.Show()
                SignalForm.WindowState = FormWindowState.Normal
                SignalForm.BringToFront()
            Else
                SignalForm.Show()
                SignalForm.MdiParent = Nothing
                SignalForm.WindowState = FormWindowState.Normal
            End If
        Else
            If (cli IsNot Nothing) AndAlso SignalForm.m_Purechannels.Contains(cli.port.ToString()) Then
                SignalForm.m_Purechannels.Remove(cli)
            End If

            ' The form hides only when no channels remain and the caller did not force it to stay.
            ' With bForcedShowform True it stays visible even when empty.
            If (SignalForm.m_Purechannels.Count = 0) AndAlso (bForcedShowform = False) Then
                SignalForm.Hide()
            End If
        End If
        ' The Show Signal button is synced only when the channel panel is active and shows the
        ' same port. Changes to other channels leave the button alone.
        If (pnlChannel.Enabled) AndAlso (CType(CType(tbChannel.Tag, TreeNode).Tag, clsChannelInfo).m_sPort = Sport) Then
            btnChannelShowSignal.Checked = bAdd
        End If
    End Sub


    ''' <summary>
    ''' Dispatches on channel type. Data channels, the two Sp16 types and every other type each go
    ''' to their own show routine, and the inverse of the button's current Checked state is passed
    ''' as the requested state.
    ''' </summary>
    Private Sub btnChannelShowSignal_Click(sender As Object,
                                            e As EventArgs) Handles btnChannelShowSignal.Click
        Dim selNode As TreeNode = CType(tbChannel.Tag, TreeNode)
        Dim Cinfo As clsChannelInfo = CType(selNode.Tag, clsChannelInfo)
        If (Cinfo.m_type = enmChannelType.ChannelData) Then
            ShowDataChannelSignal(selNode, False, Not btnChannelShowSignal.Checked, True, False, True)
        ElseIf (Cinfo.m_type = enmChannelType.Channel0Sp16) OrElse (Cinfo.m_type = enmChannelType.Channel1Sp16) Then
            ShowSp16Signal(selNode, False, Not btnChannelShowSignal.Checked, False, "")
        Else
            ShowSp0Signal(selNode, False, Not btnChannelShowSignal.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the DC view for a data channel. A data channel is tied to the 16-channel node
    ''' held in Cinfo.m_ch16. Showing displays that Sp16 node's signal first, keeping its client,
    ''' and then the data channel's signal. Both clients are registered in DCForm, and the data
    ''' client is linked into the Sp16 client's m_pureChannels. Hiding undoes these links in
    ''' reverse.
    ''' </summary>
    Private Sub ShowDC(bShow As Boolean, SelNode As TreeNode)
        Dim Cinfo As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
        Dim Sp16Node As TreeNode = Cinfo.m_ch16
        Dim C16info As clsChannelInfo = CType(Sp16Node.Tag, clsChannelInfo)
        If bShow = True Then
            Dim ConnectedObj As clsChannelClient
            ConnectedObj = ShowSp16Signal(Sp16Node, False, False, True, C16info.m_sPort)
            C16info.m_Client = ConnectedObj

            Dim CliObj As clsChannelClient
            CliObj = ShowDataChannelSignal(SelNode, False, False, False, True, True)
            Cinfo.m_Client = CliObj

            ' Each list update runs in its own Try, so a null client from a show call doesn't stop
            ' the later steps.
            Try
                If DCForm.m_Purechannels.Contains(CliObj.port.ToString) Then
                    DCForm.m_Purechannels.Remove(CliObj.port.ToString)
                End If
            Catch ex As Exception

            End Try
            DCForm.m_Purechannels.Add(CliObj)
            Try
                If DCForm.m_Ch16channels.Contains(ConnectedObj.port) = False Then
                    DCForm.m_Ch16channels.Add(ConnectedObj)
                End If
            Catch ex As Exception
            End Try
            Try
                If ConnectedObj.m_pureChannels.Contains(CliObj.port.ToString) = False Then
                    ConnectedObj.m_pureChannels.Add(CliObj)
                End If
            Catch ex As Exception
            End Try
            Dim X As Integer = 0
            ' The Sp16 client's settings are changed only when its port text is an integer. m_nch
            ' is the parent card node's child count minus 2, so a card node with 10 children gives
            ' 8. Cards with 32 or more children leave these settings unchanged.
            If Integer.TryParse(C16info.m_sPort, X) Then
                If SelNode.Parent.Nodes.Count < 32 Then
                    m_channels.Item(X.ToString).m_nch = CShort(SelNode.Parent.Nodes.Count - 2)
                    m_channels.Item(X.ToString).m_DCType = clsDCMgr.enmDCType.mul16
                    m_channels.Item(X.ToString).m_bShowDC = True
                End If
                ' As in UpdateSignalForm, a topmost DCForm has no MDI parent and any other is an
                ' MDI child of this form.
                If DCForm.TopMost Then
                    DCForm.MdiParent = Nothing
                    DCForm.Show()
                    DCForm.WindowState = FormWindowState.Normal
                Else
                    DCForm.MdiParent = Me
                    DCForm.Show()
                    DCForm.WindowState = FormWindowState.Normal
                End If
            End If

        Else
            If DCForm.m_Purechannels.Contains(Cinfo.m_sPort) Then
                DCForm.m_Purechannels.Remove(Cinfo.m_sPort)
            End If
            ' The Sp16 entry is dropped from DCForm only after its last data channel is gone,
            ' because several data channels can share one Sp16 channel.
            If (DCForm.m_Purechannels.Count = 0) AndAlso
                (DCForm.m_Ch16channels.Contains(C16info.m_sPort)) Then
                DCForm.m_Ch16channels.Remove(C16info.m_sPort)
            End If
            If (C16info.m_Client IsNot Nothing) AndAlso (C16info.m_Client.m_pureChannels.Contains(Cinfo.m_sPort)) Then C16info.m_Client.m_pureChannels.Remove(Cinfo.m_sPort)
            ' When no data channels remain, DC is turned off on the Sp16 client. If that client's
            ' own signal view is also off, ShowSp16Signal is called with its fourth argument False
            ' and an empty port, the opposite of the show path's call.
            If DCForm.m_Purechannels.Count < 1 Then
                If C16info.m_Client IsNot Nothing Then
                    C16info.m_Client.m_bShowDC = False
                    If C16info.m_Client.m_bShow = False Then
                        ShowSp16Signal(Sp16Node, False, False, False, "")
                    End If
                End If
                DCForm.Hide()
            End If

        End If

        ' The cast in the Try throws when tbChannel.Tag holds no channel node. The error is
        ' ignored, so the button is then not synced.
        If pnlChannel.Enabled Then
            Try
                Dim Cinfo2 As clsChannelInfo = CType(CType(tbChannel.Tag, TreeNode).Tag, clsChannelInfo)

                If Cinfo.m_sPort = Cinfo2.m_sPort Then btnChannelShowDC.Checked = bShow
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Passes the inverse of the current Checked state as the requested state; ShowDC sets Checked
    ''' itself when the panel shows this channel.
    ''' </summary>
    Private Sub btnChannelShowDC_Click(sender As Object,
                                        e As EventArgs) Handles btnChannelShowDC.Click

        ShowDC(Not btnChannelShowDC.Checked, CType(tbChannel.Tag, TreeNode))
    End Sub


    Private Sub btnChannelSaveState_Click(sender As Object,
                                            e As EventArgs) Handles btnChannelSaveState.Click
        Try
            Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
            Dim Cinfo As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
            Dim sChan = Cinfo.m_sChannel
            ' The six named channels are sent as numeric codes, for example "Channel0-16" as
            ' 16001. Any other channel name is sent unchanged.
            Select Case sChan
                Case "Channel2-16" : sChan = "16003"
                Case "Channel1-16" : sChan = "16002"
                Case "Channel0-16" : sChan = "16001"
                Case "Channel0-Zero" : sChan = "1001"
                Case "Channel1-Zero" : sChan = "1002"
                Case "Channel2-Zero" : sChan = "1003"
            End Select
            ' Checked means saving is running, so a click sends STOPSAVE; otherwise it sends
            ' STARTSAVE. The button's state and caption change even when the send throws.
            If btnChannelSaveState.Checked Then
                Try
                    Dim sCard As String = Cinfo.m_sCard
                    m_THWConnection.SendCommand("STOPSAVE(" + sCard + "," + sChan + ")")
                Catch ex As Exception

                End Try
                btnChannelSaveState.Checked = False
                btnChannelSaveState.Text = "Start save"
            Else

                btnChannelSaveState.Checked = True
                btnChannelSaveState.Text = "Stop save"
                Try
                    Dim sCard As String = Cinfo.m_sCard
                    m_THWConnection.SendCommand("STARTSAVE(" + sCard + "," + sChan + ")")
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnChannelChangeFile_Click(sender As Object,
                                            e As EventArgs) Handles btnChannelChangeFile.Click
        ' The Assign button is enabled only after the user picks a file.
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = ofd.FileName
            btnChannelAssignFile.Enabled = True

        End If
    End Sub

    Private Sub Clear_Click(sender As Object,
                            e As EventArgs) Handles mnuEvtClear.Click
        m_evtmgr.Clear()
        pnlEvt.Controls.Clear()
        pnlEvt.Text = "[No Event]"
    End Sub

    ''' <summary>
    ''' Copies the source file into C:\TRT under the first free name tmpN.bin and returns that path.
    ''' If tmp0.bin and tmp1.bin exist, the copy goes to tmp2.bin. Any failure returns an empty
    ''' string.
    ''' </summary>
    Private Function GetPath(sSource As String) As String
        Try
            If My.Computer.FileSystem.DirectoryExists("C:\TRT") = False Then My.Computer.FileSystem.CreateDirectory("C:\TRT")
            Dim i As Integer = 0
            While (My.Computer.FileSystem.FileExists("C:\TRT\tmp" + i.ToString + ".bin"))
                i += 1
            End While
            My.Computer.FileSystem.CopyFile(sSource, "C:\TRT\tmp" + i.ToString + ".bin", True)
            Return "C:\TRT\tmp" + i.ToString + ".bin"
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub btnChannelAssignFile_Click(sender As Object,
                                            e As EventArgs) Handles btnChannelAssignFile.Click
        Try
            Dim sFile As String = GetPath(txtFilePath.Text)
            ' GetPath returns an empty string on failure, so a length under 2 means no copy was
            ' made and the button is disabled.
            If sFile.Length < 2 Then
                btnChannelAssignFile.Enabled = False
                Exit Sub
            End If
            If txtFilePath.Text.Length = 0 Then
                btnChannelAssignFile.Enabled = False
                Exit Sub
            End If
            Dim C As clsChannelInfo
            C = CType(tbChannel.Tag.Tag, clsChannelInfo)

            Dim sCard As String = C.m_sCard
            Dim sChannel As String = C.m_sChannel
            ' The three commands are sent in this order: loopback on, read/write mode, then a
            ' one-time send of the copied file on the selected channel. The path sent is the
            ' temporary copy, not the file the user chose.
            m_THWConnection.SendCommand("FPGALOOPBACK(" + sCard + ",TRUE)!")
            m_THWConnection.SendCommand("READWRITEMODE(" + sCard + ",READWRITE)")
            m_THWConnection.SendCommand("SENDMODE(" + sCard + "," + sChannel + ",FILEONCE," + sFile + ",)!")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnChannelSaveDC_Click(sender As Object,
                                        e As EventArgs) Handles btnChannelSaveDC.Click
        Try
            Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
            Dim C As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
            MsgBox("Not implemented!")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Online play works only for data channels. One clsOnlinePlay is shared by all channels
    ''' and has its port reassigned each time. StopPlay always runs first, so at most one stream
    ''' plays.
    ''' </summary>
    Private Sub btnChannelOnlinePlay_Click(sender As Object,
                                            e As EventArgs) Handles btnChannelOnlinePlay.Click
        Try
            Dim selNode As TreeNode = CType(tbChannel.Tag, TreeNode)
            Dim Cinfo As clsChannelInfo = CType(selNode.Tag, clsChannelInfo)
            If (Cinfo.m_type <> enmChannelType.ChannelData) Then
                Exit Sub
            End If
            If btnChannelOnlinePlay.Checked Then
                If m_play Is Nothing Then
                    ' On a stop, m_play is still created or pointed at this port first, so
                    ' StopPlay acts on the current channel's port.
                    m_play = New clsOnlinePlay(Integer.Parse(Cinfo.m_sPort), Cinfo.m_Client)
                Else
                    CType(m_play, clsOnlinePlay).m_nPort = Integer.Parse(Cinfo.m_sPort)
                End If
                m_play.StopPlay()
                btnChannelOnlinePlay.Checked = False
                Cinfo.m_Client.m_bOnlinePlay = False
                ' The client's default property, indexed by (False, 0), is cleared only when it is
                ' True.
                If Cinfo.m_Client(False, 0) = True Then
                    Cinfo.m_Client(False, 0) = False
                End If
            Else

                If m_play Is Nothing Then
                    m_play = New clsOnlinePlay(Integer.Parse(Cinfo.m_sPort), Cinfo.m_Client)
                Else
                    CType(m_play, clsOnlinePlay).m_nPort = Integer.Parse(Cinfo.m_sPort)
                End If
                m_play.StopPlay()
                Cinfo.m_Client.m_bOnlinePlay = True
                ' The timer is enabled before playback starts. If the client's (False, 0) property
                ' is False, the data channel's signal view is opened after playback starts.
                TimerOnlineplay.Enabled = True

                m_play.StartPlay()
                btnChannelOnlinePlay.Checked = True
                If Cinfo.m_Client(False, 0) = False Then
                    ShowDataChannelSignal(Cinfo.m_Client.m_node, False, True, True, False, True)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnChannelChangeLedState_PopupShowing(sender As Object,
                                                        e As EventArgs) Handles btnChannelChangeLedState.PopupShowing
        ' Makes the LED popup as wide as the button that opens it.
        btnChannelLEDREAD.PopupWidth = btnChannelChangeLedState.Width
    End Sub

    ''' <summary>
    ''' Waits about sl milliseconds in 50 ms slices while still processing window messages. The loop
    ''' runs for i = 0, 50, …, up to sl, so MySleep(1000) sleeps 21 times, about 1050 ms.
    ''' </summary>
    Private Sub MySleep(sl As Integer)
        For i As Integer = 0 To sl Step 50
            Thread.Sleep(50)
            Application.DoEvents()
        Next

    End Sub

    Private Sub frmMain_Shown(sender As Object,
                                e As EventArgs) Handles Me.Shown
        ' The log manager and the delegates are created before the THW service is registered, and
        ' registering uses them. After a pause that keeps the UI responsive, the splash screen is
        ' hidden and this form is made opaque and shown.
        p_logmgr = New clsLogMgr

        _dlgAddTHWlog = New dlgTHWAddlog(AddressOf AddTHWLog)
        _dlgConnectionStateChanged = New dlgConnectionStateChanged(AddressOf ConnectionStateChanged)
        _dlgtvStateChanged = New dlgtvStateChanged(AddressOf tvStateChanged)
        _dlgHDLCAddlog = New dlgHDLCAddlog(AddressOf AddHDLClog)
        _dlgSettingUpdated = New dlgSettingUpdated(AddressOf SettingUpdated)
        m_play = Nothing
        TimerLoad.Enabled = True
        TimerLoad.Enabled = False
        RegisterNewTHWServiceToolStripMenuItem_Click(Me, Nothing)
        MySleep(1000)
        SplashForm.Hide()
        Me.Opacity = 1.0
        MyBase.Show()
    End Sub

    Private Sub mnuCardAllDataDC_Click(sender As Object,
                                        e As EventArgs) Handles mnuCardAllDataDC.Click
        ShowAllDC(Tv.SelectedNode)
    End Sub

    ''' <summary>
    ''' Shows DC for each data-channel child of a card node. The loop stops after index 20, so at
    ''' most 21 children are examined. A single Try wraps the whole loop, so an exception on one
    ''' node skips all remaining nodes, but the cursor is still restored.
    ''' </summary>
    Private Sub ShowAllDC(cardnode As TreeNode)
        Tv.Cursor = Cursors.WaitCursor
        Try
            For i As Integer = 0 To cardnode.Nodes.Count - 1
                If i > 20 Then Exit For
                If CType(cardnode.Nodes.Item(i).Tag, clsChannelInfo).m_type = enmChannelType.ChannelData Then
                    ShowDC(True, cardnode.Nodes.Item(i))
                End If
            Next
        Catch ex As Exception
        End Try
        Tv.Cursor = Cursors.Default
    End Sub

    Private Sub ShowAllSignalls(cardnode As TreeNode)
        Tv.Cursor = Cursors.WaitCursor
        Try
            For i As Integer = 0 To cardnode.Nodes.Count - 1
                If i > 20 Then Exit For
                If CType(cardnode.Nodes.Item(i).Tag, clsChannelInfo).m_type = enmChannelType.ChannelData Then
                    ' The last argument is True only for the child at index 0. The loop has the
                    ' same index-20 limit as ShowAllDC.
                    ShowDataChannelSignal2(cardnode.Nodes.Item(i), True, True, False, False, i = 0)
                End If
            Next
        Catch ex As Exception
        End Try
        Tv.Cursor = Cursors.Default
    End Sub

    Private Sub mnuCardAllDataSignal_Click(sender As Object,
                                            e As EventArgs) Handles mnuCardAllDataSignal.Click
        ShowAllSignalls(Tv.SelectedNode)
    End Sub


    Private Sub chkCardAddState_CheckedChanging(sender As Object,
                                                e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkCardAddState.CheckedChanging
        ' Changes made from code return at once, so only user clicks send commands. The handler
        ' sets Checked itself after sending and then cancels the user's pending change with
        ' e.Cancel.
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub
        If chkCardAddState.Checked = True Then
            m_THWConnection.SendCommand("ADDSTATE(" + tbCard.Tag + ",FALSE)!")
            chkCardAddState.Checked = False
        Else
            m_THWConnection.SendCommand("ADDSTATE(" + tbCard.Tag + ",TRUE)!")
            chkCardAddState.Checked = True
        End If
        e.Cancel = True
    End Sub

    Private Sub mnuCardViewHDLC_Click(sender As Object, e As EventArgs) Handles mnuCardViewHDLC.Click
        Try
            ' The connection name is the parent node's text without spaces. The card key is the
            ' selected node's text with spaces, "Card", CR and LF removed, so "Card 3" becomes
            ' "3".
            Dim ConnectionName As String = Tv.SelectedNode.Parent.Text.Replace(" ", "")
            Dim arr() As String
            ' The card info is split into lines on CR. The line at index 25 is split on the colon
            ' separator, and its second field becomes the integer passed to InitHDLC. Missing
            ' lines or a non-numeric field throw, and then the form is not shown.
            arr = m_THWConnection(Tv.SelectedNode.Text.Replace(" ", "").Replace("Card", "").Replace(vbCr, "").Replace(vbLf, "")).Split(ControlChars.Cr)
            arr = arr(25).Split(EnumMdl.DpCommand.COLON)
            ViewHDLCForm.InitHDLC(CInt(arr(1)), p_logmgr, ConnectionName)
            ViewHDLCForm.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClearTHW_Click(sender As Object, e As EventArgs) Handles btnClearTHW.Click
        ListBox1.Items.Clear()
        Me.m_arlogs.Clear()
    End Sub

    Private Sub btnPauseTHW_Click(sender As Object, e As EventArgs) Handles btnPauseTHW.Click
        ' Checked means the log is paused, so a click resumes it, and the other way round.
        ' m_bPauseLog holds the pause flag.
        If btnPauseTHW.Checked Then
            m_bPauseLog = False
            btnPauseTHW.Checked = False
            btnPauseTHW.Text = "Pause"
            AddTHWLog("", "", TMsgType.Unknown)
        Else
            m_bPauseLog = True
            btnPauseTHW.Checked = True
            btnPauseTHW.Text = "Resume"

        End If
    End Sub

    Private Sub btnSaveTHW_Click(sender As Object, e As EventArgs) Handles btnSaveTHW.Click
        Dim nMax As Integer
        nMax = ProgressBarX1.Maximum
        Dim bPaused As Boolean = m_bPauseLog
        ' Lines are appended to any existing file. They are written from the last list item to the
        ' first, with CR and LF removed so each entry takes one line. The progress bar's old
        ' maximum is restored and the pause state is returned to what the user had, even after an
        ' error.
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim fname As String = sfd.FileName
                Using fo As New IO.StreamWriter(fname, True)
                    ' The log is paused before the loop, unless the user had paused it, and resumed
                    ' afterward, so new entries don't change the list while it is being written.
                    If Not bPaused Then btnPauseTHW_Click(Me, Nothing)
                    ProgressBarX1.Maximum = ListBox1.Items.Count
                    ProgressBarX1.Visible = True
                    ProgressBarX1.Value = 0
                    For i As Integer = ListBox1.Items.Count - 1 To 0 Step -1
                        fo.WriteLine(ListBox1.Items(i).Text.Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, ""))
                        fo.Flush()
                        ProgressBarX1.Value += 1
                        Application.DoEvents()
                    Next
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ProgressBarX1.Maximum = nMax
            ProgressBarX1.Visible = False
            If Not bPaused Then btnPauseTHW_Click(Me, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' One handler serves all five save-mode boxes. It sends the mode of the first checked box in
    ''' this fixed order, and sends nothing if none is checked. It has no Try, so errors reach the
    ''' caller.
    ''' </summary>
    Private Sub chkDefHox_Click(sender As Object, e As EventArgs) Handles chkDefHox.Click, chkHook.Click, ckHox.Click, chkConditional.Click, chkNone.Click
        Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
        Dim Cinfo As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
        Dim sChan As String = Cinfo.m_sChannel
        Dim sCard As String = Cinfo.m_sCard

        If chkDefHox.Checked Then
            m_THWConnection.SendCommand("SAVEMODE(" & sCard & "," & sChan & ",DEFHOX)!")
        ElseIf chkHook.Checked Then
            m_THWConnection.SendCommand("SAVEMODE(" & sCard & "," & sChan & ",HOOK)!")
        ElseIf ckHox.Checked Then
            m_THWConnection.SendCommand("SAVEMODE(" & sCard & "," & sChan & ",HOX)!")
        ElseIf chkConditional.Checked Then
            m_THWConnection.SendCommand("SAVEMODE(" & sCard & "," & sChan & ",CONDITIONAL)!")
        ElseIf chkNone.Checked Then
            m_THWConnection.SendCommand("SAVEMODE(" & sCard & "," & sChan & ",NONE)!")
        End If
    End Sub

    Private Sub btnSaveMode_PopupShowing(sender As Object, e As EventArgs) Handles btnSaveMode.PopupShowing
        Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
        Dim Cinfo As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
        Dim sChan As String = Cinfo.m_sChannel
        Dim sCard As String = Cinfo.m_sCard
        ' Reads the channel's online info, drops LF and splits it into lines on CR.
        Dim sLastArr() As String = m_THWConnection.OnlineInfo(sCard, sChan).Replace(vbLf, "").Split(ControlChars.Cr)
        Dim str As String
        ' All five boxes are cleared first, so at most one is checked after the popup opens, and
        ' none when the mode is unknown or the info has 8 or fewer lines.
        chkDefHox.Checked = False
        chkHook.Checked = False
        ckHox.Checked = False
        chkConditional.Checked = False
        chkNone.Checked = False
        If sLastArr.Length > 8 Then
            ' Uses the field after the first colon separator on the line at index 8, with spaces
            ' removed, so " HOOK" becomes "HOOK".
            str = sLastArr(8).Split(EnumMdl.DpCommand.COLON)(1)
            str = str.Replace(" ", "")
            Select Case str
                Case "DEFHOX" : chkDefHox.Checked = True
                Case "HOOK" : chkHook.Checked = True
                Case "HOX" : ckHox.Checked = True
                Case "CONDITIONAL" : chkConditional.Checked = True
                Case "NONE" : chkNone.Checked = True
            End Select
        End If

    End Sub


    Private Sub btnSaveCardData_Click(sender As Object, e As EventArgs) Handles btnSaveCardData.Click
        ' Checked means card saving is on, so a click sends FALSE, and otherwise TRUE. The middle
        ' argument is 1 when separated saving is checked and 0 when not.
        If btnSaveCardData.Checked Then
            m_THWConnection.SendCommand("SAVECARDDATA(" + tbCard.Tag + "," + IIf(chkSeperatedSavecard.Checked, "1", "0") + ",FALSE)!")
            btnSaveCardData.Checked = False
        Else
            m_THWConnection.SendCommand("SAVECARDDATA(" + tbCard.Tag + "," + IIf(chkSeperatedSavecard.Checked, "1", "0") + ",TRUE)!")
            btnSaveCardData.Checked = True
        End If

    End Sub

    Private Sub btn100_Click(sender As Object, e As EventArgs) Handles btn10.Click, btn50.Click, btn100.Click
        Try
            Dim SelNode As TreeNode = CType(tbChannel.Tag, TreeNode)
            Dim Cinfo As clsChannelInfo = CType(SelNode.Tag, clsChannelInfo)
            Dim sChan As String = Cinfo.m_sChannel
            Dim sCard As String = Cinfo.m_sCard
            Dim str As String
            ' The percentage comes from the clicked button's caption with "%" removed, so "50%"
            ' sends 50. A caption that is not numeric sends nothing.
            str = CStr(sender.text)
            str = str.Replace("%", "")
            If IsNumeric(str) Then
                g_main.m_THWConnection.SendCommand("VOXSENSIVITY(" + sCard + "," + sChan + "," + str + ")!")
                btnVoxSensivity.Visible = False
                btnVoxSensivity.Visible = True
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
