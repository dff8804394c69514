' Stand-in for the THW service: the protocol, the cards' state and the answers computed from it.

''' <summary>What the service knows of one channel of a card.</summary>
Public Class ChannelState
    Public SendMode As String = "SLIENCE"
    Public SaveMode As String = "DEFHOX"
    Public VoxSensivity As Integer = 50
    ''' <summary>The mu-law DC level between off hook and on hook.</summary>
    Public HookLevel As Integer = 200
    Public Led As String = "OFF"
    Public E1LoopBack As String = "NONE"
    Public IncTest, Saving, OffHook, Watcher As Boolean
End Class

''' <summary>What the service knows of one card; its data ports follow from its number.</summary>
Public Class CardState
    Public ReadOnly Id As Integer
    Public ReadOnly Model As String
    Public ReadOnly Channels As New List(Of ChannelState)
    Public Attached As Boolean = True
    Public FpgaLoopBack, WatchDog, IncTest, AddState, SaveData As Boolean
    Public ReadWriteMode As String = "R1R3"
    Public E1LoopBack As String = "NONE"

    Public Sub New(ByVal nId As Integer, ByVal sModel As String, ByVal nChannels As Integer)
        Id = nId
        Model = sModel
        For k As Integer = 1 To nChannels
            Channels.Add(New ChannelState())
        Next
    End Sub
    ''' <summary>The PCM port of channel k, counted from 1.</summary>
    Public Function DataPort(ByVal k As Integer) As Integer
        Return 21000 + Id * 100 + k
    End Function
    Public ReadOnly Property ZeroPort As Integer
        Get
            Return 21000 + Id * 100 + 50
        End Get
    End Property
    Public ReadOnly Property SixteenPort As Integer
        Get
            Return 21000 + Id * 100 + 60
        End Get
    End Property
    Public ReadOnly Property HdlcPort As Integer
        Get
            Return 21000 + Id * 100 + 70
        End Get
    End Property
End Class

Public Class THWServer
    Public Const CommandPort As Integer = 2001
    Private Shared ReadOnly Enc As Encoding = Encoding.GetEncoding(1256)
    Private Shared ReadOnly SendModes() As String = {"SLIENCE", "INC", "FILEONCE", "FILEFOREVER"}
    ''' <summary>The SETTING? rows 1 to 12: the name that sets a value, and its label.</summary>
    Private Shared ReadOnly SettingRows(,) As String = {{"FLASHTIME", "Flash Time"}, {"STATECLEAR", "State Clear TimeOut"},
        {"NUMBERCLEAR", "Number Clear TimeOut"}, {"CIDTIMEOUT", "CID TimeOut"}, {"MAXRECORDTIME", "Max Record Time"},
        {"OFFLINEDETECTION", "Offline Detection"}, {"USBWATCHER", "USB Watcher"}, {"RESETMSPTIME", "Reset MSP Time"},
        {"REALIGHNTIME", "Realign Time"}, {"STEREO", "Stereo"}, {"", "Ring Patterns"}, {"RINGPATTERNCOUNT", "Ring Pattern Count"}}

    Public ReadOnly Cards As New List(Of CardState) From {New CardState(1, "TDM30-RC", 4), New CardState(2, "TDM8-RC", 2)}
    Public ReadOnly Settings As New Dictionary(Of String, String) From {
        {"FLASHTIME", "500"}, {"STATECLEAR", "300"}, {"NUMBERCLEAR", "700"}, {"CIDTIMEOUT", "8"}, {"MAXRECORDTIME", "7200"},
        {"OFFLINEDETECTION", "TRUE"}, {"USBWATCHER", "FALSE"}, {"RESETMSPTIME", "30"}, {"REALIGHNTIME", "60"},
        {"STEREO", "FALSE"}, {"RINGPATTERNCOUNT", "10"}}
    Private ReadOnly m_clients As New List(Of NetworkStream)
    Private ReadOnly m_ports As New List(Of DataPort)
    Private m_listener As TcpListener

    Public Sub Start()
        m_listener = New TcpListener(IPAddress.Loopback, CommandPort)
        m_listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        m_listener.Start()
        StartThread(AddressOf AcceptClients)
        For Each card As CardState In Cards
            For k As Integer = 1 To card.Channels.Count
                m_ports.Add(New DataPort(card, card.DataPort(k), DataPort.Kind.Pcm, k))
            Next
            m_ports.Add(New DataPort(card, card.ZeroPort, DataPort.Kind.Alaw, 0))
            m_ports.Add(New DataPort(card, card.SixteenPort, DataPort.Kind.DC, 0))
            m_ports.Add(New DataPort(card, card.HdlcPort, DataPort.Kind.Hdlc, 0))
        Next
    End Sub

    ''' <summary>Closes every port and connection; Start serves again.</summary>
    Public Sub [Stop]()
        m_listener.Stop()
        For Each port As DataPort In m_ports
            port.Close()
        Next
        m_ports.Clear()
        SyncLock m_clients
            For Each client As NetworkStream In m_clients
                client.Close()
            Next
            m_clients.Clear()
        End SyncLock
    End Sub

    Friend Shared Sub StartThread(ByVal work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub AcceptClients()
        Try
            Do
                Dim client As TcpClient = m_listener.AcceptTcpClient()
                StartThread(Sub() Serve(client))
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    ''' <summary>Asks for the user name and the password, accepts what it is sent, then answers
    ''' each command, which ends with CR.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim pending As String = ""
        Dim stage As Integer = 0
        Dim buffer(1023) As Byte
        Try
            Send(stream, "*Please Enter your UserName")
            Do
                Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                If n = 0 Then Exit Do
                pending &= Enc.GetString(buffer, 0, n)
                Dim cr As Integer = pending.IndexOf(ControlChars.Cr)
                While cr >= 0
                    Dim command As String = pending.Substring(0, cr)
                    pending = pending.Substring(cr + 1)
                    cr = pending.IndexOf(ControlChars.Cr)
                    stage += 1
                    ' The credentials are looked at for a moment, as the service does.
                    If stage <= 2 Then Thread.Sleep(200)
                    If stage = 1 Then
                        Send(stream, "*Please Enter your Password")
                    ElseIf stage = 2 Then
                        Send(stream, "*-------------- WellCome to THW Service --------------")
                        SyncLock m_clients
                            m_clients.Add(stream)
                        End SyncLock
                    Else
                        Dim reply As String = Answer(command)
                        If reply IsNot Nothing Then Send(stream, reply)
                    End If
                End While
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("client left: " & ex.Message)
        End Try
        SyncLock m_clients
            m_clients.Remove(stream)
        End SyncLock
        client.Close()
    End Sub

    ''' <summary>A message is its text and one "."; the text holds no other ".".</summary>
    Private Shared Sub Send(ByVal stream As NetworkStream, ByVal text As String)
        Dim bytes() As Byte = Enc.GetBytes(text.Replace(".", ",") & ".")
        SyncLock stream
            stream.Write(bytes, 0, bytes.Length)
        End SyncLock
    End Sub

    ''' <summary>Sends a line to every logged-in client as it is. A hook event in it also sets
    ''' that channel's hook state, which the DC stream follows.</summary>
    Public Sub SendLine(ByVal line As String)
        Dim m As Match = Regex.Match(line, "^\*\*(ONHOOK|OFFHOOK)\|[^|]*\|(\d+)\|(\d+)\|")
        If m.Success Then
            Dim channel As ChannelState = FindChannel(FindCard(m.Groups(2).Value), m.Groups(3).Value)
            If channel IsNot Nothing Then channel.OffHook = m.Groups(1).Value = "OFFHOOK"
        End If
        Dim bytes() As Byte = Enc.GetBytes(line)
        SyncLock m_clients
            For Each client As NetworkStream In m_clients.ToArray()
                Try
                    SyncLock client
                        client.Write(bytes, 0, bytes.Length)
                    End SyncLock
                Catch ex As Exception
                    m_clients.Remove(client)
                End Try
            Next
        End SyncLock
    End Sub

    ''' <summary>Sends an event: **NAME|time|card|channel|info.</summary>
    Public Sub SendEvent(ByVal name As String, ByVal card As Integer, ByVal channel As Integer, ByVal info As String)
        SendLine("**" & name & "|" & Now.ToString("HHmmss") & "|" & card & "|" & channel & "|" & info.Replace(".", ",") & ".")
    End Sub

    Private Function FindCard(ByVal sId As String) As CardState
        Return Cards.FirstOrDefault(Function(c) c.Id.ToString() = sId.Trim())
    End Function
    Private Shared Function FindChannel(ByVal card As CardState, ByVal sChannel As String) As ChannelState
        Dim k As Integer
        If card Is Nothing OrElse Not Integer.TryParse(sChannel, k) OrElse k < 1 OrElse k > card.Channels.Count Then Return Nothing
        Return card.Channels(k - 1)
    End Function
    Private Shared Function OnOff(ByVal b As Boolean) As String
        Return If(b, "True", "False")
    End Function

    ''' <summary>The answer to one command, computed from the state; Nothing for none.</summary>
    Public Function Answer(ByVal command As String) As String
        Dim text As String = command.Trim(" "c, ControlChars.Lf, ControlChars.NullChar)
        If text = "?" Then Return Help()
        Dim m As Match = Regex.Match(text, "^([A-Za-z0-9# ]+?)\s*(?:\((.*)\))?\s*[!?]?$")
        If Not m.Success Then Return "ERROR: unknown command " & text
        Dim name As String = m.Groups(1).Value.ToUpperInvariant()
        Dim args() As String = m.Groups(2).Value.Split(","c).Select(Function(a) a.Trim()).ToArray()
        Dim value As String = args(args.Length - 1).ToUpperInvariant()
        Select Case name
            Case "ABOUT"
                Return "THW Service stand-in version 1"
            Case "TIME"
                Return "TIME: " & Now.ToString("yyyy/MM/dd HH:mm:ss")
            Case "CLIENTS LIST"
                SyncLock m_clients
                    Return "CLIENTS LIST: " & m_clients.Count
                End SyncLock
            Case "CARDS"
                Dim rows As New List(Of String) From {"CARDS: " & Cards.Count}
                For Each c As CardState In Cards
                    rows.Add("Card " & c.Id & "," & c.Model & ",R2,ALAW," & If(c.Attached, "Attached", "Detached"))
                Next
                Return String.Join(vbCrLf, rows)
            Case "SETTING"
                Dim rows As New List(Of String) From {"SETTING:"}
                For i As Integer = 0 To SettingRows.GetLength(0) - 1
                    Dim key As String = SettingRows(i, 0)
                    rows.Add(SettingRows(i, 1) & ": " & If(key.Length > 0, Settings(key), "1"))
                Next
                Return String.Join(vbCrLf, rows)
            Case "FLASHTIME", "STATECLEAR", "NUMBERCLEAR", "CIDTIMEOUT", "MAXRECORDTIME", "RESETMSPTIME", "REALIGHNTIME", "RINGPATTERNCOUNT"
                Dim n As Integer
                If Not Integer.TryParse(value, n) Then Return name & ": ERROR " & value & " is not a number"
                Settings(name) = n.ToString()
                Return name & ": SUCCESS"
            Case "USBWATCHER"
                If value <> "TRUE" AndAlso value <> "FALSE" Then Return name & ": ERROR " & value & " is not TRUE or FALSE"
                Settings(name) = value
                Return name & ": SUCCESS"
            Case "STEREO"
                If value <> "0" AndAlso value <> "1" Then Return name & ": ERROR " & value & " is not 0 or 1"
                Settings(name) = If(value = "1", "TRUE", "FALSE")
                Return name & ": SUCCESS"
        End Select

        Dim card As CardState = FindCard(args(0))
        If card Is Nothing Then Return name & ": ERROR no card " & args(0)
        Select Case name
            Case "CARDS STRUCT"
                Return CardStruct(card)
            Case "CARDSETTING"
                Return String.Join(vbCrLf, "CARDSETTING: Card " & card.Id, "Card Model: " & card.Model, "FPGA LoopBack: " & OnOff(card.FpgaLoopBack),
                    "ReadWrite Mode: " & card.ReadWriteMode, "Add State: " & OnOff(card.AddState), "Save Card Data: " & OnOff(card.SaveData),
                    "E1 LoopBack: " & card.E1LoopBack, "IncTest: " & OnOff(card.IncTest), "WatchDog Timer: " & OnOff(card.WatchDog))
            Case "FPGALOOPBACK"
                card.FpgaLoopBack = value = "TRUE"
                SendEvent("FPGALOOPBACKCHANGED", card.Id, 0, OnOff(card.FpgaLoopBack))
            Case "WATCHDOGTIMERSTATE"
                card.WatchDog = value = "TRUE"
                SendEvent("WATCHDOGTIMERSTATE", card.Id, 0, OnOff(card.WatchDog))
            Case "ADDSTATE"
                card.AddState = value = "TRUE"
            Case "SAVECARDDATA"
                card.SaveData = value = "TRUE"
            Case "READWRITEMODE"
                card.ReadWriteMode = value
                SendEvent("READWRITEMODE", card.Id, 0, value)
            Case "E1LOOPBACK"
                card.E1LoopBack = value
            Case "DETACH"
                card.Attached = False
                SendEvent("CARDDETACHED", card.Id, 0, "Detached")
            Case "REALIGN", "RESETMSP", "RESETE1"
            Case "DOWNLOADTMS", "DOWNLOADFPGA", "DOWNLOADFIRMWARE"
                StartThread(Sub()
                                For percent As Integer = 0 To 100 Step 20
                                    Thread.Sleep(300)
                                    SendEvent(name, card.Id, 0, percent.ToString())
                                Next
                                SendEvent(name, card.Id, 0, "END")
                            End Sub)
            Case Else
                Return ChannelAnswer(name, card, args, value)
        End Select
        Return name & ": SUCCESS"
    End Function

    Private Function ChannelAnswer(ByVal name As String, ByVal card As CardState, ByVal args() As String, ByVal value As String) As String
        Dim channel As ChannelState = FindChannel(card, If(args.Length > 1, args(1), ""))
        If channel Is Nothing Then
            If name = "SAVESTATE" Then Return "SAVESTATE:" & card.Id & ":STOPPED"
            Return name & ": ERROR no channel " & If(args.Length > 1, args(1), "")
        End If
        Dim k As Integer = card.Channels.IndexOf(channel) + 1
        Dim header As String = " Card " & card.Id & " Channel " & k
        Select Case name
            Case "CHANNELSETTING"
                Return String.Join(vbCrLf, "CHANNELSETTING" & header, "Led: " & channel.Led, "Send Mode: " & channel.SendMode, "IncTest: " & OnOff(channel.IncTest))
            Case "ONLINEINFO"
                Return String.Join(vbCrLf, "ONLINEINFO" & header, "Hook State: " & If(channel.OffHook, "OffHook", "OnHook"),
                    "Send Mode: " & channel.SendMode, "Led: " & channel.Led, "Saving: " & OnOff(channel.Saving), "Watcher: " & OnOff(channel.Watcher),
                    "E1 LoopBack: " & channel.E1LoopBack, "IncTest: " & OnOff(channel.IncTest), "Save Mode: " & channel.SaveMode,
                    "Vox Sensivity: " & channel.VoxSensivity, "Port: " & card.DataPort(k), "Card Model: " & card.Model,
                    "Attached: " & OnOff(card.Attached), "ReadWrite Mode: " & card.ReadWriteMode, "FPGA LoopBack: " & OnOff(card.FpgaLoopBack),
                    "Hook Level: " & channel.HookLevel)
            Case "SAVESTATE"
                Return "SAVESTATE:" & card.Id & ":" & If(channel.Saving, "SAVING", "STOPPED")
            Case "SENDMODE"
                Dim mode As Integer = Array.IndexOf(SendModes, args(2).ToUpperInvariant())
                If mode < 0 Then Return name & ": ERROR unknown mode " & args(2)
                channel.SendMode = SendModes(mode)
                SendEvent("SENDMODECHANGED", card.Id, k, mode & ":" & channel.SendMode)
            Case "LED"
                channel.Led = value
                SendEvent("LEDSTATECHANGED", card.Id, k, value)
            Case "STARTSAVE", "STOPSAVE"
                channel.Saving = name = "STARTSAVE"
                SendEvent(name, card.Id, k, If(channel.Saving, "Saving", "Stopped"))
            Case "USERDTMF"
                SendEvent("DTMFDETECT", card.Id, k, args(2))
            Case "SAVEMODE"
                channel.SaveMode = value
            Case "VOXSENSIVITY"
                If Not Integer.TryParse(value, channel.VoxSensivity) Then Return name & ": ERROR " & value & " is not a number"
            Case "DISWATCHER"
                channel.Watcher = value = "1"
            Case "E1CHLOOPBACK"
                channel.E1LoopBack = value
            Case Else
                Return "ERROR: unknown command " & name
        End Select
        Return name & ": SUCCESS"
    End Function

    ''' <summary>The CARDS STRUCT rows, each at the index the program reads it from.</summary>
    Private Shared Function CardStruct(ByVal card As CardState) As String
        Dim ports As String = "Ports: " & card.Channels.Count
        For k As Integer = 1 To card.Channels.Count
            ports &= "-" & card.DataPort(k)
        Next
        Return String.Join(vbCrLf, "CARDS STRUCT: Card " & card.Id, "BoardJumper ID: 0x1" & card.Id, "Card Model: " & card.Model,
            "Signalling Type: R2", "Samples Coding: A-LAW", "DSP Type: LSI8126A", "Serial: 1000" & card.Id, "IO Modes: LIU INTERNAL PCM",
            "DataChannel Count: " & card.Channels.Count, "E11 Type: LIU ST72374BJ", "E12 Type: LIU ST72374BJ", "Bus: PCI",
            "Features: DMAC256 | LOOPBACK_GPP_FPGA | AGC | ECHO CANCELER |", "Attached: " & OnOff(card.Attached), "FPGA LoopBack: " & OnOff(card.FpgaLoopBack),
            "WatchDog Timer: " & OnOff(card.WatchDog), ports, "ReadWrite Mode: " & card.ReadWriteMode, "E1 LoopBack: " & card.E1LoopBack,
            "Channel Special0: 1-" & card.ZeroPort, "Channel Special16: 1-" & card.SixteenPort, "Special0 Coding: A-LAW", "Special16 Coding: MU-LAW",
            "Channel Special0 Count: 1", "Channel Special16 Count: 1", "HDLC Port: " & card.HdlcPort)
    End Function

    Private Shared Function Help() As String
        Return String.Join(vbCrLf, "*-------------- symbols Description ------------------",
            "ABOUT? TIME? CLIENTS LIST? CARDS? SETTING? : service queries",
            "CARDS STRUCT(c)? CARDSETTING(c)? CHANNELSETTING(c,ch)? ONLINEINFO(c,ch)? SAVESTATE(c,ch)? : card and channel queries",
            "FLASHTIME(v)! STATECLEAR(v)! NUMBERCLEAR(v)! CIDTIMEOUT(v)! MAXRECORDTIME(v)! RESETMSPTIME(v)! REALIGHNTIME(v)! RINGPATTERNCOUNT(v)! USBWATCHER(v)! STEREO(v)! : settings",
            "FPGALOOPBACK(c,v)! WATCHDOGTIMERSTATE(c,v)! ADDSTATE(c,v)! READWRITEMODE(c,m) E1LOOPBACK(c,m) DETACH(c)! REALIGN(c)! RESETMSP(c)! RESETE1(c)! DOWNLOADTMS(c)! DOWNLOADFPGA(c)! DOWNLOADFIRMWARE(c)! SAVECARDDATA(c,s,v)! : cards",
            "SENDMODE(c,ch,m,f,)! LED(c,ch,s) STARTSAVE(c,ch) STOPSAVE(c,ch) SAVEMODE(c,ch,m)! VOXSENSIVITY(c,ch,n)! USERDTMF(c,ch,d)! DISWATCHER(c,ch,v)! E1CHLOOPBACK(c,ch,m) : channels",
            "End of message")
    End Function
End Class
