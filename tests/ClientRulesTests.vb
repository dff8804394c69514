''' <summary>The rules of clsTHWClient the program rests on: splitting, answers, events and errors.</summary>
<Collection("App")>
Public Class ClientRulesTests
    <Fact>
    Public Sub MessageCutAcrossTwoReadsIsLoggedOnceWhole()
        Dim main As frmMain = App.Window()
        ' The service answers in order, so once TIME is answered no earlier message is still on its way.
        Assert.StartsWith("TIME: ", main.m_THWConnection.Time)
        ' Clearing first means any line holding half can only come from the two pieces given here.
        Run(Sub() main.btnClearTHW.PerformClick())
        ' Text with no closing full stop is not yet a message, so nothing may be logged for it
        ' during the pause.
        main.m_THWConnection.GiveMsg("first half")
        Thread.Sleep(300)
        Assert.DoesNotContain(App.LogLines(), Function(l) l.Contains("half"))
        main.m_THWConnection.GiveMsg(" and second half.")
        WaitFor(Function() App.LogLines().Any(Function(l) l.Contains("half")))
        ' Once the second piece brings the full stop, the two reads are joined into one line, with
        ' the full stop dropped and the host name in front.
        Assert.Equal({"localhost: first half and second half"}, App.LogLines().Where(Function(l) l.Contains("half")))
    End Sub

    <Fact>
    Public Sub QueriesTakeTheirOwnAnswerOrNoAnswerAfterTwoSeconds()
        Dim main As frmMain = App.Window()
        Assert.StartsWith("TIME: ", main.m_THWConnection.Time)
        ' Each query gets its own answer even right after another one, here the setting of card 2.
        Assert.StartsWith("CARDSETTING: Card 2", main.m_THWConnection.CardSetting("2"))
        Assert.StartsWith("CLIENTS LIST: 1", main.m_THWConnection.ClientsList)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        ' A client for a host that never answers returns No Answer., and the clock check allows
        ' 1.9 to 4 seconds around the two-second limit.
        Assert.Equal("No Answer.", New clsTHWClient(Nothing, "nowhere").Time)
        Assert.InRange(clock.ElapsedMilliseconds, 1900, 4000)
    End Sub

    <Fact>
    Public Sub EventsNeedANumericCardAndAKnownName()
        Dim srv As TreeNode = ServerMenuTests.Cards()
        Dim channel As TreeNode = UI(Function() srv.Nodes(1).Nodes(1))
        ' Events are split at the double asterisk and end at a full stop; the card field x and the
        ' unknown name must both be skipped, while the third event still turns card 2 channel 2
        ' green.
        App.Service.SendLine("**LEDSTATECHANGED|0|x|2|RED.**NOSUCHEVENT|0|2|2|RED.**LEDSTATECHANGED|0|2|2|GREEN.")
        WaitFor(Function() channel.ForeColor = Color.Green)
        App.Service.SendLine("**LEDSTATECHANGED|0|x|2|RED.**NOSUCHEVENT|0|2|2|RED.**LEDSTATECHANGED|0|2|1|RED.")
        WaitFor(Function() srv.Nodes(1).Nodes(0).ForeColor = Color.Red)
        ' Only card 2 channel 1 turned red, so the skipped events of the second batch never
        ' reached channel 2.
        Assert.Equal(Color.Green, UI(Function() channel.ForeColor))
    End Sub

    <Fact>
    Public Sub CustomErrorDescriptionIgnoresSpacesLineBreaksAndCase()
        Dim client As New clsTHWClient(Nothing, "nowhere")
        ' The code matches despite a leading space, a trailing CrLf and lower case, and the
        ' description comes back with its own spaces.
        Assert.Equal(" Invalid access to memory ", client.GetCustomErrorDescription(" 800703e6" & vbCrLf))
        Assert.Equal(" A device attached to the system is not functioning", client.GetCustomErrorDescription("8007001F"))
        ' A code with no entry yields an empty description rather than an error.
        Assert.Equal("", client.GetCustomErrorDescription("80070000"))
    End Sub
End Class
