' Declares the form's delegate signatures; each begins with a server-name string and adds a
' message, state, type or event enumeration for connection, log, setting and channel updates.
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Delegate Sub dlgConnectionStateChanged(ByVal sServer As String, ByVal State As EnumMdl.enmConnectionState, ByVal ServiceType As EnumMdl.enmServiceType)
    ''' <summary>
    ''' Besides the server and message, carries a raw byte array and an integer port.
    ''' </summary>
    Public Delegate Sub dlgHDLCAddlog(ByVal sServer As String, ByVal sMsg As String, ByVal bHDLC As Byte(), ByVal nPort As Integer)
    Public Delegate Sub dlgSettingUpdated(ByVal sServer As String, ByVal sMsg As String)
    Public Delegate Sub dlgTHWAddlog(ByVal sServer As String, ByVal sMsg As String, ByVal type As EnumMdl.TMsgType)
    Public Delegate Sub dlgTPRSAddlog(ByVal sServer As String, ByVal sMsg As String, ByVal type As EnumMdl.TMsgType)
    ''' <summary>
    ''' Carries card and channel strings alongside the server, plus free-text info and an event
    ''' kind.
    ''' </summary>
    Public Delegate Sub dlgtvStateChanged(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal evt As EnumMdl.TEventType)
End Class
