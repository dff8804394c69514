''' <summary>
''' Keeps one ucEventTv per card and channel, keyed by its ChannelName. OnEvent strips spaces, CR
''' and LF from card, channel and info, then builds the key: card " 2" with channel "5" plus CR LF
''' gives "Card 2 Channel5". STARTSAVE, CIDDETECT, RING, SUBSCRIBERDETECT and OFFHOOK create a
''' missing view docked at the top of g_main's pnlEvt, whose text is cleared. NUMBERDETECT and
''' PULSEDETECT only update an existing view. STOPSAVE reports the stop and removes the view from
''' the collection, but the control stays on the panel. OFFHOOK calls SubscriberDetect.
''' </summary>
Public Class clsucEventMgr
    Inherits System.Collections.ObjectModel.KeyedCollection(Of String, ucEventTv)

    Protected Overrides Function GetKeyForItem(ByVal item As ucEventTv) As String
        Return item.ChannelName
    End Function
    Private Function normalize(ByVal sString As String) As String
        Return sString.Replace(" ", "").Replace(ControlChars.Lf, "").Replace(ControlChars.Cr, "")
    End Function
    Private Function GetucEvent(ByVal sChannelName As String, Optional ByVal bCreate As Boolean = False) As Object
        If Me.Contains(sChannelName) Then
            Return Me.Item(sChannelName)
        End If
        If bCreate Then
            Dim ucevt As ucEventTv

            ucevt = New ucEventTv(sChannelName)
            ucevt.Dock = DockStyle.Top
            g_main.pnlEvt.Controls.Add(ucevt)
            Me.Add(ucevt)
            g_main.pnlEvt.Text = ""
            Return ucevt
        End If
        Return Nothing
    End Function
    Public Sub OnEvent(ByVal sServer As String, ByVal sCard As String, ByVal sChannel As String, ByVal sInfo As String, ByVal evt As TEventType)

        sCard = normalize(sCard)
        sChannel = normalize(sChannel)
        sInfo = normalize(sInfo)
        Dim Key As String = "Card " + sCard + " Channel" + sChannel

        Dim ucevt As ucEventTv = Nothing
        Select Case evt
            Case TEventType.STARTSAVE
                ucevt = GetucEvent(Key, True)
                If ucevt Is Nothing Then Exit Select
                ucevt.SaveStateChanged(True)
            Case TEventType.STOPSAVE
                ucevt = GetucEvent(Key)
                If Not ucevt Is Nothing Then
                    ucevt.SaveStateChanged(False)
                End If
                Me.Remove(ucevt)

            Case TEventType.NUMBERDETECT
                ucevt = GetucEvent(Key)
                If ucevt Is Nothing Then Exit Select
                ucevt.DTMFDetect(sInfo)

            Case TEventType.CIDDETECT
                ucevt = GetucEvent(Key, True)
                If ucevt Is Nothing Then Exit Select
                ucevt.Cid(sInfo)
            Case TEventType.PULSEDETECT
                ucevt = GetucEvent(Key)
                If ucevt Is Nothing Then Exit Select
                ucevt.PulseDetect(sInfo)
            Case TEventType.RING
                ucevt = GetucEvent(Key, True)
                If ucevt Is Nothing Then Exit Select
                ucevt.RingDetect(sInfo)
            Case TEventType.SUBSCRIBERDETECT
                ucevt = GetucEvent(Key, True)
                If ucevt Is Nothing Then Exit Select
                ucevt.SubscriberDetect(sInfo)
            Case TEventType.OFFHOOK

                ucevt = GetucEvent(Key, True)
                Try
                    If Not ucevt Is Nothing Then ucevt.SubscriberDetect(sInfo)
                Catch ex As Exception

                End Try
            Case Else
        End Select
    End Sub


End Class
