''' <summary>
''' Decoding of the Special16 DC stream: frames of byte 255 followed by one mu-law byte per data
''' channel, each giving that channel's line level.
''' </summary>
Namespace DCSearchEngine

    Public Enum TCompileResult
        ''' <summary>Every frame of the buffer was decoded.</summary>
        brEnd
        ''' <summary>The buffer ended inside a frame, which was left for the next read.</summary>
        brCut
    End Enum

    Public Class CDC
        ''' <summary>
        ''' G.711 mu-law code to linear sample, divided by 16, so value * 16 + 32767 spans about
        ''' 0..65534.
        ''' </summary>
        Public Shared ReadOnly g_pMulawToLinearTable() As Short = BuildMulawTable()

        Private Shared Function BuildMulawTable() As Short()
            Dim table(255) As Short
            For code As Integer = 0 To 255
                Dim u As Integer = (Not code) And &HFF
                Dim magnitude As Integer = ((((u And &HF) << 3) + &H84) << ((u >> 4) And 7)) - &H84
                table(code) = CShort(If((u And &H80) <> 0, -magnitude, magnitude) \ 16)
            Next
            Return table
        End Function
    End Class

    ''' <summary>Splits DC frames of nChannelsCount channels into samples.</summary>
    Public Class CDC2
        Public nChannelsCount As Byte

        Public Sub initalize()
        End Sub

        ''' <summary>
        ''' Decodes the whole frames in the first nLength bytes: channel k of frame j goes to
        ''' samples(j * nChannelsCount + k). Returns where the last whole frame starts (0 when there
        ''' is none); nRes tells whether the buffer ended inside a frame.
        ''' </summary>
        Public Function CompileData255(ByVal data() As Byte, ByVal nLength As Integer, ByRef nRes As TCompileResult, ByVal samples() As Short) As Integer
            Dim n As Integer = nChannelsCount
            Dim nLast As Integer = 0
            Dim j As Integer = 0
            Dim i As Integer = 0
            nRes = TCompileResult.brEnd
            If n = 0 Then Return 0
            While i < nLength AndAlso (j + 1) * n <= samples.Length
                If data(i) <> 255 Then
                    i += 1
                    Continue While
                End If
                If i + n >= nLength Then
                    nRes = TCompileResult.brCut
                    Exit While
                End If
                For k As Integer = 0 To n - 1
                    samples(j * n + k) = data(i + 1 + k)
                Next
                nLast = i
                j += 1
                i += n + 1
            End While
            Return nLast
        End Function
    End Class
End Namespace

Public Class clsDCMgr
    Public Enum enmDCType
        mul8 = 1
        mul16 = 2
    End Enum
End Class
