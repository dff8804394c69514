Imports System.Reflection
Imports System.Threading

''' <summary>
''' The program as Sub Main starts it, through clsMain on a UI thread of its own, with the Server
''' setting pointing at the THW stand-in on this machine; started once for all tests.
''' </summary>
Public Module App
    Public ReadOnly Service As New THWService.THWServer()
    Private s_started As Boolean

    Public Function Window() As frmMain
        SyncLock Service
            If Not s_started Then
                s_started = True
                Service.Start()
                WelroNor.My.MySettings.Default.Server = "localhost"
                Dim ui As New Thread(Sub()
                                         Dim program As New clsMain()
                                         program.MainFunction()
                                         Application.Run(g_main)
                                     End Sub)
                ui.SetApartmentState(ApartmentState.STA)
                ui.IsBackground = True
                ui.Start()
                WaitFor(Function() g_main IsNot Nothing AndAlso g_main.IsHandleCreated, 30)
                WaitFor(Function() Connected(), 30)
                WaitFor(Function() Not g_main.SplashForm.Visible)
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
    ''' Starts open on the UI thread, waits for the modal window it shows, hands it to answer (by
    ''' default it closes with OK) and returns the window's message.
    ''' </summary>
    Public Function Modal(ByVal open As Action, Optional ByVal answer As Action(Of Form) = Nothing) As String
        Dim before() As Form = UI(Function() Application.OpenForms.Cast(Of Form).ToArray())
        g_main.BeginInvoke(open)
        Dim dialog As Form = Nothing
        WaitFor(Function()
                    dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not before.Contains(f))
                    Return dialog IsNot Nothing
                End Function)
        Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim text As String = If(field Is Nothing, dialog.Text, CStr(field.GetValue(dialog)))
        Run(Sub()
                If answer Is Nothing Then dialog.DialogResult = DialogResult.OK Else answer(dialog)
            End Sub)
        Return text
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
