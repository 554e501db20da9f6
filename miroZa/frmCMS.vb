' Declares the state of a Windows Forms call-handling screen: designer controls, campaign and
' order flags, many per-call arrays, and numeric constants that are fed to the Windows sound,
' keyboard, messaging and wave-volume functions declared at the end. None of the fields has an
' initializer. Arrays start as Nothing and must be sized with ReDim before any element is read or
' written. Boolean, numeric and Date fields start at False, zero and Date.MinValue. The flag
' constants are meant to be combined with Or before they are passed to the matching native call.
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.DataView
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Threading
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports System.Media
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Bitmap
Imports AxVAXSIPUSERAGENTOCXLib.AxVaxSIPUserAgentOCX
Imports Microsoft.DirectX.AudioVideoPlayback
Imports NAudio.CoreAudioApi
Imports NAudio.Wave
Imports System.IO.Ports
Imports System.Collections.Generic


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents control field lets Handles clauses bind event procedures to it. Assigning a
    ''' new control to the field moves those handlers to the new instance and detaches them from the
    ''' old one.
    ''' </summary>
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSupervIDFilterQV As System.Windows.Forms.ComboBox
    Friend WithEvents lblDialUser As System.Windows.Forms.Label
    Friend WithEvents tstbtnServerPROXY As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbtnMnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstmnuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstmnuSipAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstmnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDuration As System.Windows.Forms.Label

#Region "Variables"

    Private fromIndex As Integer
    Private dragIndex As Integer
    ''' <summary>
    ''' Starts as Rectangle.Empty, with zero position and size. Contains on it returns False for
    ''' every point until a real rectangle is assigned.
    ''' </summary>
    Private dragRect As System.Drawing.Rectangle
    Private dev As NAudio.CoreAudioApi.MMDevice
    Private g_audioFile As Microsoft.DirectX.AudioVideoPlayback.Audio
    ''' <summary>
    ''' keybd_event flag values. 0 marks a key press and 2 marks a release. A press that is not
    ''' followed by a release with the same virtual key leaves that key logically held down in
    ''' Windows.
    ''' </summary>
    Private Const KEYEVENTF_KEYUP As Integer = 2
    Private Const KEYEVENTF_KEYDOWN As Integer = 0
    ''' <summary>
    ''' APPCOMMAND codes sit in the high word of the WM_APPCOMMAND lParam, so each value is its
    ''' command number shifted left by 16. Mute is 8 &lt;&lt; 16 = 524288, volume down is 9 &lt;&lt;
    ''' 16 = 589824, and volume up is 10 &lt;&lt; 16 = 655360. They can be passed directly as New
    ''' IntPtr(value).
    ''' </summary>
    Private Const APPCOMMAND_VOLUME_MUTE As Integer = 524288
    Private Const APPCOMMAND_VOLUME_UP As Integer = 655360
    Private Const APPCOMMAND_VOLUME_DOWN As Integer = 589824
    ''' <summary>
    ''' WM_APPCOMMAND is 793 (hex 319). A window that does not handle it passes it to DefWindowProc,
    ''' which sends it on to the parent and then to the shell.
    ''' </summary>
    Private Const WM_APPCOMMAND As Integer = 793
    ''' <summary>
    ''' These Public array fields expose the array reference itself, so other code can replace them.
    ''' ReDim and ReDim Preserve always allocate a new array, and any reference copied earlier keeps
    ''' pointing at the old one.
    ''' </summary>
    Public vstrArrayPhoneCallBack() As String
    Public vstrArrayNameCallBack() As String
    Public vstrArrayAgentNameCallBack() As String
    Public vstrArrayAgentIdCallBack() As String
    Public vstrArrayStatusCallBack() As String
    Public vstrArrayTimeToCallCallBack() As String
    Private arrayNames() As String
    Public mAvoidEvents As Boolean
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private selectQuery As String
    Private vboolCancelingAction As Boolean
    Private clctrl As ClassDataControles
    ''' <summary>
    ''' PlaySound flags, combined with Or. The Short constants widen to Integer when combined with
    ''' SND_FILENAME. For example, SND_FILENAME Or SND_ASYNC Or SND_LOOP = 131072 + 1 + 8 = 131081.
    ''' SND_LOOP needs SND_ASYNC, and the loop keeps playing until PlaySound is called again with a
    ''' Nothing name.
    ''' </summary>
    Private Const SND_FILENAME As Integer = 131072
    Private Const SND_LOOP As Short = 8
    Private Const SND_ASYNC As Short = 1
    Private Const SND_NODEFAULT As Short = 2
    Private m_bPlayDialTone As Boolean
    ''' <summary>
    ''' After ReDim every new Boolean slot is False. ReDim Preserve keeps existing entries and sets
    ''' only the added trailing slots to False, so the per-line mute and listen states survive a
    ''' resize.
    ''' </summary>
    Private m_arrayMuteLineSPK() As Boolean
    Private m_arrayMuteLineMIC() As Boolean
    Private m_arrayAllowListenConf() As Boolean
    Private m_arrayAllowSpeakConf() As Boolean
    Private m_arrayListenLeftSpk() As Boolean
    Private m_arrayListenRightSpk() As Boolean
    Private vArrayboolCustomerDisconnectedCall() As Boolean
    Private vintcntCountForNoAgent As Long
    Private vOPnumTotalAgentOnLineTransfered As Long
    Private vboolShowLogTransferCall As Boolean
    Private vcntTotalVoiceMailDelivered As Long
    Private vcntTotgalVoiceMailFailed As Long
    Public vboolActivatePaginUplooadList As Boolean
    Public vintAcdQueueServicesLevelCfg As Long
    Public vintAcdQueueServicesLevelCalc As Long
    Private vboolRunningAutoEncoder As Boolean
    Private vboolExtensionHostOnLine As Boolean
    Private vdtCampaignHours As Long
    Private vdtDurationCampaign As Long
    Private vdtStartCampaign As Date
    Private vdtEndCampaign As Date
    Private vboolEnabledRingOutBoundCallToHangupInSeconds As Boolean
    Public vboolPDDialerRunningOnPBx As Boolean
    Public vboolHangupDialNextOnClientHangupPhone As Boolean
    Private vdtStartDialAttempt As Date
    Private vdtEndDialAttempt As Date
    ''' <summary>
    ''' Each Date slot is Date.MinValue right after ReDim. An interval computed as an end value
    ''' minus an unset start value therefore gives a very large span, not zero.
    ''' </summary>
    Private vArrayStartDialAttempt() As Date
    Private vArrayEndDialAttempt() As Date
    Private vArrayStartTbusy() As Date
    Private vArrayEndTbusy() As Date
    Private vArrayStartBrecog() As Date
    Private vArrayEndBrecog() As Date
    Private vArrayStartDsetup() As Date
    Private vArrayEndDsetup() As Date
    Private vArrayStartTslot() As Date
    Private vArrayEndTslot() As Date
    Private vArrayStartInterrupt() As Date
    Private vArrayEndInterrupt() As Date
    Private vboolStartCallInterrupt As Boolean
    Private vcntCallToInterrupt As Long
    Private vArrayTalkTimeBySeccionCalls() As Integer
    Public vCONdenst As Long
    Private vidxCount As Long
    Public gmvlongCounterForCallTransfer As Long
    Public gmvlongCounterForCallQueueRefresh As Long
    Public gmvlongCounterForCallTransferOnQueue As Long
    Public gmvlongCounterForDeleteCallTransferOnQueueFailed As Long
    Private m_vdteAgentOffLineQueueTimeStart As Date
    Public m_vdteWrapupTimeStart As Date
    Private m_vintAgentWrapupTimeCallTypeInbound() As Integer
    Private m_lvstrAsteriskQueueOffString() As String
    Private m_lvstrAsteriskQueueOnString() As String
    Public m_vboolLogAgentIntoQueueEnabledCampaign As Boolean
    Public m_vboolLogAgentIntoMultiQueueEnabledCampaign As Boolean
    Public m_vboolAgentAutoBreakTimeEnabledCampaign As Boolean
    Public m_vboolAgentNotifyAutoBreakTimeEnabledCampaign As Boolean
    Public m_vLongAgentCounterNotifyAutoBreakTimeCampaign As Long
    Private m_vdteDialerUserBrakTimeIni() As Date
    Private m_vdteDialerUserBrakTimeFin() As Date
    Private m_vdteDialerUserBrakTimeEnabled() As Boolean
    Private m_vdteDialerUserBrakTimePayable() As Boolean
    Private m_vdteDialerUserBrakTimeShift() As String
    Private m_vdteDialerUserRunBrakTimeIni As Date
    Private m_vdteDialerUserRunBrakTimeFin As Date
    Private m_vstrDurationForBreakStartinseconds As String
    Private nCount As Long
    Private vstrArraySkillSetDNISPhones() As String
    Private vstrArraySkillSetDNISMenus() As String
    Private vstrArraySkillSetDNISMenusExt() As String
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
    Private vboolDontRefresh As Boolean
    Public vboolConnectionOnlineEnabled As Boolean
    Private sqlSelect As String
    Private sqlOrder As String
    Private vSQLString As String
    Private vlngOnInboundCallerIdType As Long
    Private vlngOnInboundCallerIdTypeQueue As Long
    Public vdteOrderDateTime As Date
    Public vstrOrderCreditCardType As Object
    Private boolVarOrderSaved As Boolean
    Public vdblAmountChargebyCod As Double
    Public vboolEnabledAmountChargebyCod As Boolean
    Public vboolAmounChargedBycodOn As Boolean
    Public vdblAmountChargebyCrdt As Double
    Public vboolEnabledAmountChargebyCrdt As Boolean
    Public vdblAmountChargedBy As Double
    Public vboolAmounChargedByCrdtOn As Boolean
    Public vdblAmountChargebyeChk As Double
    Public vboolEnabledAmountChargebyeChk As Boolean
    Public vboolAmounChargedByeChkOn As Boolean
    Public varActualizandoDatos As Boolean
    Public varModificandoDatos As Boolean
    Public vboolShowAuthorizationKeyForm As Boolean
    Private varPDPhoneClientCallingInboundNow() As String
    Private varPDNameClientCallingInboundNow() As String
    Private varPDPhoneClientCallingNowQueue() As String
    Private varPDNameClientCallingNowQueue() As String
    Private varPDAddressClientCallingNowQueue() As String
    Private varPDStateClientCallingNowQueue() As String
    Private varPDCityClientCallingNowQueue() As String
    Private varPDZipCodeClientCallingNowQueue() As String
    Private varPDStatusClientCallingNowQueue() As String
    Private varPDGroupClientCallingNowQueue() As String
    Private varPDPhoneClientCallingNow() As String
    Private varPDNameClientCallingNow() As String
    Private varPDAddressClientCallingNow() As String
    Private varPDStateClientCallingNow() As String
    Private varPDCityClientCallingNow() As String
    Private varPDZipCodeClientCallingNow() As String
    Private varPDStatusClientCallingNow() As String
    Private varPDGroupClientCallingNow() As String
    Private varPDNextDateToCallClientCallingNow() As String
    Private varPDLastDateToCallClientCallingNow() As String
    Private varPDLastDateOrderClientCallingNow() As String
    Private varPDLastItemOrderClientCallingNow() As String
    Private varPDLastRxOrderClientCallingNow() As String
    Private varPDLastStoreOrderClientCallingNow() As String
    Private varPDLastTrackIdOrderClientCallingNow() As String
    Private vvarPDClientEmailCallingNow() As String
    Private vvarPDClientFaxCallingNow() As String
    Private vvarPDClientContactCallingNow() As String
    Private varPhoneClientCallingNowPredictive() As String
    Private varNameClientDialAttempt() As String
    Private varStatusClientDialAttempt() As String
    Private varGroupClientDialAttempt() As String
    Private vArrayPhoneDialAttempt() As String
    Private vArrayVoiceMailDialAttempt() As String
    Private vArrayVoiceMessagesRingingStart() As String
    Private vArrayVoiceMessagesOnHold() As String
    Private vboolcampngEnabledDetailTotalizedColumn1 As Boolean
    Private vboolcampngEnabledDetailTotalizedColumn2 As Boolean
    Private vboolcampngEnabledDetailTotalizedColumn3 As Boolean
    Private vboolcampngEnabledCustomFilterDetails As Boolean
    Private vboolcampngEnabledCustomListFilter As Boolean
    Private vboolcampngEnabledVoiceMailCampaign As Boolean
    Private vboolcampngEnabledPredictiveCampaign As Boolean
    Private vboolEnabledTimeZoneDialingCampaign As Boolean
    Private vboolAvailableHourTimeZoneToDial As Boolean
    Private vboolEncalbedCheckIfPhoneDialedToday As Boolean
    Private vboolAvailableIfPhoneDialedToday As Boolean
    Private vboolcampngEnabledStatementOptions As Boolean
    Private vboolcampngShowStatementAccountsColumns As Boolean
    Private vboolcampngEnabledStatementbyEmail As Boolean
    Private vboolcampngEnabledStatementbyFax As Boolean
    Private vboolcampngEnabledBindingDisposition As Boolean
    Private vvarClientAmount030CallingNow As Double
    Private vvarClientAmount3160CallingNow As Double
    Private vvarClientAmount6190CallingNow As Double
    Private vvarClientAmount91120CallingNow As Double
    Private vvarClientAmountm120CallingNow As Double
    Private vvarClientAmountTotalCallingNow As Double
    Private vboolBindingControlEnabled As Boolean
    Private vstrStatusDncList() As String
    Private vboolStatusDNCFound As Boolean
    Private vboolBindingControlEnabledCtrl1 As Boolean
    Private vboolBindingControlEnabledCtrl2 As Boolean
    Private vboolBindingControlEnabledCtrl3 As Boolean
    Public vboolInternalIncomingCallPBX As Boolean
    Public vboolAnsweringCallOnBusy As Boolean
    Public vboolEnabledMultipleExtensionsOnCab As Boolean
    Public vboolCheckIfIsvalidCreditCardNumber As Boolean
    Public vdblNumbersToDialWithPagination As Long
    Public vdblTotalPaginationNumbersUploaded As Long
    Public vboolOnInboundCallerIdType As Long
    Public vboolBindingControlDetailsEnabled As Boolean
    Private vintListPreviousQuestionFromAnswers() As Integer
    Private vboolQuestionNoAnswerRequired As Boolean
    Private vboolSurveyUpdateResult As Boolean
    Private vintNextQuestionFromAnswersSurvey() As Integer
    Private vintListPreviousQuestionFromAnswersSurvey() As Integer
    Private vboolQuestionNoAnswerRequiredSurvey As Boolean
    Private vboolQuestionAnswerRequiredSurveyForOpenQuestion As Boolean
    Private vstrSelectedAnswerSurveyResponseNo() As String
    Private vstrSelectedAnswerSurveyResponseText() As String
    Private vboolSelectedSurveyResponseTextRequired() As Boolean
    Private vstrSelectedAnswerSurveyResponseTextRequired() As String
    Private vstrSelectedAnswerSurveyResponseNoResult() As Integer
    Private vstrSelectedAnswerSurveyResponseTextResult() As String
    Private vboolSelectedSurveyResponseTextRequiredResult() As Boolean
    Private vstrSelectedAnswerSurveyResponseTextRequiredResult() As String
    Private vlstStatusColorArray() As Object
    Public vcntMonDialerTotalCallConnected As Long
    Private Result As Object
    Private ItemText As Object
    Private vstrVoIpSipFileNameBeingRecorded() As String
    Private vstrVoIpSipFileNameBeingRecordedQueue() As String
    Private Const BUSY_ID As Integer = 1
    Private Const RINGBACK_ID As Integer = 2
    Private Const ANSWERED_ID As Integer = 3
    ''' <summary>
    ''' Equals 1/86400 rounded to 1.1574E-05, so one second is expressed as a fraction of a day in
    ''' OLE Automation date arithmetic. Multiplying it back by 86400 gives 0.9999936, slightly under
    ''' one second. Adding it repeatedly drifts by about 6.4 microseconds per second.
    ''' </summary>
    Private Const ONE_SECOND As Double = 1.1574E-05
    Private Const WAVE_ANSWER_HUMAN As String = "AnswerHuman.wav"
    Private Const WAVE_ANSWER_MACHINE As String = "AnswerMachine.wav"
    ''' <summary>
    ''' ANSWERTYPE_NONE and STATE_IDLE are both 0, and the other values overlap too (1 and 2 appear
    ''' in both groups). A variable must therefore hold values from only one of these groups.
    ''' Otherwise an answer type and a call state cannot be told apart.
    ''' </summary>
    Private Const ANSWERTYPE_NONE As Integer = 0
    Private Const ANSWERTYPE_HUMAN As Integer = 1
    Private Const ANSWERTYPE_MACHINE As Integer = 2
    ''' <summary>
    ''' The call-state values run without gaps from 0 to 7.
    ''' </summary>
    Private Const STATE_IDLE As Integer = 0
    Private Const STATE_DIALING As Integer = 1
    Private Const STATE_HANGINGUP As Integer = 2
    Private Const STATE_CONNECTING As Integer = 3
    Private Const STATE_WAITING_FOR_BEEP As Integer = 4
    Private Const STATE_GOT_BEEP As Integer = 5
    Private Const STATE_TALKING_TO_ANSWERINGMACHINE As Integer = 6
    Private Const STATE_TALKING_TO_HUMAN As Integer = 7
    ''' <summary>
    ''' NetBIOS command codes (status 51, reset 50) and the 16-byte NetBIOS name length. After them
    ''' come HeapAlloc flags. HEAP_ZERO_MEMORY Or HEAP_GENERATE_EXCEPTIONS = 8 Or 4 = 12, which asks
    ''' for zero-filled memory and makes a failed allocation raise an exception instead of returning
    ''' null.
    ''' </summary>
    Private Const NCBASTAT As Integer = 51
    Private Const NCBNAMSZ As Integer = 16
    Private Const HEAP_ZERO_MEMORY As Integer = 8
    Private Const HEAP_GENERATE_EXCEPTIONS As Integer = 4
    Private Const NCBRESET As Integer = 50
    Private gdtConnected As Date
    Private vboolAnswerOnIncomingCallSkillSetBased() As Boolean
    Private vstrSkillSetBasedExtensionRoutingTo() As String
    Private vboolAnswerOnIncomingCallInQueue() As Boolean
    Private vstrCallIDAnswerOnIncomingCallInQueue() As String
    Private vstrCallerIdAnswerOnIncomingCallInQueue() As String
    Private vstrCallerNameAnswerOnIncomingCallInQueue() As String
    Private vStrEdFileNameRecordwaveOnOutBoundCall() As String
    Private vStrEdFileNameRecordwaveOnInBoundCall() As String
    Private vBoolOnRecordingCall() As Boolean
    Private vStrEdFileNameRecordwaveOnOutBoundCallQueue() As String
    Private vStrEdFileNameRecordwaveOnInBoundCallQueue() As String
    Private vBoolOnRecordingCallQueue() As Boolean
    Private varStation() As String
    Private varAgentName() As String
    Private varPathDir() As String
    Private varClientToRecord() As String
    Private varCallStartTime As Date
    Private varCallEndTime As Date
    Private varRecordingCallStartTime() As Date
    Private varRecordingCallEndTime() As Date
    Private varRecordingCallDuration() As String
    Private varPathFileNameRecordingCallNow() As String
    Private varCallTypeRecordingCallNow() As String
    Private Const vstrEmailLine As String = "---------- Original Messages ----------"
    Private vstrArrayEmailAtachment() As String
    Private vstrLocalAreaCodeList() As String
    Private hmixer As Long
    Private volCtrl As ModCtrlVolume.MIXERCONTROL
    Private micCtrl As ModCtrlVolume.MIXERCONTROL
    Private rc As Long
    Private ok As Boolean
    Private vol As Long
    ''' <summary>
    ''' More PlaySound flags. Some of them contain bits of others. SND_ALIAS_ID (hex 110000)
    ''' includes the SND_ALIAS bit (hex 10000), so 1114112 And 65536 = 65536. SND_RESOURCE (hex
    ''' 40004) includes SND_MEMORY (4). A test for one flag with And also matches the wider flag.
    ''' </summary>
    Private Const SND_APPLICATION As Integer = 128
    Private Const SND_ALIAS As Integer = 65536
    Private Const SND_ALIAS_ID As Integer = 1114112
    Private Const SND_MEMORY As Integer = 4
    Private Const SND_NOSTOP As Integer = 16
    Private Const SND_NOWAIT As Integer = 8192
    Private Const SND_PURGE As Integer = 64
    Private Const SND_RESOURCE As Integer = 262148

#End Region

    ''' <summary>
    ''' Injects one keyboard event into the system input stream, as if it came from hardware. bVk is
    ''' the virtual-key code. dwFlags takes KEYEVENTF_KEYDOWN for a press and KEYEVENTF_KEYUP for a
    ''' release, so one full keystroke takes two calls.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Sub keybd_event(ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As UInteger, ByVal dwExtraInfo As UInteger)
    End Sub

    ''' <summary>
    ''' Returns the handle of the window that currently has focus anywhere on the desktop, or
    ''' IntPtr.Zero when there is none, for example while focus is changing. SetLastError lets
    ''' Marshal.GetLastWin32Error read the failure code afterwards.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True)> _
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function

    ''' <summary>
    ''' ANSI variant. Through Declare, the ByVal String is marshalled as a writable buffer and
    ''' copied back. The caller must pass a string already filled to cch characters, where cch
    ''' includes the terminating null. For a 10-character title, pass an 11-character buffer with
    ''' cch = 11. The function returns 10, and Left(buffer, 10) gives the title.
    ''' </summary>
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer

    ''' <summary>
    ''' Returns the title length without the terminating null, or 0 when the window has no title.
    ''' Adding 1 to it gives the cch that GetWindowText needs. The text copied later can be shorter
    ''' than this length, so use the count GetWindowText returns.
    ''' </summary>
    Public Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' The return value is the ID of the thread that created the window. The owning process ID is
    ''' written into the ByRef argument, which is left unchanged if the handle is invalid.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function GetWindowThreadProcessId(<System.Runtime.InteropServices.In()> ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function

    ''' <summary>
    ''' Sends the message synchronously and waits for the target window procedure to return. For
    ''' WM_APPCOMMAND, wParam carries the sending window handle and lParam carries a command such as
    ''' New IntPtr(APPCOMMAND_VOLUME_UP). The returned IntPtr is whatever the target window
    ''' procedure returned.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SendMessageW(<System.Runtime.InteropServices.In()> ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' dwVolume packs two 16-bit channel levels. The low word is the left channel and the high word
    ''' is the right channel, each from 0 (silent) to 65535 (full). Half volume on both channels is
    ''' &amp;H7FFF7FFF = 2147450879. Full volume on both is &amp;HFFFFFFFF, which reads as -1 in an
    ''' Integer. A return of 0 means success.
    ''' </summary>
    Private Declare Function waveOutSetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByVal dwVolume As Integer) As Integer

    ''' <summary>
    ''' Fills dwVolume with the same packing used by waveOutSetVolume. The right channel is read as
    ''' (v &gt;&gt; 16) And &amp;HFFFF, and the mask is needed because &gt;&gt; on an Integer keeps
    ''' the sign. When v = -1 (full volume), -1 &gt;&gt; 16 is -1, and masking gives 65535. The left
    ''' channel is v And &amp;HFFFF.
    ''' </summary>
    Private Declare Function waveOutGetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByRef dwVolume As Integer) As Integer

    ''' <summary>
    ''' The name is marshalled as an ANSI string. Passing Nothing with no flags stops the sound
    ''' currently playing. hModule is used only with SND_RESOURCE and is otherwise IntPtr.Zero. A
    ''' nonzero result means the sound was found and started.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpszName As String, ByVal hModule As IntPtr, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' Returns the number of milliseconds since Windows started, as 32 bits. Read into an Integer,
    ''' the value turns negative once uptime passes 2^31 ms, about 24.9 days. The counter itself
    ''' wraps back to zero after about 49.7 days.
    ''' </summary>
    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer

End Class
