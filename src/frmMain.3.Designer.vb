Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuTHWServerAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerOnlineplay As System.Windows.Forms.Timer
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents FASTGREENBLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SLOWGREENBLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FASTREDBLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SLOWREDBLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GREENREDBLINKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DIGITALToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents METALICToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PAYLOADToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents DockContainerItem6 As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents DockContainerItem7 As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents DockContainerItem8 As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents mnuChannelSendMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SLIENCEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents INCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FILEONCEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FILEFOREVERToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents STBUSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChannelTestHardWare As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChannelsep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents THWObjectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherEventsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowSavedDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkCardFPGAloopback As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnCardResetMsp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCardResetE1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCardDetach As DevComponents.DotNetBar.ButtonX
    Friend WithEvents chkCardWatchDogTimer As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnCardReAlign As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCardFPGA As DevComponents.DotNetBar.ButtonX
End Class
