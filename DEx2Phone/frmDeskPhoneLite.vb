Imports System.IO
Imports System.Data.OleDb
Imports System.Timers
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Imports System.Security.Cryptography
Imports Microsoft.Win32

Imports System.Drawing.Drawing2D

Imports System.Net.Mail
Imports System.Net.Mime

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents lblClickDial As System.Windows.Forms.Label
    Friend WithEvents txtClientName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents dgrdListQueueTime As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents dgrdCallHistory As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents duration As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblDisplayInfo As System.Windows.Forms.Label
    Friend WithEvents lblCallerInfo As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lblCampaign As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lblProxy As System.Windows.Forms.Label
    Friend WithEvents lblUserid As System.Windows.Forms.Label
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents pictOffLine As System.Windows.Forms.PictureBox
    Friend WithEvents lblimgmuteon As System.Windows.Forms.Label
    Friend WithEvents PanelSpk As System.Windows.Forms.Panel
    Friend WithEvents tbSpeaker As System.Windows.Forms.TrackBar
    Friend WithEvents chkMuteSpk As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkMuteRecording As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarRecording As System.Windows.Forms.TrackBar
    Friend WithEvents tbBalanceRec As System.Windows.Forms.TrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkMutePlayBack As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarPlayback As System.Windows.Forms.TrackBar
    Friend WithEvents tbBalancePlayB As System.Windows.Forms.TrackBar
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pictContactImg As System.Windows.Forms.PictureBox
    Friend WithEvents tlpQueueOffLine As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnRestartQOff As System.Windows.Forms.Button
    Friend WithEvents lblQueueOffTimer As System.Windows.Forms.Label
    Friend WithEvents TimerNotify As System.Windows.Forms.Timer
    Friend WithEvents TimerBreakTime As System.Windows.Forms.Timer
    Friend WithEvents tlpBreakTime As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnRestarBreakTime As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblBreakTimeTimer As System.Windows.Forms.Label
    Friend WithEvents TimerIncomingCall As System.Windows.Forms.Timer
    Friend WithEvents TimerWrapup As System.Windows.Forms.Timer
    Friend WithEvents lblTalkTime As System.Windows.Forms.Label
    Friend WithEvents tlpWrapTime As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnRestartWrap As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblWrapTime As System.Windows.Forms.Label
    Friend WithEvents txtAddressClient As System.Windows.Forms.TextBox
    Friend WithEvents lblShowMapAddress As System.Windows.Forms.Label
    Friend WithEvents txtClientState As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtClientCity As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboOutputDevices As System.Windows.Forms.ComboBox
    Friend WithEvents cboInputDevices As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A DateTimePicker throws when Value is set outside MinDate..MaxDate. DateTime.MinValue, the
    ''' default of every Date field, lies below the lowest MinDate the control allows. A date must
    ''' be checked before it is shown here or in dtpBirthday.
    ''' </summary>
    Friend WithEvents dtpNextDateCall As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCallBack As System.Windows.Forms.Label
    Friend WithEvents dtpBirthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPhoneClient As System.Windows.Forms.TextBox
    Friend WithEvents tstbtnFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstbtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstbtnAddimg As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlpBrowser As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelMap As System.Windows.Forms.Panel
    Friend WithEvents btnCloseMap As System.Windows.Forms.Button
    Friend WithEvents txtClientZipCode As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' The WebBrowser control is ActiveX based too, so it has to stay on the UI thread. Navigation
    ''' is asynchronous and DocumentCompleted can fire once per frame. A page is not ready just
    ''' because Navigate returned.
    ''' </summary>
    Friend WithEvents WebBrowserMap As System.Windows.Forms.WebBrowser
    ''' <summary>
    ''' ShowDialog can change the process current directory unless RestoreDirectory is True. Any
    ''' relative path opened afterwards, such as the bare wave names declared further down, then
    ''' resolves against the folder the user last browsed.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtEmailClient As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tlpBirdday As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnCloseBird As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblMorePhone As System.Windows.Forms.Label
    Friend WithEvents tlpContactPhone As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents btnCloseContactPhone As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtOfficePhone As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtWorkPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtResidentialPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents tpMoreFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents lblCustomLabel4 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined4 As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomLabel3 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined3 As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomLabel2 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomLabel1 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined1 As System.Windows.Forms.TextBox
    Friend WithEvents btnMoreFields As System.Windows.Forms.Button
    Friend WithEvents lblCustomLabel5 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined5 As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomLabel6 As System.Windows.Forms.Label
    Friend WithEvents txtUserdefined6 As System.Windows.Forms.TextBox
    Friend WithEvents lblMoreFields As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoSearch As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseFilter As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is the older DataGrid control, not a DataGridView like the other grids here. It binds
    ''' through DataSource and DataMember and has no Rows collection, so row code written for the
    ''' DataGridView grids does not carry over.
    ''' </summary>
    Friend WithEvents dgrdCallList As System.Windows.Forms.DataGrid
    Friend WithEvents btnStopDialer As System.Windows.Forms.Button
    Friend WithEvents btnStartDialer As System.Windows.Forms.Button
    Friend WithEvents tlpCallDispositions As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents lstCallDisposition As System.Windows.Forms.ListBox
    Friend WithEvents btnDisposition As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents btnCloseDisposition As System.Windows.Forms.Button
    Friend WithEvents cmbSearchParams As System.Windows.Forms.ComboBox
    Friend WithEvents lblCallListInfo As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TimerQuery As System.Windows.Forms.Timer
    Friend WithEvents btnRefreshCallHistory As System.Windows.Forms.Button
    Friend WithEvents lblimgspk As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tstBtnAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstAddPhoto As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstEraser As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstbtnWebBrowser As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstSipSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstBtnExit As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Declaration order has no effect on layout or behaviour. Only the numeric suffix tells the
    ''' line pictures apart.
    ''' </summary>
    Friend WithEvents pictImgLine1 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine4 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine3 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine2 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine5 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine6 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine8 As System.Windows.Forms.PictureBox
    Friend WithEvents pictImgLine7 As System.Windows.Forms.PictureBox
    Friend WithEvents TimerKeepAliveAgent As System.Windows.Forms.Timer
    Friend WithEvents pictShowAuxPhone As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents dgrdMissedCall As System.Windows.Forms.DataGridView
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshMissedCall As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblQueueWaiting As System.Windows.Forms.Label
    Friend WithEvents tbpMicSound As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents tbMicphone As System.Windows.Forms.TrackBar
    Friend WithEvents cmdCloseMic As System.Windows.Forms.Button
    Friend WithEvents lblMicSel As System.Windows.Forms.Label
    Friend WithEvents tlpSetNewLabel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents btnSaveNewLabel As System.Windows.Forms.Button
    Friend WithEvents btnCancelNewLabel As System.Windows.Forms.Button
    Friend WithEvents txtCustomNewLabel As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomLabel As System.Windows.Forms.TextBox
    Friend WithEvents Panel32 As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vdtetime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pathfile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents TimerRefreshAux As System.Windows.Forms.Timer

#Region "Declarations"

    Private fromIndex As Integer
    'Mejora 03022014
    Private dragIndex As Integer
    ''' <summary>
    ''' Until assigned, this is Rectangle.Empty, whose Contains returns False for every point.
    ''' </summary>
    Private dragRect As Rectangle

    'Mejora audio
    ''' <summary>
    ''' NAudio exposes an endpoint's master volume as a scalar from 0.0 to 1.0. A 0..100 slider
    ''' value maps to it by dividing by 100, so 75 becomes 0.75.
    ''' </summary>
    Dim dev As NAudio.CoreAudioApi.MMDevice


    ''' <summary>
    ''' KEYEVENTF_KEYUP marks a release, and zero passes no flag, which keybd_event treats as a
    ''' press. Each press sent must be followed by a release, or the key stays logically held down.
    ''' </summary>
    Private Const KEYEVENTF_KEYUP As Int32 = &H2
    Private Const KEYEVENTF_KEYDOWN As Int32 = &H0
    ''' <summary>
    ''' These are the APPCOMMAND codes for mute (8), volume down (9) and volume up (10), already
    ''' shifted left 16 bits (8 &lt;&lt; 16 = &amp;H80000). WM_APPCOMMAND carries the command in the
    ''' high word of lParam. Pass them as lParam as they are, without shifting them again.
    ''' </summary>
    Private Const APPCOMMAND_VOLUME_MUTE As Integer = &H80000
    Private Const APPCOMMAND_VOLUME_UP As Integer = &HA0000
    Private Const APPCOMMAND_VOLUME_DOWN As Integer = &H90000
    ''' <summary>
    ''' A window that does not handle WM_APPCOMMAND passes it up to its parent, and a top-level
    ''' window finally hands it to the shell.
    ''' </summary>
    Private Const WM_APPCOMMAND As Integer = &H319

    'Volume controls tooltip

    'Active CallBackReminder=true
    Public vstrArrayPhoneCallBack() As String

    Public vstrArrayNameCallBack() As String

    Public vstrArrayAgentNameCallBack() As String

    Public vstrArrayAgentIdCallBack() As String

    Public vstrArrayStatusCallBack() As String

    Public vstrArrayTimeToCallCallBack() As String

    '' Autoregister

    Private arrayNames() As String

    Public mAvoidEvents As Boolean

    'Variables For Up, Down GridView Synchronized
    Dim drag As Boolean
    ''' <summary>
    ''' Both mousex and mousey are Integer, because in a VB.NET declaration list the As clause
    ''' applies to every name before it.
    ''' </summary>
    Dim mousex, mousey As Integer

    'Construye la asignación de caracteres a numeros en el buscador de grid
    Private selectQuery As String

    'Este es el array referente a la tabla y los campos seleccionados a buscar

    ' Detect when a contingency error occurs in order to cancel and return to never ending operation

    Private clctrl As ClassDataControles

    ''' <summary>
    ''' SND_FILENAME makes the name argument a file path. The Short flag constants below widen to
    ''' Integer when combined with it: SND_FILENAME Or SND_ASYNC = &amp;H20001.
    ''' </summary>
    Private Const SND_FILENAME As Integer = &H20000
    ''' <summary>
    ''' SND_LOOP only works together with SND_ASYNC. The sound repeats until PlaySound is called
    ''' again, with another sound or with no name. Only one PlaySound sound plays per process at a
    ''' time, so any new call stops the loop.
    ''' </summary>
    Private Const SND_LOOP As Short = &H8S
    ''' <summary>
    ''' With SND_ASYNC the call returns at once while the sound plays. Without it the calling thread
    ''' waits until the sound ends.
    ''' </summary>
    Private Const SND_ASYNC As Short = &H1S
    ''' <summary>
    ''' SND_NODEFAULT keeps Windows silent when the file cannot be found, instead of playing the
    ''' default system sound. The call then just returns a failure.
    ''' </summary>
    Private Const SND_NODEFAULT As Short = &H2S

    ' Max line
    Private m_bPlayDialTone As Boolean

    ' An array to set mute sound level SPK for each line
    Private m_arrayMuteLineSPK() As Boolean

    ' An array to set mute sound level MIC for each line
    Private m_arrayMuteLineMIC() As Boolean

    ''' <summary>
    ''' ReDim without Preserve resets every element of a flag array like this to False. ReDim
    ''' Preserve keeps the values already set.
    ''' </summary>
    Private m_arrayAllowListenConf() As Boolean

    ' Permission to allow speaking for each line in conference
    Private m_arrayAllowSpeakConf() As Boolean

    ' Array used for directionnal listening in spk - left / right
    Private m_arrayListenLeftSpk() As Boolean
    Private m_arrayListenRightSpk() As Boolean

    Private vArrayboolCustomerDisconnectedCall() As Boolean

    Private vintcntCountForNoAgent As Long

    Private vOPnumTotalAgentOnLineTransfered As Long ' This variable holds the number of agents on line whom call transfered has been sent

    ' Display Resul Log Transfer - true/false
    Private vboolShowLogTransferCall As Boolean

    ' Counter total voice mail delivered
    Private vcntTotalVoiceMailDelivered As Long

    ' Counter total voice mail failed
    Private vcntTotgalVoiceMailFailed As Long

    Public vboolActivatePaginUplooadList As Boolean

    Public vintAcdQueueServicesLevelCfg As Long

    Public vintAcdQueueServicesLevelCalc As Long

    Private vboolRunningAutoEncoder As Boolean

    Private vboolExtensionHostOnLine As Boolean

    Private vdtCampaignHours As Long

    Private vdtDurationCampaign As Long

    Private vdtStartCampaign As System.DateTime

    Private vdtEndCampaign As System.DateTime

    Private vboolEnabledRingOutBoundCallToHangupInSeconds As Boolean

    Public vboolPDDialerRunningOnPBx As Boolean

    Public vboolHangupDialNextOnClientHangupPhone As Boolean

#Region "Predictive Dialer Vars"

    Private vdtStartDialAttempt As System.DateTime

    Private vdtEndDialAttempt As System.DateTime


    ''' <summary>
    ''' Subtracting a start from an end gives a TimeSpan: a start of 10:00:05 and an end of 10:00:47
    ''' give TotalSeconds = 42. An element never written holds DateTime.MinValue. Subtracting it
    ''' from a real time yields a span of hundreds of thousands of days.
    ''' </summary>
    Private vArrayStartDialAttempt() As System.DateTime

    Private vArrayEndDialAttempt() As System.DateTime

    Private vArrayStartTbusy() As System.DateTime

    Private vArrayEndTbusy() As System.DateTime

    Private vArrayStartBrecog() As System.DateTime

    Private vArrayEndBrecog() As System.DateTime

    Private vArrayStartDsetup() As System.DateTime

    Private vArrayEndDsetup() As System.DateTime

    Private vArrayStartTslot() As System.DateTime

    Private vArrayEndTslot() As System.DateTime

    Private vArrayStartInterrupt() As System.DateTime

    Private vArrayEndInterrupt() As System.DateTime

    Private vboolStartCallInterrupt As Boolean

    Private vcntCallToInterrupt As Long

    Private vArrayTalkTimeBySeccionCalls() As Integer

    ' Confort level of wait time & calls being abandonned no answered fast enough amd
    ' controlled by prediction on the # of agent busy & inbound calls queue waiting at the switch level
    ' Respected by the dialer

    'New Mejora

    Public vCONdenst As Long 'Mejoras 26072019 " a long "

    ' Match the lines available against the agent available in order to distribute  maximizing the calls being sent.

    ' Not to exceed NOPucl to avoid nuisance call when  Actual NOP exceed control limits 1%

    'Mejoras 26072019 " a long 8


    Private vidxCount As Long

#End Region 'Predictive Dialer Vars

    ' Following 5 vars are used to control Routing phone calls.
    ' one is required to control the fact that You determine if you have to play a message or not to a caller as it get transfer to a Station from IVR to agent / Station

    ' Enable the play message varaible to be set true specifying the menu selected has them enamled to play messages when caller get transfered to a Station from IVR to agent / Station

    ' enable Routing of a client or caller who call the Pharmacy number to be redirected to a Transfer party  husband / wife

    ' enable Routing machine or caller to be routed to an Agent Queue group

    ' Enable the play a message to the Caller of hold specifying the general options has them enamled to play messages when caller get hold on a Station as transfered from IVR to agent / Station

    Public gmvlongCounterForCallTransfer As Long

    Public gmvlongCounterForCallQueueRefresh As Long

    Public gmvlongCounterForCallTransferOnQueue As Long

    Public gmvlongCounterForDeleteCallTransferOnQueueFailed As Long

    'WRAP UP TIME

    ''' <summary>
    ''' Date fields start at DateTime.MinValue. Now minus that default is a span of hundreds of
    ''' thousands of days, so a start time has to be written before any duration is taken from it.
    ''' </summary>
    Private m_vdteAgentOffLineQueueTimeStart As Date

    'add to check falsh start time to seconds

    Public m_vdteWrapupTimeStart As Date

    Private m_vintAgentWrapupTimeCallTypeInbound() As Integer ' Call type for Wrapup id inbound call

    Private m_lvstrAsteriskQueueOffString() As String

    Private m_lvstrAsteriskQueueOnString() As String

    Public m_vboolLogAgentIntoQueueEnabledCampaign As Boolean

    Public m_vboolLogAgentIntoMultiQueueEnabledCampaign As Boolean

    Public m_vboolAgentAutoBreakTimeEnabledCampaign As Boolean

    Public m_vboolAgentNotifyAutoBreakTimeEnabledCampaign As Boolean

    Public m_vLongAgentCounterNotifyAutoBreakTimeCampaign As Long

    ' BreakTime

    ''' <summary>
    ''' Subtracting an Ini value from the Fin value of the same break gives its length: 10:15:00 to
    ''' 10:30:00 is 15 minutes. An end not yet written still holds DateTime.MinValue and gives a
    ''' large negative span.
    ''' </summary>
    Private m_vdteDialerUserBrakTimeIni() As Date

    Private m_vdteDialerUserBrakTimeFin() As Date

    ''' <summary>
    ''' These two arrays hold Booleans, and after ReDim every element is False until set.
    ''' </summary>
    Private m_vdteDialerUserBrakTimeEnabled() As Boolean

    Private m_vdteDialerUserBrakTimePayable() As Boolean

    Private m_vdteDialerUserBrakTimeShift() As String

    Private m_vdteDialerUserRunBrakTimeIni As Date

    Private m_vdteDialerUserRunBrakTimeFin As Date

    'EndBreakTime

    'add to check falsh start time to seconds
    Private m_vstrDurationForBreakStartinseconds As String


    '---Max valuse for MIC & SPK

    '---Max valuse for MIC & SPK

    ' Font size

    '---Filter Activities variable

    ' control the close window button which needs to  disapeared when need hangup enabled is activated

    '----Vars Direct Routing

    Private nCount As Long

    ' Control variables to detect senario of failure on call failure toanswering machine  and dialer got stuck

    '------Vars for SkillSet

    Private vstrArraySkillSetDNISPhones() As String 'ID OF DNIS PHONES

    Private vstrArraySkillSetDNISMenus() As String 'ID OF MENUS

    Private vstrArraySkillSetDNISMenusExt() As String 'ID OF EXT

    ''' <summary>
    ''' Per-line arrays in this form are Nothing until ReDim sizes them. UBound on one that was
    ''' never sized throws ArgumentNullException, and indexing it throws NullReferenceException.
    ''' Arrays sized from different line counts also accept different index ranges.
    ''' </summary>
    Private m_vdteIncomingCallAgentStartTime() As Date

    Private m_vdteIncomingCallAgentEndTime() As Date

    Private m_vStrIncomingCallAgentResult() As String

    Private m_vstrRecordingPreIncomingCallDuration() As String

    Private m_vboolShowCallDurationEnabledArray() As Boolean

    Private m_vdteOutboundCallAgentStartTime() As Date

    Private m_vdteOutboundCallAgentEndTime() As Date

    Private m_vdteIncomingCallAdbandoneStartTime() As Date

    Private m_vdteIncomingCallAdbandoneEndTime() As Date

    Private m_vStrIncomingCallAgentCallId() As String

    Private m_vstrIncomingCallCallIdOrdering As String

    Private m_varPDPhoneClientCallIdOrdering As String

    Private vboolPDDisallowAgentsManageMultipleCallsCampaign As Boolean

    Private vboolPDEnabledCallBlendingCampaign As Boolean

    Private vboolPDAllowAgentsManageMultipleCallsCampaign As Boolean

    ' Asterisk Keypress option to test with

    Private vboolDontRefresh As Boolean

    Public vboolConnectionOnlineEnabled As Boolean

    'VARS FOR SEARCH
    Private sqlSelect As String

    Private sqlOrder As String

    Private vSQLString As String

    ' Variable to receive when Caller identify is activated on a client reception of a call within the IVR
    Private vlngOnInboundCallerIdType As Long

    Private vlngOnInboundCallerIdTypeQueue As Long

    Public vdteOrderDateTime As Date

    ''' <summary>
    ''' Declared Object, so with Option Strict Off, member access on it is resolved at run time. A
    ''' missing member or a wrong type surfaces as an exception there, not as a compile error.
    ''' </summary>
    Public vstrOrderCreditCardType As Object

    Private boolVarOrderSaved As Boolean

    'VAR FOR SHIPPING METHODS

    'VAR FOR Details

    'VAR FOR Shipping States

    'VAR FOR Shipping especial Charges

    'VAR FOR Charge COD

    ' Variable for PAY METHOD

    ' Charge by Cod & Credit Card & quick Check
    Public vdblAmountChargebyCod As Double

    Public vboolEnabledAmountChargebyCod As Boolean

    Public vboolAmounChargedBycodOn As Boolean

    Public vdblAmountChargebyCrdt As Double

    Public vboolEnabledAmountChargebyCrdt As Boolean

    'to get type payment

    'MejorasDEx
    Public vdblAmountChargedBy As Double

    Public vboolAmounChargedByCrdtOn As Boolean

    Public vdblAmountChargebyeChk As Double

    Public vboolEnabledAmountChargebyeChk As Boolean

    Public vboolAmounChargedByeChkOn As Boolean

    Public varActualizandoDatos As Boolean

    Public varModificandoDatos As Boolean

    'variables para Query


    Public vboolShowAuthorizationKeyForm As Boolean

    ' Phone Call asigned
    Private varPDPhoneClientCallingInboundNow() As String

    ' Client Name
    Private varPDNameClientCallingInboundNow() As String

    ' Phone Call in Queue to be send to agent
    Private varPDPhoneClientCallingNowQueue() As String

    ' Name of Client assigned to the phone call being transfered to agent queue group 
    Private varPDNameClientCallingNowQueue() As String

    ' Variables to control info related IncomingCallID on asterisk based campaign 
    Private varPDAddressClientCallingNowQueue() As String

    Private varPDStateClientCallingNowQueue() As String

    Private varPDCityClientCallingNowQueue() As String

    Private varPDZipCodeClientCallingNowQueue() As String

    Private varPDStatusClientCallingNowQueue() As String

    Private varPDGroupClientCallingNowQueue() As String

    ' Phone Call assigned to agent Call  Active Predictive Or Personnal Incoming Call
    Private varPDPhoneClientCallingNow() As String

    ' Client Name
    Private varPDNameClientCallingNow() As String

    ' Variables to control info related IncomingCallID on asterisk based campaign 
    Private varPDAddressClientCallingNow() As String

    Private varPDStateClientCallingNow() As String

    Private varPDCityClientCallingNow() As String

    Private varPDZipCodeClientCallingNow() As String

    Private varPDStatusClientCallingNow() As String

    Private varPDGroupClientCallingNow() As String

    Private varPDNextDateToCallClientCallingNow() As String

    Private varPDLastDateToCallClientCallingNow() As String

    ' Var used to Store Fields To Business Rules
    Private varPDLastDateOrderClientCallingNow() As String

    Private varPDLastItemOrderClientCallingNow() As String

    Private varPDLastRxOrderClientCallingNow() As String

    Private varPDLastStoreOrderClientCallingNow() As String

    Private varPDLastTrackIdOrderClientCallingNow() As String

    ' Variable used for SD
    Private vvarPDClientEmailCallingNow() As String

    Private vvarPDClientFaxCallingNow() As String

    Private vvarPDClientContactCallingNow() As String

    ' Phone Call assigned to agent Predictive Current State
    Private varPhoneClientCallingNowPredictive() As String

    ' Phone Call assigned to agent Predictive Dial Attempt
    Private varNameClientDialAttempt() As String

    ' Phone Call assigned to agent Predictive Dial Attempt
    Private varStatusClientDialAttempt() As String

    ' Phone Call assigned to agent Predictive Dial Attempt
    Private varGroupClientDialAttempt() As String

    ' Phone Call assigned to agent Predictive Dial Attempt message Recorded

    ' Vars for answering machine play
    Private vArrayPhoneDialAttempt() As String

    Private vArrayVoiceMailDialAttempt() As String

    Private vArrayVoiceMessagesRingingStart() As String 'added 010/11/2012

    Private vArrayVoiceMessagesOnHold() As String 'added 010/11/2012

    ' if true, we will add a custome column on the grid, it also includes details need to be implemented
    Private vboolcampngEnabledDetailTotalizedColumn1 As Boolean

    Private vboolcampngEnabledDetailTotalizedColumn2 As Boolean

    Private vboolcampngEnabledDetailTotalizedColumn3 As Boolean

    Private vboolcampngEnabledCustomFilterDetails As Boolean

    ' Details Linking

    ' Custome List Info for this campaign
    Private vboolcampngEnabledCustomListFilter As Boolean

    Private vboolcampngEnabledVoiceMailCampaign As Boolean

    Private vboolcampngEnabledPredictiveCampaign As Boolean

    ' TimeZoneCampaign
    Private vboolEnabledTimeZoneDialingCampaign As Boolean

    ' flag control when true the current time of the time zone controlled by area code is active to be
    ' called
    Private vboolAvailableHourTimeZoneToDial As Boolean

    ' Added 11/14/2012
    Private vboolEncalbedCheckIfPhoneDialedToday As Boolean

    ' Added 11/14/2012
    Private vboolAvailableIfPhoneDialedToday As Boolean

    'Statement option variables
    Private vboolcampngEnabledStatementOptions As Boolean

    Private vboolcampngShowStatementAccountsColumns As Boolean

    Private vboolcampngEnabledStatementbyEmail As Boolean

    Private vboolcampngEnabledStatementbyFax As Boolean

    ' Binding disposition to Feedback variables
    Private vboolcampngEnabledBindingDisposition As Boolean

    ' Customer List Filter by dial panel variables
    ' Active List Group to Filter on

    ' List of group associated to the filtering campaign

    ' Variable used to detect what customer group do you crate a phone list only to it
    ' Control of che control labels to be display simultaniously

    ' Table Binding control variables

    ' Customer List Filter by dial panel variables

    ' Variables to control account on customer receivables

    Private vvarClientAmount030CallingNow As Double

    Private vvarClientAmount3160CallingNow As Double

    Private vvarClientAmount6190CallingNow As Double

    Private vvarClientAmount91120CallingNow As Double

    Private vvarClientAmountm120CallingNow As Double

    Private vvarClientAmountTotalCallingNow As Double

    ' Variable used for SD

    Private vboolBindingControlEnabled As Boolean

    Private vstrStatusDncList() As String

    Private vboolStatusDNCFound As Boolean

    ' vboolBindingControlEnabledCtrl1 Enable the Binding fields related between Labels and Real Fields Table
    Private vboolBindingControlEnabledCtrl1 As Boolean

    Private vboolBindingControlEnabledCtrl2 As Boolean

    Private vboolBindingControlEnabledCtrl3 As Boolean

    ' this variable will control the type of relations between Real Fields according the type of campaign and
    ' we can handle this as many controls we wish according the number we add on the type filed

    ' the two vars vboolInternalIncomingCallPBX and vboolAnsweringCallOnBusy
    ' are the main consition, that handles an incoming internal call from PBX While the
    ' Agent is Busy & Allow conversation  is true
    ' Allow agent to be bothered while busy anounced by the campaign configuration and
    ' the receivingcall is from internal PBX
    Public vboolInternalIncomingCallPBX As Boolean

    'Answering Call On Busy
    Public vboolAnsweringCallOnBusy As Boolean

    Public vboolEnabledMultipleExtensionsOnCab As Boolean

    Public vboolCheckIfIsvalidCreditCardNumber As Boolean

    Public vdblNumbersToDialWithPagination As Long

    Public vdblTotalPaginationNumbersUploaded As Long

    ''' <summary>
    ''' Declared Long, so, as with the Integer flags, True is stored as -1 and False as 0.
    ''' </summary>
    Public vboolOnInboundCallerIdType As Long

    ' Customer List Filter by dial panel variables

    ' Variables used for SD Details
    Public vboolBindingControlDetailsEnabled As Boolean

    ' Customer List Filter by dial panel variables

    'To position controls on Timinggrid

    '---Next / Previus List Pagination mode automated

    'Survey Vars

    Private vintListPreviousQuestionFromAnswers() As Integer

    ' control when an answer is required
    Private vboolQuestionNoAnswerRequired As Boolean

    Private vboolSurveyUpdateResult As Boolean

    ' Survey Campaign Type running with or without skillset delived based campaign

    ' arrays used to save ID's of branching flow from question to question
    Private vintNextQuestionFromAnswersSurvey() As Integer

    Private vintListPreviousQuestionFromAnswersSurvey() As Integer

    'End Survey Vars
    ' control when an answer is required
    Private vboolQuestionNoAnswerRequiredSurvey As Boolean

    Private vboolQuestionAnswerRequiredSurveyForOpenQuestion As Boolean

    ' Question and answer type vars

    'varible to save the selected answer numers on survey for single and multiple active answers

    'variables to save selected response values
    Private vstrSelectedAnswerSurveyResponseNo() As String

    Private vstrSelectedAnswerSurveyResponseText() As String

    Private vboolSelectedSurveyResponseTextRequired() As Boolean

    Private vstrSelectedAnswerSurveyResponseTextRequired() As String

    'to final results
    Private vstrSelectedAnswerSurveyResponseNoResult() As Integer

    Private vstrSelectedAnswerSurveyResponseTextResult() As String

    Private vboolSelectedSurveyResponseTextRequiredResult() As Boolean

    Private vstrSelectedAnswerSurveyResponseTextRequiredResult() As String
    ' End Survey multiple choice
    ' Variable to control the While on Live Operator being on Call Survey next question 

    ' Enable DialTo active if the extension were we transfer the call is avaialbe to be reached

    ' Vars to implement automated paginated List to dial unsig next & previous buttons switch

    'STATUS & AGENT ACTIONS VARS
    Private vlstStatusColorArray() As Object

    ' Variable to store var used for to and from on grid calling back time
    'Diagnostic Messages

    ' Predictive

    Public vcntMonDialerTotalCallConnected As Long

    '---Variablse for search into Activitie

    ' to check if I need to do conference or just transfer on hook
    ' to implement the two types of trasnfer on hook flash or transfer with conference going on-hook
    ' Added later on on 2012

    ' Variables for saving prefered phone of the phone session if it is automatic

    ' Variables for callback treatment when call is unanswered by client

    'Call List Arrays 

    ' Variable to check while if we need to use callback treatment 

    ''' <summary>
    ''' Both Result and ItemText are Object, because the As clause covers every name before it.
    ''' </summary>
    Private Result, ItemText As Object

    Private vstrVoIpSipFileNameBeingRecorded() As String

    Private vstrVoIpSipFileNameBeingRecordedQueue() As String

    'Live Operator Call Monitoring

    ' bALLREADY Allow. CALL MONITOR. If Ctrev = 0 to allow processing 1 to refuse 

    ' To control which way you are transfering a call being open and close a line before been transfered

    Private Const BUSY_ID As Integer = 1

    Private Const RINGBACK_ID As Integer = 2

    Private Const ANSWERED_ID As Integer = 3

    ''' <summary>
    ''' keybd_event injects the key into the system input stream. It reaches whichever window has
    ''' keyboard focus at that moment, not a chosen window.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll")> Private Shared Sub keybd_event(ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As UInteger, ByVal dwExtraInfo As UInteger)

    End Sub

    ''' <summary>
    ''' This returns zero when no window is in the foreground, for example while activation is
    ''' changing. A zero handle has no title or process to query.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="GetForegroundWindow", SetLastError:=True)>
    Private Shared Function GetForegroundWindow() As System.IntPtr

    End Function

    ''' <summary>
    ''' The A alias makes this the ANSI variant, so title characters outside the system code page
    ''' come back as "?". The buffer passed must hold GetWindowTextLength + 1 characters, because
    ''' cch counts the terminating null. A 10-character title needs cch = 11.
    ''' </summary>
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal _
lpString As String, ByVal cch As Integer) As Integer

    ''' <summary>
    ''' The length excludes the terminating null and may be larger than the text actually copied.
    ''' Use the count GetWindowText returns when trimming the buffer.
    ''' </summary>
    Public Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) _
As Integer

    ''' <summary>
    ''' The return value is the thread id, and the process id comes back through lpdwProcessId. A
    ''' zero return means the handle was not a valid window.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function GetWindowThreadProcessId(<[In]()> ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer

    End Function

    ''' <summary>
    ''' SendMessage does not return until the target window has processed the message. A hung target
    ''' window blocks the calling thread with it.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Shared Function SendMessageW(<[In]()> ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ' WINMM.DLL API FUNCTION DECLARATIONS
    Private Declare Function waveOutSetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByVal dwVolume As Integer) As Integer

    Private Declare Function waveOutGetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByRef dwVolume As Integer) As Integer

    'declare ldta constant unit for tmr counting.
    Private Const ONE_SECOND As Double = (1.1574E-05)

    ''' <summary>
    ''' These are bare file names, not paths. Used alone, they resolve against the process current
    ''' directory, which a file dialog can change.
    ''' </summary>
    Private Const WAVE_ANSWER_HUMAN As String = "AnswerHuman.wav"

    Private Const WAVE_ANSWER_MACHINE As String = "AnswerMachine.wav"

    ''' <summary>
    ''' SND_APPLICATION treats the name as an application-specific sound alias registered for this
    ''' program.
    ''' </summary>
    Private Const SND_APPLICATION As Integer = &H80S

    Private Const SND_ALIAS As Integer = &H10000

    ''' <summary>
    ''' SND_ALIAS_ID contains the SND_ALIAS bit: &amp;H110000 And &amp;H10000 = &amp;H10000. A flag
    ''' test for SND_ALIAS alone is therefore also true for SND_ALIAS_ID.
    ''' </summary>
    Private Const SND_ALIAS_ID As Integer = &H110000

    ''' <summary>
    ''' SND_MEMORY makes the name argument point to a sound image already in memory instead of
    ''' naming a file.
    ''' </summary>
    Private Const SND_MEMORY As Integer = &H4S

    ''' <summary>
    ''' With SND_NOSTOP the call fails instead of interrupting a sound that is already playing.
    ''' </summary>
    Private Const SND_NOSTOP As Integer = &H10

    ''' <summary>
    ''' With SND_NOWAIT the call returns at once, without playing, if the sound driver is busy.
    ''' </summary>
    Private Const SND_NOWAIT As Integer = &H2000S

    Private Const SND_PURGE As Integer = &H40S

    ''' <summary>
    ''' SND_RESOURCE contains the SND_MEMORY bit: &amp;H40004 And &amp;H4 = 4. Flag tests for
    ''' SND_MEMORY therefore also match it.
    ''' </summary>
    Private Const SND_RESOURCE As Integer = &H40004

    ''' <summary>
    ''' Zero is also the default value of an Integer field, so an answer-type field that was never
    ''' assigned reads as ANSWERTYPE_NONE.
    ''' </summary>
    Private Const ANSWERTYPE_NONE As Integer = 0

    Private Const ANSWERTYPE_HUMAN As Integer = 1

    Private Const ANSWERTYPE_MACHINE As Integer = 2

    Private Const STATE_IDLE As Integer = 0

    Private Const STATE_DIALING As Integer = 1

    Private Const STATE_HANGINGUP As Integer = 2

    Private Const STATE_CONNECTING As Integer = 3

    Private Const STATE_WAITING_FOR_BEEP As Integer = 4

    Private Const STATE_GOT_BEEP As Integer = 5

    Private Const STATE_TALKING_TO_ANSWERINGMACHINE As Integer = 6

    Private Const STATE_TALKING_TO_HUMAN As Integer = 7

    ''' <summary>
    ''' NCBRESET initialises a LAN adapter number and is issued before other commands on it, such as
    ''' the NCBASTAT adapter-status query.
    ''' </summary>
    Private Const NCBASTAT As Integer = 51

    ''' <summary>
    ''' NetBIOS names are fixed 16-byte fields. Shorter names are padded with spaces, and the last
    ''' byte holds the name-type suffix.
    ''' </summary>
    Private Const NCBNAMSZ As Integer = 16

    ''' <summary>
    ''' With this HeapAlloc flag, the block returned is filled with zeros.
    ''' </summary>
    Private Const HEAP_ZERO_MEMORY As Integer = &H8

    ''' <summary>
    ''' With this HeapAlloc flag, a failed allocation raises a structured exception instead of
    ''' returning a null pointer. A null check after the call never sees the failure.
    ''' </summary>
    Private Const HEAP_GENERATE_EXCEPTIONS As Integer = &H4

    Private Const NCBRESET As Integer = 50

    ''' <summary>
    ''' The time since connection is Now minus this value. Connecting at 10:00:05 and reading at
    ''' 10:02:35 gives 150 seconds, shown as 00:02:30.
    ''' </summary>
    Private gdtConnected As Date ' date and time

    'TIME DURATION ON LABEL

    ' Variable declaration to control amour of time that needed no audio energy detection if
    ' the skillset script say false on initialize the code work and listen
    ' to the incoming line to determine if the phone line is ringing and just keep storing the time it connected
    ' until someone answer up to 3 seconds which we will consider a failure routing media interruption
    ' this variable avoid any failures  unless we need to increase the number of seconds of events this can be assigned to the timer value.

    '---For diagnostic messages MSG_IN & MSG_OUT

    ' New variables 26/Julio/2006 to record all logs implemented

    ' Listen Variables conforming arrays determining what lines to listen
    ' Control the inbound line call off answered & be able to answer

    ' if vboolSkillSetbased true then send the call to Extension Lar:xxx pre-configured
    ' Here we specify if an incoming call should be answered remotely and route to an Extension based on skillset
    ' result evaluation 
    Private vboolAnswerOnIncomingCallSkillSetBased() As Boolean

    ' Variable used to transfer call to line extension configured on relationship skillset to extension
    Private vstrSkillSetBasedExtensionRoutingTo() As String

    ' Array holds extension name of incoming calls
    Private vboolAnswerOnIncomingCallInQueue() As Boolean

    ' Array holds extension name of incoming calls
    Private vstrCallIDAnswerOnIncomingCallInQueue() As String

    ' Array holds extension name of incoming calls
    Private vstrCallerIdAnswerOnIncomingCallInQueue() As String

    ' Array holds extension name of incoming calls
    Private vstrCallerNameAnswerOnIncomingCallInQueue() As String

    Private vStrEdFileNameRecordwaveOnOutBoundCall() As String

    ' Variable used for callback the file recorded pathfiled
    Private vStrEdFileNameRecordwaveOnInBoundCall() As String

    ' Variable to store the path and the name of the file to record a message

    ' Variable for the codec used to create the wavefile if moved to MP3 audio streaming

    'added 09/02

    Private vBoolOnRecordingCall() As Boolean

    ' Vars for Queues Transfer messages status of the file recorded if any on call sending to Station to check if it exist before transfering
    ' saving file & recording variables

    Private vStrEdFileNameRecordwaveOnOutBoundCallQueue() As String

    ' Variable used for callback the file recorded pathfiled
    Private vStrEdFileNameRecordwaveOnInBoundCallQueue() As String

    ' Variable to store the path and the name of the file to record a message

    ' Boolean Array to control recording of call by line
    Private vBoolOnRecordingCallQueue() As Boolean

    'Arrays de grabacion
    Private varStation() As String

    'Nombre del agente
    Private varAgentName() As String

    'Array de Direccion
    Private varPathDir() As String

    'Array para el nombre del cliente que va ha ser grabado
    Private varClientToRecord() As String


    'Variable de PathFile de Dialphone Para La MOnogitización 25072014

    ' Scripting modification on dialer call making agent to say the dialer engine is about to call
    ' "Minutes" & "Seconds" + ampm to say "We will call you Minutes"

    ' implemented for autorun of DEX2Phone application when initilize it will assigne the
    ' Extension if last Extentions used set as default 

    'Oportunity coming from DEx2Phone


    ' Vars added 10/24/06

    ' End add 10/24/06
    ' ADDED DEFINITION VARIABLES

    'local variables Activa cambios 10072017

    Private varCallStartTime As Date

    Private varCallEndTime As Date

    'para cerrar llamada desde diaplhone 16122019

    ' Control the Break Time for Lite Verison

    ''' <summary>
    ''' Once both times of a recording are written, End minus Start gives the recorded length as a
    ''' TimeSpan. An unwritten end still holds DateTime.MinValue.
    ''' </summary>
    Private varRecordingCallStartTime() As Date

    Private varRecordingCallEndTime() As Date

    'Arrays estatus y direcciones
    Private varRecordingCallDuration() As String

    Private varPathFileNameRecordingCallNow() As String

    Private varCallTypeRecordingCallNow() As String

    ' Check if a call monitor we have in Browse is closed by the agent we need want the close call function to avoid same executionif this call is transfered

    'variables

    'Checkboxes

    'Checkboxes

    'Checkboxes

    'Checkboxes

    'Checkboxes
    ' Added variables Queue

    'Checkboxes

    ' Control Variable to check if the prefered  time of client has been assigned and if the Day & Time
    ' part of preffered daytime list

    ' Callback by OrderId 

    Private Const vstrEmailLine As String = "---------- Original Messages ----------"

    ' to controle if an Html body format is sent attached to the email 
    Private vstrArrayEmailAtachment() As String

    'variables de los Codigos de Area de la Lista Local
    Private vstrLocalAreaCodeList() As String

    'Live Operator Call Monitoring

    ' Mixer Declarations and functions :: Begin
    Private hmixer As Long

    Private volCtrl As ModCtrlVolume.MIXERCONTROL

    Private micCtrl As ModCtrlVolume.MIXERCONTROL

    Private rc As Long

    Private ok As Boolean

    Private vol As Long
    ' Mixer Declarations and functions :: End

    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszName As String, ByVal hModule As IntPtr, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' timeGetTime counts milliseconds since Windows started in a 32-bit value. It wraps to zero
    ''' after 2^32 ms, about 49.7 days. A difference taken across the wrap comes out negative unless
    ''' it is computed modulo 2^32.
    ''' </summary>
    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer

#End Region

End Class
