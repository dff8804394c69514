' Stand-in data ports of the THW service: a PCM tone per channel, A-law on Special0, DC frames
' on Special16 and HDLC frames now and then.

''' <summary>One listening data port; each client gets the stream of its kind until it leaves.</summary>
Public Class DataPort
    Public Enum Kind
        Pcm
        Alaw
        DC
        Hdlc
    End Enum
    ''' <summary>mu-law DC levels: the line is higher on hook than off hook.</summary>
    Public Const OnHookLevel As Byte = &H98, OffHookLevel As Byte = &HE8
    Private Const ChunkSamples As Integer = 160
    Private ReadOnly m_card As CardState
    Private ReadOnly m_kind As Kind
    Private ReadOnly m_channel As Integer
    Private ReadOnly m_listener As TcpListener
    Private ReadOnly m_clients As New List(Of TcpClient)

    Public Sub New(ByVal card As CardState, ByVal port As Integer, ByVal portKind As Kind, ByVal channel As Integer)
        m_card = card
        m_kind = portKind
        m_channel = channel
        m_listener = New TcpListener(IPAddress.Loopback, port)
        m_listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        m_listener.Start()
        THWServer.StartThread(AddressOf Accept)
    End Sub

    Public Sub Close()
        m_listener.Stop()
        SyncLock m_clients
            For Each client As TcpClient In m_clients
                client.Close()
            Next
        End SyncLock
    End Sub

    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = m_listener.AcceptTcpClient()
                SyncLock m_clients
                    m_clients.Add(client)
                End SyncLock
                THWServer.StartThread(Sub() Stream(client))
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    ''' <summary>Sends 20 ms of data at a time at 8000 samples a second, HDLC a frame a second.</summary>
    Private Sub Stream(ByVal client As TcpClient)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Dim position As Long = 0
        Try
            Dim s As NetworkStream = client.GetStream()
            Do
                Dim chunk() As Byte = NextChunk(position)
                s.Write(chunk, 0, chunk.Length)
                Dim due As Long = If(m_kind = Kind.Hdlc, position * 1000, position * 1000 \ 8000)
                Thread.Sleep(CInt(Math.Max(0, due - clock.ElapsedMilliseconds)))
            Loop
        Catch ex As Exception
        End Try
        SyncLock m_clients
            m_clients.Remove(client)
        End SyncLock
        client.Close()
    End Sub

    ''' <summary>The data that follows position, which it advances.</summary>
    Public Function NextChunk(ByRef position As Long) As Byte()
        Dim n As Integer = m_card.Channels.Count
        Dim chunk As New List(Of Byte)
        If m_kind = Kind.Hdlc Then
            chunk.AddRange({&HFF, &H80})
            For k As Integer = 1 To n
                chunk.Add(CByte(k Or If(m_card.Channels(k - 1).OffHook, &H10, 0)))
                chunk.Add(CByte(position And &HFF))
            Next
            position += 1
            Return chunk.ToArray()
        End If
        For i As Long = position To position + ChunkSamples - 1
            Select Case m_kind
                Case Kind.Pcm
                    Dim sample As Short = CShort((14000 - 2500 * m_channel) * Math.Sin(2 * Math.PI * (20 + 40 * m_channel) * i / 8000))
                    chunk.AddRange(BitConverter.GetBytes(sample))
                Case Kind.Alaw
                    chunk.Add(ALaw(CInt(12000 * Math.Sin(2 * Math.PI * 50 * i / 8000))))
                Case Kind.DC
                    Dim k As Integer = CInt(i Mod (n + 1))
                    chunk.Add(If(k = 0, CByte(255), If(m_card.Channels(k - 1).OffHook, OffHookLevel, OnHookLevel)))
            End Select
        Next
        position += ChunkSamples
        Return chunk.ToArray()
    End Function

    ''' <summary>G.711 A-law code of a 16-bit sample.</summary>
    Private Shared Function ALaw(ByVal sample As Integer) As Byte
        Dim sign As Integer = If(sample >= 0, &H80, 0)
        Dim magnitude As Integer = Math.Min(Math.Abs(sample), 32767) >> 3
        Dim segment As Integer = 0
        While segment < 7 AndAlso magnitude >= (32 << segment)
            segment += 1
        End While
        Dim mantissa As Integer = If(segment = 0, magnitude >> 1, magnitude >> segment) And &HF
        Return CByte((sign Or (segment << 4) Or mantissa) Xor &H55)
    End Function
End Class
