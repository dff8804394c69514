''' <summary>Job 1: the start, the register dialog, the connection and the reconnection.</summary>
<Collection("App")>
Public Class StartTests
    <Fact>
    Public Sub MainWindowConnectsToTheServiceItIsPointedAt()
        Dim main As frmMain = App.Window()
        Assert.Equal("Recorder Servers", UI(Function() main.Tv.Nodes(0).Text))
        Assert.Equal("localhost", UI(Function() main.Tv.Nodes(0).Nodes(0).Text))
        Assert.Equal("ConnectedServer.png", UI(Function() main.Tv.Nodes(0).Nodes(0).ImageKey))
        Assert.StartsWith("RecorderTester Version: ", UI(Function() main.Text))
        Assert.True(IO.File.Exists(clsLogMgr.sLogName))
        Assert.False(UI(Function() main.SplashForm.Visible))
    End Sub
End Class
