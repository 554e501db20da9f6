' Holds the form's shared state as instance fields: SIP account and line settings, call routing
' and queue flags, predictive dialer progress, campaign display and filter settings, and
' client-list column positions, each given a default when the form is created. Nearly every field
' is Public, so any code holding the form instance reads and writes these values directly, and
' nothing here synchronizes that access. Field initializers run in declaration order before the
' constructor body, so the recording file-name array can be sized from the total line count
' declared above it. The constructor then builds the designer controls, and Dispose releases the
' components container before handing off to the base Form.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.IO

Partial Public Class frmSmartAcd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The custom forward phone, extension and active flag start empty and False, so no custom
    ''' forward is configured until code assigns all three.
    ''' </summary>
    Public vstrCustomForwardCustomerPhone As String = ""
    Public vstrCustomForwardUserExtension As String = ""
    Public vboolCustomForwardCustomerPhoneActive As Boolean = False

    ''' <summary>
    ''' Starts at zero for each new form instance, so any counting begins fresh whenever the form is
    ''' created.
    ''' </summary>
    Public vintAcdNumberofUservalidtologinCounter As Integer = 0

    Public vstrLocalErrorName As String = ""

    'for sip modules
    Public m_nTotalLine As Integer = 0
    ''' <summary>
    ''' Dim at class level makes this field Private, so unlike the Public fields around it, only
    ''' code inside this class can see it.
    ''' </summary>
    Dim m_bPlayDialTone As Boolean = False

    'ip sip data
    Public vstrVoIpSipLoginUserId As String = "<SIP_USER_ID>"
    ''' <summary>
    ''' Host name and outbound proxy start empty; only the proxy and domain servers below carry a
    ''' non-empty host by default.
    ''' </summary>
    Public vstrVoIpSipExtHostName As String = ""
    ''' <summary>
    ''' Credentials are ordinary String fields and keep their initial values until code assigns new
    ''' ones.
    ''' </summary>
    Public vstrVoIpSipPassword As String = "<SIP_PASSWORD>"
    Public vstrVoIpSipAuthorizedUserId As String = "<SIP_AUTH_USER_ID>"
    ''' <summary>
    ''' Proxy and domain server start with the same host name, so unless one is reassigned both
    ''' point to a single server.
    ''' </summary>
    Public vstrVoIpSIPProxyServer As String = "sip01.us.overvoip.net"
    Public vstrVoIpSIPDomainServer As String = "sip01.us.overvoip.net"
    Public vstrVoIpSipOutBoundProxyServer As String = ""
    ''' <summary>
    ''' The only Boolean in this class that starts as True, so registration with the proxy is on by
    ''' default while every other toggle starts off.
    ''' </summary>
    Public vboolVoIpSipRegisterToSipProxy As Boolean = True
    Public vboolVoIpSipCaptureSoundDevice As Boolean = False
    Public vstrVoIpSipDisplayName As String = ""
    ''' <summary>
    ''' Read at construction by the recording file-name array further down: an upper bound of 20
    ''' gives that array 21 slots, indices 0 to 20. Changing this value later does not resize the
    ''' array.
    ''' </summary>
    Public vintVoIpSipTotalLine As Integer = 20
    Public vboolVoIpSipBtnOnline As Boolean = False
    Public vboolVoIpSipCheckkStartRecording As Boolean = False

    ''' <summary>
    ''' Mute, conference listen and speak options all start False, so every line begins unmuted and
    ''' outside any conference.
    ''' </summary>
    Public vboolVoIpSipCheckMuteLineSPK As Boolean = False
    Public vboolVoIpSipCheckMuteLineMIC As Boolean = False
    Public vboolVoIpSipCheckAllowListenConf As Boolean = False
    Public vboolVoIpSipCheckAllowSpeakConf As Boolean = False

    ''' <summary>
    ''' Left and right speaker listen and the ring and dial tone options also start False.
    ''' </summary>
    Public vboolVoIpSipCheckLeftSpkListen As Boolean = False
    Public vboolVoIpCheckRightSpkListen As Boolean = False
    Public vboolVoIpSipCheckPlayRingTone As Boolean = False
    Public vboolVoIpSipCheckPlayDialTone As Boolean = False

    Public varDialerAcdGroupSelected As String = ""
    Public varDialerAcdGroupExtSelected As String = ""
    Public varDialerAcdSipProxyAccountSelected As String = ""
    ''' <summary>
    ''' Routing type is an Integer code that starts at 0.
    ''' </summary>
    Public vintDialerMenuTupeOfRouting As Integer = 0

    ''' <summary>
    ''' Both predictive timer counters start at zero with the form.
    ''' </summary>
    Public T1counterTimerPredictive As Integer = 0 'for predictive dialer 
    Public T2counterTimerPredictive As Integer = 0 'for predictive dialer 
    ''' <summary>
    ''' Measured in seconds, as its name states; the zero default holds until code sets a value.
    ''' </summary>
    Public vintTotalRingOutBoundCallToHangupInSeconds As Integer = 0
    Public varRutaDatos As String = ""
    ''' <summary>
    ''' Private through Dim and typed String, so it holds text, and only code in this class can
    ''' reach it.
    ''' </summary>
    Dim vdtDurationDialAttempt As String = ""
    Public strAutoDialerTransferPhoneNumber As String = ""

    ''' <summary>
    ''' The campaign auto-run total and its running counter both start at zero.
    ''' </summary>
    Public vcntTotalTimerAutoRunCampaign As Integer = 0
    Public vcntTimerAutoRunCampaignCounter As Integer = 0

    Public vExtensn As String = ""
    ''' <summary>
    ''' Declared As String, so these two hold text and start as an empty string rather than False.
    ''' </summary>
    Public vboolTransferOnMonitoring As String = ""
    Public vboolTransferOnMonitoringListen As String = ""

    Public vproto As String = ""


    ''' <summary>
    ''' Transfer, queue and refresh status flags start False, so the form begins with no transfer or
    ''' queue operation marked as running.
    ''' </summary>
    Public vboolTransferingCallToOnQueue As Boolean = False
    Public vboolDeletingTransferCallToOnQueueFailed As Boolean = False
    Public vboolManualTransferingCallToOnQueue As Boolean = False
    Public vboolShowStatusCallStationRunning As Boolean = False

    Public vboolTransferingCallToStationRunning As Boolean = False


    Public vboolTransferingCallToStationOnStart As Boolean = False
    Public vboolTransferingCallToQueueOnStart As Boolean = False
    Public vboolRefreshingCallToQueue As Boolean = False
    ''' <summary>
    ''' The routing-call options, the redirect options and the on-hold message option all start
    ''' disabled, with an empty redirect extension.
    ''' </summary>
    Public gmboolvarPlayMessagesOnRoutingCall As Boolean = False
    Public gmboolvarEnabledPlayMessagesOnRoutingCall As Boolean = False
    Public gmboolvarEnabledRedirectCallWhenCallerHasOrderToday As Boolean = False
    Public gmstrvarExtensionToRedirectCallWhenCallerHasOrderToday As String = ""
    Public gmboolvarEnabledRedirectCallToQueue As Boolean = False
    Public gmboolEnabledRedirectExtensionToQueue As Boolean = False
    Public gmboolvarEnabledPlayMessagesOnHold As Boolean = False
    Public vboolStartLoadSectionDone As Boolean = False
    ''' <summary>
    ''' Dial plan SQL text starts empty until code builds a query into it.
    ''' </summary>
    Public vstrdataDialPlanSQLString As String = ""

    Public vstrVirtualIp As String = ""

    Public RingCount2 As Integer = 0


    ''' <summary>
    ''' The keep-alive counter and response count are Long while the timer value is Integer, so
    ''' values moved between them must fit Integer's range.
    ''' </summary>
    Public gmvlongCounterForCallQueueKeepAliveRefresh As Long = 0
    Public m_gvlongTimerForCallQueueKeepAliveRefresh As Integer = 0
    Public gmvlongCountTimesForCallQueueKeepAliveResponse As Long = 0
    ''' <summary>
    ''' Keep-alive, no-user forward and overflow redirect start disabled, with empty queue and
    ''' extension names.
    ''' </summary>
    Public gmvboolCallQueueKeepAliveEnabled As Boolean = False
    Public gmvBoolNoUserCallForwardEnabled As Boolean = False
    Public gmvstrPriorityQueueNameToRedirect As String = ""
    Public gmvboolEnabledRedirectOverFlowToPriorityQueue As Boolean = False
    Public gmvstrPriorityExtToRedirectOverFlow As String = ""

    ''' <summary>
    ''' The count of logged agents is a Long that starts at zero.
    ''' </summary>
    Public gmvlngUserCallForwardTotalAgentLogued As Long = 0
    Public gmvBoolEnabledNoUserForwardDefaultExtension As Boolean = False
    Public m_gvstrExtensionUserGroupCallForward As String = ""


    Public vstrKyDrctRtngPth As String = ""


    'toolstrledtbimagen ledtb
    Public strText As String = ""

    Public vInboundPhone As String = ""
    Public vInboundName As String = ""

    'datasource
    Public vstrPhoneNumberToBeDialNowReadyPredictive As String = ""

    ''' <summary>
    ''' Number, voice mail path, name, group and status of the predictive call in progress all start
    ''' empty.
    ''' </summary>
    Public vstrPhoneNumberDialingNowPredictive As String = ""
    Public vstrVoiceMailPathDialingNowPredictive As String = ""
    Public vstrNameClientDialingNowPredictive As String = ""
    Public vstrGroupClientDialingNowPredictive As String = ""
    Public vstrStatusClientDialingNowPredictive As String = ""

    Public vstrVoiceMailToBeDialNow As String = ""
    Public vstrVoiceMailPathToBeDialNow As String = ""

    ''' <summary>
    ''' Found routing index starts at 0, which is also a valid first index, so zero alone does not
    ''' show that no route was found.
    ''' </summary>
    Public M_vintIdxRtngFound As Integer = 0
    Public m_vstrRoutingKeyPad As String = ""

    Public m_vstrSkillSetFound As String = ""
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'new dev sector1
    Public vintEnabledDefaultAcdSkillSet As Integer = 0
    ''' <summary>
    ''' Default skill-set routing name and extension start empty; the enabling Integer above starts
    ''' at 0.
    ''' </summary>
    Public vstrDefaultAcdSkillSetCallRouting As String = ""
    Public vstrDefaultAcdSkillSetCallRoutingExt As String = ""

    ''' <summary>
    ''' Action code starts at 0 and the extension it uses starts empty.
    ''' </summary>
    Public vintActionOnDisallowAgentsManageMultipleCalls As Integer = 0
    Public vstrExtensionOnDisallowAgentsManageMultipleCalls As String = ""

    Public vstrKeyOpt As String = ""
    Public vMenuGrp As String = ""

    ''' <summary>
    ''' sqlString and sqlWhere hold SQL text as Public fields, so a value left by one caller stays
    ''' in place for the next until it is overwritten.
    ''' </summary>
    Public sqlString As String = ""

    Public vintLastFilterActivities As Integer = 0
    Public vstrActivityTypeApplyed As String = ""
    Public sqlWhere As String = ""

    ''' <summary>
    ''' Order id, order status and client order id start as empty strings.
    ''' </summary>
    Public vstrOrderId As String = ""
    Public vstrStatusOrder As String = ""
    Public vstrOrderIdClient As String = ""

    Public vstrActiveMenuOpt As String = ""

    'Variables para Shipping Items Menu
    Public varArrayShipping(100, 100) As String
    ''' <summary>
    ''' Each of these arrays is 101 by 101, indices 0 to 100 in both dimensions, and every element
    ''' starts as Nothing rather than an empty string.
    ''' </summary>
    Public varArrayDetails(100, 100) As String
    Public varArrayShippingState(100, 100) As String
    Public varArrayShippingEspecial(100, 100) As String


    'Variables para Extract Menu
    Public varArrayChargeCod(100, 100) As String

    ''' <summary>
    ''' Payment and charge type fields are Integer codes that all start at 0.
    ''' </summary>
    Public vPeymentType As Integer = 0
    Public vintTypeAmountChargebyCod As Integer = 0
    Public vintTypeOperationChargebyCod As Integer = 0
    Public vintTypeAmountChargebyCrdt As Integer = 0
    Public vintTypeOperationChargebyCrdt As Integer = 0
    Public vintAmountChargedTp As Integer = 0
    Public vintTypeAmountChargebyeChk As Integer = 0
    Public vintTypeOperationChargebyeChk As Integer = 0

    'Variable for Manage Users
    Public varTipoActualizacion As Integer = 0
    ''' <summary>
    ''' Stores a typed character as an Integer, starting at 0.
    ''' </summary>
    Public varCaracterDigitado As Integer = 0

    'ASTERISK
    Public strDialPlanPrefixToDial As String = ""
    ''' <summary>
    ''' Dial plan prefix and trunk start empty, so nothing is prepended or chosen until they are
    ''' set.
    ''' </summary>
    Public vstrDialPlanTrunkToDial As String = ""


    Public sqlSelectII As String = ""
    Public vsqlStringII As String = ""
    ''' <summary>
    ''' Extension length starts at 0 until code sets it.
    ''' </summary>
    Public vExtensionLongth As Integer = 0

    Public vstrDispositionDefaultNoAnswer As String = ""

    ''' <summary>
    ''' Typed Object but initialized with an Object array sized from vintVoIpSipTotalLine, which
    ''' already holds 20 here because of declaration order; that gives 21 elements, indices 0 to 20,
    ''' each Nothing.
    ''' </summary>
    Public vStrEdFileNameRecordwaveOnOutBoundCallPredictive As Object = New Object(vintVoIpSipTotalLine) {}

    Public vStrVoiceMailDialAllAttempt As String = ""

    Public vStrVoiceMessagesRingStart As String = ""
    Public vStrVoiceMessagesOnHold As String = ""

    ''' <summary>
    ''' Campaign date filter and the three totalized column type codes start at 0.
    ''' </summary>
    Public vintcampngDefaultDateFilterDetails As Integer = 0

    Public vintcampngTypeDetailTotalizedColumn1 As Integer = 0
    Public vintcampngTypeDetailTotalizedColumn2 As Integer = 0
    Public vintcampngTypeDetailTotalizedColumn3 As Integer = 0

    ''' <summary>
    ''' Field names, captions and date filters for the three totalized columns are kept as parallel
    ''' sets numbered 1 to 3, so column 2 uses the name, caption and filter ending in 2.
    ''' </summary>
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
    ''' Linking table code starts at 0 and its linking field names start empty.
    ''' </summary>
    Public vintcampngDetailTableSelectedLinking As Integer = 0
    Public vstrcampngDetailsFieldSelectedLinkingWith As String = ""
    Public vstrcampngDetailsFieldSelectedLinkingWithDs As String = ""
    Public vstrcampngDetailsFieldSelectedLinkingWithReal As String = ""
    ''' <summary>
    ''' Group, status and general customer list filters for the campaign start empty.
    ''' </summary>
    Public vstrcampngGroupCustomerListFilterCampaign1 As String = ""
    Public vstrcampngStatusCustomerListFilterCampaign1 As String = ""
    Public vstrcampngCustomerListFilterCampaign1 As String = ""
    Public vstrcampngCustomerListFilterCampaign2 As String = ""
    Public vstrcampngCustomerListFilterCampaign3 As String = ""

    Public varClienteProceso As String = ""

    ''' <summary>
    ''' Compare fields, display labels and binding tables for the controls start as empty strings.
    ''' </summary>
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
    ''' <summary>
    ''' Email, fax, contact and voice mail of the client being called start empty.
    ''' </summary>
    Public vvarClientEmailCallingNow As String = ""
    Public vvarClientFaxCallingNow As String = ""
    Public vvarClientContactCallingNow As String = ""
    Public vvarClientVoiceMailCallingNow As String = ""
    ''' <summary>
    ''' Despite the prefix these relation-type fields are Integer codes starting at 0; the profile
    ''' campaign field beside them is a String.
    ''' </summary>
    Public vboolBindingFieldsRelationsType As Integer = 0
    Public vboolProfileCampaign As String = ""
    Public vstrRealFieldEval As String = ""
    Public vboolBindingFieldsRelationsTypeCtrl1 As Integer = 0
    Public vboolBindingFieldsRelationsTypeCtrl2 As Integer = 0
    Public vboolBindingFieldsRelationsTypeCtrl3 As Integer = 0

    ''' <summary>
    ''' Digits for play, next, repeat and delete, and the pickup string, start empty until code
    ''' assigns them.
    ''' </summary>
    Public vstrDigitPlayMessages As String = ""
    Public vstrDigitNextMessages As String = ""
    Public vstrDigitRepeatMessages As String = ""
    Public vstrDigitDeleteMessages As String = ""
    Public vstrMessagesPickupString As String = ""

    ''' <summary>
    ''' The details binding fields follow the same pattern as the client binding fields above and
    ''' start empty.
    ''' </summary>
    Public vTableBindingControlCompareDetails1 As String = ""
    Public vTableBindingControlDetails As String = ""
    Public vFieldCompareDetails As String = ""
    Public vLabelDisplayControlDetails As String = ""
    Public vFieldBindingControlDetails As String = ""

    Public gridfilaFacturaTiming As Integer = 0

    ''' <summary>
    ''' Last filter list text starts empty, so no earlier filter exists when the form is created.
    ''' </summary>
    Public vstrLastFilterListToSQL As String = ""

    ''' <summary>
    ''' intLoop is a Public Integer, so its value stays shared across every method that uses it.
    ''' </summary>
    Public intLoop As Integer = 0

    Public vLastnoDialed As Integer = 0
    Public vlistcntToDial As Integer = 0

    ''' <summary>
    ''' Declared with upper bound 6, so it holds 7 Integers, indices 0 to 6, all starting at 0.
    ''' </summary>
    Public vintNextQuestionFromAnswers(6) As Integer
    Public vintListPreviousQuestionCount As Integer = 0
    Public vIntNextForNoAnswerRequired As Integer = 0
    ''' <summary>
    ''' Survey campaign type and the previous-question counts start at 0.
    ''' </summary>
    Public vintSurveyCampaignTypeRunning As Integer = 0

    Public vintListPreviousQuestionCountSurvey As Integer = 0
    Public vIntNextForNoAnswerRequiredSurvey As Integer = 0
    Public vIntQuestionAnswerTypeSingleOrManySurvey As Integer = 0
    Public vstrtxtCallingZipCode As String = ""

    Public vcntPredictiveDialerCampaignNotifyerCounter As Integer = 0


    Public vStatus As String = ""
    ''' <summary>
    ''' Ring counters for outbound calls and for queue calls are kept as two parallel sets, all
    ''' starting at 0.
    ''' </summary>
    Public vintRingCountOutBoundCall As Integer = 0
    Public vintRingCountOutBoundCallStart As Integer = 0
    Public vintRingCountOutBoundCallRinging As Integer = 0

    Public vintRingCountOutBoundCallQueue As Integer = 0
    Public vintRingCountOutBoundCallStartQueue As Integer = 0
    Public vintRingCountOutBoundCallRingingQueue As Integer = 0

    ''' <summary>
    ''' Class names, titles, file name and command are plain strings that start empty.
    ''' </summary>
    Public strStringName As String = ""
    Public strClass As String = ""
    Public strClassII As String = ""
    Public strClassSelected As String = ""
    Public strNombreArchivo As String = ""
    Public strTitulo As String = ""
    Public strTituloPath As String = ""
    Public strTituloViewer As String = ""
    Public strTituloViewerII As String = ""
    Public strTituloViewerSelected As String = ""
    Public strComando As String = ""

    ''' <summary>
    ''' Codec and audio options are stored as Integers, 0 by default, instead of Booleans.
    ''' </summary>
    Public vIntchkCheckGSM610 As Integer = 0
    Public vIntchkCheckiLBC As Integer = 0
    Public vIntchkCheckG711A As Integer = 0
    Public vIntchkCheckG711U As Integer = 0
    Public vIntchkCheckEchoCancel As Integer = 0
    Public vIntchkCheckAGC As Integer = 0
    Public vIntchkCheckMicBoost As Integer = 0
    Public vIntchkCheckDisturb As Integer = 0

    ''' <summary>
    ''' Typed Integer despite its prefix and starts at 0.
    ''' </summary>
    Public vboolTransferConferenceCallActivate As Integer = 0

    Public vIntPosFieldDialer As Integer = 0

    ''' <summary>
    ''' Every client-list position index starts at 0, so until configured they all point at the same
    ''' first position.
    ''' </summary>
    Public vIntPositionPhoneClientList As Integer = 0
    Public vIntPositionTimeIniClientList As Integer = 0
    Public vIntPositionTimeFinClientList As Integer = 0
    Public vIntPositionStatusClientList As Integer = 0
    Public vIntPositionNameClientList As Integer = 0
    Public vIntPositionStateClientList As Integer = 0
    Public vIntPositionZipCodeClientList As Integer = 0
    Public vIntPositionAddressClientList As Integer = 0
    Public vIntPositionCityClientList As Integer = 0
    Public vIntPositionNextDateToCallClientList As Integer = 0
    Public vIntPositionLastDateToCallClientList As Integer = 0
    Public vIntPositionLastDateOrderClientList As Integer = 0
    Public vIntPositionLastItemOrderClientList As Integer = 0
    Public vIntPositionLastRxOrderClientList As Integer = 0
    Public vIntPositionLastStoreOrderClientList As Integer = 0
    Public vIntPositionLastTrackIdOrderClientList As Integer = 0
    Public vIntPositionGroupClientList As Integer = 0
    Public vIntPositionAmount030ClientList As Integer = 0
    Public vIntPositionAmount3160ClientList As Integer = 0
    Public vIntPositionAmount6190ClientList As Integer = 0
    Public vIntPositionAmount91120ClientList As Integer = 0
    Public vIntPositionAmountm120ClientList As Integer = 0
    Public vIntPositionAmountTotalClientList As Integer = 0
    Public vIntPositionEmailClientList As Integer = 0
    Public vIntPositionFaxClientList As Integer = 0
    Public vIntPositionContactClientList As Integer = 0
    Public vIntPositionVoiceMailClientList As Integer = 0
    Public vIntPositionPrefferedContactTimeClientList As Integer = 0
    Public vIntPositionContactTimeInitClientList As Integer = 0
    Public vIntPositionContactTimeEndClientList As Integer = 0

    ''' <summary>
    ''' Display, real field, length and position lists for the client fields are kept as strings and
    ''' start empty.
    ''' </summary>
    Public vstrDisplayFieldsClient As String = ""
    Public vstrRealFieldsClient As String = ""
    Public vstrLenghtFieldsClient As String = ""
    Public vstrPositionFieldsClient As String = ""

    ''' <summary>
    ''' Number, status, start and end time, and time zones for the next client to be dialed all
    ''' start empty.
    ''' </summary>
    Public vstrPhoneNumberToBeDialNow As String = ""
    Public vstrStatusClientPhoneToBeDialNow As String = ""
    Public vstrStartTimeClientPhoneToBeDialNow As String = ""
    Public vstrEndTimeClientPhoneToBeDialNow As String = ""
    Public vstrStartTimeZoneClientPhoneToBeDialNow As String = ""
    Public vstrEndTimeZoneClientPhoneToBeDialNow As String = ""

    ''' <summary>
    ''' Device id and ring count start at 0; the caller name starts empty.
    ''' </summary>
    Public DeviceID As Integer = 0
    Public RingCount As Integer = 0
    Public vCallerName As String = ""

    Public SelectedItemIndex As Integer = 0
    ''' <summary>
    ''' Selected item index and the outbound line in use both start at 0.
    ''' </summary>
    Public vintLineInUseOutBound As Integer = 0

    Public vIntVoIpSipSelectedLine As Integer = 0

    Public vstrForwardToExtension As String = ""
    Public vstrForwardOnBusyExtension As String = ""
    ''' <summary>
    ''' Default station line starts at 0; both forward extensions start empty.
    ''' </summary>
    Public vIntVoIpSipStationLineDefault As Integer = 0

    ''' <summary>
    ''' Queue account settings mirror the main SIP fields but start empty with zero lines, unlike
    ''' the main account's default of 20.
    ''' </summary>
    Public vstrVoIpSipLoginUserIdQueue As String = ""
    Public vstrVoIpSipAuthorizedUserIdQueue As String = ""
    Public vstrVoIpSipExtHostNameQueue As String = ""
    Public vstrVoIpSipPasswordQueue As String = ""
    Public vstrVoIpSIPProxyServerQueue As String = ""
    Public vstrVoIpSipOutBoundProxyServerQueue As String = ""
    Public vstrVoIpSipDisplayNameQueue As String = ""
    Public vintVoIpSipTotalLineQueue As Integer = 0

    Public idxElement As Integer = 0

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection, whose indexes start at 1, created empty with each form
    ''' instance.
    ''' </summary>
    Public g_cMsgs As New Microsoft.VisualBasic.Collection
    Public AnswerType As Integer = 0
    Public State As Integer = 0
    ''' <summary>
    ''' Answer type, state and call count are Integer fields starting at 0.
    ''' </summary>
    Public giCalls As Integer = 0

    Public gsPath As String = ""
    Public gsWavPath As String = ""
    ''' <summary>
    ''' Silence duration starts at 0 until code sets it.
    ''' </summary>
    Public vIntCallMonitorSilenceDuration As Integer = 0

    '''''''modif dev
    Public vstrTextStatus As String = ""
    ''' <summary>
    ''' Grid column counts for the two campaign kinds start at 0.
    ''' </summary>
    Public vintCntGridColumnsForPharmacyCampaing As Integer = 0
    Public vintCntGridColumnsForOtherCampaing As Integer = 0
    Public vStrEdPlayBackWaveFileName As String = ""
    Public vStrEdPathFileRecordwaveOnAnswerMessages As String = ""
    Public vStrEdPathFileDeleteRecordwaveOnAnswerMessages As String = ""
    Public vStrNowPlayingRecordedMessages As String = ""
    Public vStrNowPlayingRecordedMessagesFileName As String = ""
    Public vStrPathToRecordCall As String = ""
    ''' <summary>
    ''' Caller id numbers for the main line and the queue are kept in separate fields.
    ''' </summary>
    Public phonenumberOnCallerId As String = ""
    Public phonenumberOnCallerIdQueue As String = ""

    ''' <summary>
    ''' Playback, recording and deletion paths for the queue follow the main set above, each ending
    ''' in Queue.
    ''' </summary>
    Public vStrEdPlayBackWaveFileNameQueue As String = ""
    Public vStrEdPathFileRecordwaveOnAnswerMessagesQueue As String = ""
    Public vStrEdPathFileDeleteRecordwaveOnAnswerMessagesQueue As String = ""
    Public vStrNowPlayingRecordedMessagesQueue As String = ""
    Public vStrNowPlayingRecordedMessagesFileNameQueue As String = ""
    Public vStrPathToRecordCallQueue As String = ""

    ''' <summary>
    ''' Accuracy text and the detection option start empty and 0.
    ''' </summary>
    Public vstrTxtAccuracy As String = ""
    Public vIntOptSignalsDetectSoftwareHardware As Integer = 0
    Public vstrPathOnDialPhone As String = ""
    Public vstrLineNameSetAsDefault As String = ""
    Public vstrMsgFileName As String = ""

    ''' <summary>
    ''' Row index and phone line status start at 0 and empty.
    ''' </summary>
    Public ifila As Integer = 0
    Public varStatusPhoneLine As String = ""

    Public varDisplayAgentScreenTitle As String = ""
    Public varDisplayAgentScreenOption As String = ""

    ''' <summary>
    ''' Name, phone, status and group of the client whose call is recorded start empty.
    ''' </summary>
    Public varClientNameRecordingCallNow As String = ""
    Public varClientPhoneRecordingCallNow As String = ""
    Public varStatusClientRecordingCallNow As String = ""
    Public varGroupClientRecordingCallNow As String = ""

    Public vStrtxtCallDuration As String = ""

    ''' <summary>
    ''' From and to dates are kept as text, not dates, and start empty.
    ''' </summary>
    Public vStrtxtToDate As String = ""
    Public vStrtxtFromDate As String = ""

    ''' <summary>
    ''' Both counters start at zero with the form.
    ''' </summary>
    Public cntCount As Integer = 0
    Public cntCountErrorExit As Integer = 0

    'vbls errors exit

    'Sup   = Supervisor, Ag  = agent, OT  = Other
    'Cmp   = Compaing,   Clt = client, C  = Client, CL = Client List, 
    'D     = Dialer, Acd = Acd,    Crd = Corder
    'R     = Routing, K   = keys
    'Am    = Amount
    'Pan   = Panel, Fpan = Formpanel
    'L     = level, Um  = user menu, G   = group
    'App   = Application, P = path, S = scheduled, F = file

    Public varHourTimeDialer As String = ""
    ''' <summary>
    ''' Preferred and restart times are kept as text and start empty.
    ''' </summary>
    Public varClientPreferedTimeDialer As String = ""
    Public varHourTimeToRestartDialer As String = ""
    Public vClientPreferedTimeIni As String = ""
    Public vClientPreferedTimeFin As String = ""
    Public varRutaDatosKey As String = ""
    Public vstrPathDeletedMessage As String = ""
    Public vstrFormatGridAgentForPharmacyCampaing As String = ""
    Public vstrFormatGridAgentForOtherCampaing As String = ""

    ''' <summary>
    ''' Calling number, name, state, status and group start empty.
    ''' </summary>
    Public xvcallingNumber As String = ""

    Public xvcallingname As String = ""
    Public xvcallingstate As String = ""
    Public xvcallingStatusClient As String = ""
    Public xvcallingGroupClient As String = ""

    'vbls monitoring

    Public vstrPathMonitoring As String = ""

    Public vstrAppPathFileLiveMonitoring As String = ""
    ''' <summary>
    ''' Both port fields are Integers that start at 0.
    ''' </summary>
    Public vintAppSIPRptPortVoipSelected As Integer = 0

    Public vintAppSIPPortVoIP As Integer = 0


    Public varConteoMascarilla As Integer = 0

    ''' <summary>
    ''' General scratch values shared by the class; hLogFile is an Integer that starts at 0.
    ''' </summary>
    Public Ret As Integer = 0
    Public temp As String = ""
    Public hLogFile As Integer = 0

    'vbls chk server conection

    'answering machine

    Public varDrivePathServer As String = ""
    ''' <summary>
    ''' Default station starts at 0; the path and server file strings start empty.
    ''' </summary>
    Public varIntStationDefault As Integer = 0 'for the updatedate profile 7/15/2010 to update the user file in the local pc
    Public varFileSecurityServer1 As String = ""
    Public varFileSecurityServer2 As String = ""
    Public varFileSecurityServer3 As String = ""
    Public vstrval As String = ""

    ''' <summary>
    ''' Field initializers have already run when InitializeComponent builds the controls, so the
    ''' defaults above are in place before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default when only user code
    ''' is debugged.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, and
        ' components may be Nothing when the designer made no components that need releasing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called whether or not disposing is True, so the base Form always releases its handle and
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
