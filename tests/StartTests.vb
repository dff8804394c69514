''' <summary>The start, the register dialog, the connection and the reconnection.</summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub FirstStartAsksForTheServerAndConnectsToIt()
        ' The asserts check that a first start shows the register caption, stores "localhost" as
        ' the server, and puts that server under the root node with the connected icon.
        Dim main As frmMain = App.Window()
        Assert.Equal("Register THW Server", App.RegisterAsked)
        Assert.Equal("localhost", WelroNor.My.MySettings.Default.Server)
        Assert.Equal("Recorder Servers", UI(Function() main.Tv.Nodes(0).Text))
        Assert.Equal("localhost", UI(Function() main.Tv.Nodes(0).Nodes(0).Text))
        Assert.Equal("ConnectedServer.png", UI(Function() main.Tv.Nodes(0).Nodes(0).ImageKey))
        ' The title has to carry the Persian form of the build date, so it changes with each
        ' build.
        Assert.Equal("RecorderTester Version: " & clsDebugInfo.GetPersianDebugDate_MonthExtended(), UI(Function() main.Text))
        Assert.True(IO.File.Exists(clsLogMgr.sLogName))
        Assert.False(UI(Function() main.SplashForm.Visible))
    End Sub

    <Fact>
    Public Sub SplashLeftShownKeepsItsBarsWithinTheForm()
        App.Window()
        ' This is a new spl, apart from the start-up splash, left showing for three seconds.
        Dim splash As spl = UI(Function() New spl())
        Run(Sub() splash.Show())
        Thread.Sleep(3000)
        Try
            ' The upper bound lets p3 run up to 19 pixels past the splash width. The Finally
            ' closes the splash even when the assert fails.
            Assert.InRange(UI(Function() splash.p3.Width), 1, UI(Function() splash.Width) + 19)
        Finally
            Run(Sub() splash.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReconnectsAfterTheServiceGoesAway()
        Dim main As frmMain = App.Window()
        Dim states As New List(Of enmConnectionState)
        ' The original delegate is kept so that the wrapper still forwards each state change to
        ' it, and so that it can be put back once the test is done.
        Dim shown As frmMain.dlgConnectionStateChanged = main._dlgConnectionStateChanged
        Run(Sub() main._dlgConnectionStateChanged = Sub(s, state, kind)
                                                        states.Add(state)
                                                        shown(s, state, kind)
                                                    End Sub)
        ' The Finally restarts the service even if a wait times out, so later tests in the "App"
        ' collection still have a server.
        App.Service.Stop()
        Try
            WaitFor(Function() main.lblTHWState.ToolTipText = "DisConnected" AndAlso main.Tv.Nodes(0).Nodes(0).ImageKey = "StoppedServer.png")
            ' Seeing Connecting in the recorded states shows that the client tries to reconnect,
            ' not only that it marks the server as down.
            WaitFor(Function() states.Contains(enmConnectionState.Connecting))
        Finally
            App.Service.Start()
        End Try
        ' This wait gets its own argument of 20, for the restart and the reconnect together.
        WaitFor(Function() App.Connected(), 20)
        Run(Sub() main._dlgConnectionStateChanged = shown)
        Assert.Equal("ConnectedServer.png", UI(Function() main.Tv.Nodes(0).Nodes(0).ImageKey))
    End Sub

    <Fact>
    Public Sub BuildNumberCountsDaysFrom2000()
        Dim build As Integer = GetType(frmMain).Assembly.GetName().Version.Build
        ' The build number counts days from 1 January 2000. Build 0 is that day, and build 366 is
        ' the first day of 2001, because 2000 has 366 days.
        Assert.Equal(New Date(2000, 1, 1).AddDays(build), clsDebugInfo.GetGregorianDebugDate())
        ' The build date must fall within the last two days, so this test passes only on a recent
        ' build.
        Assert.InRange(clsDebugInfo.GetGregorianDebugDate(), Today.AddDays(-2), Today)
    End Sub
End Class
