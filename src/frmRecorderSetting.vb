''' <summary>
''' Form that loads five recorder settings from g_main.m_THWConnection into NumericUpDown controls
''' and writes edited ones back. Each setting's status picture doubles as its pending flag:
''' ValueChanged sets the Changed image, Init clears it to Nothing, and apply sends only settings
''' whose picture is non-null, then shows Ok or Deleted. The Apply button's Enabled state tracks
''' whether edits are unsent. Max record time is shown in minutes but exchanged with the device in
''' seconds.
''' </summary>
Public Class frmRecorderSetting

    ''' <summary>
    ''' Settings are sent in a fixed order. Pictures still showing Ok or Deleted from an earlier
    ''' apply are non-null too, so those settings are sent again.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim Rslt As String = ""
            If Me.picFlashTime.Image IsNot Nothing Then
                Rslt = g_main.m_THWConnection.FlashTime(Me.nudFlashTime.Value)
                ' Success means the reply contains "SUCCESS" in any letter case; any other reply
                ' counts as a failure.
                If Rslt.ToUpper.Contains("SUCCESS") Then
                    Me.picFlashTime.Image = My.Resources.Ok
                    Me.Refresh()
                Else
                    Me.picFlashTime.Image = My.Resources.Deleted
                    Me.Refresh()
                    ' Answering No skips all later settings and leaves Apply enabled. The cursor
                    ' is reset here because Return bypasses the reset near the end.
                    If MsgBox("An Error:" & Rslt & vbNewLine & "do you want to continue?", vbYesNo) = vbNo Then Me.Cursor = Cursors.Default : Return
                End If
            End If
            If Me.picCidTimeOut.Image IsNot Nothing Then
                Rslt = g_main.m_THWConnection.CidTimeOut(Me.nudCidTimeOut.Value)
                If Rslt.ToUpper.Contains("SUCCESS") Then
                    Me.picCidTimeOut.Image = My.Resources.Ok
                    Me.Refresh()
                Else
                    Me.picCidTimeOut.Image = My.Resources.Deleted
                    Me.Refresh()
                    If MsgBox("An Error:" & Rslt & vbNewLine & "do you want to continue?", vbYesNo) = vbNo Then Me.Cursor = Cursors.Default : Return
                End If
            End If
            If Me.picMaxRecordTime.Image IsNot Nothing Then
                ' Converts minutes to seconds, e.g. 100 minutes is sent as 6000.
                Rslt = g_main.m_THWConnection.MaxRecordTime(Me.nudMaxRecordTime.Value * 60)
                If Rslt.ToUpper.Contains("SUCCESS") Then
                    Me.picMaxRecordTime.Image = My.Resources.Ok
                    Me.Refresh()
                Else
                    Me.picMaxRecordTime.Image = My.Resources.Deleted
                    Me.Refresh()
                    If MsgBox("An Error:" & Rslt & vbNewLine & "do you want to continue?", vbYesNo) = vbNo Then Me.Cursor = Cursors.Default : Return
                End If
            End If
            If Me.picNumberClear.Image IsNot Nothing Then
                Rslt = g_main.m_THWConnection.NumberClearTimeOut(Me.nudNumberClearTimeOut.Value)
                If Rslt.ToUpper.Contains("SUCCESS") Then
                    Me.picNumberClear.Image = My.Resources.Ok
                    Me.Refresh()
                Else
                    Me.picNumberClear.Image = My.Resources.Deleted
                    Me.Refresh()
                    If MsgBox("An Error:" & Rslt & vbNewLine & "do you want to continue?", vbYesNo) = vbNo Then Me.Cursor = Cursors.Default : Return
                End If
            End If
            If Me.picStateClear.Image IsNot Nothing Then
                Rslt = g_main.m_THWConnection.ClearStateTimeOut(Me.nudStateClearTimeOut.Value)
                If Rslt.ToUpper.Contains("SUCCESS") Then
                    Me.picStateClear.Image = My.Resources.Ok
                    Me.Refresh()
                Else
                    Me.picStateClear.Image = My.Resources.Deleted
                    Me.Refresh()
                    If MsgBox("An Error:" & Rslt & vbNewLine & "do you want to continue?", vbYesNo) = vbNo Then Me.Cursor = Cursors.Default : Return
                End If
            End If
            Me.Cursor = Cursors.Default
            ' Runs even if some settings failed and the user chose to continue.
            Me.btnApply.Enabled = False
        Catch ex As Exception
            ' After an exception, Apply stays enabled, so the user can retry.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Me.btnApply.Enabled Then
            ' With unsent edits, the user can run the same apply logic before the form closes.
            If MsgBox("Your changes not applied, do you want to apply it now?", vbYesNo) = vbYes Then
                btnSave_Click(Me, Nothing)
                Me.Close()
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each assignment that changes a value raises ValueChanged, which marks that setting Changed
    ''' and enables Apply. Nothing is sent until Apply.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Me.nudStateClearTimeOut.Value = 400
        Me.nudFlashTime.Value = 400
        Me.nudMaxRecordTime.Value = 100
        Me.nudNumberClearTimeOut.Value = 600
        Me.nudCidTimeOut.Value = 6
    End Sub

    Public Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim rslt As String = g_main.m_THWConnection.Setting
        Me.Text = "Recorder Setting"

        ' A reply without a colon cannot hold name:value lines, so it is shown to the user as an
        ' error text.
        If rslt.Contains(":") Then
            Init(rslt)
        Else
            MsgBox(rslt)
        End If
    End Sub

    Public Sub Init(ByVal setting As String)
        Try
            setting = setting.Replace(vbLf, "")
            Dim lstSetting As String() = setting.Split(vbCr)
            Dim FlashTime As Integer = 400
            Dim StateClearTimeOut As Integer = 600
            Dim NumberClearTimeoutValue As Integer = 600
            Dim CidTimeOutValue As Integer = 6
            Dim MaxRecordTimeValue As Integer = 324000
            If lstSetting.Length > 5 Then
                ' A non-numeric value throws here. The catch then skips all control updates.
                FlashTime = CType(lstSetting(1).Split(":"c)(1), Integer)
                StateClearTimeOut = CType(lstSetting(2).Split(":"c)(1), Integer)
                NumberClearTimeoutValue = CType(lstSetting(3).Split(":"c)(1), Integer)
                CidTimeOutValue = CType(lstSetting(4).Split(":"c)(1), Integer)
                MaxRecordTimeValue = CType(lstSetting(5).Split(":"c)(1), Integer)
            Else
                MsgBox("Bad parameter!")
            End If
            ' Each Value is set before its picture is cleared, because the assignment raises
            ' ValueChanged, which sets the Changed image.
            Me.nudCidTimeOut.Value = CidTimeOutValue
            Me.picCidTimeOut.Image = Nothing
            Me.nudFlashTime.Value = FlashTime : Me.picFlashTime.Image = Nothing
            ' Seconds become minutes, e.g. 324000 becomes 5400. A value outside the control's
            ' range throws, and the catch handles it.
            Me.nudMaxRecordTime.Value = MaxRecordTimeValue / 60 : Me.picMaxRecordTime.Image = Nothing
            Me.nudNumberClearTimeOut.Value = NumberClearTimeoutValue : Me.picNumberClear.Image = Nothing
            Me.nudStateClearTimeOut.Value = StateClearTimeOut : Me.picStateClear.Image = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This sits outside the Try, so it runs even after a parse failure. Any ValueChanged
        ' events raised by Init leave no pending state.
        Me.btnApply.Enabled = False
    End Sub

    ''' <summary>
    ''' One handler serves all five controls. It identifies the sender by Name and sets the flag
    ''' that apply checks. Errors are silently ignored.
    ''' </summary>
    Private Sub nudMaxRecordTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMaxRecordTime.ValueChanged, nudCidTimeOut.ValueChanged, nudFlashTime.ValueChanged, nudNumberClearTimeOut.ValueChanged, nudStateClearTimeOut.ValueChanged
        Me.btnApply.Enabled = True
        Try
            Dim name As String = CType(sender, NumericUpDown).Name
            If name = Me.nudCidTimeOut.Name Then
                Me.picCidTimeOut.Image = My.Resources.Changed
            ElseIf name = Me.nudFlashTime.Name Then
                Me.picFlashTime.Image = My.Resources.Changed
            ElseIf name = Me.nudMaxRecordTime.Name Then
                Me.picMaxRecordTime.Image = My.Resources.Changed
            ElseIf name = Me.nudNumberClearTimeOut.Name Then
                Me.picNumberClear.Image = My.Resources.Changed
            ElseIf name = Me.nudStateClearTimeOut.Name Then
                Me.picStateClear.Image = My.Resources.Changed
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
