Partial Class frmCMS
    Inherits System.Windows.Forms.Form

    Friend WithEvents TimerTick As System.Windows.Forms.Timer
    Private WithEvents label21 As System.Windows.Forms.Label
    Private WithEvents MicProgBar As System.Windows.Forms.ProgressBar
    Private WithEvents label20 As System.Windows.Forms.Label
    Private WithEvents SpkProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressTimer As System.Windows.Forms.Timer
    Public WithEvents CheckSpkMute As System.Windows.Forms.CheckBox
    Friend WithEvents SliderSpkVol As System.Windows.Forms.TrackBar
    Friend WithEvents SliderMicVol As System.Windows.Forms.TrackBar
    Public WithEvents CheckMuteMic As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents ListIncomingCallIds As System.Windows.Forms.ListBox
    Friend WithEvents Panel12Lines As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ListViewLineStatus As System.Windows.Forms.ListView
    Friend WithEvents PanelIncomingCall As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents ListIncomingCall As System.Windows.Forms.ListBox
    Friend WithEvents TimerTickTransfer As System.Windows.Forms.Timer
    Friend WithEvents TimerRemember As System.Windows.Forms.Timer
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents TimerLogin As System.Windows.Forms.Timer
    Public WithEvents cboLineSel As System.Windows.Forms.ComboBox
    Friend WithEvents vsuao As AxVAXSIPUSERAGENTOCXLib.AxVaxSIPUserAgentOCX
    Friend WithEvents PanelCampaign As System.Windows.Forms.Panel
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents PanelScreen As System.Windows.Forms.Panel
    Friend WithEvents lblDisplayLine As System.Windows.Forms.Label
    Friend WithEvents lblScrDisplay As System.Windows.Forms.Label
    Friend WithEvents cmbNumberToDial As System.Windows.Forms.ComboBox

End Class
