''' <summary>
''' The program as Sub Main starts it, through clsMain on a UI thread of its own, connecting to
''' the THW stand-in on this machine; started once for all tests.
''' </summary>
Public Module App
    Public ReadOnly Service As New THWService.THWServer()
    ''' <summary>The title of the register dialog that asked for the server at start.</summary>
    Public RegisterAsked As String
    Private s_started As Boolean

    ''' <summary>
    ''' Starts the program with no server saved; the register dialog that asks for one is answered
    ''' with localhost.
    ''' </summary>
    Public Function Window() As frmMain
        SyncLock Service
            If Not s_started Then
                s_started = True
                Service.Start()
                WelroNor.My.MySettings.Default.Server = ""
                Dim ui As New Thread(Sub()
                                         Dim program As New clsMain()
                                         program.MainFunction()
                                         Application.Run(g_main)
                                     End Sub)
                ui.SetApartmentState(ApartmentState.STA)
                ui.IsBackground = True
                ui.Start()
                WaitFor(Function() g_main IsNot Nothing AndAlso g_main.IsHandleCreated, 30)
                RegisterAsked = Modal(Nothing, Sub(f)
                                                   CType(f, frmChooseServer).ServerNameMTB.Text = "localhost"
                                                   CType(f, frmChooseServer).btnOK.PerformClick()
                                               End Sub)
                WaitFor(Function() Connected(), 30)
                WaitFor(Function() Not g_main.SplashForm.Visible)
                Run(Sub() g_main.Bounds = New Rectangle(0, 0, 1280, 1024))
            End If
        End SyncLock
        Return g_main
    End Function

    Public Function Connected() As Boolean
        Return UI(Function() g_main.lblTHWState.ToolTipText = "Connected")
    End Function

    ''' <summary>Runs f on the program's UI thread.</summary>
    Public Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(g_main.Invoke(f), T)
    End Function
    Public Sub Run(ByVal a As Action)
        g_main.Invoke(a)
    End Sub

    ''' <summary>Waits until cond holds, checked on the UI thread, failing after the timeout.</summary>
    Public Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Try
                If If(g_main IsNot Nothing AndAlso g_main.IsHandleCreated, UI(cond), cond()) Then Return
            Catch ex As Exception
            End Try
            Thread.Sleep(50)
        Loop While Now < until
        Assert.True(False, "timed out waiting for " & cond.Method.Name)
    End Sub

    ''' <summary>
    ''' Starts open on the UI thread (when given), waits for the modal window that then shows last
    ''' (a message box when boxOnly), hands it to answer (by default it closes with OK) without
    ''' waiting, and returns the window's message or title.
    ''' </summary>
    Public Function Modal(ByVal open As Action, Optional ByVal answer As Action(Of Form) = Nothing, Optional ByVal boxOnly As Boolean = False) As String
        Dim before() As Form = {}
        If open IsNot Nothing Then
            before = UI(Function() Application.OpenForms.Cast(Of Form).ToArray())
            g_main.BeginInvoke(open)
        End If
        Dim dialog As Form = Nothing
        WaitFor(Function()
                    dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not before.Contains(f) AndAlso
                                                                                   (Not boxOnly OrElse f.GetType().Name = "MessageBoxForm"))
                    Return dialog IsNot Nothing
                End Function)
        Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim text As String = If(field Is Nothing, dialog.Text, CStr(field.GetValue(dialog)))
        g_main.BeginInvoke(Sub()
                               If answer Is Nothing Then dialog.DialogResult = DialogResult.OK Else answer(dialog)
                           End Sub)
        Return text
    End Function

    ''' <summary>Answers a file dialog with path, which it then shows filled in.</summary>
    Public Function PickFile(ByVal dialog As FileDialog, ByVal path As String) As Action(Of Form)
        dialog.FileName = path
        Return Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
    End Function

    ''' <summary>A new file path in a folder of its own; the file dialogs hang in folders with
    ''' pictures in them.</summary>
    Public Function NewFile(ByVal name As String, Optional ByVal text As String = Nothing) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "welronor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim path As String = IO.Path.Combine(folder, name)
        If text IsNot Nothing Then IO.File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>The log lines shown, newest first.</summary>
    Public Function LogLines() As String()
        Return UI(Function() g_main.ListBox1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
    End Function
End Module

''' <summary>Stops the program's connections after the last test, so the runner can end.</summary>
Public Class AppFixture
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        If g_main Is Nothing Then Return
        Run(Sub()
                For i As Integer = 0 To g_main.m_channels.Count - 1
                    g_main.m_channels(i).m_bShow = False
                    g_main.m_channels(i).m_bOnlinePlay = False
                    g_main.m_channels(i)(False, 0) = False
                Next
                If g_main.m_play IsNot Nothing Then g_main.m_play.StopPlay()
                g_main.m_THWConnection.DisConnect()
            End Sub)
        Service.Stop()
    End Sub
End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class

''' <summary>What a user does on the main window, and what the log then shows.</summary>
Public Module Act
    ''' <summary>A click on a control, as the mouse gives it.</summary>
    Public Sub Click(ByVal c As Control)
        Run(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty}))
    End Sub

    ''' <summary>Waits until a log line holds text.</summary>
    Public Sub Logged(ByVal text As String)
        WaitFor(Function() App.LogLines().Any(Function(l) l.Contains(text)))
    End Sub

    ''' <summary>Selects card n (counted from 1) in the expanded server, reading the cards first when
    ''' missing, and shows the card tab.</summary>
    Public Function SelectCard(ByVal n As Integer) As TreeNode
        Dim srv As TreeNode = UI(Function() ServerMenuTests.Server())
        If UI(Function() srv.Nodes.Count < 2 OrElse srv.Nodes(n - 1).Nodes.Count < 4) Then ServerMenuTests.Cards()
        Run(Sub() srv.Expand())
        Dim card As TreeNode = UI(Function() srv.Nodes(n - 1))
        Run(Sub()
                g_main.Tv.SelectedNode = srv
                g_main.Tv.SelectedNode = card
                g_main.TabControl1.SelectedTab = g_main.tbCard
            End Sub)
        Return card
    End Function

    ''' <summary>Selects channel k of card n (counted from 1) in the tree, after another channel so
    ''' that the channel tab reads it, and shows the channel tab.</summary>
    Public Function SelectChannel(ByVal n As Integer, ByVal k As Integer) As TreeNode
        Dim card As TreeNode = SelectCard(n)
        Dim channel As TreeNode = UI(Function() card.Nodes(k - 1))
        Run(Sub()
                card.Expand()
                g_main.Tv.SelectedNode = card.Nodes(k Mod 2)
                g_main.Tv.SelectedNode = channel
                g_main.TabControl1.SelectedTab = g_main.tbChannel
            End Sub)
        Return channel
    End Function

    ''' <summary>Whether c, painted as it is now on white, shows text: dark pixels inside its
    ''' border, right of where a check box draws its box.</summary>
    Public Function ShowsText(ByVal c As Control) As Boolean
        Return UI(Function()
                      Using bmp As New Bitmap(c.Width, c.Height), g As Graphics = Graphics.FromImage(bmp)
                          g.Clear(Color.White)
                          GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New PaintEventArgs(g, c.ClientRectangle)})
                          For x As Integer = 17 To c.Width - 5
                              For y As Integer = 3 To c.Height - 4
                                  Dim p As Color = bmp.GetPixel(x, y)
                                  If CInt(p.R) + p.G + p.B < 300 Then Return True
                              Next
                          Next
                      End Using
                      Return False
                  End Function)
    End Function

    ''' <summary>A key pressed in a control.</summary>
    Public Sub Key(ByVal c As Control, ByVal k As Keys)
        Run(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)}))
    End Sub
End Module
