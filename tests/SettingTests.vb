''' <summary>General settings, recorder setting, hardware test and login.</summary>
<Collection("App")>
Public Class SettingTests
    Private ReadOnly m_main As frmMain = App.Window()

    ''' <summary>
    ''' Reads the eleven general setting controls as text in a fixed order: flash time, state clear,
    ''' number clear, CID timeout, max record time, offline detection, USB watcher, reset MSP,
    ''' realign, stereo and ring pattern count, with combo texts trimmed.
    ''' </summary>
    Private Function Fields() As String()
        Return UI(Function() {m_main.nudFlashTime.Value.ToString(), m_main.nudClearStateTimeOut.Value.ToString(), m_main.numberClearTimeOut.Value.ToString(),
                              m_main.cidTimeOut.Value.ToString(), m_main.maxRecordTime.Value.ToString(), m_main.cmbOfflineDetection.Text.Trim(),
                              m_main.cmbUSBWatcher.Text.Trim(), m_main.ResetMspTime.Value.ToString(), m_main.ReAlighnTime.Value.ToString(),
                              m_main.cmbStereo.Text.Trim(), m_main.RingPatternCount.Value.ToString()})
    End Function

    ''' <summary>Puts the stand-in's settings back as they were before a test.</summary>
    Private Shared Sub Restore(ByVal before As Dictionary(Of String, String))
        ' Writes each saved key's value back onto the service's settings.
        For Each pair As KeyValuePair(Of String, String) In before
            App.Service.Settings(pair.Key) = pair.Value
        Next
    End Sub

    <Fact>
    Public Sub GeneralSettingsRefreshSaveAndReset()
        ' A copy is taken, since the service's own dictionary changes during the test.
        Dim before As New Dictionary(Of String, String)(App.Service.Settings)
        Try
            Click(m_main.btnRefresh)
            ' The panel being enabled with flash time 500 shows that the refresh answer has been
            ' applied.
            WaitFor(Function() m_main.pnlGeneralSetting.Enabled AndAlso m_main.nudFlashTime.Value = 500)
            ' In Fields order: flash 500, state clear 300, number clear 700, CID 8, max record
            ' 7200, offline TRUE, USB FALSE, reset MSP 30, realign 60, stereo FALSE, ring pattern
            ' 10.
            Assert.Equal({"500", "300", "700", "8", "7200", "TRUE", "FALSE", "30", "60", "FALSE", "10"}, Fields())
            Run(Sub()
                    m_main.nudFlashTime.Value = 650
                    m_main.RingPatternCount.Value = 4
                    m_main.cmbStereo.Text = "TRUE"
                End Sub)
            Click(m_main.btnSave)
            ' Waiting for STEREO and then checking FLASHTIME 650 and RINGPATTERNCOUNT 4 shows that
            ' all three edits reached the service.
            WaitFor(Function() App.Service.Settings("STEREO") = "TRUE")
            Assert.Equal({"650", "4"}, {App.Service.Settings("FLASHTIME"), App.Service.Settings("RINGPATTERNCOUNT")})
            Click(m_main.btnReset)
            Dim reset() As String = Fields()
            ' Reset puts fixed values in the numeric boxes without saving them; the indexes leave
            ' out the three combo boxes at 5, 6 and 9, and the refresh after must bring back 650
            ' and 4.
            Assert.Equal({"600", "400", "600", "9", "6000", "-1", "-1", "12"}, {0, 1, 2, 3, 4, 7, 8, 10}.Select(Function(i) reset(i)))
            Click(m_main.btnRefresh)
            WaitFor(Function() m_main.nudFlashTime.Value = 650 AndAlso m_main.RingPatternCount.Value = 4)
        Finally
            Restore(before)
        End Try
    End Sub

    <Fact>
    Public Sub RecorderSettingDialogAppliesTheChangedValues()
        Dim before As New Dictionary(Of String, String)(App.Service.Settings)
        Run(Sub() ServerMenuTests.ClickMenu(ServerMenuTests.Server(), m_main.mnuSetting))
        ' Single fails unless exactly one recorder setting form is open.
        Dim frm As frmRecorderSetting = UI(Function() Application.OpenForms.OfType(Of frmRecorderSetting).Single())
        Try
            ' Max record time shows 120 where the general panel shows 7200, and applying 90 later
            ' stores 5400, so the dialog works in minutes: 90 times 60.
            Assert.Equal({"500", "8", "120", "700", "300"}, UI(Function() {frm.nudFlashTime.Value.ToString(), frm.nudCidTimeOut.Value.ToString(),
                frm.nudMaxRecordTime.Value.ToString(), frm.nudNumberClearTimeOut.Value.ToString(), frm.nudStateClearTimeOut.Value.ToString()}))
            ' A changed field gets a marker image, and Apply is enabled only once something has
            ' changed; only flash time and max record time change here, so the CID timeout gets no
            ' mark.
            Assert.True(UI(Function() frm.picFlashTime.Image Is Nothing AndAlso Not frm.btnApply.Enabled))
            Run(Sub()
                    frm.nudFlashTime.Value = 450
                    frm.nudMaxRecordTime.Value = 90
                End Sub)
            Assert.True(UI(Function() frm.picFlashTime.Image IsNot Nothing AndAlso frm.picCidTimeOut.Image Is Nothing AndAlso frm.btnApply.Enabled))
            Run(Sub() frm.btnApply.PerformClick())
            Assert.Equal({"450", "5400"}, {App.Service.Settings("FLASHTIME"), App.Service.Settings("MAXRECORDTIME")})
            ' A successful apply disables Apply again.
            Assert.False(UI(Function() frm.btnApply.Enabled))

            Run(Sub() frm.btnDefault.PerformClick())
            Assert.Equal("400", UI(Function() frm.nudFlashTime.Value.ToString()))
            ' With the service stopped, Apply must report No Answer. in a box, which is answered
            ' No, and then leave Apply enabled for another try.
            App.Service.Stop()
            Try
                Assert.StartsWith("An Error:No Answer.", App.Modal(Sub() frm.btnApply.PerformClick(), Sub(box) box.DialogResult = DialogResult.No))
                WaitFor(Function() Not frm.UseWaitCursor AndAlso frm.btnApply.Enabled)
            Finally
                ' Started again in Finally so later tests have a service even when an assertion
                ' fails.
                App.Service.Start()
            End Try
            ' Cancelling with changes not applied asks first; answering No closes the form without
            ' applying.
            Assert.Equal("Your changes not applied, do you want to apply it now?", App.Modal(Sub() frm.btnCancel.PerformClick(), Sub(box) box.DialogResult = DialogResult.No))
            WaitFor(Function() frm.IsDisposed)
            ' The wait gets a longer limit, since the client must reconnect to the restarted
            ' service.
            WaitFor(Function() App.Connected(), 20)
        Finally
            Restore(before)
        End Try
    End Sub

    <Fact>
    Public Sub HardwareTestFormShowsIncTestAndItsErrors()
        Dim state As THWService.ChannelState = App.Service.Cards(0).Channels(1)
        ' Set before the form opens, so the box can only be ticked by reading the channel's state.
        state.IncTest = True
        Dim channel As TreeNode = SelectChannel(1, 2)
        Run(Sub() ServerMenuTests.ClickMenu(channel, m_main.mnuChannelTestHardWare))
        Dim frm As frmHardwareTest = UI(Function() m_main.HardwareTestForm)
        WaitFor(Function() frm.Visible)
        Assert.Equal("HardwareTest:Card1 Channel2", UI(Function() frm.Text))
        Assert.True(UI(Function() frm.chkIncTest.Checked))
        ' An INCTESTERROR event shows the raw code in the error box and turns the box pink.
        App.Service.SendLine("**INCTESTERROR|0|1|2|800703e6.")
        WaitFor(Function() frm.txtErrors.Text = "800703e6" AndAlso frm.txtErrors.BackColor = Color.Pink)
        Run(Sub() frm.Close())
        state.IncTest = False
        SelectChannel(1, 3)
        ' The tab's button opens the same form, titled with the newly selected card and channel.
        Run(Sub() m_main.btnChannelTestHW.PerformClick())
        WaitFor(Function() m_main.HardwareTestForm.Visible AndAlso m_main.HardwareTestForm.Text = "HardwareTest:Card1 Channel3")
        Run(Sub() m_main.HardwareTestForm.Close())
    End Sub

    <Fact>
    Public Sub InitRefusesAWrongUserNameOrPassword()
        Dim refused As String = Nothing
        ' The saved user name is cleared, and Init is expected to show the login form that the
        ' handler below fills in.
        WelroNor.My.MySettings.Default.UserName = ""
        ' The window is hidden first so the test can check that a refused login leaves it hidden.
        Run(Sub() m_main.Hide())
        Try
            ' The handler enters a wrong password, reads the message shown after OK and only then
            ' cancels, so the message is read before the form closes.
            App.Modal(Sub() m_main.Init(""), Sub(f)
                                                 Dim login As frmLogin = CType(f, frmLogin)
                                                 login.txtUserName.Text = "NORVIVEX"
                                                 login.txtPassword.Text = "wrong"
                                                 login.btnOK.PerformClick()
                                                 refused = login.lblMessage.Text
                                                 login.btnCancel.PerformClick()
                                             End Sub)
            WaitFor(Function() refused IsNot Nothing AndAlso Not Application.OpenForms.OfType(Of frmLogin).Any())
            Assert.Equal("Wrong user name or password.", refused)
            Assert.False(UI(Function() m_main.Visible))
        Finally
            ' Shown again in Finally so the other tests find the window visible.
            Run(Sub() m_main.Show())
        End Try
    End Sub
End Class
