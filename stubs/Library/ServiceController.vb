' Stand-in for the Windows service control manager (System.ServiceProcess), which this machine
' lacks. It keeps each service's status, by name and machine, for the running program and shared
' by all its controllers: a service starts Stopped, Start makes it Running, Stop makes it Stopped.
Namespace System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped = 1
        Running = 4
    End Enum

    Public Class ServiceController
        Private Shared ReadOnly s_status As New Dictionary(Of String, ServiceControllerStatus)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_key As String

        Public Sub New(ByVal name As String, ByVal machineName As String)
            m_key = machineName & "\" & name
        End Sub

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                SyncLock s_status
                    Dim value As ServiceControllerStatus
                    Return If(s_status.TryGetValue(m_key, value), value, ServiceControllerStatus.Stopped)
                End SyncLock
            End Get
        End Property

        Public Sub Start()
            SetStatus(ServiceControllerStatus.Running)
        End Sub

        Public Sub [Stop]()
            SetStatus(ServiceControllerStatus.Stopped)
        End Sub

        Private Sub SetStatus(ByVal value As ServiceControllerStatus)
            SyncLock s_status
                s_status(m_key) = value
            End SyncLock
        End Sub
    End Class
End Namespace
