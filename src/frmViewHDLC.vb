''' <summary>
''' Shows the HDLC frames captured for one port. InitHDLC creates or restarts a channel client for
''' that port. AddHDLClogs receives each port's message and raw frame, keeps only those for m_nPort,
''' and puts them at the top of a list view with the bytes in the row's Tag. While paused, rows wait
''' in m_arlog and are inserted when the next row arrives after unpausing. Double-clicking a row
''' fills the hex and ASCII boxes, which the save buttons write out, and closing the form turns
''' capture off.
''' </summary>
Public Class frmViewHDLC
    ''' <summary>
    ''' Stays -1 until InitHDLC runs, so before then AddHDLClogs matches no port and drops every
    ''' message.
    ''' </summary>
    Public m_nPort As Integer = -1

    Dim m_chs As clsChannelClient = Nothing
    ''' <summary>
    ''' Holds rows that arrive while paused, oldest first; AddHDLClogs and btnClear_Click only
    ''' change it while holding the lvAll lock.
    ''' </summary>
    Dim m_arlog As New ArrayList
    Dim m_bPause As Boolean = False
    Dim m_bClear As Boolean = False

    Public Sub InitHDLC(ByVal nPort As Integer, ByRef lg As clsLogMgr, ByVal sServer As String)
        Try
            m_nPort = nPort
            If (m_chs Is Nothing) Then
                m_chs = New clsChannelClient(nPort, lg, sServer, False, "", "", 0)
            Else
                ' Setting False and then True restarts the HDLC capture of the existing client.
                m_chs(False, 1) = False
            End If

            ' Runs for both a new and a reused client, so capture is switched on whenever InitHDLC
            ' gets this far without an exception.
            m_chs(False, 1) = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmViewHDLC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseHDLC()
    End Sub

    Public Sub CloseHDLC()
        Try
            If (Not m_chs Is Nothing) Then
                ' Any error while switching capture off is swallowed, so closing the form shows no
                ' message box.
                m_chs(False, 1) = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the eight-character binary form, most significant bit first; for example &amp;H41
    ''' gives "01000001" and zero gives "00000000".
    ''' </summary>
    Private Function GetBits(ByVal b As Byte) As String
        Dim sResult As String = ""
        sResult &= IIf((b And &H80) > 0, "1", "0")
        sResult &= IIf((b And &H40) > 0, "1", "0")
        sResult &= IIf((b And &H20) > 0, "1", "0")
        sResult &= IIf((b And &H10) > 0, "1", "0")
        sResult &= IIf((b And &H8) > 0, "1", "0")
        sResult &= IIf((b And &H4) > 0, "1", "0")
        sResult &= IIf((b And &H2) > 0, "1", "0")
        sResult &= IIf((b And &H1) > 0, "1", "0")
        Return sResult
    End Function

    ''' <summary>
    ''' Overwrites each zero byte with a space (32) in the passed array itself, so the caller's data
    ''' changes too, then decodes it as ASCII, where bytes above 127 become '?'.
    ''' </summary>
    Private Function GetAscii(ByRef b() As Byte) As String
        For i As Integer = 0 To b.Length - 1
            If (b(i) = 0) Then
                b(i) = 32
            End If
        Next

        Return System.Text.Encoding.ASCII.GetString(b)
    End Function

    ''' <summary>
    ''' True for any non-zero byte, false only for zero.
    ''' </summary>
    Private Shared Function FindStart(ByVal b As Byte) As Boolean
        Dim rv As Boolean = False

        rv = (b <> 0)
        Return rv
    End Function

    Public Sub AddHDLClogs(ByVal nPort As Integer, ByVal sMsg As String, ByVal bHDLC() As Byte)
        ' Locking lvAll keeps this insert from interleaving with the clear in btnClear_Click.
        SyncLock lvAll
            Try
                If (m_nPort = nPort) Then
                    Dim dt As DateTime = Now
                    Dim newItem As New ListViewItem(dt.ToShortTimeString)
                    Dim bytes As Integer = bHDLC.Length
                    newItem.SubItems.Add(bytes.ToString)
                    newItem.SubItems.Add(sMsg)

                    newItem.Tag = bHDLC

                    If (m_bPause) Then
                        m_arlog.Add(newItem)
                    Else
                        ' Each buffered row is inserted at index 0 in arrival order, so the newest
                        ' ends up on top and the current row goes above them all. Buffered rows
                        ' are only flushed here, so they stay hidden until a row arrives after
                        ' unpausing.
                        If (m_arlog.Count > 0) Then
                            For i As Integer = 0 To m_arlog.Count - 1
                                lvAll.Items.Insert(0, m_arlog(i))
                            Next

                            m_arlog.Clear()
                        End If

                        lvAll.Items.Insert(0, newItem)
                    End If
                End If

            Catch ex As Exception

            End Try
        End SyncLock
    End Sub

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

    ''' <summary>
    ''' Toggles pausing; the button's checked state always mirrors m_bPause.
    ''' </summary>
    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        If (m_bPause) Then
            m_bPause = False
            btnPause.Checked = False
        Else
            m_bPause = True
            btnPause.Checked = True
        End If
    End Sub

    Private Sub lvAll_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvAll.MouseDoubleClick
        Me.Cursor = Cursors.WaitCursor
        Try
            m_bClear = False

            If (lvAll.SelectedItems.Count > 0) Then
                ' Rows hold their raw frame bytes in Tag, set by AddHDLClogs.
                Dim b() As Byte = lvAll.SelectedItems(0).Tag
                If (b Is Nothing) Then
                    Return
                End If

                txtAscii.Text = ""
                txtHex.Text = ""

                For i As Integer = 0 To b.Length - 1
                    ' Pads single-digit hex to two characters, so byte 10 shows as "{0A}". Each
                    ' byte gets its own line in both boxes, and a zero byte shows as a space in
                    ' the ASCII box.
                    txtHex.Text += "{" + IIf(Hex(b(i)).Length < 2, "0" & Hex(b(i)), Hex(b(i))) + "}" + vbCrLf
                    If (b(i) = 0) Then
                        txtAscii.Text &= " "
                    Else
                        txtAscii.Text &= Chr(b(i))
                    End If
                    txtAscii.Text &= vbCrLf

                    ' DoEvents keeps the form responsive during long frames, while the title shows
                    ' the index of the byte being written.
                    Application.DoEvents()
                    Me.Text = "View HDLC(" + i.ToString + ")"
                Next
            End If
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Default
        Me.Text = "View HDLC"
    End Sub

    Private Sub btnSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAll.Click
        If (SaveFileDialog1.ShowDialog = DialogResult.OK) Then
            Me.Text = "View HDLC"

            Dim sPath As String
            Dim fs As IO.FileStream
            Dim bytes() As Byte

            Try
                sPath = SaveFileDialog1.FileName
                ' CreateNew throws if the file already exists, and the Catch reports that in a
                ' message box.
                fs = New IO.FileStream(sPath, IO.FileMode.CreateNew)
                ' The rows are taken first, so rows added or cleared while DoEvents runs do not
                ' shift the ones being saved.
                Dim rows() As ListViewItem = lvAll.Items.Cast(Of ListViewItem)().ToArray()

                ' A name ending in .BIN, in any case, gets each row's raw Tag bytes. Any other
                ' name gets the message column text, with rows written back to back and no
                ' separator, newest first as listed.
                If (sPath.ToUpper.EndsWith(".BIN")) Then
                    For i As Integer = 0 To rows.Length - 1
                        ' DoEvents lets new rows arrive during the save; they are not written,
                        ' because the rows array was taken beforehand.
                        Application.DoEvents()

                        bytes = rows(i).Tag

                        fs.Write(bytes, 0, bytes.Length)
                        fs.Flush()

                        Me.Text = "View HDLC(" + i.ToString + ")"
                    Next
                Else
                    For i As Integer = 0 To rows.Length - 1
                        Application.DoEvents()

                        bytes = System.Text.Encoding.ASCII.GetBytes(rows(i).SubItems(2).Text)

                        fs.Write(bytes, 0, bytes.Length)
                        fs.Flush()

                        Me.Text = "View HDLC(" + i.ToString + ")"
                    Next
                End If

                fs.Flush()
                fs.Close()


                MsgBox("Succeded!")
            Catch ex As Exception
                If fs IsNot Nothing Then fs.Close()
                MsgBox(ex.Message)
            End Try

            Me.Text = "View HDLC"
        End If

    End Sub

    Private Sub btnSaveBits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBits.Click
        If (SaveFileDialog1.ShowDialog = DialogResult.OK) Then
            Dim sbits As String
            Dim sPath As String
            Dim fs As IO.FileStream

            Try
                ' Takes the ASCII box as filled by the last double-click, one character per line.
                sbits = txtAscii.Text

                sPath = SaveFileDialog1.FileName
                fs = New IO.FileStream(sPath, IO.FileMode.CreateNew)

                ' Characters outside ASCII, such as those Chr produced for bytes above 127, are
                ' written as '?'.
                Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(sbits)
                fs.Write(bytes, 0, bytes.Length)
                fs.Close()

                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnSaveBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBin.Click
        If (SaveFileDialog1.ShowDialog = DialogResult.OK) Then
            Dim sPath As String
            Dim fs As IO.FileStream

            Try
                sPath = SaveFileDialog1.FileName
                fs = New IO.FileStream(sPath, IO.FileMode.CreateNew)
                fs.Close()

                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnSaveHex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveHex.Click
        If (SaveFileDialog1.ShowDialog = DialogResult.OK) Then
            Dim sbits As String
            Dim sPath As String
            Dim fs As IO.FileStream

            Try
                ' Saves the hex box as shown, one "{XX}" entry per line followed by CR LF.
                sbits = txtHex.Text

                sPath = SaveFileDialog1.FileName
                ' CreateNew throws if the file already exists, so an existing file is never
                ' overwritten.
                fs = New IO.FileStream(sPath, IO.FileMode.CreateNew)

                Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(sbits)
                fs.Write(bytes, 0, bytes.Length)
                fs.Close()

                MsgBox("Sucessfully Finished.")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
End Class
