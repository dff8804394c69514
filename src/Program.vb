''' <summary>
''' Entry point: builds and shows the main window through clsMain, then runs the message loop
''' until that window closes, then ends the program with any threads still running.
''' </summary>
Public Module Program
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim main As New clsMain()
        main.MainFunction()
        Application.Run(g_main)
        End
    End Sub
End Module
