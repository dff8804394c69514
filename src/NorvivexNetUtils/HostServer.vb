' Value type pairing a host name with two server-presence flags.
Namespace NorvivexNetUtils
Public Structure HostServer
    ''' <summary>
    ''' Dim fields in a Structure default to Public access.
    ''' </summary>
    Dim HaveSQLServer As Boolean
    Dim HaveTVSServer As Boolean
    Dim Name As String
End Structure
End Namespace
