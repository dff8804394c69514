''' <summary>The server node's menu, F5 and expanding the server.</summary>
<Collection("App")>
Public Class ServerMenuTests
    ''' <summary>Selects the node, opens the tree's menu on it as a right click does, and clicks item.</summary>
    Public Shared Sub ClickMenu(ByVal node As TreeNode, ByVal item As ToolStripMenuItem)
        ' Touches controls directly, so callers run it through Run or App.Modal; the node is
        ' selected before the menu opens, since the menu shows different items for different kinds
        ' of node.
        g_main.Tv.SelectedNode = node
        g_main.cmsRegister.Show(g_main.Tv, 0, 0)
        item.PerformClick()
        ' Closing the menu leaves it shut for the next call.
        g_main.cmsRegister.Close()
    End Sub

    Public Shared Function Server() As TreeNode
        ' The first node under the tree's root is the server these tests use.
        Return App.Window().Tv.Nodes(0).Nodes(0)
    End Function

    ''' <summary>Reads the card list into the tree, as the server menu does.</summary>
    Public Shared Function Cards() As TreeNode
        Dim srv As TreeNode = UI(Function() Server())
        ' Clicking Get Cards refills the server node; callers read the cards under the node
        ' returned.
        Run(Sub() ClickMenu(srv, g_main.mnuServerGetCards))
        Return srv
    End Function

    <Fact>
    Public Sub GetCardsListFillsCardsAndTheirChannels()
        Dim srv As TreeNode = Cards()
        Assert.Equal({"Card 1", "Card 2"}, UI(Function() srv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()))
        ' Card 1 lists four channels and then two special ones, Channel0-Zero and Channel0-16;
        ' card 2 has four nodes in all.
        Assert.Equal({"Channel 1", "Channel 2", "Channel 3", "Channel 4", "Channel0-Zero", "Channel0-16"},
                     UI(Function() srv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()))
        Assert.Equal(4, UI(Function() srv.Nodes(1).Nodes.Count))
        Dim ports As String() = UI(Function() srv.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) CType(n.Tag, clsChannelInfo).m_sPort).ToArray())
        ' Ports follow the same order: the two ordinary channels of card 2, then its two special
        ' ones, and the last node's type is Channel0Sp16.
        Assert.Equal({"21201", "21202", "21250", "21260"}, ports)
        Assert.Equal(enmChannelType.Channel0Sp16, UI(Function() CType(srv.Nodes(1).Nodes(3).Tag, clsChannelInfo).m_type))
    End Sub

    <Fact>
    Public Sub F5AndExpandingTheServerReadTheCardsAgain()
        Dim srv As TreeNode = Cards()
        Run(Sub()
                srv.Nodes.Clear()
                g_main.Tv.SelectedNode = srv
                ' OnKeyDown is raised through reflection, so F5 reaches the tree without real key
                ' input, and the cleared server must be refilled with both cards.
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g_main.Tv, {New KeyEventArgs(Keys.F5)})
            End Sub)
        Assert.Equal(2, UI(Function() srv.Nodes.Count))
        Run(Sub()
                srv.Collapse()
                srv.Nodes.RemoveAt(1)
                ' With one card removed, expanding the server must read the card list again and
                ' bring the count back to 2.
                srv.Expand()
            End Sub)
        Assert.Equal(2, UI(Function() srv.Nodes.Count))
    End Sub

    <Fact>
    Public Sub AboutAndCommandsListShowTheServiceAnswers()
        Dim srv As TreeNode = UI(Function() Server())
        ' The About message must contain the service's version text, and the command list must
        ' start with its header line and end with End of message.
        Assert.Contains("version", App.Modal(Sub() ClickMenu(srv, g_main.mnuTHWServerAbout)))
        Dim help As String = App.Modal(Sub() ClickMenu(srv, g_main.mnuServerCommandList))
        Assert.StartsWith("*-------------- symbols Description", help)
        Assert.EndsWith("End of message", help)
    End Sub

    <Fact>
    Public Sub ReConnectAsksTheTime()
        Dim srv As TreeNode = UI(Function() Server())
        Run(Sub() g_main.btnClearTHW.PerformClick())
        Run(Sub() ClickMenu(srv, g_main.mnuTHWServerReConnect))
        ' Reconnecting asks the time, so a TIME answer line must appear in the cleared log.
        WaitFor(Function() App.LogLines().Any(Function(l) l.StartsWith("localhost: TIME: ")))
    End Sub

    <Fact>
    Public Sub StartAndStopServiceFollowTheServiceState()
        Dim srv As TreeNode = UI(Function() Server())
        ' Opens the server's menu and reads the start item's label as it stands while the menu is
        ' open.
        Dim opened As Func(Of String) = Function() UI(Function()
                                                           g_main.Tv.SelectedNode = srv
                                                           g_main.cmsRegister.Show(g_main.Tv, 0, 0)
                                                           Dim text As String = g_main.mnuTHWServerStart.Text
                                                           g_main.cmsRegister.Close()
                                                           Return text
                                                       End Function)
        ' A click that shows a message leaves a modal window open.
        Dim click As Action = Sub()
                                  ' BeginInvoke keeps this thread free if the click opens a modal
                                  ' box, so the check below can see such a box and fail.
                                  g_main.BeginInvoke(Sub() ClickMenu(srv, g_main.mnuTHWServerStart))
                                  Assert.False(UI(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal AndAlso f.Visible)))
                              End Sub
        ' Each click must flip the item's label between start and stop, following the service's
        ' state.
        Assert.Equal("Start NorvivexTHW", opened())
        click()
        Assert.Equal("Stop NorvivexTHW", opened())
        click()
        Assert.Equal("Start NorvivexTHW", opened())
    End Sub
End Class
