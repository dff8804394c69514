''' <summary>The THW log and the typed command.</summary>
<Collection("App")>
Public Class LogTests
    ''' <summary>
    ''' Returns the first log item whose text holds the given piece; the items are ListViewItems,
    ''' and the result is Nothing until such a line exists.
    ''' </summary>
    Private Function Line(ByVal text As String) As ListViewItem
        Return UI(Function() g_main.ListBox1.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text.Contains(text)))
    End Function

    <Fact>
    Public Sub LinesAreColouredByTypeAndPauseHoldsThemBack()
        Dim main As frmMain = App.Window()
        Run(Sub()
                main.cmdTHWCommands.Text = "TIME?"
                main.btnSendTHW.PerformClick()
            End Sub)
        WaitFor(Function() Line("localhost: TIME:") IsNot Nothing AndAlso Line("localhost: TIME?") IsNot Nothing)
        ' Sent commands are logged red and answers green.
        Assert.Equal(Color.Red, Line("localhost: TIME?").ForeColor)
        Assert.Equal(Color.Green, Line("localhost: TIME:").ForeColor)
        ' One read holds two messages: a single asterisk marks a comment, logged beige, and a
        ' double asterisk marks an event, logged blue.
        main.m_THWConnection.GiveMsg("*a comment.**RING|0|1|3|2.")
        WaitFor(Function() Line("RING|0|1|3|2") IsNot Nothing)
        Assert.Equal(Color.Blue, Line("RING|0|1|3|2").ForeColor)
        Assert.Equal(Color.Beige, Line("localhost: *a comment").ForeColor)
        Run(Sub() main.btnClearTHW.PerformClick())
        ' A password prompt, even after a leading line break, must log a [****] line besides the
        ' prompt itself.
        main.m_THWConnection.GiveMsg(vbCrLf & "*Please Enter your Password.")
        Logged("localhost: [****]")
        Assert.Equal(Color.Beige, Line("localhost: *Please Enter your Password").ForeColor)

        ' While paused the button reads Resume and new messages are held; they must be in the log
        ' as soon as the resume click returns, with no wait.
        Run(Sub() main.btnPauseTHW.PerformClick())
        Assert.Equal("Resume", UI(Function() main.btnPauseTHW.Text))
        main.m_THWConnection.GiveMsg("held by the button.")
        Thread.Sleep(500)
        Assert.Null(Line("held by the button"))
        Run(Sub() main.btnPauseTHW.PerformClick())
        Assert.NotNull(Line("held by the button"))

        ' The Pause and Resume menu items must hold and release messages the same way.
        Run(Sub() main.PauseToolStripMenuItem.PerformClick())
        main.m_THWConnection.GiveMsg("held by the menu.")
        Thread.Sleep(500)
        Assert.Null(Line("held by the menu"))
        Run(Sub() main.ResumeToolStripMenuItem.PerformClick())
        Assert.NotNull(Line("held by the menu"))

        Run(Sub() main.btnClearTHW.PerformClick())
        Assert.Empty(App.LogLines())
    End Sub

    <Fact>
    Public Sub SaveAppendsTheLogOldestFirst()
        Dim main As frmMain = App.Window()
        Run(Sub() main.btnClearTHW.PerformClick())
        ' Two messages in one read make two log lines.
        main.m_THWConnection.GiveMsg("first line.second line.")
        WaitFor(Function() App.LogLines().Length = 2)
        ' The file already holds before, so saving must append, keeping that line first and then
        ' the log oldest first.
        Dim path As String = App.NewFile("log.txt", "before" & vbLf)
        App.Modal(Sub() main.btnSaveTHW.PerformClick(), App.PickFile(main.sfd, path))
        ' The question box that follows the save is answered Yes.
        App.Modal(Nothing, Sub(box) box.DialogResult = DialogResult.Yes, True)
        WaitFor(Function() IO.File.ReadAllLines(path).Length = 3)
        Assert.Equal({"before", "localhost: first line", "localhost: second line"}, IO.File.ReadAllLines(path))
        IO.File.Delete(path)
        Dim full As String = App.NewFile("full.txt")
        ' A symbolic link to /dev/full, whose writes fail for lack of space, makes the save fail
        ' so that its error message can be checked.
        Process.Start("ln", "-s /dev/full " & full).WaitForExit()
        App.Modal(Sub() main.SaveToFileToolStripMenuItem.PerformClick(), App.PickFile(main.sfd, full))
        App.Modal(Nothing, Sub(box) box.DialogResult = DialogResult.Yes, True)
        ' A failed save must show a message that is not empty.
        Assert.NotEmpty(App.Modal(Nothing, Nothing, True))
        Assert.NotNull(App.Modal(Sub() main.ShowSavedDataToolStripMenuItem.PerformClick()))
        Assert.Equal(UI(Function() main.FontDialog1.Font), UI(Function() main.ListBox1.Font))
    End Sub

    <Fact>
    Public Sub LogLineFromAnotherServerMarksThatServer()
        Dim main As frmMain = App.Window()
        ' A second server node lets the test check that a log line for host other switches its
        ' icon from stopped to connected; Finally removes it so the tree stays as the other tests
        ' expect.
        Dim other As TreeNode = UI(Function() main.Tv.Nodes(0).Nodes.Add("other", "other", "StoppedServer.png", "StoppedServer.png"))
        Try
            Run(Sub() main.AddTHWLog("other", "RING|0|0|2|3", TMsgType.Event))
            Assert.Equal("ConnectedServer.png", UI(Function() other.ImageKey))
        Finally
            Run(Sub() other.Remove())
        End Try
    End Sub

    <Fact>
    Public Sub TypedCommandIsSentAndAnEmptyOneIsNot()
        Dim main As frmMain = App.Window()
        Run(Sub() main.btnClearTHW.PerformClick())
        Run(Sub()
                main.cmdTHWCommands.Text = "ABOUT?"
                main.btnSendTHW.PerformClick()
            End Sub)
        ' The ABOUT? answer contains version.
        WaitFor(Function() Line("version") IsNot Nothing)
        Run(Sub()
                main.btnClearTHW.PerformClick()
                ' An empty command must not be sent or logged, so the log stays empty after the
                ' pause.
                main.cmdTHWCommands.Text = ""
                main.btnSendTHW.PerformClick()
            End Sub)
        Thread.Sleep(500)
        Assert.Empty(App.LogLines())
    End Sub
End Class
