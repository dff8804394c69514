' Stand-in for the sound device (DirectSound and its wrapper), which this machine lacks.
' No sound is made: the player keeps the bytes added in a ring buffer, iStart is the write
' position, and the play position advances with time at Frequency while the buffer plays.
Namespace Microsoft.DirectX.DirectSound
    Public Enum BufferPlayFlags
        [Default] = 0
        Looping = 1
    End Enum

    ''' <summary>A looping buffer whose play cursor moves Frequency samples a second.</summary>
    Public Class SecondaryBuffer
        Private ReadOnly m_lock As New Object
        Private ReadOnly m_clock As New Diagnostics.Stopwatch()
        Private m_base As Long
        Private m_frequency As Integer
        Friend ReadOnly Data() As Byte
        Friend ReadOnly BlockAlign As Integer

        Friend Sub New(ByVal size As Integer, ByVal frequency As Integer, ByVal blockAlign As Integer)
            Data = New Byte(size - 1) {}
            m_frequency = frequency
            Me.BlockAlign = blockAlign
        End Sub

        ''' <summary>Bytes played since m_base was last fixed.</summary>
        Private Function Played() As Long
            Return CLng(m_clock.Elapsed.TotalSeconds * m_frequency) * BlockAlign
        End Function
        Private Sub Rebase(ByVal position As Long)
            m_base = position
            If m_clock.IsRunning Then m_clock.Restart() Else m_clock.Reset()
        End Sub

        Public ReadOnly Property PlayPosition As Integer
            Get
                SyncLock m_lock
                    Return CInt((m_base + Played()) Mod Data.Length)
                End SyncLock
            End Get
        End Property
        Public Property Frequency As Integer
            Get
                Return m_frequency
            End Get
            Set(ByVal value As Integer)
                SyncLock m_lock
                    Rebase(m_base + Played())
                    m_frequency = value
                End SyncLock
            End Set
        End Property
        Public Sub SetCurrentPosition(ByVal position As Integer)
            SyncLock m_lock
                Rebase(position)
            End SyncLock
        End Sub
        Public Sub Play(ByVal priority As Integer, ByVal flags As BufferPlayFlags)
            SyncLock m_lock
                If Not m_clock.IsRunning Then m_clock.Start()
            End SyncLock
        End Sub
        Public Sub [Stop]()
            SyncLock m_lock
                Rebase(m_base + Played())
                m_clock.Stop()
            End SyncLock
        End Sub
    End Class
End Namespace

Namespace DirectXWrapper
    ''' <summary>Plays PCM blocks through one looping secondary buffer of 60 seconds.</summary>
    Public Class Player
        Public playbackBuffer As Microsoft.DirectX.DirectSound.SecondaryBuffer
        ''' <summary>Where the next block is written.</summary>
        Public iStart As Integer

        Public Sub New(ByVal bitsPerSample As Integer, ByVal channels As Integer, ByVal frequency As Integer, ByVal owner As IntPtr)
            Dim blockAlign As Integer = bitsPerSample \ 8 * channels
            playbackBuffer = New Microsoft.DirectX.DirectSound.SecondaryBuffer(frequency * blockAlign * 60, frequency, blockAlign)
        End Sub

        ''' <summary>Writes the block at iStart, wrapping at the ring's end; nCur gets the new write
        ''' position.</summary>
        Public Sub Add(ByVal b() As Byte, ByVal bPlay As Boolean, ByRef nCur As Integer)
            Dim ring() As Byte = playbackBuffer.Data
            For Each v As Byte In b
                ring(iStart) = v
                iStart = (iStart + 1) Mod ring.Length
            Next
            nCur = iStart
        End Sub
        Public Sub Play()
            playbackBuffer.Play(0, Microsoft.DirectX.DirectSound.BufferPlayFlags.Looping)
        End Sub
        Public Sub Pause()
            playbackBuffer.Stop()
        End Sub
    End Class
End Namespace
