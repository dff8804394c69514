''' <summary>
''' Entry point: builds and shows the main window through clsMain, then runs the message loop
''' until that window closes.
''' </summary>
Public Module Program
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim main As New clsMain()
        main.MainFunction()
        Application.Run(g_main)
    End Sub
End Module
