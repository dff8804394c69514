' Shows decoded HDLC byte pairs for one port in a list, newest first, and lets the user inspect,
' pause, clear and save them. InitHDLC records the port and drives the channel client, and
' afterwards AddHDLClogs keeps only frames whose port matches. While paused, rows are held in
' m_arlog and flushed to the list by the next unpaused frame. Each row's Tag keeps its raw bytes,
' which the double-click view and the .BIN save read back. AddHDLClogs and the Clear button both
' lock on lvAll, so they do not run over each other.
Imports System.IO

Public Class frmISDN

    Public m_nPort As Integer = -1
    ''' <summary>
    ''' Created on the first InitHDLC call and reused by later calls; CloseHDLC only touches it if
    ''' it exists.
    ''' </summary>
    Dim m_chs As clsChannelClient = Nothing
    ''' <summary>
    ''' Rows built while m_bPause is set; emptied when they are flushed or when the list is cleared.
    ''' </summary>
    Dim m_arlog As ArrayList = New ArrayList
    Dim m_bPause As Boolean = False
    Dim m_bClear As Boolean = False
    Public m_nChannel As Integer = 0

    Public Sub InitHDLC(ByVal nPort As Integer, ByRef lg As clsLogMgr, ByVal sServer As String)
        Try
            m_nPort = nPort
            If m_chs Is Nothing Then
                m_chs = New clsChannelClient(nPort, lg, sServer, False, "", "", 0)
            Else
                ' On a reused client the indexed property is set to False before the True below,
                ' so each init goes False then True.
                m_chs(False, 1) = False
            End If
            m_chs(False, 1) = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub CloseHDLC()
        Try
            If m_chs IsNot Nothing Then
                m_chs(False, 1) = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds eight characters, most significant bit first; for example &amp;HA5 gives "10100101".
    ''' </summary>
    Private Function GetBits(ByVal b As Byte) As String
        Dim str As String = ""
        str += IIf((b And &H80) > 0, "1", "0")
        str += IIf((b And &H40) > 0, "1", "0")
        str += IIf((b And &H20) > 0, "1", "0")
        str += IIf((b And &H10) > 0, "1", "0")
        str += IIf((b And &H8) > 0, "1", "0")
        str += IIf((b And &H4) > 0, "1", "0")
        str += IIf((b And &H2) > 0, "1", "0")
        str += IIf((b And &H1) > 0, "1", "0")
        Return str
    End Function

    ''' <summary>
    ''' Zero bytes are replaced with spaces in the caller's array itself, since it is passed ByRef.
    ''' </summary>
    Private Function GetAscii(ByRef b() As Byte) As String
        For i = 0 To b.Length - 1
            If b(i) = 0 Then b(i) = 32
        Next
        Return System.Text.Encoding.ASCII.GetString(b)
    End Function

    Private Shared Function FindStart(ByVal b As Byte) As Boolean
        Return (Not b = 0)
    End Function

    ''' <summary>
    ''' The channel number is the low five bits, and the Ch field repeats the low four of them. For
    ''' example &amp;H12 gives "(Channel:18)[~7:0][IC:00][Dir:1][Ch:0010]".
    ''' </summary>
    Private Function GetBitString(ByVal b As Byte) As String
        Dim str As String = ""
        Dim i As Integer = b And &H1F
        str = "(Channel:" & i.ToString & ")[~7:" & IIf(Not (b And &H80) = 0, "1", "0")
        str += "][IC:" & IIf(Not (b And &H40) = 0, "1", "0")
        str += IIf(Not (b And &H20) = 0, "1", "0")
        str += "][Dir:" & IIf(Not (b And &H10) = 0, "1", "0") & "]"
        str += "[Ch:" & IIf(Not (b And &H8) = 0, "1", "0") & IIf(Not (b And &H4) = 0, "1", "0") & IIf(Not (b And &H2) = 0, "1", "0") & IIf(Not (b And &H1) = 0, "1", "0") & "]"
        Return str
    End Function

    ''' <summary>
    ''' Frames for any other port are ignored. Any exception inside is swallowed, so a bad frame
    ''' adds no rows.
    ''' </summary>
    Public Sub AddHDLClogs(ByVal nPort As Integer, ByVal sMsg As String, ByVal bHDLC() As Byte)
        SyncLock lvAll
            Try
                If (m_nPort = nPort) Then
                    Dim nStart As Integer = -1
                    Dim i As Integer
                    ' Finds the first FF,80 pair from index 1 on. The upper bound leaves room for
                    ' the i + 1 read.
                    For i = 1 To bHDLC.Length - 3
                        If (bHDLC(i) = &HFF AndAlso bHDLC(i + 1) = &H80) Then
                            nStart = i
                            Exit For
                        End If
                    Next
                    If nStart < 0 Then Exit Sub
                    ' From the FF marker, every second byte is taken as a field byte, with the
                    ' bytes on either side shown as its neighbours. The marker itself is at least
                    ' &H80, so it never makes a row. Example: 00 FF 80 81 05 12 00 00 gives nStart
                    ' = 1. The byte at 3 is too large. The byte at 5 makes the row "5,12(...),0 =
                    ' 18", and the byte at 7 has no following byte.
                    For i = nStart To bHDLC.Length - 1 Step 2
                        If (bHDLC(i) < &H80 AndAlso bHDLC.Length > i + 1) Then
                            ' Pairs of two zero bytes are skipped; i > 0 always holds here because
                            ' nStart is at least 1.
                            If bHDLC(i) = 0 AndAlso i > 0 AndAlso bHDLC(i + 1) = 0 Then
                            Else
                                Dim dtNow As Date = Now()
                                Dim ls As New ListViewItem(dtNow.ToShortTimeString)
                                ls.SubItems.Add("1")
                                Dim sLog As String = GetBitString(bHDLC(i))
                                If sLog.Length = 0 Then Continue For
                                ls.SubItems.Add(Hex(bHDLC(i - 1)) & "," & Hex(bHDLC(i)) & "(" & sLog & ")," & Hex(bHDLC(i + 1)) & " = " & bHDLC(i).ToString)
                                ' Only the field byte and the byte before it are kept, in that
                                ' order; the double-click view and the .BIN save use this pair.
                                ls.Tag = New Byte() {bHDLC(i), bHDLC(i - 1)}
                                If m_bPause Then
                                    m_arlog.Add(ls)
                                Else
                                    ' Each buffered row goes in at the top, so the last buffered
                                    ' row ends up highest, and the new row then goes above all of
                                    ' them.
                                    If m_arlog.Count > 0 Then
                                        For n = 0 To m_arlog.Count - 1
                                            lvAll.Items.Insert(0, m_arlog(n))
                                        Next
                                        m_arlog.Clear()
                                    End If
                                    lvAll.Items.Insert(0, ls)
                                End If
                            End If
                        End If
                    Next


                End If
            Catch ex As Exception

            End Try

        End SyncLock
    End Sub

    ''' <summary>
    ''' Also drops rows buffered during a pause, so they never reach the list.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        SyncLock lvAll
            Try
                lvAll.Items.Clear()
                m_arlog.Clear()
                m_bClear = True
            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        If m_bPause Then
            m_bPause = False
            btnPause.Checked = False
        Else
            m_bPause = True
            btnPause.Checked = True
        End If
    End Sub

    Private Sub lvAll_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvAll.MouseDoubleClick
        Me.Cursor = Cursors.WaitCursor
        Try
            m_bClear = False
            If lvAll.SelectedItems.Count > 0 Then
                ' The Tag holds the two bytes from AddHDLClogs, so this loop shows two lines.
                Dim bHDLC() As Byte = CType(lvAll.SelectedItems(0).Tag, Byte())
                If bHDLC Is Nothing Then Exit Sub
                txtAscii.Text = ""
                txtHex.Text = ""
                For i = 0 To bHDLC.Length - 1
                    ' Hex pads single-digit values to two digits, so 5 shows as {05}.
                    txtHex.Text += "{" & IIf(Hex(bHDLC(i)).Length < 2, "0" & Hex(bHDLC(i)), Hex(bHDLC(i))) & "}" & vbNewLine
                    If bHDLC(i) = 0 Then
                        txtAscii.Text += " "
                    Else
                        txtAscii.Text += Chr(bHDLC(i))
                    End If
                    txtAscii.Text += vbNewLine
                    ' Keeps the form responsive; the title shows the index being rendered.
                    Application.DoEvents()
                    Me.Text = "View HDLC(" & i.ToString & ")"
                Next
            End If
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.Default
        Me.Text = "View HDLC"
    End Sub

    Private Sub btnSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAll.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Text = "View HDLC"
            Try
                Dim sp As String = SaveFileDialog1.FileName
                ' CreateNew raises an exception if the file already exists, and the Catch below
                ' reports it in a message box.
                Using f As New FileStream(sp, FileMode.CreateNew)
                    ' The rows are taken first, so rows added or cleared while DoEvents runs do not
                    ' shift the ones being saved.
                    Dim rows() As ListViewItem = lvAll.Items.Cast(Of ListViewItem)().ToArray()
                    ' The extension test ignores case. .BIN writes each row's two Tag bytes back
                    ' to back, and any other name writes each row's third column as an ASCII line.
                    ' Both go in list order, newest first.
                    If sp.ToUpper.EndsWith(".BIN") Then
                        For i = 0 To rows.Length - 1
                            Application.DoEvents()
                            Dim bHDLC() As Byte = CType(rows(i).Tag, Byte())
                            f.Write(bHDLC, 0, bHDLC.Length)
                            f.Flush()
                            Me.Text = "View HDLC(" & i.ToString & ")"
                        Next
                    Else
                        For i = 0 To rows.Length - 1
                            Application.DoEvents()
                            Dim bT() As Byte = System.Text.Encoding.ASCII.GetBytes(rows(i).SubItems(2).Text & vbNewLine)
                            f.Write(bT, 0, bT.Length)
                            f.Flush()
                            Me.Text = "View HDLC(" & i.ToString & ")"
                        Next
                    End If
                    f.Flush()
                End Using
                MsgBox("Succeded!")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Me.Text = "View HDLC"
        End If
    End Sub

    ''' <summary>
    ''' Writes the ASCII pane exactly as shown, with spaces for zero bytes and one character per
    ''' line.
    ''' </summary>
    Private Sub btnSaveBits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBits.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim s As String = txtAscii.Text
                Dim sp As String = SaveFileDialog1.FileName
                Dim f As New FileStream(sp, FileMode.CreateNew)
                Dim b() As Byte = System.Text.Encoding.ASCII.GetBytes(s)
                f.Write(b, 0, b.Length)
                f.Close()
                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnSaveBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBin.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim sp As String = SaveFileDialog1.FileName
                ' CreateNew fails on an existing file, which then shows only the exception
                ' message.
                Dim f As New FileStream(sp, FileMode.CreateNew)
                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the hex pane as ASCII, one {XX} entry per line.
    ''' </summary>
    Private Sub btnSaveHex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveHex.Click
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim s As String = txtHex.Text
                Dim sp As String = SaveFileDialog1.FileName
                Dim f As New FileStream(sp, FileMode.CreateNew)
                Dim b() As Byte = System.Text.Encoding.ASCII.GetBytes(s)
                f.Write(b, 0, b.Length)
                f.Close()
                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
End Class
