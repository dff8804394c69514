''' <summary>
''' Creates the main form, stores it in the shared g_main, then shows it.
''' </summary>
Public Class clsMain
    Public Sub New()

    End Sub
    Public Sub MainFunction()
        g_main = New frmMain()
        g_main.Show()
    End Sub

End Class
