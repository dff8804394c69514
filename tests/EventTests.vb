''' <summary>Service events in the tree, the event panels and the advanced log tabs.</summary>
<Collection("App")>
Public Class EventTests
    Private ReadOnly m_main As frmMain = App.Window()

    ''' <summary>
    ''' Finds the event panel whose ChannelName matches, written with no space before the channel
    ''' number, and skips disposed panels; the lambda stores the match in found, so the panel the
    ''' wait saw is the one returned.
    ''' </summary>
    Private Function Panel(ByVal name As String) As ucEventTv
        Dim found As ucEventTv = Nothing
        WaitFor(Function()
                    found = m_main.pnlEvt.Controls.OfType(Of ucEventTv).FirstOrDefault(Function(c) c.ChannelName = name AndAlso Not c.IsDisposed)
                    Return found IsNot Nothing
                End Function)
        Return found
    End Function

    <Fact>
    Public Sub LineEventsChangeTheChannelAndItsEventPanel()
        Dim card As TreeNode = SelectCard(2)
        Dim channel As TreeNode = UI(Function() card.Nodes(1))
        Dim info As clsChannelInfo = UI(Function() CType(channel.Tag, clsChannelInfo))
        ' OFFHOOK must change the node icon, the hook state on the channel info and the service's
        ' own OffHook flag, and its value 100 is shown as the subscriber.
        App.Service.SendLine("**OFFHOOK|0|2|2|100.")
        WaitFor(Function() channel.ImageKey = "Channel-OffHookBig.png" AndAlso info.m_Hookstate = enmHookState.OffHook)
        Assert.True(App.Service.Cards(1).Channels(1).OffHook)
        Dim evt As ucEventTv = Panel("Card 2 Channel2")
        WaitFor(Function() evt.lblSubscriber.Text = "[Subscriber]: 100")
        ' Two events in one line: DTMFDETECT 12t3p is kept as 123 with the letters dropped, and
        ' HOOKLEVELCHANGED sets the hook level to 180.
        App.Service.SendLine("**DTMFDETECT|0|2|2|12t3p.**HOOKLEVELCHANGED|0|2|2|180.")
        WaitFor(Function() info.m_sNumber = "123" AndAlso info.m_nHookLevel = 180 AndAlso evt.lblDialledNumber.Text.Contains(">123<"))
        ' ONHOOK ignores its value, and the CID 0912 555 is stored and shown without the space, as
        ' 0912555.
        App.Service.SendLine("**ONHOOK|0|2|2|x.**CID|0|2|2|0912 555.")
        WaitFor(Function() channel.ImageKey = "Channel-OnHookBig.png" AndAlso info.m_sCID = "0912555" AndAlso evt.lblCid.Text = "[Cid]: 0912555")
        Assert.False(App.Service.Cards(1).Channels(1).OffHook)
        App.Service.SendLine("**RING|0|2|2|3.")
        WaitFor(Function() channel.ImageKey = "Channel-RingBig.png" AndAlso info.m_nRing = 3 AndAlso evt.lblRing.Text = "[Ring]: 3")
        ' RINGTIMEOUT puts the ring icon back to on hook, and SENDMODECHANGED 1:INC maps to
        ' enmSendMode.Incremental.
        App.Service.SendLine("**RINGTIMEOUT|0|2|2|x.**SENDMODECHANGED|0|2|2|1:INC.")
        WaitFor(Function() channel.ImageKey = "Channel-OnHookBig.png" AndAlso info.m_sendMode = enmSendMode.Incremental)
    End Sub

    <Fact>
    Public Sub SaveEventsMarkThePanelAndClearRemovesThePanels()
        SelectCard(2)
        App.Service.SendLine("**STARTSAVE|0|2|1|Saving.")
        Dim evt As ucEventTv = Panel("Card 2 Channel1")
        ' STARTSAVE turns the panel title red and sets bSaved; STOPSAVE turns it grey, clears
        ' bSaved and collapses the panel.
        WaitFor(Function() evt.pnlEvt.TitleStyle.ForeColor.Color = Color.Red AndAlso evt.bSaved)
        App.Service.SendLine("**STOPSAVE|0|2|1|Stopped.")
        WaitFor(Function() evt.pnlEvt.TitleStyle.ForeColor.Color = Color.Gray AndAlso Not evt.bSaved AndAlso Not evt.pnlEvt.Expanded)
        App.Service.SendLine("**CID|0|2|3|77.")
        Dim saved As ucEventTv = Panel("Card 2 Channel3")
        ' Clear Unsaved must keep the Card 2 Channel3 panel, which the CID event above created.
        Run(Sub() m_main.ClearUnSavedToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() m_main.pnlEvt.Controls.Contains(saved)))
        Assert.Same(m_main.cmsEvt, UI(Function() m_main.pnlEvt.ContextMenuStrip))
        ' The panel menu's Clear removes every panel and shows the [No Event] text.
        Run(Sub() m_main.mnuEvtClear.PerformClick())
        Assert.Equal(0, UI(Function() m_main.pnlEvt.Controls.Count))
        Assert.Equal("[No Event]", UI(Function() m_main.pnlEvt.Text))
    End Sub

    <Fact>
    Public Sub EventsOfAChannelGoToItsAdvancedLogTab()
        App.Service.SendLine("**RING|0|1|4|1.")
        Dim log As ucAdvancedLog = Nothing
        WaitFor(Function()
                    ' Log tabs nest: one tab per host holds a TabControl with a tab per card,
                    ' which holds a TabControl with a tab per channel whose first control is the
                    ' log; this event, with card field 1, is expected under Card 2, Channel 4.
                    Dim server As TabPage = m_main.tcLogs.TabPages.Cast(Of TabPage).FirstOrDefault(Function(p) p.Text = "localhost")
                    Dim card As TabPage = CType(server.Controls(0), TabControl).TabPages.Cast(Of TabPage).First(Function(p) p.Text = "Card 2")
                    Dim channel As TabPage = CType(card.Controls(0), TabControl).TabPages.Cast(Of TabPage).First(Function(p) p.Text = "Card 2, Channel 4")
                    log = CType(channel.Controls(0), ucAdvancedLog)
                    Return log.lv.Items.Count > 0
                End Function)
        Assert.Contains("RING|0|1|4|1", UI(Function() log.lv.Items(0).Text))
        ' Pausing holds new lines back; resuming must add them at once, with the newest at the top
        ' as Items(0).
        Click(log.btnPause)
        App.Service.SendLine("**RING|0|1|4|2.")
        Thread.Sleep(500)
        Assert.DoesNotContain("RING|0|1|4|2", UI(Function() log.lv.Items(0).Text))
        Click(log.btnPause)
        Assert.Contains("RING|0|1|4|2", UI(Function() log.lv.Items(0).Text))
        Click(log.btnPause)
        Run(Sub()
                log.AddLog(New ListViewItem("held 1"))
                log.AddLog(New ListViewItem("held 2"))
                ' This queued AddLog runs only after the block ends, when the reflected OnClick
                ' below has already resumed the log, so it arrives unpaused while the two lines
                ' before it were held.
                m_main.BeginInvoke(Sub() log.AddLog(New ListViewItem("let in")))
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(log.btnPause, {EventArgs.Empty})
            End Sub)
        ' All three lines must end up in the list: the two held ones and the one added after
        ' resuming.
        WaitFor(Function() log.lv.Items.Cast(Of ListViewItem).Count(Function(i) i.Text.StartsWith("held ") OrElse i.Text = "let in") = 3)
        Click(log.btnClear)
        Assert.Equal(0, UI(Function() log.lv.Items.Count))
    End Sub
End Class
