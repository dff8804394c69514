' Plays queued audio byte chunks for one channel through a DirectSound-based Player on a
' background thread. StartPlay starts that thread, which finds the channel client in
' g_main.m_channels by port and waits for it to report buffered bytes. It then drains m_Q into the
' player under the client's m_iomutex and reduces the client's nRead. The ManualResetEvent m_evt
' gates the loop, m_bActive ends it, and StopPlay joins the thread.
Imports DirectXWrapper
Imports System.threading
Imports System.IO
Imports Microsoft.DirectX.DirectSound

Public Class clsOnlinePlay

    Public Const Per200Mil As Integer = 128
    Public m_Player As Player
    Private m_bActive As Boolean = True
    Public m_evt As ManualResetEvent = New ManualResetEvent(False)
    Private m_tr As Thread
    Public m_Q As Queue
    Public m_StartBuffer As ULong = 0
    Public m_bOn As Boolean = False
    Private bReset As Boolean = True
    Private m_client As clsChannelClient = Nothing
    Public m_nPort As Integer = -1
    Public Sub New(ByVal port As Integer, ByRef client As clsChannelClient)
        ' Failures are swallowed, so m_Player and m_Q may stay Nothing. Most later player calls
        ' sit in their own Try blocks.
        Try
            m_Player = New Player(16, 1, 7700, EnumMdl.g_main.Handle)
            m_Q = New Queue
            m_Q = Queue.Synchronized(m_Q)
            m_client = client
            m_nPort = port
        Catch ex As Exception

        End Try
    End Sub
    Dim m_file As FileStream
    Public Sub StartPlay()
        m_evt.Set()
        m_bOn = True
        m_bActive = True
        Try
            m_Player.playbackBuffer.SetCurrentPosition(1)
            m_Player.iStart = 0
            m_client.nRead = 0
        Catch ex As Exception

        End Try
        ' A new thread starts only when none exists or the last one has ended, for example after
        ' StopPlay or an early exit. Otherwise the running loop is kept and only the player
        ' restarts.
        If (m_tr Is Nothing OrElse m_tr.IsAlive = False) Then
            m_tr = New Thread(AddressOf tr_Play)
            m_tr.Start()
        Else
            m_Player.Play()
        End If

    End Sub
    Public Sub PausePlay()
        ' Only the buffer stops and m_evt stays set, so the loop still moves queued chunks to the
        ' player while paused.
        m_bOn = False
        Try
            m_Player.playbackBuffer.Stop()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub ResumePlay()
        m_evt.Set()
        m_bOn = True

        Try
            m_Player.playbackBuffer.Play(0, BufferPlayFlags.Looping)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub StopPlay()
        Try
            m_bActive = False
            m_evt.Set()
            m_bOn = False
            If Not m_tr Is Nothing Then
                ' Join blocks the caller until the loop sees m_bActive false. During the startup
                ' polling this can take up to a second.
                m_tr.Join()
            End If

            m_Player.Pause()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub tr_Play()
        ' Play as a client and play them
        m_StartBuffer = 1600
        Threading.Thread.Sleep(2000)
        Dim nCur As Integer = 0
        ' VB sizes arrays by upper bound, so this holds 801 bytes. That length is both the
        ' bCleared threshold and the filler added after an error.
        Dim bEmpty As Byte() = New Byte(800) {}

        ' Channels are keyed by port as text. With no entry the thread ends at once, and a later
        ' StartPlay starts a fresh one.
        If Not EnumMdl.g_main.m_channels.Contains(m_nPort.ToString) Then
            Exit Sub
        End If
        m_client = EnumMdl.g_main.m_channels.Item(m_nPort.ToString)
        While m_client.nRead = 0
            m_client = EnumMdl.g_main.m_channels.Item(m_nPort.ToString)
            If (m_bActive = False) Then Exit Sub
            Threading.Thread.Sleep(1000)
        End While
        m_Player.Play()
        m_Player.iStart = 0
        Dim bCleared As Boolean = False
        While (m_bActive)
            Try
                ' With nothing queued, WaitOne blocks until StartPlay, ResumePlay or StopPlay sets
                ' the event. A stop that came before the Reset is seen here instead.
                If m_Q.Count = 0 Then
                    m_evt.Reset()
                End If
                If Not m_bActive Then Exit While

                m_evt.WaitOne()
                ' nRead is shared with the client, so it is read and reduced only while holding
                ' the client's m_iomutex.
                m_client.m_iomutex.WaitOne()
                ' Playback first needs more than 24000 buffered bytes; after that, bCleared
                ' bypasses the threshold and any nRead above zero keeps draining. For example,
                ' nRead 30000 passes and sets bCleared, since 30000 > 801.
                If bCleared OrElse m_client.nRead > 24000 Then
                    If Not bCleared Then
                        bCleared = m_client.nRead > bEmpty.Length
                    End If
                    If m_client.nRead > 0 Then
                        ' Empty chunks are skipped without touching nRead. Others reduce nRead by
                        ' their length, clamped at zero: nRead 1000 less a 1200-byte chunk gives
                        ' 0.
                        While m_Q.Count > 0
                            Dim b As Byte() = m_Q.Dequeue
                            If b.Length = 0 Then

                            Else
                                Try
                                    m_Player.Add(b, True, nCur)
                                Catch ex As Exception

                                End Try

                                m_client.nRead -= b.Length
                                If m_client.nRead < 0 Then m_client.nRead = 0
                            End If
                        End While
                    Else
                        ' With no bytes left, the buffer stops and the 24000-byte threshold
                        ' returns. The Reset makes the loop block until a caller sets m_evt.
                        bCleared = False
                        Array.Clear(bEmpty, 0, bEmpty.Length)
                        m_Player.playbackBuffer.Stop()
                        Threading.Thread.Sleep(100)
                        m_evt.Reset()
                    End If
                Else
                    bCleared = False
                    Array.Clear(bEmpty, 0, bEmpty.Length)
                    m_Player.playbackBuffer.Stop()
                    Threading.Thread.Sleep(100)
                    m_evt.Reset()
                End If
            Catch ex As Exception
                ' After an error, a zeroed 801-byte block goes to the player and the loop again
                ' waits for m_evt.
                bCleared = False
                Array.Clear(bEmpty, 0, bEmpty.Length)
                Try
                    m_Player.Add(bEmpty, False, nCur)
                Catch
                End Try
                m_evt.Reset()
            Finally
                Try
                    ' ReleaseMutex throws when this thread does not own the mutex, as on the exit
                    ' before WaitOne, and that exception is ignored here.
                    m_client.m_iomutex.ReleaseMutex()
                Catch ex As Exception
                End Try
            End Try
        End While
    End Sub
End Class
