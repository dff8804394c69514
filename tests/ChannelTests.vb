''' <summary>The channel tab and the channel menu.</summary>
<Collection("App")>
Public Class ChannelTests
    Private ReadOnly m_main As frmMain = App.Window()
    ''' <summary>
    ''' Channel index 2 of service card index 0 is the node the tree names Card 1 Channel 3, the one
    ''' SelectChannel(1, 3) picks.
    ''' </summary>
    Private ReadOnly m_state As THWService.ChannelState = App.Service.Cards(0).Channels(2)

    <Fact>
    Public Sub SendModeIsReadAndSetByRadioAndMenu()
        ' Set before selection, so the radio button and menu item can only be checked by reading
        ' the channel's state when it is chosen.
        m_state.SendMode = "INC"
        Dim channel As TreeNode = SelectChannel(1, 3)
        Assert.Equal("Card 1 Channel 3", UI(Function() m_main.tbChannel.Text))
        Assert.True(UI(Function() m_main.rbChannelInc.Checked AndAlso m_main.INCToolStripMenuItem.Checked))
        ' File-once opens a file dialog; cancelling it must send nothing, and the pause gives any
        ' stray command time to land before the mode is checked.
        App.Modal(Sub() m_main.rbChannelFileOnce.PerformClick(), Sub(f) f.DialogResult = DialogResult.Cancel)
        Thread.Sleep(500)
        Assert.Equal("INC", m_state.SendMode)
        Run(Sub() m_main.rbChannelSlience.PerformClick())
        WaitFor(Function() m_state.SendMode = "SLIENCE")
        Dim file As String = App.NewFile("forever.wav", "")
        ' The menu path must send the chosen file's path, and the logged command carries an empty
        ' field after that path.
        App.Modal(Sub() ServerMenuTests.ClickMenu(channel, m_main.FILEFOREVERToolStripMenuItem), App.PickFile(m_main.ofd, file))
        WaitFor(Function() m_state.SendMode = "FILEFOREVER" AndAlso m_main.rbChannelFileForEver.Checked)
        Logged("SENDMODE(1,3,FILEFOREVER," & file & ",)!")
        m_state.SendMode = "SLIENCE"
    End Sub

    <Fact>
    Public Sub LedAndSaveStateFollowTheirEvents()
        Dim channel As TreeNode = SelectChannel(1, 3)
        Run(Sub() m_main.btnChannelLEDGREEN.PerformClick())
        ' A GREEN LED colours the channel node green, while FAST_RED_BLINK, two lines below,
        ' colours it orange.
        WaitFor(Function() channel.ForeColor = Color.Green AndAlso m_state.Led = "GREEN")
        Run(Sub() ServerMenuTests.ClickMenu(channel, m_main.FASTREDBLINKToolStripMenuItem))
        WaitFor(Function() channel.ForeColor = Color.Orange AndAlso m_state.Led = "FAST_RED_BLINK")
        Run(Sub() m_main.btnChannelSaveState.PerformClick())
        ' The save button toggles: saving switches the node to the recording icon and the label to
        ' Stop Save, and the second click reverses both.
        WaitFor(Function() m_state.Saving AndAlso channel.ImageKey = "Channel-Recording.png" AndAlso m_main.btnChannelSaveState.Text = "Stop Save")
        Run(Sub() m_main.btnChannelSaveState.PerformClick())
        WaitFor(Function() Not m_state.Saving AndAlso channel.ImageKey = "Channel-Online.png" AndAlso m_main.btnChannelSaveState.Text = "Start Save")
    End Sub

    <Fact>
    Public Sub SaveModeAndVoxPopupsShowAndSetTheValues()
        m_state.SaveMode = "HOX"
        m_state.VoxSensivity = 50
        SelectChannel(1, 3)
        Run(Sub() m_main.btnSaveMode.PerformClick())
        ' HOX is shown by ticking its own box while the default HOX box stays clear.
        Assert.True(UI(Function() m_main.ckHox.Checked AndAlso Not m_main.chkDefHox.Checked))
        Run(Sub() m_main.chkConditional.PerformClick())
        WaitFor(Function() m_state.SaveMode = "CONDITIONAL")

        Run(Sub() m_main.btnVoxSensivity.PerformClick())
        ' A sensitivity of 50 is shown as 50% with the matching 50 button checked.
        Assert.Equal("50%", UI(Function() m_main.txtVoxSensivity.TextBox.Text))
        Assert.True(UI(Function() m_main.btn50.Checked AndAlso Not m_main.btn10.Checked))
        Run(Sub() m_main.btn10.PerformClick())
        WaitFor(Function() m_state.VoxSensivity = 10)
        Run(Sub() m_main.txtVoxSensivity.TextBox.Text = "70%")
        ' Enter sends the typed value with its percent sign dropped, so 70% sets 70.
        Key(m_main.txtVoxSensivity.TextBox, Keys.Enter)
        WaitFor(Function() m_state.VoxSensivity = 70)
        Run(Sub() m_main.txtVoxSensivity.TextBox.Text = "7a")
        ' A Shift press alone must send nothing, and Enter on text that is not a number, 7a, must
        ' leave 70 in place.
        Key(m_main.txtVoxSensivity.TextBox, Keys.ShiftKey Or Keys.Shift)
        Key(m_main.txtVoxSensivity.TextBox, Keys.Enter)
        Thread.Sleep(500)
        Assert.Equal(70, m_state.VoxSensivity)
        m_state.SaveMode = "DEFHOX"
    End Sub

    <Fact>
    Public Sub UserDtmfWatcherAndLoopbackSendTheirCommands()
        Dim channel As TreeNode = SelectChannel(1, 3)
        Assert.True(ShowsText(m_main.btnUserDTMF))
        Run(Sub() m_main.txtUserDTMF.Text = "")
        ' With the number empty, the button shows this message instead of sending.
        Assert.Equal("Please set userdtmf", App.Modal(Sub() m_main.btnUserDTMF.PerformClick()))
        Run(Sub()
                m_main.txtUserDTMF.Text = "123#"
                m_main.btnUserDTMF.PerformClick()
            End Sub)
        ' The sent number is kept on the channel node's clsChannelInfo tag.
        WaitFor(Function() CType(channel.Tag, clsChannelInfo).m_sNumber = "123#")
        Click(m_main.chkDisWatcher)
        WaitFor(Function() m_state.Watcher)
        Click(m_main.chkDisWatcher)
        WaitFor(Function() Not m_state.Watcher)
        Run(Sub() ServerMenuTests.ClickMenu(channel, m_main.mnuChannelE1LoopBackRemote))
        WaitFor(Function() m_state.E1LoopBack = "REMOTE")
        m_state.E1LoopBack = "NONE"
    End Sub

    <Fact>
    Public Sub AssignFileSendsACopyOfTheFile()
        SelectChannel(1, 3)
        Dim file As String = App.NewFile("tone.wav", "tone")
        ' The chosen file's path goes into the path box and enables the assign button.
        App.Modal(Sub() m_main.btnChannelChangeFile.PerformClick(), App.PickFile(m_main.ofd, file))
        WaitFor(Function() m_main.txtFilePath.Text = file AndAlso m_main.btnChannelAssignFile.Enabled)
        Run(Sub() m_main.btnChannelAssignFile.PerformClick())
        WaitFor(Function() m_state.SendMode = "FILEONCE")
        ' Assigning a file also sets FPGA loopback and READWRITE mode on the card, which the end
        ' of the test puts back.
        Assert.True(App.Service.Cards(0).FpgaLoopBack)
        Assert.Equal("READWRITE", App.Service.Cards(0).ReadWriteMode)
        ' Split at commas, the logged command gives SENDMODE(1, 3, FILEONCE and then the path, so
        ' item 3 is the path of the copy that was sent, and its text must match the picked file's.
        Dim copy As String = App.LogLines().First(Function(l) l.Contains("SENDMODE(1,3,FILEONCE,")).Split(","c)(3)
        Assert.Equal("tone", IO.File.ReadAllText(copy))
        m_state.SendMode = "SLIENCE"
        App.Service.Cards(0).FpgaLoopBack = False
        App.Service.Cards(0).ReadWriteMode = "R1R3"
    End Sub
End Class
