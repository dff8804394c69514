''' <summary>The card tab, the card menu and the card structure form.</summary>
<Collection("App")>
Public Class CardTests
    ''' <summary>
    ''' Every class in the App collection uses the same window and service, and xUnit runs one
    ''' collection's tests one at a time, so several tests set back the service fields they change.
    ''' </summary>
    Private ReadOnly m_main As frmMain = App.Window()
    ''' <summary>
    ''' Index 0 of the service's cards is the card the tree names Card 1, the one SelectCard(1)
    ''' picks in these tests.
    ''' </summary>
    Private ReadOnly m_card As THWService.CardState = App.Service.Cards(0)

    <Fact>
    Public Sub SelectingACardReadsItsSettingsIntoTabAndMenu()
        ' The values go onto the service before the card is selected, so the tab and menu can only
        ' show them by reading them when the card is chosen.
        m_card.FpgaLoopBack = True
        m_card.WatchDog = True
        m_card.ReadWriteMode = "R2W3"
        m_card.E1LoopBack = "DIGITAL"
        Try
            Dim card As TreeNode = SelectCard(1)
            Assert.Equal("Card 1", UI(Function() m_main.tbCard.Text))
            Assert.True(UI(Function() m_main.chkCardFPGAloopback.Checked AndAlso m_main.chkCardWatchDogTimer.Checked))
            ' R2W3 must tick only the second read and third write boxes; the expected array
            ' follows the order first read, second read, third read, third write.
            Assert.Equal({False, True, False, True}, UI(Function() {m_main.chkFirstRead.Checked, m_main.chkSecondRead.Checked, m_main.chkThirdRead.Checked, m_main.chkThirdWrite.Checked}))
            Run(Sub() m_main.cmsRegister.Show(m_main.Tv, 0, 0))
            Assert.True(UI(Function() m_main.mnuCardFPGALoopback.Checked AndAlso m_main.DIGITALToolStripMenuItem.Checked AndAlso m_main.WriteToolStripMenuItem.Checked))
            ' The menu opened on a card node hides server items such as Get Cards and channel
            ' items such as Send Mode.
            Assert.False(UI(Function() m_main.mnuServerGetCards.Visible OrElse m_main.mnuChannelSendMode.Visible))
            Run(Sub() m_main.cmsRegister.Close())
        Finally
            ' These are the values the other tests expect, put back even when an assertion above
            ' fails.
            m_card.FpgaLoopBack = False
            m_card.WatchDog = False
            m_card.ReadWriteMode = "R1R3"
            m_card.E1LoopBack = "NONE"
        End Try
    End Sub

    <Fact>
    Public Sub CardButtonsAndMenuSendTheirCommands()
        Dim card As TreeNode = SelectCard(1)
        For Each button As Control In {m_main.btnCardReAlign, m_main.btnCardResetMsp, m_main.btnCardResetE1}
            Run(Sub() CType(button, Button).PerformClick())
        Next
        Logged("RESETE1: SUCCESS")
        Logged("localhost: REALIGN(1)!")
        Logged("localhost: RESETMSP(1)!")
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.mnuCardRealighn))
        Assert.True(ShowsText(m_main.btnSaveCardData))
        ' The save button toggles: this first click sends SAVECARDDATA with TRUE and the service
        ' sets SaveData, and the next click clears it again.
        Run(Sub() m_main.btnSaveCardData.PerformClick())
        Logged("localhost: SAVECARDDATA(1,1,TRUE)!")
        WaitFor(Function() m_card.SaveData)
        Run(Sub() m_main.btnSaveCardData.PerformClick())
        WaitFor(Function() Not m_card.SaveData)
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.STBUSToolStripMenuItem))
        WaitFor(Function() m_card.E1LoopBack = "STBUS")
        m_card.E1LoopBack = "NONE"
    End Sub

    <Fact>
    Public Sub DetachTakesTheCardOfflineAndAttachBringsItBack()
        Dim card As TreeNode = SelectCard(2)
        Run(Sub() m_main.btnCardDetach.PerformClick())
        ' Detaching turns the card's icon offline and, as the next line checks, its first
        ' channel's icon too.
        WaitFor(Function() card.ImageKey = "Card-Offline.png")
        Assert.Equal("Channel-Offline.png", UI(Function() card.Nodes(0).ImageKey))
        ' Service card index 1 is Card 2; it is marked attached before CARDATTACHED is sent for
        ' card 2.
        App.Service.Cards(1).Attached = True
        App.Service.SendEvent("CARDATTACHED", 2, 0, "Attached")
        ' Nodes(0).Nodes(0) is the server node; the card must come back online under it, and the
        ' count check after it shows the card was not added a second time.
        WaitFor(Function() m_main.Tv.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).Any(Function(n) n.Text = "Card 2" AndAlso n.ImageKey = "Card-Online.png"))
        Assert.Equal(2, UI(Function() m_main.Tv.Nodes(0).Nodes(0).Nodes.Count))
    End Sub

    <Fact>
    Public Sub DownloadsDriveTheProgressBar()
        Dim card As TreeNode = SelectCard(1)
        Run(Sub() m_main.btnCardTMS.PerformClick())
        ' Each download must show its own label in the progress bar and reach 100, and the bar
        ' must hide once the last one ends.
        WaitFor(Function() m_main.ProgressBarX1.Text = "[Downloading TMS]" AndAlso m_main.ProgressBarX1.Value = 100)
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.FPGAToolStripMenuItem))
        WaitFor(Function() m_main.ProgressBarX1.Text = "[Downloading FPGA]" AndAlso m_main.ProgressBarX1.Value = 100)
        Run(Sub() m_main.btnCardFirmWare.PerformClick())
        WaitFor(Function() m_main.ProgressBarX1.Text = "[Downloading FirmWare]" AndAlso m_main.ProgressBarX1.Value = 100)
        WaitFor(Function() Not m_main.ProgressBarX1.Visible)
    End Sub

    <Fact>
    Public Sub CheckBoxesSendTheOppositeAndFollowTheEvents()
        SelectCard(1)
        Assert.True(ShowsText(m_main.chkCardFPGAloopback) AndAlso ShowsText(m_main.chkCardAddState))
        Click(m_main.chkCardFPGAloopback)
        ' Right after the click the box is still clear: the click only sends the opposite of the
        ' current state, and the box is ticked when the service's answer comes back.
        Assert.False(UI(Function() m_main.chkCardFPGAloopback.Checked))
        WaitFor(Function() m_main.chkCardFPGAloopback.Checked)
        Assert.True(m_card.FpgaLoopBack)
        Click(m_main.chkCardWatchDogTimer)
        WaitFor(Function() m_card.WatchDog)
        Assert.True(UI(Function() m_main.chkCardWatchDogTimer.Checked))
        Click(m_main.chkCardAddState)
        WaitFor(Function() m_card.AddState)
        Assert.True(UI(Function() m_main.chkCardAddState.Checked AndAlso m_main.chkCardWatchDogTimer.Checked))
        m_card.FpgaLoopBack = False
        m_card.WatchDog = False
        m_card.AddState = False
    End Sub

    <Fact>
    Public Sub ReadWriteBoxesSendTheirModeAndNoneSendsR1W3()
        SelectCard(1)
        Click(m_main.chkFirstRead)
        ' Starting from R1R3, the mode the other tests leave, unticking first read leaves only
        ' third read, so R3 is sent.
        WaitFor(Function() m_card.ReadWriteMode = "R3")
        Click(m_main.chkThirdRead)
        ' Unticking third read leaves no box ticked, and that case sends R1W3 rather than an empty
        ' mode.
        WaitFor(Function() m_card.ReadWriteMode = "R1W3")
        Click(m_main.chkThirdWrite)
        WaitFor(Function() m_card.ReadWriteMode = "W3")
        Click(m_main.chkThirdWrite)
        m_card.ReadWriteMode = "R1R3"
    End Sub

    <Fact>
    Public Sub CardStructureFormShowsEveryField()
        Dim card As TreeNode = SelectCard(1)
        Run(Sub() m_main.btnCardInfo.PerformClick())
        WaitFor(Function() m_main.CardStructForm.Visible)
        Dim form As frmCardStruct = UI(Function() m_main.CardStructForm)
        ' Each label carries a leading space before the value the service gives for the card
        ' structure.
        Assert.Equal({" 0x11", " TDM30-RC", " R2", " A-LAW", " LSI8126A", " LIU INTERNAL PCM", " 4", " LIU ST72374BJ"},
                     UI(Function() {form.lblJumperId.Text, form.lblModel.Text, form.lblSignallingType.Text, form.lblSampleCoding.Text,
                                    form.lblDSPType.Text, form.lblIoModes.Text, form.lblDataChannelCount.Text, form.lblE12Type.Text}))
        ' Features are shown one per line, each wrapped in spaces and joined by CrLf.
        Assert.Equal(" DMAC256 " & vbCrLf & " LOOPBACK_GPP_FPGA " & vbCrLf & " AGC " & vbCrLf & " ECHO CANCELER ", UI(Function() form.lblFeatures.Text))
        ' Data ports are numbered from 1 and separated by two spaces; the two special ports have
        ' labels of their own.
        Assert.Equal("1) 21101  2) 21102  3) 21103  4) 21104", UI(Function() form.lblPortsD.Text))
        Assert.Equal({"21150", "21160"}, UI(Function() {form.lblportsSp0.Text, form.lblportsSp16.Text}))
        Run(Sub() form.Close())
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.mnuCardGetCardStruct))
        ' Waiting for the HDLC port label makes sure the form opened through the menu was filled
        ' before the model is read.
        WaitFor(Function() m_main.CardStructForm.Visible AndAlso m_main.CardStructForm.lblHdlcPort.Text = " 21170")
        Assert.Equal(" TDM30-RC", UI(Function() m_main.CardStructForm.lblModel.Text))
        Run(Sub() m_main.CardStructForm.Close())
    End Sub
End Class
