' Declares the per-instance state of the frmCMS form and its constructor. Field groups are named
' for telephony lines and SIP accounts, audio volume scales, predictive dialer statistics,
' client-list column positions, break and wrap-up timing, and order buffers. No logic runs here
' beyond field initializers. Those execute in declaration order when a frmCMS is created, after
' the base Form constructor and before the body of Sub New. So the audio endpoint enumeration, the
' array allocations and the Now timestamps all exist before InitializeComponent is called. Fields
' declared with Dim are private to frmCMS but shared by every partial file of the class, while
' Public fields can be read and written by any code holding a reference to the form.
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports NAudio
Imports NAudio.Wave
Imports System.Net.Mail
Imports System.Threading
Imports System.Threading.Timer
Imports System.Web.Mail
Imports System.Collections

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Class-level Dim means Private, so this enumerator and every other Dim field below is visible
    ''' in all partial files of frmCMS and nowhere else. It is created once per form instance, as
    ''' the first field initializer.
    ''' </summary>
    Dim MMDE As New NAudio.CoreAudioApi.MMDeviceEnumerator
    ''' <summary>
    ''' Depends on MMDE having been initialized first; field initializers run in declaration order,
    ''' so this line must stay below MMDE. CoreAudioApi.DataFlow and CoreAudioApi.DeviceState
    ''' resolve through the Imports NAudio line. DataFlow.All with DeviceState.All asks for both
    ''' render and capture endpoints in every state, including disabled and unplugged ones, not only
    ''' active devices. The collection is taken once at construction time.
    ''' </summary>
    Dim DevCol As NAudio.CoreAudioApi.MMDeviceCollection =
        MMDE.EnumerateAudioEndPoints(CoreAudioApi.DataFlow.All,
        CoreAudioApi.DeviceState.All)


    '*************************START VARIABLES DECLARATION*****************************************
    Dim g_audioPosition As Double = 0

    Dim vboolShowCallDurationEnabled As Boolean = False

    Dim vboolSendingOrdersnow As Boolean = False
    Dim vboolProccessingOrdernow As Boolean = False
    Dim vboolProccessingXmlOrderNow As Boolean = False
    Dim vboolUpdatingOrderStatus As Boolean = False

    ''' <summary>
    ''' Declared with an upper bound of 3, so the array has four slots, indexes 0 through 3. Each
    ''' slot is Nothing until assigned.
    ''' </summary>
    Dim vArrayStatusCall(3) As String
    ''' <summary>
    ''' The three queue user counts are Long (64-bit), unlike the Integer timer counters below, so
    ''' they cannot overflow at the 32-bit limit.
    ''' </summary>
    Dim vlngTotalLoginQueuedUsers As Long = 0
    Dim vlngTotalFreeQueueUsers As Long = 0
    Dim vlngTotalBusyQueueUsers As Long = 0

    ''' <summary>
    ''' Integer counters are 32-bit. With VB's default integer overflow checking, incrementing one
    ''' past 2,147,483,647 raises OverflowException, unless it is reset or the project turns the
    ''' checks off.
    ''' </summary>
    Dim vintTimerCounter As Integer = 0
    Dim vintTimerCounterStatus As Integer = 0
    Dim vboolProccessing As Boolean = False
    ''' <summary>
    ''' Starts at 30, while its paired counter on the next line starts at 0.
    ''' </summary>
    Dim vintTimerInactiveTime As Integer = 30
    Dim vintTimerInactiveCounter As Integer = 0

    'Monitoring Process
    Dim vstrStation As String = ""
    Dim vstrHostName As String = ""
    Dim vstrHostIpAddress As String = ""
    Dim vstrUserExtension As String = ""

    ''' <summary>
    ''' These three monitoring flags and the ones in the next group all start False, so no
    ''' monitoring state is assumed when the form is created.
    ''' </summary>
    Dim vboolMonitoringProccessAllreadyDone As Boolean = False
    Dim vboolReverseMonitoringProccessSatarted As Boolean = False
    Dim vboolStationAllreadyMonitoring As Boolean = False

    'variables para la creacion del archivo texto para los  mensajes de entrada
    Dim vboolMonitoringProccessStarted As Boolean = False
    Dim vboolMonitoringProccessAllreadyListening As Boolean = False
    Dim vboolMonitoringProccessStartedCounter As Integer = 0
    ''' <summary>
    ''' Public, so code outside frmCMS can read and replace these diagnostic text buffers directly.
    ''' </summary>
    Public gvstrTextIncomingMsgDiagnostic As String = ""
    Public gvstrTextMsgDiagnosticFileName As String = ""
    'variables para la creacion del archivo texto para los mensajes de salida
    Public gvstrTextOutgoingMsgDiagnostic As String = ""
    Public gvstrTextOutgoingMsgDiagnosticMSG As String = ""


    'Variables Acd
    Dim vintAcdNumberofUservalidtologinCounter As Integer = 0

    'Volumen de Modulos y tollbars
    Dim vToolTipVolume As ToolTip = New ToolTip()
    ''' <summary>
    ''' 65535 is the largest unsigned 16-bit value and serves as the full-scale total for this
    ''' group. Read as a ratio against it, a level of 32768 gives 32768 * 100 / 65535, about 50
    ''' percent, and a level of 65535 gives 100 percent.
    ''' </summary>
    Dim vTbSoundTotal As Long = 65535
    Dim vTbSoundLevel As Long = 0
    Dim vTbSoundPercent As Long = 0
    Dim vTbSoundLevelToolTip As Long = 0
    Dim vTbSoundPercentToolTip As Long = 0

    ''' <summary>
    ''' Same 65535 full-scale total as the speaker group above, kept in separate fields so the
    ''' microphone level and percent never share state with the speaker ones.
    ''' </summary>
    Dim vTbMicSoundTotal As Long = 65535
    Dim vTbMicSoundLevel As Long = 0
    Dim vTbMicSoundPercent As Long = 0

    ''' <summary>
    ''' Starts negative, unlike the 65535 totals above. The same -74 is repeated for the HP and MC
    ''' groups that follow, so those three groups share one starting scale while keeping separate
    ''' level and percent fields.
    ''' </summary>
    Dim vSnSoundTotal As Long = -74
    Dim vSnSoundLevel As Long = 0
    Dim vSnSoundPercent As Long = 0

    Dim vHPSoundTotal As Long = -74
    Dim vHPSoundLevel As Long = 0
    Dim vHPSoundPercent As Long = 0

    Dim vMCSoundTotal As Long = -74
    Dim vMCSoundLevel As Long = 0
    Dim vMCSoundPercent As Long = 0

    ''' <summary>
    ''' Five independent flags, one per sound group suffix (A, T, H, M, MicT). All start False.
    ''' </summary>
    Dim vboolSettingInitSoundA As Boolean = False
    Dim vboolSettingInitSoundT As Boolean = False
    Dim vboolSettingInitSoundH As Boolean = False
    Dim vboolSettingInitSoundM As Boolean = False
    Dim vboolSettingInitSoundMicT As Boolean = False

    Dim vboolSetTBLevelValue As Boolean = False
    ''' <summary>
    ''' Named with a vlng prefix but declared Double, so a fractional level assigned here keeps its
    ''' fraction instead of being rounded.
    ''' </summary>
    Dim vlngTbLevelValueToSet As Double = 0

    ''' <summary>
    ''' Microphone counterpart of the flag and value pair above; the value is again Double despite
    ''' its vlng prefix.
    ''' </summary>
    Dim vboolMicSetTBLevelValue As Boolean = False
    Dim vlngMicTbLevelValueToSet As Double = 0

    ''' <summary>
    ''' Declared Object, so it can hold any value and calls through it are late-bound. It starts as
    ''' Nothing.
    ''' </summary>
    Dim vStrEdFileNameSelectedRecordwaveOnOutBoundCall As Object

    Dim vintAppSIPRptPortVoipSelected As Integer = 0

    ''' <summary>
    ''' Starts at 15, while the counter and index on the next two lines start at 0.
    ''' </summary>
    Dim vintReminderCallBackTimeCount As Integer = 15
    Dim vintReminderCallBackTimeCounter As Integer = 0
    Dim vintReminderCallBackTimeIndex As Integer = 0

    'Timer para registrar a estacion y voip sip (solo del telefono sin cta de sip)****************
    Dim m_gintTimerCountAutoRegister As Integer = 0
    ''' <summary>
    ''' Both auto-register flags start False, so no registration attempt is considered active or in
    ''' progress when the form opens.
    ''' </summary>
    Dim m_gboolAutoRegisterIsTrying As Boolean = False
    Dim m_gboolAutoRegisterIsActive As Boolean = False

    Dim vlngCustomerNoTDE As Long = 0

    ''' <summary>
    ''' Starts False, so calls are not treated as rejected until this is set.
    ''' </summary>
    Dim mvboolRejectingCallDonotRecord As Boolean = False

    Dim vintCounterRegisterFailOver As Integer = 0

    Dim mvboolTDEEnabled As Boolean = False
    Dim vIntchkRunCaller As Integer = 0
    Dim vstrtxtLastNumberDialed As String = ""
    Dim vstrtxtNumbersToDial As String = ""
    Dim vstrtxtNumbersDialed As String = ""
    Dim vstrtxtPendingNumbers As String = ""
    Dim vintLineNo1ToTransferTo As Integer = 0
    ''' <summary>
    ''' Starts at -1, while the line number just above it starts at 0, so the two transfer line
    ''' fields never begin with the same value.
    ''' </summary>
    Dim vintLineNo2ToTrnasferFrom As Integer = -1


    '****************************************************************************************************

    '*************************END VARIABLES DECLARATION***************************************


    Dim vbooltemmut As Boolean = False
    ''' <summary>
    ''' Integer step value starting at 0.
    ''' </summary>
    Dim vintCallProgressStep As Integer = 0

    Dim vboolErrResponse3Activated As Boolean = False

    ''' <summary>
    ''' Each of these eight string arrays has an upper bound of 3, giving four slots (0 to 3) per
    ''' array, all Nothing until filled.
    ''' </summary>
    Dim strTabla(3) As String
    Dim strIndiceTabla(3) As String
    Dim strCamposTabla(3) As String
    Dim strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String
    Dim strSizeColumnasTabla(3) As String
    Dim strFormatoColumnasTabla(3) As String
    Dim strPositionColumnasTabla(3) As String

    Dim vboolNewDialPlan As Boolean = False

    ''' <summary>
    ''' Four slots each for DataSet, DataView and DataTable, all Nothing at construction. Each slot
    ''' must be assigned an instance before its members are used, or a NullReferenceException
    ''' follows.
    ''' </summary>
    Dim ds(3) As System.Data.DataSet
    Dim dv(3) As System.Data.DataView
    Dim dtb(3) As System.Data.DataTable
    ''' <summary>
    ''' These ComboBox arrays hold references only. Their four slots start as Nothing, and no combo
    ''' box is created or added to the form by these declarations.
    ''' </summary>
    Dim varComboIndicesReales(3) As ComboBox
    Dim varComboIndicesFieldType(3) As ComboBox
    Dim varComboIndicesFieldSize(3) As ComboBox

    ''' <summary>
    ''' Starts at 0, while vintVoIpSipTotalLine below starts at 20, so the two line totals are
    ''' separate values.
    ''' </summary>
    Dim m_nTotalLine As Integer = 0

    ''' <summary>
    ''' Default SIP account values held as plain instance strings. The proxy server and domain
    ''' server fields below start with the same host name, and the outbound proxy and display name
    ''' start empty.
    ''' </summary>
    Dim vstrVoIpSipLoginUserId As String = "<SIP_LOGIN_USER_ID>"
    Dim vstrVoIpSipExtHostName As String = ""
    Dim vstrVoIpSipPassword As String = "<SIP_PASSWORD>"
    Dim vstrVoIpSipAuthorizedUserId As String = "<SIP_AUTHORIZED_USER_ID>"
    Dim vstrVoIpSIPProxyServer As String = "sip01.us.overvoip.net"
    Dim vstrVoIpSIPDomainServer As String = "sip01.us.overvoip.net"
    Dim vstrVoIpSipOutBoundProxyServer As String = ""
    ''' <summary>
    ''' Starts True, whereas the queue counterpart vboolVoIpSipRegisterToSipProxyQueue further down
    ''' starts False.
    ''' </summary>
    Dim vboolVoIpSipRegisterToSipProxy As Boolean = True
    Dim vboolVoIpSipCaptureSoundDevice As Boolean = False
    Dim vstrVoIpSipDisplayName As String = ""
    ''' <summary>
    ''' Starts at 20. Its value is read again during construction as the upper bound of
    ''' vStrEdFileNameRecordwaveOnOutBoundCallPredictive, which is declared later in this class.
    ''' </summary>
    Dim vintVoIpSipTotalLine As Integer = 20

    ''' <summary>
    ''' The ten line option flags from here down all start False.
    ''' </summary>
    Dim vboolVoIpSipBtnOnline As Boolean = False 'Linea Activa/online
    Dim vboolVoIpSipCheckkStartRecording As Boolean = False 'Linea Activa
    Dim vboolVoIpSipCheckMuteLineSPK As Boolean = False
    Dim vboolVoIpSipCheckMuteLineMIC As Boolean = False
    Dim vboolVoIpSipCheckAllowListenConf As Boolean = False
    Dim vboolVoIpSipCheckAllowSpeakConf As Boolean = False
    Dim vboolVoIpSipCheckLeftSpkListen As Boolean = False
    Dim vboolVoIpCheckRightSpkListen As Boolean = False
    Dim vboolVoIpSipCheckPlayRingTone As Boolean = False
    Dim vboolVoIpSipCheckPlayDialTone As Boolean = False


    Dim vintTempVarWhoHangupClick As Integer = 0

    Dim varDialerAcdGroupSelected As String = ""
    Dim varDialerAcdGroupExtSelected As String = ""

    Dim varDialerAcdSipProxyAccountSelected As String = ""

    Dim vintDialerMenuTupeOfRouting As Integer = 0

    ''' <summary>
    ''' Two separate Integer counters starting at 0, subject to the same 32-bit overflow limit as
    ''' the other Integer counters.
    ''' </summary>
    Dim T1counterTimerPredictive As Integer = 0
    Dim T2counterTimerPredictive As Integer = 0
    Dim vboolStartClockTalkTime As Boolean = False

    Dim vintTotalRingOutBoundCallToHangupInSeconds As Integer = 0

    Dim varRutaDatos As String = ""

    ''' <summary>
    ''' Declared String, so any duration stored here is kept as text and must be parsed before
    ''' arithmetic.
    ''' </summary>
    Dim vdtDurationDialAttempt As String = ""
    Dim strAutoDialerTransferPhoneNumber    As String  =   ""

    ''' <summary>
    ''' Single has only about seven significant digits. A running count kept in Single stops growing
    ''' by 1 at 16,777,216, because 16,777,217 cannot be represented, and repeated fractional
    ''' additions accumulate rounding error.
    ''' </summary>
    Dim vcntTotalTimerAutoRunCampaign As Single = 0
    Dim vcntTimerAutoRunCampaignCounter As Single = 0

    ''' <summary>
    ''' The v-prefixed fields in this group are Long, while C1first, C2second and C3Third are
    ''' Double. Values assigned to the Long fields lose any fractional part.
    ''' </summary>
    Dim vN1calc As Long = 0
    Dim vN2calc As Long = 0
    Dim vTsetup As Long = 0
    Dim vTmean As Long = 0
    Dim vTsigma As Long = 0
    Dim vOPnum As Long = 0
    ''' <summary>
    ''' Declared Long, so an assigned fractional ratio is rounded to a whole number. Under VB's
    ''' round-half-to-even conversion, 0.4 becomes 0, 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Dim vAratio As Long = 0
    Dim vNOPmax As Long = 0
    Dim C1first As Double = 0
    Dim C2second As Double = 0
    Dim C3Third As Double = 0

    ''' <summary>
    ''' Three more Long fields; the same whole-number rounding applies to anything assigned to them.
    ''' </summary>
    Dim vBusys As Long = 0
    Dim vNOPratio As Long = 0
    Dim vINTtotal As Long = 0



    ''' <summary>
    ''' Four Duration and Sum pairs (Tbusy, Brecog, Stslot, Dsetup), all Double, so fractional
    ''' seconds or averages are preserved here.
    ''' </summary>
    Dim vAuxDurationTbusy As Double = 0
    Dim vAuxTbusySum As Double = 0
    Dim vAuxDurationBrecog As Double = 0
    Dim vAuxBrecogSum As Double = 0
    Dim vAuxDurationStslot As Double = 0
    Dim vAuxStslotSum As Double = 0
    Dim vAuxDurationDsetup As Double = 0
    Dim vAuxDsetupSum As Double = 0


    ''' <summary>
    ''' Named constants but declared as ordinary Double fields rather than Const, so any code in the
    ''' class can overwrite them. All three start at 0.
    ''' </summary>
    Dim C1firstconstant As Double = 0
    Dim C2secondconstant As Double = 0
    Dim C3thirdconstant As Double = 0

    ''' <summary>
    ''' Long holder for a calculated count, next to a Double average; only the Double keeps
    ''' fractions.
    ''' </summary>
    Dim vNdialCalculatedintimerProcess As Long = 0
    Dim vAuxPromedioTiempoperCallConnected As Double = 0

    ''' <summary>
    ''' Long totals starting at 0. The inline notes say the first is kept per campaign and question
    ''' whether the second is.
    ''' </summary>
    Dim vTotalNumberDialedAbandonedNoFreeAgentPred As Long = 0 'este dato si se toma x campania unicamente
    Dim vTotalNumberDialedQueueNoFreeAgentPred As Long = 0 ''este dato noo se toma x campania ?
    Dim vTotalNumberAttemptToDialPred As Long = 0

    ''' <summary>
    ''' Single sign flag for C1, starting False.
    ''' </summary>
    Dim vPlusSigneC1 As Boolean = False

    'variables  Para el proceso Calculate &, asi como sus constantes 
    Dim vSAFETYlevel As Long = 0
    ''' <summary>
    ''' Like vSAFETYlevel above it, every field from here through vINTratio is Long.
    ''' </summary>
    Dim vSession As Long = 0
    ''' <summary>
    ''' Long, while the matching vAuxDurationTbusy and vAuxTbusySum are Double. Copying a Double
    ''' value into this field rounds it, so 12.6 becomes 13 and 12.5 becomes 12.
    ''' </summary>
    Dim vTbusy As Long = 0
    Dim vTtalk As Long = 0
    Dim vBrecog As Long = 0
    Dim vDsetup As Long = 0
    Dim vOPexp As Long = 0
    Dim vOPavail As Long = 0
    Dim vN2 As Long = 0
    Dim vNinsetup As Long = 0
    Dim vNInt As Long = 0
    Dim vStslot As Long = 0
    Dim vDIALmax As Long = 0
    Dim vINTmax As Long = 0
    Dim vINTratio As Long = 0

    'variables  Para el proceso Monitoring Information, asi como sus constantes  (nunca cambian) 
    Dim vNinprogressTotalNumberBeingDialedPred As Long = 0 'total de numero en proceso de marcar ndial
    Dim vAratioTotalDialedConnectedPred As Long = 0
    Dim vNOPratioNuisanceTotalAbandonedNoFreeAgentPerCallsPred As Long = 0
    ''' <summary>
    ''' Double, unlike the Long ratio fields beside it. vNOPucl and vNOPlcl on the next lines are
    ''' also Double.
    ''' </summary>
    Dim vNOPmaxTotalNumberAgentNoFreePerCallsPred As Double = 0
    Dim vNOPucl As Double = 0
    Dim vNOPlcl As Double = 0
    Dim vcntTotalPhoneNumberDialedAbandonedFailPredictive As Long = 0
    Dim vCONNratioTotalDialedTransferedPred As Long = 0
    Dim vTmeanCONtimePromedioDuracionPorCallSessionPred As Long = 0
    Dim vTsigmaCONtimeStdDesviationPorCallSessionPred As Long = 0
    Dim vAnswersTotalDialedPred As Long = 0

    ''' <summary>
    ''' Long ratio starting at 0; fractional results assigned here are rounded as with the other
    ''' Long ratios.
    ''' </summary>
    Dim vLOratioTotalLinesbyStations As Long = 0

    ''' <summary>
    ''' Five Long calculation holders, then a Double whose inline note says it is taken across all
    ''' stations per campaign.
    ''' </summary>
    Dim vNcalculatedintimerproccess As Long = 0
    Dim vN1calculatedintimerproccess As Long = 0
    Dim vN2calculatedintimerproccess As Long = 0
    Dim vTmeanCalculatedtimerproccess As Long = 0
    Dim vTsigmaCalculatedtimerproccess As Long = 0
    Dim vNTotalLineFreeToDialEvetyTime As Double = 0 'Este dato si se toma de todos los stations x camp

    ' Variables para calcular cada camapaña
    Dim vTsetupPromedioTiempoperCallConnectedPred As Double = 0
    Dim vAuxTsetupPromedioTiempoperCallConnectedSum As Double = 0
    Dim vTtalkPromedioTiempoTalkedPerHourAgentPred As Double = 0
    Dim vOPnumTotalAgentOnLinePred As Long = 0 ' Global 

    'variables  Para el proceso Monitoring Information, asi como sus constantes  (nunca cambian) (Testje para presentacion)
    Dim vcntTotalFreeAgentPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedDisconnectedPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedFailedPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedNodFoundPredictive As Long = 0
    Dim vAuxCONtimePromDurPorCallSessPredCounter As Long = 0

    Public vExtensn As String = ""
    ''' <summary>
    ''' Named like Boolean flags but declared String, so these hold text and are compared as
    ''' strings, not as True or False.
    ''' </summary>
    Public vboolTransferOnMonitoring As String = ""
    Public vboolTransferOnMonitoringListen As String = ""
    ''' <summary>
    ''' Unlike its neighbours this String has no initializer and starts as Nothing, as does vutility
    ''' below it. Calling a member such as Length on either before assignment raises
    ''' NullReferenceException.
    ''' </summary>
    Public vboolAllTransferOnMonitoring As String
    Public vutility As String
    Public vproto As String = ""
    ''' <summary>
    ''' Public Boolean flags that outside code can set, starting False.
    ''' </summary>
    Public vboolTransferingCallToOnQueue As Boolean = False
    Public vboolDeletingTransferCallToOnQueueFailed As Boolean = False


    ''' <summary>
    ''' Mixes Public and private flags. Only the Public ones can be changed from outside frmCMS; the
    ''' Dim ones are limited to this class.
    ''' </summary>
    Public vboolShowStatusCallStationRunning As Boolean = False
    Dim vboolTransferingCallToStationRunning As Boolean = False
    Public vboolTransferingCallToStationOnStart As Boolean = False
    Public vboolTransferingCallToQueueOnStart As Boolean = False
    Dim vboolRefreshingCallToQueue As Boolean = False
    'variables para play messages
    Public gmboolvarPlayMessagesOnRoutingCall As Boolean = False
    Public gmboolvarEnabledPlayMessagesOnRoutingCall As Boolean = False
    Public gmboolvarEnabledRedirectCallWhenCallerHasOrderToday As Boolean = False
    Public gmstrvarExtensionToRedirectCallWhenCallerHasOrderToday As String = ""
    Public gmboolvarEnabledRedirectCallToQueue As Boolean = False
    Public gmboolEnabledRedirectExtensionToQueue As Boolean = False
    Public gmboolvarEnabledPlayMessagesOnHold As Boolean = False

    ''' <summary>
    ''' Public and starting False, so code outside the form can read it as well as this class.
    ''' </summary>
    Public vboolStartLoadSectionDone As Boolean = False

    ''' <summary>
    ''' Long time holder with its on flag and a String start duration, so the start duration is kept
    ''' as text.
    ''' </summary>
    Dim m_vlongAgentOffLineQueueTime As Long = 0
    Dim m_vboolAgentOffLineQueueTimeOn As Boolean = False
    Dim m_vstrDurationForAgentOffLineQueueTimeStart As String = ""

    Dim m_vboolAgentBreakTimeQueueTimeOn As Boolean = False

    ''' <summary>
    ''' Wrap-up time group: m_vlongAgentWrapupTime is Long, but m_vlongAgentWrapupTimeParam and
    ''' Param2 below are String despite the long prefix, and the start duration is text while the
    ''' start time is Long.
    ''' </summary>
    Dim m_vboolAgentOffLineWrapupTimeOn As Boolean = False
    Dim m_vlongAgentWrapupTime As Long = 0
    Dim m_vboolAgentWrapupTimeEnabledCampaign As Boolean = False
    Dim m_vboolAgentWrapupTimeEnabledParams As Boolean = False
    Dim m_vlongAgentWrapupTimeParam As String = ""
    Dim m_vlongAgentWrapupTimeParam2 As String = ""
    Dim m_vstrDurationForWrapupTimeStart As String = ""
    Dim m_vlongTimeForWrapupTimeStart As Long = 0
    Dim m_vboolAgentWrapupTimeOn As Boolean = False
    Dim m_vboolAgentWrapupTimeAllreadyStarted As Boolean = False

    ''' <summary>
    ''' Integer settings paired with String values for the agent ID key and PIN number; all are
    ''' Public.
    ''' </summary>
    Public vintAgentEnabledQueueLoginAgenIDKey As Integer = 0
    Public vintAgentEnabledQueueLoginAgenPinNo As Integer = 0
    Public vstrAgentQueueLoginAgenIDKey As String = ""
    Public vstrAgentQueueLoginAgenPinNo As String = ""

    ''' <summary>
    ''' Work and break totals are Double, so fractional time accumulates without rounding.
    ''' </summary>
    Dim m_vdblDialerUserTotalWorkTime As Double = 0
    Dim m_vdblDialerUserTotalBreakTimePayable As Double = 0
    Dim m_vdblDialerUserTotalWorkTimePayable As Double = 0

    ''' <summary>
    ''' The m_vdte-prefixed fields in this group are Boolean or Integer, not Date, so they carry
    ''' flags and an index rather than timestamps.
    ''' </summary>
    Dim m_vlngDialerUserBrakTimeIniCount As Long = 0
    Dim m_vdteDialerUserRunBrakTimeEnabled As Boolean = False
    Dim m_vdteDialerUserRunBrakTimePayable As Boolean = False
    Dim m_vintTimeTotalForLogoffTimerToStart As Integer = 0
    Dim m_vboolDialerUserBrakTimeAlreadyRunning As Boolean = False
    Dim m_vboolDialerUserBrakTimeAlreadyStarted As Boolean = False
    Dim m_vdteDialerUserBrakTimePayableSelected As Boolean = False
    Dim m_vboolBreakTimeSelected As Boolean = False
    Dim m_vdteDialerUserBrakTimeIdxSelected As Integer = 0

    ''' <summary>
    ''' vintIdx is a general Integer starting at 0, separate from the other index fields.
    ''' </summary>
    Dim m_vboolInitilizingForBreakTime As Boolean = False
    Dim m_vboolUnInitilizingForBreakTime As Boolean = False
    Dim vintIdx As Integer = 0

    ''' <summary>
    ''' Long start time plus a String start duration for breaks, matching the wrap-up pair above.
    ''' </summary>
    Dim m_vlongTimeForBreakTimeStart As Long = 0
    Dim m_vstrDurationForBreakStart As String = ""

    'variables para el slide test nivel de volumen de los audio controls
    Dim vdblSlideSpkMaxValue As Long = 0
    Dim vdblSlideMicMaxValue As Long = 0

    ''' <summary>
    ''' Extension and agent status text with three Boolean flags starting False.
    ''' </summary>
    Dim vstrExtStatus As String = ""
    Dim vboolExtBusy As Boolean = False
    Dim vstrAgentStatus As String = ""
    Dim vboolIdle As Boolean = False
    Dim vboolTalking As Boolean = False

    ''' <summary>
    ''' sqlString is a class-wide holder shared by every partial file, so two methods building SQL
    ''' in it at once would overwrite each other's text.
    ''' </summary>
    Dim vboolWaitingForUpdateFlag As Boolean = False
    Dim sqlString As String = ""

    Dim vstrFontSizeSelected As String = ""

    Dim vstrdataDialPlanSQLString As String = ""

    Dim vintLastFilterActivities As Integer = 0
    Dim vstrActivityTypeApplyed As String = ""

    ''' <summary>
    ''' The long run of zeros is simply the decimal literal 0. VB reads leading zeros as decimal,
    ''' not octal (octal needs &amp;O and binary needs &amp;B), and the same holds for every such
    ''' initializer in this class.
    ''' </summary>
    Public vintCheckIfNeedHangup As Long = 00000000000000000000000000000000
    Public vboolCheckIfNeedHangupEnabled As Boolean = False

    ''' <summary>
    ''' Public error flag starting False.
    ''' </summary>
    Public vboolCantOpenWaveFileError As Boolean = False

    Public vstrVirtualIp As String = ""

    ''' <summary>
    ''' Public Integer ring count, separate from the private RingCount declared further down.
    ''' </summary>
    Public RingCount2 As Integer = 0

    Dim vstrKyDrctRtngPth As String = ""

    Dim strText As String = ""

    ''' <summary>
    ''' Public inbound phone and name strings starting empty.
    ''' </summary>
    Public vInboundPhone As String = ""
    Public vInboundName As String = ""

    '************start variables process outbound predictive dialer**************************************
    'available phone to be dialed on the client list

    Public vstrPhoneNumberToBeDialNowReadyPredictive As String = ""

    ''' <summary>
    ''' Public strings for the number currently being dialed and its client details, all starting
    ''' empty.
    ''' </summary>
    Public vstrPhoneNumberDialingNowPredictive As String = ""
    Public vstrVoiceMailPathDialingNowPredictive As String = ""
    Public vstrNameClientDialingNowPredictive As String = ""
    Public vstrGroupClientDialingNowPredictive As String = ""
    Public vstrStatusClientDialingNowPredictive As String = ""


    ''' <summary>
    ''' Public voice mail number and path to dial next, starting empty.
    ''' </summary>
    Public vstrVoiceMailToBeDialNow As String = ""
    Public vstrVoiceMailPathToBeDialNow As String = ""

    ''' <summary>
    ''' Integer index starting at 0.
    ''' </summary>
    Dim M_vintIdxRtngFound As Integer = 0

    '************end variables process outbound predictive dialer****************************************


    Public m_vstrRoutingKeyPad As String = ""

    ''' <summary>
    ''' Public string starting empty.
    ''' </summary>
    Public m_vstrSkillSetFound As String = ""

    ''' <summary>
    ''' Integer switch starting at 0, with the default skill set routing strings following it.
    ''' </summary>
    Dim vintEnabledDefaultAcdSkillSet As Integer = 0

    Dim vstrDefaultAcdSkillSetCallRouting As String = ""
    Dim vstrDefaultAcdSkillSetCallRoutingExt As String = ""

    ''' <summary>
    ''' Integer action selector starting at 0 and its extension string.
    ''' </summary>
    Dim vintActionOnDisallowAgentsManageMultipleCalls As Integer = 0
    Dim vstrExtensionOnDisallowAgentsManageMultipleCalls As String = ""
    Dim vboolShowIncCallsPopupWhenAgentBusy As Boolean = False


    ''' <summary>
    ''' Option and menu group strings starting empty.
    ''' </summary>
    Dim vstrKeyOpt As String = ""
    Dim vMenuGrp As String = ""

    ''' <summary>
    ''' Order identifiers and status kept as strings, along with a shared SQL where-clause holder.
    ''' </summary>
    Dim sqlWhere As String = ""
    Dim vstrOrderId As String = ""
    Dim vstrStatusOrder As String = ""
    Dim vstrOrderIdClient As String = ""

    ''' <summary>
    ''' The active menu option string starts empty.
    ''' </summary>
    Dim vstrActiveMenuOpt As String = ""
    ''' <summary>
    ''' Each of these five arrays is declared (100, 100), so it has 101 by 101 = 10,201 string
    ''' slots. Together they allocate 51,005 slots per form instance, all Nothing until filled.
    ''' </summary>
    Dim varArrayShipping(100, 100) As String
    Dim varArrayDetails(100, 100) As String
    Dim varArrayShippingState(100, 100) As String
    Dim varArrayShippingEspecial(100, 100) As String
    Dim varArrayChargeCod(100, 100) As String

    ''' <summary>
    ''' Payment type and the charge type and operation selectors are Integer, starting at 0.
    ''' </summary>
    Dim vPeymentType As Integer = 0

    Dim vintTypeAmountChargebyCod As Integer = 0
    Dim vintTypeOperationChargebyCod As Integer = 0
    Dim vintTypeAmountChargebyCrdt As Integer = 0
    Dim vintTypeOperationChargebyCrdt As Integer = 0
    Dim vintAmountChargedTp As Integer = 0

    ''' <summary>
    ''' eCheck charge selectors, Integer, starting at 0.
    ''' </summary>
    Dim vintTypeAmountChargebyeChk As Integer = 0
    Dim vintTypeOperationChargebyeChk As Integer = 0

    ''' <summary>
    ''' Integer update type and typed character code, both literal 0.
    ''' </summary>
    Dim varTipoActualizacion As Integer = 00000000000000000000000000000000

    Dim varCaracterDigitado As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Dial prefix and trunk strings starting empty.
    ''' </summary>
    Dim strDialPlanPrefixToDial As String = ""
    Dim vstrDialPlanTrunkToDial As String = ""

    ''' <summary>
    ''' Two more SQL text holders, an extension length and a default disposition string.
    ''' </summary>
    Dim sqlSelectII As String = ""
    Dim vsqlStringII As String = ""
    Dim vExtensionLongth As Integer = 0
    Dim vstrDispositionDefaultNoAnswer As String = ""

    ''' <summary>
    ''' Its size is taken from vintVoIpSipTotalLine while this initializer runs. With the starting
    ''' value 20 the array gets 21 Object slots, indexes 0 to 20. A later change to
    ''' vintVoIpSipTotalLine does not resize it.
    ''' </summary>
    Dim vStrEdFileNameRecordwaveOnOutBoundCallPredictive(vintVoIpSipTotalLine) As Object
    Dim vStrVoiceMailDialAllAttempt As String = ""

    ''' <summary>
    ''' Voice message strings starting empty.
    ''' </summary>
    Dim vStrVoiceMessagesRingStart As String = ""
    Dim vStrVoiceMessagesOnHold As String = ""

    ''' <summary>
    ''' Public Integer date filter selector starting at 0.
    ''' </summary>
    Public vintcampngDefaultDateFilterDetails As Integer = 0

    ''' <summary>
    ''' Three parallel column settings (types, field names, captions, date filters), numbered 1 to
    ''' 3. Each numbered member of one set lines up with the same number in the others.
    ''' </summary>
    Public vintcampngTypeDetailTotalizedColumn1 As Integer = 0
    Public vintcampngTypeDetailTotalizedColumn2 As Integer = 0
    Public vintcampngTypeDetailTotalizedColumn3 As Integer = 0

    Public vstrcampngFieldNameDetailTotalizedColumn1 As String = ""
    Public vstrcampngFieldNameDetailTotalizedColumn2 As String = ""
    Public vstrcampngFieldNameDetailTotalizedColumn3 As String = ""

    Public vstrcampngCaptionDetailTotalizedColumn1 As String = ""
    Public vstrcampngCaptionDetailTotalizedColumn2 As String = ""
    Public vstrcampngCaptionDetailTotalizedColumn3 As String = ""

    Public vstrcampngDateFilterDetailColumnTot1 As String = ""
    Public vstrcampngDateFilterDetailColumnTot2 As String = ""
    Public vstrcampngDateFilterDetailColumnTot3 As String = ""

    ''' <summary>
    ''' Public detail linking selector and three linking field names.
    ''' </summary>
    Public vintcampngDetailTableSelectedLinking As Integer = 0
    Public vstrcampngDetailsFieldSelectedLinkingWith As String = ""
    Public vstrcampngDetailsFieldSelectedLinkingWithDs As String = ""
    Public vstrcampngDetailsFieldSelectedLinkingWithReal As String = ""

    ''' <summary>
    ''' Public customer list filter strings starting empty.
    ''' </summary>
    Public vstrcampngGroupCustomerListFilterCampaign1 As String = ""
    Public vstrcampngStatusCustomerListFilterCampaign1 As String = ""
    Public vstrcampngCustomerListFilterCampaign1 As String = ""
    Public vstrcampngCustomerListFilterCampaign2 As String = ""
    Public vstrcampngCustomerListFilterCampaign3 As String = ""

    ''' <summary>
    ''' Public binding and comparison strings for client controls, plus the current client contact
    ''' strings.
    ''' </summary>
    Public varClienteProceso As String = ""
    Public vFieldCompareClient As String = ""
    Public vLabelDisplayControl As String = ""
    Public vTableBindingControl As String = ""
    Public vFieldBindingControl As String = ""
    Public vTableBindingControlCompare1 As String = ""
    Public vTableBindingControlCompare2 As String = ""
    Public vTableBindingControlCompare3 As String = ""
    Public vFieldCompareClientCtrl1 As String = ""
    Public vFieldCompareClientCtrl2 As String = ""
    Public vFieldCompareClientCtrl3 As String = ""
    Public vvarClientEmailCallingNow As String = ""
    Public vvarClientFaxCallingNow As String = ""
    Public vvarClientContactCallingNow As String = ""
    Public vvarClientVoiceMailCallingNow As String = ""
    ''' <summary>
    ''' Named as a Boolean but declared Integer, so it can hold values other than 0 and 1;
    ''' vboolProfileCampaign below is likewise a String.
    ''' </summary>
    Public vboolBindingFieldsRelationsType As Integer = 0
    Public vboolProfileCampaign As String = ""
    Public vstrRealFieldEval As String = ""

    ''' <summary>
    ''' Three more vbool-named fields declared Integer, each starting at literal 0.
    ''' </summary>
    Public vboolBindingFieldsRelationsTypeCtrl1 As Integer = 00000000000000000000000000000000
    Public vboolBindingFieldsRelationsTypeCtrl2 As Integer = 00000000000000000000000000000000
    Public vboolBindingFieldsRelationsTypeCtrl3 As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Digit strings for playing, next, repeat and delete, plus a pickup string.
    ''' </summary>
    Dim vstrDigitPlayMessages As String = ""
    Dim vstrDigitNextMessages As String = ""
    Dim vstrDigitRepeatMessages As String = ""
    Dim vstrDigitDeleteMessages As String = ""
    Dim vstrMessagesPickupString As String = ""

    ''' <summary>
    ''' Public detail binding strings starting empty.
    ''' </summary>
    Public vTableBindingControlCompareDetails1 As String = ""
    Public vTableBindingControlDetails As String = ""
    Public vFieldCompareDetails As String = ""
    Public vLabelDisplayControlDetails As String = ""
    Public vFieldBindingControlDetails As String = ""

    ''' <summary>
    ''' Public Integer grid row value starting at 0.
    ''' </summary>
    Public gridfilaFacturaTiming As Integer = 0

    ''' <summary>
    ''' Last filter text and loop and position counters, all private.
    ''' </summary>
    Dim vstrLastFilterListToSQL As String = ""

    Dim intLoop As Integer = 0
    Dim vLastnoDialed As Integer = 0
    Dim vlistcntToDial As Integer = 0

    ''' <summary>
    ''' Upper bound 6 gives seven Integer slots, indexes 0 to 6, each starting at 0.
    ''' </summary>
    Dim vintNextQuestionFromAnswers(6) As Integer
    Dim vintListPreviousQuestionCount As Integer = 0
    Dim vIntNextForNoAnswerRequired As Integer = 0

    ''' <summary>
    ''' Public survey type, with private survey counters starting at 0.
    ''' </summary>
    Public vintSurveyCampaignTypeRunning As Integer = 0
    Dim vintListPreviousQuestionCountSurvey As Integer = 0
    Dim vIntNextForNoAnswerRequiredSurvey As Integer = 0
    Dim vIntQuestionAnswerTypeSingleOrManySurvey As Integer = 0

    ''' <summary>
    ''' Public Boolean starting False, next to a private dial flag.
    ''' </summary>
    Public vxLiveWhile As Boolean = False
    Dim vboolEnabledDialTo As Boolean = False

    'variables para gestionar el call center
    Public vintPaginListQty As Long = 0
    Public vintPaginListPos As Long = 0
    Public vintPaginListQtyReload As Long = 0
    Public vlngPaginListPosAuto As Long = 0
    Public vstrtxtCallingZipCode As String = ""

    ''' <summary>
    ''' Public dialer status flags starting False.
    ''' </summary>
    Public vboolDialerRunningStatusOffLine As Boolean = False
    Public vboolUpdateStatusCallStationRunning As Boolean = False

    ''' <summary>
    ''' Public Integer notify counter with its start flag.
    ''' </summary>
    Public vcntPredictiveDialerCampaignNotifyerCounter As Integer = 0
    Public vboolPredictiveDialerCampaignNotifyerCounterStart As Boolean = False


    ''' <summary>
    ''' Public Long totals for connected calls and their duration.
    ''' </summary>
    Public vcntPredictiveDialerTotalCallConnected As Long = 0
    Public vcntPredictiveDialerTotalDurationCallConnected As Long = 0
    Public vboolPDDialerDialingManual As Boolean = False

    'Variable para el manejo de popups de respuestas de answer machine
    Public vboolPDDialerRunningAnswerMachineLocal As Boolean = False

    'Variables para el manejo del proceso abierto de outbound call and inbound setting in talking
    Public vboolDialerDialingOutboundCallConecting As Boolean = False
    Public vboolDialerDialingOutboundCallConectingQueue As Boolean = False


    'Monitoring Services Dialer Dashboard Variables web and client
    Dim m_vcntMonDialerTotalCallConnectedInbound As Long = 0
    Dim m_vcntMonDialerTotalTimesIdle As Long = 0

    Dim vcntMonDialerTotalDurationCallConnected As Long = 0
    Dim m_cntMonTotalAnswerDurationTakeCallConnected As Long = 0
    Dim m_vcntMonTotalTimesDurationIdle As Long = 0
    Dim m_vcntMonTotalTimesDurationLogin As Long = 0
    Dim m_vcntMonDialerTotalLogin As Long = 0

    ''' <summary>
    ''' Background flag starting False.
    ''' </summary>
    Dim vboolDialerSetBackGround As Boolean = False

    ''' <summary>
    ''' Public status text and a Long color value.
    ''' </summary>
    Public vStatus As String = ""
    Public vColor As Long = 0

    ''' <summary>
    ''' Dial pad flag and three Integer ring counters.
    ''' </summary>
    Dim vboolRunningDialPad As Boolean = False
    Dim vintRingCountOutBoundCall As Integer = 0
    Dim vintRingCountOutBoundCallStart As Integer = 0

    Dim vintRingCountOutBoundCallRinging As Integer = 0

    'Queue ringing
    Dim vintRingCountOutBoundCallQueue As Integer = 0
    Dim vintRingCountOutBoundCallStartQueue As Integer = 0
    Dim vintRingCountOutBoundCallRingingQueue As Integer = 0




    'End Queue ringing

    Dim strStringName As String = ""
    ''' <summary>
    ''' Long position holder initialized with literal 0.
    ''' </summary>
    Dim intPosName As Long = 00000000000000000000000000000000

    ''' <summary>
    ''' Class, file name and title strings starting empty.
    ''' </summary>
    Dim strClass As String = ""
    Dim strClassII As String = ""
    Dim strClassSelected As String = ""
    Dim strNombreArchivo As String = ""
    Dim strTitulo As String = ""
    Dim strTituloPath As String = ""

    ''' <summary>
    ''' Viewer title strings starting empty.
    ''' </summary>
    Dim strTituloViewer As String = ""
    Dim strTituloViewerII As String = ""
    Dim strTituloViewerSelected As String = ""

    ''' <summary>
    ''' The codec and audio option holders from the next line down are Integer rather than Boolean,
    ''' so they store numeric values, while the conference and recording options are Boolean.
    ''' </summary>
    Dim strComando As String = ""
    Dim vIntchkCheckGSM610 As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckiLBC As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckG711A As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckG711U As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckEchoCancel As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckAGC As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckMicBoost As Integer = 00000000000000000000000000000000
    Dim vIntchkCheckDisturb As Integer = 00000000000000000000000000000000
    Dim vboolCheckStartConference As Boolean = False
    Dim vboolCheckStartRecording As Boolean = False

    ''' <summary>
    ''' Named as a Boolean but declared Integer.
    ''' </summary>
    Public vboolTransferConferenceCallActivate As Integer = 00000000000000000000000000000000
    ''' <summary>
    ''' Public transfer, conference and stop flags starting False.
    ''' </summary>
    Public vboolTransferCallDone As Boolean = False
    Public vboolCallConferenceDone As Boolean = False
    Public vboolStopDialerButtonPressed As Boolean = False

    Public vboolStopDialerLoading As Boolean = False

    Public vboolActivateCallForwardDone As Boolean = False

    ''' <summary>
    ''' Public Integer field position starting at literal 0.
    ''' </summary>
    Public vIntPosFieldDialer As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Every client-list position in this block starts at 0, so until each is assigned they all
    ''' share the same value.
    ''' </summary>
    Public vIntPositionPhoneClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionTimeIniClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionTimeFinClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionStatusClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionNameClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionStateClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionZipCodeClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAddressClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionCityClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionNextDateToCallClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastDateToCallClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastDateOrderClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastItemOrderClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastRxOrderClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastStoreOrderClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionLastTrackIdOrderClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionGroupClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmount030ClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmount3160ClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmount6190ClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmount91120ClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmountm120ClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionAmountTotalClientList As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Positions for email, fax, contact and voice mail, all starting at 0.
    ''' </summary>
    Public vIntPositionEmailClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionFaxClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionContactClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionVoiceMailClientList As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Preferred contact time positions starting at 0.
    ''' </summary>
    Public vIntPositionPrefferedContactTimeClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionContactTimeInitClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionContactTimeEndClientList As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Three enabled-flag positions, numbered to match the three contact phone positions below.
    ''' </summary>
    Public vIntPositionEnabledContactMeAtClientList1 As Integer = 00000000000000000000000000000000
    Public vIntPositionEnabledContactMeAtClientList2 As Integer = 00000000000000000000000000000000
    Public vIntPositionEnabledContactMeAtClientList3 As Integer = 00000000000000000000000000000000

    Public vIntPositionPhoneContactMeAtClientList1 As Integer = 00000000000000000000000000000000
    Public vIntPositionPhoneContactMeAtClientList2 As Integer = 00000000000000000000000000000000
    Public vIntPositionPhoneContactMeAtClientList3 As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Four preferred phone type positions starting at 0.
    ''' </summary>
    Public vIntPositionPreferedPhoneRsdtlphClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionPreferedPhoneOffcePhClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionPreferedPhoneCelphClientList As Integer = 00000000000000000000000000000000
    Public vIntPositionPreferedPhoneBperPhClientList As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Preferred phone strings for the same four types, starting empty.
    ''' </summary>
    Public vstrPreferedPhoneRsdtlphClientList As String = ""
    Public vstrPreferedPhoneOffcePhClientList As String = ""
    Public vstrPreferedPhoneCelphClientList As String = ""
    Public vstrPreferedPhoneBperPhClientList As String = ""

    ''' <summary>
    ''' Three selected preferred phone strings plus a single combined selection.
    ''' </summary>
    Public vstrPreferedPhoneSelected1ClientList As String = ""
    Public vstrPreferedPhoneSelected2ClientList As String = ""
    Public vstrPreferedPhoneSelected3ClientList As String = ""

    Public vstrPreferedPhoneSelectedClientList As String = ""

    ''' <summary>
    ''' Public Boolean starting False.
    ''' </summary>
    Public vboolPhoneNumberAllreadyDialedToday As Boolean = False

    ''' <summary>
    ''' Enabled and failed flags for the three preferred phones, each numbered to match its phone.
    ''' </summary>
    Public vboolEnabledPreferedPhoneSelected1ClientList As Boolean = False
    Public vboolEnabledPreferedPhoneSelected2ClientList As Boolean = False
    Public vboolEnabledPreferedPhoneSelected3ClientList As Boolean = False
    Public vboolFailedPreferedPhoneSelected1ClientList As Boolean = False
    Public vboolFailedPreferedPhoneSelected2ClientList As Boolean = False
    Public vboolFailedPreferedPhoneSelected3ClientList As Boolean = False

    ''' <summary>
    ''' Client field layout strings starting empty.
    ''' </summary>
    Dim vstrDisplayFieldsClient As String = ""
    Dim vstrRealFieldsClient As String = ""
    Dim vstrLenghtFieldsClient As String = ""
    Dim vstrPositionFieldsClient As String = ""

    ''' <summary>
    ''' Strings for the number to dial now and its status, times, time zones and preferred phone.
    ''' </summary>
    Dim vstrPhoneNumberToBeDialNow As String = ""
    Dim vstrStatusClientPhoneToBeDialNow As String = ""
    Dim vstrStartTimeClientPhoneToBeDialNow As String = ""
    Dim vstrEndTimeClientPhoneToBeDialNow As String = ""
    Dim vstrStartTimeZoneClientPhoneToBeDialNow As String = ""
    Dim vstrEndTimeZoneClientPhoneToBeDialNow As String = ""
    Dim vstrEnabledPhoneNumberPrefferedToBeDialNow As String = ""
    Dim vstrPhoneTypePrefferedToBeDialNow As String = ""
    Dim vstrPhoneNumberPrefferedToBeDialNow As String = ""
    ''' <summary>
    ''' Campaign settings flags starting False.
    ''' </summary>
    Dim vBoolUseStationClientFieldsFromCampaingSettings As Boolean = False

    Dim vBoolUseAgentResultFieldsFromCampaingSettings As Boolean = False

    Dim vBoolcmbCampaingInitializingNoValidate As Boolean = False

    ''' <summary>
    ''' Line numbers and Retval are Long, DeviceID and RingCount are Integer; all start at literal
    ''' 0.
    ''' </summary>
    Dim LineNo As Long = 00000000000000000000000000000000
    Dim LineNoQ As Long = 00000000000000000000000000000000
    Dim vLineNo As Long = 00000000000000000000000000000000
    Dim DeviceID As Integer = 00000000000000000000000000000000
    Dim RingCount As Integer = 00000000000000000000000000000000
    Dim vCallerName As String = ""
    Dim Retval As Long = 00000000000000000000000000000000
    Dim SelectedItemIndex As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Public Integer outbound line in use, starting at 0.
    ''' </summary>
    Public vintLineInUseOutBound As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' General login and display name flags starting False.
    ''' </summary>
    Dim vboolUseGeneralVoIpSipLoginParameters As Boolean = False
    Dim vboolUseGeneralVoIpSipDisplayName As Boolean = False

    ''' <summary>
    ''' Public selected line, starting at 0.
    ''' </summary>
    Public vIntVoIpSipSelectedLine As Integer = 00000000000000000000000000000000
    ''' <summary>
    ''' Forward settings and the default station line.
    ''' </summary>
    Dim vboolActiveForwardOnExtension As Boolean = False
    Dim vstrForwardToExtension As String = ""
    Dim vstrForwardOnBusyExtension As String = ""
    Dim vboolUseGeneralSipProxyServer As Boolean = False
    Dim vIntVoIpSipStationLineDefault As Integer = 00000000000000000000000000000000
    Dim vboolActivateVoIpSipStationLineDefault As Boolean = False
    ''' <summary>
    ''' Queue copies of the SIP account fields above, with different defaults:
    ''' vboolVoIpSipRegisterToSipProxyQueue starts False where the non-queue field starts True, and
    ''' vintVoIpSipTotalLineQueue starts 0 where vintVoIpSipTotalLine starts 20.
    ''' </summary>
    Dim vstrVoIpSipLoginUserIdQueue As String = ""
    Dim vstrVoIpSipAuthorizedUserIdQueue As String = ""
    Dim vstrVoIpSipExtHostNameQueue As String = ""
    Dim vstrVoIpSipPasswordQueue As String = ""
    Dim vstrVoIpSIPProxyServerQueue As String = ""
    Dim vstrVoIpSipOutBoundProxyServerQueue As String = ""
    Dim vboolVoIpSipRegisterToSipProxyQueue As Boolean = False
    Dim vstrVoIpSipDisplayNameQueue As String = ""
    Dim vintVoIpSipTotalLineQueue As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Live monitoring flags starting False.
    ''' </summary>
    Dim vBoolEnabledLiveMonitoring As Boolean = False
    Dim vBoolCallAllreadyLiveMonitored As Boolean = False

    ''' <summary>
    ''' Mixer and line flags starting False.
    ''' </summary>
    Dim vboolMixerOpened As Boolean = False
    Dim vboolWay2CallCloseOpenLine As Boolean = False
    Dim vboolWay2CallMuteLine As Boolean = False

    ''' <summary>
    ''' Found flag, element index and cleanup value.
    ''' </summary>
    Dim ptFound As Boolean = False
    Dim idxElement As Integer = 00000000000000000000000000000000
    Dim CleanUp As Long = 00000000000000000000000000000000

    ''' <summary>
    ''' TAPI init flag starting False.
    ''' </summary>
    Dim m_TapiInit As Boolean = False
    ''' <summary>
    ''' With only System.Collections imported, Collection here resolves to the Visual Basic
    ''' Collection type, which is 1-based: the first item added is read back at index 1, not 0.
    ''' </summary>
    Dim g_cMsgs As New Collection
    ''' <summary>
    ''' g_lMsgPlaying and hWndApp are Long, starting at literal 0.
    ''' </summary>
    Dim g_lMsgPlaying As Long = 00000000000000000000000000000000
    Dim hWndApp As Long = 00000000000000000000000000000000

    ''' <summary>
    ''' Answer type, state and call count are Integer; the two path strings start empty.
    ''' </summary>
    Dim AnswerType As Integer = 00000000000000000000000000000000
    Dim State As Integer = 00000000000000000000000000000000
    Dim giCalls As Integer = 00000000000000000000000000000000
    Dim gsPath As String = ""
    Dim gsWavPath As String = ""
    ''' <summary>
    ''' Silence duration and its active flag.
    ''' </summary>
    Dim vIntCallMonitorSilenceDuration As Integer = 00000000000000000000000000000000
    Dim vBoolCallMonitorSilenceActive As Boolean = False

    ''' <summary>
    ''' Public status text and delete-all flag.
    ''' </summary>
    Public vstrTextStatus As String = ""
    Public vBoolDeleteAllMessage As Boolean = False

    ''' <summary>
    ''' Transfer and remote answer flags starting False.
    ''' </summary>
    Dim vThrewayTransferCallTypeTechSettedOnHookFlash As Boolean = False
    Dim vboolRemoteAnswerOnIncomingCall As Boolean = False

    ''' <summary>
    ''' Grid column counts for the two campaign kinds.
    ''' </summary>
    Dim vintCntGridColumnsForPharmacyCampaing As Integer = 0
    Dim vintCntGridColumnsForOtherCampaing As Integer = 0

    ''' <summary>
    ''' Per-call playback and recording fields for the normal line; the block after the caller ID
    ''' strings repeats them with a Queue suffix.
    ''' </summary>
    Dim vStrEdPlayBackWaveFileName As String = ""
    Dim vStrEdPathFileRecordwaveOnAnswerMessages As String = ""
    Dim vStrEdPathFileDeleteRecordwaveOnAnswerMessages As String = ""
    Dim vStrNowPlayingRecordedMessages As String = ""
    Dim vStrNowPlayingRecordedMessagesFileName As String = ""
    Dim vboolCurrCallonHoldFromRemote As Boolean = False
    Dim vboolOptionPhoneDeviceEnabled As Boolean = False
    Dim vboolOptionPhoneDeviceMuteOnOff As Boolean = False
    Dim vboolCurrallonTransfertoFromRemote As Boolean = False
    Dim vBoolCbAnswerOnOffering As Boolean = False
    Dim vBoolCBAcceptOnOffering As Boolean = False
    Dim vBoolOnTransferingCall As Boolean = False
    Dim vStrPathToRecordCall As String = ""
    ''' <summary>
    ''' Public caller ID strings for the normal line and the queue.
    ''' </summary>
    Public phonenumberOnCallerId As String = ""
    Public phonenumberOnCallerIdQueue As String = ""

    ''' <summary>
    ''' Public missed-call number and name.
    ''' </summary>
    Public PhoneNumberOnCllerIdMissed As String = ""
    Public PhoneNameOnCllerIdMissed As String = ""

    ''' <summary>
    ''' Queue copies of the playback and recording fields above, kept separate so queue state never
    ''' overwrites the normal line's.
    ''' </summary>
    Dim vStrEdPlayBackWaveFileNameQueue As String = ""
    Dim vStrEdPathFileRecordwaveOnAnswerMessagesQueue As String = ""
    Dim vStrEdPathFileDeleteRecordwaveOnAnswerMessagesQueue As String = ""
    Dim vStrNowPlayingRecordedMessagesQueue As String = ""
    Dim vStrNowPlayingRecordedMessagesFileNameQueue As String = ""
    Dim vboolCurrCallonHoldFromRemoteQueue As Boolean = False
    Dim vboolOptionPhoneDeviceEnabledQueue As Boolean = False
    Dim vboolOptionPhoneDeviceMuteOnOffQueue As Boolean = False
    Dim vboolCurrallonTransfertoFromRemoteQueue As Boolean = False
    Dim vBoolCbAnswerOnOfferingQueue As Boolean = False
    Dim vBoolCBAcceptOnOfferingQueue As Boolean = False
    Dim vBoolOnTransferingCallQueue As Boolean = False
    Dim vStrPathToRecordCallQueue As String = ""

    ''' <summary>
    ''' Signal detection settings; the software or hardware option is Integer.
    ''' </summary>
    Dim vboolOnSignalsDetect As Boolean = False
    Dim vboolCbAutoStartOnConn As Boolean = False
    Dim vstrTxtAccuracy As String = ""
    Dim vIntOptSignalsDetectSoftwareHardware As Integer = 00000000000000000000000000000000
    Dim vstrPathOnDialPhone As String = ""
    Dim vboolPhoneBeingDialedNow As Boolean = False
    Dim vBoolcmdSetLasNumber As Boolean = False
    Dim vstrLineNameSetAsDefault As String = ""
    ''' <summary>
    ''' Default speaker and microphone volumes are Long, starting at literal 0.
    ''' </summary>
    Dim vlongVolumenSpeakerDefaul As Long = 00000000000000000000000000000000
    Dim vlongVolumenMicrophoneDefault As Long = 00000000000000000000000000000000
    Dim vstrMsgFileName As String = ""

    ''' <summary>
    ''' Row index and cancel flag.
    ''' </summary>
    Dim ifila As Integer = 00000000000000000000000000000000
    Dim CancelFlag As Boolean = False

    ''' <summary>
    ''' Line status text and callback flags.
    ''' </summary>
    Dim varStatusPhoneLine As String = ""
    Dim varCallCallBackDirect As Boolean = False
    Dim vboolErrorOnOfferingbyloadformAnswering As Boolean = False

    ''' <summary>
    ''' External application flag starting False.
    ''' </summary>
    Dim vDialerRunninbgExternalAplication As Boolean = False

    ''' <summary>
    ''' Public talking flags for the normal line and the queue, plus agent screen settings.
    ''' </summary>
    Public varCallConnectedTalking As Boolean = False
    Public varCallConnectedTalkingQueue As Boolean = False
    Public varDisplayAgentScreen As Boolean = False
    Public varDisplayAgentScreenTitle As String = ""
    Public varDisplayAgentScreenOption As String = ""

    ''' <summary>
    ''' Both timestamps take Now while the form is being constructed, so their difference starts at
    ''' zero or a few ticks. Each initializer calls Now separately, so the end value can be slightly
    ''' later than the start value.
    ''' </summary>
    Public varRunDialerStartTime As Date = Now
    Public varRunDialerEndTime As Date = Now

    ''' <summary>
    ''' Login start and end times, also set to Now at construction.
    ''' </summary>
    Public varLoginDialerStartTime As Date = Now
    Public varLoginDialerEndTime As Date = Now

    ''' <summary>
    ''' Public initializing flag starting False.
    ''' </summary>
    Public varBoolInitializingDialer As Boolean = False

    ''' <summary>
    ''' Idle start and end times, again set from Now at construction.
    ''' </summary>
    Public m_varLoginDialerStartIdleTime As Date = Now
    Public m_varLoginDialerEndIdleTime As Date = Now


    ''' <summary>
    ''' Public details of the call being recorded.
    ''' </summary>
    Public varClientNameRecordingCallNow As String = ""
    Public varClientPhoneRecordingCallNow As String = ""
    Public varStatusClientRecordingCallNow As String = ""
    Public varGroupClientRecordingCallNow As String = ""
    Public vstrStatusCallTypeTalkingNow As String = ""

    ''' <summary>
    ''' Call duration text.
    ''' </summary>
    Dim vStrtxtCallDuration As String = ""

    ''' <summary>
    ''' Date range bounds kept as strings, with callback and status flags starting False.
    ''' </summary>
    Dim vStrtxtToDate As String = ""
    Dim vStrtxtFromDate As String = ""
    Dim vBoolchkEnableCallBackOrders As Boolean = False
    Dim vBoolchkEnableCallBackInProgress As Boolean = False
    Dim vBoolchkSetStatusPhone As Boolean = False
    Dim vBoolchkStatusDialer As Boolean = False
    Dim vBoolchkSetStatusPhoneQueue As Boolean = False
    Dim vBoolchkStatusDialerQueue As Boolean = False

    ''' <summary>
    ''' Private here is equivalent to the class-level Dim used elsewhere in this class.
    ''' </summary>
    Private cntCount As Integer = 0
    Private cntCountErrorExit As Integer = 0
    ''' <summary>
    ''' Dialer time settings are kept as strings, with a restart flag.
    ''' </summary>
    Dim boolVarDialUsingOne As Boolean = False
    Dim varHourTimeDialer As String = ""
    Dim varClientPreferedTimeDialer As String = ""
    Dim varHourTimeToRestartDialer As String = ""
    Dim varRestartDialerByTimer As Boolean = False

    ''' <summary>
    ''' Client preferred time flag and its start and end strings.
    ''' </summary>
    Dim vBoolActivateClientPreferedTime As Boolean = False
    Dim vClientPreferedTimeIni As String = ""
    Dim vClientPreferedTimeFin As String = ""

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim vBoolClientOnPreferedTimeToBeCalled As Boolean = False

    ''' <summary>
    ''' Data key path and four enabled flags, all starting False apart from the empty path.
    ''' </summary>
    Dim varRutaDatosKey As String = ""
    Dim varBoolEnabledCallBack As Boolean = False
    Dim varBoolEnabledCallBackProgress As Boolean = False
    Dim varBoolEnabledCallBackOrders As Boolean = False
    Dim varBoolEnabledLoggoffDialer As Boolean = False

    ''' <summary>
    ''' Public path string starting empty.
    ''' </summary>
    Public vstrPathDeletedMessage As String = ""

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Dim vBoolDownloadListFromServerDefault As Boolean = False


    ''' <summary>
    ''' Grid format strings for the two campaign kinds.
    ''' </summary>
    Dim vstrFormatGridAgentForPharmacyCampaing As String = ""
    Dim vstrFormatGridAgentForOtherCampaing As String = ""


    ''' <summary>
    ''' Public Long billing timer counter and total.
    ''' </summary>
    Public vintTimerCounterSalesmanBilling As Long = 0
    Public vintTimerTotalCountSalesmanBilling As Long = 0

    ''' <summary>
    ''' Public strings for the current calling number, name, state, status and group.
    ''' </summary>
    Public xvcallingNumber As String = ""
    Public xvcallingname As String = ""
    Public xvcallingstate As String = ""
    Public xvcallingStatusClient As String = ""
    Public xvcallingGroupClient As String = ""
    ''' <summary>
    ''' Address selection and tab change fields, plus a Public timer flag.
    ''' </summary>
    Dim vintCustomerAdressSelected As Integer = 0
    Dim vboolSelectedChangeListTab As Boolean = False
    Public vboolTimerStatusDialerEnabled As Boolean = False

    ''' <summary>
    ''' Public importance and array index, starting at 0.
    ''' </summary>
    Public vintImportance As Integer = 0
    Public vidxArray As Integer = 0

    ''' <summary>
    ''' Public monitoring paths, SIP port and monitoring flags.
    ''' </summary>
    Public vstrPathMonitoring As String = ""
    Public vstrAppPathFileLiveMonitoring As String = ""
    Public vintAppSIPPortVoIP As Integer = 0
    Public vBoolLiveMonitoringStarted As Boolean = False

    ''' <summary>
    ''' Public stop-record flag.
    ''' </summary>
    Public vBoolLiveMonitoringStopRecord As Boolean = False

    ''' <summary>
    ''' Public broadcast start and stop flags, both starting False.
    ''' </summary>
    Public vboolLiveMonitoringStartBroadCasting    As  Boolean =   False
    Public vboolLiveMonitoringStopBroadCasting     As  Boolean =   False
    '************ START VARIABLES GLOBALES INTERNAL DIALPAD VOIP ***************************************
    Dim varConteoMascarilla As Integer = 0
    Dim Ret As Integer = 0
    Dim temp As String = ""
    Public hLogFile As Integer = 0
    Public startTime As Date = Now
    Public varDrivePathServer As String = ""
    Dim varIntStationDefault As Integer = 00000000000000000000000000000000

    ''' <summary>
    ''' Three server file strings and a general value string, starting empty.
    ''' </summary>
    Dim varFileSecurityServer1 As String = ""
    Dim varFileSecurityServer2 As String = ""
    Dim varFileSecurityServer3 As String = ""
    Dim vstrval As String = ""

    ''' <summary>
    ''' By the time this body runs, all field initializers above have already executed, including
    ''' the audio endpoint enumeration and the array allocations. An exception raised by any of them
    ''' stops construction before InitializeComponent is reached, and none of the initializers read
    ''' a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
