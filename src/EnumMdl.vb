' Holds program-wide declarations that other code uses without qualification, since Public Module
' members are in scope across the project: one shared form reference, the separator characters for
' reply fields, and enumerations classifying messages, events and device states.
Option Strict On
Option Explicit On
Option Infer On


Public Module EnumMdl
    ''' <summary>
    ''' Shared by all code through the module; it stays Nothing until some code assigns it.
    ''' </summary>
    Public g_main As frmMain

    ''' <summary>
    ''' Separators of the fields in the service's replies.
    ''' </summary>
    Public Class DpCommand
        Public Const COLON As Char = ":"c
        Public Const VerticalLine As Char = "|"c
        Public Const MINUS As Char = "-"c
    End Class

    Public Enum TMsgType
        Comment
        [Event]
        Report
        Command
        Unknown
    End Enum

    Public Enum TEventType
        ATTACH
        DETACH
        DOWNLOADDTMS
        DOWNLOADDFPGA
        DOWNLOADDFIRMWARE
        LEDCHANGED
        NUMBERDETECT
        PULSEDETECT
        CIDDETECT
        CARDERROR
        FPGALOOPBACKCHANGED
        WATCHDOGTIMERSTATECHANGED
        ONHOOK
        OFFHOOK
        STARTSAVE
        STOPSAVE
        BADPATTERNERN
        OKPATTERN
        HOOKLEVELCHANGED
        RING
        RINGTIMEOUT
        SENDMODECHANGED
        DXSNOTFIND
        READWRITEMODE
        REFSTARTSAVE
        REFSTOPSAVE
        SUBSCRIBERDETECT
        UNKNOWN
    End Enum

    ''' <summary>
    ''' Stored as Byte, so each value fits in one byte; values are fixed explicitly from 0 to 5.
    ''' </summary>
    Public Enum enmChannelType As Byte
        ChannelData = 0
        Channel0SpZero = 1
        Channel1SpZero = 2
        Channel0Sp16 = 3
        Channel1Sp16 = 4
        Dummy = 5
    End Enum

    Public Enum enmUserState
        Autothenticated = 0
        LogIn
        LogOut
    End Enum

    Public Enum enmServiceType
        THW = 0
        TPRS = 1
        THWChannels = 2
    End Enum

    Public Enum enmLogState
        ''' <summary>
        ''' Numbering starts at 1, so Mediume is 2 and high is 3; a default-initialised variable of
        ''' this type holds 0, which matches no member.
        ''' </summary>
        None = 1
        Mediume
        high
    End Enum

    Public Enum enmConnectionState
        Connected = 0
        DisConnected
        Connecting
        Unknown
    End Enum

    Public Enum enmHookState
        OnHook = 0
        OffHook
        UnKnown
    End Enum

    Public Enum enmSendMode
        Slience = 0
        Incremental
        FileOnce
        FileForEver
        DTMFOnce
        DTMFForEver
    End Enum

End Module
