' Declares the main form's state: file names of the status images for cards, channels and the
' server, references to child forms and client objects, pens, notification delegates, and the
' designer's control fields. The LOC constants are fixed Short values. The image names come in
' state pairs, where a plain variant sits beside a Recording variant. The form is declared
' Partial, so other partial declarations of frmMain merge into this one class.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These offsets pair up on adjacent values: CHANNEL0PORTSLOC and CHANNEL16PORTSLOC are 19 and
    ''' 20, and SPZEROCHANNELCOUNTLOC and SP16CHANNELCOUNTLOC are 23 and 24.
    ''' </summary>
    Private Const CHANNELSIGNALPORTSLOC As Short = 16
    Private Const CHANNEL0PORTSLOC As Short = 19
    Private Const CHANNEL16PORTSLOC As Short = 20
    Private Const DATACHANNELCOUNTLOC As Short = 8
    Private Const SPZEROCHANNELCOUNTLOC As Short = 23
    Private Const SP16CHANNELCOUNTLOC As Short = 24

    ''' <summary>
    ''' Card state images, one file name per state, for online, offline, ok and bad.
    ''' </summary>
    Private Const CARDONLINE As String = "Card-Online.png"
    Private Const CARDOFFLINE As String = "Card-Offline.png"
    Private Const CARDOK As String = "Card-Ok.png"
    Private Const CARDBAD As String = "Card_Bad.png"

    ''' <summary>
    ''' Most channel states have a plain image and a Recording image, so one chosen name shows both
    ''' the line state and whether recording is on.
    ''' </summary>
    Private Const CHANNELONLINE As String = "Channel-Online.png"
    Private Const CHANNELOFFLINE As String = "Channel-Offline.png"
    Private Const CHANNELONLINERECORDING As String = "Channel-Recording.png"
    ''' <summary>
    ''' For channels zero and 16, the ONLINE constant names the Recording image and the OFFLINE
    ''' constant names the plain image.
    ''' </summary>
    Private Const CHANNELZEROONLINE As String = "Channel-Zero-Recording.png"
    Private Const CHANNELZEROOFFLINE As String = "Channel-Zero.png"
    Private Const CHANNEL16ONLINE As String = "Channel-16-Recording.png"
    Private Const CHANNEL16OFFLINE As String = "Channel-16.png"
    Private Const CHANNELOFFHOOK As String = "Channel-OffHookBig.png"
    Private Const CHANNELOFFHOOKRECORDING As String = "Channel-OffHookBig-Recording.png"
    Private Const CHANNELONHOOK As String = "Channel-OnHookBig.png"
    Private Const CHANNELONHOOKRECORDING As String = "Channel-OnHookBig-Recording.png"
    Private Const CHANNELRINGING As String = "Channel-RingBig.png"
    Private Const CHANNELRINGINGRECORDING As String = "Channel-RingBig-Recording.png"

    ''' <summary>
    ''' Server connection images for the connected, stopped and unknown states.
    ''' </summary>
    Private Const CONNECTEDSERVER As String = "ConnectedServer.png"
    Private Const STOPEDSERVER As String = "StoppedServer.png"
    Private Const UNKNOWNSERVER As String = "UnknownServer.png"

    ''' <summary>
    ''' Typed Object, so any member access through m_play is late-bound.
    ''' </summary>
    Public m_play As Object
    Public p_logmgr As clsLogMgr

    ''' <summary>
    ''' Public references to child forms, so other code can reach these instances through the main
    ''' form.
    ''' </summary>
    Public m_frmViewHDLC As frmViewHDLC
    Public m_frmRegister As frmChooseServer
    Public m_frmSignal As frmSignal
    Public m_frmDC As frmDC

    Public m_spl As spl

    Public m_CardStruct As frmCardStruct
    Public m_HardwareTest As frmHardwareTest
    Public m_THWConnection As clsTHWClient
    Private m_onlineplay As clsChannelClient
    Public m_channels As clsChannelClientsMgr


    ''' <summary>
    ''' Generic Collection of Pen objects, addressed by zero-based index.
    ''' </summary>
    Private m_colors As Collections.ObjectModel.Collection(Of Pen)

    ''' <summary>
    ''' Delegate fields, one per notification type. Each field is Nothing until it is assigned, so
    ''' it must be set before it is invoked.
    ''' </summary>
    Public _dlgConnectionStateChanged As dlgConnectionStateChanged
    Public _dlgAddTHWlog As dlgTHWAddlog
    Public _dlgtvStateChanged As dlgtvStateChanged
    Public _dlgHDLCAddlog As dlgHDLCAddlog
    Public _dlgSettingUpdated As dlgSettingUpdated

    ''' <summary>
    ''' Container that the Windows Forms designer uses for components disposed together with the
    ''' form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents fields let Handles clauses attach event handlers. Assigning a new control to a
    ''' field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblWP As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblPP As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkAutoFreq As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents tbEvent As TabPage
    Friend WithEvents pnlEvt As Panel
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents chkFirstRead As CheckBox
    Friend WithEvents chkThirdWrite As CheckBox
    Friend WithEvents chkSecondRead As CheckBox
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents Splitter2 As Splitter
    Friend WithEvents Splitter3 As Splitter
    Friend WithEvents chkHideLogs As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents chkThirdRead As CheckBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    ''' <summary>
    ''' NumericUpDown inputs hold Decimal values limited to each control's Minimum and Maximum.
    ''' </summary>
    Friend WithEvents numberClearTimeOut As NumericUpDown
    Friend WithEvents nudClearStateTimeOut As NumericUpDown
    Friend WithEvents nudFlashTime As NumericUpDown
    Friend WithEvents cidTimeOut As NumericUpDown
    Friend WithEvents maxRecordTime As NumericUpDown
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents ReAlighnTime As NumericUpDown
    Friend WithEvents ResetMspTime As NumericUpDown
    Friend WithEvents Label20 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents RingPatternCount As NumericUpDown
    ''' <summary>
    ''' ComboBox selectors. Their meaning depends on the item list the designer sets up.
    ''' </summary>
    Friend WithEvents cmbUSBWatcher As ComboBox
    Friend WithEvents cmbStereo As ComboBox
    Friend WithEvents cmbOfflineDetection As ComboBox
    ''' <summary>
    ''' Refresh, Save and Reset buttons sit beside the settings inputs. Their effects come from the
    ''' handlers bound to their events.
    ''' </summary>
    Friend WithEvents btnRefresh As Button
    Friend WithEvents pnlGeneralSetting As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents chkSeperatedSavecard As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
