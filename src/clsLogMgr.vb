' Keeps a timestamped text log in the startup folder. The constructor deletes existing *.log files
' there, opens a file named from the current time (or a _2 variant if that open fails) and logs
' the start. Addlog then appends flushed lines and swallows any error.
Imports System.IO

Public Class clsLogMgr
    Dim fx As StreamWriter
    Public Shared sLogName As String = ""
    Public Sub New()

        Try
            ' Each delete has its own Try, so one locked file does not stop the rest from being
            ' removed.
            DeletePrev()
            ' Spaces, colons and slashes in the culture-formatted time become hyphens, so the text
            ' forms a valid file name.
            Dim sLogName As String = Application.StartupPath & "\" & Now.ToString.Replace(" "c, "-"c).Replace(":", "-").Replace("/", "-").Replace("/", "") & ".log"
            clsLogMgr.sLogName = sLogName
            ' Opens in append mode. If the file is already open elsewhere, for example by another
            ' instance started within the same second, this throws and the _2 name is tried.
            fx = New StreamWriter(sLogName, True)
            Me.Addlog("Start NorvivexContactManager Successfully", EnumMdl.enmLogState.Mediume)
        Catch ex As Exception
            Try
                clsLogMgr.sLogName = Application.StartupPath & "\" & Now.ToString.Replace(" "c, "-"c).Replace(":", "-").Replace("/", "-") & "_2.log"
                fx = New StreamWriter(clsLogMgr.sLogName, True)
                Me.Addlog("Start NorvivexContactManager Successfully", EnumMdl.enmLogState.Mediume)

            Catch ex2 As Exception
                ' Both opens failed, so the first error is shown and fx stays Nothing. Addlog's
                ' Try then makes every write do nothing.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Try
    End Sub
    Private Sub DeletePrev()
        Try
            Dim sFPs As String() = New String() {"*.log"}
            Dim fd As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Application.StartupPath, FileIO.SearchOption.SearchTopLevelOnly, sFPs)
            For i As Integer = 0 To fd.Count - 1
                Try
                    My.Computer.FileSystem.DeleteFile(fd.Item(i))
                Catch ex As Exception

                End Try
            Next i
        Catch ex2 As Exception
        End Try
    End Sub
    Public Sub Addlog(ByVal [log] As String, Optional ByVal rank As EnumMdl.enmLogState = EnumMdl.enmLogState.high)
        Try
            fx.WriteLine("[" & Now.ToString & "] " & [log])
            fx.Flush()
        Catch ex As Exception
        End Try
    End Sub
End Class
