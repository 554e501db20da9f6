' Holds the form-level state for frmSmartAcd: the designer-created controls (timers, list boxes,
' data grids, status-strip labels and a SIP user agent ActiveX control), dozens of counters and
' flags for call handling, predictive dialing, campaigns, orders, surveys and recording, and the
' winmm.dll sound, volume and timer imports. Every field is a class member, so any member of any
' part of this partial class can read and change it, and the Public ones can also be changed from
' other code through a form instance. The unsized arrays stay Nothing until a ReDim or an array
' assignment gives them elements, so that must happen before any element is touched. The timers
' are Windows Forms timers, so their Tick events arrive on the UI thread in turn with the
' controls' own events.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting.Messaging
Imports Microsoft.Win32

Imports AxVAXSIPUSERAGENTOCXLib

Imports zalvoVo.ModCtrlVolume
Imports zalvoVo.ModImportListCustomer
Imports zalvoVo.ModDisableCloseButton
Imports zalvoVo.ModPlayMessageII
Imports zalvoVo.ModVoIPParameters
Imports zalvoVo.ModCustomerOrders
Imports zalvoVo.ModVariablesCampaignConfig
Imports zalvoVo.ModVariablesCallDataConfig
Imports zalvoVo.ModVariablesDialingCampaignConfig
Imports zalvoVo.ModVariablesHoldCampaignConfig
Imports zalvoVo.ModVariablesOnRecordingHoldConfig
Imports zalvoVo.ModVariablesTransferConfig
Imports zalvoVo.ModVariablesOutBoundCallTransferConfig
Imports zalvoVo.ModCallDataConfig
Imports zalvoVo.ModDialingCampaignConfig
Imports zalvoVo.ModCampaignConfig
Imports zalvoVo.ModLiveMonitoring


Imports zalvoVo.ModWaveOut


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSmartAcd
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields are reachable from the whole assembly, and any handler bound with a
    ''' Handles clause follows the field: assigning a new control detaches the handlers from the old
    ''' one and attaches them to the new one. A Windows Forms Timer raises Tick on the UI thread
    ''' only while Enabled is True, so a slow Tick handler holds up every other event on the form.
    ''' </summary>
    Friend WithEvents TimerTickTransfer As System.Windows.Forms.Timer
    Friend WithEvents TimerRemember As System.Windows.Forms.Timer
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lstFreeStationBeingDialedList As System.Windows.Forms.ListBox
    Friend WithEvents lstNoFreeStationList As System.Windows.Forms.ListBox
    Friend WithEvents lstFreeStationHostNameDialedList As System.Windows.Forms.ListBox
    Friend WithEvents lstFreeStationAgentNameDialedList As System.Windows.Forms.ListBox
    Friend WithEvents lstFreeStationAgentIdDialedList As System.Windows.Forms.ListBox
    Friend WithEvents lstStatusStationBeingDialedList As System.Windows.Forms.ListBox
    Friend WithEvents dgrdGrdIncomingCallFailed As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgrdGrdIncomingCallQueue As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents TimerLogin As System.Windows.Forms.Timer
    Friend WithEvents Username As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cells of an image column must hold an Image or Icon, or Nothing; other values make the grid
    ''' raise DataError when it formats the cell.
    ''' </summary>
    Friend WithEvents Img As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TalkingTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Queue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstCallProgress As System.Windows.Forms.ListBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgrdGrdIncomingCall As System.Windows.Forms.DataGridView
    Friend WithEvents CallerID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Callername As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents callid As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' vsuao is the interop wrapper for the SIP user agent ActiveX control; its methods and
    ''' properties work only after the control has been created on the form's STA thread, and
    ''' calling them earlier throws InvalidActiveXStateException.
    ''' </summary>
    Friend WithEvents vsuao As AxVAXSIPUSERAGENTOCXLib.AxVaxSIPUserAgentOCX
    Friend WithEvents cmdViewDebug As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cllid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents intcall As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimerFillQueue As System.Windows.Forms.Timer
    Friend WithEvents chkEnabledCallForward As System.Windows.Forms.CheckBox
    Friend WithEvents TimerTickQueue As System.Windows.Forms.Timer
    Friend WithEvents TimerAutomatedAnsweringDevice As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPriorityQueue As System.Windows.Forms.Label
    Friend WithEvents txtPriorityQueue As System.Windows.Forms.TextBox
    Friend WithEvents tstLabelProgress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstLabelSipUserExt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstLabelProxy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstLabelInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstlabelTimer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lstFreeStationBeingDialedList2 As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Both indexes start at 0, which is also a valid list index, and dragRect starts as an empty
    ''' Rectangle with all coordinates and sizes 0, so "no drag yet" cannot be told from the index
    ''' value alone.
    ''' </summary>
    Private fromIndex As Integer
    Private dragIndex As Integer
    Private dragRect As Rectangle

    ''' <summary>
    ''' SND_* values are PlaySound flags combined with Or; for example SND_FILENAME Or SND_ASYNC Or
    ''' SND_NODEFAULT gives &amp;H20003, which plays a named wave file without waiting and stays
    ''' silent if the file is not found. SND_FILENAME has no As clause, so its type is inferred from
    ''' the literal as Integer, and the Short constants widen to Integer when combined with it.
    ''' </summary>
    Const SND_FILENAME = &H20000
    ''' <summary>
    ''' SND_LOOP repeats the sound until PlaySound is called again and is only accepted together
    ''' with SND_ASYNC; calling PlaySound with Nothing as the name stops the looping sound.
    ''' </summary>
    Const SND_LOOP As Short = &H8
    Const SND_ASYNC As Short = &H1
    Const SND_NODEFAULT As Short = &H2
    ''' <summary>
    ''' Reading or writing any index of these arrays before they are sized throws
    ''' NullReferenceException, and ReDim without Preserve resets every element to False.
    ''' </summary>
    Private m_arrayMuteLineSPK() As Boolean
    Private m_arrayMuteLineMIC() As Boolean
    Private m_arrayAllowListenConf() As Boolean
    Private m_arrayAllowSpeakConf() As Boolean
    Private m_arrayListenLeftSpk() As Boolean
    Private m_arrayListenRightSpk() As Boolean

    ''' <summary>
    ''' Dim at class level declares Private fields, visible only inside frmSmartAcd; Long is the
    ''' 64-bit .NET type here, not the 32-bit Long of earlier Visual Basic.
    ''' </summary>
    Dim vintcntCountForNoAgent As Long
    Dim vOPnumTotalAgentOnLineTransfered As Long
    Dim vboolShowLogTransferCall As Boolean
    Dim vlngTimerCounterToExpireRegister As Long
    Dim vlngTimerCounterToKeepAlive As Long
    Dim vcntTotalVoiceMailDelivered As Long
    Dim vcntTotgalVoiceMailFailed As Long
    ''' <summary>
    ''' Public fields can be set from outside through the form instance, so their values are not
    ''' controlled by frmSmartAcd's own members alone.
    ''' </summary>
    Public vboolActivatePaginUplooadList As Boolean
    Public vintAcdQueueServicesLevelCfg As Long
    Public vintAcdQueueServicesLevelCalc As Long
    Dim mvstrCustomerPhoneNumberFailedTrf As String
    Dim mvintCustomerPhoneNumberFailedTrfCounter As Integer
    Dim mvstrCustomerPhoneNumberFailedNoLine As String
    Dim mvintCustomerPhoneNumberFailedNoLineCounter As Integer
    Dim vboolRunningAutoEncoder As Boolean
    Dim vboolExtensionHostOnLine As Boolean

    Dim vdtCampaignHours As Long
    Dim vdtDurationCampaign As Long
    ''' <summary>
    ''' Date fields hold Date.MinValue until assigned, so subtracting an unset start from Now gives
    ''' an enormous span instead of zero.
    ''' </summary>
    Dim vdtStartCampaign As Date
    Dim vdtEndCampaign As Date
    Dim vboolEnabledRingOutBoundCallToHangupInSeconds As Boolean  'True,False
    Public vboolPDDialerRunningOnPBx As Boolean
    Public vboolHangupDialNextOnClientHangupPhone As Boolean

    Dim vdtStartDialAttempt As Date
    Dim vdtEndDialAttempt As Date

    ''' <summary>
    ''' After ReDim every element is Date.MinValue, so a duration taken from an end entry whose
    ''' matching start entry was never filled comes out enormous rather than zero.
    ''' </summary>
    Dim vArrayStartDialAttempt() As Date    'Contains the DateTime when we start to try to call.
    Dim vArrayEndDialAttempt() As Date    'Contains the DateTime when we end to try to call.
    Dim vArrayStartTbusy() As Date    'Contains the DateTime when the Tbusy information started.
    Dim vArrayEndTbusy() As Date    'Contains the DateTime when the Tbusy information ended.
    Dim vArrayStartBrecog() As Date 'Contains the DateTime when Phone Pickup - Brecog started.
    Dim vArrayEndBrecog() As Date 'Contains the DateTime when Phone Pickup - Brecog Ends.
    Dim vArrayStartDsetup() As Date
    Dim vArrayEndDsetup() As Date
    Dim vArrayStartTslot() As Date
    Dim vArrayEndTslot() As Date
    Dim vArrayStartInterrupt() As Date
    Dim vArrayEndInterrupt() As Date

    Dim vboolStartCallInterrupt As Boolean
    Dim vcntCallToInterrupt As Long

    Dim vArrayTalkTimeBySeccionCalls() As Integer

    ''' <summary>
    ''' Numeric fields start at 0. The / operator converts to Double, so a ratio over a counter
    ''' still at 0 gives Infinity, or NaN for 0 / 0, instead of throwing; only the integer division
    ''' operator \ throws DivideByZeroException.
    ''' </summary>
    Dim vN1calc As Long
    Dim vN2calc As Long
    Dim vTsetup As Long
    Dim vTmean As Long
    Dim vTsigma As Long
    Dim vOPnum As Long
    Dim vAratio As Long
    Dim vNOPmax As Long
    Dim C1first As Double
    Dim C2second As Double
    Dim C3Third As Double
    Dim vBusys As Long
    Dim vNOPratio As Long
    Dim vINTtotal As Long

    ''' <summary>
    ''' Sums and durations here are Doubles and keep fractions, e.g. 1.5 + 2.25 stays 3.75 until
    ''' stored in a Long field.
    ''' </summary>
    Dim vAuxDurationTbusy As Double
    Dim vAuxTbusySum As Double
    Dim vAuxDurationBrecog As Double
    Dim vAuxBrecogSum As Double
    Dim vAuxDurationStslot As Double
    Dim vAuxStslotSum As Double
    Dim vAuxDurationDsetup As Double
    Dim vAuxDsetupSum As Double
    Dim C1firstconstant As Double
    Dim C2secondconstant As Double
    Dim C3thirdconstant As Double

    Dim vNdialCalculatedintimerProcess As Long
    Public vAuxPromedioTiempoperCallConnected As Double

    Public vTotalNumberDialedAbandonedNoFreeAgentPred As Long
    Public vTotalNumberDialedQueueNoFreeAgentPred As Long
    Public vTotalNumberAttemptToDialPred As Long
    Dim vPlusSigneC1 As Boolean

    ''' <summary>
    ''' With Option Strict Off, implied by the untyped field further down, a Double assigned to one
    ''' of these Long fields is rounded to the nearest whole number with ties to even: 2.5 becomes 2
    ''' and 3.5 becomes 4.
    ''' </summary>
    Public vSAFETYlevel As Long
    Public vSession As Long
    Public vTbusy As Long
    Public vTtalk As Long
    Public vBrecog As Long
    Public vDsetup As Long
    Public vOPexp As Long
    Public vOPavail As Long
    Public vN2 As Long
    Public vNinsetup As Long
    Public vNInt As Long
    Public vStslot As Long
    Public vCONdenst As Long
    Public vDIALmax As Long
    Public vINTmax As Long
    Public vINTratio As Long

    Public vNinprogressTotalNumberBeingDialedPred As Long
    Public vAratioTotalDialedConnectedPred As Long
    Public vNOPratioNuisanceTotalAbandonedNoFreeAgentPerCallsPred As Long
    ''' <summary>
    ''' Unlike the Long fields around them, vNOPmaxTotalNumberAgentNoFreePerCallsPred, vNOPucl and
    ''' vNOPlcl are Doubles, so values stored in them keep their fractional part.
    ''' </summary>
    Public vNOPmaxTotalNumberAgentNoFreePerCallsPred As Double
    Public vNOPucl As Double
    Public vNOPlcl As Double
    Public vcntTotalPhoneNumberDialedAbandonedFailPredictive As Long
    Public vCONNratioTotalDialedTransferedPred As Long

    Public vTmeanCONtimePromedioDuracionPorCallSessionPred As Long
    Public vTsigmaCONtimeStdDesviationPorCallSessionPred As Long
    Public vAnswersTotalDialedPred As Long
    Public vLOratioTotalLinesbyStations As Long

    Public vNcalculatedintimerproccess As Long
    Public vN1calculatedintimerproccess As Long
    Public vN2calculatedintimerproccess As Long
    Public vTmeanCalculatedtimerproccess As Long
    Public vTsigmaCalculatedtimerproccess As Long
    Public vNTotalLineFreeToDialEvetyTime As Double

    Public vTsetupPromedioTiempoperCallConnectedPred As Double
    Public vAuxTsetupPromedioTiempoperCallConnectedSum As Double

    Public vTtalkPromedioTiempoTalkedPerHourAgentPred As Double
    Public vOPnumTotalAgentOnLinePred As Long
    Public vcntTotalFreeAgentPredictive As Long
    Public vcntTotalPhoneNumberDialedDisconnectedPredictive As Long
    Public vcntTotalPhoneNumberDialedFailedPredictive As Long
    Public vcntTotalPhoneNumberDialedNodFoundPredictive As Long

    Dim vAuxCONtimePromDurPorCallSessPredCounter As Long

    Public gmvlongCounterForCallTransfer As Long
    Public gmvlongCounterForCallQueueRefresh As Long
    Public gmvlongCounterForCallTransferOnQueue As Long
    Public gmvlongCounterForDeleteCallTransferOnQueueFailed As Long


    ''' <summary>
    ''' These two arrays share a stem but differ in element type and are sized separately; nothing
    ''' in their declarations keeps their lengths equal.
    ''' </summary>
    Dim gmvlongACounterForCallQueueKeepAliveResponse() As Long
    Dim gmvStrACounterForCallQueueKeepAliveResponse() As String

    Dim nCount As Long

    ''' <summary>
    ''' After ReDim every String element is Nothing, so calling Length, Trim or similar members on
    ''' an element that was never filled throws NullReferenceException.
    ''' </summary>
    Dim vstrArraySkillSetDNISPhones() As String
    Dim vstrArraySkillSetDNISMenus() As String
    Dim vstrArraySkillSetDNISMenusExt() As String

    Dim m_vdteIncomingCallAgentStartTime() As Date
    Dim m_vdteIncomingCallAgentEndTime() As Date
    Dim m_vStrIncomingCallAgentResult() As String
    Dim m_vstrRecordingPreIncomingCallDuration() As String
    Dim m_vdteIncomingCallAdbandoneStartTime() As Date
    Dim m_vdteIncomingCallAdbandoneEndTime() As Date

    Dim vboolPDDisallowAgentsManageMultipleCallsCampaign As Boolean
    Dim vboolShowIncCallsPopupWhenAgentBusy As Boolean
    Dim vboolPDEnabledCallBlendingCampaign As Boolean
    Dim vboolPDAllowAgentsManageMultipleCallsCampaign As Boolean


    Private vboolDontRefresh As Boolean
    Public vboolConnectionOnlineEnabled As Boolean

    ''' <summary>
    ''' The SQL text fields are form-wide, so a member reading them sees whatever the last writer
    ''' left there.
    ''' </summary>
    Dim sqlSelect As String
    Dim sqlOrder As String
    Dim vSQLString As String

    Private vlngOnInboundCallerIdType As Long
    Private vlngOnInboundCallerIdTypeQueue As Long

    'Session variables
    Public vdteOrderDateTime As Date
    ''' <summary>
    ''' Having no As clause, this field is typed Object, which Visual Basic accepts only with Option
    ''' Strict Off; it holds any value, and members called on it are late-bound and resolved at run
    ''' time.
    ''' </summary>
    Public vstrOrderCreditCardType
    Private boolVarOrderSaved As Boolean

    ''' <summary>
    ''' Money amounts are binary Doubles, so sums may carry tiny rounding differences; for example
    ''' 0.1 + 0.2 gives 0.30000000000000004 rather than exactly 0.3.
    ''' </summary>
    Public vdblAmountChargebyCod As Double
    Public vboolEnabledAmountChargebyCod As Boolean
    Public vboolAmounChargedBycodOn As Boolean  'applied to show total Amount by COD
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


    ''' <summary>
    ''' Each of these Queue arrays has a counterpart below with the same stem and no Queue suffix;
    ''' they are separate objects, and each one is Nothing until it is sized.
    ''' </summary>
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

    'Client Dialing Status And Result
    Private varPhoneClientCallingNowPredictive() As String

    Dim varNameClientDialAttempt() As String
    Dim varStatusClientDialAttempt() As String
    Dim varGroupClientDialAttempt() As String


    Dim vArrayPhoneDialAttempt() As String
    Dim vArrayVoiceMailDialAttempt() As String

    Dim vArrayVoiceMessagesRingingStart() As String
    Dim vArrayVoiceMessagesOnHold() As String

    'Campaign Config and Details Variables.......................................................

    Dim vboolcampngEnabledDetailTotalizedColumn1 As Boolean
    Dim vboolcampngEnabledDetailTotalizedColumn2 As Boolean
    Dim vboolcampngEnabledDetailTotalizedColumn3 As Boolean

    Dim vboolcampngEnabledCustomFilterDetails As Boolean

    Dim vboolcampngEnabledCustomListFilter As Boolean

    Dim vboolcampngEnabledVoiceMailCampaign As Boolean
    Dim vboolcampngEnabledPredictiveCampaign As Boolean
    Dim vboolEnabledTimeZoneDialingCampaign As Boolean
    Dim vboolAvailableHourTimeZoneToDial As Boolean

    Dim vboolEncalbedCheckIfPhoneDialedToday As Boolean
    Dim vboolAvailableIfPhoneDialedToday As Boolean

    Dim vboolcampngEnabledStatementOptions As Boolean
    Dim vboolcampngShowStatementAccountsColumns As Boolean
    Dim vboolcampngEnabledStatementbyEmail As Boolean
    Dim vboolcampngEnabledStatementbyFax As Boolean
    Dim vboolcampngEnabledBindingDisposition As Boolean


    Dim vvarClientAmount030CallingNow As Double
    Dim vvarClientAmount3160CallingNow As Double
    Dim vvarClientAmount6190CallingNow As Double
    Dim vvarClientAmount91120CallingNow As Double
    Dim vvarClientAmountm120CallingNow As Double
    Dim vvarClientAmountTotalCallingNow As Double

    Dim vboolBindingControlEnabled As Boolean

    Dim vstrStatusDncList() As String
    Dim vboolStatusDNCFound As Boolean

    Dim vboolBindingControlEnabledCtrl1 As Boolean
    Dim vboolBindingControlEnabledCtrl2 As Boolean
    Dim vboolBindingControlEnabledCtrl3 As Boolean

    Public vboolInternalIncomingCallPBX As Boolean  'True,False
    Public vboolAnsweringCallOnBusy As Boolean  'True,False
    Public vboolEnabledMultipleExtensionsOnCab As Boolean   'True,False
    Public vboolCheckIfIsvalidCreditCardNumber As Boolean
    ''' <summary>
    ''' vdblNumbersToDialWithPagination and vdblTotalPaginationNumbersUploaded are declared Long, so
    ''' any fraction assigned to them is rounded away, and vboolOnInboundCallerIdType is a Long that
    ''' can hold any whole number, not just True or False.
    ''' </summary>
    Public vdblNumbersToDialWithPagination As Long
    Public vdblTotalPaginationNumbersUploaded As Long
    Public vboolOnInboundCallerIdType As Long

    Public vboolBindingControlDetailsEnabled As Boolean


    Dim vintListPreviousQuestionFromAnswers() As Integer
    Dim vboolQuestionNoAnswerRequired As Boolean

    'Variables for Surveys

    Dim vboolSurveyUpdateResult As Boolean

    Dim vintNextQuestionFromAnswersSurvey() As Integer
    Dim vintListPreviousQuestionFromAnswersSurvey() As Integer
    Dim vboolQuestionNoAnswerRequiredSurvey As Boolean
    Dim vboolQuestionAnswerRequiredSurveyForOpenQuestion As Boolean

    Dim vstrSelectedAnswerSurveyResponseNo() As String
    Dim vstrSelectedAnswerSurveyResponseText() As String
    Dim vboolSelectedSurveyResponseTextRequired() As Boolean
    Dim vstrSelectedAnswerSurveyResponseTextRequired() As String
    ''' <summary>
    ''' vstrSelectedAnswerSurveyResponseNoResult is an Integer array, so its elements default to 0
    ''' after ReDim, and text assigned to an element must convert to a number or
    ''' InvalidCastException is raised.
    ''' </summary>
    Dim vstrSelectedAnswerSurveyResponseNoResult() As Integer
    Dim vstrSelectedAnswerSurveyResponseTextResult() As String
    Dim vboolSelectedSurveyResponseTextRequiredResult() As Boolean
    Dim vstrSelectedAnswerSurveyResponseTextRequiredResult() As String

    Dim vxLiveWhile As Boolean

    Dim vboolEnabledDialTo As Boolean

    ''' <summary>
    ''' The paging fields are Public Longs starting at 0, so a position read before any assignment
    ''' points at the first item.
    ''' </summary>
    Public vintPaginListQty As Long
    Public vintPaginListPos As Long
    Public vintPaginListQtyReload As Long
    Public vlngPaginListPosAuto As Long


    Dim vboolDialerRunningStatusOffLine As Boolean
    Public vboolUpdateStatusCallStationRunning As Boolean

    Public vboolPredictiveDialerCampaignNotifyerCounterStart As Boolean
    Public vcntPredictiveDialerTotalCallConnected As Long
    Public vcntPredictiveDialerTotalDurationCallConnected As Long

    Public vboolPDDialerDialingManual As Boolean
    Public vboolPDDialerRunningAnswerMachineLocal As Boolean

    Public vboolDialerDialingOutboundCallConecting As Boolean
    Public vboolDialerDialingOutboundCallConectingQueue As Boolean
    Public vboolDialerSetBackGround As Boolean
    Public vColor As Long
    Public vboolRunningDialPad As Boolean


    Dim intPosName As Long

    Dim vboolCheckStartConference As Boolean
    Dim vboolCheckStartRecording As Boolean
    Dim vboolTransferCallDone As Boolean
    Dim vboolCallConferenceDone As Boolean
    Dim vboolStopDialerButtonPressed As Boolean
    Dim vboolStopDialerLoading As Boolean
    Dim vboolActivateCallForwardDone As Boolean

    Public vBoolUseStationClientFieldsFromCampaingSettings As Boolean
    Public vBoolUseAgentResultFieldsFromCampaingSettings As Boolean
    Public vBoolcmbCampaingInitializingNoValidate As Boolean

    Dim LineNo As Long
    Dim LineNoQ As Long
    Dim vLineNo As Long
    ''' <summary>
    ''' Result and ItemText are Object, so calls on them are late-bound: a member that does not
    ''' exist shows up only at run time as MissingMemberException.
    ''' </summary>
    Dim Result As Object
    Dim ItemText As Object
    Dim Retval As Long

    Dim vstrVoIpSipFileNameBeingRecorded() As String
    Dim vstrVoIpSipFileNameBeingRecordedQueue() As String

    Public vboolUseGeneralVoIpSipLoginParameters As Boolean
    Public vboolUseGeneralVoIpSipDisplayName As Boolean
    Public vboolActiveForwardOnExtension As Boolean

    Public vboolUseGeneralSipProxyServer As Boolean
    Public vboolActivateVoIpSipStationLineDefault As Boolean

    'VoIP Parameter Settings for Dialing (Station)  ***************************************************************************************

    Public vboolVoIpSipRegisterToSipProxyQueue As Boolean

    '**********************************************LiveMonitoring variables*****************************
    Public vBoolEnabledLiveMonitoring As Boolean
    Public vBoolCallAllreadyLiveMonitored As Boolean
    Public vboolMixerOpened As Boolean
    Public vboolWay2CallCloseOpenLine As Boolean
    Public vboolWay2CallMuteLine As Boolean

    Dim ptFound As Boolean
    ''' <summary>
    ''' BUSY_ID, RINGBACK_ID and ANSWERED_ID have the distinct values 1, 2 and 3, and none of them
    ''' equals 0, the default of an unassigned numeric field.
    ''' </summary>
    Const BUSY_ID As Integer = 1
    Const RINGBACK_ID As Integer = 2
    Const ANSWERED_ID As Integer = 3
    Public CleanUp As Long
    Dim m_TapiInit As Boolean
    Dim g_lMsgPlaying As Long
    Dim hWndApp As Long
    ''' <summary>
    ''' ONE_SECOND is one second as a fraction of a day, 1 / 86400, the unit in which OLE Automation
    ''' dates count time; 10 * ONE_SECOND is 0.00011574 of a day, about 9.99994 seconds.
    ''' </summary>
    Const ONE_SECOND = 0.000011574
    ''' <summary>
    ''' These wave names carry no directory, so a file call that uses them as they are resolves them
    ''' against the process's current directory.
    ''' </summary>
    Const WAVE_ANSWER_HUMAN = "AnswerHuman.wav"
    Const WAVE_ANSWER_MACHINE = "AnswerMachine.wav"

    ''' <summary>
    ''' ANSWERTYPE_NONE is 0, the default of a numeric field, so a field that was never assigned
    ''' reads as none.
    ''' </summary>
    Const ANSWERTYPE_NONE = 0
    Const ANSWERTYPE_HUMAN = 1
    Const ANSWERTYPE_MACHINE = 2

    ''' <summary>
    ''' STATE_IDLE is 0, the default of a numeric field, so a state variable that was never assigned
    ''' reads as idle.
    ''' </summary>
    Const STATE_IDLE = 0
    Const STATE_DIALING = 1
    Const STATE_HANGINGUP = 2

    Const STATE_CONNECTING = 3
    Const STATE_WAITING_FOR_BEEP = 4
    Const STATE_GOT_BEEP = 5
    Const STATE_TALKING_TO_ANSWERINGMACHINE = 6
    Const STATE_TALKING_TO_HUMAN = 6


    ''' <summary>
    ''' NCBNAMSZ is 16, the fixed byte length of a NetBIOS name, so shorter names are padded to fill
    ''' all 16 bytes.
    ''' </summary>
    Const NCBASTAT = &H33 '/* NCB ADAPTER STATUS    */
    Const NCBNAMSZ = &H10 '/* absolute length of a net name  */
    ''' <summary>
    ''' HEAP_ZERO_MEMORY (8) makes HeapAlloc zero-fill the new block, and HEAP_GENERATE_EXCEPTIONS
    ''' (4) makes heap failures raise structured exceptions instead of returning NULL.
    ''' </summary>
    Const HEAP_ZERO_MEMORY = &H8
    Const HEAP_GENERATE_EXCEPTIONS = &H4
    Const NCBRESET = &H32 '/* NCB RESET    */


    Private gdtConnected As Date 'For Answering Machine Dna detection code.


    Dim vBoolCallMonitorSilenceActive As Boolean

    Dim vBoolDeleteAllMessage As Boolean

    Public vThrewayTransferCallTypeTechSettedOnHookFlash As Boolean
    Public vboolRemoteAnswerOnIncomingCall As Boolean
    Dim vboolAnswerOnIncomingCallSkillSetBased() As Boolean ' many many calls coming from idx SkillSet
    Dim vstrSkillSetBasedExtensionRoutingTo() As String
    Dim vboolAnswerOnIncomingCallInQueue() As Boolean ' if many waiting assign a idx per queue position
    Dim vstrCallIDAnswerOnIncomingCallInQueue() As String
    Dim vstrCallerIdAnswerOnIncomingCallInQueue() As String
    Dim vstrCallerNameAnswerOnIncomingCallInQueue() As String

    'Voice Call Wave Files Parm for Calling Number  *******************************************

    Private vStrEdFileNameRecordwaveOnOutBoundCall() As String 'this var contains the wave file name to be used 
    Private vStrEdFileNameRecordwaveOnInBoundCall() As String 'this var contains the wave file name to be used 
    Public vboolCurrCallonHoldFromRemote As Boolean 'This variable is used to Play Messages to Cutomers on Hold when the Agent put the phone line on hold.


    Public vboolOptionPhoneDeviceEnabled As Boolean
    Public vboolOptionPhoneDeviceMuteOnOff As Boolean

    Public vboolCurrallonTransfertoFromRemote As Boolean
    Public vBoolCbAnswerOnOffering As Boolean
    Public vBoolCBAcceptOnOffering As Boolean
    Public vBoolOnTransferingCall As Boolean

    ''' <summary>
    ''' Every field in this Queue group has a counterpart with the same type and the same stem
    ''' without the Queue suffix above; the two sets are separate, and writing to one leaves the
    ''' other unchanged.
    ''' </summary>
    Private vBoolOnRecordingCall() As Boolean
    Private vStrEdFileNameRecordwaveOnOutBoundCallQueue() As String 'this var contains the wave file name to be used 
    Private vStrEdFileNameRecordwaveOnInBoundCallQueue() As String 'this var contains the wave file name to be used 
    Public vboolCurrCallonHoldFromRemoteQueue As Boolean 'This variable is used to Play Messages to Cutomers on Hold when the Agent put the phone line on hold.
    Public vboolOptionPhoneDeviceEnabledQueue As Boolean
    Public vboolOptionPhoneDeviceMuteOnOffQueue As Boolean
    Public vboolCurrallonTransfertoFromRemoteQueue As Boolean
    Public vBoolCbAnswerOnOfferingQueue As Boolean
    Public vBoolCBAcceptOnOfferingQueue As Boolean
    Public vBoolOnTransferingCallQueue As Boolean

    Private vBoolOnRecordingCallQueue() As Boolean

    'Voice Call Recording Parm for Calling Number  *******************************************
    Private varStation() As String
    Private varAgentName() As String
    Private varPathDir() As String
    Private varClientToRecord() As String

    Dim vboolOnSignalsDetect As Boolean
    Private vboolCbAutoStartOnConn As Boolean

    'Variables for DialPhone Cls 
    Public vboolPhoneBeingDialedNow As Boolean

    'Variables for n Vcx Mixer
    Public vBoolcmdSetLasNumber As Boolean
    Public vlongVolumenSpeakerDefaul As Long
    Public vlongVolumenMicrophoneDefault As Long

    Dim CancelFlag As Boolean
    Dim varCallCallBackDirect As Boolean
    Dim varCallStartTime As Date
    Dim varCallEndTime As Date
    Dim vboolErrorOnOfferingbyloadformAnswering As Boolean
    Public vDialerRunninbgExternalAplication As Boolean
    Public varCallConnectedTalking As Boolean
    Public varCallConnectedTalkingQueue As Boolean
    Public varDisplayAgentScreen As Boolean
    ''' <summary>
    ''' Elapsed time for a start/end pair is End minus Start as a TimeSpan; for example 10:00:00 to
    ''' 10:02:30 gives TotalSeconds of 150.
    ''' </summary>
    Private varRunDialerStartTime As Date
    Private varRunDialerEndTime As Date
    Private varLoginDialerStartTime As Date
    Private varLoginDialerEndTime As Date
    Private varBoolInitializingDialer As Boolean

    ''' <summary>
    ''' These arrays are sized independently, so a recording's start, end, duration, path and call
    ''' type only match up if they were written at the same index.
    ''' </summary>
    Private varRecordingCallStartTime() As Date
    Private varRecordingCallEndTime() As Date
    Private varRecordingCallDuration() As String
    Private varPathFileNameRecordingCallNow() As String

    Private varCallTypeRecordingCallNow() As String

    Dim vBoolchkEnableCallBackOrders As Boolean
    Dim vBoolchkEnableCallBackInProgress As Boolean
    Dim vBoolchkSetStatusPhone As Boolean
    Dim vBoolchkStatusDialer As Boolean

    Dim vBoolchkSetStatusPhoneQueue As Boolean
    Dim vBoolchkStatusDialerQueue As Boolean

    Public boolVarDialUsingOne As Boolean

    Dim varRestartDialerByTimer As Boolean
    Dim vBoolActivateClientPreferedTime As Boolean

    Dim vBoolClientOnPreferedTimeToBeCalled As Boolean

    Dim varBoolEnabledCallBack As Boolean
    Dim varBoolEnabledCallBackProgress As Boolean
    Dim varBoolEnabledCallBackOrders As Boolean

    Dim varBoolEnabledLoggoffDialer As Boolean

    Public vBoolDownloadListFromServerDefault As Boolean

    Public vintTimerCounterSalesmanBilling As Long
    Public vintTimerTotalCountSalesmanBilling As Long
    Dim vstrLocalAreaCodeList() As String
    '**Live Monitoring Variables.....................................................
    Public vBoolLiveMonitoringStarted As Boolean
    Public vBoolLiveMonitoringStopRecord As Boolean

    Public vboolLiveMonitoringStartBroadCasting As Boolean
    Public vboolLiveMonitoringStopBroadCasting As Boolean


    Dim startTime As Date

    Dim hmixer As Long
    Dim volCtrl As ModCtrlVolume.MIXERCONTROL
    Dim micCtrl As ModCtrlVolume.MIXERCONTROL
    ''' <summary>
    ''' rc, ok and vol share one Dim statement, but each gets its own As type; all start at 0 or
    ''' False.
    ''' </summary>
    Dim rc As Long, ok As Boolean, vol As Long

    ''' <summary>
    ''' SND_ALIAS (&amp;H10000) and SND_ALIAS_ID (&amp;H110000) both contain the &amp;H10000 bit,
    ''' and SND_RESOURCE (&amp;H40004) contains SND_MEMORY (&amp;H4), so a test like flags And
    ''' &amp;H10000 cannot tell the pair apart. SND_NOSTOP (&amp;H10) makes PlaySound fail instead
    ''' of interrupting a sound that is already playing, and SND_NOWAIT (&amp;H2000) returns at once
    ''' if the driver is busy.
    ''' </summary>
    Const SND_APPLICATION = &H80
    Const SND_ALIAS = &H10000
    Const SND_ALIAS_ID = &H110000
    Const SND_MEMORY = &H4
    Const SND_NOSTOP = &H10
    Const SND_NOWAIT = &H2000
    Const SND_PURGE = &H40
    Const SND_RESOURCE = &H40004

    ''' <summary>
    ''' timeGetTime returns milliseconds since Windows started as a 32-bit count that wraps after
    ''' about 49.7 days; declared As Integer, readings past 2,147,483,647 come back negative.
    ''' </summary>
    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer
    ''' <summary>
    ''' The alias binds the ANSI entry point, so lpszName is marshalled as an ANSI string and path
    ''' characters outside the system code page may not survive the conversion; hModule is
    ''' IntPtr.Zero unless SND_RESOURCE is set, and a nonzero return means success.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As IntPtr, ByVal dwFlags As Integer) As Integer

    ''' <summary>
    ''' dwVolume packs two 16-bit levels, left channel in the low word and right in the high word,
    ''' each from 0 to &amp;HFFFF; half volume on both is &amp;H80008000, which Visual Basic already
    ''' types as a negative Integer, so it fits this declaration. Both functions return 0 on
    ''' success.
    ''' </summary>
    Private Declare Function waveOutGetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByRef dwVolume As Integer) As Integer
    Private Declare Function waveOutSetVolume Lib "Winmm" (ByVal wDeviceID As Integer, ByVal dwVolume As Integer) As Integer

End Class
