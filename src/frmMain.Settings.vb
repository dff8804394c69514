' Event handlers of the main form read and send per-channel, per-card and general recorder
' settings through m_THWConnection, as text commands shaped like NAME(args)!. The channel handlers
' find the card and channel in the clsChannelInfo held by the Tag of the TreeNode that is stored
' in tbChannel.Tag, so that node must be set before they run. Card handlers take the card from
' tbCard.Tag instead. Other handlers start or stop a Windows service, drop unsaved event controls,
' refresh card status and resize the log panel, and most of them swallow exceptions or show them
' in a message box.
Imports System.ServiceProcess

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub btnVoxSensivity_PopupShowing(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoxSensivity.PopupShowing
        ' If tbChannel.Tag is Nothing, the first Try swallows the failure and leaves chInfo as
        ' Nothing. The second Try then fails at once, so the popup opens with its previous values
        ' unchanged.
        Dim SelectedNode As TreeNode = CType(Me.tbChannel.Tag, TreeNode)
        Dim chInfo As clsChannelInfo
        Dim sChannel As String
        Dim sCard As String
        Try
            chInfo = CType(SelectedNode.Tag, clsChannelInfo)
        Catch ex As Exception
        End Try
        Try
            sChannel = chInfo.m_sChannel
            sCard = chInfo.m_sCard
            Dim strOnlineInfo As String
            ' The reply has its LF characters removed and is split on CR. The tenth line (index 9)
            ' must have the form "label: value", and shorter replies leave the controls untouched.
            strOnlineInfo = m_THWConnection.OnlineInfo(sCard, sChannel).Replace(vbLf, "")
            Dim arrInfo() As String = strOnlineInfo.Split(vbCr)
            If (arrInfo.Length > 9) Then
                ' Keeps only the text between the first and second colon, so " Vox : 50" gives "
                ' 50" and then "50". A line with no colon throws, and the outer Catch absorbs it.
                Dim strVoxSensive As String = arrInfo(9).Split(":")(1)
                strVoxSensive = strVoxSensive.Replace(" ", "").Replace(vbLf, "")
                Me.txtVoxSensivity.TextBox.Text = ""
                Me.btn10.Checked = False
                Me.btn50.Checked = False
                Me.btn100.Checked = False
                ' The value is compared with each button caption minus "%", so "50%" matches "50".
                ' A value that matches no caption, such as "75", leaves all three buttons
                ' unchecked while the text box still shows "75%".
                Select Case strVoxSensive
                    Case Me.btn10.Text.Replace("%", "")
                        Me.btn10.Checked = True
                    Case Me.btn100.Text.Replace("%", "")
                        Me.btn100.Checked = True
                    Case Me.btn50.Text.Replace("%", "")
                        Me.btn50.Checked = True
                End Select
                Me.txtVoxSensivity.TextBox.Text = strVoxSensive + "%"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtVoxSensivity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVoxSensivity.KeyDown
        If e.KeyData = Keys.Enter Then
            Try
                Dim SelectedNode As TreeNode = CType(Me.tbChannel.Tag, TreeNode)
                Dim chInfo As clsChannelInfo = CType(SelectedNode.Tag, clsChannelInfo)
                Dim sChannel As String = chInfo.m_sChannel
                Dim sCard As String = chInfo.m_sCard
                Dim strVoxSensivity As String
                strVoxSensivity = txtVoxSensivity.TextBox.Text
                strVoxSensivity = strVoxSensivity.Replace("%", "")
                ' Only numeric text is sent after "%" is stripped, so "50%" sends
                ' VOXSENSIVITY(card,channel,50)!. Other text is ignored without any message.
                If IsNumeric(strVoxSensivity) Then
                    g_main.m_THWConnection.SendCommand("VOXSENSIVITY(" & sCard & "," & sChannel & "," & strVoxSensivity & ")!")
                    Me.btnVoxSensivity.Visible = False
                    Me.btnVoxSensivity.Visible = True
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            ' Chr turns the key code into a character, and only the top-row digit keys (codes 48
            ' to 57) give a numeric one. Letters, keypad digits (Chr(96) is "`") and Backspace are
            ' all marked handled.
            If IsNumeric(Chr(e.KeyCode)) = False Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub mnuTHWServerStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTHWServerStart.Click
        Try
            ' The selected tree node's text is used as the machine name, and "localhost" in any
            ' letter case becomes this computer's own name.
            Dim sMachineName As String = Me.Tv.SelectedNode.Text
            If UCase(sMachineName) = "LOCALHOST" Then
                sMachineName = My.Computer.Name
            End If
            Dim sc As New System.ServiceProcess.ServiceController("NorvivexTHW", sMachineName)
            ' The menu caption alone decides the action: a caption containing "STOP" in any case
            ' stops the service, and any other caption starts it. Start and Stop only make the
            ' request and return without waiting for the new state.
            If UCase(Me.mnuTHWServerStart.Text).Contains("STOP") Then
                sc.Stop()
            Else
                sc.Start()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmMain_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    End Sub

    Private Sub ClearUnSavedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearUnSavedToolStripMenuItem.Click
        Try
            Dim arrRemove As New ArrayList
            ' Removal from m_evtmgr waits for a second loop, because removing items inside this
            ' loop would shift the indices it is still walking over.
            For i As Integer = 0 To m_evtmgr.Count - 1
                If m_evtmgr.Item(i).bSaved = False Then
                    Me.pnlEvt.Controls.Remove(m_evtmgr.Item(i))
                    arrRemove.Add(m_evtmgr.Item(i))
                End If
            Next
            For i As Integer = 0 To arrRemove.Count - 1
                m_evtmgr.Remove(arrRemove(i))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuCardRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCardRefresh.Click
        Try
            ' The node text is reduced to an identifier. A node "Card 2" whose parent is "My Pc"
            ' gives stype "2" and sNorvivex "MYPC", and both nodes must exist or the empty Catch
            ' hides the failure.
            Dim stype As String = Me.Tv.SelectedNode.Text.ToUpper.Replace("CARD", "").Replace(" ", "")
            Dim sNorvivex As String = Me.Tv.SelectedNode.Parent.Text.ToUpper.Replace(" ", "")
            Me.RefreshCardStatus(stype, sNorvivex, Me.Tv.SelectedNode.Parent, Me.Tv.SelectedNode.Index)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuServerCommandList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuServerCommandList.Click
        Dim sHelp As String = m_THWConnection.Help
        ' A reply of 20 characters or fewer is treated as having no command list and is not shown.
        If sHelp.Length > 20 Then
            MsgBox(sHelp)
        End If
    End Sub

    Private Sub btnUserDTMF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserDTMF.Click
        Dim SelectedNode As TreeNode = CType(Me.tbChannel.Tag, TreeNode)
        Dim chInfo As clsChannelInfo = CType(SelectedNode.Tag, clsChannelInfo)
        Dim sChannel As String = chInfo.m_sChannel
        Dim sCard As String = chInfo.m_sCard
        ' An empty box sends nothing and returns focus to it. Otherwise the text goes into the
        ' command exactly as typed.
        If Me.txtUserDTMF.Text.Length > 0 Then
            m_THWConnection.SendCommand("USERDTMF" & "(" & sCard & "," & sChannel & "," & Me.txtUserDTMF.Text & ")!")
        Else
            MsgBox("Please set userdtmf")
            Me.txtUserDTMF.Focus()
        End If
    End Sub

    Private Sub chkDisWatcher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisWatcher.Click
        Dim SelectedNode As TreeNode = CType(Me.tbChannel.Tag, TreeNode)
        Dim chInfo As clsChannelInfo = CType(SelectedNode.Tag, clsChannelInfo)
        Dim sChannel As String = chInfo.m_sChannel
        Dim sCard As String = chInfo.m_sCard
        ' A CheckBox flips its Checked state before it raises Click, so the command carries the
        ' new state: 1 when checked and 0 when cleared.
        m_THWConnection.SendCommand("DISWATCHER" & "(" & sCard & "," & sChannel & "," & IIf(Me.chkDisWatcher.Checked, "1", "0") + ")!")
    End Sub

    Private Sub chkHideLogs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHideLogs.CheckedChanged
        If chkHideLogs.Checked Then
            Try
                ' When the logs are hidden, Panel3 shrinks to just fit the checkbox. Showing them
                ' again restores a fixed height of 144 rather than the earlier height.
                Me.Panel3.Height = Me.chkHideLogs.Height + 5
                Me.chkHideLogs.Text = "Show logs"
            Catch ex As Exception

            End Try
        Else
            Try
                Me.chkHideLogs.Text = "Hide logs"
                Me.Panel3.Height = 144
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' One handler serves four checkboxes and rebuilds the whole mode on every click, in the fixed
    ''' order R1, R2, R3, W3. First and third read checked gives "R1R3", and nothing checked falls
    ''' back to "R1W3".
    ''' </summary>
    Private Sub chkFirstRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkFirstRead.Click, chkThirdWrite.Click, chkSecondRead.Click, chkThirdRead.Click
        Try
            Dim sMode As String = ""
            If Me.chkFirstRead.Checked Then
                sMode = sMode & "R1"
            End If
            If Me.chkSecondRead.Checked Then
                sMode = sMode & "R2"
            End If
            If Me.chkThirdRead.Checked Then
                sMode = sMode & "R3"
            End If
            If Me.chkThirdWrite.Checked Then
                sMode = sMode & "W3"
            End If
            If sMode = "" Then
                sMode = "R1W3"
            End If
            m_THWConnection.SendCommand("READWRITEMODE" & "(" & Me.tbCard.Tag & "," & sMode + ")!")
            ' Clears btnSaveCardData after each mode change.
            Me.btnSaveCardData.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Tv_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tv.AfterCheck
    End Sub

    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        Dim frm As New frmRecorderSetting
        ' Refresh runs on the new form before it is shown, with this form as the sender.
        frm.btnRefresh_Click(Me, Nothing)
        frm.Show()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' The panel is disabled while the "Setting?" request is pending and is not re-enabled
            ' in this handler.
            Me.pnlGeneralSetting.Enabled = False
            m_THWConnection.SendCommand("Setting?")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Each command is followed by a 100 ms pause on the UI thread, so a full save blocks
            ' for about one second. An exception skips every command after it and is shown.
            m_THWConnection.SendCommand("FLASHTIME(" & Me.nudFlashTime.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("STATECLEAR(" & Me.nudClearStateTimeOut.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("NUMBERCLEAR(" & Me.numberClearTimeOut.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("CIDTIMEOUT(" & Me.cidTimeOut.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("MAXRECORDTIME(" & Me.maxRecordTime.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("RESETMSPTIME(" & Me.ResetMspTime.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("REALIGHNTIME(" & Me.ReAlighnTime.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            m_THWConnection.SendCommand("RINGPATTERNCOUNT(" & Me.RingPatternCount.Value.ToString & ")!") : System.Threading.Thread.Sleep(100)
            ' The USB watcher value is sent as the combo box text, with no check on its content.
            m_THWConnection.SendCommand("USBWATCHER(" & Me.cmbUSBWatcher.Text.ToString & ")!") : System.Threading.Thread.Sleep(100)
            Dim istereo As Integer = 1
            ' Any text containing "false" in any letter case sends 0, and every other text,
            ' including empty, sends 1.
            If Me.cmbStereo.Text.ToString.ToUpper.Contains("FALSE") = True Then
                istereo = 0
            Else
                istereo = 1
            End If
            m_THWConnection.SendCommand("STEREO(" & istereo.ToString & ")!") : System.Threading.Thread.Sleep(100)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This line sits after End Try, so the cursor is restored even when a command fails.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            ' A NumericUpDown throws when its Value is set outside Minimum..Maximum, and the empty
            ' Catch then skips every later default. For example, a Minimum above -1 on
            ' ResetMspTime leaves ReAlighnTime, cmbStereo and RingPatternCount as they were.
            Me.nudClearStateTimeOut.Value = 400
            Me.numberClearTimeOut.Value = 600
            Me.nudFlashTime.Value = 600
            Me.cidTimeOut.Value = 9
            Me.maxRecordTime.Value = 6000
            Me.cmbOfflineDetection.SelectedIndex = 1
            Me.cmbUSBWatcher.SelectedIndex = 0
            Me.ResetMspTime.Value = -1
            Me.ReAlighnTime.Value = -1
            Me.cmbStereo.SelectedIndex = 0
            Me.RingPatternCount.Value = 12
        Catch ex As Exception

        End Try
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer's component container is disposed only on an explicit Dispose, and only
        ' when it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
