' Lets the user inspect card channels in a server → card → channel tree and turn their live signal
' and DC displays on or off. Each channel node carries a clsChannelInfo tag. A clsChannelClient is
' kept in m_channels, keyed by the port number as a string, so every show or hide call must first
' resolve a port. The port comes from the tag, from the card's status reply, or from a lookup.
' Before a channel is shown, CheckFixedChannel hides every channel not marked fixed. The card list
' builds the tree through GetCardsListToolStripMenuItem_Click → AddOneCard → RefreshCardStatus.
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports DirectXWrapper

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a selected node with a parent and a grandparent, because the card name is taken from
    ''' the parent's text, for example "Card 3" becomes "3".
    ''' </summary>
    Private Sub mnuChannelShowDC_Click(sender As Object, e As System.EventArgs)
        If Tv.SelectedNode IsNot Nothing Then
            If Tv.SelectedNode.Parent IsNot Nothing Then
                If Tv.SelectedNode.Parent.Parent IsNot Nothing Then
                    Dim sCard As String = Tv.SelectedNode.Parent.Text.Replace("Card", "").Replace(" ", "")
                    ' The card's status reply is split into rows on CR after LF is removed, so
                    ' CHANNEL16PORTSLOC and DATACHANNELCOUNTLOC are row indexes into that reply.
                    Dim vals() As String = m_THWConnection(sCard).Replace(vbLf, "").Split(ControlChars.Cr)
                    ' A short reply, such as "No Answer.", has no port row to read.
                    If vals.Length <= CHANNEL16PORTSLOC Then Return
                    ' Strips the row label, spaces and dashes so that only the port digits are
                    ' left for TryParse.
                    vals(CHANNEL16PORTSLOC) = vals(CHANNEL16PORTSLOC).Replace("Channel Special16:", "").Replace(" ", "").Replace("-", "")
                    ' With bShow False and bOnlyDC True, only the DC branch of ShowSp16Signal
                    ' runs, which creates the m_channels entry for this port if it is missing; the
                    ' lookups below depend on that entry existing.
                    ShowSp16Signal(Tv.SelectedNode, False, False, True, vals(CHANNEL16PORTSLOC))
                    Dim nPort As Integer = 0
                    If Integer.TryParse(vals(CHANNEL16PORTSLOC), nPort) Then
                        Dim sDcch As String = vals(DATACHANNELCOUNTLOC).Replace("DataChannel Count:", "").Replace(" ", "")
                        ' The data channel count is parsed straight into the entry's m_nch; on
                        ' failure a message is shown and DCForm stays closed.
                        Dim bDCok As Boolean = Integer.TryParse(sDcch, m_channels(nPort.ToString()).m_nch)
                        If Not bDCok Then
                            MsgBox("this card doese not support DC2")
                            Return
                        End If
                        'show dc.
                        m_channels(nPort.ToString()).m_DCType = clsDCMgr.enmDCType.mul16
                        m_channels(nPort.ToString()).m_bShowDC = True
                    End If
                    ' Runs even when the port row does not parse, so DCForm opens without any
                    ' channel being flagged.
                    DCForm.Show()
                End If
            End If
        End If
    End Sub

    ''' <param name="bFixed">when to true its can be display other channels.this channel not effect the other.</param>
    Private Function ShowSp16Signal(ByRef node As TreeNode, bFixed As Boolean, bShow As Boolean, Optional bOnlyDC As Boolean = False, Optional sPort As String = "") As clsChannelClient
        ' Any exception, such as a node without a parent or a tag that is not a clsChannelInfo,
        ' makes the function return Nothing.
        Try
            Dim sCard As String = node.Parent.Text.Replace("Card", "").Replace(" ", "")
            Dim sServer As String = node.Parent.Parent.Text.Replace(" ", "")
            ' The port is resolved in order: the sPort argument, then the tag's m_sPort, then
            ' GetSpecialChannelPort.
            If sPort.Length = 0 Then
                sPort = CType(node.Tag, clsChannelInfo).m_sPort
            End If
            If sPort Is Nothing OrElse sPort.Length = 0 Then
                ' The last argument is True when the node text has no "0": "Channel1-16" gives
                ' True and "Channel0-16" gives False.
                sPort = GetSpecialChannelPort(sServer, sCard, False, Not node.Text.Contains("0"))
            End If
            Dim nPort As Integer = 0

            Dim bb As Integer = 0
            If node IsNot Nothing Then
                ' bb is passed in the slot where data channels pass their channel number. With the
                ' layout RefreshCardStatus builds (data nodes, then Zero nodes, then 16 nodes), 30
                ' data nodes plus two pairs gives 34 → 34-4 = 30, and 30 plus one pair gives 32 →
                ' 32-2 = 30.
                If node.Parent.Nodes.Count > 32 Then
                    bb = node.Parent.Nodes.Count - 4
                Else
                    bb = node.Parent.Nodes.Count - 2
                End If
            End If

            ' If the port does not parse, no state changes and nPort stays 0 for the final lookup.
            If Integer.TryParse(sPort, nPort) Then
                ' DC-only path: registers or refreshes the entry as a 16 channel and flags DC on
                ' the node, without touching signal visibility.
                If bOnlyDC Then
                    If Not m_channels.Contains(nPort.ToString()) Then
                        m_channels.Add(New clsChannelClient(nPort, p_logmgr, sServer, False, sCard, "16Th", bb))
                        m_channels(nPort.ToString()).m_color = LastColors.Color
                    Else
                        m_channels(nPort.ToString()).m_sCard = sCard
                        m_channels(nPort.ToString()).m_sChannel = "16Th"
                        m_channels(nPort.ToString()).m_sServer = sServer
                    End If
                    m_channels(nPort.ToString()).m_b16 = True
                    ' Special-16 entries use the indexer with False as its first argument, where
                    ' data channels use True.
                    m_channels(nPort.ToString())(False, 0) = True
                    CType(node.Tag, clsChannelInfo).m_bShowDC = True
                End If
                If bShow Then
                    ' Hides every non-fixed shown channel first, so at most the fixed ones stay
                    ' visible beside this one.
                    CheckFixedChannel()
                    If Not m_channels.Contains(nPort.ToString()) Then
                        m_channels.Add(New clsChannelClient(nPort, p_logmgr, sServer, False, sCard, "16Th", bb))
                        m_channels(nPort.ToString()).m_color = LastColors.Color
                    End If
                    m_channels(nPort.ToString()).m_b16 = True
                    m_channels(nPort.ToString()).m_sCard = sCard
                    m_channels(nPort.ToString()).m_sChannel = "16Th"
                    m_channels(nPort.ToString()).m_sServer = sServer
                    ' The indexed flag is cleared before UpdateSignalForm and set again after it;
                    ' changing this order changes what the flag holds while the form updates.
                    m_channels(nPort.ToString())(False, 0) = False
                    m_channels(nPort.ToString()).m_bFixed = bFixed
                    m_channels(nPort.ToString()).m_bShow = True
                    m_channels(nPort.ToString()).m_node = node
                    node.StateImageIndex = 2
                    CType(node.Tag, clsChannelInfo).m_bShowSignal = True
                    UpdateSignalForm(nPort.ToString(), True, False, True)
                    m_channels(nPort.ToString())(False, 0) = True
                Else
                    If Not bOnlyDC Then
                        ' A fixed channel is not hidden by this call and is returned unchanged.
                        If bFixed Then
                            Return m_channels(nPort.ToString())
                        End If
                        ' The indexed flag stays set while the DC display still uses this channel.
                        If Not m_channels(nPort.ToString()).m_bShowDC Then
                            m_channels(nPort.ToString())(False, 0) = False
                        End If
                        m_channels(nPort.ToString()).m_bShow = False
                        m_channels(nPort.ToString()).m_bFixed = False
                        ' Resets the highlight to the root node's colour.
                        node.BackColor = Tv.Nodes(0).BackColor
                        node.StateImageIndex = 1
                        CType(node.Tag, clsChannelInfo).m_bShowSignal = False
                        UpdateSignalForm(nPort.ToString(), False, False, True)
                    End If
                End If
            End If

            Return m_channels(nPort.ToString())
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub mnuChannelE1ChannelLoopBack_Click(sender As Object, e As System.EventArgs) Handles mnuChannelE1ChannelLoopBack.Click
    End Sub

    ''' <summary>
    ''' Hides each shown, non-fixed channel: it clears its indexed flag, unchecks its node and
    ''' updates the signal form. An exception ends the loop early and is swallowed, so channels
    ''' after a failing one, for example one with no m_node, stay shown.
    ''' </summary>
    Private Sub CheckFixedChannel()
        Try
            Dim i As Integer = 0
            For i = 0 To m_channels.Count - 1
                If Not m_channels(i).m_bFixed Then
                    If m_channels(i).m_bShow Then
                        m_channels(i).m_bShow = False
                        ' The flag is kept only for a 16 channel whose DC display is on.
                        If Not m_channels(i).m_b16 OrElse Not m_channels(i).m_bShowDC Then
                            m_channels(i)(False, 0) = False
                        End If
                        m_channels(i).m_node.Checked = False
                        m_channels(i).m_node.StateImageIndex = 1
                        m_channels(i).m_node.BackColor = g_main.Tv.Nodes(0).BackColor
                        UpdateSignalForm(m_channels(i).port.ToString(), False, True, True)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only applies to nodes under a parent with more than 34 children and an index below 61. It
    ''' maps index i to (i+30) mod 60, so 5 → 35, 35 → 5 and 60 → 30. A target beyond the child
    ''' count throws and gives Nothing.
    ''' </summary>
    Private Function GetE1Pair(ByRef n As TreeNode) As TreeNode
        Try
            If n.Parent IsNot Nothing Then
                If n.Parent.Nodes.Count > 34 Then
                    If n.Index < 61 Then
                        Return n.Parent.Nodes((n.Index + 30) Mod 60)
                    End If
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike ShowSp16Signal, the card and channel are read from the tag, not the node text.
    ''' Integer.Parse on the channel throws for non-numeric text, which the Catch turns into
    ''' Nothing.
    ''' </summary>
    Private Function ShowDataChannelSignal(ByRef node As TreeNode, bFixed As Boolean, bShow As Boolean, bChecked As Boolean, bDummy As Boolean, Optional bUpdateForm As Boolean = True) As clsChannelClient
        Try
            Dim info As clsChannelInfo = CType(node.Tag, clsChannelInfo)
            Dim sCard As String = info.m_sCard
            Dim sServer As String = node.Parent.Parent.Text.Replace(" ", "")
            Dim sChannel As String = info.m_sChannel
            Dim sPort As String = CType(node.Tag, clsChannelInfo).m_sPort
            If sPort Is Nothing OrElse sPort.Length = 0 Then
                sPort = GetDataChannelport(sServer, sCard, sChannel)
            End If
            Dim nPort As Integer = 0
            Dim nChannel As Integer = Integer.Parse(sChannel)
            ' The entry is created or updated and its m_node set before bDummy is checked, so a
            ' dummy call still registers the channel against this node.
            If Integer.TryParse(sPort, nPort) Then
                If Not m_channels.Contains(nPort.ToString()) Then
                    m_channels.Add(New clsChannelClient(nPort, p_logmgr, sServer, False, sCard, sChannel, nChannel))
                    m_channels(nPort.ToString()).m_color = LastColors.Color
                Else
                    m_channels(nPort.ToString()).m_sCard = sCard
                    m_channels(nPort.ToString()).m_sChannel = sChannel
                    m_channels(nPort.ToString()).m_sServer = sServer
                    ' Reusing a port for a data channel clears any earlier special-16 marking.
                    m_channels(nPort.ToString()).m_b16 = False
                End If
                m_channels(nPort.ToString()).m_node = node
                If bDummy Then
                    Return m_channels(nPort.ToString())
                End If
                If bShow Then
                    ' CheckFixedChannel also hides this entry if it was already shown and not
                    ' fixed; the lines after it show it again.
                    CheckFixedChannel()
                    m_channels(nPort.ToString())(True, 0) = True
                    m_channels(nPort.ToString()).m_bFixed = bFixed
                    m_channels(nPort.ToString()).m_bShow = True
                    node.StateImageIndex = 2
                    ' The tree check box changes only when bChecked is set, which lets a caller
                    ' that is already reacting to a check change skip it.
                    If bChecked Then
                        node.Checked = True
                    End If
                    info.m_bShowSignal = True
                    UpdateSignalForm(nPort.ToString(), True, False, bUpdateForm)
                Else
                    If bFixed Then
                        Return m_channels(nPort.ToString())
                    End If
                    m_channels(nPort.ToString()).m_bShow = False
                    m_channels(nPort.ToString())(True, 0) = False
                    m_channels(nPort.ToString()).m_bFixed = False
                    node.StateImageIndex = 1
                    node.BackColor = Tv.Nodes(0).BackColor
                    If bChecked Then
                        node.Checked = False
                    End If
                    info.m_bShowSignal = False
                    UpdateSignalForm(nPort.ToString(), False, False, bUpdateForm)
                    ' Differs from ShowDataChannelSignal2 only here: hiding also brings SignalForm
                    ' up.
                    SignalForm.Show()
                End If
            End If
            Return m_channels(nPort.ToString())
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same steps as ShowDataChannelSignal, except that the node is passed ByVal and hiding does
    ''' not show SignalForm.
    ''' </summary>
    Private Function ShowDataChannelSignal2(node As TreeNode, bFixed As Boolean, bShow As Boolean, bChecked As Boolean, bDummy As Boolean, Optional bUpdateForm As Boolean = True) As clsChannelClient
        Try
            Dim info As clsChannelInfo = CType(node.Tag, clsChannelInfo)
            Dim sCard As String = info.m_sCard
            Dim sServer As String = node.Parent.Parent.Text.Replace(" ", "")
            Dim sChannel As String = info.m_sChannel
            Dim sPort As String = CType(node.Tag, clsChannelInfo).m_sPort
            If sPort Is Nothing OrElse sPort.Length = 0 Then
                sPort = GetDataChannelport(sServer, sCard, sChannel)
            End If
            Dim nPort As Integer = 0
            Dim nChannel As Integer = Integer.Parse(sChannel)
            If Integer.TryParse(sPort, nPort) Then
                If Not m_channels.Contains(nPort.ToString()) Then
                    m_channels.Add(New clsChannelClient(nPort, p_logmgr, sServer, False, sCard, sChannel, nChannel))
                    m_channels(nPort.ToString()).m_color = LastColors.Color
                Else
                    m_channels(nPort.ToString()).m_sCard = sCard
                    m_channels(nPort.ToString()).m_sChannel = sChannel
                    m_channels(nPort.ToString()).m_sServer = sServer
                    m_channels(nPort.ToString()).m_b16 = False
                End If
                m_channels(nPort.ToString()).m_node = node
                If bDummy Then
                    Return m_channels(nPort.ToString())
                End If
                If bShow Then
                    CheckFixedChannel()
                    m_channels(nPort.ToString())(True, 0) = True
                    m_channels(nPort.ToString()).m_bFixed = bFixed
                    m_channels(nPort.ToString()).m_bShow = True
                    node.StateImageIndex = 2
                    If bChecked Then
                        node.Checked = True
                    End If
                    info.m_bShowSignal = True
                    UpdateSignalForm(nPort.ToString(), True, False, bUpdateForm)
                Else
                    If bFixed Then
                        Return m_channels(nPort.ToString())
                    End If
                    m_channels(nPort.ToString()).m_bShow = False
                    m_channels(nPort.ToString())(True, 0) = False
                    m_channels(nPort.ToString()).m_bFixed = False
                    node.StateImageIndex = 1
                    node.BackColor = Tv.Nodes(0).BackColor
                    If bChecked Then
                        node.Checked = False
                    End If
                    info.m_bShowSignal = False
                    UpdateSignalForm(nPort.ToString(), False, False, bUpdateForm)
                End If
            End If
            Return m_channels(nPort.ToString())
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub mnuChannelShowSignal_Click(sender As Object, e As System.EventArgs)
        Try
            ' A data channel node sits three levels below the tree root (root → server → card →
            ' channel), and ShowDataChannelSignal reads the server from the grandparent, so
            ' shallower selections are ignored.
            If Tv.SelectedNode Is Nothing Then
                Return
            End If
            If Tv.SelectedNode.Parent Is Nothing Then
                Return
            End If
            If Tv.SelectedNode.Parent.Parent Is Nothing Then
                Return
            End If
            If Tv.SelectedNode.Parent.Parent.Parent Is Nothing Then
                Return
            End If
            ShowDataChannelSignal(Tv.SelectedNode, False, True, True, False, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disables the connection's commands, connection and messages before playback stops; any
    ''' playback error is ignored so the form can still close.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_THWConnection IsNot Nothing Then
            m_THWConnection.EnableCommands = False
            m_THWConnection.EnableConnection = False
            m_THWConnection.EnableMsg = False
        End If
        Try
            If m_play IsNot Nothing Then
                m_play.StopPlay()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Tv_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Tv.KeyDown
        ' F5 rebuilds the card list the same way as the Get Cards menu item.
        If e.KeyData = Keys.F5 Then
            GetCardsListToolStripMenuItem_Click(Me, Nothing)
        End If
    End Sub

    Private Sub PauseToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PauseToolStripMenuItem.Click
        m_bPauseLog = True
    End Sub

    Private Sub ResumeToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ResumeToolStripMenuItem.Click
        m_bPauseLog = False
        ' Resuming also writes an empty log entry through AddTHWLog.
        AddTHWLog("", "", TMsgType.Unknown)
    End Sub

    Private Sub cmsLv_Opening(sender As Object, e As CancelEventArgs) Handles cmsLv.Opening
        ' Only one of Pause and Resume is visible at a time, matching m_bPauseLog.
        PauseToolStripMenuItem.Visible = Not m_bPauseLog
        ResumeToolStripMenuItem.Visible = m_bPauseLog
    End Sub

    Private Sub THWObjectsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles THWObjectsToolStripMenuItem.Click
    End Sub

    Private Sub SendCommandToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SendCommandToolStripMenuItem.Click
        If SendCommandToolStripMenuItem.Checked Then
            SendCommandToolStripMenuItem.Checked = False
        Else
            SendCommandToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub OtherEventsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OtherEventsToolStripMenuItem.Click
        If OtherEventsToolStripMenuItem.Checked Then
            OtherEventsToolStripMenuItem.Checked = False
        Else
            OtherEventsToolStripMenuItem.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this item only opens a font dialog that starts from ListBox1's current
    ''' font and applies the choice if it is confirmed.
    ''' </summary>
    Private Sub ShowSavedDataToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ShowSavedDataToolStripMenuItem.Click
        FontDialog1.Font = ListBox1.Font
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            ListBox1.Font = FontDialog1.Font
        End If
    End Sub

    Private Sub ClearToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        ListBox1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds one card's children from its status reply. The card node's Tag holds the raw reply
    ''' text, and each child's Tag holds a clsChannelInfo.
    ''' </summary>
    Private Sub RefreshCardStatus(sCardName As String, sServer As String, Server As TreeNode, nCardIndex As Integer)
        Dim vals As String = ""
        Dim nchcs As Integer = 0
        Dim ch As String = ""
        Dim sIP As String = ""
        Dim zero As TreeNode = Nothing
        ' Asks up to four times. If every reply is "No Answer.", that text is still stored and
        ' parsed as the reply.
        For i As Integer = 0 To 3
            vals = m_THWConnection(sCardName)
            If vals <> "No Answer." Then
                Exit For
            End If
        Next
        Server.Nodes(nCardIndex).Nodes.Clear()
        Server.Nodes(nCardIndex).Tag = vals
        nchcs = GetChannelCount(vals, enmChannelType.ChannelData)
        For i As Integer = 0 To nchcs - 1
            ch = "Channel " & (i + 1).ToString()
            ' Data channel nodes are numbered from 1, for example "Channel 1", while the reply
            ' index i starts at 0.
            Server.Nodes(nCardIndex).Nodes.Add(ch, ch, CHANNELONLINE, CHANNELONLINE)
            sIP = GetDataChannelport(vals, i)
            Dim n As New clsChannelInfo(sIP, Nothing, False, False, Nothing, enmChannelType.ChannelData, sCardName, (i + 1).ToString(), sServer)
            ' Restores the check and show state for ports that m_channels already shows, so a
            ' refresh does not lose visible signals.
            If m_channels.Contains(sIP) AndAlso m_channels(sIP).m_bShow Then
                Server.Nodes(nCardIndex).Nodes(i).StateImageIndex = 2
                Server.Nodes(nCardIndex).Nodes(i).Checked = True
                n.m_bShowSignal = True
            Else
                Server.Nodes(nCardIndex).Nodes(i).StateImageIndex = 1
                Server.Nodes(nCardIndex).Nodes(i).Checked = False
                n.m_bShowSignal = False
            End If
            ' DC state comes from whether DCForm's pure channel list holds this port.
            n.m_bShowDC = DCForm.m_Purechannels.Contains(n.m_sPort)
            Server.Nodes(nCardIndex).Nodes(i).Tag = n
        Next

        'sp16 0
        Dim nsp16 As Integer = GetChannelCount(vals, enmChannelType.Channel0SpZero)
        ch = ""
        For i As Integer = 0 To nsp16 - 1
            ' Zero nodes are numbered from 0 ("Channel0-Zero", "Channel1-Zero"); the first gets
            ' type Channel0SpZero and any later one gets Channel1SpZero.
            ch = "Channel" & i.ToString() & "-Zero"
            Server.Nodes(nCardIndex).Nodes.Add(ch, ch, CHANNELZEROONLINE, CHANNELZEROONLINE)
            sIP = GetSpecialChannelPort(vals, True, i)
            zero = Server.Nodes(nCardIndex).Nodes(Server.Nodes(nCardIndex).Nodes.Count - 1)
            Dim nz As New clsChannelInfo(sIP, Nothing, False, False, Nothing,
                IIf(i = 0, enmChannelType.Channel0SpZero, enmChannelType.Channel1SpZero), sCardName, ch, sServer)
            zero.StateImageIndex = 1
            zero.Checked = False
            nz.m_bShowSignal = False
            zero.Tag = nz
        Next

        'sp16
        For i As Integer = 0 To GetChannelCount(vals, enmChannelType.Channel0SpZero) - 1
            ch = "Channel" & i.ToString() & "-16"
            Server.Nodes(nCardIndex).Nodes.Add(ch, ch, CHANNEL16ONLINE, CHANNEL16ONLINE)
            zero = Server.Nodes(nCardIndex).Nodes(Server.Nodes(nCardIndex).Nodes.Count - 1)
            sIP = GetSpecialChannelPort(vals, False, i)
            Dim n16 As New clsChannelInfo(sIP, Nothing, False, False, Nothing, IIf(i = 0, enmChannelType.Channel0Sp16, enmChannelType.Channel1Sp16),
                sCardName, ch, sServer)
            zero.StateImageIndex = 1
            n16.m_bShowSignal = False
            zero.Checked = False
            zero.Tag = n16
            ' Links earlier children to this 16 node; a later 16 node overwrites the link. With 8
            ' data nodes and one pair the count is 10, so indexes 0..8 (the data nodes plus the
            ' Zero node) are linked, and the 16 node at index 9 is not.
            For kk As Integer = 0 To Math.Min(30, Server.Nodes(nCardIndex).Nodes.Count - 2)
                CType(Server.Nodes(nCardIndex).Nodes(kk).Tag, clsChannelInfo).m_ch16 = zero
            Next
        Next

        Dim sVals() As String = "".Split(","c)
        If sVals.Length > 2 Then
            Dim svv As Object = sVals(1).Split(":"c)(1)
            If Not svv = "Unknown" Then
                If svv = "Ok" Then
                    Server.Nodes(nCardIndex).SelectedImageKey = CARDOK
                    Server.Nodes(nCardIndex).ImageKey = CARDOK
                ElseIf svv = "Error" Then
                    Server.Nodes(nCardIndex).SelectedImageKey = CARDBAD
                    Server.Nodes(nCardIndex).ImageKey = CARDBAD
                End If
            End If

            For c As Integer = 0 To nchcs - 1
                If c < Server.Nodes(nCardIndex).Nodes.Count Then
                    sVals = "".Split(","c)
                    If sVals.Length > 2 Then
                        sVals = sVals(2).Split(":"c)
                        If sVals.Length > 1 Then
                            sVals(1) = sVals(1).Replace(vbLf, "").Replace(vbCr, "").Replace(" ", "")
                            Select Case sVals(1)
                                Case enmHookState.UnKnown.ToString()
                                    Server.Nodes(nCardIndex).Nodes(c).ImageKey = CHANNELONLINE
                                    Server.Nodes(nCardIndex).Nodes(c).SelectedImageKey = CHANNELONLINE
                                Case enmHookState.OnHook.ToString()
                                    Server.Nodes(nCardIndex).Nodes(c).ImageKey = CHANNELONHOOK
                                    Server.Nodes(nCardIndex).Nodes(c).SelectedImageKey = CHANNELONHOOK
                                Case enmHookState.OffHook.ToString()
                                    Server.Nodes(nCardIndex).Nodes(c).ImageKey = CHANNELOFFHOOK
                                    Server.Nodes(nCardIndex).Nodes(c).SelectedImageKey = CHANNELOFFHOOK
                            End Select
                            sVals = "".Split(","c)
                            If sVals.Length > 2 Then
                                sVals = sVals(2).Split(":"c)
                                If sVals.Length > 1 Then
                                    Dim i As Integer = 0
                                    If Integer.TryParse(sVals(1), i) Then
                                        CType(Server.Nodes(nCardIndex).Nodes(c).Tag, clsChannelInfo).m_nHookLevel = i
                                    End If
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Else
                        Exit For
                    End If
                End If
            Next

            For i As Integer = 0 To nchcs - 1
                sVals = m_THWConnection.SAVESTATE(sCardName, (i + 1).ToString()).Split(":"c)
                If sVals.Length > 2 Then
                    sVals(2) = sVals(2).Replace(vbLf, "").Replace(vbCr, "").Replace(" ", "")
                    If sVals(2) = "SAVING" Then
                        CType(Server.Nodes(nCardIndex).Nodes(i).Tag, clsChannelInfo).m_bSaving = True
                        Select Case Server.Nodes(nCardIndex).Nodes(i).ImageKey
                            Case CHANNELOFFHOOK
                                Server.Nodes(nCardIndex).Nodes(i).ImageKey = CHANNELOFFHOOKRECORDING
                                Server.Nodes(nCardIndex).Nodes(i).SelectedImageKey = CHANNELOFFHOOKRECORDING
                            Case CHANNELONHOOK
                                Server.Nodes(nCardIndex).Nodes(i).ImageKey = CHANNELOFFHOOKRECORDING
                                Server.Nodes(nCardIndex).Nodes(i).SelectedImageKey = CHANNELOFFHOOKRECORDING
                            Case CHANNELONLINE
                                Server.Nodes(nCardIndex).Nodes(i).ImageKey = CHANNELONLINE
                                Server.Nodes(nCardIndex).Nodes(i).SelectedImageKey = CHANNELONLINE
                        End Select
                    Else
                        CType(Server.Nodes(nCardIndex).Nodes(i).Tag, clsChannelInfo).m_bSaving = False
                    End If
                Else
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Card names containing "-1" are skipped and give Nothing; otherwise the new node is the last
    ''' child, so its index is Count - 1.
    ''' </summary>
    Private Function AddOneCard(Server As TreeNode, sCardName As String, sServer As String) As TreeNode
        If sCardName.Contains("-1") Then
            Return Nothing
        End If
        Server.Nodes.Add("Card " & sCardName, "Card " & sCardName, CARDONLINE, CARDONLINE)
        RefreshCardStatus(sCardName, sServer, Server, Server.Nodes.Count - 1)
        Return Server.Nodes(Server.Nodes.Count - 1)
    End Function

    Private Sub GetCardsListToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles mnuServerGetCards.Click
        ' Does nothing until the root has a server child; only the first server node is cleared
        ' and refilled.
        If Tv.Nodes(0).Nodes.Count = 0 Then
            Return
        End If
        Tv.Cursor = Cursors.WaitCursor
        Try
            pbTV.Maximum = 2
            pbTV.Visible = True
            pbTV.Value = 0
            Tv.Nodes(0).Nodes(0).Nodes.Clear()
            ' The cards list reply is split into rows on CR after LF is removed. Row 0 is skipped
            ' and only rows with more than four comma fields become cards.
            Dim vals As String = Me.m_THWConnection.CardsList.Replace(vbLf, "")
            pbTV.Value = 1
            Dim s() As String = vals.Split(ControlChars.Cr)
            Dim serverx As TreeNode = Tv.Nodes(0).Nodes(0)
            Dim ss() As String = Nothing
            ' The progress bar first counts the two fetch steps, then restarts with one step per
            ' reply row.
            pbTV.Maximum = s.Length
            pbTV.Value = 0
            For i As Integer = 1 To s.Length - 1
                ss = s(i).Split(","c)
                If ss.Length > 4 Then
                    ' The first field gives the card name with "Card" and spaces removed. The
                    ' server name is the server node's text in upper case with spaces removed.
                    AddOneCard(serverx, ss(0).Replace(" ", "").Replace("Card", ""), serverx.Text.ToUpper().Replace(" ", ""))
                    Try
                        ' An error from raising the progress value is ignored so that loading can
                        ' go on.
                        pbTV.Value += 1
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' The panels stay disabled until a node is selected again.
            Me.pnlChannel.Enabled = False
            Me.pnlCard.Enabled = False
            pbTV.Value = pbTV.Maximum
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after the Catch, so the wait cursor is cleared on failure too.
        Tv.Cursor = Cursors.Default
    End Sub

    Private Sub tv_AfterExpand(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles Tv.AfterExpand
        If e.Node.Parent IsNot Nothing Then
            ' Only expanding a node one level below the root (a server node) reloads the cards.
            If e.Node.Parent.Parent Is Nothing Then
                GetCardsListToolStripMenuItem_Click(Me, Nothing)
            End If
        End If
    End Sub
End Class
