' Keeps a TCP session open to m_sServer on port 2001 and runs three background threads that share
' it. tr_Connect reads raw chunks from the socket and queues them. tr_Msg rebuilds
' period-terminated messages and sends events, server comments and replies to g_main. tr_Command
' writes queued command strings to the same socket. Request properties register a clsCommand with
' the nested manager, queue its text and block for up to 2 s until a reply with the matching
' keyword signals it. One m_bStop flag ends all three loops; call Connect(sServer) to start and
' DisConnect to stop.
Imports System
Imports System.Text
Imports System.Threading
Imports System.Collections
Imports System.Collections.Generic
Imports System.Net.Sockets
Public Class clsTHWClient
    ''' <summary>
    ''' Pending requests waiting for a reply, locked on the collection itself for every change. A
    ''' timer removes any request still unanswered after 50 seconds, so entries cannot pile up when
    ''' the server never replies.
    ''' </summary>
    Private Class clsCommandsMgr
        Inherits ObjectModel.Collection(Of clsCommand)

        ''' <summary>
        ''' The new entry is stamped with the current time, which is where its 50-second timeout
        ''' starts. If construction or Add throws, the exception is swallowed and Nothing is
        ''' returned; every caller maps that to "UnKnown".
        ''' </summary>
        Public Function AddCommand(ByVal Command As String) As clsCommand
            Dim MyCommand As clsCommand = Nothing
            SyncLock Me
                Try
                    MyCommand = New clsCommand(Command)
                    Add(MyCommand)
                Catch ex As Exception

                End Try
                Return MyCommand
            End SyncLock
        End Function
        ''' <summary>
        ''' Exact, case-sensitive comparison with each pending command text; any exception reads as
        ''' False.
        ''' </summary>
        Public Function CheckCommand(ByVal sCommand As String) As Boolean
            SyncLock Me
                Try
                    Dim i As Integer
                    For i = 0 To Count - 1
                        If Item(i).Command = sCommand Then
                            Return True
                        End If
                    Next
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            End SyncLock
        End Function
        ''' <summary>
        ''' Maps a command to the keyword its reply must contain. The comparison is a
        ''' case-insensitive substring test, so one reply can satisfy several pending commands whose
        ''' keywords appear in it.
        ''' </summary>
        Private Function CheckAnswer(ByVal scommand As String, ByVal sanswer As String) As Boolean
            Dim scheck As String = ""
            Select Case scommand
                Case "? " + vbLf
                    scheck = "End of message"
                Case "TIME?"
                    scheck = "TIME"
                Case "CLIENTS LIST?"
                    scheck = "CLIENTS LIST"
                Case "CARDS?"
                    scheck = "CARDS:"
                Case "ERRORS?"
                    scheck = "ERRORS"
                Case "LOGOUT!"
                    scheck = ""
                Case "ABOUT?"
                    scheck = "version"
                Case "SETTING?"
                    scheck = "SETTING:"
                Case "PERFORMANCE?"
                    scheck = "PERFORMANCE"
                Case Else
                    ' Commands with arguments vary, so they are recognised by the text before "(".
                    ' For example "CARDS STRUCT(3)?" expects a reply containing "CARDS STRUCT:".
                    ' Any other text returns False, so its entry is never answered and leaves only
                    ' through the timeout.
                    If scommand.Contains("CARDS STRUCT(") Then
                        scheck = "CARDS STRUCT:"
                    ElseIf scommand.Contains("CARDSETTING(") Then
                        scheck = "CARDSETTING"
                    ElseIf scommand.Contains("CHANNELSETTING(") Then
                        scheck = "CHANNELSETTING"
                    ElseIf scommand.Contains("SAVESTATE(") Then
                        scheck = "SAVESTATE"
                    ElseIf scommand.Contains("ONLINEINFO(") Then
                        scheck = "ONLINEINFO"
                    ElseIf scommand.Contains("FLASHTIME(") Then
                        scheck = "FLASHTIME"
                    ElseIf scommand.Contains("STATECLEAR(") Then
                        scheck = "STATECLEAR"
                    ElseIf scommand.Contains("NUMBERCLEAR(") Then
                        scheck = "NUMBERCLEAR"
                    ElseIf scommand.Contains("CIDTIMEOUT(") Then
                        scheck = "CIDTIMEOUT"
                    ElseIf scommand.Contains("MAXRECORDTIME(") Then
                        scheck = "MAXRECORDTIME"
                    Else
                        Return False
                    End If
            End Select
            If UCase(sanswer).Contains(UCase(scheck)) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Runs in two passes. The first pass gives this reply to every live request whose keyword
        ''' it contains and wakes its waiter. The second pass deletes the answered entries. Two
        ''' pending "TIME?" requests both receive the same reply.
        ''' </summary>
        Public Sub Answer(ByVal sAnswer As String)
            If Count > 0 Then
                SyncLock Me
                    Try
                        Dim i As Integer
                        For i = 0 To Count - 1
                            If i < Count Then
                                If ((Not Item(i).TimeOut) _
                                  AndAlso (Not Item(i).Canceled)) Then
                                    If CheckAnswer(Item(i).Command, sAnswer) Then
                                        ' Answered stays False only while Answer still holds the
                                        ' NoAnswer sentinel, so the first matching reply wins and
                                        ' later ones do not overwrite it.
                                        If Not Item(i).Answered Then
                                            Item(i).Answer = sAnswer
                                            ' The waiting property reads Answer as soon as WaitOne
                                            ' returns, so Answer must be assigned before Set.
                                            Item(i).WaitHandle.Set()
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' The upper bound is fixed when the loop starts, so after a removal the i
                        ' < Count test stops the loop at the shrunken end. Decrementing i rechecks
                        ' the element that moved into slot i. With three entries where entry 0 is
                        ' answered: remove it, i goes to -1 and then 0, and the old entry 1 is
                        ' examined.
                        For i = 0 To Count - 1
                            If i < Count Then
                                If Item(i).Answered Then
                                    RemoveAt(i)
                                    i = i - 1
                                End If
                            Else
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End SyncLock
            End If
        End Sub
        Private m_timerTimeOut As Threading.Timer

        ''' <summary>
        ''' Marks every entry with exactly this text as canceled, wakes its waiter and removes it.
        ''' After each removal the scan restarts from index 0, so it never reads past the shrunken
        ''' list. A woken waiter still sees Answer as "No Answer.".
        ''' </summary>
        Public Sub CanceledActually(ByVal sCommand As String)
            If Count > 0 Then
                SyncLock Me
                    Try
Retry:
                        Dim i As Integer
                        For i = 0 To Count - 1
                            If Item(i).Command = sCommand Then
                                Item(i).Canceled = True
                                Item(i).WaitHandle.Set()
                                RemoveAt(i)
                                GoTo Retry
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End SyncLock
            End If
        End Sub

        ''' <summary>
        ''' Runs on a timer thread. Any entry created more than 50 seconds ago is flagged as timed
        ''' out, signalled and removed. Callers stop waiting after 2 s, so an entry normally
        ''' outlives its caller until a reply or this timeout removes it.
        ''' </summary>
        Private Sub timer_TimeOut(ByVal state As Object)
            Dim tSpan As TimeSpan
            If Count > 0 Then
                SyncLock Me
                    Try
                        Dim i As Integer
                        For i = 0 To Count - 1
                            tSpan = Now - Item(i).SentTime
                            If (tSpan.TotalSeconds > 50) And (Not Item(i).TimeOut) Then
                                Item(i).TimeOut = True
                                Item(i).WaitHandle.Set()
                            End If
                        Next

                        For i = 0 To Count - 1
                            If i < Count Then
                                If Item(i).TimeOut Then
                                    ' Setting an already-set ManualResetEvent has no further
                                    ' effect, so signalling again here does no harm.
                                    Item(i).WaitHandle.Set()
                                    RemoveAt(i)
                                    i = i - 1
                                End If
                            Else
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End SyncLock
            End If
        End Sub

        ''' <summary>
        ''' Drops every pending entry without signalling it. Any caller still waiting returns after
        ''' its own 2 s limit with "No Answer.".
        ''' </summary>
        Public Sub ClearCommands()
            If Count > 0 Then
                SyncLock Me
                    Try
                        Clear()
                    Catch ex As Exception

                    End Try
                End SyncLock
            End If
        End Sub

        ''' <summary>
        ''' First tick after 5000 ms, then every 2000 ms. The field holds a reference to the timer
        ''' for the manager's lifetime.
        ''' </summary>
        Public Sub New()
            m_timerTimeOut = New Threading.Timer(AddressOf Me.timer_TimeOut, Nothing, 5000, 2000)
        End Sub
    End Class

    ''' <summary>
    ''' One outstanding request. It holds the command text, its creation time, the timeout and
    ''' cancel flags, the event a caller waits on, and the reply, which starts as the NoAnswer
    ''' sentinel.
    ''' </summary>
    Private Class clsCommand


        Private m_sCommand As String
        Private m_dSendTime As Date
        Private m_bTimeOut As Boolean
        Private m_bCanceled As Boolean
        Private m_evt As ManualResetEvent
        Private m_sAnswer As String
        ''' <summary>
        ''' Also what callers return unchanged when no matching reply came within their wait.
        ''' </summary>
        Public Const NoAnswer As String = "No Answer."
        Public Property Answer() As String
            Get
                Return m_sAnswer
            End Get
            Set(ByVal Value As String)
                m_sAnswer = Value
            End Set
        End Property
        ''' <summary>
        ''' The getter locks on the event object itself and returns it.
        ''' </summary>
        Public Property WaitHandle() As ManualResetEvent
            Get
                SyncLock m_evt
                    Try
                        Return m_evt
                    Catch ex As Exception
                        Return Nothing
                    End Try
                End SyncLock
            End Get
            Set(ByVal Value As ManualResetEvent)
                m_evt = Value
            End Set
        End Property
        Public Property TimeOut() As Boolean
            Get
                Return m_bTimeOut
            End Get
            Set(ByVal Value As Boolean)
                m_bTimeOut = Value
            End Set
        End Property
        Public Property Canceled() As Boolean
            Get
                Return m_bCanceled
            End Get
            Set(ByVal Value As Boolean)
                m_bCanceled = True
            End Set
        End Property
        Public ReadOnly Property Command() As String
            Get
                Return m_sCommand
            End Get
        End Property
        Public ReadOnly Property SentTime() As Date
            Get
                Return m_dSendTime
            End Get
        End Property
        Public ReadOnly Property Answered() As Boolean
            Get
                ' Answered is True as soon as Answer holds anything other than the sentinel text.
                Return IIf(m_sAnswer = NoAnswer, False, True)
            End Get
        End Property

        Public Sub New(ByVal sCommand As String)
            ' This is the time the request was queued, not the time its bytes were written.
            m_dSendTime = Now
            m_sCommand = sCommand
            m_bCanceled = False
            m_bTimeOut = False
            m_evt = New ManualResetEvent(False)
            m_evt.Reset()
            m_sAnswer = NoAnswer
        End Sub
    End Class

    Private m_trConnect As Thread
    Private m_trMsg As Thread
    Private m_trCommand As Thread
    ''' <summary>
    ''' Raw text chunks passed from the connect thread to the message thread, guarded by m_mutex and
    ''' signalled through m_evtMsgs.
    ''' </summary>
    Private m_qMsgs As Queue
    ''' <summary>
    ''' Outgoing command strings, each already ending in CR, guarded by m_mutexCommand and signalled
    ''' through m_evtCommand.
    ''' </summary>
    Private m_qCommand As Queue
    Private m_qExpected As New Queue(Of String)
    Private m_mutex As Mutex
    Private m_evtMsgs As ManualResetEvent
    Private m_mutexCommand As New Mutex(False)
    Private m_evtCommand As New ManualResetEvent(False)
    Private m_timer As Threading.Timer
    ''' <summary>
    ''' Shared by all three loops. Disabling any one thread sets it, so every loop ends at its next
    ''' check. Enabling any one thread clears it.
    ''' </summary>
    Private m_bStop As Boolean = False
    Private m_bAlive As Boolean = True
    Private m_client As TcpClient
    ''' <summary>
    ''' Text after the last period seen so far. DecodeMsg prepends it to the next chunk, so a
    ''' message split across reads is joined back together.
    ''' </summary>
    Private m_sMsg As String = ""
    Private m_LogMgr As clsLogMgr
    ''' <summary>
    ''' Byte counters are updated with Interlocked because the connect, command and message threads
    ''' all change them.
    ''' </summary>
    Private m_nResBytes As Long = 0
    Private m_nSentBytes As Long = 0
    ''' <summary>
    ''' Stays Nothing until the welcome banner arrives, so TimeElapsed shows "00:00:00" before login
    ''' completes.
    ''' </summary>
    Private m_dstarttime As DateTime = Nothing
    Private m_objdstarttime As New Object
    Private m_sServer As String
    Private m_CommandMgr As clsCommandsMgr

    ''' <summary>
    ''' Counts finished Connect calls. It is reset when a session starts and when the connection is
    ''' disabled.
    ''' </summary>
    Private m_Count As Integer = 0
    Private m_dConnectTime As Date

    ''' <summary>
    ''' Formats the time since the welcome banner. For 1 day, 2 h, 3 min and 4 s it returns "1day(s)
    ''' and 02:03:04"; under a day it returns only "02:03:04".
    ''' </summary>
    Public ReadOnly Property TimeElapsed() As String
        Get
            SyncLock m_objdstarttime
                Try
                    If m_dstarttime = Nothing Then Return "00:00:00"
                    Dim tspan As TimeSpan = Now - m_dstarttime
                    If tspan.Days > 0 Then
                        Return tspan.Days.ToString & "day(s) and " & tspan.Hours.ToString("00") & ":" & tspan.Minutes.ToString("00") & ":" & tspan.Seconds.ToString("00")
                    Else
                        Return tspan.Hours.ToString("00") & ":" & tspan.Minutes.ToString("00") & ":" & tspan.Seconds.ToString("00")
                    End If
                Catch ex As Exception
                    Return "Error:" & ex.Message
                End Try
            End SyncLock
        End Get
    End Property
    Public ReadOnly Property nReceivedBytes() As Long
        Get
            Return m_nResBytes
        End Get
    End Property


    Public ReadOnly Property nSentBytes() As Long
        Get
            Return m_nSentBytes
        End Get
    End Property
    ''' <summary>
    ''' The getter reports whether the connect thread is running. A Thread object cannot be started
    ''' twice, so after a stop Start throws and the catch builds a new thread on tr_Connect. This is
    ''' how the connection restarts.
    ''' </summary>
    Public Property EnableConnection() As Boolean
        Get
            Return m_trConnect.IsAlive
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                m_bStop = False
                If Not m_trConnect.IsAlive Then
                    Try
                        m_trConnect.Start()
                    Catch ex As Exception
                        m_trConnect = New Thread(AddressOf tr_Connect)
                        Try
                            m_trConnect.Start()
                        Catch ex2 As Exception
                            m_LogMgr.Addlog(ex2.Message & " in restarting com client thread", enmLogState.high)
                        End Try
                    End Try
                End If
            Else
                m_bStop = True
                Try
                    ' Closing the client makes the blocking stream.Read in Connect fail, which
                    ' ends its read loop.
                    m_client.Close()
                    m_Count = 0
                Catch ex As Exception

                End Try
                If m_trConnect.IsAlive Then
                    ' Waits at most 1 s. The thread may still be inside its 50 ms sleep checks and
                    ' exits on the next one.
                    m_trConnect.Join(1000)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same start or restart pattern as EnableConnection. Disabling sets m_evtMsgs so a
    ''' message thread blocked on an empty queue wakes, sees m_bStop and exits.
    ''' </summary>
    Public Property EnableMsg() As Boolean
        Get
            Return m_trMsg.IsAlive
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                m_bStop = False
                If Not m_trMsg.IsAlive Then
                    Try
                        m_trMsg.Start()
                    Catch ex As Exception
                        m_trMsg = New Thread(AddressOf tr_Msg)
                        Try
                            m_trMsg.Start()
                        Catch ex2 As Exception
                            m_LogMgr.Addlog(ex2.Message & " in restarting client thread", enmLogState.high)
                        End Try
                    End Try
                End If
            Else
                m_bStop = True
                m_evtMsgs.Set()
                If Not m_timer Is Nothing Then
                    m_timer.Dispose()
                End If
                If EnableMsg Then
                    m_trMsg.Join(1000)
                End If
            End If
        End Set
    End Property
    Public Property Server() As String
        Get
            Return m_sServer
        End Get
        Set(ByVal Value As String)
            m_sServer = Value
        End Set
    End Property
    'Commands
    Public Property EnableCommands() As Boolean
        Get
            Return m_trCommand.IsAlive
        End Get
        Set(ByVal Value As Boolean)
            ' Same start or restart pattern as above. Disabling wakes a command thread blocked on
            ' an empty queue and also empties the pending request manager without signalling its
            ' entries.
            If Value Then
                m_bStop = False
                If Not m_trCommand.IsAlive Then
                    Try
                        m_trCommand.Start()
                    Catch ex As Exception
                        m_trCommand = New Thread(AddressOf tr_Command)
                        Try
                            m_trCommand.Start()
                        Catch ex2 As Exception
                            m_LogMgr.Addlog(ex2.Message & " in restarting  Command client thread", enmLogState.high)
                        End Try
                    End Try
                End If
            Else
                m_bStop = True
                m_evtCommand.Set()
                m_CommandMgr.ClearCommands()
                If EnableCommands Then
                    m_trCommand.Join(1000)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every request property follows this shape: register and queue the command, wait up to 2 s,
    ''' then return Answer. That is "No Answer." if no matching reply arrived. "UnKnown" is returned
    ''' only when registration failed or an exception was thrown.
    ''' </summary>
    Public ReadOnly Property About() As String
        Get
            Try
                Dim MyCommand As clsCommand = AddCommand("ABOUT?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, False)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property Help() As String
        Get
            Try
                ' The command text itself ends in LF and the queue adds CR after it. The reply is
                ' recognised by the phrase "End of message".
                Dim MyCommand As clsCommand = AddCommand("? " + vbLf)
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, False)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property Time() As String
        Get
            Try
                Dim MyCommand As clsCommand = AddCommand("TIME?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, False)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property ClientsList() As String
        Get
            Try
                ' Matched against a reply containing "CLIENTS LIST".
                Dim MyCommand As clsCommand = AddCommand("CLIENTS LIST?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property CardsList() As String
        Get
            Try
                ' Matched against a reply containing "CARDS:". A "CARDS STRUCT:" reply does not
                ' contain that text, so the two requests do not collide.
                Dim MyCommand As clsCommand = AddCommand("CARDS?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    'READ PROPERTIES
    Default Public ReadOnly Property CardInfo(ByVal sCardid As String) As String
        Get
            Try
                ' The card id is inserted as given. Card "3" sends "CARDS STRUCT(3)?" and expects
                ' "CARDS STRUCT:" in the reply.
                Dim MyCommand As clsCommand = AddCommand("CARDS STRUCT(" + sCardid + ")?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property

    Public ReadOnly Property OnlineInfo(ByVal sCardid As String, ByVal sChannelId As String) As String
        Get
            Try
                ' Card 2 and channel 5 give "ONLINEINFO(2,5)?", matched on "ONLINEINFO".
                Dim MyCommand As clsCommand = AddCommand("ONLINEINFO(" + sCardid + "," + sChannelId + ")?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    'WRITE PROPERTIES
    Public ReadOnly Property FlashTime(ByVal sNewValue As String) As String
        Get
            Try
                ' Setting commands end in "!" rather than "?". The new value travels as the
                ' property argument, and the acknowledgement is matched on "FLASHTIME".
                Dim MyCommand As clsCommand = AddCommand("FLASHTIME(" + sNewValue + ")!")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property ClearStateTimeOut(ByVal sNewValue As String) As String
        Get
            Try
                ' Sends "STATECLEAR(value)!" and is matched on "STATECLEAR".
                Dim MyCommand As clsCommand = AddCommand("STATECLEAR(" + sNewValue + ")!")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property

    Public ReadOnly Property NumberClearTimeOut(ByVal sNewValue As String) As String
        Get
            Try
                ' Sends "NUMBERCLEAR(value)!" and is matched on "NUMBERCLEAR".
                Dim MyCommand As clsCommand = AddCommand("NUMBERCLEAR(" + sNewValue + ")!")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property


    Public ReadOnly Property CidTimeOut(ByVal sNewValue As String) As String
        Get
            Try
                ' Sends "CIDTIMEOUT(value)!" and is matched on "CIDTIMEOUT".
                Dim MyCommand As clsCommand = AddCommand("CIDTIMEOUT(" + sNewValue + ")!")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property MaxRecordTime(ByVal sNewValue As String) As String
        Get
            Try
                ' Sends "MAXRECORDTIME(value)!" and is matched on "MAXRECORDTIME".
                Dim MyCommand As clsCommand = AddCommand("MAXRECORDTIME(" + sNewValue + ")!")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property Setting() As String
        Get
            Try
                ' Besides answering this request, a reply containing "SETTING:" is also pushed to
                ' g_main by PackAnswer.
                Dim MyCommand As clsCommand = AddCommand("SETTING?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property
    Public ReadOnly Property CardSetting(ByVal sCardid As String) As String
        Get
            Try
                ' Sends "CARDSETTING(id)?" and is matched on "CARDSETTING".
                Dim MyCommand As clsCommand = AddCommand("CARDSETTING(" + sCardid + ")?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property

    Public ReadOnly Property ChannelSetting(ByVal sCardid As String, ByVal sChannelId As String) As String
        Get
            Try
                ' Sends "CHANNELSETTING(card,channel)?" and is matched on "CHANNELSETTING".
                Dim MyCommand As clsCommand = AddCommand("CHANNELSETTING(" + sCardid + "," + sChannelId + ")?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property

    Public ReadOnly Property SAVESTATE(ByVal sCardid As String, ByVal sChannelId As String) As String
        Get
            Try
                ' Sends "SAVESTATE(card,channel)?" and is matched on "SAVESTATE".
                Dim MyCommand As clsCommand = AddCommand("SAVESTATE(" + sCardid + "," + sChannelId + ")?")
                If Not MyCommand Is Nothing Then
                    MyCommand.WaitHandle.WaitOne(2000, True)
                    Return MyCommand.Answer
                Else
                    Return "UnKnown"
                End If
            Catch ex As Exception
                Return "UnKnown"
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Runs on the connect thread and blocks for a whole session. Connection failures throw
    ''' SocketException, which is written to the console, and the method returns normally. Other
    ''' exceptions reach tr_Connect.
    ''' </summary>
    Public Sub Connect()
        Try
            Dim port As Integer = 2001
            ' Any command text queued before this session is discarded, so nothing from an earlier
            ' session is written to the new socket.
            ClearCommands()
            m_client = New TcpClient(m_sServer, port)
            Dim bytes As [Byte]()

            ' In VB, New Byte(256) has upper bound 256, so each Read takes up to 257 bytes. Chunk
            ' boundaries are arbitrary and can fall inside a message; DecodeMsg rejoins them.
            Dim stream As NetworkStream = m_client.GetStream()
            ' Receive the TcpServer.response.
            Dim resp As String

            ' Buffer to store the response bytes.
            bytes = New [Byte](256) {}
            m_Count = 0
            Do
                Try
                    'Receiving bytes
                    Dim NumberOfBytesRead As Integer = stream.Read(bytes, 0, bytes.Length)
                    ' Read returns 0 once the remote side closes the connection, which ends the
                    ' session.
                    If NumberOfBytesRead = 0 Then '******* Client has closed an connection *******
                        Exit Do
                    End If
                    ' Interlocked is used because the message thread zeroes this counter when the
                    ' welcome banner arrives.
                    Threading.Interlocked.Add(m_nResBytes, NumberOfBytesRead)

                    'Processing bytes 
                    resp = System.Text.Encoding.GetEncoding(1256).GetString(bytes, 0, NumberOfBytesRead)
                    ' Each chunk is decoded with code page 1256 and passed to the message thread;
                    ' no parsing happens on this thread.
                    GiveMsg(resp)
                Catch ex As Exception
                    Exit Do
                End Try
            Loop

            ' Clean Client.
            Try
                m_client.Close()
            Catch ex As Exception

            End Try
        Catch e As ArgumentNullException
            Console.WriteLine("ArgumentNullException: {0}", e)
        Catch e As SocketException
            Console.WriteLine("SocketException: {0}", e)
        End Try
    End Sub 'Connect
    ''' <summary>
    ''' The enqueue and Set happen inside the same mutex that tr_Msg holds while it checks for an
    ''' empty queue and resets the event. The message thread therefore cannot reset the event after
    ''' a chunk arrives and sleep with data waiting.
    ''' </summary>
    Public Sub GiveMsg(ByVal st As String)
        Try
            SyncLock m_evtMsgs
                m_mutex.WaitOne()
                m_qMsgs.Enqueue(st)
                m_evtMsgs.Set()
                m_mutex.ReleaseMutex()
            End SyncLock
        Catch ex As Exception
            m_LogMgr.Addlog(ex.Message & " in GiveMsg in client", enmLogState.high)
        End Try
    End Sub
    ''' <summary>
    ''' Maps the trimmed event tag, the first field of an event message, to TEventType. Several tags
    ''' share a type: CARDDETACHED and CARDERROR both give DETACH, and both firmware spellings give
    ''' DOWNLOADDFIRMWARE. Unmapped tags give UNKNOWN, which PackEvent drops.
    ''' </summary>
    Private Function GetEventType(ByVal s As String, ByVal t As String) As TEventType
        Select Case Trim(s)
            Case "HOOKLEVELCHANGED"
                Return TEventType.HOOKLEVELCHANGED
            Case "DOWNLOADTMS"
                Return TEventType.DOWNLOADDTMS
            Case "DOWNLOADFPGA"
                Return TEventType.DOWNLOADDFPGA
            Case "LEDSTATECHANGED"
                Return TEventType.LEDCHANGED
            Case "CARDDETACHED"
                Return TEventType.DETACH
            Case "CARDERROR"
                Return TEventType.DETACH
            Case "CARDATTACHED"
                Return TEventType.ATTACH
            Case "CARDREATTACHED"
                Return TEventType.ATTACH
            Case "CARDREFINDED"
            Case "DOWNLOADFIRMAWARE"
                Return TEventType.DOWNLOADDFIRMWARE
            Case "DOWNLOADFIRMWARE"
                Return TEventType.DOWNLOADDFIRMWARE
            Case "INCTESTERROR"
                Return TEventType.CARDERROR
            Case "FPGALOOPBACKCHANGED"
                Return TEventType.FPGALOOPBACKCHANGED
            Case "WATCHDOGTIMERSTATE"
                Return TEventType.WATCHDOGTIMERSTATECHANGED
            Case "STARTSAVE"
                Return TEventType.STARTSAVE
            Case "STOPSAVE"
                Return TEventType.STOPSAVE
            Case "DTMFDETECT"
                Return TEventType.NUMBERDETECT
            Case "CID"
                Return TEventType.CIDDETECT
            Case "SENDMODECHANGED"
                Return TEventType.SENDMODECHANGED
            Case "RINGTIMEOUT"
                Return TEventType.RINGTIMEOUT
            Case "READWRITEMODE"
                Return TEventType.READWRITEMODE
            Case "DXSNOTFIND"
                Return TEventType.DXSNOTFIND
            Case "ONHOOK"
                Return TEventType.ONHOOK
            Case "OFFHOOK"
                Return TEventType.OFFHOOK
            Case "RING"
                Return TEventType.RING
            Case "REFUSEDSTARTSAVE"
                Return TEventType.REFSTARTSAVE
            Case "REFUSEDSTOPSAVE"
                Return TEventType.REFSTOPSAVE
            Case "SUBSCRIBERDETECT"
                Return TEventType.SUBSCRIBERDETECT
            Case Else
                Return TEventType.UNKNOWN
        End Select
    End Function
    ''' <summary>
    ''' Each pass reports Connecting and runs one Connect session. It reports DisConnected when the
    ''' session ends, even if the connect attempt itself failed, unless stopping.
    ''' </summary>
    Private Sub tr_Connect()
        While Not m_bStop
            m_LogMgr.Addlog("Location : tr_Connect", enmLogState.high)
            Try
                g_main.BeginInvoke(g_main._dlgConnectionStateChanged, m_sServer, enmConnectionState.Connecting, enmServiceType.THW)
                Connect()
                m_Count = m_Count + 1
                If Not m_bStop Then
                    g_main.BeginInvoke(g_main._dlgConnectionStateChanged, m_sServer, enmConnectionState.DisConnected, enmServiceType.THW)
                Else
                    Exit While
                End If
            Catch ex As Exception
                g_main.BeginInvoke(g_main._dlgConnectionStateChanged, m_sServer, enmConnectionState.Unknown, enmServiceType.THW)
                m_LogMgr.Addlog(ex.Message & " in connecting to THW", enmLogState.high)
            End Try
            Try
                ' 101 sleeps of 50 ms, about 5 s between reconnect attempts. m_bStop is checked
                ' every 50 ms so a stop request is seen quickly.
                For i As Integer = 0 To 100
                    If m_bStop Then
                        Exit Sub
                    End If
                    Thread.Sleep(50)
                Next

            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in connecting to com client WAITING", enmLogState.high)
            End Try

        End While
    End Sub

    ''' <summary>
    ''' Only LEDCHANGED is handled. sinfo "CH:4,STATE:ON" returns "4" and rewrites sinfo to "ON". A
    ''' segment without ":" throws, and "" is returned. If the first segment is at fault, sinfo is
    ''' left unchanged.
    ''' </summary>
    Public Function GetChannelName(ByVal evt As TEventType, ByVal c As String, ByRef sinfo As String) As String
        Try
            Select Case evt
                Case TEventType.LEDCHANGED
                    Dim A() As String = sinfo.Split(",")
                    If A.Length > 1 Then
                        Dim B() As String = A(0).Split(":")
                        Dim CHANNEL As String = B(1)
                        B = A(1).Split(":")
                        sinfo = B(1)
                        Return CHANNEL
                    Else
                        Return ""
                    End If
            End Select
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Events are "|"-separated with at least five fields: field 0 is the tag, field 2 must parse
    ''' as an integer channel, and fields 3 and 4 are passed on as they are. For example
    ''' "RING|x|7|a|b" sends channel "7", "a", "b" and RING to g_main. A non-numeric channel drops
    ''' the event silently.
    ''' </summary>
    Private Sub PackEvent(ByVal s As String)
        Dim MyMsg() As String = s.Split("|")
        If MyMsg.Length >= 5 Then

            Dim evt As TEventType = GetEventType(MyMsg(0), MyMsg(3))
            If Not evt = TEventType.UNKNOWN Then
                Dim tmp As String = MyMsg(3)
                Dim nchannel As Integer = 0
                If Integer.TryParse(MyMsg(2), nchannel) Then
                    g_main.BeginInvoke(g_main._dlgtvStateChanged, m_sServer, nchannel.ToString(), tmp, MyMsg(4), evt)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works ByRef so the caller's variable is trimmed in place. The index stays 0, so only leading
    ''' characters are examined: "\r\nOK\r\n" becomes "OK\r\n", and an all-CR/LF string becomes "".
    ''' </summary>
    Private Sub MyNormalize(ByRef smsg As String)
        Dim ncutbyeLocation As Integer = -1
        ' Leading CR and LF are removed one at a time from the front of the text.
        ncutbyeLocation = 0
        While (ncutbyeLocation = 0) And (smsg.Length > 0)
            If (smsg.Chars(ncutbyeLocation) = ControlChars.Lf Or smsg.Chars(ncutbyeLocation) = ControlChars.Cr) Then
                smsg = smsg.Remove(ncutbyeLocation, 1)
            Else
                Exit While
            End If
        End While
    End Sub
    ''' <summary>
    ''' Every non-event line is offered to the request manager, which ignores it unless a pending
    ''' command's keyword matches. Exceptions are swallowed so one bad reply cannot stop the message
    ''' thread.
    ''' </summary>
    Private Sub PackAnswer(ByVal s As String)
        Try
            m_CommandMgr.Answer(s)
            If s.ToUpper.Contains("SETTING:") Then
                g_main.BeginInvoke(g_main._dlgSettingUpdated, m_sServer, s)
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Appends the chunk to the carried remainder and splits on ".". Every piece except the last is
    ''' a complete message. For example, remainder "" plus "TIME 12.OK" processes "TIME 12" and
    ''' keeps "OK" for the next chunk. Any period in the text ends a message.
    ''' </summary>
    Private Sub DecodeMsg(ByVal sM As String)
        Dim MType As TMsgType = TMsgType.Unknown

        m_sMsg = m_sMsg & sM
        Dim t As String = ""
        Dim i As Integer = -1
        Dim sPref() As String
        sPref = m_sMsg.Split(".")
        ' The upper bound excludes the last piece, the unfinished text after the final period. A
        ' chunk with no period gives an empty range, and nothing is processed.
        For i = LBound(sPref) To (UBound(sPref) - 1)
            Try
                t = t.Replace(vbLf, "")
                t = sPref(i)
                ' Normalize applies Unicode form C. MyNormalize then strips leading CR/LF so the
                ' prefix tests below see the first real character.
                t = t.Normalize
                MyNormalize(t)
                If t Is Nothing Then
                    Continue For
                ElseIf t.Length < 1 Then
                    Continue For
                ElseIf t.StartsWith("**") Then
' Also reached from the Else branch below, after the text before the first "*" has been removed.
' For example "xy**RING|..." becomes "**RING|..." and is handled as an event.
Retry:
                    t = t.Remove(0, 2)
                    t = t.Replace("***", "")
                    MType = TMsgType.Event
                    PackEvent(t)
                ElseIf t.StartsWith("*") Then
                    If t.Contains("*Please Enter your UserName") Then
                        ' Queued commands are cleared first, so the credential text is the next
                        ' thing written after the prompt.
                        ClearCommands()
                        SendCommand("<THW_CREDENTIAL>")
                    ElseIf t.Contains("*Please Enter your Password") Then
                        ClearCommands()
                        SendCommand("<THW_CREDENTIAL>")
                    ElseIf t.Contains("*-------------- WellCome to THW Service --------------") Then
                        ' The welcome banner marks the session as Connected. It starts the
                        ' TimeElapsed clock and zeroes both byte counters.
                        g_main.BeginInvoke(g_main._dlgConnectionStateChanged, m_sServer, enmConnectionState.Connected, enmServiceType.THW)
                        m_dConnectTime = Now
                        m_dstarttime = Now
                        ' Adding the negated current value sets the counter to zero. A counter at
                        ' 500 gets Add(-500) and becomes 0.
                        Threading.Interlocked.Add(m_nResBytes, -m_nResBytes)
                        Threading.Interlocked.Add(m_nSentBytes, -m_nSentBytes)
                    ElseIf t.Contains("*-------------- symbols Description ------------------") Then
                        PackAnswer(t)
                    End If
                    MType = TMsgType.Comment
                Else
                    ' A "**" inside the text means an event follows some leading text. The text up
                    ' to the first "*" is cut and processing jumps to the event branch.
                    If t.Contains("**") Then
                        Dim m_Loc As Integer = t.IndexOf("*")
                        t = t.Remove(0, m_Loc)
                        GoTo Retry
                    Else
                        PackAnswer(t)
                    End If
                    MType = TMsgType.Report
                End If
                ' Each processed piece is logged to g_main without CR/LF and tagged Event, Comment
                ' or Report. Empty pieces skip this through Continue For.
                g_main.BeginInvoke(g_main._dlgAddTHWlog, m_sServer, t.Replace(vbCr, "").Replace(vbLf, ""), MType)
            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in seding events to clients", enmLogState.high)
            End Try

        Next
        Try
            ' Keeps only the text after the last period. If the buffer holds no period, all of it
            ' is kept and grows until one arrives.
            Dim d As Integer = m_sMsg.LastIndexOf(".")
            If d >= 0 Then
                m_sMsg = m_sMsg.Remove(0, d + 1)
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Under m_mutex the loop checks the queue. If it is empty, it resets the event, releases the
    ''' mutex and blocks. Otherwise it dequeues one chunk and decodes it. A wake with nothing queued
    ''' jumps back to the check. An exception that escapes DecodeMsg ends the thread until EnableMsg
    ''' restarts it.
    ''' </summary>
    Private Sub tr_Msg()
        Dim s As String = String.Empty
        While Not m_bStop
Retry:
            m_LogMgr.Addlog("Location : tr_Msg", enmLogState.high)
            Try
                m_mutex.WaitOne()
                If m_qMsgs.Count <= 0 Then
                    m_evtMsgs.Reset()
                    m_mutex.ReleaseMutex()
                    m_evtMsgs.WaitOne()
                Else
                    m_mutex.ReleaseMutex()
                End If
            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in sending msg to clients Wakeup", enmLogState.high)
            End Try
            Try
                ' Tested right after waking, because EnableMsg sets the event only to let this
                ' thread see the stop flag.
                If m_bStop Then Exit Sub
                If m_qMsgs.Count > 0 Then
                    s = CStr(m_qMsgs.Dequeue)
                    DecodeMsg(s)
                Else
                    GoTo Retry
                End If
            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in sending msg to clients", enmLogState.high)
                Exit Sub
            End Try
        End While
    End Sub
    ''' <summary>
    ''' Removes spaces, LF and CR, upper-cases the text, then looks up a fixed pair of codes. "
    ''' 800703e6\r\n" becomes "800703E6" and returns " Invalid access to memory ". Any other code
    ''' returns "".
    ''' </summary>
    Public Function GetCustomErrorDescription(ByVal sError As String) As String
        Dim Desc As String = ""
        'REMOVE ADDITIONAL CHARACTERS
        sError = sError.Replace(" ", "").Replace(vbLf, "").Replace(vbCr, "")
        'CONVERT TO UPPER CASE
        sError = sError.ToUpper
        Select Case sError
            Case "800703E6"
                Return " Invalid access to memory "
            Case "8007001F"
                Return " A device attached to the system is not functioning"
            Case Else
                Return Desc
        End Select
    End Function
    ''' <summary>
    ''' Each setter sets m_bStop and waits up to 1 s for its thread, so this can take about 3 s.
    ''' </summary>
    Public Sub DisConnect()
        EnableConnection = False
        EnableMsg = False
        EnableCommands = False
    End Sub
    ''' <summary>
    ''' Starts all three threads for sServer. Returns an empty string on success, or the
    ''' exception message.
    ''' </summary>
    Public Function Connect(ByVal sServer As String) As String
        Try
            ' Set first because tr_Connect reads m_sServer both for the connection and for every
            ' state report.
            m_sServer = sServer
            EnableConnection = True
            EnableMsg = True
            EnableCommands = True
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The stream is taken once per call. Before the first session m_client is Nothing, so
    ''' GetStream throws, the error is logged and the method returns; tr_Command retries about 5 s
    ''' later. It uses the same lost-wakeup-free wait pattern as tr_Msg, with m_mutexCommand and
    ''' m_evtCommand.
    ''' </summary>
    Private Sub Command()
        Dim bytes As [Byte]()
        Dim stream As NetworkStream = Nothing
        Try
            stream = m_client.GetStream()
        Catch ex As Exception
            m_LogMgr.Addlog(ex.Message & " in connecting to comm clients Command thread", enmLogState.high)
            Exit Sub
        End Try

        Dim smsg As String = String.Empty
        While Not m_bStop
Retry2:
            m_LogMgr.Addlog("Location: Command", enmLogState.high)
            Try
                m_mutexCommand.WaitOne()
                If m_qCommand.Count <= 0 Then
                    m_evtCommand.Reset()
                    m_mutexCommand.ReleaseMutex()
                    m_evtCommand.WaitOne()
                Else
                    m_mutexCommand.ReleaseMutex()
                End If
            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in connecting to com client Syncrinozation", enmLogState.high)
            End Try
            Try
                If m_bStop Then Exit Sub
                If m_qCommand.Count > 0 Then
                    ' Peek rather than Dequeue, so a command leaves the queue only after its Write
                    ' succeeded. A failed write leaves it at the head when the thread exits.
                    smsg = CStr(m_qCommand.Peek)
                    bytes = System.Text.Encoding.GetEncoding(1256).GetBytes(smsg)
                    stream.Write(bytes, 0, bytes.Length)
                    ' Consecutive writes are spaced at least 10 ms apart.
                    Thread.Sleep(10)
                    ' The credential text is masked before the command is shown in the log.
                    smsg = smsg.Replace("<THW_CREDENTIAL>", "[****]")
                    g_main.BeginInvoke(g_main._dlgAddTHWlog, Server, smsg, TMsgType.Command)
                    m_qCommand.Dequeue()
                    Threading.Interlocked.Add(m_nSentBytes, bytes.Length)
                Else
                    GoTo Retry2
                End If
            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in sending Command to client", enmLogState.high)
                Exit Sub
            End Try
        End While
        ' Reached only when the loop ends through m_bStop; "#0#RESET!" is then written as the last
        ' data on this stream.
        Try
            bytes = System.Text.Encoding.GetEncoding(1256).GetBytes("#0#RESET!")
            stream.Write(bytes, 0, bytes.Length)
        Catch ex As Exception
            m_LogMgr.Addlog(ex.Message & " in sending Command to client", enmLogState.high)
        End Try
    End Sub

    ''' <summary>
    ''' Calls Command after 50 ms. If Command returns without a stop request, because the stream was
    ''' unavailable or a write failed, it waits about 5 s and tries again with a fresh GetStream.
    ''' </summary>
    Private Sub tr_Command()

        While Not m_bStop
            m_LogMgr.Addlog("Location : tr_Command", enmLogState.high)
            Try
                Thread.Sleep(50)
                Command()
                If m_bStop Then Exit While

            Catch ex As Exception
                m_LogMgr.Addlog(ex.Message & " in sending Command to client tr_command", enmLogState.high)

            End Try
            For i As Integer = 0 To 100
                If m_bStop Then Exit Sub
                Thread.Sleep(50)
            Next
        End While
    End Sub
    ''' <summary>
    ''' Clears only the outgoing text queue. Entries in m_CommandMgr stay until answered, cleared or
    ''' timed out.
    ''' </summary>
    Public Sub ClearCommands()
        m_mutexCommand.WaitOne()
        m_qCommand.Clear()
        m_mutexCommand.ReleaseMutex()
    End Sub
    ''' <summary>
    ''' Nothing is registered with m_CommandMgr, so no reply is matched to this text. This is how
    ''' the login credential is sent.
    ''' </summary>
    Public Sub SendCommand(ByVal sS As String)
        m_mutexCommand.WaitOne()
        m_qCommand.Enqueue(sS + vbCr)
        m_evtCommand.Set()
        m_mutexCommand.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' The entry is registered before its text is queued, so a fast reply cannot arrive before
    ''' there is an entry to match. The text is queued even when registration returned Nothing.
    ''' </summary>
    Private Function AddCommand(ByVal sS As String) As clsCommand
        'Add Commands Attention
        Dim MyCommand As clsCommand = Nothing

        'Add Command To CommandMgr
        MyCommand = m_CommandMgr.AddCommand(sS)

        'Add Command To Queue
        m_mutexCommand.WaitOne()
        m_qCommand.Enqueue(sS + vbCr)
        m_evtCommand.Set()
        m_mutexCommand.ReleaseMutex()

        Return MyCommand


    End Function


    ''' <summary>
    ''' Creates the threads without starting them and defaults the server to the local machine name.
    ''' Queue.Synchronized makes single queue calls thread-safe; the mutexes also make the
    ''' check-then-wait step atomic. Creating m_CommandMgr starts its timeout timer at once.
    ''' </summary>
    Public Sub New(ByRef m As clsLogMgr)
        m_trConnect = New Threading.Thread(AddressOf tr_Connect)
        m_trMsg = New Threading.Thread(AddressOf tr_Msg)
        m_evtMsgs = New Threading.ManualResetEvent(False)
        m_mutex = New Threading.Mutex(False)
        m_qMsgs = New Queue
        m_qMsgs = Queue.Synchronized(m_qMsgs)
        m_qCommand = New Queue
        m_qCommand = Queue.Synchronized(m_qCommand)
        m_trCommand = New Threading.Thread(AddressOf tr_Command)
        m_sServer = My.Computer.Name
        m_LogMgr = m
        m_CommandMgr = New clsCommandsMgr
    End Sub
    ''' <summary>
    ''' Same setup as the constructor above, with the server name given by the caller.
    ''' </summary>
    Public Sub New(ByRef m As clsLogMgr, ByVal sServer As String)
        m_trConnect = New Threading.Thread(AddressOf tr_Connect)
        m_trMsg = New Threading.Thread(AddressOf tr_Msg)
        m_evtMsgs = New Threading.ManualResetEvent(False)
        m_mutex = New Threading.Mutex(False)
        m_qMsgs = New Queue
        m_qMsgs = Queue.Synchronized(m_qMsgs)
        m_qCommand = New Queue
        m_qCommand = Queue.Synchronized(m_qCommand)
        m_trCommand = New Threading.Thread(AddressOf tr_Command)
        m_sServer = sServer
        m_LogMgr = m
        m_CommandMgr = New clsCommandsMgr
    End Sub

End Class
