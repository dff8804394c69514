Imports System
Imports System.Collections.ObjectModel

Public Class clsChannelClientsMgr
	Inherits KeyedCollection(Of String, clsChannelClient)
	Protected Overrides Function GetKeyForItem(ByVal item As clsChannelClient) As String
        ' we want whatever the client is connected to
        Try
            ' If the port can't be read the key is empty, so only one such client fits.
            Return item.port.ToString()
        Catch ex As Exception
            Return ""
        End Try

    End Function

End Class
