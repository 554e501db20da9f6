Partial Class frmDeskPhoneLite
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
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ListViewLineStatus As System.Windows.Forms.ListView
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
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
    Friend WithEvents PanelData As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblMaximize As System.Windows.Forms.Label
End Class
