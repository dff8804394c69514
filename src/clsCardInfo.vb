''' <summary>
''' Per-card settings held as public fields: loopback and watchdog flags, plus mode and port
''' strings.
''' </summary>
Public Class clsCardInfo
    Public m_bFPGALoopBack As Boolean
    Public m_bWatchDogtimerState As Boolean
    Public m_ReadWriteMode As String
    Public m_HDLCport As String
End Class
