' Turns the tree selection (server, card and channel nodes) into text commands for
' m_THWConnection, fills CardStructForm from a card's structure text, and keeps online playback in
' step with its buffer. The GetCard, GetSingleCard, GetChannel and GetServer helpers read names
' from the selected node and its ancestors, stripping the "Card" and "Channel" words and spaces. A
' card structure is one CR-separated string, and each row sits at a fixed index, held either in
' constants or as literal numbers. TimerOnlineplay polls m_play and sets the pause, resume and
' frequency state that sldFreq and tb also change.
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Cards Options Handlers"
    Private Sub GetCardStructToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardGetCardStruct.Click
        If Not Tv.SelectedNode Is Nothing Then
            Try
                ' The key is the node text with spaces, "Card" and line breaks removed, so a node
                ' reading "Card 3" asks for "3". Any failure here or below, such as a short
                ' structure or a missing colon, is caught and the handler ends quietly.
                Dim sRead As String = m_THWConnection(Tv.SelectedNode.Text.Replace(" ", "").Replace("Card", "").Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, ""))
                ' LF is dropped and the text is split on CR, so CRLF and bare-CR line endings both
                ' give the same row indexes.
                Dim sStructFields As String() = sRead.Replace(ControlChars.Lf, "").Split(ControlChars.Cr)
                ' BoardJumper ID: 0x11
                Dim fields() As String = sStructFields(1).Split(":")
                CardStructForm.lblJumperId.Text = fields(1)
                ' Card Model: TDM30-RC
                fields = sStructFields(2).Split(":")
                CardStructForm.lblModel.Text = fields(1)
                ' Signalling Type: R2 HCA #2
                fields = sStructFields(3).Split(":")
                CardStructForm.lblSignallingType.Text = fields(1)
                ' Samples Coding: U-LAW
                fields = sStructFields(4).Split(":")
                CardStructForm.lblSampleCoding.Text = fields(1)
                ' DSP Type: LSI8126A
                fields = sStructFields(5).Split(":")
                CardStructForm.lblDSPType.Text = fields(1)
                ' IO Modes: LIU_ INTERNAL PCM 
                fields = sStructFields(7).Split(":")
                CardStructForm.lblIoModes.Text = fields(1)
                ' Data Channel Count: 2
                fields = sStructFields(DATACHANNELCOUNTLOC).Split(":")
                CardStructForm.lblDataChannelCount.Text = fields(1)
                ' E11 Type: LIU - ST72374BJ
                fields = sStructFields(9).Split(":")
                CardStructForm.lblE11Type.Text = fields(1)
                ' E12 Type: LIU - ST72374BJ
                fields = sStructFields(10).Split(":")
                CardStructForm.lblE12Type.Text = fields(1)
                ' Features: DMAC256 | LOOPBACK_GPP_FPGA | AGC (Basic) | ECHO CANCELER |
                fields = sStructFields(12).Split(":")
                ' Splitting the Features row on "|" leaves a trailing empty piece after the last
                ' bar. The length test below drops it and any piece of three characters or fewer,
                ' and one line is written per kept feature.
                fields = fields(1).Split("|")
                CardStructForm.lblFeatures.Text = ""
                For Idx As Integer = 0 To fields.Length - 1
                    If fields(Idx).Length > 3 Then
                        If CardStructForm.lblFeatures.Text.Length > 0 Then : CardStructForm.lblFeatures.Text += vbCrLf : End If
                        CardStructForm.lblFeatures.Text += fields(Idx)
                    End If
                Next
                ' Ports:     9-1-11-3-13
                fields = sStructFields(CHANNELSIGNALPORTSLOC).Split("-")
                CardStructForm.lblPortsD.Text = ""
                For Idx As Integer = 0 To fields.Length - 1
                    If IsNumeric(fields(Idx)) Then
                        If CardStructForm.lblPortsD.Text.Length > 0 Then : CardStructForm.lblPortsD.Text += "  " : End If
                        CardStructForm.lblPortsD.Text += Idx.ToString() + ") " + fields(Idx)
                    End If
                Next
                ' Channel Special:     1151-10-12-2
                fields = sStructFields(CHANNEL0PORTSLOC).Split("-")
                CardStructForm.lblportsSp0.Text = ""
                For Idx As Integer = 1 To fields.Length - 1
                    If IsNumeric(fields(Idx)) Then
                        If CardStructForm.lblportsSp0.Text.Length > 0 Then : CardStructForm.lblportsSp0.Text += " - " : End If
                        CardStructForm.lblportsSp0.Text += fields(Idx)
                    End If
                Next
                ' Channel Special16:   1151-10-12-2
                fields = sStructFields(CHANNEL16PORTSLOC).Split("-")
                CardStructForm.lblportsSp16.Text = ""
                For Idx As Integer = 1 To fields.Length - 1
                    If IsNumeric(fields(Idx)) Then
                        If CardStructForm.lblportsSp16.Text.Length > 0 Then : CardStructForm.lblportsSp16.Text += " - " : End If
                        CardStructForm.lblportsSp16.Text += fields(Idx)
                    End If
                Next

                ' A TopMost form is shown as a free-standing window; otherwise it is hosted as an
                ' MDI child of EnumMdl.g_main.
                If CardStructForm.TopMost Then
                    CardStructForm.MdiParent = Nothing
                Else
                    CardStructForm.MdiParent = EnumMdl.g_main
                End If
                CardStructForm.Show()
                CardStructForm.WindowState = FormWindowState.Normal
                CardStructForm.Activate()
                ' The card node's Tag keeps the raw structure text. GetChannelPort expects a
                ' clsChannelInfo in Tag instead, so it only suits channel nodes.
                Tv.SelectedNode.Tag = sRead
                'HDLC mode: PORT 12
                fields = sStructFields(25).Split(":")
                CardStructForm.lblHdlcPort.Text = fields(1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub mnuServerReConnect_Click(sender As System.Object, e As System.EventArgs) Handles mnuTHWServerReConnect.Click
        ' The reconnect item only sends a TIME? query over the existing connection.
        m_THWConnection.SendCommand("TIME?")
    End Sub

    Private Sub mnuServerAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuTHWServerAbout.Click
        If Not Tv.SelectedNode Is Nothing Then
            Try
                MsgBox(m_THWConnection.About)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub mnuCardFPGALoopback_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardFPGALoopback.Click
        ' The item's check mark is the only record of the loopback state: a checked item sends
        ' FALSE and is then unchecked, and the reverse happens when it is unchecked. The card
        ' never confirms the change.
        If mnuCardFPGALoopback.Checked Then
            m_THWConnection.SendCommand("FPGALOOPBACK(" & GetSingleCard() & ",FALSE)!")
            mnuCardFPGALoopback.Checked = False
        Else
            m_THWConnection.SendCommand("FPGALOOPBACK(" & GetSingleCard() & ",TRUE)!")
            mnuCardFPGALoopback.Checked = True
        End If
    End Sub

    Private Sub mnuCardWatchdogTimerstate_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardWatchdogTimerstate.Click
        ' Same toggle pattern as the FPGA loopback, driven by the check mark rather than by state
        ' read back from the card.
        If mnuCardWatchdogTimerstate.Checked Then
            m_THWConnection.SendCommand("WATCHDOGTIMERSTATE(" & GetSingleCard() & ",FALSE)!")
            mnuCardWatchdogTimerstate.Checked = False
        Else
            m_THWConnection.SendCommand("WATCHDOGTIMERSTATE(" & GetSingleCard() & ",TRUE)!")
            mnuCardWatchdogTimerstate.Checked = True
        End If
    End Sub

#End Region

#Region "Channels"

    Private Sub SLIENCEToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SLIENCEToolStripMenuItem.Click, INCToolStripMenuItem.Click, FILEONCEToolStripMenuItem.Click, FILEFOREVERToolStripMenuItem.Click
        If Not Tv.SelectedNode Is Nothing Then

            Dim sendermnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim sMode As String = ""
            Dim msgValue As String = ""
            ' The mode is picked by comparing the clicked item's Text with each item's Text, so
            ' two items with the same caption would both match the first Case.
            Select Case sendermnu.Text
                Case SLIENCEToolStripMenuItem.Text
                    sMode = "SLIENCE"
                Case INCToolStripMenuItem.Text
                    sMode = "INC"
                Case FILEONCEToolStripMenuItem.Text
                    sMode = "FILEONCE"
                    ' The file modes need a file path; cancelling the dialog ends the handler
                    ' before anything is sent.
                    If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        msgValue = ofd.FileName
                    Else
                        Exit Sub
                    End If
                Case FILEFOREVERToolStripMenuItem.Text
                    sMode = "FILEFOREVER"
                    If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then

                        msgValue = ofd.FileName
                    Else
                        Exit Sub
                    End If
            End Select
            Try
                SetChannelmnusVisability(True, False, False)
                ' GetCard and GetChannel return empty strings unless a channel node (two levels
                ' below the root) is selected. The command is still sent with blank fields in that
                ' case.
                Dim sCard As String = GetCard()
                Dim sChannel As String = GetChannel()

                ' For the non-file modes msgValue is empty, giving for example
                ' "SENDMODE(2,5,INC,,)!".
                m_THWConnection.SendCommand("SENDMODE(" & sCard & "," & sChannel & "," & sMode & "," & msgValue & ",)!")

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ReadToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReadWriteToolStripMenuItem.Click, ReadToolStripMenuItem.Click, WriteToolStripMenuItem.Click, NoneToolStripMenuItem.Click
        If Not Tv.SelectedNode Is Nothing Then
            Dim sendermnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Try
                ' The selected node is treated as a card node. Menu accelerator ampersands are
                ' removed, so "&Read" is sent as "Read".
                Dim s As String = Tv.SelectedNode.Text.Replace(" ", "").Replace("Card", "")
                m_THWConnection.SendCommand("READWRITEMODE(" & s & "," & sendermnu.Text.Replace("&", "") & ")")
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub mnuCardE1LoopBackNone_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardE1LoopBackNone.Click, mnuCardE1LoopBackLocal.Click, mnuCardE1LoopBackRemote.Click, DIGITALToolStripMenuItem.Click, METALICToolStripMenuItem.Click, PAYLOADToolStripMenuItem.Click, STBUSToolStripMenuItem.Click
        If Not Tv.SelectedNode Is Nothing Then
            Dim sendermnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Try
                Dim s As String = Tv.SelectedNode.Text.Replace(" ", "").Replace("Card", "")
                ' Builds the same card key and ampersand-stripped caption as the read/write
                ' handler, with the E1LOOPBACK verb.
                m_THWConnection.SendCommand("E1LOOPBACK(" & s & "," & sendermnu.Text.Replace("&", "") & ")")
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub mnuChannelE1LoopBackLocal_Click(sender As System.Object, e As System.EventArgs) Handles mnuChannelE1LoopBackNone.Click, mnuChannelE1LoopBackLocal.Click, mnuChannelE1LoopBackRemote.Click
        If Not Tv.SelectedNode Is Nothing Then
            If Not Tv.SelectedNode.Parent Is Nothing Then

                Dim sendermnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
                Try
                    ' The card comes from the parent node and the channel from the selected node.
                    ' The caption is sent unchanged, ampersands included.
                    Dim sCard As String = Tv.SelectedNode.Parent.Text.Replace(" ", "").Replace("Card", "")
                    Dim sChannel As String = Tv.SelectedNode.Text.Replace(" ", "").Replace("Channel", "")
                    m_THWConnection.SendCommand("E1CHLOOPBACK(" & sCard & "," & sChannel & "," & sendermnu.Text & ")")
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub REDToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OFFToolStripMenuItem.Click, REDToolStripMenuItem.Click, GREENToolStripMenuItem.Click, SLOWGREENBLINKToolStripMenuItem.Click, SLOWREDBLINKToolStripMenuItem.Click, GREENREDBLINKToolStripMenuItem.Click, FASTGREENBLINKToolStripMenuItem.Click, FASTREDBLINKToolStripMenuItem.Click
        If Not Tv.SelectedNode Is Nothing Then
            If Not Tv.SelectedNode.Parent Is Nothing Then

                Dim sendermnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
                Try
                    Dim sCard As String = Tv.SelectedNode.Parent.Text.Replace(" ", "").Replace("Card", "")
                    Dim sChannel As String = Tv.SelectedNode.Text.Replace(" ", "").Replace("Channel", "")
                    ' Spaces in the caption become underscores, so a caption "FAST RED BLINK" is
                    ' sent as FAST_RED_BLINK.
                    m_THWConnection.SendCommand("LED(" & sCard & "," & sChannel & "," & sendermnu.Text.Replace(" ", "_") & ")")
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub mnuCardRealighn_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardRealighn.Click
        m_THWConnection.SendCommand("REALIGN(" & GetSingleCard() & ")!")
    End Sub

    Private Sub mnuCardDetach_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardDetach.Click
        m_THWConnection.SendCommand("DETACH(" & GetSingleCard() & ")!")
    End Sub

    Private Sub mnuCardResetMSP_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardResetMSP.Click
        m_THWConnection.SendCommand("RESETMSP(" & GetSingleCard() & ")!")
    End Sub

    Private Sub mnuCardResetE1_Click(sender As System.Object, e As System.EventArgs) Handles mnuCardResetE1.Click
        m_THWConnection.SendCommand("RESETE1(" & GetSingleCard() & ")!")
    End Sub

#End Region

    Private Sub sldFreq_ValueChanged(sender As System.Object, e As System.EventArgs) Handles sldFreq.ValueChanged
        Try
            ' This also runs when TimerOnlineplay writes sldFreq.Value, which sets the frequency
            ' to the value it was just read from. Without a player the error is swallowed.
            m_play.m_Player.playbackBuffer.Frequency = sldFreq.Value

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tb_Scroll(sender As System.Object, e As System.EventArgs) Handles tb.Scroll
        Try


            ' The track bar value is used directly as the buffer position. TimerOnlineplay
            ' overwrites it with PlayPosition on its next tick.
            m_play.m_Player.playbackBuffer.SetCurrentPosition(tb.Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuChannelOnlineplay_Click(sender As System.Object, e As System.EventArgs) Handles mnuChannelOnlineplay.Click
        btnChannelOnlinePlay_Click(sender, e)
    End Sub

    Private Sub TimerOnlineplay_Tick(sender As System.Object, e As System.EventArgs) Handles TimerOnlineplay.Tick
        ' The timer is stopped while the tick runs and restarted after the Try. The Exit Sub for a
        ' missing m_play skips that restart, so polling stays off until something else enables the
        ' timer.
        TimerOnlineplay.Enabled = False
        Try
            If m_play Is Nothing Then
                Exit Sub
            End If
            If tb.Maximum <> 240000000 Then
                tb.Maximum = 240000000
            End If
            tb.Value = m_play.m_Player.playbackBuffer.PlayPosition
            lblPP.Text = tb.Value.ToString
            lblWP.Text = m_play.m_Player.iStart.ToString
            ' i2Play is how far the written position (iStart) is ahead of playback. Above 24000
            ' playback resumes and, with auto frequency on, returns to 8000. Above 8000 the rate
            ' drops to 7700 whatever chkAutoFreq says. For example, 20000 gives Warning at 7700,
            ' and 6000 gives "Buffering( 15%)" and pauses.
            Dim i2Play As Integer = m_play.m_Player.iStart - m_play.m_Player.playbackBuffer.PlayPosition
            If i2Play > 8 * 3000 Then
                lblStatus.Text = "OK"
                lblStatus.ForeColor = Color.Green
                m_play.ResumePlay()
                If chkAutoFreq.Checked Then
                    If m_play.m_Player.playbackBuffer.Frequency <> 8000 Then
                        m_play.m_Player.playbackBuffer.Frequency = 8000
                    End If
                End If
            ElseIf i2Play > (8 * 1000) Then
                lblStatus.Text = "Warning"
                lblStatus.ForeColor = Color.GreenYellow
                If m_play.m_Player.playbackBuffer.Frequency <> (8000 - 300) Then
                    m_play.m_Player.playbackBuffer.Frequency = (8000 - 300)
                End If

            ElseIf i2Play > 0 Then
                ' The percentage is measured against 40000, not the 24000 resume threshold, so it
                ' reads about 60% when playback resumes.
                lblStatus.Text = "Buffering( " + ((i2Play * 100) \ 40000).ToString() + "%)"
                CType(m_play, clsOnlinePlay).PausePlay()
                lblStatus.ForeColor = Color.Red
            Else
                CType(m_play, clsOnlinePlay).PausePlay()
            End If
            ' Keeps the slider showing whatever frequency the buffer logic chose.
            If sldFreq.Value <> m_play.m_Player.playbackBuffer.Frequency Then
                sldFreq.Value = m_play.m_Player.playbackBuffer.Frequency
            End If
            sldFreq.Text = "Frequency(" + sldFreq.Value.ToString + ")"
        Catch ex As Exception
        End Try
        TimerOnlineplay.Enabled = True

    End Sub

    Private Sub TimerLoad_Tick(sender As System.Object, e As System.EventArgs) Handles TimerLoad.Tick

    End Sub

    Private Sub Timer_Tick(sender As System.Object, e As System.EventArgs) Handles Timer.Tick
        Try
            ' Each progress bar is hidden once it reaches its maximum. The two checks have
            ' separate Try blocks so a failure on one still checks the other.
            If ProgressBarX1.Value = ProgressBarX1.Maximum Then
                ProgressBarX1.Visible = False
            End If
        Catch ex As Exception

        End Try
        Try
            If pbTV.Value = pbTV.Maximum Then
                pbTV.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TMSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TMSToolStripMenuItem.Click
        ' The download handlers all target the selected node's own text, so they expect a card
        ' node to be selected.
        m_THWConnection.SendCommand("DOWNLOADTMS(" & GetSingleCard() & ")!")
    End Sub

    Private Sub FPGAToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FPGAToolStripMenuItem.Click
        m_THWConnection.SendCommand("DOWNLOADFPGA(" & GetSingleCard() & ")!")
    End Sub

    Private Sub FirmwareToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FirmwareToolStripMenuItem.Click
        m_THWConnection.SendCommand("DOWNLOADFIRMWARE(" & GetSingleCard() & ")!")
    End Sub

    Private Function GetCard() As String
        ' Requires a node with a grandparent (server > card > channel) and returns the parent's
        ' name, e.g. "Card 2" gives "2"; any shallower selection gives "".
        If Tv.SelectedNode Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent.Parent Is Nothing Then
            Return ""
        Else
            Return Tv.SelectedNode.Parent.Text.Replace("Card", "").Replace(" ", "")
        End If
    End Function

    ''' <summary>
    ''' Needs only a parent. It returns the selected node's own text, so a card node must be
    ''' selected for the result to be a card key.
    ''' </summary>
    Private Function GetSingleCard() As String
        If Tv.SelectedNode Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent Is Nothing Then
            Return ""
        Else
            Return Tv.SelectedNode.Text.Replace("Card", "").Replace(" ", "")
        End If
    End Function

    ''' <summary>
    ''' Same depth rule as GetCard, but reads the selected node itself: "Channel 7" gives "7".
    ''' </summary>
    Private Function GetChannel() As String
        If Tv.SelectedNode Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent.Parent Is Nothing Then
            Return ""
        Else
            Return Tv.SelectedNode.Text.Replace("Channel", "").Replace(" ", "")
        End If
    End Function

    Private Function GetChannelPort() As String
        If Tv.SelectedNode Is Nothing Then
            Return ""
        End If
        ' Tag is converted to clsChannelInfo without a check. A Tag holding the card structure
        ' string, or Nothing, throws here or on the next line rather than returning "".
        Dim s As clsChannelInfo = Tv.SelectedNode.Tag
        Return s.m_sPort

    End Function

    Private Function GetServer() As String
        If Tv.SelectedNode Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent Is Nothing Then
            Return ""
        ElseIf Tv.SelectedNode.Parent.Parent Is Nothing Then
            Return ""
        Else
            ' Returns the grandparent's text with spaces removed, for channel-level selections
            ' only.
            Return Tv.SelectedNode.Parent.Parent.Text.Replace(" ", "")
        End If
    End Function
    Private Function GetDataChannelport(ByRef CardStruct As String, ByVal nChannel As Integer) As String
        ' CardStruct is ByRef, so the caller's string is replaced with the LF-stripped text.
        CardStruct = CardStruct.Replace(ControlChars.Lf, "")
        Dim fields() As String = CardStruct.Split(ControlChars.Cr)
        Dim fieldsChannel() As String
        Dim nPort As Integer = 0

        If fields.Length > CHANNELSIGNALPORTSLOC Then
            fieldsChannel = fields(CHANNELSIGNALPORTSLOC).Split("-")
            ' Index nChannel + 1 skips the labelled first piece: with "Ports:     9-1-11-3-13",
            ' channel 0 gives "1" and channel 3 gives "13". Channel 4 or a non-integer piece gives
            ' "".
            If fieldsChannel.Length > nChannel + 1 Then
                If Integer.TryParse(fieldsChannel(nChannel + 1), nPort) Then
                    Return nPort.ToString
                End If
            End If
        End If
        Return ""

    End Function
    ''' <summary>
    ''' Also rewrites the caller's CardStruct without LF. Channel0 and Channel1 types share the same
    ''' SpZero and Sp16 count rows, and any other type returns 0.
    ''' </summary>
    Private Function GetChannelCount(ByRef CardStruct As String, chtype As EnumMdl.enmChannelType) As Integer
        CardStruct = CardStruct.Replace(ControlChars.Lf, "")
        Dim fields() As String = CardStruct.Split(ControlChars.Cr)
        Dim fieldsChannel() As String
        Dim nPort As Integer = 0
        Dim nRow As Integer = 0
        Select Case chtype
            Case EnumMdl.enmChannelType.ChannelData
                nRow = DATACHANNELCOUNTLOC
            Case EnumMdl.enmChannelType.Channel0SpZero
                nRow = SPZEROCHANNELCOUNTLOC
            Case EnumMdl.enmChannelType.Channel0Sp16
                nRow = SP16CHANNELCOUNTLOC
            Case EnumMdl.enmChannelType.Channel1Sp16
                nRow = SP16CHANNELCOUNTLOC
            Case EnumMdl.enmChannelType.Channel1SpZero
                nRow = SPZEROCHANNELCOUNTLOC
            Case Else
                Return 0
        End Select

        If fields.Length > nRow Then
            ' Integer.TryParse accepts the space after the colon, so "Data Channel Count: 2" gives
            ' 2. A missing row, missing colon or bad number gives 0.
            fieldsChannel = fields(nRow).Split(":")
            If fieldsChannel.Length > 1 Then
                If Integer.TryParse(fieldsChannel(1), nPort) Then
                    Return nPort
                End If
            End If
        End If
        Return 0
    End Function
    Private Function GetSpecialChannelPort(ByVal CardStruct As String, ByVal bZeroChannel As Boolean, ByVal nCount As Integer) As String
        Try
            CardStruct = CardStruct.Replace(ControlChars.Lf, "")
            Dim fields() As String = CardStruct.Split(ControlChars.Cr)
            Dim fieldsChannel() As String
            ' Only the row count against CHANNEL16PORTSLOC is checked; an index past the split
            ' pieces is caught and returns "".
            If fields.Length > CHANNEL16PORTSLOC Then
                If bZeroChannel Then
                    ' After the label and spaces are removed, "Channel Special0:     1151-10-12-2"
                    ' splits into 1151, 10, 12, 2, and nCount 0 returns "10". If the row's label
                    ' differs, the +1 offset still skips the first piece.
                    fieldsChannel = fields(CHANNEL0PORTSLOC).Replace("Channel Special0:", "").Replace(" ", "").Split("-")
                    Return fieldsChannel(nCount + 1)
                Else
                    fieldsChannel = fields(CHANNEL16PORTSLOC).Replace("Channel Special16:", "").Replace(" ", "").Split("-")
                    Return fieldsChannel(nCount + 1)
                End If
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function GetDataChannelport(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String) As String
        ' The structure is fetched from m_THWConnection.CardInfo for the card key rather than
        ' taken from a tree Tag.
        Dim stagstruct As String = m_THWConnection.CardInfo(sCard)
        Dim fields() As String = stagstruct.Replace(ControlChars.Lf, "").Split(ControlChars.Cr)
        Dim fieldsChannel() As String
        Dim nPort As Integer = 0

        ' Integer.Parse throws on a non-numeric channel, and with no Try here the exception
        ' reaches the caller.
        Dim nChannel As Integer = Integer.Parse(sChannel)

        If fields.Length > CHANNELSIGNALPORTSLOC Then
            fieldsChannel = fields(CHANNELSIGNALPORTSLOC).Split("-")
            ' Unlike the ByRef overload, there is no +1 offset: with "Ports:     9-1-11-3-13",
            ' channel 2 gives "11". Channel 0 hits the labelled piece, which fails TryParse and
            ' gives "".
            If fieldsChannel.Length > nChannel Then
                If Integer.TryParse(fieldsChannel(nChannel), nPort) Then
                    Return nPort.ToString
                End If
            End If
        End If
        Return ""

    End Function

    Private Function GetSpecialChannelPort(ByVal sServer As String, ByVal sCard As String, ByVal bZeroChannel As Boolean, ByVal bE2 As Boolean) As String
        Dim stagstruct As String = m_THWConnection.CardInfo(sCard)
        Dim fields() As String = stagstruct.Replace(ControlChars.Lf, "").Split(ControlChars.Cr)
        Dim fieldsChannel() As String

        If fields.Length > CHANNEL16PORTSLOC Then
            ' Piece 1 is returned for the first E1 and piece 2 when bE2 is set: "1151-10-12-2"
            ' gives "10" or "12". Short rows raise an index exception to the caller, since there
            ' is no Try here.
            If bZeroChannel Then
                fieldsChannel = fields(CHANNEL0PORTSLOC).Replace("Channel Special0:", "").Replace(" ", "").Split("-")
                If Not bE2 Then
                    Return fieldsChannel(1)
                Else
                    Return fieldsChannel(2)
                End If
            Else
                fieldsChannel = fields(CHANNEL16PORTSLOC).Replace("Channel Special16:", "").Replace(" ", "").Split("-")
                If Not bE2 Then
                    Return fieldsChannel(1)
                Else
                    Return fieldsChannel(2)
                End If
            End If
        Else
            Return ""
        End If
    End Function

End Class
