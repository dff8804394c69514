''' <summary>
''' Holds the state of one monitored channel: its port, owning client, tree node, type, and card,
''' channel and server names, plus live line state such as hook state, dialed digits, caller ID and
''' ring count. The constructor fills only the identity fields. HookStateChanged then clears
''' whichever digit fields belong to the previous call phase.
''' </summary>
Public Class clsChannelInfo
    Public m_sPort As String
    Public m_Client As clsChannelClient
    Public m_bShowDC As Boolean
    Public m_bShowSignal As Boolean
    Public m_ch16 As System.Windows.Forms.TreeNode
    Public m_type As enmChannelType

    Public m_sCard As String
    Public m_sChannel As String

    Public m_sServeName As String = ""
    Public m_sendMode As enmSendMode
    Public m_bHasSetting As Boolean = False

    Public m_bIncTest As Boolean = False

    ''' <summary>
    ''' Stays UnKnown until HookStateChanged is first called.
    ''' </summary>
    Public m_Hookstate As enmHookState = enmHookState.UnKnown
    Public m_bSaveState As Boolean = False

    Public m_bPatternState As Boolean = False
    Public m_sNumber As String = ""
    Public m_sCID As String = ""
    Public m_sPulseNumber As String = ""

    Public m_nHookLevel As Integer = 65
    Public m_nRing As Integer = 0
    Public m_bRingRefresh As Boolean = False

    Public m_bSaving As Boolean = False
    Dim m_timer As Threading.Timer
    ''' <summary>
    ''' Only copies arguments into fields; every other field keeps its initializer, so settings and
    ''' line state start empty or false.
    ''' </summary>
    Sub New(ByVal port As String, ByRef client As clsChannelClient, ByVal bshowdc As Boolean, ByVal bshowsignal As Boolean, ByRef ch16 As Windows.Forms.TreeNode, ByVal chtype As enmChannelType, ByVal sCard As String, ByVal sChannel As String, ByVal sServerName As String)
        m_sPort = port
        m_Client = client
        m_ch16 = ch16
        m_type = chtype

        m_bShowDC = bshowdc
        m_bShowSignal = bshowsignal

        m_sCard = sCard
        m_sChannel = sChannel
        m_sServeName = sServerName
    End Sub


    ''' <summary>
    ''' Going off hook clears tone digits, pulse digits and the ring count so a new call starts
    ''' empty. Any other state clears the caller ID instead. The new state is stored only after
    ''' clearing.
    ''' </summary>
    Public Sub HookStateChanged(ByVal hs As enmHookState)
        Select Case hs
            Case enmHookState.OffHook
                m_sNumber = ""
                m_sPulseNumber = ""
                m_nRing = 0
            Case Else
                m_sCID = ""
        End Select
        m_Hookstate = hs

    End Sub
End Class
