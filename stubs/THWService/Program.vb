' Stand-in for the cards' THW service, which commands recorder hardware this machine lacks.
' It serves the protocol the program reads on 127.0.0.1:2001, keeps the state of two cards and
' their channels, streams the data ports it announces, and sends every line typed on its
' console to all clients as it is.
Module Program
    Sub Main()
        Dim server As New THWServer()
        server.Start()
        Console.WriteLine("THW stand-in listening on 127.0.0.1:" & THWServer.CommandPort & "; type lines to send them to the clients.")
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then
                Threading.Thread.Sleep(Threading.Timeout.Infinite)
            ElseIf line.Length > 0 Then
                server.SendLine(line)
            End If
        Loop
    End Sub
End Module
