Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode286 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Recorder Servers", 1, 1)
        Me.cmsLv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.THWObjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherEventsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowSavedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClearTHW = New DevComponents.DotNetBar.ButtonX()
        Me.btnPauseTHW = New DevComponents.DotNetBar.ButtonX()
        Me.btnSaveTHW = New DevComponents.DotNetBar.ButtonX()
        Me.btnSendTHW = New DevComponents.DotNetBar.ButtonX()
        Me.cmdTHWCommands = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ListBox1 = New System.Windows.Forms.ListView()
        Me.tcLogs = New System.Windows.Forms.TabControl()
        Me.DCITHWLog = New DevComponents.DotNetBar.DockContainerItem()
        Me.pnlChannel = New System.Windows.Forms.TableLayoutPanel()
        Me.btnVoxSensivity = New DevComponents.DotNetBar.ButtonX()
        Me.btn10 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn50 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn100 = New DevComponents.DotNetBar.ButtonItem()
        Me.txtVoxSensivity = New DevComponents.DotNetBar.TextBoxItem()
        Me.btnSaveMode = New DevComponents.DotNetBar.ButtonX()
        Me.chkDefHox = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkHook = New DevComponents.DotNetBar.CheckBoxItem()
        Me.ckHox = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkConditional = New DevComponents.DotNetBar.CheckBoxItem()
        Me.chkNone = New DevComponents.DotNetBar.CheckBoxItem()
        Me.btnChannelSaveDC = New DevComponents.DotNetBar.ButtonX()
        Me.gbChannelSendmode = New System.Windows.Forms.GroupBox()
        Me.btnChannelAssignFile = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelChangeFile = New DevComponents.DotNetBar.ButtonX()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.rbChannelFileForEver = New System.Windows.Forms.RadioButton()
        Me.rbChannelFileOnce = New System.Windows.Forms.RadioButton()
        Me.rbChannelInc = New System.Windows.Forms.RadioButton()
        Me.rbChannelSlience = New System.Windows.Forms.RadioButton()
        Me.btnChannelChangeLedState = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelLEDREAD = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDGREEN = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDOFF = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDFASTGREENBLINK = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDFASTREDBLINK = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDSLOWGREENBLINK = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelLEDSLOWREDBLINK = New DevComponents.DotNetBar.ButtonItem()
        Me.btnChannelSaveState = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelShowDC = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelShowSignal = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelTestHW = New DevComponents.DotNetBar.ButtonX()
        Me.btnChannelOnlinePlay = New DevComponents.DotNetBar.ButtonX()
        Me.chkDisWatcher = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnUserDTMF = New DevComponents.DotNetBar.ButtonX()
        Me.txtUserDTMF = New System.Windows.Forms.TextBox()
        Me.pnlCard = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCardAddState = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.gbCardIOMode = New System.Windows.Forms.GroupBox()
        Me.chkThirdWrite = New System.Windows.Forms.CheckBox()
        Me.chkThirdRead = New System.Windows.Forms.CheckBox()
        Me.chkSecondRead = New System.Windows.Forms.CheckBox()
        Me.chkFirstRead = New System.Windows.Forms.CheckBox()
        Me.btnCardDetach = New DevComponents.DotNetBar.ButtonX()
        Me.btnCardFirmWare = New DevComponents.DotNetBar.ButtonX()
        Me.btnCardTMS = New DevComponents.DotNetBar.ButtonX()
        Me.chkCardFPGAloopback = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnCardFPGA = New DevComponents.DotNetBar.ButtonX()
        Me.chkCardWatchDogTimer = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnCardResetE1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnCardReAlign = New DevComponents.DotNetBar.ButtonX()
        Me.btnCardResetMsp = New DevComponents.DotNetBar.ButtonX()
        Me.btnCardInfo = New DevComponents.DotNetBar.ButtonX()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnSaveCardData = New DevComponents.DotNetBar.ButtonX()
        Me.chkSeperatedSavecard = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmsEvt = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEvtClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearUnSavedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tv = New System.Windows.Forms.TreeView()
        Me.cmsRegister = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRootRegisterNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTHWServerStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTHWServerAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTHWServerReConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuServerGetCards = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardFPGALoopback = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardE1LoopBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardE1LoopBackNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardE1LoopBackLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardE1LoopBackRemote = New System.Windows.Forms.ToolStripMenuItem()
        Me.DIGITALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.METALICToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PAYLOADToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STBUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCardResetE1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardResetMSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardDetach = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardRealighn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardWatchdogTimerstate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardReadWriteMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadWriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.TMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FPGAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCardAllDataSignal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardAllDataDC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardViewHDLC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCardSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCardGetCardStruct = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelSetLedState = New System.Windows.Forms.ToolStripMenuItem()
        Me.REDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GREENToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FASTGREENBLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLOWGREENBLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FASTREDBLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLOWREDBLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GREENREDBLINKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelE1ChannelLoopBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelE1LoopBackLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelE1LoopBackRemote = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelE1LoopBackNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelOnlineplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelSendMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.SLIENCEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.INCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILEONCEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILEFOREVERToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChannelsep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChannelTestHardWare = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerCommandList = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgTHWObject = New System.Windows.Forms.ImageList(Me.components)
        Me.imgTHWObjectState = New System.Windows.Forms.ImageList(Me.components)
        Me.DockContainerItem1 = New DevComponents.DotNetBar.DockContainerItem()
        Me.DockContainerItem11 = New DevComponents.DotNetBar.DockContainerItem()
        Me.cmbi0 = New DevComponents.Editors.ComboItem()
        Me.cmbi10 = New DevComponents.Editors.ComboItem()
        Me.cmbi30 = New DevComponents.Editors.ComboItem()
        Me.cmbi50 = New DevComponents.Editors.ComboItem()
        Me.cmbi80 = New DevComponents.Editors.ComboItem()
        Me.cmbi90 = New DevComponents.Editors.ComboItem()
        Me.cmbi100 = New DevComponents.Editors.ComboItem()
        Me.DockContainerItem8 = New DevComponents.DotNetBar.DockContainerItem()
        Me.TimerOnlineplay = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.sfd = New System.Windows.Forms.SaveFileDialog()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.DockContainerItem6 = New DevComponents.DotNetBar.DockContainerItem()
        Me.DockContainerItem7 = New DevComponents.DotNetBar.DockContainerItem()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.BalloonTip1 = New DevComponents.DotNetBar.BalloonTip()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.DockContainerItem2 = New DevComponents.DotNetBar.DockContainerItem()
        Me.TextBoxItem1 = New DevComponents.DotNetBar.TextBoxItem()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblTHWState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPoint = New System.Windows.Forms.Label()
        Me.pbTV = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.DockContainerItem5 = New DevComponents.DotNetBar.DockContainerItem()
        Me.PanelDockContainer4 = New DevComponents.DotNetBar.PanelDockContainer()
        Me.DockContainerItem10 = New DevComponents.DotNetBar.DockContainerItem()
        Me.DockContainerItem4 = New DevComponents.DotNetBar.DockContainerItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbCard = New System.Windows.Forms.TabPage()
        Me.tbChannel = New System.Windows.Forms.TabPage()
        Me.tbOnlinePlay = New System.Windows.Forms.TabPage()
        Me.sldFreq = New DevComponents.DotNetBar.Controls.Slider()
        Me.tb = New System.Windows.Forms.TrackBar()
        Me.lblStatus = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.lblWP = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblPP = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.chkAutoFreq = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.tbEvent = New System.Windows.Forms.TabPage()
        Me.pnlEvt = New System.Windows.Forms.Panel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.pnlGeneralSetting = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbStereo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbOfflineDetection = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbUSBWatcher = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.maxRecordTime = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cidTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudFlashTime = New System.Windows.Forms.NumericUpDown()
        Me.numberClearTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ResetMspTime = New System.Windows.Forms.NumericUpDown()
        Me.nudClearStateTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReAlighnTime = New System.Windows.Forms.NumericUpDown()
        Me.RingPatternCount = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.Splitter3 = New System.Windows.Forms.Splitter()
        Me.chkHideLogs = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmsLv.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlChannel.SuspendLayout()
        Me.gbChannelSendmode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlCard.SuspendLayout()
        Me.gbCardIOMode.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.cmsEvt.SuspendLayout()
        Me.cmsRegister.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tbCard.SuspendLayout()
        Me.tbChannel.SuspendLayout()
        Me.tbOnlinePlay.SuspendLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbEvent.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnlGeneralSetting.SuspendLayout()
        CType(Me.maxRecordTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cidTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFlashTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numberClearTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResetMspTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudClearStateTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReAlighnTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RingPatternCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsLv
        '
        Me.cmsLv.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsLv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem, Me.SaveToFileToolStripMenuItem, Me.PauseToolStripMenuItem, Me.ResumeToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ShowSavedDataToolStripMenuItem})
        Me.cmsLv.Name = "cmsLv"
        Me.cmsLv.Size = New System.Drawing.Size(169, 184)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Image = My.Resources.Resources.Deleted
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.ClearToolStripMenuItem.Text = "&Clear"
        '
        'SaveToFileToolStripMenuItem
        '
        Me.SaveToFileToolStripMenuItem.Image = My.Resources.Resources.Cabview002
        Me.SaveToFileToolStripMenuItem.Name = "SaveToFileToolStripMenuItem"
        Me.SaveToFileToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.SaveToFileToolStripMenuItem.Text = "Save to file..."
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.Image = My.Resources.Resources.PauseHS
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.PauseToolStripMenuItem.Text = "&Pause logging"
        '
        'ResumeToolStripMenuItem
        '
        Me.ResumeToolStripMenuItem.Image = My.Resources.Resources.PlayHS
        Me.ResumeToolStripMenuItem.Name = "ResumeToolStripMenuItem"
        Me.ResumeToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.ResumeToolStripMenuItem.Text = "Resume logging"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.THWObjectsToolStripMenuItem, Me.SendCommandToolStripMenuItem, Me.OtherEventsToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'THWObjectsToolStripMenuItem
        '
        Me.THWObjectsToolStripMenuItem.Checked = True
        Me.THWObjectsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.THWObjectsToolStripMenuItem.Name = "THWObjectsToolStripMenuItem"
        Me.THWObjectsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.THWObjectsToolStripMenuItem.Text = "THW Objects"
        '
        'SendCommandToolStripMenuItem
        '
        Me.SendCommandToolStripMenuItem.Checked = True
        Me.SendCommandToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SendCommandToolStripMenuItem.Name = "SendCommandToolStripMenuItem"
        Me.SendCommandToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.SendCommandToolStripMenuItem.Text = "Send Command"
        '
        'OtherEventsToolStripMenuItem
        '
        Me.OtherEventsToolStripMenuItem.Checked = True
        Me.OtherEventsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OtherEventsToolStripMenuItem.Name = "OtherEventsToolStripMenuItem"
        Me.OtherEventsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.OtherEventsToolStripMenuItem.Text = "Other Events"
        '
        'ShowSavedDataToolStripMenuItem
        '
        Me.ShowSavedDataToolStripMenuItem.Image = My.Resources.Resources.Audiodev006
        Me.ShowSavedDataToolStripMenuItem.Name = "ShowSavedDataToolStripMenuItem"
        Me.ShowSavedDataToolStripMenuItem.Size = New System.Drawing.Size(168, 30)
        Me.ShowSavedDataToolStripMenuItem.Text = "Font && Colors"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ListBox1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(523, 112)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClearTHW)
        Me.Panel1.Controls.Add(Me.btnPauseTHW)
        Me.Panel1.Controls.Add(Me.btnSaveTHW)
        Me.Panel1.Controls.Add(Me.btnSendTHW)
        Me.Panel1.Controls.Add(Me.cmdTHWCommands)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 64)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(517, 45)
        Me.Panel1.TabIndex = 1
        '
        'btnClearTHW
        '
        Me.btnClearTHW.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClearTHW.Image = My.Resources.Resources.Deleted
        Me.btnClearTHW.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.btnClearTHW.Location = New System.Drawing.Point(0, 21)
        Me.btnClearTHW.Name = "btnClearTHW"
        Me.btnClearTHW.Size = New System.Drawing.Size(59, 21)
        Me.btnClearTHW.TabIndex = 14
        Me.btnClearTHW.Text = "Clear"
        '
        'btnPauseTHW
        '
        Me.btnPauseTHW.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnPauseTHW.Image = My.Resources.Resources.PauseHS
        Me.btnPauseTHW.Location = New System.Drawing.Point(65, 21)
        Me.btnPauseTHW.Name = "btnPauseTHW"
        Me.btnPauseTHW.PressedImage = My.Resources.Resources.PlayHS
        Me.btnPauseTHW.Size = New System.Drawing.Size(78, 21)
        Me.btnPauseTHW.TabIndex = 14
        Me.btnPauseTHW.Text = "Pause"
        '
        'btnSaveTHW
        '
        Me.btnSaveTHW.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSaveTHW.Image = My.Resources.Resources.saveHS
        Me.btnSaveTHW.Location = New System.Drawing.Point(149, 21)
        Me.btnSaveTHW.Name = "btnSaveTHW"
        Me.btnSaveTHW.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlS)
        Me.btnSaveTHW.Size = New System.Drawing.Size(101, 21)
        Me.btnSaveTHW.TabIndex = 3
        Me.btnSaveTHW.Text = "Save to file..."
        '
        'btnSendTHW
        '
        Me.btnSendTHW.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSendTHW.Location = New System.Drawing.Point(259, 21)
        Me.btnSendTHW.Name = "btnSendTHW"
        Me.btnSendTHW.Size = New System.Drawing.Size(91, 21)
        Me.btnSendTHW.TabIndex = 2
        Me.btnSendTHW.Text = "Send to <b>THW</b>"
        '
        'cmdTHWCommands
        '
        Me.cmdTHWCommands.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmdTHWCommands.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmdTHWCommands.DisplayMember = "Text"
        Me.cmdTHWCommands.Dock = System.Windows.Forms.DockStyle.Top
        Me.cmdTHWCommands.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmdTHWCommands.FormattingEnabled = True
        Me.cmdTHWCommands.ItemHeight = 13
        Me.cmdTHWCommands.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.cmdTHWCommands.Location = New System.Drawing.Point(0, 0)
        Me.cmdTHWCommands.Name = "cmdTHWCommands"
        Me.cmdTHWCommands.Size = New System.Drawing.Size(517, 19)
        Me.cmdTHWCommands.TabIndex = 15
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "CARDS?"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "ABOUT?"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "TIME?"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "LED(card,ch,ledstate)!"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "FPGALOOPBACK(card)!"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.Columns.Add("", 6000)
        Me.ListBox1.ContextMenuStrip = Me.cmsLv
        Me.ListBox1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListBox1.View = System.Windows.Forms.View.Details
        Me.ListBox1.Location = New System.Drawing.Point(3, 3)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(517, 55)
        Me.ListBox1.TabIndex = 2
        '
        'tcLogs
        '
        Me.tcLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcLogs.Location = New System.Drawing.Point(3, 3)
        Me.tcLogs.Name = "tcLogs"
        Me.tcLogs.SelectedIndex = 0
        Me.tcLogs.Size = New System.Drawing.Size(523, 112)
        Me.tcLogs.TabIndex = 0
        '
        'DCITHWLog
        '
        Me.DCITHWLog.Icon = CType(resources.GetObject("DCITHWLog.Icon"), System.Drawing.Icon)
        Me.DCITHWLog.Name = "DCITHWLog"
        Me.DCITHWLog.Text = "THW logs"
        '
        'pnlChannel
        '
        Me.pnlChannel.AutoScroll = True
        Me.pnlChannel.AutoSize = True
        Me.pnlChannel.BackColor = System.Drawing.Color.Transparent
        Me.pnlChannel.ColumnCount = 1
        Me.pnlChannel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlChannel.Controls.Add(Me.btnVoxSensivity, 0, 2)
        Me.pnlChannel.Controls.Add(Me.btnSaveMode, 0, 3)
        Me.pnlChannel.Controls.Add(Me.btnChannelSaveDC, 0, 8)
        Me.pnlChannel.Controls.Add(Me.gbChannelSendmode, 0, 0)
        Me.pnlChannel.Controls.Add(Me.btnChannelChangeLedState, 0, 4)
        Me.pnlChannel.Controls.Add(Me.btnChannelSaveState, 0, 7)
        Me.pnlChannel.Controls.Add(Me.btnChannelShowDC, 0, 6)
        Me.pnlChannel.Controls.Add(Me.btnChannelShowSignal, 0, 5)
        Me.pnlChannel.Controls.Add(Me.btnChannelTestHW, 0, 10)
        Me.pnlChannel.Controls.Add(Me.btnChannelOnlinePlay, 0, 9)
        Me.pnlChannel.Controls.Add(Me.chkDisWatcher, 0, 11)
        Me.pnlChannel.Controls.Add(Me.Panel2, 0, 12)
        Me.pnlChannel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChannel.Location = New System.Drawing.Point(3, 3)
        Me.pnlChannel.Name = "pnlChannel"
        Me.pnlChannel.RowCount = 13
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 183.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlChannel.Size = New System.Drawing.Size(249, 472)
        Me.pnlChannel.TabIndex = 6
        '
        'btnVoxSensivity
        '
        Me.btnVoxSensivity.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnVoxSensivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnVoxSensivity.Location = New System.Drawing.Point(3, 206)
        Me.btnVoxSensivity.Name = "btnVoxSensivity"
        Me.btnVoxSensivity.Size = New System.Drawing.Size(243, 29)
        Me.btnVoxSensivity.SplitButton = True
        Me.btnVoxSensivity.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn10, Me.btn50, Me.btn100, Me.txtVoxSensivity})
        Me.btnVoxSensivity.TabIndex = 18
        Me.btnVoxSensivity.Text = "VoxSensivity"
        '
        'btn10
        '
        Me.btn10.GlobalItem = False
        Me.btn10.ImagePaddingHorizontal = 8
        Me.btn10.Name = "btn10"
        Me.btn10.Text = "10%"
        '
        'btn50
        '
        Me.btn50.GlobalItem = False
        Me.btn50.ImagePaddingHorizontal = 8
        Me.btn50.Name = "btn50"
        Me.btn50.Text = "50%"
        '
        'btn100
        '
        Me.btn100.GlobalItem = False
        Me.btn100.ImagePaddingHorizontal = 8
        Me.btn100.Name = "btn100"
        Me.btn100.Text = "100%"
        '
        'txtVoxSensivity
        '
        Me.txtVoxSensivity.Caption = "custom"
        Me.txtVoxSensivity.GlobalItem = False
        Me.txtVoxSensivity.Name = "txtVoxSensivity"
        '
        'btnSaveMode
        '
        Me.btnSaveMode.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSaveMode.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSaveMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveMode.Image = CType(resources.GetObject("btnSaveMode.Image"), System.Drawing.Image)
        Me.btnSaveMode.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnSaveMode.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnSaveMode.Location = New System.Drawing.Point(3, 241)
        Me.btnSaveMode.Name = "btnSaveMode"
        Me.btnSaveMode.Size = New System.Drawing.Size(243, 29)
        Me.btnSaveMode.SplitButton = True
        Me.btnSaveMode.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.chkDefHox, Me.chkHook, Me.ckHox, Me.chkConditional, Me.chkNone})
        Me.btnSaveMode.TabIndex = 14
        Me.btnSaveMode.Text = "Save Mode  ."
        '
        'chkDefHox
        '
        Me.chkDefHox.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkDefHox.Checked = True
        Me.chkDefHox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefHox.GlobalItem = False
        Me.chkDefHox.Name = "chkDefHox"
        Me.chkDefHox.Text = "DefHox"
        '
        'chkHook
        '
        Me.chkHook.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkHook.GlobalItem = False
        Me.chkHook.Name = "chkHook"
        Me.chkHook.Text = "Hook"
        '
        'ckHox
        '
        Me.ckHox.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.ckHox.GlobalItem = False
        Me.ckHox.Name = "ckHox"
        Me.ckHox.Text = "Hox"
        '
        'chkConditional
        '
        Me.chkConditional.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkConditional.GlobalItem = False
        Me.chkConditional.Name = "chkConditional"
        Me.chkConditional.Text = "Conditional"
        '
        'chkNone
        '
        Me.chkNone.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chkNone.GlobalItem = False
        Me.chkNone.Name = "chkNone"
        Me.chkNone.Text = "None"
        '
        'btnChannelSaveDC
        '
        Me.btnChannelSaveDC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelSaveDC.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChannelSaveDC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelSaveDC.Image = CType(resources.GetObject("btnChannelSaveDC.Image"), System.Drawing.Image)
        Me.btnChannelSaveDC.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelSaveDC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelSaveDC.Location = New System.Drawing.Point(3, 416)
        Me.btnChannelSaveDC.Name = "btnChannelSaveDC"
        Me.btnChannelSaveDC.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelSaveDC.TabIndex = 14
        Me.btnChannelSaveDC.Text = "Save DC    ."
        '
        'gbChannelSendmode
        '
        Me.gbChannelSendmode.BackColor = System.Drawing.Color.Transparent
        Me.gbChannelSendmode.Controls.Add(Me.btnChannelAssignFile)
        Me.gbChannelSendmode.Controls.Add(Me.btnChannelChangeFile)
        Me.gbChannelSendmode.Controls.Add(Me.txtFilePath)
        Me.gbChannelSendmode.Controls.Add(Me.rbChannelFileForEver)
        Me.gbChannelSendmode.Controls.Add(Me.rbChannelFileOnce)
        Me.gbChannelSendmode.Controls.Add(Me.rbChannelInc)
        Me.gbChannelSendmode.Controls.Add(Me.rbChannelSlience)
        Me.gbChannelSendmode.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbChannelSendmode.Location = New System.Drawing.Point(3, 3)
        Me.gbChannelSendmode.Name = "gbChannelSendmode"
        Me.gbChannelSendmode.Size = New System.Drawing.Size(243, 167)
        Me.gbChannelSendmode.TabIndex = 4
        Me.gbChannelSendmode.TabStop = False
        Me.gbChannelSendmode.Text = "Send Mode"
        '
        'btnChannelAssignFile
        '
        Me.btnChannelAssignFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelAssignFile.Enabled = False
        Me.btnChannelAssignFile.Image = CType(resources.GetObject("btnChannelAssignFile.Image"), System.Drawing.Image)
        Me.btnChannelAssignFile.ImageFixedSize = New System.Drawing.Size(28, 25)
        Me.btnChannelAssignFile.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelAssignFile.Location = New System.Drawing.Point(3, 108)
        Me.btnChannelAssignFile.Name = "btnChannelAssignFile"
        Me.btnChannelAssignFile.Size = New System.Drawing.Size(159, 29)
        Me.btnChannelAssignFile.TabIndex = 2
        Me.btnChannelAssignFile.Text = "Test File"
        '
        'btnChannelChangeFile
        '
        Me.btnChannelChangeFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelChangeFile.Location = New System.Drawing.Point(168, 108)
        Me.btnChannelChangeFile.Name = "btnChannelChangeFile"
        Me.btnChannelChangeFile.Size = New System.Drawing.Size(45, 29)
        Me.btnChannelChangeFile.TabIndex = 2
        Me.btnChannelChangeFile.Text = "..."
        '
        'txtFilePath
        '
        Me.txtFilePath.BackColor = System.Drawing.Color.White
        Me.txtFilePath.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtFilePath.Location = New System.Drawing.Point(3, 144)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(237, 20)
        Me.txtFilePath.TabIndex = 1
        '
        'rbChannelFileForEver
        '
        Me.rbChannelFileForEver.AutoSize = True
        Me.rbChannelFileForEver.Location = New System.Drawing.Point(8, 83)
        Me.rbChannelFileForEver.Name = "rbChannelFileForEver"
        Me.rbChannelFileForEver.Size = New System.Drawing.Size(80, 17)
        Me.rbChannelFileForEver.TabIndex = 0
        Me.rbChannelFileForEver.TabStop = True
        Me.rbChannelFileForEver.Text = "File for ever"
        Me.rbChannelFileForEver.UseVisualStyleBackColor = True
        '
        'rbChannelFileOnce
        '
        Me.rbChannelFileOnce.AutoSize = True
        Me.rbChannelFileOnce.Location = New System.Drawing.Point(7, 60)
        Me.rbChannelFileOnce.Name = "rbChannelFileOnce"
        Me.rbChannelFileOnce.Size = New System.Drawing.Size(68, 17)
        Me.rbChannelFileOnce.TabIndex = 0
        Me.rbChannelFileOnce.TabStop = True
        Me.rbChannelFileOnce.Text = "File once"
        Me.rbChannelFileOnce.UseVisualStyleBackColor = True
        '
        'rbChannelInc
        '
        Me.rbChannelInc.AutoSize = True
        Me.rbChannelInc.Location = New System.Drawing.Point(7, 37)
        Me.rbChannelInc.Name = "rbChannelInc"
        Me.rbChannelInc.Size = New System.Drawing.Size(86, 17)
        Me.rbChannelInc.TabIndex = 0
        Me.rbChannelInc.TabStop = True
        Me.rbChannelInc.Text = "Inceremental"
        Me.rbChannelInc.UseVisualStyleBackColor = True
        '
        'rbChannelSlience
        '
        Me.rbChannelSlience.AutoSize = True
        Me.rbChannelSlience.Location = New System.Drawing.Point(7, 17)
        Me.rbChannelSlience.Name = "rbChannelSlience"
        Me.rbChannelSlience.Size = New System.Drawing.Size(60, 17)
        Me.rbChannelSlience.TabIndex = 0
        Me.rbChannelSlience.TabStop = True
        Me.rbChannelSlience.Text = "Slience"
        Me.rbChannelSlience.UseVisualStyleBackColor = True
        '
        'btnChannelChangeLedState
        '
        Me.btnChannelChangeLedState.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelChangeLedState.AutoExpandOnClick = True
        Me.btnChannelChangeLedState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelChangeLedState.Image = CType(resources.GetObject("btnChannelChangeLedState.Image"), System.Drawing.Image)
        Me.btnChannelChangeLedState.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelChangeLedState.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelChangeLedState.Location = New System.Drawing.Point(3, 276)
        Me.btnChannelChangeLedState.Name = "btnChannelChangeLedState"
        Me.btnChannelChangeLedState.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelChangeLedState.StopPulseOnMouseOver = False
        Me.btnChannelChangeLedState.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btnChannelLEDREAD, Me.btnChannelLEDGREEN, Me.btnChannelLEDOFF, Me.btnChannelLEDFASTGREENBLINK, Me.btnChannelLEDFASTREDBLINK, Me.btnChannelLEDSLOWGREENBLINK, Me.btnChannelLEDSLOWREDBLINK})
        Me.btnChannelChangeLedState.TabIndex = 2
        Me.btnChannelChangeLedState.Text = "Led state       ."
        '
        'btnChannelLEDREAD
        '
        Me.btnChannelLEDREAD.GlobalItem = False
        Me.btnChannelLEDREAD.Icon = CType(resources.GetObject("btnChannelLEDREAD.Icon"), System.Drawing.Icon)
        Me.btnChannelLEDREAD.ImagePaddingHorizontal = 8
        Me.btnChannelLEDREAD.Name = "btnChannelLEDREAD"
        Me.btnChannelLEDREAD.PopupSide = DevComponents.DotNetBar.ePopupSide.Left
        Me.btnChannelLEDREAD.PopupWidth = 216
        Me.btnChannelLEDREAD.Text = "RED"
        '
        'btnChannelLEDGREEN
        '
        Me.btnChannelLEDGREEN.GlobalItem = False
        Me.btnChannelLEDGREEN.Icon = CType(resources.GetObject("btnChannelLEDGREEN.Icon"), System.Drawing.Icon)
        Me.btnChannelLEDGREEN.ImagePaddingHorizontal = 8
        Me.btnChannelLEDGREEN.Name = "btnChannelLEDGREEN"
        Me.btnChannelLEDGREEN.Text = "GREEN"
        '
        'btnChannelLEDOFF
        '
        Me.btnChannelLEDOFF.GlobalItem = False
        Me.btnChannelLEDOFF.Icon = CType(resources.GetObject("btnChannelLEDOFF.Icon"), System.Drawing.Icon)
        Me.btnChannelLEDOFF.ImagePaddingHorizontal = 8
        Me.btnChannelLEDOFF.Name = "btnChannelLEDOFF"
        Me.btnChannelLEDOFF.Text = "OFF"
        '
        'btnChannelLEDFASTGREENBLINK
        '
        Me.btnChannelLEDFASTGREENBLINK.GlobalItem = False
        Me.btnChannelLEDFASTGREENBLINK.ImagePaddingHorizontal = 8
        Me.btnChannelLEDFASTGREENBLINK.Name = "btnChannelLEDFASTGREENBLINK"
        Me.btnChannelLEDFASTGREENBLINK.Text = "FAST GREEN BLINK"
        '
        'btnChannelLEDFASTREDBLINK
        '
        Me.btnChannelLEDFASTREDBLINK.GlobalItem = False
        Me.btnChannelLEDFASTREDBLINK.ImagePaddingHorizontal = 8
        Me.btnChannelLEDFASTREDBLINK.Name = "btnChannelLEDFASTREDBLINK"
        Me.btnChannelLEDFASTREDBLINK.Text = "FAST RED BLINK"
        '
        'btnChannelLEDSLOWGREENBLINK
        '
        Me.btnChannelLEDSLOWGREENBLINK.GlobalItem = False
        Me.btnChannelLEDSLOWGREENBLINK.ImagePaddingHorizontal = 8
        Me.btnChannelLEDSLOWGREENBLINK.Name = "btnChannelLEDSLOWGREENBLINK"
        Me.btnChannelLEDSLOWGREENBLINK.Text = "SLOW GREEN BLINK"
        '
        'btnChannelLEDSLOWREDBLINK
        '
        Me.btnChannelLEDSLOWREDBLINK.GlobalItem = False
        Me.btnChannelLEDSLOWREDBLINK.ImagePaddingHorizontal = 8
        Me.btnChannelLEDSLOWREDBLINK.Name = "btnChannelLEDSLOWREDBLINK"
        Me.btnChannelLEDSLOWREDBLINK.Text = "SLOW RED BLINK"
        '
        'btnChannelSaveState
        '
        Me.btnChannelSaveState.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelSaveState.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChannelSaveState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelSaveState.Image = CType(resources.GetObject("btnChannelSaveState.Image"), System.Drawing.Image)
        Me.btnChannelSaveState.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelSaveState.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelSaveState.Location = New System.Drawing.Point(3, 381)
        Me.btnChannelSaveState.Name = "btnChannelSaveState"
        Me.btnChannelSaveState.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelSaveState.TabIndex = 2
        Me.btnChannelSaveState.Text = "Start Save  ."
        '
        'btnChannelShowDC
        '
        Me.btnChannelShowDC.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelShowDC.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChannelShowDC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelShowDC.Image = CType(resources.GetObject("btnChannelShowDC.Image"), System.Drawing.Image)
        Me.btnChannelShowDC.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelShowDC.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelShowDC.Location = New System.Drawing.Point(3, 346)
        Me.btnChannelShowDC.Name = "btnChannelShowDC"
        Me.btnChannelShowDC.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelShowDC.TabIndex = 2
        Me.btnChannelShowDC.Text = "Show DC   ."
        '
        'btnChannelShowSignal
        '
        Me.btnChannelShowSignal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelShowSignal.BackColor = System.Drawing.Color.Transparent
        Me.btnChannelShowSignal.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChannelShowSignal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelShowSignal.Image = CType(resources.GetObject("btnChannelShowSignal.Image"), System.Drawing.Image)
        Me.btnChannelShowSignal.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelShowSignal.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelShowSignal.Location = New System.Drawing.Point(3, 311)
        Me.btnChannelShowSignal.Name = "btnChannelShowSignal"
        Me.btnChannelShowSignal.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelShowSignal.TabIndex = 2
        Me.btnChannelShowSignal.Text = "Show Signal"
        '
        'btnChannelTestHW
        '
        Me.btnChannelTestHW.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelTestHW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelTestHW.Image = CType(resources.GetObject("btnChannelTestHW.Image"), System.Drawing.Image)
        Me.btnChannelTestHW.ImageFixedSize = New System.Drawing.Size(35, 35)
        Me.btnChannelTestHW.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelTestHW.Location = New System.Drawing.Point(3, 486)
        Me.btnChannelTestHW.Name = "btnChannelTestHW"
        Me.btnChannelTestHW.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelTestHW.TabIndex = 5
        Me.btnChannelTestHW.Text = "Test Channel"
        '
        'btnChannelOnlinePlay
        '
        Me.btnChannelOnlinePlay.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnChannelOnlinePlay.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnChannelOnlinePlay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnChannelOnlinePlay.Image = CType(resources.GetObject("btnChannelOnlinePlay.Image"), System.Drawing.Image)
        Me.btnChannelOnlinePlay.ImageFixedSize = New System.Drawing.Size(30, 27)
        Me.btnChannelOnlinePlay.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnChannelOnlinePlay.Location = New System.Drawing.Point(3, 451)
        Me.btnChannelOnlinePlay.Name = "btnChannelOnlinePlay"
        Me.btnChannelOnlinePlay.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlO)
        Me.btnChannelOnlinePlay.Size = New System.Drawing.Size(243, 29)
        Me.btnChannelOnlinePlay.TabIndex = 6
        Me.btnChannelOnlinePlay.Text = "OnlinePlay ."
        '
        'chkDisWatcher
        '
        Me.chkDisWatcher.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDisWatcher.Location = New System.Drawing.Point(3, 521)
        Me.chkDisWatcher.Name = "chkDisWatcher"
        Me.chkDisWatcher.Size = New System.Drawing.Size(243, 29)
        Me.chkDisWatcher.TabIndex = 19
        Me.chkDisWatcher.Text = "DisWatcher"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnUserDTMF)
        Me.Panel2.Controls.Add(Me.txtUserDTMF)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 556)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(243, 29)
        Me.Panel2.TabIndex = 20
        '
        'btnUserDTMF
        '
        Me.btnUserDTMF.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnUserDTMF.Location = New System.Drawing.Point(7, 3)
        Me.btnUserDTMF.Name = "btnUserDTMF"
        Me.btnUserDTMF.Size = New System.Drawing.Size(60, 18)
        Me.btnUserDTMF.TabIndex = 22
        Me.btnUserDTMF.Text = "User DTMF"
        '
        'txtUserDTMF
        '
        Me.txtUserDTMF.BackColor = System.Drawing.Color.White
        Me.txtUserDTMF.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtUserDTMF.Location = New System.Drawing.Point(118, 0)
        Me.txtUserDTMF.Name = "txtUserDTMF"
        Me.txtUserDTMF.Size = New System.Drawing.Size(125, 20)
        Me.txtUserDTMF.TabIndex = 21
        '
        'pnlCard
        '
        Me.pnlCard.AutoScroll = True
        Me.pnlCard.BackColor = System.Drawing.Color.Transparent
        Me.pnlCard.ColumnCount = 1
        Me.pnlCard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlCard.Controls.Add(Me.chkCardAddState, 0, 1)
        Me.pnlCard.Controls.Add(Me.gbCardIOMode, 0, 0)
        Me.pnlCard.Controls.Add(Me.btnCardDetach, 0, 11)
        Me.pnlCard.Controls.Add(Me.btnCardFirmWare, 0, 5)
        Me.pnlCard.Controls.Add(Me.btnCardTMS, 0, 6)
        Me.pnlCard.Controls.Add(Me.chkCardFPGAloopback, 0, 3)
        Me.pnlCard.Controls.Add(Me.btnCardFPGA, 0, 7)
        Me.pnlCard.Controls.Add(Me.chkCardWatchDogTimer, 0, 2)
        Me.pnlCard.Controls.Add(Me.btnCardResetE1, 0, 10)
        Me.pnlCard.Controls.Add(Me.btnCardReAlign, 0, 8)
        Me.pnlCard.Controls.Add(Me.btnCardResetMsp, 0, 9)
        Me.pnlCard.Controls.Add(Me.btnCardInfo, 0, 12)
        Me.pnlCard.Controls.Add(Me.Panel4, 0, 4)
        Me.pnlCard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCard.Location = New System.Drawing.Point(3, 3)
        Me.pnlCard.Name = "pnlCard"
        Me.pnlCard.RowCount = 13
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.pnlCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlCard.Size = New System.Drawing.Size(249, 472)
        Me.pnlCard.TabIndex = 4
        '
        'chkCardAddState
        '
        Me.chkCardAddState.AutoSize = True
        Me.chkCardAddState.BackColor = System.Drawing.Color.Transparent
        Me.chkCardAddState.Location = New System.Drawing.Point(3, 115)
        Me.chkCardAddState.Name = "chkCardAddState"
        Me.chkCardAddState.Size = New System.Drawing.Size(70, 15)
        Me.chkCardAddState.TabIndex = 14
        Me.chkCardAddState.Text = "Add State"
        '
        'gbCardIOMode
        '
        Me.gbCardIOMode.BackColor = System.Drawing.Color.Transparent
        Me.gbCardIOMode.Controls.Add(Me.chkThirdWrite)
        Me.gbCardIOMode.Controls.Add(Me.chkThirdRead)
        Me.gbCardIOMode.Controls.Add(Me.chkSecondRead)
        Me.gbCardIOMode.Controls.Add(Me.chkFirstRead)
        Me.gbCardIOMode.Location = New System.Drawing.Point(3, 3)
        Me.gbCardIOMode.Name = "gbCardIOMode"
        Me.gbCardIOMode.Size = New System.Drawing.Size(236, 96)
        Me.gbCardIOMode.TabIndex = 12
        Me.gbCardIOMode.TabStop = False
        Me.gbCardIOMode.Text = "I/O modes"
        '
        'chkThirdWrite
        '
        Me.chkThirdWrite.AutoSize = True
        Me.chkThirdWrite.Location = New System.Drawing.Point(9, 73)
        Me.chkThirdWrite.Name = "chkThirdWrite"
        Me.chkThirdWrite.Size = New System.Drawing.Size(51, 17)
        Me.chkThirdWrite.TabIndex = 1
        Me.chkThirdWrite.Text = "Write"
        Me.chkThirdWrite.UseVisualStyleBackColor = True
        '
        'chkThirdRead
        '
        Me.chkThirdRead.AutoSize = True
        Me.chkThirdRead.Location = New System.Drawing.Point(9, 50)
        Me.chkThirdRead.Name = "chkThirdRead"
        Me.chkThirdRead.Size = New System.Drawing.Size(79, 17)
        Me.chkThirdRead.TabIndex = 1
        Me.chkThirdRead.Text = "Third Read"
        Me.chkThirdRead.UseVisualStyleBackColor = True
        '
        'chkSecondRead
        '
        Me.chkSecondRead.AutoSize = True
        Me.chkSecondRead.Location = New System.Drawing.Point(9, 32)
        Me.chkSecondRead.Name = "chkSecondRead"
        Me.chkSecondRead.Size = New System.Drawing.Size(92, 17)
        Me.chkSecondRead.TabIndex = 1
        Me.chkSecondRead.Text = "Second Read"
        Me.chkSecondRead.UseVisualStyleBackColor = True
        '
        'chkFirstRead
        '
        Me.chkFirstRead.AutoSize = True
        Me.chkFirstRead.Location = New System.Drawing.Point(9, 14)
        Me.chkFirstRead.Name = "chkFirstRead"
        Me.chkFirstRead.Size = New System.Drawing.Size(74, 17)
        Me.chkFirstRead.TabIndex = 1
        Me.chkFirstRead.Text = "First Read"
        Me.chkFirstRead.UseVisualStyleBackColor = True
        '
        'btnCardDetach
        '
        Me.btnCardDetach.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardDetach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardDetach.Image = CType(resources.GetObject("btnCardDetach.Image"), System.Drawing.Image)
        Me.btnCardDetach.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardDetach.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardDetach.Location = New System.Drawing.Point(3, 407)
        Me.btnCardDetach.Name = "btnCardDetach"
        Me.btnCardDetach.Size = New System.Drawing.Size(243, 27)
        Me.btnCardDetach.TabIndex = 1
        Me.btnCardDetach.Text = "Detach                  ."
        '
        'btnCardFirmWare
        '
        Me.btnCardFirmWare.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardFirmWare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardFirmWare.Image = CType(resources.GetObject("btnCardFirmWare.Image"), System.Drawing.Image)
        Me.btnCardFirmWare.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardFirmWare.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardFirmWare.Location = New System.Drawing.Point(3, 195)
        Me.btnCardFirmWare.Name = "btnCardFirmWare"
        Me.btnCardFirmWare.Size = New System.Drawing.Size(243, 29)
        Me.btnCardFirmWare.TabIndex = 1
        Me.btnCardFirmWare.Text = "Download FiramWare"
        '
        'btnCardTMS
        '
        Me.btnCardTMS.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardTMS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardTMS.Image = CType(resources.GetObject("btnCardTMS.Image"), System.Drawing.Image)
        Me.btnCardTMS.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardTMS.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardTMS.Location = New System.Drawing.Point(3, 230)
        Me.btnCardTMS.Name = "btnCardTMS"
        Me.btnCardTMS.Size = New System.Drawing.Size(243, 29)
        Me.btnCardTMS.TabIndex = 1
        Me.btnCardTMS.Text = "Download TMS        ."
        '
        'chkCardFPGAloopback
        '
        Me.chkCardFPGAloopback.AutoSize = True
        Me.chkCardFPGAloopback.BackColor = System.Drawing.Color.Transparent
        Me.chkCardFPGAloopback.Location = New System.Drawing.Point(3, 154)
        Me.chkCardFPGAloopback.Name = "chkCardFPGAloopback"
        Me.chkCardFPGAloopback.Size = New System.Drawing.Size(98, 15)
        Me.chkCardFPGAloopback.TabIndex = 2
        Me.chkCardFPGAloopback.Text = "Fpga LoppBack"
        '
        'btnCardFPGA
        '
        Me.btnCardFPGA.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardFPGA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardFPGA.Image = CType(resources.GetObject("btnCardFPGA.Image"), System.Drawing.Image)
        Me.btnCardFPGA.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardFPGA.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardFPGA.Location = New System.Drawing.Point(3, 265)
        Me.btnCardFPGA.Name = "btnCardFPGA"
        Me.btnCardFPGA.Size = New System.Drawing.Size(243, 29)
        Me.btnCardFPGA.TabIndex = 1
        Me.btnCardFPGA.Text = "Download FPGA      ."
        '
        'chkCardWatchDogTimer
        '
        Me.chkCardWatchDogTimer.AutoSize = True
        Me.chkCardWatchDogTimer.BackColor = System.Drawing.Color.Transparent
        Me.chkCardWatchDogTimer.Location = New System.Drawing.Point(3, 133)
        Me.chkCardWatchDogTimer.Name = "chkCardWatchDogTimer"
        Me.chkCardWatchDogTimer.Size = New System.Drawing.Size(104, 15)
        Me.chkCardWatchDogTimer.TabIndex = 2
        Me.chkCardWatchDogTimer.Text = "WatchDog Timer"
        '
        'btnCardResetE1
        '
        Me.btnCardResetE1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardResetE1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardResetE1.Image = CType(resources.GetObject("btnCardResetE1.Image"), System.Drawing.Image)
        Me.btnCardResetE1.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardResetE1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardResetE1.Location = New System.Drawing.Point(3, 370)
        Me.btnCardResetE1.Name = "btnCardResetE1"
        Me.btnCardResetE1.Size = New System.Drawing.Size(243, 31)
        Me.btnCardResetE1.TabIndex = 1
        Me.btnCardResetE1.Text = "ResetE1                ."
        '
        'btnCardReAlign
        '
        Me.btnCardReAlign.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardReAlign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardReAlign.Image = CType(resources.GetObject("btnCardReAlign.Image"), System.Drawing.Image)
        Me.btnCardReAlign.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardReAlign.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardReAlign.Location = New System.Drawing.Point(3, 300)
        Me.btnCardReAlign.Name = "btnCardReAlign"
        Me.btnCardReAlign.Size = New System.Drawing.Size(243, 29)
        Me.btnCardReAlign.TabIndex = 1
        Me.btnCardReAlign.Text = "ReAlign                  ."
        '
        'btnCardResetMsp
        '
        Me.btnCardResetMsp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardResetMsp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardResetMsp.Image = CType(resources.GetObject("btnCardResetMsp.Image"), System.Drawing.Image)
        Me.btnCardResetMsp.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardResetMsp.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardResetMsp.Location = New System.Drawing.Point(3, 335)
        Me.btnCardResetMsp.Name = "btnCardResetMsp"
        Me.btnCardResetMsp.Size = New System.Drawing.Size(243, 29)
        Me.btnCardResetMsp.TabIndex = 1
        Me.btnCardResetMsp.Text = "ResetMSP              ."
        '
        'btnCardInfo
        '
        Me.btnCardInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCardInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCardInfo.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnCardInfo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnCardInfo.Location = New System.Drawing.Point(3, 440)
        Me.btnCardInfo.Name = "btnCardInfo"
        Me.btnCardInfo.Size = New System.Drawing.Size(243, 29)
        Me.btnCardInfo.TabIndex = 1
        Me.btnCardInfo.Text = "Card Information   ."
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnSaveCardData)
        Me.Panel4.Controls.Add(Me.chkSeperatedSavecard)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 171)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(243, 18)
        Me.Panel4.TabIndex = 15
        '
        'btnSaveCardData
        '
        Me.btnSaveCardData.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSaveCardData.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnSaveCardData.ImageFixedSize = New System.Drawing.Size(28, 26)
        Me.btnSaveCardData.ImagePosition = DevComponents.DotNetBar.eImagePosition.Right
        Me.btnSaveCardData.Location = New System.Drawing.Point(5, 1)
        Me.btnSaveCardData.Name = "btnSaveCardData"
        Me.btnSaveCardData.Size = New System.Drawing.Size(102, 16)
        Me.btnSaveCardData.TabIndex = 14
        Me.btnSaveCardData.Text = "Save Card Data"
        '
        'chkSeperatedSavecard
        '
        Me.chkSeperatedSavecard.AutoSize = True
        Me.chkSeperatedSavecard.BackColor = System.Drawing.Color.Transparent
        Me.chkSeperatedSavecard.Checked = True
        Me.chkSeperatedSavecard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeperatedSavecard.CheckValue = "Y"
        Me.chkSeperatedSavecard.Location = New System.Drawing.Point(128, 3)
        Me.chkSeperatedSavecard.Name = "chkSeperatedSavecard"
        Me.chkSeperatedSavecard.Size = New System.Drawing.Size(66, 15)
        Me.chkSeperatedSavecard.TabIndex = 2
        Me.chkSeperatedSavecard.Text = "Seprated"
        '
        'cmsEvt
        '
        Me.cmsEvt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEvtClear, Me.ClearUnSavedToolStripMenuItem})
        Me.cmsEvt.Name = "cmsEvt"
        Me.cmsEvt.Size = New System.Drawing.Size(151, 48)
        '
        'mnuEvtClear
        '
        Me.mnuEvtClear.Image = My.Resources.Resources.Deleted
        Me.mnuEvtClear.Name = "mnuEvtClear"
        Me.mnuEvtClear.Size = New System.Drawing.Size(150, 22)
        Me.mnuEvtClear.Text = "Clear"
        '
        'ClearUnSavedToolStripMenuItem
        '
        Me.ClearUnSavedToolStripMenuItem.Image = My.Resources.Resources.NosaveHS
        Me.ClearUnSavedToolStripMenuItem.Name = "ClearUnSavedToolStripMenuItem"
        Me.ClearUnSavedToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ClearUnSavedToolStripMenuItem.Text = "Clear UnSaved"
        '
        'Tv
        '
        Me.Tv.AllowDrop = True
        Me.Tv.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.Tv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Tv.ContextMenuStrip = Me.cmsRegister
        Me.Tv.Controls.Add(Me.lblPoint)
        Me.Tv.Controls.Add(Me.pbTV)
        Me.Tv.Controls.Add(Me.StatusStrip1)
        Me.Tv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Tv.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tv.FullRowSelect = True
        Me.Tv.HideSelection = False
        Me.Tv.HotTracking = True
        Me.Tv.ImageIndex = 0
        Me.Tv.ImageList = Me.imgTHWObject
        Me.Tv.Location = New System.Drawing.Point(0, 0)
        Me.Tv.Name = "Tv"
        TreeNode286.ImageIndex = 1
        TreeNode286.Name = "Node0"
        TreeNode286.SelectedImageIndex = 1
        TreeNode286.StateImageKey = "Empty.png"
        TreeNode286.Text = "Recorder Servers"
        Me.Tv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode286})
        Me.Tv.SelectedImageIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.Tv, False)
        Me.Tv.ShowNodeToolTips = True
        Me.Tv.Size = New System.Drawing.Size(290, 357)
        Me.Tv.StateImageList = Me.imgTHWObjectState
        Me.Tv.TabIndex = 1
        '
        'cmsRegister
        '
        Me.cmsRegister.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsRegister.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRootRegisterNew, Me.mnuSetting, Me.mnuTHWServerStart, Me.mnuTHWServerAbout, Me.mnuTHWServerReConnect, Me.mnuServerSep2, Me.mnuServerGetCards, Me.mnuCardFPGALoopback, Me.mnuCardE1LoopBack, Me.mnuCardSep2, Me.mnuCardResetE1, Me.mnuCardResetMSP, Me.mnuCardDetach, Me.mnuCardRealighn, Me.mnuCardWatchdogTimerstate, Me.mnuCardReadWriteMode, Me.mnuCardDownload, Me.mnuCardSep1, Me.mnuCardAllDataSignal, Me.mnuCardAllDataDC, Me.mnuCardViewHDLC, Me.mnuCardRefresh, Me.mnuCardSep3, Me.mnuCardGetCardStruct, Me.mnuChannelSetLedState, Me.mnuChannelE1ChannelLoopBack, Me.mnuChannelOnlineplay, Me.mnuChannelSendMode, Me.mnuChannelsep1, Me.mnuChannelTestHardWare, Me.mnuServerCommandList})
        Me.cmsRegister.Name = "cmsRegister"
        Me.cmsRegister.Size = New System.Drawing.Size(219, 726)
        '
        'mnuRootRegisterNew
        '
        Me.mnuRootRegisterNew.Image = My.Resources.Resources.Explorer001
        Me.mnuRootRegisterNew.Name = "mnuRootRegisterNew"
        Me.mnuRootRegisterNew.Size = New System.Drawing.Size(218, 30)
        Me.mnuRootRegisterNew.Text = "Register new THW service"
        '
        'mnuSetting
        '
        Me.mnuSetting.Image = CType(resources.GetObject("mnuSetting.Image"), System.Drawing.Image)
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.Size = New System.Drawing.Size(218, 30)
        Me.mnuSetting.Text = "Setting"
        '
        'mnuTHWServerStart
        '
        Me.mnuTHWServerStart.Name = "mnuTHWServerStart"
        Me.mnuTHWServerStart.Size = New System.Drawing.Size(218, 30)
        Me.mnuTHWServerStart.Text = "Start NorvivexTHW Service"
        '
        'mnuTHWServerAbout
        '
        Me.mnuTHWServerAbout.Image = CType(resources.GetObject("mnuTHWServerAbout.Image"), System.Drawing.Image)
        Me.mnuTHWServerAbout.Name = "mnuTHWServerAbout"
        Me.mnuTHWServerAbout.Size = New System.Drawing.Size(218, 30)
        Me.mnuTHWServerAbout.Text = "About..."
        '
        'mnuTHWServerReConnect
        '
        Me.mnuTHWServerReConnect.Image = CType(resources.GetObject("mnuTHWServerReConnect.Image"), System.Drawing.Image)
        Me.mnuTHWServerReConnect.Name = "mnuTHWServerReConnect"
        Me.mnuTHWServerReConnect.Size = New System.Drawing.Size(218, 30)
        Me.mnuTHWServerReConnect.Text = "ReConnect"
        '
        'mnuServerSep2
        '
        Me.mnuServerSep2.Name = "mnuServerSep2"
        Me.mnuServerSep2.Size = New System.Drawing.Size(215, 6)
        '
        'mnuServerGetCards
        '
        Me.mnuServerGetCards.Image = CType(resources.GetObject("mnuServerGetCards.Image"), System.Drawing.Image)
        Me.mnuServerGetCards.Name = "mnuServerGetCards"
        Me.mnuServerGetCards.Size = New System.Drawing.Size(218, 30)
        Me.mnuServerGetCards.Text = "Get Cards list"
        '
        'mnuCardFPGALoopback
        '
        Me.mnuCardFPGALoopback.Checked = True
        Me.mnuCardFPGALoopback.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCardFPGALoopback.Name = "mnuCardFPGALoopback"
        Me.mnuCardFPGALoopback.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardFPGALoopback.Text = "FPGA loopback"
        '
        'mnuCardE1LoopBack
        '
        Me.mnuCardE1LoopBack.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCardE1LoopBackNone, Me.mnuCardE1LoopBackLocal, Me.mnuCardE1LoopBackRemote, Me.DIGITALToolStripMenuItem, Me.METALICToolStripMenuItem, Me.PAYLOADToolStripMenuItem, Me.STBUSToolStripMenuItem})
        Me.mnuCardE1LoopBack.Name = "mnuCardE1LoopBack"
        Me.mnuCardE1LoopBack.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardE1LoopBack.Text = "E1LoopBack"
        '
        'mnuCardE1LoopBackNone
        '
        Me.mnuCardE1LoopBackNone.Checked = True
        Me.mnuCardE1LoopBackNone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCardE1LoopBackNone.Name = "mnuCardE1LoopBackNone"
        Me.mnuCardE1LoopBackNone.Size = New System.Drawing.Size(127, 22)
        Me.mnuCardE1LoopBackNone.Text = "NONE"
        '
        'mnuCardE1LoopBackLocal
        '
        Me.mnuCardE1LoopBackLocal.Name = "mnuCardE1LoopBackLocal"
        Me.mnuCardE1LoopBackLocal.Size = New System.Drawing.Size(127, 22)
        Me.mnuCardE1LoopBackLocal.Text = "LOCAL"
        '
        'mnuCardE1LoopBackRemote
        '
        Me.mnuCardE1LoopBackRemote.Name = "mnuCardE1LoopBackRemote"
        Me.mnuCardE1LoopBackRemote.Size = New System.Drawing.Size(127, 22)
        Me.mnuCardE1LoopBackRemote.Text = "REMOTE"
        '
        'DIGITALToolStripMenuItem
        '
        Me.DIGITALToolStripMenuItem.Name = "DIGITALToolStripMenuItem"
        Me.DIGITALToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.DIGITALToolStripMenuItem.Text = "DIGITAL"
        '
        'METALICToolStripMenuItem
        '
        Me.METALICToolStripMenuItem.Name = "METALICToolStripMenuItem"
        Me.METALICToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.METALICToolStripMenuItem.Text = "METALIC"
        '
        'PAYLOADToolStripMenuItem
        '
        Me.PAYLOADToolStripMenuItem.Name = "PAYLOADToolStripMenuItem"
        Me.PAYLOADToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.PAYLOADToolStripMenuItem.Text = "PAYLOAD"
        '
        'STBUSToolStripMenuItem
        '
        Me.STBUSToolStripMenuItem.Name = "STBUSToolStripMenuItem"
        Me.STBUSToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.STBUSToolStripMenuItem.Text = "STBUS"
        '
        'mnuCardSep2
        '
        Me.mnuCardSep2.Name = "mnuCardSep2"
        Me.mnuCardSep2.Size = New System.Drawing.Size(215, 6)
        '
        'mnuCardResetE1
        '
        Me.mnuCardResetE1.Name = "mnuCardResetE1"
        Me.mnuCardResetE1.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardResetE1.Text = "ResetE1"
        '
        'mnuCardResetMSP
        '
        Me.mnuCardResetMSP.Name = "mnuCardResetMSP"
        Me.mnuCardResetMSP.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardResetMSP.Text = "ResetMSP"
        '
        'mnuCardDetach
        '
        Me.mnuCardDetach.Image = CType(resources.GetObject("mnuCardDetach.Image"), System.Drawing.Image)
        Me.mnuCardDetach.Name = "mnuCardDetach"
        Me.mnuCardDetach.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardDetach.Text = "Detach"
        '
        'mnuCardRealighn
        '
        Me.mnuCardRealighn.Name = "mnuCardRealighn"
        Me.mnuCardRealighn.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardRealighn.Text = "ReAlign"
        '
        'mnuCardWatchdogTimerstate
        '
        Me.mnuCardWatchdogTimerstate.Checked = True
        Me.mnuCardWatchdogTimerstate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCardWatchdogTimerstate.Name = "mnuCardWatchdogTimerstate"
        Me.mnuCardWatchdogTimerstate.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardWatchdogTimerstate.Text = "Watchdog timer"
        '
        'mnuCardReadWriteMode
        '
        Me.mnuCardReadWriteMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadToolStripMenuItem, Me.WriteToolStripMenuItem, Me.ReadWriteToolStripMenuItem, Me.NoneToolStripMenuItem})
        Me.mnuCardReadWriteMode.Name = "mnuCardReadWriteMode"
        Me.mnuCardReadWriteMode.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardReadWriteMode.Text = "Read/Write Mode"
        '
        'ReadToolStripMenuItem
        '
        Me.ReadToolStripMenuItem.Name = "ReadToolStripMenuItem"
        Me.ReadToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ReadToolStripMenuItem.Text = "READ"
        '
        'WriteToolStripMenuItem
        '
        Me.WriteToolStripMenuItem.Name = "WriteToolStripMenuItem"
        Me.WriteToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.WriteToolStripMenuItem.Text = "WRITE"
        '
        'ReadWriteToolStripMenuItem
        '
        Me.ReadWriteToolStripMenuItem.Checked = True
        Me.ReadWriteToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadWriteToolStripMenuItem.Name = "ReadWriteToolStripMenuItem"
        Me.ReadWriteToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ReadWriteToolStripMenuItem.Text = "READ&&WRITE"
        '
        'NoneToolStripMenuItem
        '
        Me.NoneToolStripMenuItem.Name = "NoneToolStripMenuItem"
        Me.NoneToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.NoneToolStripMenuItem.Text = "None"
        '
        'mnuCardDownload
        '
        Me.mnuCardDownload.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TMSToolStripMenuItem, Me.FPGAToolStripMenuItem, Me.FirmwareToolStripMenuItem})
        Me.mnuCardDownload.Name = "mnuCardDownload"
        Me.mnuCardDownload.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardDownload.Text = "Download"
        '
        'TMSToolStripMenuItem
        '
        Me.TMSToolStripMenuItem.Name = "TMSToolStripMenuItem"
        Me.TMSToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.TMSToolStripMenuItem.Text = "TMS"
        '
        'FPGAToolStripMenuItem
        '
        Me.FPGAToolStripMenuItem.Name = "FPGAToolStripMenuItem"
        Me.FPGAToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.FPGAToolStripMenuItem.Text = "FPGA"
        '
        'FirmwareToolStripMenuItem
        '
        Me.FirmwareToolStripMenuItem.Name = "FirmwareToolStripMenuItem"
        Me.FirmwareToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.FirmwareToolStripMenuItem.Text = "Firmware"
        '
        'mnuCardSep1
        '
        Me.mnuCardSep1.Name = "mnuCardSep1"
        Me.mnuCardSep1.Size = New System.Drawing.Size(215, 6)
        '
        'mnuCardAllDataSignal
        '
        Me.mnuCardAllDataSignal.Image = CType(resources.GetObject("mnuCardAllDataSignal.Image"), System.Drawing.Image)
        Me.mnuCardAllDataSignal.Name = "mnuCardAllDataSignal"
        Me.mnuCardAllDataSignal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuCardAllDataSignal.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardAllDataSignal.Text = "Show All Signals"
        '
        'mnuCardAllDataDC
        '
        Me.mnuCardAllDataDC.Image = CType(resources.GetObject("mnuCardAllDataDC.Image"), System.Drawing.Image)
        Me.mnuCardAllDataDC.Name = "mnuCardAllDataDC"
        Me.mnuCardAllDataDC.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuCardAllDataDC.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardAllDataDC.Text = "Show All DCs"
        '
        'mnuCardViewHDLC
        '
        Me.mnuCardViewHDLC.Image = CType(resources.GetObject("mnuCardViewHDLC.Image"), System.Drawing.Image)
        Me.mnuCardViewHDLC.Name = "mnuCardViewHDLC"
        Me.mnuCardViewHDLC.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardViewHDLC.Text = "View &HDLC"
        '
        'mnuCardRefresh
        '
        Me.mnuCardRefresh.Image = CType(resources.GetObject("mnuCardRefresh.Image"), System.Drawing.Image)
        Me.mnuCardRefresh.Name = "mnuCardRefresh"
        Me.mnuCardRefresh.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardRefresh.Text = "Refresh Card status"
        '
        'mnuCardSep3
        '
        Me.mnuCardSep3.Name = "mnuCardSep3"
        Me.mnuCardSep3.Size = New System.Drawing.Size(215, 6)
        '
        'mnuCardGetCardStruct
        '
        Me.mnuCardGetCardStruct.Image = My.Resources.Resources.Scarddlg004
        Me.mnuCardGetCardStruct.Name = "mnuCardGetCardStruct"
        Me.mnuCardGetCardStruct.Size = New System.Drawing.Size(218, 30)
        Me.mnuCardGetCardStruct.Text = "Get Card  struct"
        '
        'mnuChannelSetLedState
        '
        Me.mnuChannelSetLedState.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.REDToolStripMenuItem, Me.GREENToolStripMenuItem, Me.OFFToolStripMenuItem, Me.FASTGREENBLINKToolStripMenuItem, Me.SLOWGREENBLINKToolStripMenuItem, Me.FASTREDBLINKToolStripMenuItem, Me.SLOWREDBLINKToolStripMenuItem, Me.GREENREDBLINKToolStripMenuItem})
        Me.mnuChannelSetLedState.Name = "mnuChannelSetLedState"
        Me.mnuChannelSetLedState.ShowShortcutKeys = False
        Me.mnuChannelSetLedState.Size = New System.Drawing.Size(218, 30)
        Me.mnuChannelSetLedState.Text = "Change led state to"
        '
        'REDToolStripMenuItem
        '
        Me.REDToolStripMenuItem.Name = "REDToolStripMenuItem"
        Me.REDToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.REDToolStripMenuItem.Text = "RED"
        '
        'GREENToolStripMenuItem
        '
        Me.GREENToolStripMenuItem.Name = "GREENToolStripMenuItem"
        Me.GREENToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GREENToolStripMenuItem.Text = "GREEN"
        '
        'OFFToolStripMenuItem
        '
        Me.OFFToolStripMenuItem.Name = "OFFToolStripMenuItem"
        Me.OFFToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OFFToolStripMenuItem.Text = "OFF"
        '
        'FASTGREENBLINKToolStripMenuItem
        '
        Me.FASTGREENBLINKToolStripMenuItem.Name = "FASTGREENBLINKToolStripMenuItem"
        Me.FASTGREENBLINKToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FASTGREENBLINKToolStripMenuItem.Text = "FAST GREEN BLINK"
        '
        'SLOWGREENBLINKToolStripMenuItem
        '
        Me.SLOWGREENBLINKToolStripMenuItem.Name = "SLOWGREENBLINKToolStripMenuItem"
        Me.SLOWGREENBLINKToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SLOWGREENBLINKToolStripMenuItem.Text = "SLOW GREEN BLINK"
        '
        'FASTREDBLINKToolStripMenuItem
        '
        Me.FASTREDBLINKToolStripMenuItem.Name = "FASTREDBLINKToolStripMenuItem"
        Me.FASTREDBLINKToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FASTREDBLINKToolStripMenuItem.Text = "FAST RED BLINK"
        '
        'SLOWREDBLINKToolStripMenuItem
        '
        Me.SLOWREDBLINKToolStripMenuItem.Name = "SLOWREDBLINKToolStripMenuItem"
        Me.SLOWREDBLINKToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SLOWREDBLINKToolStripMenuItem.Text = "SLOW RED BLINK"
        '
        'GREENREDBLINKToolStripMenuItem
        '
        Me.GREENREDBLINKToolStripMenuItem.Name = "GREENREDBLINKToolStripMenuItem"
        Me.GREENREDBLINKToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.GREENREDBLINKToolStripMenuItem.Text = "GREEN RED BLINK"
        '
        'mnuChannelE1ChannelLoopBack
        '
        Me.mnuChannelE1ChannelLoopBack.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChannelE1LoopBackLocal, Me.mnuChannelE1LoopBackRemote, Me.mnuChannelE1LoopBackNone})
        Me.mnuChannelE1ChannelLoopBack.Name = "mnuChannelE1ChannelLoopBack"
        Me.mnuChannelE1ChannelLoopBack.Size = New System.Drawing.Size(218, 30)
        Me.mnuChannelE1ChannelLoopBack.Text = "E1 Channel LoopBack"
        '
        'mnuChannelE1LoopBackLocal
        '
        Me.mnuChannelE1LoopBackLocal.Name = "mnuChannelE1LoopBackLocal"
        Me.mnuChannelE1LoopBackLocal.Size = New System.Drawing.Size(115, 22)
        Me.mnuChannelE1LoopBackLocal.Text = "Local"
        '
        'mnuChannelE1LoopBackRemote
        '
        Me.mnuChannelE1LoopBackRemote.Name = "mnuChannelE1LoopBackRemote"
        Me.mnuChannelE1LoopBackRemote.Size = New System.Drawing.Size(115, 22)
        Me.mnuChannelE1LoopBackRemote.Text = "Remote"
        '
        'mnuChannelE1LoopBackNone
        '
        Me.mnuChannelE1LoopBackNone.Name = "mnuChannelE1LoopBackNone"
        Me.mnuChannelE1LoopBackNone.Size = New System.Drawing.Size(115, 22)
        Me.mnuChannelE1LoopBackNone.Text = "None"
        '
        'mnuChannelOnlineplay
        '
        Me.mnuChannelOnlineplay.Image = My.Resources.Resources.AvtapiOffLine_T
        Me.mnuChannelOnlineplay.Name = "mnuChannelOnlineplay"
        Me.mnuChannelOnlineplay.Size = New System.Drawing.Size(218, 30)
        Me.mnuChannelOnlineplay.Text = "Onlineplay"
        '
        'mnuChannelSendMode
        '
        Me.mnuChannelSendMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SLIENCEToolStripMenuItem, Me.INCToolStripMenuItem, Me.FILEONCEToolStripMenuItem, Me.FILEFOREVERToolStripMenuItem})
        Me.mnuChannelSendMode.Name = "mnuChannelSendMode"
        Me.mnuChannelSendMode.Size = New System.Drawing.Size(218, 30)
        Me.mnuChannelSendMode.Text = "SendMode"
        '
        'SLIENCEToolStripMenuItem
        '
        Me.SLIENCEToolStripMenuItem.Checked = True
        Me.SLIENCEToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SLIENCEToolStripMenuItem.Name = "SLIENCEToolStripMenuItem"
        Me.SLIENCEToolStripMenuItem.ShowShortcutKeys = False
        Me.SLIENCEToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SLIENCEToolStripMenuItem.Text = "SLIENCE"
        '
        'INCToolStripMenuItem
        '
        Me.INCToolStripMenuItem.Name = "INCToolStripMenuItem"
        Me.INCToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.INCToolStripMenuItem.Text = "INC."
        '
        'FILEONCEToolStripMenuItem
        '
        Me.FILEONCEToolStripMenuItem.Name = "FILEONCEToolStripMenuItem"
        Me.FILEONCEToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.FILEONCEToolStripMenuItem.Text = "FILEONCE"
        '
        'FILEFOREVERToolStripMenuItem
        '
        Me.FILEFOREVERToolStripMenuItem.Name = "FILEFOREVERToolStripMenuItem"
        Me.FILEFOREVERToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.FILEFOREVERToolStripMenuItem.Text = "FILEFOREVER"
        '
        'mnuChannelsep1
        '
        Me.mnuChannelsep1.Name = "mnuChannelsep1"
        Me.mnuChannelsep1.Size = New System.Drawing.Size(215, 6)
        '
        'mnuChannelTestHardWare
        '
        Me.mnuChannelTestHardWare.Image = My.Resources.Resources.HDNew7
        Me.mnuChannelTestHardWare.Name = "mnuChannelTestHardWare"
        Me.mnuChannelTestHardWare.Size = New System.Drawing.Size(218, 30)
        Me.mnuChannelTestHardWare.Text = "Test Hardware"
        '
        'mnuServerCommandList
        '
        Me.mnuServerCommandList.Name = "mnuServerCommandList"
        Me.mnuServerCommandList.Size = New System.Drawing.Size(218, 30)
        Me.mnuServerCommandList.Text = "Get commands list"
        '
        'imgTHWObject
        '
        Me.imgTHWObject.ImageStream = CType(resources.GetObject("imgTHWObject.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTHWObject.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.imgTHWObject.Images.SetKeyName(0, "Empty.png")
        Me.imgTHWObject.Images.SetKeyName(1, "servers.png")
        Me.imgTHWObject.Images.SetKeyName(2, UNKNOWNSERVER)
        Me.imgTHWObject.Images.SetKeyName(3, CARDOFFLINE)
        Me.imgTHWObject.Images.SetKeyName(4, CARDONLINE)
        Me.imgTHWObject.Images.SetKeyName(5, CHANNEL16OFFLINE)
        Me.imgTHWObject.Images.SetKeyName(6, CHANNEL16ONLINE)
        Me.imgTHWObject.Images.SetKeyName(7, CHANNELOFFLINE)
        Me.imgTHWObject.Images.SetKeyName(8, CHANNELONLINE)
        Me.imgTHWObject.Images.SetKeyName(9, CHANNELONLINERECORDING)
        Me.imgTHWObject.Images.SetKeyName(10, CHANNELZEROOFFLINE)
        Me.imgTHWObject.Images.SetKeyName(11, CHANNELZEROONLINE)
        Me.imgTHWObject.Images.SetKeyName(12, CONNECTEDSERVER)
        Me.imgTHWObject.Images.SetKeyName(13, "RunningServer.png")
        Me.imgTHWObject.Images.SetKeyName(14, STOPEDSERVER)
        Me.imgTHWObject.Images.SetKeyName(15, "on.png")
        Me.imgTHWObject.Images.SetKeyName(16, CHANNELOFFHOOK)
        Me.imgTHWObject.Images.SetKeyName(17, CHANNELOFFHOOKRECORDING)
        Me.imgTHWObject.Images.SetKeyName(18, CHANNELONHOOK)
        Me.imgTHWObject.Images.SetKeyName(19, CHANNELONHOOKRECORDING)
        Me.imgTHWObject.Images.SetKeyName(20, CARDBAD)
        Me.imgTHWObject.Images.SetKeyName(21, CARDOK)
        Me.imgTHWObject.Images.SetKeyName(22, CHANNELRINGING)
        Me.imgTHWObject.Images.SetKeyName(23, CHANNELRINGINGRECORDING)
        '
        'imgTHWObjectState
        '
        Me.imgTHWObjectState.ImageStream = CType(resources.GetObject("imgTHWObjectState.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTHWObjectState.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.imgTHWObjectState.Images.SetKeyName(0, "Empty.png")
        Me.imgTHWObjectState.Images.SetKeyName(1, "on.png")
        Me.imgTHWObjectState.Images.SetKeyName(2, "off.png")
        '
        'DockContainerItem1
        '
        Me.DockContainerItem1.Icon = CType(resources.GetObject("DockContainerItem1.Icon"), System.Drawing.Icon)
        Me.DockContainerItem1.Name = "DockContainerItem1"
        Me.DockContainerItem1.Text = "THW Objects"
        '
        'DockContainerItem11
        '
        Me.DockContainerItem11.Name = "DockContainerItem11"
        Me.DockContainerItem11.Text = "DockContainerItem11"
        '
        'cmbi0
        '
        Me.cmbi0.Text = "0%"
        '
        'cmbi10
        '
        Me.cmbi10.Text = "10%"
        '
        'cmbi30
        '
        Me.cmbi30.Text = "30%"
        '
        'cmbi50
        '
        Me.cmbi50.Text = "50%"
        '
        'cmbi80
        '
        Me.cmbi80.Text = "80%"
        '
        'cmbi90
        '
        Me.cmbi90.Text = "90%"
        '
        'cmbi100
        '
        Me.cmbi100.Text = "100%"
        '
        'DockContainerItem8
        '
        Me.DockContainerItem8.Name = "DockContainerItem8"
        Me.DockContainerItem8.Text = "Other events"
        '
        'TimerOnlineplay
        '
        Me.TimerOnlineplay.Interval = 500
        '
        'TimerLoad
        '
        Me.TimerLoad.Interval = 2000
        '
        'sfd
        '
        Me.sfd.DefaultExt = "txt"
        Me.sfd.Filter = "Text files|*.txt|All files|*.*"
        '
        'Timer
        '
        Me.Timer.Enabled = True
        Me.Timer.Interval = 1000
        '
        'DockContainerItem6
        '
        Me.DockContainerItem6.Name = "DockContainerItem6"
        Me.DockContainerItem6.Text = "DockContainerItem6"
        '
        'DockContainerItem7
        '
        Me.DockContainerItem7.Name = "DockContainerItem7"
        Me.DockContainerItem7.Text = "DockContainerItem7"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.AutoCollapseOnClick = False
        Me.ButtonItem2.AutoExpandOnClick = True
        Me.ButtonItem2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem2.Checked = True
        Me.ButtonItem2.Icon = CType(resources.GetObject("ButtonItem2.Icon"), System.Drawing.Icon)
        Me.ButtonItem2.ImagePaddingHorizontal = 8
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.OptionGroup = "navBar"
        Me.ButtonItem2.Text = "ButtonItem2"
        '
        'BalloonTip1
        '
        Me.BalloonTip1.AutoCloseTimeOut = -1
        Me.BalloonTip1.CaptionIcon = CType(resources.GetObject("BalloonTip1.CaptionIcon"), System.Drawing.Icon)
        Me.BalloonTip1.InitialDelay = 2000
        Me.BalloonTip1.ShowAlways = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.White
        Me.ImageList2.Images.SetKeyName(0, "0.bmp")
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBarX1.Location = New System.Drawing.Point(0, 504)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(803, 23)
        Me.ProgressBarX1.TabIndex = 12
        Me.ProgressBarX1.TextVisible = True
        '
        'DockContainerItem2
        '
        Me.DockContainerItem2.Name = "DockContainerItem2"
        Me.DockContainerItem2.Text = "DockContainerItem2"
        '
        'TextBoxItem1
        '
        Me.TextBoxItem1.GlobalItem = False
        Me.TextBoxItem1.Name = "TextBoxItem1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTHWState, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 450)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(247, 41)
        Me.StatusStrip1.TabIndex = 2
        '
        'lblTHWState
        '
        Me.lblTHWState.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.lblTHWState.DoubleClickEnabled = True
        Me.lblTHWState.Image = My.Resources.Resources.UnknownBlue
        Me.lblTHWState.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.lblTHWState.IsLink = True
        Me.lblTHWState.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblTHWState.LinkColor = System.Drawing.Color.Black
        Me.lblTHWState.Name = "lblTHWState"
        Me.lblTHWState.Size = New System.Drawing.Size(45, 36)
        Me.lblTHWState.Text = "THW"
        Me.lblTHWState.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
        Me.lblTHWState.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.lblTHWState.ToolTipText = "THW"
        Me.lblTHWState.VisitedLinkColor = System.Drawing.Color.Black
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(187, 36)
        Me.ToolStripStatusLabel3.Spring = True
        '
        'lblPoint
        '
        Me.lblPoint.AutoSize = True
        Me.lblPoint.BackColor = System.Drawing.Color.Transparent
        Me.lblPoint.Location = New System.Drawing.Point(116, 123)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(0, 13)
        Me.lblPoint.TabIndex = 12
        '
        'pbTV
        '
        Me.pbTV.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbTV.Location = New System.Drawing.Point(0, 427)
        Me.pbTV.Name = "pbTV"
        Me.pbTV.Size = New System.Drawing.Size(247, 23)
        Me.pbTV.TabIndex = 13
        Me.pbTV.Visible = False
        '
        'DockContainerItem5
        '
        Me.DockContainerItem5.Control = Me.PanelDockContainer4
        Me.DockContainerItem5.Name = "DockContainerItem5"
        Me.DockContainerItem5.Text = "DockContainerItem5"
        '
        'PanelDockContainer4
        '
        Me.PanelDockContainer4.Location = New System.Drawing.Point(3, 23)
        Me.PanelDockContainer4.Name = "PanelDockContainer4"
        Me.PanelDockContainer4.Size = New System.Drawing.Size(772, 32)
        '
        '
        '
        Me.PanelDockContainer4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelDockContainer4.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.PanelDockContainer4.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.PanelDockContainer4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PanelDockContainer4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelDockContainer4.Style.GradientAngle = 90
        Me.PanelDockContainer4.TabIndex = 0
        '
        'DockContainerItem10
        '
        Me.DockContainerItem10.Name = "DockContainerItem10"
        Me.DockContainerItem10.Text = "DockContainerItem10"
        '
        'DockContainerItem4
        '
        Me.DockContainerItem4.Name = "DockContainerItem4"
        Me.DockContainerItem4.Text = "DockContainerItem4"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbCard)
        Me.TabControl1.Controls.Add(Me.tbChannel)
        Me.TabControl1.Controls.Add(Me.tbOnlinePlay)
        Me.TabControl1.Controls.Add(Me.tbEvent)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.TabControl1.Location = New System.Drawing.Point(540, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(263, 504)
        Me.TabControl1.TabIndex = 14
        '
        'tbCard
        '
        Me.tbCard.Controls.Add(Me.pnlCard)
        Me.tbCard.Location = New System.Drawing.Point(4, 22)
        Me.tbCard.Name = "tbCard"
        Me.tbCard.Padding = New System.Windows.Forms.Padding(3)
        Me.tbCard.Size = New System.Drawing.Size(255, 478)
        Me.tbCard.TabIndex = 1
        Me.tbCard.Text = "Card"
        Me.tbCard.UseVisualStyleBackColor = True
        '
        'tbChannel
        '
        Me.tbChannel.Controls.Add(Me.pnlChannel)
        Me.tbChannel.Location = New System.Drawing.Point(4, 22)
        Me.tbChannel.Name = "tbChannel"
        Me.tbChannel.Padding = New System.Windows.Forms.Padding(3)
        Me.tbChannel.Size = New System.Drawing.Size(255, 478)
        Me.tbChannel.TabIndex = 0
        Me.tbChannel.Text = "Channel"
        Me.tbChannel.UseVisualStyleBackColor = True
        '
        'tbOnlinePlay
        '
        Me.tbOnlinePlay.Controls.Add(Me.sldFreq)
        Me.tbOnlinePlay.Controls.Add(Me.tb)
        Me.tbOnlinePlay.Controls.Add(Me.lblStatus)
        Me.tbOnlinePlay.Controls.Add(Me.LabelX3)
        Me.tbOnlinePlay.Controls.Add(Me.lblWP)
        Me.tbOnlinePlay.Controls.Add(Me.LabelX2)
        Me.tbOnlinePlay.Controls.Add(Me.lblPP)
        Me.tbOnlinePlay.Controls.Add(Me.LabelX1)
        Me.tbOnlinePlay.Controls.Add(Me.chkAutoFreq)
        Me.tbOnlinePlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbOnlinePlay.Location = New System.Drawing.Point(4, 22)
        Me.tbOnlinePlay.Name = "tbOnlinePlay"
        Me.tbOnlinePlay.Padding = New System.Windows.Forms.Padding(3)
        Me.tbOnlinePlay.Size = New System.Drawing.Size(255, 478)
        Me.tbOnlinePlay.TabIndex = 2
        Me.tbOnlinePlay.Text = "OnlinePlay"
        Me.tbOnlinePlay.UseVisualStyleBackColor = True
        '
        'sldFreq
        '
        Me.sldFreq.BackColor = System.Drawing.Color.Transparent
        Me.sldFreq.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sldFreq.LabelPosition = DevComponents.DotNetBar.eSliderLabelPosition.Bottom
        Me.sldFreq.LabelWidth = 170
        Me.sldFreq.Location = New System.Drawing.Point(3, 434)
        Me.sldFreq.Maximum = 13000
        Me.sldFreq.Minimum = 2000
        Me.sldFreq.Name = "sldFreq"
        Me.sldFreq.Size = New System.Drawing.Size(249, 41)
        Me.sldFreq.TabIndex = 22
        Me.sldFreq.Text = "Frequency"
        Me.sldFreq.Value = 7700
        '
        'tb
        '
        Me.tb.AutoSize = False
        Me.tb.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tb.Dock = System.Windows.Forms.DockStyle.Top
        Me.tb.LargeChange = 500
        Me.tb.Location = New System.Drawing.Point(3, 3)
        Me.tb.Maximum = 2400000
        Me.tb.Name = "tb"
        Me.tb.Size = New System.Drawing.Size(249, 25)
        Me.tb.SmallChange = 10
        Me.tb.TabIndex = 21
        Me.tb.TickFrequency = 100
        Me.tb.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(60, 101)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(50, 13)
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.Text = "UnKnown"
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        Me.LabelX3.Location = New System.Drawing.Point(8, 101)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(49, 23)
        Me.LabelX3.TabIndex = 20
        Me.LabelX3.Text = "<b><u><font color=""#00B7EF"">S</font></u></b>tatus:"
        '
        'lblWP
        '
        Me.lblWP.AutoSize = True
        Me.lblWP.BackColor = System.Drawing.Color.Transparent
        Me.lblWP.Location = New System.Drawing.Point(102, 72)
        Me.lblWP.Name = "lblWP"
        Me.lblWP.Size = New System.Drawing.Size(9, 13)
        Me.lblWP.TabIndex = 18
        Me.lblWP.Text = "0"
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        Me.LabelX2.Location = New System.Drawing.Point(8, 72)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(88, 23)
        Me.LabelX2.TabIndex = 15
        Me.LabelX2.Text = "<b><font color=""#22B14C"">W</font></b>rite <b><font color=""#22B14C"">P</font></b>os" & _
    "ition:"
        '
        'lblPP
        '
        Me.lblPP.AutoSize = True
        Me.lblPP.BackColor = System.Drawing.Color.Transparent
        Me.lblPP.Location = New System.Drawing.Point(102, 48)
        Me.lblPP.Name = "lblPP"
        Me.lblPP.Size = New System.Drawing.Size(9, 13)
        Me.lblPP.TabIndex = 16
        Me.lblPP.Text = "0"
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        Me.LabelX1.Location = New System.Drawing.Point(8, 48)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(70, 14)
        Me.LabelX1.TabIndex = 17
        Me.LabelX1.Text = "<b><font color=""#BA1419"">P</font></b>lay <b><font color=""#BA1419"">P</font></b>osit" & _
    "ion:"
        '
        'chkAutoFreq
        '
        Me.chkAutoFreq.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoFreq.Checked = True
        Me.chkAutoFreq.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoFreq.CheckValue = "Y"
        Me.chkAutoFreq.Location = New System.Drawing.Point(12, 418)
        Me.chkAutoFreq.Name = "chkAutoFreq"
        Me.chkAutoFreq.Size = New System.Drawing.Size(144, 23)
        Me.chkAutoFreq.TabIndex = 14
        Me.chkAutoFreq.Text = "Auto Choose frequency"
        '
        'tbEvent
        '
        Me.tbEvent.Controls.Add(Me.pnlEvt)
        Me.tbEvent.Location = New System.Drawing.Point(4, 22)
        Me.tbEvent.Name = "tbEvent"
        Me.tbEvent.Padding = New System.Windows.Forms.Padding(3)
        Me.tbEvent.Size = New System.Drawing.Size(255, 478)
        Me.tbEvent.TabIndex = 3
        Me.tbEvent.Text = "Event"
        Me.tbEvent.UseVisualStyleBackColor = True
        '
        'pnlEvt
        '
        Me.pnlEvt.ContextMenuStrip = Me.cmsEvt
        Me.pnlEvt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEvt.Location = New System.Drawing.Point(3, 3)
        Me.pnlEvt.Name = "pnlEvt"
        Me.pnlEvt.Size = New System.Drawing.Size(249, 472)
        Me.pnlEvt.TabIndex = 0
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(537, 144)
        Me.TabControl2.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(529, 118)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Event log."
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.tcLogs)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(529, 118)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Managed log."
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnRefresh)
        Me.TabPage3.Controls.Add(Me.btnSave)
        Me.TabPage3.Controls.Add(Me.btnReset)
        Me.TabPage3.Controls.Add(Me.pnlGeneralSetting)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(529, 118)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "General setting"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(468, 92)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(55, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(468, 44)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(55, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(468, 68)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(55, 23)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "&Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'pnlGeneralSetting
        '
        Me.pnlGeneralSetting.Controls.Add(Me.Label15)
        Me.pnlGeneralSetting.Controls.Add(Me.Label18)
        Me.pnlGeneralSetting.Controls.Add(Me.Label20)
        Me.pnlGeneralSetting.Controls.Add(Me.Label11)
        Me.pnlGeneralSetting.Controls.Add(Me.Label10)
        Me.pnlGeneralSetting.Controls.Add(Me.Label8)
        Me.pnlGeneralSetting.Controls.Add(Me.cmbStereo)
        Me.pnlGeneralSetting.Controls.Add(Me.Label2)
        Me.pnlGeneralSetting.Controls.Add(Me.Label7)
        Me.pnlGeneralSetting.Controls.Add(Me.cmbOfflineDetection)
        Me.pnlGeneralSetting.Controls.Add(Me.Label9)
        Me.pnlGeneralSetting.Controls.Add(Me.cmbUSBWatcher)
        Me.pnlGeneralSetting.Controls.Add(Me.Label3)
        Me.pnlGeneralSetting.Controls.Add(Me.maxRecordTime)
        Me.pnlGeneralSetting.Controls.Add(Me.Label4)
        Me.pnlGeneralSetting.Controls.Add(Me.Label16)
        Me.pnlGeneralSetting.Controls.Add(Me.cidTimeOut)
        Me.pnlGeneralSetting.Controls.Add(Me.Label5)
        Me.pnlGeneralSetting.Controls.Add(Me.nudFlashTime)
        Me.pnlGeneralSetting.Controls.Add(Me.numberClearTimeOut)
        Me.pnlGeneralSetting.Controls.Add(Me.Label14)
        Me.pnlGeneralSetting.Controls.Add(Me.ResetMspTime)
        Me.pnlGeneralSetting.Controls.Add(Me.nudClearStateTimeOut)
        Me.pnlGeneralSetting.Controls.Add(Me.Label13)
        Me.pnlGeneralSetting.Controls.Add(Me.Label1)
        Me.pnlGeneralSetting.Controls.Add(Me.ReAlighnTime)
        Me.pnlGeneralSetting.Controls.Add(Me.RingPatternCount)
        Me.pnlGeneralSetting.Controls.Add(Me.Label12)
        Me.pnlGeneralSetting.Controls.Add(Me.Label6)
        Me.pnlGeneralSetting.Enabled = False
        Me.pnlGeneralSetting.Location = New System.Drawing.Point(2, 2)
        Me.pnlGeneralSetting.Name = "pnlGeneralSetting"
        Me.pnlGeneralSetting.Size = New System.Drawing.Size(521, 120)
        Me.pnlGeneralSetting.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(273, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Stereo:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(192, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "[mili second(s)]"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(442, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "[mili second(s)]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(192, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "[second(s)]"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(192, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(59, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "[second(s)]"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(192, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "[mili second(s)]"
        '
        'cmbStereo
        '
        Me.cmbStereo.FormattingEnabled = True
        Me.cmbStereo.Items.AddRange(New Object() {"TRUE", "FALSE"})
        Me.cmbStereo.Location = New System.Drawing.Point(373, 94)
        Me.cmbStereo.Name = "cmbStereo"
        Me.cmbStereo.Size = New System.Drawing.Size(72, 21)
        Me.cmbStereo.TabIndex = 2
        Me.cmbStereo.Text = "TRUE"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Clear state Time Out:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(192, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "[mili second(s)]"
        '
        'cmbOfflineDetection
        '
        Me.cmbOfflineDetection.FormattingEnabled = True
        Me.cmbOfflineDetection.Items.AddRange(New Object() {"TRUE", "FALSE"})
        Me.cmbOfflineDetection.Location = New System.Drawing.Point(373, 76)
        Me.cmbOfflineDetection.Name = "cmbOfflineDetection"
        Me.cmbOfflineDetection.Size = New System.Drawing.Size(72, 21)
        Me.cmbOfflineDetection.TabIndex = 2
        Me.cmbOfflineDetection.Text = "FALSE"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(192, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "[mili second(s)]"
        '
        'cmbUSBWatcher
        '
        Me.cmbUSBWatcher.FormattingEnabled = True
        Me.cmbUSBWatcher.Items.AddRange(New Object() {"TRUE", "FALSE"})
        Me.cmbUSBWatcher.Location = New System.Drawing.Point(373, 56)
        Me.cmbUSBWatcher.Name = "cmbUSBWatcher"
        Me.cmbUSBWatcher.Size = New System.Drawing.Size(72, 21)
        Me.cmbUSBWatcher.TabIndex = 2
        Me.cmbUSBWatcher.Text = "TRUE"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Number clear Time Out:"
        '
        'maxRecordTime
        '
        Me.maxRecordTime.Location = New System.Drawing.Point(122, 75)
        Me.maxRecordTime.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.maxRecordTime.Name = "maxRecordTime"
        Me.maxRecordTime.Size = New System.Drawing.Size(72, 20)
        Me.maxRecordTime.TabIndex = 1
        Me.maxRecordTime.Value = New Decimal(New Integer() {6000, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Cid Time Out:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(273, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Ring pattern count"
        '
        'cidTimeOut
        '
        Me.cidTimeOut.Location = New System.Drawing.Point(122, 57)
        Me.cidTimeOut.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.cidTimeOut.Name = "cidTimeOut"
        Me.cidTimeOut.Size = New System.Drawing.Size(72, 20)
        Me.cidTimeOut.TabIndex = 1
        Me.cidTimeOut.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Max Record time:"
        '
        'nudFlashTime
        '
        Me.nudFlashTime.Location = New System.Drawing.Point(122, 0)
        Me.nudFlashTime.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.nudFlashTime.Name = "nudFlashTime"
        Me.nudFlashTime.Size = New System.Drawing.Size(72, 20)
        Me.nudFlashTime.TabIndex = 1
        Me.nudFlashTime.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'numberClearTimeOut
        '
        Me.numberClearTimeOut.Location = New System.Drawing.Point(122, 38)
        Me.numberClearTimeOut.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.numberClearTimeOut.Name = "numberClearTimeOut"
        Me.numberClearTimeOut.Size = New System.Drawing.Size(72, 20)
        Me.numberClearTimeOut.TabIndex = 1
        Me.numberClearTimeOut.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(273, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "ReAlighn time:"
        '
        'ResetMspTime
        '
        Me.ResetMspTime.Location = New System.Drawing.Point(122, 94)
        Me.ResetMspTime.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.ResetMspTime.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.ResetMspTime.Name = "ResetMspTime"
        Me.ResetMspTime.Size = New System.Drawing.Size(72, 20)
        Me.ResetMspTime.TabIndex = 1
        Me.ResetMspTime.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'nudClearStateTimeOut
        '
        Me.nudClearStateTimeOut.Location = New System.Drawing.Point(122, 19)
        Me.nudClearStateTimeOut.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.nudClearStateTimeOut.Name = "nudClearStateTimeOut"
        Me.nudClearStateTimeOut.Size = New System.Drawing.Size(72, 20)
        Me.nudClearStateTimeOut.TabIndex = 1
        Me.nudClearStateTimeOut.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Reset MSP time:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Flash Time:"
        '
        'ReAlighnTime
        '
        Me.ReAlighnTime.Location = New System.Drawing.Point(373, 0)
        Me.ReAlighnTime.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.ReAlighnTime.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.ReAlighnTime.Name = "ReAlighnTime"
        Me.ReAlighnTime.Size = New System.Drawing.Size(72, 20)
        Me.ReAlighnTime.TabIndex = 1
        Me.ReAlighnTime.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'RingPatternCount
        '
        Me.RingPatternCount.Location = New System.Drawing.Point(373, 20)
        Me.RingPatternCount.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.RingPatternCount.Name = "RingPatternCount"
        Me.RingPatternCount.Size = New System.Drawing.Size(72, 20)
        Me.RingPatternCount.TabIndex = 1
        Me.RingPatternCount.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(273, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Usb watcher:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(273, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Offline detection:"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Splitter1.Location = New System.Drawing.Point(290, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 357)
        Me.Splitter1.TabIndex = 17
        Me.Splitter1.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Splitter2.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 357)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(537, 3)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter3.Location = New System.Drawing.Point(537, 0)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(3, 504)
        Me.Splitter3.TabIndex = 18
        Me.Splitter3.TabStop = False
        '
        'chkHideLogs
        '
        Me.chkHideLogs.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHideLogs.BackColor = System.Drawing.SystemColors.Control
        Me.chkHideLogs.Location = New System.Drawing.Point(250, -1)
        Me.chkHideLogs.Name = "chkHideLogs"
        Me.chkHideLogs.Size = New System.Drawing.Size(65, 21)
        Me.chkHideLogs.TabIndex = 19
        Me.chkHideLogs.Text = "Hide logs"
        Me.chkHideLogs.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkHideLogs)
        Me.Panel3.Controls.Add(Me.TabControl2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 360)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(537, 144)
        Me.Panel3.TabIndex = 20
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(803, 527)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Tv)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MinimumSize = New System.Drawing.Size(712, 489)
        Me.Name = "frmMain"
        Me.Opacity = 0R
        Me.Text = "Recorder Tester"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.cmsLv.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlChannel.ResumeLayout(False)
        Me.gbChannelSendmode.ResumeLayout(False)
        Me.gbChannelSendmode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlCard.ResumeLayout(False)
        Me.pnlCard.PerformLayout()
        Me.gbCardIOMode.ResumeLayout(False)
        Me.gbCardIOMode.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.cmsEvt.ResumeLayout(False)
        Me.cmsRegister.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tbCard.ResumeLayout(False)
        Me.tbChannel.ResumeLayout(False)
        Me.tbChannel.PerformLayout()
        Me.tbOnlinePlay.ResumeLayout(False)
        Me.tbOnlinePlay.PerformLayout()
        CType(Me.tb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbEvent.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.pnlGeneralSetting.ResumeLayout(False)
        Me.pnlGeneralSetting.PerformLayout()
        CType(Me.maxRecordTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cidTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFlashTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numberClearTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResetMspTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudClearStateTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReAlighnTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RingPatternCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
