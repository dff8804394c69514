' Handles the card and channel panels of the main form, whose tree holds channel nodes three
' levels below the root, under a server node and a card node. Selecting a tree node refreshes the
' card or channel controls by parsing line-based replies from m_THWConnection, where each value
' sits after a DpCommand.COLON at a fixed line index. User changes to those controls become text
' commands that name the card, mostly taken from tbCard.Tag, and are sent through the same
' connection. Checking tree nodes shows or hides signal displays, whose clients are kept in
' m_channels keyed by port number as text. The constructor must build m_channels and the pen
' palette before any of this runs.
Imports WelroNor.EnumMdl
Imports System.IO
Imports WelroNor.clsAdvancedLogManager
Imports System.Collections.ObjectModel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim m_bConnected As Boolean = False

    Private Sub SaveToFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToFileToolStripMenuItem.Click
        ' The progress bar's maximum is saved here because it is reused as a per-item counter and
        ' restored once writing ends.
        Dim l As Integer = ProgressBarX1.Maximum
        ' Taken before the pause below changes it, so that logging is resumed only if it was
        ' running when the save began.
        Dim bPaused As Boolean = m_bPauseLog
        If sfd.ShowDialog = DialogResult.OK Then
            Try
                Dim sfile As String = sfd.FileName
                ' The True argument appends, so saving to an existing file adds the lines after
                ' its current content.
                Using mstr As New StreamWriter(sfile, True)

                    ' Logging is paused so the list cannot change while it is written. It is
                    ' resumed below, even if writing failed, unless the user had paused it.
                    PauseToolStripMenuItem_Click(Me, Nothing)
                    ProgressBarX1.Maximum = ListBox1.Items.Count
                    ProgressBarX1.Visible = True
                    ProgressBarX1.Value = 0
                    ' Runs from the last item to the first, so the file holds the list in reverse
                    ' of its display order.
                    For k As Integer = ListBox1.Items.Count - 1 To 0 Step -1
                        ' Removing CR and LF keeps each item on exactly one line of the file.
                        mstr.WriteLine(ListBox1.Items(k).Text.Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, ""))
                        ' Flushing after each line means the lines already written stay in the
                        ' file if a later write throws.
                        mstr.Flush()
                        ProgressBarX1.Value += 1
                        ' Lets the progress bar repaint and the form respond during a long write.
                        Application.DoEvents()
                    Next
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Runs after the Catch as well, so the progress bar is hidden and the old maximum
            ' restored whether or not the write failed.
            ProgressBarX1.Visible = False
            If Not bPaused Then ResumeToolStripMenuItem_Click(Me, Nothing)
            ProgressBarX1.Maximum = l
        End If
    End Sub

    ''' <summary>
    ''' Read at the start of SaveToFile to learn whether logging was already paused before the save.
    ''' </summary>
    Dim m_bPauseLog As Boolean = False
    Dim m_arlogs As New System.Collections.ArrayList

    Dim m_bTPRSPauseLog As Boolean = False
    Dim m_arTPRSlogs As New System.Collections.ArrayList

    ''' <summary>
    ''' m_channels and the colour palette are created here, after the designer controls exist and
    ''' before the splash form is shown.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_channels = New clsChannelClientsMgr

        InitColors()

        SplashForm.Show()

    End Sub

    Private Sub mnuCardTestCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChannelTestHardWare.Click
        Try
            ' If GetCard or GetChannel throws, the empty Catch leaves the test form unopened and
            ' unchanged.
            HardwareTestForm.m_sCardId = GetCard()
            HardwareTestForm.m_sChannelId = GetChannel()

            HardwareTestForm.Text = "HardwareTest:Card" & HardwareTestForm.m_sCardId & " Channel" & HardwareTestForm.m_sChannelId
            ' The selected tree node is passed to the test form through its Tag.
            HardwareTestForm.Tag = Tv.SelectedNode

            ' Show, Activate, WindowState and BringToFront together make a form that is already
            ' open but minimized or hidden behind others visible and in front again.
            HardwareTestForm.Show()
            HardwareTestForm.Activate()
            HardwareTestForm.TopLevel = True
            HardwareTestForm.WindowState = FormWindowState.Normal
            HardwareTestForm.BringToFront()
        Catch ex As Exception

        End Try
    End Sub
    Dim m_nchdc As Integer = 0

    Private Sub RefreshCardTab()
        ' Line feeds are removed before the split, so each entry is one CR-terminated line of the
        ' card settings reply.
        Dim lines() As String = m_THWConnection.CardSetting(GetSingleCard).Replace(vbLf, "").Split(vbCrLf)
        ' The setting lines are read by position up to index 8, so a reply of 8 lines or fewer
        ' leaves every card control unchanged.
        If lines.Length > 8 Then
            Dim s() As String = lines(2).Split(EnumMdl.DpCommand.COLON)
            If s.Length > 1 Then
                ' Boolean.Parse takes "True" or "False" in any case, so "TRUE" after the colon
                ' checks the box; any other text throws, and Tv_AfterSelect swallows that
                ' exception.
                chkCardFPGAloopback.Checked = Boolean.Parse(s(1))
            End If

            s = lines(3).Split(EnumMdl.DpCommand.COLON)
            If s.Length > 1 Then
                SetRWMode(s(1))
            End If

            s = lines(6).Split(EnumMdl.DpCommand.COLON)
            If s.Length > 1 Then
                SetE1CardLoopBack(s(1))
            End If

            s = lines(8).Split(EnumMdl.DpCommand.COLON)
            If s.Length > 1 Then
                chkCardWatchDogTimer.Checked = Boolean.Parse(s(1))
            End If

        End If

    End Sub
    Dim m_evtmgr As New clsucEventMgr
    Dim m_AdvLogMgr As New clsAdvancedLogManager
    ''' <summary>
    ''' Fills the channel tab from chinfo and caches values in it. When chinfo already has settings,
    ''' its stored send mode is used; otherwise the mode and hook level are read from the OnlineInfo
    ''' reply and written back into chinfo.
    ''' </summary>
    Private Sub RefrehChannelTab(ByRef chinfo As clsChannelInfo)

        btnChannelShowSignal.Checked = Tv.SelectedNode.Checked
        ' The DC button is checked only when this channel's port is among DCForm's pure channels.
        btnChannelShowDC.Checked = DCForm.m_Purechannels.Contains(chinfo.m_sPort)
        btnChannelSaveState.Checked = chinfo.m_bSaving
        If btnChannelSaveState.Checked Then
            btnChannelSaveState.Text = "Stop save"
        Else
            btnChannelSaveState.Text = "Start save"
        End If
        If chinfo.m_bHasSetting Then
            '' Attention: incTest is not in system settings 
            HardwareTestForm.chkIncTest.Checked = chinfo.m_bIncTest
            SetsendMode(chinfo.m_sendMode)
        Else
            Dim s As String = GetCard()
            Dim c As String = GetChannel()
            Dim lines() As String = m_THWConnection.OnlineInfo(s, c).Replace(vbLf, "").Split(vbCrLf)
            If lines.Length > 3 Then
                Dim s2() As String = lines(2).Split(EnumMdl.DpCommand.COLON)
                If s2.Length > 1 Then
                    ' The mode is normalised to upper case with spaces and CRs removed, so " File
                    ' Once" becomes "FILEONCE" and matches a Case below.
                    s2(1) = UCase(s2(1).Replace(vbCr, "").Replace(" ", ""))
                    SetsendMode(s2(1))

                    ' A mode text matching no Case leaves chinfo.m_sendMode as it was, although
                    ' SetsendMode has already been given that text.
                    Select Case s2(1)
                        Case "INC"
                            chinfo.m_sendMode = enmSendMode.Incremental
                        Case "SLIENCE"
                            chinfo.m_sendMode = enmSendMode.Slience
                        Case "FILEFOREVER"
                            chinfo.m_sendMode = enmSendMode.FileForEver
                        Case "FILEONCE"
                            chinfo.m_sendMode = enmSendMode.DTMFOnce
                    End Select
                End If

                Try
                    chinfo.m_nHookLevel = lines(15).Split(EnumMdl.DpCommand.COLON)(1)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the signal of a channel node whose type is a Zero channel, keyed in
    ''' m_channels by its port. With bShow it creates or resets the client and marks it shown.
    ''' Without bShow a fixed call returns the client unchanged, and an unfixed call hides it. The
    ''' client for the port is returned in every case.
    ''' </summary>
    Private Function Showsp0Signal(ByRef node As TreeNode, ByVal bFixed As Boolean, ByVal bShow As Boolean) As clsChannelClient
        ' The card and server come from the parent node texts, so a parent named "Card 2" gives
        ' sCard "2".
        Dim sCard As String = node.Parent.Text.Replace("Card", "").Replace(" ", "")
        Dim sServer As String = node.Parent.Parent.Text.Replace(" ", "")
        Dim chinfo As clsChannelInfo = node.Tag
        Dim sPort As String = chinfo.m_sPort
        If sPort = Nothing OrElse sPort.Length = 0 Then
            ' When chinfo has no port, it is looked up from the server and card, with the last
            ' argument True only when the node text has no "0".
            sPort = GetSpecialChannelPort(sServer, sCard, True, Not node.Text.Contains("0"))
        End If
        Dim val As Integer = 0
        Dim val0 As Integer = 0
        ' If the port is not an integer, val stays 0, neither branch runs and the final lookup
        ' uses the key "0".
        If Integer.TryParse(sPort, val) Then
            If bShow Then
                CheckFixedChannel()
                If Not m_channels.Contains(val.ToString) Then
                    ' A new client takes its colour from LastColors; an existing one keeps its
                    ' colour and paints the node with it.
                    m_channels.Add(New clsChannelClient(val, p_logmgr, sServer, False, sCard, "Zero", val0))
                    m_channels(val.ToString).m_color = LastColors.Color
                Else
                    m_channels(val.ToString).m_bShow = False
                    ' The indexed flag is cleared here and set again below, so an existing client
                    ' goes through the same reset as a new one before being shown.
                    m_channels(val.ToString)(False, 0) = False
                    m_channels(val.ToString).m_b16 = False
                    m_channels(val.ToString).m_sCard = sCard
                    m_channels(val.ToString).m_sChannel = "Zero"
                    m_channels(val.ToString).m_sServer = sServer
                    node.BackColor = m_channels(val.ToString).m_color
                End If

                m_channels(val.ToString)(False, 0) = True
                m_channels(val.ToString).m_bFixed = bFixed
                m_channels(val.ToString).m_node = node
                m_channels(val.ToString).m_bShow = True
                node.StateImageIndex = 2
                ' The toolbar button is synced only when this port is the channel currently loaded
                ' in the channel tab, whose port is held in the button's Tag.
                If sPort = btnChannelShowSignal.Tag Then
                    btnChannelShowSignal.Checked = bShow
                End If
                chinfo.m_bShowSignal = True
                UpdateSignalForm(val.ToString, True, False, True)

                ' The signal form's timer is started on the first shown signal and left running
                ' for later ones.
                If Not SignalForm.Timer1.Enabled Then
                    SignalForm.Timer1.Enabled = True
                End If

            Else
                If bFixed Then
                    Return m_channels(val.ToString)
                Else
                    m_channels(val.ToString).m_bShow = False
                    m_channels(val.ToString)(False, 0) = False
                    m_channels(val.ToString).m_bFixed = False
                    node.BackColor = Tv.Nodes(0).BackColor
                    node.StateImageIndex = 1
                    chinfo.m_bShowSignal = False
                    UpdateSignalForm(val.ToString, False, False, True)
                End If

            End If

        End If
        Return m_channels(val.ToString)
    End Function
    Dim m_nHookLevel As Integer
    ''' <summary>
    ''' A fixed seed makes this generator yield the same sequence on every run.
    ''' </summary>
    Dim r As New Random(255)
    Private Sub Tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tv.AfterSelect
        ' The tree is disabled while the panels refresh. The empty Catch means it is always
        ' re-enabled and the cursor restored, even when a refresh throws.
        Tv.Cursor = Cursors.WaitCursor
        Tv.Enabled = False
        Try
            If Not Tv.SelectedNode Is Nothing Then
                If Not Tv.SelectedNode.Parent Is Nothing Then
                    If Not Tv.SelectedNode.Parent.Parent Is Nothing Then
                        ' A node with exactly two ancestors is a card node; the card tab is
                        ' refreshed and tbCard.Tag receives the card name that later card commands
                        ' use.
                        If Tv.SelectedNode.Parent.Parent.Parent Is Nothing Then
                            ' Card
                            pnlCard.Enabled = True
                            RefreshCardTab()
                            tbCard.Text = Tv.SelectedNode.Text
                            tbCard.Tag = GetSingleCard()
                        ElseIf Tv.SelectedNode.Parent.Parent.Parent.Parent Is Nothing Then
                            ' Channel 
                            If Not pnlChannel.Enabled Then
                                pnlChannel.Enabled = True
                            End If
                            Dim chinfo As clsChannelInfo = Tv.SelectedNode.Tag
                            btnChannelShowDC.Checked = False
                            ' The channel tab is rebuilt only when a different channel is chosen;
                            ' reselecting the same node skips it but still shows the signal below.
                            If tbChannel.Text <> "Card " & GetCard() & " " & Tv.SelectedNode.Text Then
                                tbChannel.Text = "Card " & GetCard() & " " & Tv.SelectedNode.Text
                                tbChannel.Tag = Tv.SelectedNode
                                btnChannelShowSignal.Checked = Tv.SelectedNode.Checked
                                ' Only data channels get send mode, LED, DC and hardware test
                                ' controls; the other channel types have them disabled.
                                If chinfo.m_type = enmChannelType.ChannelData Then
                                    RefrehChannelTab(chinfo)

                                    gbChannelSendmode.Enabled = True
                                    btnChannelChangeLedState.Enabled = True
                                    btnChannelShowDC.Enabled = True
                                    btnChannelTestHW.Enabled = True
                                Else
                                    gbChannelSendmode.Enabled = False
                                    btnChannelChangeLedState.Enabled = False
                                    btnChannelShowDC.Enabled = False
                                    btnChannelTestHW.Enabled = False
                                End If

                            End If

                            ' Show Sp16
                            If chinfo.m_type = enmChannelType.Channel0Sp16 Or chinfo.m_type = enmChannelType.Channel1Sp16 Then
                                chinfo.m_Client = ShowSp16Signal(Tv.SelectedNode, False, True, False, "")
                            ElseIf chinfo.m_type = enmChannelType.Channel0SpZero Or chinfo.m_type = enmChannelType.Channel1SpZero Then
                                chinfo.m_Client = Showsp0Signal(Tv.SelectedNode, False, True)
                            Else
                                ' Show DC
                                chinfo.m_Client = ShowDataChannelSignal(e.Node, e.Node.Checked, True, False, False, True)
                                ShowDC(True, e.Node)
                            End If
                            chinfo.m_bShowSignal = True
                            Tv.SelectedNode.Tag = chinfo

                        End If

                    End If

                End If

            End If
        Catch ex As Exception

        End Try
        Tv.Cursor = Cursors.Default
        Tv.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the palette with 37 shared Pens objects from System.Drawing. The list only refers to
    ''' them and must never dispose them.
    ''' </summary>
    Private Sub InitColors()
        m_colors = New Collection(Of Pen)
        m_colors.Add(Pens.Red)
        m_colors.Add(Pens.Green)
        m_colors.Add(Pens.Blue)
        m_colors.Add(Pens.Orange)
        m_colors.Add(Pens.Gray)
        m_colors.Add(Pens.Brown)
        m_colors.Add(Pens.BlueViolet)
        m_colors.Add(Pens.BurlyWood)
        m_colors.Add(Pens.CadetBlue)
        m_colors.Add(Pens.Chartreuse)
        m_colors.Add(Pens.Crimson)
        m_colors.Add(Pens.Chocolate)
        m_colors.Add(Pens.CornflowerBlue)
        m_colors.Add(Pens.DarkBlue)
        m_colors.Add(Pens.DarkGoldenrod)
        m_colors.Add(Pens.DarkKhaki)
        m_colors.Add(Pens.DarkOrange)
        m_colors.Add(Pens.DarkSalmon)
        m_colors.Add(Pens.DarkSeaGreen)
        m_colors.Add(Pens.DarkSlateBlue)
        m_colors.Add(Pens.DarkTurquoise)
        m_colors.Add(Pens.DarkViolet)
        m_colors.Add(Pens.DeepPink)
        m_colors.Add(Pens.DeepSkyBlue)
        m_colors.Add(Pens.DodgerBlue)
        m_colors.Add(Pens.FloralWhite)
        m_colors.Add(Pens.Fuchsia)
        m_colors.Add(Pens.Gainsboro)
        m_colors.Add(Pens.GhostWhite)
        m_colors.Add(Pens.Gold)
        m_colors.Add(Pens.Honeydew)
        m_colors.Add(Pens.HotPink)
        m_colors.Add(Pens.Ivory)
        m_colors.Add(Pens.Khaki)
        m_colors.Add(Pens.Lavender)
        m_colors.Add(Pens.LightBlue)
        m_colors.Add(Pens.LightCyan)
    End Sub

    ''' <summary>
    ''' Only keyboard and mouse checks are handled. Changes with action Unknown, as made from code,
    ''' pass through. Any other action, and any node above card level, is cancelled. e.Node.Checked
    ''' still holds the old state here, so Not Checked is the state being requested.
    ''' </summary>
    Private Sub Tv_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Tv.BeforeCheck
        Try
            If e.Action = TreeViewAction.ByKeyboard OrElse e.Action = TreeViewAction.ByMouse Then
                ' Channel
                If Not e.Node.Parent Is Nothing AndAlso Not e.Node.Parent.Parent Is Nothing AndAlso Not e.Node.Parent.Parent.Parent Is Nothing Then
                    Tv.Enabled = False
                    ' DC
                    If e.Node.Text.Contains("-") Then
                        ' Sp channel
                        If e.Node.Text.Contains("Zero") Then
                            Showsp0Signal(e.Node, Not e.Node.Checked, Not e.Node.Checked)
                        Else
                            ShowSp16Signal(e.Node, Not e.Node.Checked, Not e.Node.Checked, False, "")
                        End If

                    Else
                        ' A checked data channel is being unchecked and is hidden unfixed; an
                        ' unchecked one is shown as fixed.
                        If e.Node.Checked Then
                            ShowDataChannelSignal(e.Node, False, False, False, False, True)
                        Else
                            ShowDataChannelSignal(e.Node, True, True, False, False, True)
                        End If
                    End If

                ElseIf Not e.Node.Parent Is Nothing AndAlso Not e.Node.Parent.Parent Is Nothing Then
                    ' Port
                    If e.Node.Checked Then
                        ' Hide 
                        Tv.Cursor = Cursors.WaitCursor
                        Try
                            SignalForm.Close()
                            DCForm.Close()
                        Catch ex As Exception

                        End Try

                        Tv.Cursor = Cursors.Default
                    Else
                        ShowAllDC(e.Node)
                        ShowAllSignalls(e.Node)
                    End If


                Else
                    e.Cancel = True
                End If
            ElseIf e.Action <> TreeViewAction.Unknown Then
                e.Cancel = True
            End If

        Catch ex As Exception

        End Try
        Tv.Enabled = True
    End Sub

    Private Sub chkCardFPGAloopback_CheckedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkCardFPGAloopback.CheckedChanging
        ' Only changes not made by code are handled. The command asks the server for the
        ' opposite of the current state, and the local change is cancelled.
        If e.EventSource <> DevComponents.DotNetBar.eEventSource.Code Then

            If chkCardFPGAloopback.Checked Then
                ' The card number comes from the tab's text, so "Card 2" gives
                ' FPGALOOPBACK(2,FALSE)!, and the menu item is kept in step with the request.
                m_THWConnection.SendCommand("FPGALOOPBACK(" & tbCard.Text.Replace(" ", "").Replace("Card", "") & ",FALSE)!")
                mnuCardFPGALoopback.Checked = False
            Else
                m_THWConnection.SendCommand("FPGALOOPBACK(" & tbCard.Text.Replace(" ", "").Replace("Card", "") & ",TRUE)!")
                mnuCardFPGALoopback.Checked = True
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub chkCardWatchDogTimer_CheckedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkCardWatchDogTimer.CheckedChanging
        If e.EventSource <> DevComponents.DotNetBar.eEventSource.Code Then
            If chkCardWatchDogTimer.Checked Then
                m_THWConnection.SendCommand("WATCHDOGTIMERSTATE(" + tbCard.Tag + ",FALSE)!")
                ' Setting Checked from code raises this event with a Code source, which the test
                ' above ignores, so it cannot loop before the user's own change is cancelled.
                chkCardWatchDogTimer.Checked = False
            Else
                m_THWConnection.SendCommand("WATCHDOGTIMERSTATE(" + tbCard.Tag + ",TRUE)!")
                chkCardWatchDogTimer.Checked = True
            End If
            e.Cancel = True
        End If
        'COMMAND : WATCHDOGTIMERSTATE(Card1,FALSE)! 
    End Sub

    Private Sub rbCardReadMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rb As RadioButton = sender
        If rb.Checked Then
            Try
                Dim s As String = tbCard.Tag
                ' The radio text loses its mnemonic "&" and is upper-cased, so "&Read" is sent as
                ' READ.
                m_THWConnection.SendCommand("READWRITEMODE(" & s & "," & UCase(rb.Text.Replace("&", "")) & ")")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnCardRealighn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardReAlign.Click
        ' Each card button sends one command naming the card from tbCard.Tag, which Tv_AfterSelect
        ' sets when a card node is selected.
        m_THWConnection.SendCommand("REALIGN(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardDetach.Click
        m_THWConnection.SendCommand("DETACH(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardResetMsp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardResetMsp.Click
        m_THWConnection.SendCommand("RESETMSP(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardResetE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardResetE1.Click
        m_THWConnection.SendCommand("RESETE1(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardTMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardTMS.Click
        m_THWConnection.SendCommand("DOWNLOADTMS(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardFPGA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardFPGA.Click
        m_THWConnection.SendCommand("DOWNLOADFPGA(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardFirmWare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardFirmWare.Click
        m_THWConnection.SendCommand("DOWNLOADFIRMWARE(" + tbCard.Tag + ")!")
    End Sub

    Private Sub btnCardInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCardInfo.Click
        Try


            ' The connection's indexer with the card name returns the card info reply, as in the
            ' example below; every field is read from a fixed line index.
            Dim s As String = m_THWConnection(tbCard.Tag)
            'CMD: CARD(Card1)!
            'CARD Card1 INFO:
            '-JUMPODPIN:FALSE
            '-MODEL:BTS
            '-SIGNALTYPE:BICC R2
            '-CODING:R2 ALAW
            '-CARD DESCRIPTOR:R2 BTS BICC BUS ALAW
            '-IOMODES:FPGA(ISA),DSP(CSC32)
            '-DATACHANNEL(DSP):240
            '-E1TYPE:G
            '-E1TYPE:G
            '-EXTENSION FEATURES:R2 ANI|DNIS|PREFIXES|IDEN|GROUP
            Dim lines() As String = s.Replace(vbLf, "").Split(vbCrLf)
            Dim ss() As String = lines(1).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblJumperId.Text = ss(1)
            ss = lines(2).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblModel.Text = ss(1)

            ss = lines(3).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblSignallingType.Text = ss(1)
            ss = lines(4).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblSampleCoding.Text = ss(1)
            ss = lines(5).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblDSPType.Text = ss(1)
            ss = lines(7).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblIoModes.Text = ss(1)
            ss = lines(DATACHANNELCOUNTLOC).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblDataChannelCount.Text = ss(1)
            ss = lines(9).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblE11Type.Text = ss(1)
            ss = lines(10).Split(EnumMdl.DpCommand.COLON)
            CardStructForm.lblE12Type.Text = ss(1)

            ss = lines(12).Split(EnumMdl.DpCommand.COLON)
            ' With the example reply, "R2 ANI|DNIS|PREFIXES|IDEN|GROUP" gives five parts that are
            ' each longer than 3 characters, so each is shown on its own line.
            ss = ss(1).Split(EnumMdl.DpCommand.VerticalLine)
            CardStructForm.lblFeatures.Text = ""
            For i As Integer = 0 To ss.Length() - 1
                If ss(i).Length > 3 Then
                    If CardStructForm.lblFeatures.Text.Length > 0 Then
                        CardStructForm.lblFeatures.Text &= vbCrLf
                    End If
                    CardStructForm.lblFeatures.Text &= ss(i)
                End If
            Next

            ' Each port is numbered by its position in the DpCommand.MINUS split, so a reply of
            ' "X-5-6" shows "1) 5  2) 6", because the non-numeric first part still takes index 0.
            ss = lines(CHANNELSIGNALPORTSLOC).Split(EnumMdl.DpCommand.MINUS)
            CardStructForm.lblPortsD.Text = ""
            For i As Integer = 0 To ss.Length() - 1
                If IsNumeric(ss(i)) = True Then
                    If CardStructForm.lblPortsD.Text.Length > 0 Then
                        CardStructForm.lblPortsD.Text &= "  "
                    End If
                    CardStructForm.lblPortsD.Text &= i.ToString & ") " & ss(i)
                End If
            Next

            ss = lines(CHANNEL0PORTSLOC).Split(EnumMdl.DpCommand.MINUS)
            CardStructForm.lblportsSp0.Text = ""
            ' These loops start at index 1, so the first part of the split is never shown even
            ' when it is numeric.
            For i As Integer = 1 To ss.Length() - 1
                If IsNumeric(ss(i)) Then
                    If CardStructForm.lblportsSp0.Text.Length > 0 Then
                        CardStructForm.lblportsSp0.Text &= " - "
                    End If
                    CardStructForm.lblportsSp0.Text &= ss(i)
                End If
            Next
            ss = lines(CHANNEL16PORTSLOC).Split(EnumMdl.DpCommand.MINUS)
            CardStructForm.lblportsSp16.Text = ""
            For i As Integer = 1 To ss.Length() - 1
                If IsNumeric(ss(i)) Then
                    If CardStructForm.lblportsSp16.Text.Length > 0 Then
                        CardStructForm.lblportsSp16.Text &= " - "
                    End If
                    CardStructForm.lblportsSp16.Text &= ss(i)
                End If
            Next

            ' A topmost card form is shown as a free window; otherwise it becomes an MDI child of
            ' g_main.
            If CardStructForm.TopMost Then
                CardStructForm.MdiParent = Nothing
            Else
                CardStructForm.MdiParent = EnumMdl.g_main
            End If
            CardStructForm.Show()
            CardStructForm.WindowState = FormWindowState.Normal
            CardStructForm.Activate()
            ' The raw card info reply replaces the selected node's Tag. Any missing line or colon
            ' above throws first, so the form stays hidden and the Tag is kept.
            Tv.SelectedNode.Tag = s
        Catch ex As Exception

        End Try

    End Sub

    Private Sub rbChannelSlience_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChannelFileForEver.Click, rbChannelFileOnce.Click, rbChannelInc.Click, rbChannelSlience.Click
        Dim rb As RadioButton = sender
        If rb.Checked Then
            Try
                Dim cd As String = CType(CType(tbCard.Tag, TreeNode).Tag, clsChannelInfo).m_sCard
                m_THWConnection.SendCommand("READWRITEMODE(" & cd & "," & UCase(rb.Text.Replace("&", "")) & ")")
            Catch ex As Exception

            End Try

            Dim s, ss As String
            s = ""
            ss = ""

            ' The clicked radio's text picks the mode keyword. The two file modes ask for a file,
            ' and cancelling the dialog leaves before SENDMODE is sent.
            Select Case rb.Text
                Case rbChannelSlience.Text
                    s = "SLIENCE"
                Case rbChannelInc.Text
                    s = "INC"
                Case rbChannelFileOnce.Text
                    s = "FILEONCE"
                    If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ss = ofd.FileName
                    Else
                        Exit Sub
                    End If
                Case rbChannelFileForEver.Text
                    s = "FILEFOREVER"
                    If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ss = ofd.FileName
                    Else
                        Exit Sub
                    End If
            End Select

            Try
                SetChannelmnusVisability(True, False, False)
                Dim c As String = GetCard()
                Dim ch As String = GetChannel()
                ' The file part is empty for SLIENCE and INC, giving for example
                ' SENDMODE(c,ch,INC,,)!, with the trailing comma kept in every case.
                m_THWConnection.SendCommand("SENDMODE(" & c & "," & ch & "," & s & "," & ss & ",)!")
            Catch ex As Exception

            End Try

        End If
    End Sub

End Class
