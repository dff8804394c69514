''' <summary>
''' Collection of clsTHWClient items keyed by Server; adding a duplicate Server throws.
''' </summary>
Public Class clsTHWMgr
    Inherits System.Collections.ObjectModel.KeyedCollection(Of String, clsTHWClient)

    Protected Overrides Function GetKeyForItem(ByVal item As clsTHWClient) As String
        Return item.Server
    End Function
End Class
