Imports AxVAXSIPUSERAGENTOCXLib
Imports VAXSIPUSERAGENTOCXLib
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports NAudio.Wave
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports System.Math
Imports Microsoft.DirectX.AudioVideoPlayback

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMS))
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
        Me.Panel12Lines = New System.Windows.Forms.Panel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListViewLineStatus = New System.Windows.Forms.ListView
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanelIncomingCall = New System.Windows.Forms.Panel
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
        Me.PanelCampaign = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lblCallListInfo = New System.Windows.Forms.Label
        Me.lblCampaign = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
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
        Me.tstbtnAddimg = New System.Windows.Forms.ToolStripButton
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tstbtnMnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.CMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tstmnuRegister = New System.Windows.Forms.ToolStripMenuItem
        Me.tstmnuSipAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tstmnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.dgrdListQueueTime = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.duration = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.txtTotalUserQueued = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtTotalUserIdle = New System.Windows.Forms.TextBox
        Me.txtTotalUserBusy = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.tstbtnStartSession = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel13 = New System.Windows.Forms.ToolStripLabel
        Me.tstbtnEndSession = New System.Windows.Forms.ToolStripButton
        Me.tstbtnBargeIn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel14 = New System.Windows.Forms.ToolStripLabel
        Me.tstbtnIntercept = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel15 = New System.Windows.Forms.ToolStripLabel
        Me.tstbtnWhisper = New System.Windows.Forms.ToolStripButton
        Me.Panel33 = New System.Windows.Forms.Panel
        Me.Label30 = New System.Windows.Forms.Label
        Me.dgrdListCallStatus = New System.Windows.Forms.DataGridView
        Me.Username = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Img = New System.Windows.Forms.DataGridViewImageColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TalkingTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ext = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Queue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Userid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Hostname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Station = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TalkTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Phone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PhotoPath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PanelData = New System.Windows.Forms.Panel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.tstSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.tstEraser = New System.Windows.Forms.ToolStripButton
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.lblDialUser = New System.Windows.Forms.Label
        Me.cmbValuation = New System.Windows.Forms.ComboBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtQueueSelected = New System.Windows.Forms.TextBox
        Me.txtHostnameSelected = New System.Windows.Forms.TextBox
        Me.txtUserIDSelected = New System.Windows.Forms.TextBox
        Me.txtStationSelected = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.pictContactImg = New System.Windows.Forms.PictureBox
        Me.txtSuperisorName = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtExtensionSelected = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtUserSelected = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.txtTalkTime = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPhoneClient = New System.Windows.Forms.TextBox
        Me.txtClientName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblClickDial = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grpboxSearcFilter = New System.Windows.Forms.GroupBox
        Me.cmbDisposition = New System.Windows.Forms.ComboBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.cmbCallTypeFilter = New System.Windows.Forms.ComboBox
        Me.cmbUserIDFilter = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker
        Me.Label42 = New System.Windows.Forms.Label
        Me.dtpInitTime = New System.Windows.Forms.DateTimePicker
        Me.Label24 = New System.Windows.Forms.Label
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.cmbUserFilter = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.chkusedatetime = New System.Windows.Forms.CheckBox
        Me.lblDateFilter = New System.Windows.Forms.Label
        Me.dtpInitDate = New System.Windows.Forms.DateTimePicker
        Me.cmdFilterCalls = New System.Windows.Forms.Button
        Me.Label40 = New System.Windows.Forms.Label
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.chkAutoSearch = New System.Windows.Forms.CheckBox
        Me.chkUseFilter = New System.Windows.Forms.CheckBox
        Me.btnFind = New System.Windows.Forms.Button
        Me.Label48 = New System.Windows.Forms.Label
        Me.cmbSearchParams = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.ProgressBarWave = New System.Windows.Forms.ProgressBar
        Me.dgrdCallList = New System.Windows.Forms.DataGrid
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.tstbtnPlayWave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel
        Me.tstbtnPauseWave = New System.Windows.Forms.ToolStripButton
        Me.tstbtnStopWave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel
        Me.tstBtnExportSel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel
        Me.tstBtnExportAll = New System.Windows.Forms.ToolStripButton
        Me.tstbtnCallRecExportXls = New System.Windows.Forms.ToolStripButton
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.Label47 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel
        Me.tstbtnCallQueueExportXls = New System.Windows.Forms.ToolStripButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.dgrdQueueCalls = New System.Windows.Forms.DataGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label58 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbUserIDFilterQ = New System.Windows.Forms.ComboBox
        Me.cmbDispositionQ = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbQueueList = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtpEndTimeQ = New System.Windows.Forms.DateTimePicker
        Me.Label22 = New System.Windows.Forms.Label
        Me.dtpInitTimeQ = New System.Windows.Forms.DateTimePicker
        Me.Label43 = New System.Windows.Forms.Label
        Me.dtpEndDateQ = New System.Windows.Forms.DateTimePicker
        Me.cmbUserFilterQ = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.chkusedatetimeQ = New System.Windows.Forms.CheckBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.dtpInitDateQ = New System.Windows.Forms.DateTimePicker
        Me.cmdFilterCallsQ = New System.Windows.Forms.Button
        Me.Label51 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkAutoSearchQ = New System.Windows.Forms.CheckBox
        Me.chkUseFilterQ = New System.Windows.Forms.CheckBox
        Me.btnFindQ = New System.Windows.Forms.Button
        Me.Label56 = New System.Windows.Forms.Label
        Me.cmbSearchParamsQ = New System.Windows.Forms.ComboBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.cmbSearchByQ = New System.Windows.Forms.ComboBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.cmbQueueStatistics = New System.Windows.Forms.ComboBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.dtpInitTimeQS = New System.Windows.Forms.DateTimePicker
        Me.Label71 = New System.Windows.Forms.Label
        Me.dtpEndDateQS = New System.Windows.Forms.DateTimePicker
        Me.cmbQueueRangeBy = New System.Windows.Forms.ComboBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.chkEnableQS = New System.Windows.Forms.CheckBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.dtpInitDateQS = New System.Windows.Forms.DateTimePicker
        Me.btnShowQStatistics = New System.Windows.Forms.Button
        Me.Label74 = New System.Windows.Forms.Label
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel16 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel17 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel18 = New System.Windows.Forms.ToolStripLabel
        Me.tstBtnExportQS = New System.Windows.Forms.ToolStripButton
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.Label67 = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel22 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel23 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel24 = New System.Windows.Forms.ToolStripLabel
        Me.tstBtnExportQualityViewer = New System.Windows.Forms.ToolStripButton
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.dgrdSupervisions = New System.Windows.Forms.DataGrid
        Me.Panel34 = New System.Windows.Forms.Panel
        Me.Label84 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.chkAutoSearchQV = New System.Windows.Forms.CheckBox
        Me.chkUseFilterQV = New System.Windows.Forms.CheckBox
        Me.btnFindQV = New System.Windows.Forms.Button
        Me.Label85 = New System.Windows.Forms.Label
        Me.cmbSearchParamsQV = New System.Windows.Forms.ComboBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.cmbSearchByQV = New System.Windows.Forms.ComboBox
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.cmbSupervIDFilterQV = New System.Windows.Forms.ComboBox
        Me.cmbUserIDFilterQV = New System.Windows.Forms.ComboBox
        Me.cmbSupervFilterQV = New System.Windows.Forms.ComboBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.cmbQueueQV = New System.Windows.Forms.ComboBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.dtpEndTimeQv = New System.Windows.Forms.DateTimePicker
        Me.Label77 = New System.Windows.Forms.Label
        Me.dtpInitTimeQV = New System.Windows.Forms.DateTimePicker
        Me.Label78 = New System.Windows.Forms.Label
        Me.dtpEndDateQV = New System.Windows.Forms.DateTimePicker
        Me.cmbUserFilterQV = New System.Windows.Forms.ComboBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.chkusedatetimeQV = New System.Windows.Forms.CheckBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.dtpInitDateQV = New System.Windows.Forms.DateTimePicker
        Me.cmdFilterCallsQV = New System.Windows.Forms.Button
        Me.Label81 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label82 = New System.Windows.Forms.Label
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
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
        Me.tlpSettings = New System.Windows.Forms.TableLayoutPanel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.cmbCloseSettings = New System.Windows.Forms.Button
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Label31 = New System.Windows.Forms.Label
        Me.TimerRefreshUsers = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSupMonitoring = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip
        Me.tstbtnServerPROXY = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstBtnExit = New System.Windows.Forms.ToolStripButton
        Me.stbStatus = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblStationInf = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblUserInf = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblProxyInf = New System.Windows.Forms.ToolStripStatusLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PanelScreen = New System.Windows.Forms.Panel
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblCallerInfo = New System.Windows.Forms.Label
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
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.lblDisplayInfo = New System.Windows.Forms.Label
        Me.lblQueueWaiting = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.tstbtnFind = New System.Windows.Forms.ToolStripButton
        Me.tstbtnSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12Lines.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.PanelIncomingCall.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.PanelCampaign.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.MenuStrip1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.Panel33.SuspendLayout()
        CType(Me.dgrdListCallStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelData.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grpboxSearcFilter.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgrdCallList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.dgrdQueueCalls, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        CType(Me.dgrdSupervisions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel34.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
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
        Me.tlpSettings.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.stbStatus.SuspendLayout()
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
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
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
        'Panel12Lines
        '
        Me.Panel12Lines.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12Lines.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel12Lines.Location = New System.Drawing.Point(1019, 47)
        Me.Panel12Lines.Name = "Panel12Lines"
        Me.Panel12Lines.Size = New System.Drawing.Size(273, 318)
        Me.Panel12Lines.TabIndex = 178
        Me.Panel12Lines.Visible = False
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
        'PanelIncomingCall
        '
        Me.PanelIncomingCall.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelIncomingCall.Controls.Add(Me.TableLayoutPanel5)
        Me.PanelIncomingCall.Location = New System.Drawing.Point(1019, 685)
        Me.PanelIncomingCall.Name = "PanelIncomingCall"
        Me.PanelIncomingCall.Size = New System.Drawing.Size(273, 331)
        Me.PanelIncomingCall.TabIndex = 179
        Me.PanelIncomingCall.Visible = False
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
        Me.NotifyIcon1.Text = "EvviTix - Desk Phone"
        Me.NotifyIcon1.Visible = True
        '
        'PanelCampaign
        '
        Me.PanelCampaign.BackColor = System.Drawing.SystemColors.Control
        Me.PanelCampaign.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelCampaign.Controls.Add(Me.Panel9)
        Me.PanelCampaign.Location = New System.Drawing.Point(358, 313)
        Me.PanelCampaign.Name = "PanelCampaign"
        Me.PanelCampaign.Size = New System.Drawing.Size(312, 28)
        Me.PanelCampaign.TabIndex = 192
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel9.BackgroundImage = My.Resources.Resources.captchabg
        Me.Panel9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel9.Controls.Add(Me.lblCallListInfo)
        Me.Panel9.Controls.Add(Me.lblCampaign)
        Me.Panel9.Controls.Add(Me.PictureBox4)
        Me.Panel9.Location = New System.Drawing.Point(0, 1)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(312, 27)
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
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.cell_blue
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(-3, 23)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(320, 4)
        Me.PictureBox4.TabIndex = 229
        Me.PictureBox4.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel10, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1029, 609)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(155, 213)
        Me.TableLayoutPanel1.TabIndex = 204
        Me.TableLayoutPanel1.Visible = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Controls.Add(Me.chkMuteRecording)
        Me.Panel10.Controls.Add(Me.TrackBarRecording)
        Me.Panel10.Controls.Add(Me.tbBalanceRec)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Controls.Add(Me.chkMutePlayBack)
        Me.Panel10.Controls.Add(Me.TrackBarPlayback)
        Me.Panel10.Controls.Add(Me.tbBalancePlayB)
        Me.Panel10.Location = New System.Drawing.Point(6, 6)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(143, 201)
        Me.Panel10.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel11.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Location = New System.Drawing.Point(0, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(140, 22)
        Me.Panel11.TabIndex = 205
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub
End Class
