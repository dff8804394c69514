''' <summary>
''' Shows log entries in lv with the newest on top, and while paused it keeps new entries in m_ar
''' instead of showing them. The Pause button flips the flag, and Resume calls AddLog(Nothing),
''' which moves the buffered entries into the view in arrival order, so the latest one ends up on
''' top.
''' </summary>
Public Class ucAdvancedLog
    Dim m_ar As New ArrayList
    Dim m_bPause As Boolean = False
    Sub AddLog(ByVal l As ListViewItem)
        If m_bPause Then
            If l Is Nothing = False Then m_ar.Add(l)
            Return
        End If
        If m_ar.Count Then
            ' The buffer is taken whole first, so entries that a call let in by DoEvents buffers
            ' or shows meanwhile are kept for it.
            Dim ar As ArrayList = m_ar
            m_ar = New ArrayList
            For i As Integer = 0 To ar.Count - 1
                ' This runs at i = 0, 2, 4 and so on, letting the UI process events once for every
                ' two inserts during a long flush.
                If i Mod 2 = 0 Then Application.DoEvents()
                lv.Items.Insert(0, ar(i))
            Next
        End If
        ' A Nothing entry only flushes the buffer.
        If l Is Nothing Then Return
        lv.Items.Insert(0, l)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            lv.Items.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        ' A checked button means the log is currently paused, so this click resumes it.
        If btnPause.Checked Then
            m_bPause = False
            btnPause.Checked = False
            btnPause.Text = "Pause"
            AddLog(Nothing)
        Else
            m_bPause = True
            btnPause.Checked = True
            btnPause.Text = "Resume"
        End If
    End Sub

    Sub New(ByVal sLblMsg As String)
        InitializeComponent()
    End Sub
End Class
