' Connects over TCP to one server and port, reads the incoming byte stream on a background thread,
' and turns it into samples that are drawn on shared signal and DC forms, queued for playback, or
' posted to the main form as HDLC log entries. The EnableConnection setter starts or stops
' tr_Connect, which calls Connect repeatedly and waits about two seconds between attempts until
' m_bStop is set. Connect picks one reader loop from m_bPCM, m_b16 and m_nType. Each reader holds
' m_iomutex around its read and shares m_Count, m_ar, dataS and m_arS with the drawing methods,
' which lock the target form's own mutex.
Imports System.Net.Sockets
Imports System.Text

Public Class clsChannelClient
    Public port As Integer = 2001
    Private m_trConnect As Threading.Thread
    Private m_trMsg As Threading.Thread
    Private m_bStop As Boolean = False
    Private m_client As TcpClient
    Private m_sMsg As String = ""
    ''' <summary>
    ''' Raw receive buffer for Alaw and ch16 and the source of ShowAlawSignal; Connect replaces it
    ''' with a fresh 1025-byte array on every connection.
    ''' </summary>
    Private m_ar() As Byte
    ''' <summary>
    ''' Decoded samples: pcm and pcm2 fill all 1024 from byte pairs of dataS, ch16 fills them
    ''' through the decoder, and ShowSignal and ShowDC read them.
    ''' </summary>
    Public m_arS(1023) As Short
    ''' <summary>
    ''' 2048-byte ring for pcm and pcm2, and a plain read buffer for HDLC; the whole ring is
    ''' reconverted after every read, so m_arS(k) always comes from bytes 2k and 2k+1.
    ''' </summary>
    Private dataS(2047) As Byte
    ''' <summary>
    ''' Held around each read; the setter closes it when stopping, and tr_Connect makes a new one
    ''' when it finds the handle closed.
    ''' </summary>
    Public m_iomutex As Threading.Mutex
    Private bytes As Integer
    ''' <summary>
    ''' Running byte total, added to by pcm and by CheckOnlinePlay.
    ''' </summary>
    Public nRead As Integer = 0
    ''' <summary>
    ''' Write offset into the current receive buffer in the readers, reset to 0 by Connect; HDLC
    ''' uses it as a running byte total instead.
    ''' </summary>
    Private m_Count As Integer = 0
    Private m_data() As Byte = {0}
    Private m_o As New Object
    Private m_nStart As Integer = 0
    Private m_evt As New Threading.ManualResetEvent(False)
    ''' <summary>
    ''' Read only by ShowAlawSignal2, which plots it from offset nRet onward.
    ''' </summary>
    Private bRem(4096) As Byte
    Private m_LogMgr As clsLogMgr

    Public m_sServer As String = ""
    Public m_sCard As String = ""
    Public m_sChannel As String = ""
    Public m_DCType As Int32 = clsDCMgr.enmDCType.mul16

    Public m_nch As Int16 = 0
    Public m_b16 As Boolean = False
    Public m_bPCM As Boolean = False
    Public m_bFixed As Boolean = False
    Public m_bShow As Boolean = False
    Public m_bOnlinePlay As Boolean = False
    Public m_node As TreeNode = Nothing
    Public m_nType As Integer = 0
    Public m_color As Color = Color.Black
    ''' <summary>
    ''' Signal-form Graphics last drawn to; the drawing methods skip work while the form still hands
    ''' out this same object, so each trace is drawn once per Graphics.
    ''' </summary>
    Private m_g As Drawing.Graphics = Nothing

    Public m_bShowDC As Boolean = False
    Public unrecd As Boolean = False
    ''' <summary>
    ''' Same role as m_g, for the DC form and ShowDC.
    ''' </summary>
    Private m_gDC As Graphics = Nothing

    ''' <summary>
    ''' Channels whose traces ShowDC draws from m_arS, each using its own m_nch and m_color.
    ''' </summary>
    Public m_pureChannels As New clsChannelClientsMgr
    ''' <summary>
    ''' ch16 makes this pen dashed; ShowDC uses it for each channel's hook-level line.
    ''' </summary>
    Dim dash As New Pen(Color.Black)
    ''' <summary>
    ''' Reads raw 16-bit PCM into dataS at m_Count and, after each read, converts the whole
    ''' 2048-byte ring to 1024 samples with BitConverter.ToInt16 in machine byte order. Ends when a
    ''' read returns 0 bytes or anything throws.
    ''' </summary>
    Public Sub pcm(ByRef stream As NetworkStream)
        Dim i As Integer = 0, m As Integer = 0
        While True
            Try
                If m_iomutex.WaitOne() Then
                    If m_Count < 2048 Then
                        m = 2048 - m_Count
                        ' m is the room left before the end of dataS; subtracting m Mod 2 keeps
                        ' the request even, e.g. m_Count 1001 gives m 1047 and a request of 1046
                        ' bytes.
                        bytes = stream.Read(dataS, m_Count, m - (m Mod 2))
                        nRead += bytes

                        For i = 0 To dataS.Length - 2 Step 2
                            ' i is always even, so the division gives a whole index 0 to 1023.
                            m_arS(i / 2) = BitConverter.ToInt16(dataS, i)
                        Next

                        If m_bShow = True Then ShowSignal()

                        ' Wraps the write position before fewer than two bytes are left. m_Count is
                        ' set to -bytes so the m_Count += bytes below leaves it at 0. For example,
                        ' 2000 + 48 gives -48, then 0.
                        If bytes + m_Count > 2046 Then m_Count = 0 - bytes
                    Else
                        For i = 0 To dataS.Length - 2 Step 2
                            m_arS(i / 2) = BitConverter.ToInt16(dataS, i)
                        Next
                    End If

                    ' A zero-byte read means the server closed the stream, so the loop ends and
                    ' Connect closes the client.
                    If bytes = 0 Then Exit While
                    m_Count += bytes

                End If
            Catch ex As Exception
                Exit While
            Finally
                m_iomutex.ReleaseMutex()
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Same ring as pcm, but each read goes into the scratch array db, at most 126 bytes, and is
    ''' copied into dataS at m_Count before reconversion. Failures while waiting on or releasing the
    ''' mutex are swallowed; only a failed read or a zero-byte read ends the loop.
    ''' </summary>
    Public Sub pcm2(ByRef stream As NetworkStream)
        Dim bWaitR As Boolean = False
        Dim i As Integer
        Dim db(2049) As Byte

        While True
            Try

                Try
                    bWaitR = m_iomutex.WaitOne
                Catch ex As Exception
                End Try

                If bWaitR = True Then
                    If m_Count < 2048 Then

                        ' Wraps to the start when fewer than two bytes of room remain, e.g.
                        ' m_Count 2046 leaves 1 and restarts at 0.
                        If 2047 - m_Count < 2 Then
                            m_Count = 0
                        End If

                        Try
                            ' The request is capped by the room left in dataS and by 126, so the
                            ' copy below stays inside dataS, e.g. m_Count 2000 gives min(48, 126)
                            ' = 48.
                            bytes = stream.Read(db, 0, Math.Min(dataS.Length - m_Count, 126))
                        Catch ex As Exception
                            Exit While
                        End Try
                        Array.ConstrainedCopy(db, 0, dataS, m_Count, bytes)

                        For i = 0 To dataS.Length - 2 Step 2
                            m_arS(i / 2) = BitConverter.ToInt16(dataS, i)
                        Next
                        If m_bShow = True Then ShowSignal()
                        ' As in pcm, m_Count becomes -bytes so the addition further down leaves it
                        ' at 0; the threshold here is 2047.
                        If bytes + m_Count > 2047 Then m_Count = 0 - bytes
                    Else
                        For i = 0 To dataS.Length - 2 Step 2
                            m_arS(i / 2) = BitConverter.ToInt16(dataS, i)
                        Next

                    End If


                    ' Passes only the freshly read bytes in db, not the ring, to the playback
                    ' queue.
                    CheckOnlinePlay(db, bytes)

                    If bytes = 0 Then Exit While
                    m_Count += bytes

                End If
            Catch ex As Exception
            Finally
                Try
                    m_iomutex.ReleaseMutex()
                Catch ex As Exception
                End Try
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Plots m_arS with y = H/2 - 2 - s*(H-2)/65534, one sample per pixel column, so 0 sits near
    ''' the middle; with H = 202, s = 0 gives 99, 32767 gives -1 and -32767 gives 199.
    ''' </summary>
    Public Sub ShowSignal()
        ' Waits at most 100 ms for the form's mutex and draws nothing if the wait timed out, as
        ' the form may be swapping its bitmap.
        Dim bLocked As Boolean = g_main.m_frmSignal.m_mutex.WaitOne(100, True)
        If Not bLocked Then Return
        Try
            ' Nothing is redrawn while the form still has the Graphics this client last drew on.
            If m_g Is g_main.m_frmSignal.m_g Then

            Else
                Dim sigPen As New Pen(m_color)
                Dim y1, y2 As Integer
                Dim H As Integer = g_main.m_frmSignal.m_bitmap.Height
                Try
                    y1 = H / 2 - 2 - m_arS(0) * (H - 2) / 65534
                    For i = 1 To g_main.m_frmSignal.m_bitmap.Width - 1
                        y2 = H / 2 - 2 - m_arS(i) * (H - 2) / 65534
                        g_main.m_frmSignal.m_g.DrawLine(sigPen, i - 1, y1, i, y2)
                        y1 = y2
                    Next
                Catch ex As Exception

                End Try
                m_g = g_main.m_frmSignal.m_g
            End If
        Catch
        End Try
        If bLocked Then g_main.m_frmSignal.m_mutex.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' Copies the first ilength bytes into a new array, so the queued chunk does not change when
    ''' the caller's buffer is reused by the next read, then signals the player's event so it
    ''' dequeues. Does nothing unless a player exists and m_bOnlinePlay is set.
    ''' </summary>
    Public Sub CheckOnlinePlay(ByRef b() As Byte, ByVal ilength As Integer)
        If g_main.m_play Is Nothing Then Return

        If m_bOnlinePlay = False Then Return

        Dim btemp(ilength - 1) As Byte

        System.Array.ConstrainedCopy(b, 0, btemp, 0, ilength)
        g_main.m_play.m_Q.Enqueue(btemp)
        nRead += ilength
        g_main.m_play.m_evt.Set()
    End Sub

#Region "Alaw"
    ''' <summary>
    ''' Plots bytes of m_ar from nRet with y = H - 2 - v*(H-2)/255, so 0 lies at the bottom and 255
    ''' at the top, e.g. H = 257 maps 0 to 255 and 255 to 0. Up to three leading 255 bytes are
    ''' skipped; with b16 up to three more are skipped at each column, shifting every later column.
    ''' </summary>
    Private Sub ShowAlawSignal(ByVal nRet As Integer, ByVal b16 As Boolean)
        Try
            If nRet < 0 Then nRet = 0

            ' Waits on the form's mutex with no timeout, unlike ShowSignal.
            g_main.m_frmSignal.m_mutex.WaitOne()
            If m_g Is g_main.m_frmSignal.m_g Then
            Else
                Dim sigPen As New Pen(m_color)
                Dim y1, y2 As Integer
                Dim H As Integer = g_main.m_frmSignal.m_bitmap.Height
                Try
                    If m_ar(nRet) = 255 Then nRet += 1
                    If m_ar(nRet) = 255 Then nRet += 1
                    If m_ar(nRet) = 255 Then nRet += 1


                    y1 = H - 2 - m_ar(nRet) * (H - 2) / 255
                    For i = 1 To g_main.m_frmSignal.m_bitmap.Width - 1
                        If b16 Then
                            If m_ar(i + nRet) = 255 Then
                                nRet += 1
                            End If
                            If m_ar(i + nRet) = 255 Then
                                nRet += 1
                            End If
                            If m_ar(i + nRet) = 255 Then
                                nRet += 1
                            End If
                        End If

                        y2 = H - 2 - m_ar(i + nRet) * (H - 2) / 255
                        g_main.m_frmSignal.m_g.DrawLine(sigPen, i - 1, y1, i, y2)
                        y1 = y2

                    Next
                Catch ex As Exception

                End Try

                m_g = g_main.m_frmSignal.m_g
            End If
            g_main.m_frmSignal.m_mutex.ReleaseMutex()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same 0 to 255 scale as ShowAlawSignal, drawn from bRem with no skipping of 255 bytes.
    ''' </summary>
    Private Sub ShowAlawSignal2(ByVal nRet As Integer)
        Try
            If nRet < 0 Then nRet = 0

            g_main.m_frmSignal.m_mutex.WaitOne()
            If m_g Is g_main.m_frmSignal.m_g Then
            Else
                Dim sigPen As New Pen(m_color)
                Dim y1, y2 As Integer
                Dim H As Integer = g_main.m_frmSignal.m_bitmap.Height
                Try
                    y1 = H - 2 - bRem(nRet) * (H - 2) / 255
                    For i = 1 To g_main.m_frmSignal.m_bitmap.Width - 1
                        y2 = H - 2 - bRem(i + nRet) * (H - 2) / 255
                        g_main.m_frmSignal.m_g.DrawLine(sigPen, i - 1, y1, i, y2)
                        y1 = y2

                    Next
                Catch ex As Exception

                End Try
                m_g = g_main.m_frmSignal.m_g
            End If
            g_main.m_frmSignal.m_mutex.ReleaseMutex()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The first point comes from the constant 1 on the half-height scale. Even columns then plot
    ''' the index i\2+1 itself and odd columns plot m_arS(i\2+1), both on the 0 to 255 scale,
    ''' stopping once that index passes 126.
    ''' </summary>
    Private Sub Show16Signal()
        Try
            g_main.m_frmSignal.m_mutex.WaitOne()
            If m_g Is g_main.m_frmSignal.m_g Then
            Else
                Dim sigPen As New Pen(m_color)
                Dim y1, y2 As Integer
                Dim H As Integer = g_main.m_frmSignal.m_bitmap.Height
                Try
                    y1 = H / 2 - 2 - 1 * (H - 2) / 65534
                    For i = 1 To g_main.m_frmSignal.m_bitmap.Width - 1
                        If i \ 2 + 1 > 126 Then Exit For
                        If i Mod 2 = 0 Then
                            y2 = H - 2 - (i \ 2 + 1) * (H - 2) / 255
                        Else
                            y2 = H - 2 - m_arS(i \ 2 + 1) * (H - 2) / 255
                        End If
                        g_main.m_frmSignal.m_g.DrawLine(sigPen, i - 1, y1, i, y2)
                        y1 = y2

                    Next
                Catch ex As Exception

                End Try

                m_g = g_main.m_frmSignal.m_g
            End If
            g_main.m_frmSignal.m_mutex.ReleaseMutex()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only the mul16 case reads anything; mul8 and any other type return at once. Each pass reads
    ''' up to 1023 bytes into m_ar, clears m_arS, decodes m_ar into it with a CDC2 decoder sized to
    ''' m_nch, then draws the DC view and the raw trace as the flags ask.
    ''' </summary>
    Public Sub ch16(ByRef stream As NetworkStream)


        dash.DashStyle = Drawing2D.DashStyle.Dash

        Select Case m_DCType
            Case clsDCMgr.enmDCType.mul8
            Case clsDCMgr.enmDCType.mul16
                Dim dcPCM As New DCSearchEngine.CDC2
                dcPCM.nChannelsCount = CType(m_nch, Byte)
                Dim nRes As DCSearchEngine.TCompileResult
                nRes = DCSearchEngine.TCompileResult.brEnd
                dcPCM.initalize()
                Dim nlast As Integer = 0
                While True
                    Try
                        Dim bWait As Boolean = m_iomutex.WaitOne
                        ' Sleeps 50 ms while holding m_iomutex on every pass, so anything else
                        ' waiting on that mutex waits at least that long.
                        Threading.Thread.Sleep(50)
                        If bWait Then
                            If m_Count < 1023 Then
                                bytes = stream.Read(m_ar, m_Count, 1023 - m_Count)
                            Else
                                ' Once the buffer holds 1023 bytes, writing restarts at offset 0
                                ' with a 1023-byte request.
                                m_Count = 0
                                bytes = stream.Read(m_ar, m_Count, 1023)

                            End If
                        End If
                        If bytes = 0 Then
                            ' The loop sits inside the Case, so Exit Select also leaves the While
                            ' and ends ch16.
                            Exit Select
                        End If
                        m_Count += bytes

                        Array.Clear(m_arS, 0, m_arS.Length)
                        ' m_nch is public and may change while reading; the decoder is
                        ' reinitialised whenever its channel count no longer matches.
                        If dcPCM.nChannelsCount <> m_nch Then
                            dcPCM.nChannelsCount = CType(m_nch, Byte)
                            dcPCM.initalize()
                        End If

                        ' The offset the decoder returns becomes the start of the raw trace drawn
                        ' below.
                        If m_nch < 28 Then nlast = dcPCM.CompileData255(m_ar, m_ar.Length, nRes, m_arS)

                        If m_bShowDC = True Then ShowDC()

                        If m_bShow = True Then
                            ShowAlawSignal(nlast, True)
                        End If
                    Catch ex As Exception
                        Exit Select
                    Finally
                        m_iomutex.ReleaseMutex()
                    End Try
                End While

            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' FindIndex predicate. Alaw uses it to start the trace at the first byte equal to 46, or at 0
    ''' if none is found.
    ''' </summary>
    Private Shared Function Find46(ByVal bItem As Byte) As Boolean
        Return bItem = 46
    End Function


    ''' <summary>
    ''' Reads into m_ar and, when the trace is shown, starts drawing at the first byte equal to 46.
    ''' Ends on a zero-byte read or any exception.
    ''' </summary>
    Public Sub Alaw(ByRef stream As NetworkStream)
        Dim nRet As Integer = 0
        While True
            Try
                If m_iomutex.WaitOne() Then
                    If m_Count < 1023 Then
                        bytes = stream.Read(m_ar, m_Count, 1023 - m_Count)
                    Else
                        ' Fills the tail from m_Count, then sets m_Count to 0 so the addition
                        ' below leaves it at the count just read, e.g. m_Count 1023 and one byte
                        ' read gives 1.
                        bytes = stream.Read(m_ar, m_Count, 1024 - m_Count)
                        m_Count = 0
                    End If

                    If bytes = 0 Then Exit While


                    If m_bShow = True Then
                        nRet = Array.FindIndex(Of Byte)(m_ar, AddressOf Find46)
                        ' FindIndex returns -1 when no byte matches, which becomes 0 here.
                        ShowAlawSignal(IIf(nRet >= 0, nRet, 0), False)
                    End If

                    m_Count += bytes
                End If
            Catch ex As Exception
                Exit While
            Finally
                m_iomutex.ReleaseMutex()
            End Try
        End While


    End Sub

    ''' <summary>
    ''' Reads up to 2047 bytes into dataS from offset 0 each time, decodes them with the system
    ''' default encoding, and posts the text, a raw copy, the server and the port to the main form
    ''' with BeginInvoke, so the log is updated on the form's thread.
    ''' </summary>
    Public Sub HDLC(ByRef stream As NetworkStream)
        Dim sData As String = ""
        While True
            Try
                If m_iomutex.WaitOne() Then
                    bytes = stream.Read(dataS, 0, dataS.Length - 1)

                    If bytes = 0 Then Exit While


                    ' VB sizes by upper bound, so rb holds bytes + 1 elements and its last one
                    ' stays 0.
                    Dim rb(bytes) As Byte
                    sData = Encoding.Default.GetString(dataS, 0, bytes)
                    Array.ConstrainedCopy(dataS, 0, rb, 0, bytes)

                    g_main.BeginInvoke(g_main._dlgHDLCAddlog, m_sServer, sData, rb, port)

                    m_Count += bytes
                End If
            Catch ex As Exception
                Exit While
            Finally
                m_iomutex.ReleaseMutex()
            End Try
        End While


    End Sub

#End Region
    ''' <summary>
    ''' Opens the TcpClient and blocks inside one reader loop until it returns, then closes the
    ''' client. Argument-null and socket exceptions are written to the console; any other exception
    ''' passes up to tr_Connect, which reports the Unknown state.
    ''' </summary>
    Public Sub Connect()
        Try

            m_client = New TcpClient(m_sServer, port)
            Dim data(1024) As Byte

            Dim stream As NetworkStream = m_client.GetStream()

            m_Count = 0
            ' A new buffer each connection means a reader never starts from the previous
            ' connection's bytes.
            m_ar = data

            If m_bPCM = True Then
                pcm2(stream)
            Else
                If m_b16 = False Then
                    If m_nType = 1 Then
                        HDLC(stream)
                    Else
                        Alaw(stream)
                    End If
                Else
                    ch16(stream)
                End If
            End If
            Try
                m_client.Close()
            Catch ex As Exception

            End Try

        Catch e As ArgumentNullException
            Console.WriteLine("ArgumentNullException: {0}", e)

        Catch e As SocketException
            Console.WriteLine("SocketException: {0}", e)
        Finally
            If m_client IsNot Nothing Then m_client.Close()
        End Try

    End Sub

#Region "Connect Thread"
    ''' <summary>
    ''' Loops until m_bStop: recreates the mutex if a stop closed it, connects, reports DisConnected
    ''' when the reader returns or Unknown when it throws, then reports Connecting and waits 41 × 50
    ''' ms, about two seconds, checking m_bStop every 50 ms.
    ''' </summary>
    Private Sub tr_Connect()
        While m_bStop = False
            m_LogMgr.Addlog("Location : tr_Connect", enmLogState.high)
            Try
                If m_iomutex.SafeWaitHandle.IsClosed Then
                    m_iomutex = New Threading.Mutex(False)
                End If

                Connect()
                m_Count += 1

                If m_bStop = True Then Exit While
                g_main.BeginInvoke(g_main._dlgConnectionStateChanged, Me.m_sServer, enmConnectionState.DisConnected, enmServiceType.THWChannels)
            Catch ex As Exception

                Try
                    g_main.BeginInvoke(g_main._dlgConnectionStateChanged, Me.m_sServer, enmConnectionState.Unknown, enmServiceType.THWChannels)
                    m_LogMgr.Addlog(ex.Message & " in connecting to THW", enmLogState.high)
                Catch
                End Try

            End Try
            Try
                g_main.BeginInvoke(g_main._dlgConnectionStateChanged, Me.m_sServer, enmConnectionState.Connecting, enmServiceType.THWChannels)
                For i = 0 To 40
                    If m_bStop = True Then Exit Sub
                    Threading.Thread.Sleep(50)
                Next

            Catch ex As Exception

                m_LogMgr.Addlog(ex.Message & " in connecting to com client WAITING", enmLogState.high)
            End Try
        End While


    End Sub
#End Region

#Region "HDLC Read Thread"

    ''' <summary>
    ''' Default property indexed by the mode; Get reports whether the connection thread is alive.
    ''' Setting True stores the mode and starts the thread; a Thread that has run cannot be started
    ''' again, so Start throws and a new thread replaces it. Setting False does nothing while the
    ''' trace or online play is on.
    ''' </summary>
    Default Public Property EnableConnection(ByVal bPCM As Boolean, Optional ByVal nType As Integer = 0) As Boolean
        Get
            Return m_trConnect.IsAlive
        End Get
        Set(ByVal bEnable As Boolean)
            If bEnable = True Then
                m_nStart = 0
                m_bStop = False
                m_bPCM = bPCM
                m_nType = nType
                If m_trConnect.IsAlive = False Then
                    Try
                        m_trConnect.Start()
                    Catch ex As Exception
                        m_trConnect = New Threading.Thread(AddressOf tr_Connect)
                        Try
                            m_trConnect.Start()
                        Catch ex1 As Exception
                            m_LogMgr.Addlog(ex1.Message & " in restarting com client thread", enmLogState.high)
                        End Try
                    End Try
                End If
            ElseIf m_bShow = True Or m_bOnlinePlay = True Then
            Else
                m_bStop = True
                Try
                    ' Closing the client makes a blocked Read fail, so the reader loop and then
                    ' tr_Connect can finish before the join below.
                    m_client.Close()
                    m_Count = 0
                Catch ex As Exception
                End Try
                Try
                    m_iomutex.Close()
                Catch ex As Exception

                End Try

                If m_trConnect.IsAlive Then
                    ' Waits at most one second for the thread to exit.
                    m_trConnect.Join(1000)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The connection thread is created here but only starts through EnableConnection; m_ar stays
    ''' Nothing until Connect assigns it.
    ''' </summary>
    Sub New(ByVal nPort As Integer, ByRef lg As clsLogMgr, ByVal sServer As String, ByVal b16 As Boolean, ByVal Card As String, ByVal Channel As String, ByVal nChannel As Int32)
        port = nPort
        m_ar = Nothing
        m_trConnect = New Threading.Thread(AddressOf tr_Connect)
        m_trConnect.Priority = Threading.ThreadPriority.Lowest
        m_LogMgr = lg
        m_sServer = sServer

        ' Each client has a mutex of its own, so a blocked read of one client does not hold up
        ' another on the same port.
        m_iomutex = New Threading.Mutex(False)

        m_b16 = b16
        m_sCard = Card
        m_sChannel = Channel
        m_nch = CType(nChannel, Int16)


    End Sub

    ''' <summary>
    ''' For each channel in m_pureChannels, walks m_arS from index m_nch - 1 in steps of the
    ''' client's m_nch, e.g. with 4 channels, channel 2 reads m_arS(1), m_arS(5), m_arS(9). Each
    ''' value goes through CDC.g_pMulawToLinearTable, is multiplied by 16 and offset by 32767, and
    ''' is drawn as a step trace with a column every tenth of the width.
    ''' </summary>
    Public Sub ShowDC()
        Try
            g_main.m_frmDC.m_mutex.WaitOne()
            If m_gDC Is g_main.m_frmDC.m_g Then

            Else

                Dim y1, y2 As Integer
                Dim nstep As Int32
                Dim nSample As Int32 = 0
                Dim nValue As Int32 = 0
                Dim p As New Pen(m_color)
                Dim H As Int32 = g_main.m_frmDC.m_bitmap.Height - 30
                Try
                    nstep = g_main.m_frmDC.m_bitmap.Width / (10)
                    Dim vf As Integer

                    For i = 0 To m_pureChannels.Count - 1
                        p.Color = m_pureChannels.Item(i).m_color
                        nSample = m_pureChannels.Item(i).m_nch - 1
                        nValue = DCSearchEngine.CDC.g_pMulawToLinearTable(m_arS(nSample)) * 16 + 32767
                        ' Math.Min keeps the point at or above H - 2, the bottom row, where H is
                        ' the bitmap height less 30.
                        y1 = Math.Min(H - 2 - nValue * (H - 2) / 65534, H - 2)
                        nSample += m_nch
                        vf = nstep
                        For j = nstep To g_main.m_frmDC.m_bitmap.Width - 1 Step nstep
                            ' Zero samples are skipped, so the trace holds its previous level
                            ' across them.
                            If m_arS(nSample) <> 0 Then
                                nValue = DCSearchEngine.CDC.g_pMulawToLinearTable(m_arS(nSample))
                                nValue *= 16
                                nValue += 32767
                                y2 = Math.Min(H - 2 - nValue * (H - 2) / 65534, H - 2)
                                ' A drop of more than 200 pixels gets no vertical connector: y1 is
                                ' moved to y2 first.
                                If y2 - y1 > 200 Then
                                    y1 = y2
                                End If

                                g_main.m_frmDC.m_g.DrawLine(p, vf - nstep, y1, vf - nstep, y2)


                                g_main.m_frmDC.m_g.DrawLine(p, vf - nstep, y2, vf, y2)
                                y1 = y2
                            End If
                            vf += nstep
                            nSample += m_nch
                        Next
                        g_main.m_frmDC.m_g.DrawLine(p, vf - nstep, y1, vf, y2)
                        ' Hook level of the channel's node, converted to a row, for the dashed
                        ' reference line drawn next.
                        y1 = frmDC.ComputePCMPoint(CType(CType(m_pureChannels.Item(i).m_node.Tag, clsChannelInfo).m_nHookLevel, Int16), H, False)

                        dash.Color = m_pureChannels.Item(i).m_color
                        g_main.m_frmDC.m_g.DrawLine(dash, 0, y1, g_main.m_frmDC.m_bitmap.Width, y1)
                    Next
                Catch ex As Exception
                    m_LogMgr.Addlog(ex.Message & " in Show DC (inner)", enmLogState.high)
                End Try

                m_gDC = g_main.m_frmDC.m_g
            End If
            g_main.m_frmDC.m_mutex.ReleaseMutex()
        Catch ex As Exception
            m_LogMgr.Addlog(ex.Message & " in Show DC (Outer)", enmLogState.high)
        End Try
    End Sub

    ''' <summary>
    ''' Builds
    ''' StartupPath\DC\&lt;year&gt;&lt;month&gt;&lt;day&gt;\&lt;hour&gt;&lt;minute&gt;&lt;second&gt;.DC,
    ''' creating both folders when missing; for example 14:05:09 gives the file name 140509.DC. Any
    ''' failure returns an empty string, which callers must check for.
    ''' </summary>
    Public Function GetDCPath() As String
        Try
            If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\DC") = False Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\DC")
            End If

            Dim sDir As String = Now.Year & Now.Month.ToString("00") & Now.Day.ToString("00")

            If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\DC\" & sDir) = False Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\DC\" & sDir)
            End If

            Dim sFile As String = Now.Hour.ToString("00") & Now.Minute.ToString("00") & Now.Second.ToString("00")

            Return Application.StartupPath & "\DC\" & sDir & "\" & sFile & ".DC"

        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region
End Class
