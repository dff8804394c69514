' Sorts log messages into a three-level tree of tabbed views, keyed by server name, then card
' name, then channel name. Each level and its tabs are created the first time a name appears. The
' outer AddLog adds a tab for each new server to g_main.tcLogs and passes the message to CServer.
' CServer writes it to its "All Cards" view and forwards it to CCard, which writes it to its "All
' Channels" view and forwards it to CChannel. Each message therefore appears in blue at all three
' levels.
Imports System.Collections.ObjectModel

Public Class clsAdvancedLogManager
    Inherits KeyedCollection(Of String, CServer)
    Public Class CServer
        Inherits KeyedCollection(Of String, CCard)
        Public m_tc As TabControl
        Public m_tbAllServer As TabPage
        Private m_uc As ucAdvancedLog
        Public m_sName As String
        Public Sub New(ByVal sName As String)
            m_sName = sName
            m_tc = New TabControl()
            m_tc.Dock = DockStyle.Fill
            m_tbAllServer = New TabPage(sName + ": All Cards.")
            m_tc.TabPages.Add(m_tbAllServer)
            m_uc = New ucAdvancedLog("Server: " + sName)
            m_uc.Dock = DockStyle.Fill
            m_tbAllServer.Controls.Add(m_uc)
        End Sub
        ''' <summary>
        ''' Every message goes into the server-wide view first, whether or not its card already
        ''' exists.
        ''' </summary>
        Public Sub AddLog(ByVal sCard As String, ByVal sChannel As String, ByVal sMsg As String)
            Dim item As New ListViewItem(sMsg)
            item.ForeColor = Color.Blue
            m_uc.AddLog(item)
            If Contains(sCard) Then
                Me(sCard).AddLog(sChannel, sMsg)
            Else
                ' A new card gets its own tab page on the server's tab control, with the card's
                ' nested tab control inside it. The card is registered before logging, so later
                ' messages with the same card name reach it through Contains.
                Dim card As New CCard(sCard, Me)
                m_tc.TabPages.Add(New TabPage("Card " + sCard))
                ' The page just added is the last one, so index Count - 1 selects it.
                m_tc.TabPages(m_tc.TabPages.Count - 1).Controls.Add(card.m_tc)
                Me.Add(card)
                card.AddLog(sChannel, sMsg)
            End If

        End Sub
        Protected Overrides Function GetKeyForItem(ByVal item As CCard) As String
            Return item.m_sName
        End Function
    End Class

    Public Class CCard
        Inherits KeyedCollection(Of String, CChannel)
        Public m_tc As TabControl
        Public m_tbAllChannel As TabPage
        Private m_uc As ucAdvancedLog
        Public m_sName As String
        Private m_server As CServer
        Public Sub New(ByVal sName As String, ByRef server As CServer)
            m_sName = sName
            m_tc = New TabControl()
            m_tc.Dock = DockStyle.Fill
            m_tbAllChannel = New TabPage("Card " + sName + ": All Channels.")
            m_tc.TabPages.Add(m_tbAllChannel)
            m_uc = New ucAdvancedLog("Card " + sName)
            m_uc.Dock = DockStyle.Fill
            m_tbAllChannel.Controls.Add(m_uc)
            m_server = server
        End Sub
        Public Sub AddLog(ByVal sChannel As String, ByVal sMsg As String)
            Dim item As New ListViewItem(sMsg)
            item.ForeColor = Color.Blue
            m_uc.AddLog(item)
            ' A channel is created on its first message, and the message is then logged into it.
            If Contains(sChannel) Then
                Me(sChannel).AddLog(sMsg)
            Else
                Dim channel As New CChannel(sChannel, Me)
                ' CChannel is itself a TabPage, so it goes directly into the card's tab control
                ' with no wrapper page.
                m_tc.TabPages.Add(channel)
                Me.Add(channel)
                channel.AddLog(sMsg)
            End If
        End Sub
        Protected Overrides Function GetKeyForItem(ByVal item As CChannel) As String
            Return item.m_sName
        End Function
    End Class
    Public Class CChannel
        Inherits TabPage
        Public m_sName As String
        Private m_uc As ucAdvancedLog
        Private m_card As CCard
        Public Sub New(ByVal sName As String, ByRef card As CCard)
            m_sName = sName
            Me.Text = "Card " + card.m_sName + ", Channel " + sName
            m_card = card
            m_uc = New ucAdvancedLog("Card " + card.m_sName + ",Channel " + sName)
            Me.Controls.Add(m_uc)
            m_uc.Dock = DockStyle.Fill
        End Sub
        Public Sub AddLog(ByVal sMsg As String)
            Dim item As New ListViewItem(sMsg)
            item.ForeColor = Color.Blue
            m_uc.AddLog(item)
        End Sub
    End Class
    Public Sub AddLog(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sMsg As String)
        Try
            ' The channel text is normalised through an integer, so "07" and "7" share one
            ' channel. Text that is not numeric throws here, and the empty Catch then discards the
            ' message, so it is logged at no level.
            sChannel = CInt(sChannel).ToString()
            If Contains(sServer) Then
                Me(sServer).AddLog(sCard, sChannel, sMsg)
            Else
                Dim Server As New CServer(sServer)
                Me.Add(Server)
                g_main.tcLogs.TabPages.Add(New TabPage(sServer))
                ' As with cards, Count - 1 picks the server tab that was just appended.
                g_main.tcLogs.TabPages(g_main.tcLogs.TabPages.Count - 1).Controls.Add(Server.m_tc)
                Server.AddLog(sCard, sChannel, sMsg)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Protected Overrides Function GetKeyForItem(ByVal item As CServer) As String
        Return item.m_sName
    End Function
End Class
