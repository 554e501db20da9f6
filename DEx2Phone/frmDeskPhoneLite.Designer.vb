Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeskPhoneLite))
        Me.TimerTick = New System.Windows.Forms.Timer(Me.components)
        Me.label21 = New System.Windows.Forms.Label
        Me.MicProgBar = New System.Windows.Forms.ProgressBar
        Me.label20 = New System.Windows.Forms.Label
        Me.SpkProgBar = New System.Windows.Forms.ProgressBar
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CheckSpkMute = New System.Windows.Forms.CheckBox
        Me.SliderSpkVol = New System.Windows.Forms.TrackBar
        Me.SliderMicVol = New System.Windows.Forms.TrackBar
        Me.CheckMuteMic = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListIncomingCallIds = New System.Windows.Forms.ListBox
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListViewLineStatus = New System.Windows.Forms.ListView
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dgrdGrdIncomingCall = New System.Windows.Forms.DataGridView
        Me.CallerID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Callername = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.callid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.ListIncomingCall = New System.Windows.Forms.ListBox
        Me.TimerTickTransfer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRemember = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLogin = New System.Windows.Forms.Timer(Me.components)
        Me.cboLineSel = New System.Windows.Forms.ComboBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.PanelData = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tstBtnAddNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.tstSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.tstFind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.tstAddPhoto = New System.Windows.Forms.ToolStripButton
        Me.tstEraser = New System.Windows.Forms.ToolStripButton
        Me.tstbtnWebBrowser = New System.Windows.Forms.ToolStripButton
        Me.tstSipSettings = New System.Windows.Forms.ToolStripButton
        Me.tstBtnExit = New System.Windows.Forms.ToolStripButton
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.lblProxy = New System.Windows.Forms.Label
        Me.lblUserid = New System.Windows.Forms.Label
        Me.lblStation = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lblCallListInfo = New System.Windows.Forms.Label
        Me.lblCampaign = New System.Windows.Forms.Label
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtAddressClient = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.lblMoreFields = New System.Windows.Forms.Label
        Me.lblMorePhone = New System.Windows.Forms.Label
        Me.txtEmailClient = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtClientZipCode = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPhoneClient = New System.Windows.Forms.TextBox
        Me.dtpNextDateCall = New System.Windows.Forms.DateTimePicker
        Me.lblCallBack = New System.Windows.Forms.Label
        Me.dtpBirthday = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtClientState = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtClientCity = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblShowMapAddress = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.pictContactImg = New System.Windows.Forms.PictureBox
        Me.txtClientName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblClickDial = New System.Windows.Forms.Label
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.chkAutoSearch = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.chkUseFilter = New System.Windows.Forms.CheckBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.Label48 = New System.Windows.Forms.Label
        Me.cmbSearchParams = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.dgrdCallList = New System.Windows.Forms.DataGrid
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.btnDisposition = New System.Windows.Forms.Button
        Me.btnStopDialer = New System.Windows.Forms.Button
        Me.btnStartDialer = New System.Windows.Forms.Button
        Me.Label47 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.dgrdListQueueTime = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.duration = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.dgrdCallHistory = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.vdtetime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pathfile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnRefreshCallHistory = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.dgrdMissedCall = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.btnRefreshMissedCall = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.CheckForceInbandDTMF = New System.Windows.Forms.CheckBox
        Me.CheckAGC = New System.Windows.Forms.CheckBox
        Me.CheckDisturb = New System.Windows.Forms.CheckBox
        Me.CheckMicBoost = New System.Windows.Forms.CheckBox
        Me.CheckEchoCancel = New System.Windows.Forms.CheckBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.CheckG729 = New System.Windows.Forms.CheckBox
        Me.CheckG711U = New System.Windows.Forms.CheckBox
        Me.CheckG711A = New System.Windows.Forms.CheckBox
        Me.CheckiLBC = New System.Windows.Forms.CheckBox
        Me.CheckGSM610 = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListAudioOut = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ListAudioIn = New System.Windows.Forms.ListBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkMuteRecording = New System.Windows.Forms.CheckBox
        Me.TrackBarRecording = New System.Windows.Forms.TrackBar
        Me.tbBalanceRec = New System.Windows.Forms.TrackBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkMutePlayBack = New System.Windows.Forms.CheckBox
        Me.TrackBarPlayback = New System.Windows.Forms.TrackBar
        Me.tbBalancePlayB = New System.Windows.Forms.TrackBar
        Me.tlpQueueOffLine = New System.Windows.Forms.TableLayoutPanel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnRestartQOff = New System.Windows.Forms.Button
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.lblQueueOffTimer = New System.Windows.Forms.Label
        Me.TimerNotify = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBreakTime = New System.Windows.Forms.Timer(Me.components)
        Me.tlpBreakTime = New System.Windows.Forms.TableLayoutPanel
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnRestarBreakTime = New System.Windows.Forms.Button
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.lblBreakTimeTimer = New System.Windows.Forms.Label
        Me.TimerIncomingCall = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWrapup = New System.Windows.Forms.Timer(Me.components)
        Me.tlpWrapTime = New System.Windows.Forms.TableLayoutPanel
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnRestartWrap = New System.Windows.Forms.Button
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.lblWrapTime = New System.Windows.Forms.Label
        Me.cboOutputDevices = New System.Windows.Forms.ComboBox
        Me.cboInputDevices = New System.Windows.Forms.ComboBox
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.tlpBrowser = New System.Windows.Forms.TableLayoutPanel
        Me.panelMap = New System.Windows.Forms.Panel
        Me.btnCloseMap = New System.Windows.Forms.Button
        Me.WebBrowserMap = New System.Windows.Forms.WebBrowser
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tlpBirdday = New System.Windows.Forms.TableLayoutPanel
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnCloseBird = New System.Windows.Forms.Button
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.Label29 = New System.Windows.Forms.Label
        Me.tlpContactPhone = New System.Windows.Forms.TableLayoutPanel
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtMobilePhone = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtOfficePhone = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtWorkPhone = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtResidentialPhone = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.btnCloseContactPhone = New System.Windows.Forms.Button
        Me.tpMoreFields = New System.Windows.Forms.TableLayoutPanel
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.lblCustomLabel6 = New System.Windows.Forms.Label
        Me.txtUserdefined6 = New System.Windows.Forms.TextBox
        Me.lblCustomLabel5 = New System.Windows.Forms.Label
        Me.txtUserdefined5 = New System.Windows.Forms.TextBox
        Me.lblCustomLabel4 = New System.Windows.Forms.Label
        Me.txtUserdefined4 = New System.Windows.Forms.TextBox
        Me.lblCustomLabel3 = New System.Windows.Forms.Label
        Me.txtUserdefined3 = New System.Windows.Forms.TextBox
        Me.lblCustomLabel2 = New System.Windows.Forms.Label
        Me.txtUserdefined2 = New System.Windows.Forms.TextBox
        Me.lblCustomLabel1 = New System.Windows.Forms.Label
        Me.txtUserdefined1 = New System.Windows.Forms.TextBox
        Me.btnMoreFields = New System.Windows.Forms.Button
        Me.tlpCallDispositions = New System.Windows.Forms.TableLayoutPanel
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.lstCallDisposition = New System.Windows.Forms.ListBox
        Me.Panel24 = New System.Windows.Forms.Panel
        Me.btnCloseDisposition = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerQuery = New System.Windows.Forms.Timer(Me.components)
        Me.vsuao = New AxVAXSIPUSERAGENTOCXLib.AxVaxSIPUserAgentOCX
        Me.TimerKeepAliveAgent = New System.Windows.Forms.Timer(Me.components)
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.lblQueueWaiting = New System.Windows.Forms.Label
        Me.lblCallerInfo = New System.Windows.Forms.Label
        Me.lblDisplayInfo = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PanelScreen = New System.Windows.Forms.Panel
        Me.lblDuration = New System.Windows.Forms.Label
        Me.pictImgLine8 = New System.Windows.Forms.PictureBox
        Me.pictImgLine7 = New System.Windows.Forms.PictureBox
        Me.pictImgLine6 = New System.Windows.Forms.PictureBox
        Me.pictImgLine5 = New System.Windows.Forms.PictureBox
        Me.pictImgLine4 = New System.Windows.Forms.PictureBox
        Me.pictImgLine3 = New System.Windows.Forms.PictureBox
        Me.pictImgLine2 = New System.Windows.Forms.PictureBox
        Me.pictImgLine1 = New System.Windows.Forms.PictureBox
        Me.lblimgspk = New System.Windows.Forms.Label
        Me.lblTalkTime = New System.Windows.Forms.Label
        Me.PanelSpk = New System.Windows.Forms.Panel
        Me.chkMuteSpk = New System.Windows.Forms.CheckBox
        Me.tbSpeaker = New System.Windows.Forms.TrackBar
        Me.lblimgmuteon = New System.Windows.Forms.Label
        Me.pictOffLine = New System.Windows.Forms.PictureBox
        Me.lblExtension = New System.Windows.Forms.Label
        Me.lblDisplayLine = New System.Windows.Forms.Label
        Me.lblScrDisplay = New System.Windows.Forms.Label
        Me.cmbNumberToDial = New System.Windows.Forms.ComboBox
        Me.cmdOnOffLine = New System.Windows.Forms.Button
        Me.cmdHangupCall = New System.Windows.Forms.Button
        Me.BtnDialPadNo = New System.Windows.Forms.Button
        Me.BtnDialPad0 = New System.Windows.Forms.Button
        Me.BtnDialPadStar = New System.Windows.Forms.Button
        Me.BnThreeWay = New System.Windows.Forms.Button
        Me.cmdHold = New System.Windows.Forms.Button
        Me.BtnDialPad9 = New System.Windows.Forms.Button
        Me.BtnDialPad8 = New System.Windows.Forms.Button
        Me.BtnDialPad7 = New System.Windows.Forms.Button
        Me.BnForwardTo = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.BtnDialPad6 = New System.Windows.Forms.Button
        Me.BtnDialPad5 = New System.Windows.Forms.Button
        Me.BtnDialPad4 = New System.Windows.Forms.Button
        Me.DialDirect = New System.Windows.Forms.Button
        Me.BtnDialPad2 = New System.Windows.Forms.Button
        Me.BnTransferDial = New System.Windows.Forms.Button
        Me.BtnDialPad3 = New System.Windows.Forms.Button
        Me.BtnDialPad1 = New System.Windows.Forms.Button
        Me.lblMicSel = New System.Windows.Forms.Label
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.pictShowAuxPhone = New System.Windows.Forms.PictureBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblMaximize = New System.Windows.Forms.Label
        Me.lblMinimize = New System.Windows.Forms.Label
        Me.tstbtnFind = New System.Windows.Forms.ToolStripButton
        Me.tstbtnSave = New System.Windows.Forms.ToolStripButton
        Me.tstbtnAddimg = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel25 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbpMicSound = New System.Windows.Forms.TableLayoutPanel
        Me.Panel27 = New System.Windows.Forms.Panel
        Me.tbMicphone = New System.Windows.Forms.TrackBar
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.cmdCloseMic = New System.Windows.Forms.Button
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.tlpSetNewLabel = New System.Windows.Forms.TableLayoutPanel
        Me.Panel31 = New System.Windows.Forms.Panel
        Me.btnSaveNewLabel = New System.Windows.Forms.Button
        Me.btnCancelNewLabel = New System.Windows.Forms.Button
        Me.txtCustomNewLabel = New System.Windows.Forms.TextBox
        Me.txtCustomLabel = New System.Windows.Forms.TextBox
        Me.Panel32 = New System.Windows.Forms.Panel
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.TimerRefreshAux = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.PanelData.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel29.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgrdCallList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel22.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgrdCallHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.dgrdMissedCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel26.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.TrackBarRecording, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBalanceRec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarPlayback, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBalancePlayB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpQueueOffLine.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.tlpBreakTime.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.tlpWrapTime.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.tlpBrowser.SuspendLayout()
        Me.panelMap.SuspendLayout()
        Me.tlpBirdday.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.tlpContactPhone.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.tpMoreFields.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.tlpCallDispositions.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel24.SuspendLayout()
        CType(Me.vsuao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelScreen.SuspendLayout()
        CType(Me.pictImgLine8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictImgLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSpk.SuspendLayout()
        CType(Me.tbSpeaker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictOffLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel30.SuspendLayout()
        CType(Me.pictShowAuxPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel25.SuspendLayout()
        Me.tbpMicSound.SuspendLayout()
        Me.Panel27.SuspendLayout()
        CType(Me.tbMicphone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel28.SuspendLayout()
        Me.tlpSetNewLabel.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerTick
        '
        Me.TimerTick.Interval = 1000
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label21.Location = New System.Drawing.Point(656, 798)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(77, 13)
        Me.label21.TabIndex = 154
        Me.label21.Text = "Microphone:"
        '
        'MicProgBar
        '
        Me.MicProgBar.Location = New System.Drawing.Point(659, 839)
        Me.MicProgBar.Name = "MicProgBar"
        Me.MicProgBar.Size = New System.Drawing.Size(213, 19)
        Me.MicProgBar.TabIndex = 153
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label20.Location = New System.Drawing.Point(659, 718)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(60, 13)
        Me.label20.TabIndex = 152
        Me.label20.Text = "Speaker:"
        '
        'SpkProgBar
        '
        Me.SpkProgBar.Location = New System.Drawing.Point(659, 761)
        Me.SpkProgBar.Name = "SpkProgBar"
        Me.SpkProgBar.Size = New System.Drawing.Size(213, 19)
        Me.SpkProgBar.TabIndex = 151
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Interval = 20
        '
        'CheckSpkMute
        '
        Me.CheckSpkMute.BackColor = System.Drawing.SystemColors.Control
        Me.CheckSpkMute.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckSpkMute.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckSpkMute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckSpkMute.Location = New System.Drawing.Point(819, 714)
        Me.CheckSpkMute.Name = "CheckSpkMute"
        Me.CheckSpkMute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckSpkMute.Size = New System.Drawing.Size(53, 17)
        Me.CheckSpkMute.TabIndex = 160
        Me.CheckSpkMute.Text = "Mute"
        Me.CheckSpkMute.UseVisualStyleBackColor = False
        '
        'SliderSpkVol
        '
        Me.SliderSpkVol.AutoSize = False
        Me.SliderSpkVol.Location = New System.Drawing.Point(659, 738)
        Me.SliderSpkVol.Name = "SliderSpkVol"
        Me.SliderSpkVol.Size = New System.Drawing.Size(215, 18)
        Me.SliderSpkVol.TabIndex = 161
        Me.SliderSpkVol.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'SliderMicVol
        '
        Me.SliderMicVol.AutoSize = False
        Me.SliderMicVol.Location = New System.Drawing.Point(659, 817)
        Me.SliderMicVol.Name = "SliderMicVol"
        Me.SliderMicVol.Size = New System.Drawing.Size(215, 21)
        Me.SliderMicVol.TabIndex = 162
        Me.SliderMicVol.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'CheckMuteMic
        '
        Me.CheckMuteMic.BackColor = System.Drawing.SystemColors.Control
        Me.CheckMuteMic.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckMuteMic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMuteMic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckMuteMic.Location = New System.Drawing.Point(819, 794)
        Me.CheckMuteMic.Name = "CheckMuteMic"
        Me.CheckMuteMic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckMuteMic.Size = New System.Drawing.Size(53, 17)
        Me.CheckMuteMic.TabIndex = 163
        Me.CheckMuteMic.Text = "Mute"
        Me.CheckMuteMic.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListIncomingCallIds
        '
        Me.ListIncomingCallIds.BackColor = System.Drawing.SystemColors.Window
        Me.ListIncomingCallIds.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListIncomingCallIds.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListIncomingCallIds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListIncomingCallIds.Location = New System.Drawing.Point(1009, 278)
        Me.ListIncomingCallIds.Name = "ListIncomingCallIds"
        Me.ListIncomingCallIds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListIncomingCallIds.Size = New System.Drawing.Size(66, 17)
        Me.ListIncomingCallIds.TabIndex = 172
        Me.ListIncomingCallIds.Visible = False
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel12.Location = New System.Drawing.Point(611, 63)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(273, 318)
        Me.Panel12.TabIndex = 178
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(260, 306)
        Me.TableLayoutPanel4.TabIndex = 172
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.ListViewLineStatus)
        Me.GroupBox3.Controls.Add(Me.Panel13)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(248, 294)
        Me.GroupBox3.TabIndex = 117
        Me.GroupBox3.TabStop = False
        '
        'ListViewLineStatus
        '
        Me.ListViewLineStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewLineStatus.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewLineStatus.Location = New System.Drawing.Point(2, 41)
        Me.ListViewLineStatus.Name = "ListViewLineStatus"
        Me.ListViewLineStatus.Size = New System.Drawing.Size(245, 253)
        Me.ListViewLineStatus.TabIndex = 119
        Me.ListViewLineStatus.UseCompatibleStateImageBehavior = False
        Me.ListViewLineStatus.View = System.Windows.Forms.View.Details
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Label8)
        Me.Panel13.Location = New System.Drawing.Point(2, 9)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(245, 29)
        Me.Panel13.TabIndex = 118
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(2, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(212, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "ACD Line(s) Status "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel15
        '
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel15.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel15.Location = New System.Drawing.Point(332, 63)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(273, 331)
        Me.Panel15.TabIndex = 179
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox4, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(265, 323)
        Me.TableLayoutPanel5.TabIndex = 172
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.dgrdGrdIncomingCall)
        Me.GroupBox4.Controls.Add(Me.Panel16)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(253, 311)
        Me.GroupBox4.TabIndex = 118
        Me.GroupBox4.TabStop = False
        '
        'dgrdGrdIncomingCall
        '
        Me.dgrdGrdIncomingCall.AllowUserToAddRows = False
        Me.dgrdGrdIncomingCall.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdGrdIncomingCall.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdGrdIncomingCall.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdGrdIncomingCall.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CallerID, Me.Callername, Me.callid})
        Me.dgrdGrdIncomingCall.Location = New System.Drawing.Point(3, 43)
        Me.dgrdGrdIncomingCall.MultiSelect = False
        Me.dgrdGrdIncomingCall.Name = "dgrdGrdIncomingCall"
        Me.dgrdGrdIncomingCall.RowHeadersVisible = False
        Me.dgrdGrdIncomingCall.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdGrdIncomingCall.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdGrdIncomingCall.Size = New System.Drawing.Size(244, 262)
        Me.dgrdGrdIncomingCall.TabIndex = 48
        '
        'CallerID
        '
        Me.CallerID.HeaderText = "Caller ID"
        Me.CallerID.Name = "CallerID"
        Me.CallerID.Width = 90
        '
        'Callername
        '
        Me.Callername.HeaderText = "Caller Name"
        Me.Callername.Name = "Callername"
        Me.Callername.Width = 164
        '
        'callid
        '
        Me.callid.HeaderText = "Call Id"
        Me.callid.Name = "callid"
        Me.callid.Visible = False
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel16.Controls.Add(Me.Label10)
        Me.Panel16.Location = New System.Drawing.Point(1, 9)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(250, 29)
        Me.Panel16.TabIndex = 47
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(2, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(244, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Incoming Call(s) Queue"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListIncomingCall
        '
        Me.ListIncomingCall.BackColor = System.Drawing.SystemColors.Window
        Me.ListIncomingCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListIncomingCall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListIncomingCall.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListIncomingCall.Location = New System.Drawing.Point(999, 242)
        Me.ListIncomingCall.Name = "ListIncomingCall"
        Me.ListIncomingCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListIncomingCall.Size = New System.Drawing.Size(90, 30)
        Me.ListIncomingCall.TabIndex = 181
        Me.ListIncomingCall.Visible = False
        '
        'TimerTickTransfer
        '
        Me.TimerTickTransfer.Interval = 1000
        '
        'TimerRemember
        '
        Me.TimerRemember.Interval = 1000
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 1000
        '
        'cboLineSel
        '
        Me.cboLineSel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLineSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLineSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineSel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLineSel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLineSel.Location = New System.Drawing.Point(1009, 302)
        Me.cboLineSel.Name = "cboLineSel"
        Me.cboLineSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLineSel.Size = New System.Drawing.Size(108, 21)
        Me.cboLineSel.TabIndex = 186
        Me.cboLineSel.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "CCDEx - Desk Phone"
        Me.NotifyIcon1.Visible = True
        '
        'PanelData
        '
        Me.PanelData.BackColor = System.Drawing.SystemColors.Control
        Me.PanelData.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelData.Controls.Add(Me.ToolStrip1)
        Me.PanelData.Controls.Add(Me.Panel7)
        Me.PanelData.Controls.Add(Me.Panel9)
        Me.PanelData.Controls.Add(Me.TabControl2)
        Me.PanelData.Location = New System.Drawing.Point(1, 338)
        Me.PanelData.Name = "PanelData"
        Me.PanelData.Size = New System.Drawing.Size(306, 406)
        Me.PanelData.TabIndex = 192
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstBtnAddNew, Me.ToolStripLabel4, Me.tstSave, Me.ToolStripLabel5, Me.tstFind, Me.ToolStripLabel6, Me.tstAddPhoto, Me.tstEraser, Me.tstbtnWebBrowser, Me.tstSipSettings, Me.tstBtnExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(304, 25)
        Me.ToolStrip1.TabIndex = 201
        '
        'tstBtnAddNew
        '
        Me.tstBtnAddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstBtnAddNew.Image = CType(resources.GetObject("tstBtnAddNew.Image"), System.Drawing.Image)
        Me.tstBtnAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnAddNew.Name = "tstBtnAddNew"
        Me.tstBtnAddNew.Size = New System.Drawing.Size(23, 22)
        Me.tstBtnAddNew.Text = "Add Contact"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(0, 22)
        '
        'tstSave
        '
        Me.tstSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstSave.Image = CType(resources.GetObject("tstSave.Image"), System.Drawing.Image)
        Me.tstSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSave.Name = "tstSave"
        Me.tstSave.Size = New System.Drawing.Size(23, 22)
        Me.tstSave.ToolTipText = "Save changes"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(0, 22)
        '
        'tstFind
        '
        Me.tstFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstFind.Image = CType(resources.GetObject("tstFind.Image"), System.Drawing.Image)
        Me.tstFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstFind.Name = "tstFind"
        Me.tstFind.Size = New System.Drawing.Size(23, 22)
        Me.tstFind.Text = "ToolStripButton5"
        Me.tstFind.ToolTipText = "Find contact"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(0, 22)
        '
        'tstAddPhoto
        '
        Me.tstAddPhoto.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstAddPhoto.Image = CType(resources.GetObject("tstAddPhoto.Image"), System.Drawing.Image)
        Me.tstAddPhoto.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAddPhoto.Name = "tstAddPhoto"
        Me.tstAddPhoto.Size = New System.Drawing.Size(23, 22)
        Me.tstAddPhoto.ToolTipText = "Add picture"
        '
        'tstEraser
        '
        Me.tstEraser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstEraser.Image = CType(resources.GetObject("tstEraser.Image"), System.Drawing.Image)
        Me.tstEraser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstEraser.Name = "tstEraser"
        Me.tstEraser.Size = New System.Drawing.Size(23, 22)
        Me.tstEraser.ToolTipText = "Clear"
        '
        'tstbtnWebBrowser
        '
        Me.tstbtnWebBrowser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstbtnWebBrowser.Image = CType(resources.GetObject("tstbtnWebBrowser.Image"), System.Drawing.Image)
        Me.tstbtnWebBrowser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnWebBrowser.Name = "tstbtnWebBrowser"
        Me.tstbtnWebBrowser.Size = New System.Drawing.Size(23, 22)
        Me.tstbtnWebBrowser.Text = "Web site"
        '
        'tstSipSettings
        '
        Me.tstSipSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstSipSettings.Image = CType(resources.GetObject("tstSipSettings.Image"), System.Drawing.Image)
        Me.tstSipSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSipSettings.Name = "tstSipSettings"
        Me.tstSipSettings.Size = New System.Drawing.Size(23, 22)
        Me.tstSipSettings.Text = "ToolStripButton4"
        Me.tstSipSettings.ToolTipText = "Sip Account"
        '
        'tstBtnExit
        '
        Me.tstBtnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstBtnExit.Image = CType(resources.GetObject("tstBtnExit.Image"), System.Drawing.Image)
        Me.tstBtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExit.Name = "tstBtnExit"
        Me.tstBtnExit.Size = New System.Drawing.Size(23, 22)
        Me.tstBtnExit.Text = "Exit"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel7.BackgroundImage = My.Resources.Resources.captchabg
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel7.Controls.Add(Me.lblProxy)
        Me.Panel7.Controls.Add(Me.lblUserid)
        Me.Panel7.Controls.Add(Me.lblStation)
        Me.Panel7.Location = New System.Drawing.Point(-3, 379)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(309, 27)
        Me.Panel7.TabIndex = 200
        '
        'lblProxy
        '
        Me.lblProxy.AutoSize = True
        Me.lblProxy.BackColor = System.Drawing.Color.Transparent
        Me.lblProxy.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblProxy.Image = My.Resources.Resources.Server
        Me.lblProxy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProxy.Location = New System.Drawing.Point(202, 7)
        Me.lblProxy.Name = "lblProxy"
        Me.lblProxy.Size = New System.Drawing.Size(48, 13)
        Me.lblProxy.TabIndex = 201
        Me.lblProxy.Text = "     Proxy"
        Me.lblProxy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUserid
        '
        Me.lblUserid.AutoSize = True
        Me.lblUserid.BackColor = System.Drawing.Color.Transparent
        Me.lblUserid.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblUserid.Image = My.Resources.Resources.User
        Me.lblUserid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUserid.Location = New System.Drawing.Point(110, 7)
        Me.lblUserid.Name = "lblUserid"
        Me.lblUserid.Size = New System.Drawing.Size(44, 13)
        Me.lblUserid.TabIndex = 200
        Me.lblUserid.Text = "     User"
        Me.lblUserid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.BackColor = System.Drawing.Color.Transparent
        Me.lblStation.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblStation.Image = My.Resources.Resources.Checking_area
        Me.lblStation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStation.Location = New System.Drawing.Point(5, 7)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(55, 13)
        Me.lblStation.TabIndex = 199
        Me.lblStation.Text = "     Station"
        Me.lblStation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel9.BackgroundImage = My.Resources.Resources.captchabg
        Me.Panel9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel9.Controls.Add(Me.lblCallListInfo)
        Me.Panel9.Controls.Add(Me.lblCampaign)
        Me.Panel9.Location = New System.Drawing.Point(0, 1)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(308, 27)
        Me.Panel9.TabIndex = 199
        '
        'lblCallListInfo
        '
        Me.lblCallListInfo.AutoSize = True
        Me.lblCallListInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCallListInfo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCallListInfo.Location = New System.Drawing.Point(204, 7)
        Me.lblCallListInfo.Name = "lblCallListInfo"
        Me.lblCallListInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblCallListInfo.TabIndex = 196
        '
        'lblCampaign
        '
        Me.lblCampaign.AutoSize = True
        Me.lblCampaign.BackColor = System.Drawing.Color.Transparent
        Me.lblCampaign.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCampaign.Location = New System.Drawing.Point(4, 5)
        Me.lblCampaign.Name = "lblCampaign"
        Me.lblCampaign.Size = New System.Drawing.Size(57, 13)
        Me.lblCampaign.TabIndex = 195
        Me.lblCampaign.Text = "Campaign:"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(1, 54)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(304, 326)
        Me.TabControl2.TabIndex = 193
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(296, 300)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "DEx2Phone"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.txtAddressClient)
        Me.GroupBox6.Controls.Add(Me.Label51)
        Me.GroupBox6.Controls.Add(Me.lblMoreFields)
        Me.GroupBox6.Controls.Add(Me.lblMorePhone)
        Me.GroupBox6.Controls.Add(Me.txtEmailClient)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.txtClientZipCode)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.txtPhoneClient)
        Me.GroupBox6.Controls.Add(Me.dtpNextDateCall)
        Me.GroupBox6.Controls.Add(Me.lblCallBack)
        Me.GroupBox6.Controls.Add(Me.dtpBirthday)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.txtClientState)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtClientCity)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.lblShowMapAddress)
        Me.GroupBox6.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox6.Controls.Add(Me.txtClientName)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.lblClickDial)
        Me.GroupBox6.Controls.Add(Me.Panel29)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(289, 293)
        Me.GroupBox6.TabIndex = 119
        Me.GroupBox6.TabStop = False
        '
        'txtAddressClient
        '
        Me.txtAddressClient.Location = New System.Drawing.Point(2, 127)
        Me.txtAddressClient.Multiline = True
        Me.txtAddressClient.Name = "txtAddressClient"
        Me.txtAddressClient.Size = New System.Drawing.Size(204, 42)
        Me.txtAddressClient.TabIndex = 210
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(182, 116)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(81, 13)
        Me.Label51.TabIndex = 220
        Me.Label51.Text = "More fields..."
        '
        'lblMoreFields
        '
        Me.lblMoreFields.BackColor = System.Drawing.Color.Transparent
        Me.lblMoreFields.Image = My.Resources.Resources.Pictplus
        Me.lblMoreFields.Location = New System.Drawing.Point(263, 118)
        Me.lblMoreFields.Name = "lblMoreFields"
        Me.lblMoreFields.Size = New System.Drawing.Size(21, 14)
        Me.lblMoreFields.TabIndex = 219
        Me.lblMoreFields.Text = "   "
        '
        'lblMorePhone
        '
        Me.lblMorePhone.BackColor = System.Drawing.Color.Transparent
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
