''' <summary>The signal, DC, HDLC and ISDN views and online play.</summary>
<Collection("App")>
Public Class ViewTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test fetches the main form again.
    ''' </summary>
    Private ReadOnly m_main As frmMain = App.Window()

    <Fact>
    Public Sub DCFramesAreSplitByChannelAndACutFrameIsLeft()
        ' With two channels, the bytes after each 255 marker alternate between the first and the
        ' second channel.
        Dim dc As New DCSearchEngine.CDC2 With {.nChannelsCount = 2}
        dc.initalize()
        Dim samples(1023) As Short
        Dim result As DCSearchEngine.TCompileResult
        ' Traced: the leading 7 is skipped, the frames 255,10,20 and 255,11,21 store 10,20,11,21,
        ' and 255,12 has no second byte. That gives brCut, a count of 4, and samples(4) left at 0.
        Dim data() As Byte = {7, 255, 10, 20, 255, 11, 21, 255, 12}
        Assert.Equal(4, dc.CompileData255(data, data.Length, result, samples))
        Assert.Equal(DCSearchEngine.TCompileResult.brCut, result)
        Assert.Equal(New Short() {10, 20, 11, 21, 0}, samples.Take(5))
        data = {255, 1, 2, 255, 3, 4}
        ' Two whole frames must end with brEnd, and the asserted count for this call is 3.
        Assert.Equal(3, dc.CompileData255(data, data.Length, result, samples))
        Assert.Equal(DCSearchEngine.TCompileResult.brEnd, result)
        ' The table holds mu-law values divided by 16, with \ truncating toward zero. For example,
        ' index 32 expects -7932 \ 16 = -495.
        Assert.Equal(New Short() {0, -2007, 2007, -7932 \ 16}, {DCSearchEngine.CDC.g_pMulawToLinearTable(255), DCSearchEngine.CDC.g_pMulawToLinearTable(0),
                                                            DCSearchEngine.CDC.g_pMulawToLinearTable(128), DCSearchEngine.CDC.g_pMulawToLinearTable(32)})
        ' At a height of 300, the point for &HE8 must get a larger value than the point for &H98.
        Assert.True(frmDC.ComputePCMPoint(&HE8, 300, False) > frmDC.ComputePCMPoint(&H98, 300, False))
    End Sub

    <Fact>
    Public Sub DCViewFollowsTheHookStateOfEachChannel()
        Dim channel As TreeNode = SelectChannel(2, 1)
        WaitFor(Function() m_main.DCForm.Visible AndAlso m_main.DCForm.m_Purechannels.Contains("21201"))
        ' The test follows the m_arS samples of the client keyed "21260", not those of the
        ' selected channel.
        Dim ch16 As clsChannelClient = UI(Function() m_main.m_channels("21260"))
        WaitFor(Function() ch16.m_bShowDC AndAlso ch16.m_nch = 2 AndAlso ch16.m_arS(0) = &H98)
        ' The OFFHOOK line makes the first sample &HE8 and pushes the earlier &H98 to index 1. The
        ' ONHOOK line brings index 0 back to &H98.
        App.Service.SendLine("**OFFHOOK|0|2|1|x.")
        WaitFor(Function() ch16.m_arS(0) = &HE8 AndAlso ch16.m_arS(1) = &H98)
        App.Service.SendLine("**ONHOOK|0|2|1|x.")
        WaitFor(Function() ch16.m_arS(0) = &H98)
        ' The card-wide DC menu on the channel's parent adds "21202" and leaves the client with
        ' two pure channels.
        Run(Sub() ServerMenuTests.ClickMenu(channel.Parent, m_main.mnuCardAllDataDC))
        WaitFor(Function() m_main.DCForm.m_Purechannels.Contains("21202") AndAlso ch16.m_pureChannels.Count = 2)
        Run(Sub() m_main.DCForm.Close())
        ' Closing the form also has to clear m_bShowDC on the client.
        Assert.False(UI(Function() m_main.DCForm.Visible OrElse ch16.m_bShowDC))
    End Sub

    <Fact>
    Public Sub SignalViewShowsEachChannelAndItsMenu()
        SelectChannel(1, 1)
        Dim frm As frmSignal = UI(Function() m_main.SignalForm)
        ' Waiting for a non-zero sample proves that signal data has actually arrived, not just
        ' that the form opened.
        WaitFor(Function() frm.Visible AndAlso frm.m_Purechannels.Contains("21101") AndAlso m_main.m_channels("21101").m_arS.Any(Function(v) v <> 0))
        ' The button toggles. The first click removes the channel and unchecks the button, and the
        ' second click restores both.
        Run(Sub() m_main.btnChannelShowSignal.PerformClick())
        WaitFor(Function() Not frm.m_Purechannels.Contains("21101") AndAlso Not m_main.btnChannelShowSignal.Checked)
        Run(Sub() m_main.btnChannelShowSignal.PerformClick())
        WaitFor(Function() frm.m_Purechannels.Contains("21101") AndAlso m_main.btnChannelShowSignal.Checked)
        Dim card As TreeNode = UI(Function() m_main.Tv.SelectedNode.Parent)
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.mnuCardAllDataSignal))
        WaitFor(Function() {"21101", "21102", "21103", "21104"}.All(Function(p) frm.m_Purechannels.Contains(p)))
        ' Node 5 of the card gives "21160" with m_b16 set, and node 4 gives "21150".
        Run(Sub() m_main.Tv.SelectedNode = card.Nodes(5))
        WaitFor(Function() frm.m_Purechannels.Contains("21160") AndAlso m_main.m_channels("21160").m_b16)
        Run(Sub() m_main.Tv.SelectedNode = card.Nodes(4))
        WaitFor(Function() frm.m_Purechannels.Contains("21150"))
        Dim frame As Bitmap = UI(Function() frm.m_bitmap)
        WaitFor(Function() frm.m_bitmap IsNot frame)
        ' Bitmap.Width throws ArgumentException after Dispose, so the old frame must be disposed
        ' once it is replaced.
        Assert.ThrowsAny(Of ArgumentException)(Function() frame.Width)
        Dim picture As String = App.NewFile("signal.bmp")
        App.Modal(Sub() frm.SaveToolStripMenuItem.PerformClick(), App.PickFile(frm.SaveFileDialog1, picture))
        ' Every BMP file starts with the bytes "BM".
        WaitFor(Function() IO.File.Exists(picture) AndAlso IO.File.ReadAllBytes(picture).Take(2).SequenceEqual({CByte(AscW("B"c)), CByte(AscW("M"c))}))
        ' Pause toggles Timer1 off and then back on.
        Run(Sub() frm.PauseToolStripMenuItem.PerformClick())
        Assert.False(UI(Function() frm.Timer1.Enabled))
        Run(Sub() frm.PauseToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() frm.Timer1.Enabled))
        ' TopMost detaches the form from its MDI parent, and a second click makes m_main its
        ' parent again.
        Run(Sub() frm.TopMustToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() frm.TopMost AndAlso frm.MdiParent Is Nothing))
        Run(Sub() frm.Bounds = New Rectangle(50, 60, 500, 400))
        Run(Sub() frm.TopMustToolStripMenuItem.PerformClick())
        Assert.True(UI(Function() Not frm.TopMost AndAlso frm.MdiParent Is m_main))
        App.Modal(Sub() frm.ChangeBackColorToolStripMenuItem.PerformClick())
        ' The colour picked in the dialog has to be written to the SignalBKG setting.
        WaitFor(Function() WelroNor.My.MySettings.Default.SignalBKG = frm.BackColor)
        Dim byParent As New FormClosingEventArgs(CloseReason.MdiFormClosing, False)
        ' OnFormClosing is protected, so it is invoked by reflection. With the MdiFormClosing
        ' reason it must not cancel.
        Run(Sub() GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {byParent}))
        Assert.False(byParent.Cancel)
        Run(Sub() frm.Close())
        Assert.False(UI(Function() frm.Visible))
        ' After the form closes, no channel may remain attached to it.
        Assert.Empty(UI(Function() frm.m_Purechannels.Cast(Of clsChannelClient).ToArray()))
    End Sub

    <Fact>
    Public Sub HdlcViewListsFramesNewestFirst()
        Dim card As TreeNode = SelectCard(1)
        Run(Sub() ServerMenuTests.ClickMenu(card, m_main.mnuCardViewHDLC))
        Dim frm As frmViewHDLC = UI(Function() m_main.ViewHDLCForm)
        Try
            ' At least two frames from port 21170 are needed to compare their order.
            WaitFor(Function() frm.m_nPort = 21170 AndAlso frm.lvAll.Items.Count >= 2)
            Dim first() As Byte = UI(Function() CType(frm.lvAll.Items(0).Tag, Byte()))
            Assert.Equal(New Byte() {&HFF, &H80}, first.Take(2))
            Assert.Equal("11", UI(Function() frm.lvAll.Items(0).SubItems(1).Text))
            ' The row order is checked by byte 3 of the top row being larger than byte 3 of the
            ' row below it.
            Assert.True(first(3) > UI(Function() CType(frm.lvAll.Items(1).Tag, Byte())(3)))
            Run(Sub() frm.btnPause.PerformClick())
            Dim held As Integer = UI(Function() frm.lvAll.Items.Count)
            ' While paused, the row count has to stay the same for 2.5 seconds.
            Thread.Sleep(2500)
            Assert.Equal(held, UI(Function() frm.lvAll.Items.Count))
            Run(Sub() frm.btnPause.PerformClick())
            WaitFor(Function() frm.lvAll.Items.Count >= held + 3)
            ' A second client on the same port holds its m_iomutex. Two more rows arriving
            ' meanwhile shows that the view still receives frames.
            Dim other As New clsChannelClient(21170, m_main.p_logmgr, "localhost", False, "", "", 0)
            other.m_iomutex.WaitOne()
            Try
                held = UI(Function() frm.lvAll.Items.Count)
                WaitFor(Function() frm.lvAll.Items.Count >= held + 2)
            Finally
                other.m_iomutex.ReleaseMutex()
            End Try
            Run(Sub() frm.btnClear.PerformClick())
            ' Clear empties the list at once, and new frames keep filling it afterwards.
            Assert.Equal(0, UI(Function() frm.lvAll.Items.Count))
            WaitFor(Function() frm.lvAll.Items.Count >= 1)
            Run(Sub()
                    frm.lvAll.Items(0).Selected = True
                    ' OnMouseDoubleClick is protected, so it is invoked by reflection. The
                    ' selected frame then appears in txtHex with one braced byte per line.
                    GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.lvAll, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                End Sub)
            Assert.StartsWith("{FF}" & vbCrLf & "{80}" & vbCrLf & "{01}", UI(Function() frm.txtHex.Text))
            Dim path As String = App.NewFile("frames.bin")
            App.Modal(Sub() frm.btnSaveAll.PerformClick(), App.PickFile(frm.SaveFileDialog1, path))
            ' App.Modal with True reads the message shown after saving.
            Assert.Equal("Succeded!", App.Modal(Nothing, Nothing, True))
            Dim saved() As Byte = IO.File.ReadAllBytes(path)
            ' The saved file must equal every row's Tag bytes joined in list order.
            Assert.Equal(UI(Function() frm.lvAll.Items.Cast(Of ListViewItem).SelectMany(Function(i) CType(i.Tag, Byte())).ToArray()), saved)
            App.Modal(Sub() frm.btnSaveHex.PerformClick(), App.PickFile(frm.SaveFileDialog1, path))
            ' The same path is used again, and a box answered Yes comes before the message that
            ' names the path.
            App.Modal(Nothing, Sub(box) box.DialogResult = DialogResult.Yes, True)
            Assert.Contains(path, App.Modal(Nothing, Nothing, True))
        Finally
            Run(Sub() frm.Close())
        End Try
    End Sub

    <Fact>
    Public Sub IsdnDecodesPairsFromTheMarkerOn()
        Dim frm As frmISDN = UI(Function() New frmISDN())
        Run(Sub() frm.InitHDLC(21270, m_main.p_logmgr, "localhost"))
        Try
            ' Decoding starts after the &H7E marker. The group 0,21,7 is listed above the earlier
            ' group 80,13,5.
            Run(Sub() frm.AddHDLClogs(21270, "", {&H7E, &HFF, &H80, &H13, &H5, &H0, &H0, &H21, &H7}))
            Assert.Equal({"0,21((Channel:1)[~7:0][IC:01][Dir:0][Ch:0001]),7 = 33", "80,13((Channel:19)[~7:0][IC:00][Dir:1][Ch:0011]),5 = 19"},
                         UI(Function() frm.lvAll.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray()))
            Run(Sub()
                    ' The count staying at 2 shows that none of these three calls adds a row: the
                    ' unmarked buffer, the buffer for port 21271, and the one sent while paused.
                    frm.AddHDLClogs(21270, "", {&H13, &H5, &H21, &H7})
                    frm.AddHDLClogs(21271, "", {&H7E, &HFF, &H80, &H13, &H5})
                    frm.btnPause.PerformClick()
                    frm.AddHDLClogs(21270, "", {&H7E, &HFF, &H80, &H14, &H6})
                End Sub)
            Assert.Equal(2, UI(Function() frm.lvAll.Items.Count))
            Run(Sub()
                    frm.btnPause.PerformClick()
                    frm.AddHDLClogs(21270, "", {&H7E, &HFF, &H80, &H15, &H6})
                End Sub)
            ' After resuming, one marked buffer brings the count to 4.
            Assert.Equal(4, UI(Function() frm.lvAll.Items.Count))
        Finally
            ' CloseHDLC runs even if an assert fails.
            Run(Sub() frm.CloseHDLC())
        End Try
    End Sub

    <Fact>
    Public Sub OnlinePlayFeedsThePlayerAndShowsItsBuffer()
        SelectChannel(1, 4)
        ' The online play button must be wider than half the channel panel.
        Assert.True(UI(Function() m_main.btnChannelOnlinePlay.Width > m_main.pnlChannel.Width \ 2))
        Run(Sub() m_main.btnChannelOnlinePlay.PerformClick())
        Dim play As clsOnlinePlay = UI(Function() CType(m_main.m_play, clsOnlinePlay))
        Try
            ' A positive iStart shows that data has been written to the player.
            WaitFor(Function() play.m_Player.iStart > 0 AndAlso m_main.lblWP.Text <> "" AndAlso m_main.lblStatus.Text <> "", 20)
            Assert.Equal(21104, play.m_nPort)
            ' Auto frequency is switched off so that the slider value reaches the buffer's
            ' Frequency.
            Run(Sub() m_main.chkAutoFreq.Checked = False)
            Assert.Equal(9000, UI(Function()
                                      m_main.sldFreq.Value = 9000
                                      Return play.m_Player.playbackBuffer.Frequency
                                  End Function))
            Dim position As Integer = UI(Function()
                                             m_main.tb.Value = 1000
                                             ' Setting Value does not raise Scroll, so OnScroll is
                                             ' invoked by reflection. The range 1000 to 2000
                                             ' allows for playback moving on.
                                             GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_main.tb, {EventArgs.Empty})
                                             Return play.m_Player.playbackBuffer.PlayPosition
                                         End Function)
            Assert.InRange(position, 1000, 2000)
        Finally
            ' The second click stops play, and auto frequency is turned back on for the other
            ' tests.
            Run(Sub() m_main.btnChannelOnlinePlay.PerformClick())
            Run(Sub() m_main.chkAutoFreq.Checked = True)
        End Try
        Assert.False(UI(Function() m_main.m_channels("21104").m_bOnlinePlay))
        Dim written As Integer = play.m_Player.iStart
        Thread.Sleep(1000)
        ' An unchanged iStart after one second shows that nothing more is fed to the player once
        ' play stops.
        Assert.Equal(written, play.m_Player.iStart)
    End Sub
End Class
