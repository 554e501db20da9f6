'version 4.5

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    Dim fromLabelText As String = ""
    Dim vintDropFrom As Integer = -1
    '*** Audio setting ***
    Private MMDE As NAudio.CoreAudioApi.MMDeviceEnumerator = New NAudio.CoreAudioApi.MMDeviceEnumerator
    Private DevCol As NAudio.CoreAudioApi.MMDeviceCollection = MMDE.EnumerateAudioEndPoints _
    (NAudio.CoreAudioApi.DataFlow.All, NAudio.CoreAudioApi.DeviceState.All)
    Dim vboolShowCallDurationEnabled As Boolean = False
    Dim gvstrTextIncomingMsgDiagnostic As String = ""
    Dim gvstrTextMsgDiagnosticFileName As String = ""
    Dim gvstrTextOutgoingMsgDiagnostic As String = ""
    Dim gvstrTextOutgoingMsgDiagnosticMSG As String = ""
    Dim vToolTipVolume As New System.Windows.Forms.ToolTip
    Dim vTbSoundTotal As Long = 65535
    Dim vTbSoundLevel As Long = 0
    Dim vTbSoundPercent As Long = 0
    Dim vTbSoundLevelToolTip As Long = 0
    Dim vTbSoundPercentToolTip As Long = 0

    Dim vTbMicSoundTotal As Long = 65535
    Dim vTbMicSoundLevel As Long = 0
    Dim vTbMicSoundPercent As Long = 0
    Dim vSnSoundTotal As Long = -74
    Dim vSnSoundLevel As Long = 0
    Dim vSnSoundPercent As Long = 0
    Dim vHPSoundTotal As Long = -74
    Dim vHPSoundLevel As Long = 0
    Dim vHPSoundPercent As Long = 0
    Dim vMCSoundTotal As Long = -74
    Dim vMCSoundLevel As Long = 0
    Dim vMCSoundPercent As Long = 0
    Dim vboolSettingInitSoundA As Boolean = False
    Dim vboolSettingInitSoundT As Boolean = False
    Dim vboolSettingInitSoundH As Boolean = False
    Dim vboolSettingInitSoundM As Boolean = False
    Dim vboolSettingInitSoundMicT As Boolean = False
    ''' <summary>
    ''' vboolSetTBLevelValue and vlngTbLevelValueToSet form a flag-and-value pair for the speaker.
    ''' The value is a Double despite its prefix. If it is copied into one of the Long level fields,
    ''' VB rounds it to the nearest even number at .5, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Dim vboolSetTBLevelValue As Boolean = False
    Dim vlngTbLevelValueToSet As Double = 0
    Dim vboolMicSetTBLevelValue As Boolean = False
    Dim vlngMicTbLevelValueToSet As Double = 0
    Dim vintAppSIPRptPortVoipSelected As Integer = 0
    '*** Audio setting ***

    Dim vintReminderCallBackTimeCount As Integer = 15
    Dim vintReminderCallBackTimeCounter As Integer = 0
    Dim vintReminderCallBackTimeIndex As Integer = 0

    Dim m_gintTimerCountAutoRegister As Integer = 0
    Dim m_gboolAutoRegisterIsTrying As Boolean = False
    Dim m_gboolAutoRegisterIsActive As Boolean = False
    Dim vlngCustomerNoTDE As Long = 0
    Dim mvboolRejectingCallDonotRecord As Boolean = False
    Dim vintCounterRegisterFailOver As Integer = 0

    Dim mvboolTDEEnabled As Boolean = False

    Dim vIntchkRunCaller As Integer = 0
    Dim vstrtxtLastNumberDialed As String = ""
    Dim vstrtxtNumbersToDial As String = ""
    Dim vstrtxtNumbersDialed As String = ""
    Dim vstrtxtPendingNumbers As String = ""
    Dim vintLineNo1ToTransferTo As Integer = 0
    Dim vintLineNo2ToTrnasferFrom As Integer = -1
    Dim vbooltemmut As Boolean = False

    'variables to run steps secuences
    Dim vintCallProgressStep As Integer = 0

    'variables globales del proyecto privacidad
    Dim vboolErrResponse3Activated As Boolean = False
    Dim strTabla(3) As String, strIndiceTabla(3) As String, strCamposTabla(3) As String, strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String, strSizeColumnasTabla(3) As String, strFormatoColumnasTabla(3) As String
    Dim strPositionColumnasTabla(3) As String
    'variables globales
    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False

    Dim ds(3) As DataSet
    Dim dv(3) As DataView
    Dim dtb(3) As DataTable
    Dim varComboIndicesReales(3) As ComboBox
    Dim varComboIndicesFieldType(3) As ComboBox
    Dim varComboIndicesFieldSize(3) As ComboBox

    Dim m_nTotalLine As Integer = 0

    Dim vstrVoIpSipLoginUserId As String = "YOUR_SIP_LOGIN_USER_ID"
    Dim vstrVoIpSipExtHostName As String = ""
    ''' <summary>
    ''' The login user, password and authorized user start as fixed literal text, and the proxy and
    ''' domain servers start with the same host name. The ext host name and the outbound proxy start
    ''' empty. Anything that reads these before they are assigned gets exactly these literals.
    ''' </summary>
    Dim vstrVoIpSipPassword As String = "YOUR_SIP_PASSWORD"
    Dim vstrVoIpSipAuthorizedUserId As String = "YOUR_SIP_AUTHORIZED_USER_ID"
    Dim vstrVoIpSIPProxyServer As String = "sip01.us.overvoip.net"
    Dim vstrVoIpSIPDomainServer As String = "sip01.us.overvoip.net"
    Dim vstrVoIpSipOutBoundProxyServer As String = ""
    ''' <summary>
    ''' In this SIP group only RegisterToSipProxy starts True. Every other flag down to PlayDialTone
    ''' starts False, and that includes vboolVoIpCheckRightSpkListen, whose name lacks Sip.
    ''' </summary>
    Dim vboolVoIpSipRegisterToSipProxy As Boolean = True
    Dim vboolVoIpSipCaptureSoundDevice As Boolean = False
    Dim vstrVoIpSipDisplayName As String = ""
    ''' <summary>
    ''' This value also sets the upper bound of vStrEdFileNameRecordwaveOnOutBoundCallPredictive
    ''' further down. That array is sized once, from this field, when the form is constructed, so 20
    ''' gives 21 Object slots, 0 to 20. Assigning a new value here later does not resize the array.
    ''' Editing this initializer changes both.
    ''' </summary>
    Dim vintVoIpSipTotalLine As Integer = 20
    Dim vboolVoIpSipBtnOnline As Boolean = False
    Dim vboolVoIpSipCheckkStartRecording As Boolean = False
    Dim vboolVoIpSipCheckMuteLineSPK As Boolean = False
    Dim vboolVoIpSipCheckMuteLineMIC As Boolean = False
    Dim vboolVoIpSipCheckAllowListenConf As Boolean = False
    Dim vboolVoIpSipCheckAllowSpeakConf As Boolean = False
    Dim vboolVoIpSipCheckLeftSpkListen As Boolean = False
    Dim vboolVoIpCheckRightSpkListen As Boolean = False
    Dim vboolVoIpSipCheckPlayRingTone As Boolean = False
    Dim vboolVoIpSipCheckPlayDialTone As Boolean = False
    Dim vintTempVarWhoHangupClick As Integer = 0

    ''' <summary>
    ''' The ACD selections start as empty strings. The routing type is an Integer starting at 0, so
    ''' the first routing value and an unset one look the same.
    ''' </summary>
    Dim varDialerAcdGroupSelected As String = ""
    Dim varDialerAcdGroupExtSelected As String = ""
    Dim varDialerAcdSipProxyAccountSelected As String = ""
    Dim vintDialerMenuTupeOfRouting As Integer = 0

    'dim variables for timmers predictive Autodialer
    Dim T1counterTimerPredictive As Integer = 0
    ''' <summary>
    ''' Both predictive timer counters start at 0 and are independent Integers. Neither is derived
    ''' from the other in this class's field setup.
    ''' </summary>
    Dim T2counterTimerPredictive As Integer = 0

    Dim vboolStartClockTalkTime As Boolean = False
    ''' <summary>
    ''' The talk-time clock flag starts False and the ring-to-hangup total starts at 0 seconds, so a
    ''' fresh form shows no clock running and no ring limit accumulated.
    ''' </summary>
    Dim vintTotalRingOutBoundCallToHangupInSeconds As Integer = 0

    Dim varRutaDatos As String = ""
    ''' <summary>
    ''' vdtDurationDialAttempt is a String, not a Date. An empty value cannot be converted with
    ''' CDate, which throws InvalidCastException on empty text.
    ''' </summary>
    Dim vdtDurationDialAttempt As String = ""
    Dim strAutoDialerTransferPhoneNumber As String = ""

    'predictive dialer fields
    Dim vcntTotalTimerAutoRunCampaign As Integer = 0
    ''' <summary>
    ''' The total and the running counter for the campaign auto-run both start at 0, so a comparison
    ''' between them is equal at construction.
    ''' </summary>
    Dim vcntTimerAutoRunCampaignCounter As Integer = 0

    Dim vN1calc As Long = 0 'Number of guarenteed agents
    Dim vN2calc As Long = 0 'Nuber agents based on needs
    ''' <summary>
    ''' Most of the predictive figures from here on are Long. In VB, / between two Longs yields a
    ''' Double, and storing that back in a Long rounds half to even. For example, 7 / 2 = 3.5 is
    ''' stored as 4, and 5 / 2 = 2.5 is stored as 2. Use \ to get truncating integer division, where
    ''' 7 \ 2 = 3.
    ''' </summary>
    Dim vTsetup As Long = 0
    Dim vTmean As Long = 0
    Dim vTsigma As Long = 0
    Dim vOPnum As Long = 0

    Dim vAratio As Long = 0
    Dim vNOPmax As Long = 0

    ''' <summary>
    ''' C1first, C2second and C3Third are Double fields. They are separate storage from
    ''' C1firstconstant, C2secondconstant and C3thirdconstant further down, although all six start
    ''' at 0.
    ''' </summary>
    Dim C1first As Double = 0
    Dim C2second As Double = 0
    Dim C3Third As Double = 0

    Dim vBusys As Long = 0
    Dim vNOPratio As Long = 0
    Dim vINTtotal As Long = 0


    ''' <summary>
    ''' There are four Double pairs here, a single duration and a running sum, named Tbusy, Brecog,
    ''' Stslot and Dsetup. Each sum is its own field, so resetting a duration leaves its sum
    ''' untouched.
    ''' </summary>
    Dim vAuxDurationTbusy As Double = 0 'in seconds
    Dim vAuxTbusySum As Double = 0  'in seconds
    Dim vAuxDurationBrecog As Double = 0    'in seconds
    Dim vAuxBrecogSum As Double = 0 'in seconds
    Dim vAuxDurationStslot As Double = 0    'in seconds
    Dim vAuxStslotSum As Double = 0 'in seconds 
    Dim vAuxDurationDsetup As Double = 0    'in seconds
    Dim vAuxDsetupSum As Double = 0 'in seconds

    ''' <summary>
    ''' These are ordinary fields, not Const, so code can reassign them. The word constant in their
    ''' names is not enforced by the language, and all three start at 0.
    ''' </summary>
    Dim C1firstconstant As Double = 0   'in seconds
    Dim C2secondconstant As Double = 0  'in seconds
    Dim C3thirdconstant As Double = 0   'in seconds

    Dim vNdialCalculatedintimerProcess As Long = 0

    Dim vAuxPromedioTiempoperCallConnected As Double = 0
    Dim vTotalNumberDialedAbandonedNoFreeAgentPred As Long = 0
    Dim vTotalNumberDialedQueueNoFreeAgentPred As Long = 0
    Dim vTotalNumberAttemptToDialPred As Long = 0

    Dim vPlusSigneC1 As Boolean = False
    Dim vSAFETYlevel As Long = 0
    Dim vSession As Long = 0

    ''' <summary>
    ''' vTbusy, vBrecog, vDsetup and vStslot are Long, while the matching vAux duration and sum
    ''' fields above are Double. Moving a value from those into these rounds it half to even, as
    ''' described above.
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


    Dim vNinprogressTotalNumberBeingDialedPred As Long = 0
    Dim vAratioTotalDialedConnectedPred As Long = 0
    Dim vNOPratioNuisanceTotalAbandonedNoFreeAgentPerCallsPred As Long = 0
    ''' <summary>
    ''' This field is a Double, unlike the Long counts and ratios around it. vNOPucl and vNOPlcl
    ''' below are also Double, so fractional limits survive only in these three.
    ''' </summary>
    Dim vNOPmaxTotalNumberAgentNoFreePerCallsPred As Double = 0
    Dim vNOPucl As Double = 0
    Dim vNOPlcl As Double = 0
    Dim vcntTotalPhoneNumberDialedAbandonedFailPredictive As Long = 0
    Dim vCONNratioTotalDialedTransferedPred As Long = 0
    Dim vTmeanCONtimePromedioDuracionPorCallSessionPred As Long = 0
    Dim vTsigmaCONtimeStdDesviationPorCallSessionPred As Long = 0
    Dim vAnswersTotalDialedPred As Long = 0
    Dim vLOratioTotalLinesbyStations As Long = 0


    ''' <summary>
    ''' There are five Long results for the timer process. vNdialCalculatedintimerProcess above is a
    ''' separate field with a different name. VB identifiers ignore letter case, so any new field
    ''' here must differ from the existing ones by more than case.
    ''' </summary>
    Dim vNcalculatedintimerproccess As Long = 0
    Dim vN1calculatedintimerproccess As Long = 0
    Dim vN2calculatedintimerproccess As Long = 0
    Dim vTmeanCalculatedtimerproccess As Long = 0
    Dim vTsigmaCalculatedtimerproccess As Long = 0

    ''' <summary>
    ''' The free-line count and the two setup-time values are Double, so averages held in them keep
    ''' their fractional part.
    ''' </summary>
    Dim vNTotalLineFreeToDialEvetyTime As Double = 0
    Dim vTsetupPromedioTiempoperCallConnectedPred As Double = 0
    Dim vAuxTsetupPromedioTiempoperCallConnectedSum As Double = 0

    Dim vTtalkPromedioTiempoTalkedPerHourAgentPred As Double = 0
    Dim vOPnumTotalAgentOnLinePred As Long = 0
    ''' <summary>
    ''' These predictive tallies are all Long and start at 0. Each outcome has its own counter: free
    ''' agents, disconnected, failed and not found.
    ''' </summary>
    Dim vcntTotalFreeAgentPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedDisconnectedPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedFailedPredictive As Long = 0
    Dim vcntTotalPhoneNumberDialedNodFoundPredictive As Long = 0
    Dim vAuxCONtimePromDurPorCallSessPredCounter As Long = 0


    Dim vExtensn As String = ""

    ''' <summary>
    ''' Both monitoring fields are Strings starting empty, even though their prefix says bool.
    ''' Converting empty text with CBool throws InvalidCastException, whereas the text True or False
    ''' converts.
    ''' </summary>
    Dim vboolTransferOnMonitoring As String = ""
    Dim vboolTransferOnMonitoringListen As String = ""

    Dim vproto As String = ""
    ''' <summary>
    ''' Every transfer, queue and refresh flag in this block starts False, so at construction no
    ''' transfer or queue refresh is marked as in progress.
    ''' </summary>
    Dim vboolTransferingCallToOnQueue As Boolean = False
    Dim vboolDeletingTransferCallToOnQueueFailed As Boolean = False    '** New Version 6 
    Dim vboolShowStatusCallStationRunning As Boolean = False
    Dim vboolTransferingCallToStationRunning As Boolean = False '** New Version 5
    Dim vboolTransferingCallToStationOnStart As Boolean = False
    Dim vboolTransferingCallToQueueOnStart As Boolean = False
    Dim vboolRefreshingCallToQueue As Boolean = False


    Dim gmboolvarPlayMessagesOnRoutingCall As Boolean = False
    Dim gmboolvarEnabledPlayMessagesOnRoutingCall As Boolean = False
    ''' <summary>
    ''' This field is an Integer despite its gmbool prefix. Under VB conversion, 0 becomes False and
    ''' any non-zero value, such as 1 or -1, becomes True.
    ''' </summary>
    Dim gmboolvarEnabledRedirectCallWhenCallerHasOrderToday As Integer = 0
    Dim gmstrvarExtensionToRedirectCallWhenCallerHasOrderToday As String = ""
    Dim gmboolvarEnabledRedirectCallToQueue As Boolean = False
    Dim gmboolEnabledRedirectExtensionToQueue As Boolean = False
    Dim gmboolvarEnabledPlayMessagesOnHold As Boolean = False
    Dim vboolStartLoadSectionDone As Boolean = False

    ''' <summary>
    ''' The offline-queue trio keeps a Long time, an on flag and a String duration start as separate
    ''' fields. The wrap-up and break groups below use the same time/flag/start-text pattern.
    ''' </summary>
    Dim m_vlongAgentOffLineQueueTime As Long = 0  '*** 12-26-2006
    Dim m_vboolAgentOffLineQueueTimeOn As Boolean = False  '*** 12-26-2006
    Dim m_vstrDurationForAgentOffLineQueueTimeStart As String = ""  '*** 12-26-2006

    Dim m_vboolAgentBreakTimeQueueTimeOn As Boolean = False
    Dim m_vboolAgentOffLineWrapupTimeOn As Boolean = False
    Dim m_vlongAgentWrapupTime As Long = 0
    Dim m_vboolAgentWrapupTimeEnabledCampaign As Boolean = False
    Dim m_vboolAgentWrapupTimeEnabledParams As Boolean = False
    ''' <summary>
    ''' Both wrap-up parameters are Strings starting empty. Converting empty text with CLng or CInt
    ''' throws InvalidCastException, so an unset parameter does not read as zero.
    ''' </summary>
    Dim m_vlongAgentWrapupTimeParam As String = ""
    Dim m_vlongAgentWrapupTimeParam2 As String = ""
    Dim m_vstrDurationForWrapupTimeStart As String = ""
    ''' <summary>
    ''' The wrap-up start is kept twice: as a Long time and as the String duration start above. The
    ''' two are written independently, so each must be set where the other is.
    ''' </summary>
    Dim m_vlongTimeForWrapupTimeStart As Long = 0
    Dim m_vboolAgentWrapupTimeOn As Boolean = False
    ''' <summary>
    ''' There are two distinct wrap-up flags, one for on and one for already started. Both start
    ''' False, so a new form reports wrap-up neither running nor begun.
    ''' </summary>
    Dim m_vboolAgentWrapupTimeAllreadyStarted As Boolean = False


    ''' <summary>
    ''' The enabled switches are Integers and the login ID and PIN are Strings. A 0 switch and an
    ''' empty string are the starting state for both.
    ''' </summary>
    Dim vintAgentEnabledQueueLoginAgenIDKey As Integer = 0
    Dim vintAgentEnabledQueueLoginAgenPinNo As Integer = 0
    Dim vstrAgentQueueLoginAgenIDKey As String = ""
    Dim vstrAgentQueueLoginAgenPinNo As String = ""


    ' *********  Tooltip para break ******
    Dim m_vdblDialerUserTotalWorkTime As Double = 0  '** Total duration work time
    Dim m_vdblDialerUserTotalBreakTimePayable As Double = 0 '** Tottal duration paybable break time
    Dim m_vdblDialerUserTotalWorkTimePayable As Double = 0  '** tottal work time for payroll
    Dim m_vlngDialerUserBrakTimeIniCount As Long = 0    '** times started break time
    ''' <summary>
    ''' Both m_vdte fields are Boolean despite the date prefix, and both start False.
    ''' </summary>
    Dim m_vdteDialerUserRunBrakTimeEnabled As Boolean = False
    Dim m_vdteDialerUserRunBrakTimePayable As Boolean = False
    '*** con logoff a la medianoch solo 5 breaks ao 1-9-2013
    Dim m_vintTimeTotalForLogoffTimerToStart As Integer = 0
    '*** con logoff a la medianoch solo 5 breaks ao 
    Dim m_vboolDialerUserBrakTimeAlreadyRunning As Boolean = False
    ''' <summary>
    ''' The break-time running and started flags are separate fields, as with wrap-up. Selection
    ''' state is kept apart in the payable flag, the selected flag and the Integer index, which
    ''' starts at 0.
    ''' </summary>
    Dim m_vboolDialerUserBrakTimeAlreadyStarted As Boolean = False
    Dim m_vdteDialerUserBrakTimePayableSelected As Boolean = False
    Dim m_vboolBreakTimeSelected As Boolean = False
    Dim m_vdteDialerUserBrakTimeIdxSelected As Integer = 0
    ''' <summary>
    ''' The initializing and uninitializing flags for break time both start False, so neither
    ''' transition is marked as under way at construction.
    ''' </summary>
    Dim m_vboolInitilizingForBreakTime As Boolean = False
    Dim m_vboolUnInitilizingForBreakTime As Boolean = False
    Dim vintIdx As Integer = 0
    ''' <summary>
    ''' The break start is kept as a Long time and as String duration text, mirroring the wrap-up
    ''' and offline-queue pairs above.
    ''' </summary>
    Dim m_vlongTimeForBreakTimeStart As Long = 0
    Dim m_vstrDurationForBreakStart As String = ""
    ' *********  Tooltip para break ******

    'Para poder medir el volumen
    ' changing sound level  
    Dim vdblSlideSpkMaxValue As Long = 0    '*** "ValorSpkApp" was the previus name of this var   
    ''' <summary>
    ''' This is a Long despite the dbl prefix, so it holds whole numbers only. The speaker field on
    ''' the line above is a Long as well.
    ''' </summary>
    Dim vdblSlideMicMaxValue As Long = 0    '*** "ValorMicApp" was the previus name of this var 
    ' changing sound level  

    Dim vstrExtStatus As String = ""
    Dim vboolExtBusy As Boolean = False
    Dim vstrAgentStatus As String = ""
    ''' <summary>
    ''' The idle, talking and waiting flags start False and the status texts start empty, so a new
    ''' form reports neither busy nor idle.
    ''' </summary>
    Dim vboolIdle As Boolean = False
    Dim vboolTalking As Boolean = False '****28-6-12
    Dim vboolWaitingForUpdateFlag As Boolean = False
    'varible of filters
    Friend sqlString As String = ""
    Dim vstrFontSizeSelected As String = ""


    Dim vstrdataDialPlanSQLString As String = ""
    Dim vintLastFilterActivities As Integer = 0
    Dim vstrActivityTypeApplyed As String = ""
    '*** turn off call during hour not in service 11-21-2006
    Dim vintCheckIfNeedHangup As Long = 0
    '1-4-08
    '*** checking if need hangup
    Dim vboolCheckIfNeedHangupEnabled As Boolean = False        '1-4-08
    ''' <summary>
    ''' The hangup check is a Long counter with a separate enable flag. The wave-file error flag
    ''' starts False, so no error is reported until code sets it.
    ''' </summary>
    Dim vboolCantOpenWaveFileError As Boolean = False           '1-4-08

    '* Globals variables for the extensions that can be called on ring 
    Dim vstrVirtualIp As String = ""
    ''' <summary>
    ''' RingCount2 is a separate field from RingCount further down, and each starts at 0.
    ''' </summary>
    Dim RingCount2 As Integer = 0
    Dim vstrKyDrctRtngPth As String = ""
    Dim strText As String = ""
    '* Globals variables for the extensions that can be called on ring

    '* Global variables for sales
    Dim vInboundPhone As String = ""
    Dim vInboundName As String = ""

    '*** Variables predeictive dioaler *** 14-02-2012
    Dim vstrPhoneNumberToBeDialNowReadyPredictive As String = ""
    Dim vstrPhoneNumberDialingNowPredictive As String = ""
    Dim vstrVoiceMailPathDialingNowPredictive As String = ""
    Dim vstrNameClientDialingNowPredictive As String = ""
    Dim vstrGroupClientDialingNowPredictive As String = ""
    Dim vstrStatusClientDialingNowPredictive As String = ""
    '*** Variables predeictive dioaler
    Dim vstrVoiceMailToBeDialNow As String = ""
    Dim vstrVoiceMailPathToBeDialNow As String = ""
    ''' <summary>
    ''' The routing index starts at 0, which is also the first index, so an unset value and a found
    ''' first entry look alike.
    ''' </summary>
    Dim M_vintIdxRtngFound As Integer = 0
    '*** dtmf routing requesting account key and nip password
    Dim m_vstrRoutingKeyPad As String = ""
    '*** dtmf routing requesting account key and nip password
    Dim m_vstrSkillSetFound As String = ""
    '*** Global variables predictive 
    Dim vintEnabledDefaultAcdSkillSet As Integer = 0
    Dim vstrDefaultAcdSkillSetCallRouting As String = ""
    Dim vstrDefaultAcdSkillSetCallRoutingExt As String = ""

    ''' <summary>
    ''' The action is an Integer starting at 0, paired with an empty extension. The popup flag
    ''' starts False.
    ''' </summary>
    Dim vintActionOnDisallowAgentsManageMultipleCalls As Integer = 0
    Dim vstrExtensionOnDisallowAgentsManageMultipleCalls As String = ""
    Dim vboolShowIncCallsPopupWhenAgentBusy As Boolean = False

    Dim vstrKeyOpt As String = ""
    Dim vMenuGrp As String = ""
    Dim sqlWhere As String = ""
    Dim vstrOrderId As String = ""
    Dim vstrStatusOrder As String = ""
    Dim vstrOrderIdClient As String = ""
    Dim vstrActiveMenuOpt As String = ""
    ''' <summary>
    ''' Each (100, 100) declaration allocates a 101 by 101 String array, 10,201 slots, when the form
    ''' is constructed. The five arrays together hold 51,005 slots, all Nothing until filled. Both
    ''' dimensions run from 0 to 100, and index 101 throws IndexOutOfRangeException.
    ''' </summary>
    Dim varArrayShipping(100, 100) As String
    Dim varArrayDetails(100, 100) As String
    Dim varArrayShippingState(100, 100) As String
    Dim varArrayShippingEspecial(100, 100) As String
    Dim varArrayChargeCod(100, 100) As String
    ''' <summary>
    ''' The payment type and all the charge type and operation codes are Integers starting at 0.
    ''' That gives COD, credit and eCheck the same starting code.
    ''' </summary>
    Dim vPeymentType As Integer = 0
    Dim vintTypeAmountChargebyCod As Integer = 0
    Dim vintTypeOperationChargebyCod As Integer = 0
    Dim vintTypeAmountChargebyCrdt As Integer = 0
    Dim vintTypeOperationChargebyCrdt As Integer = 0
    Dim vintAmountChargedTp As Integer = 0
    Dim vintTypeAmountChargebyeChk As Integer = 0
    Dim vintTypeOperationChargebyeChk As Integer = 0

    '================================================================
    'Variables para página de ingreso de telefonos
    Dim varTipoActualizacion As Integer = 0
    Dim varCaracterDigitado As Integer = 0


    Dim strDialPlanPrefixToDial As String = ""
    Dim vstrDialPlanTrunkToDial As String = ""


    ''' <summary>
    ''' Two String fields are declared on one line, and both start empty.
    ''' </summary>
    Dim sqlSelectII As String = "", vsqlStringII As String = ""
    Dim vExtensionLongth As Integer = 0

    Dim vstrDispositionDefaultNoAnswer As String = ""

    '' ********* Configuracion de archivos de grabación para outbound
    '' configurables por el directorio virtual
    '''''*** Nombre de los archivos de audios a reproducir en automatico in the  'RunCallOneNumberPredictiveDialer' subroutine
    Dim vStrEdFileNameRecordwaveOnOutBoundCallPredictive(vintVoIpSipTotalLine) As Object
    Dim vStrVoiceMailDialAllAttempt As String = ""
    Dim vStrVoiceMessagesRingStart As String = ""  '' 11-14-2004
    Dim vStrVoiceMessagesOnHold As String = ""  '' 11-14-2004

    ''''' ************   Variables de opciones de forma para campañas

    Dim vintcampngDefaultDateFilterDetails As Integer = 0

    ''*** Totalized field 
    Dim vintcampngTypeDetailTotalizedColumn1 As Integer = 0
    ''' <summary>
    ''' The totalized columns come in aligned triples of type, field name and caption for columns 1
    ''' to 3. Keeping a column's three values together relies on using the same column number in
    ''' each set.
    ''' </summary>
    Dim vintcampngTypeDetailTotalizedColumn2 As Integer = 0
    Dim vintcampngTypeDetailTotalizedColumn3 As Integer = 0
    Dim vstrcampngFieldNameDetailTotalizedColumn1 As String = ""
    Dim vstrcampngFieldNameDetailTotalizedColumn2 As String = ""
    Dim vstrcampngFieldNameDetailTotalizedColumn3 As String = ""
    Dim vstrcampngCaptionDetailTotalizedColumn1 As String = ""
    Dim vstrcampngCaptionDetailTotalizedColumn2 As String = ""
    Dim vstrcampngCaptionDetailTotalizedColumn3 As String = ""

    ''' <summary>
    ''' Each totalized column has its own date filter text, numbered 1 to 3 to match the sets above.
    ''' </summary>
    Dim vstrcampngDateFilterDetailColumnTot1 As String = ""
    Dim vstrcampngDateFilterDetailColumnTot2 As String = ""
    Dim vstrcampngDateFilterDetailColumnTot3 As String = ""

    '**** Estas son las 3 variables que se utilizaran para las relaciones ocn dep Filter  y totalized fields are also here
    Dim vintcampngDetailTableSelectedLinking As Integer = 0
    ''' <summary>
    ''' The linking field is held in three separate forms, plain, Ds and Real, each starting empty.
    ''' They are not derived from one another here.
    ''' </summary>
    Dim vstrcampngDetailsFieldSelectedLinkingWith As String = ""
    Dim vstrcampngDetailsFieldSelectedLinkingWithDs As String = ""
    Dim vstrcampngDetailsFieldSelectedLinkingWithReal As String = ""

    ''*** Campaign customer filter
    Dim vstrcampngGroupCustomerListFilterCampaign1 As String = ""

    Dim vstrcampngStatusCustomerListFilterCampaign1 As String = ""

    ''' <summary>
    ''' The three customer list filters share the numbering 1 to 3 and are separate from the group
    ''' and status filters above.
    ''' </summary>
    Dim vstrcampngCustomerListFilterCampaign1 As String = ""
    Dim vstrcampngCustomerListFilterCampaign2 As String = ""
    Dim vstrcampngCustomerListFilterCampaign3 As String = ""

    Dim varClienteProceso As String = ""        '* Revem en el formato de sales
    Dim vFieldCompareClient As String = ""
    Dim vLabelDisplayControl As String = ""


    Dim vTableBindingControl As String = ""
    Dim vFieldBindingControl As String = ""

    Dim vTableBindingControlCompare1 As String = ""
    Dim vTableBindingControlCompare2 As String = ""
    Dim vTableBindingControlCompare3 As String = ""
    Dim vFieldCompareClientCtrl1 As String = ""
    Dim vFieldCompareClientCtrl2 As String = ""
    Dim vFieldCompareClientCtrl3 As String = ""

    Dim vvarClientEmailCallingNow As String = ""
    Dim vvarClientFaxCallingNow As String = ""
    Dim vvarClientContactCallingNow As String = ""
    Dim vvarClientVoiceMailCallingNow As String = ""

    ''' <summary>
    ''' The binding relation types are Integers despite their vbool prefix. 0 converts to False and
    ''' any other value to True, while vboolProfileCampaign below is a String.
    ''' </summary>
    Dim vboolBindingFieldsRelationsType As Integer = 0
    Dim vboolProfileCampaign As String = "" '*** 3-16-08
    Dim vstrRealFieldEval As String = ""        '*** 2-6-11 For Caller Identifier
    Dim vboolBindingFieldsRelationsTypeCtrl1 As Integer = 0
    Dim vboolBindingFieldsRelationsTypeCtrl2 As Integer = 0
    Dim vboolBindingFieldsRelationsTypeCtrl3 As Integer = 0

    'Campaing Class
    Dim vstrDigitPlayMessages As String = ""
    ''' <summary>
    ''' The digit keys for next, repeat and delete start empty, like the play digit above, so no key
    ''' is mapped until they are set.
    ''' </summary>
    Dim vstrDigitNextMessages As String = ""
    Dim vstrDigitRepeatMessages As String = ""
    Dim vstrDigitDeleteMessages As String = ""


    Dim vstrMessagesPickupString As String = ""

    'detail associated 

    Dim vTableBindingControlCompareDetails1 As String = ""
    Dim vTableBindingControlDetails As String = ""

    Dim vFieldCompareDetails As String = ""
    Dim vLabelDisplayControlDetails As String = ""
    Dim vFieldBindingControlDetails As String = ""


    Dim gridfilaFacturaTiming As Integer = 0
    Dim vstrLastFilterListToSQL As String = ""

    Dim intLoop As Integer = 0
    Dim vLastnoDialed As Integer = 0
    Dim vlistcntToDial As Integer = 0


    '*** Globals variables for multiple list choise 
    Dim vintNextQuestionFromAnswers(6) As Integer
    ''' <summary>
    ''' vintNextQuestionFromAnswers above has seven Integer slots, 0 to 6, all starting at 0. The
    ''' previous-question count and the no-answer index also start at 0.
    ''' </summary>
    Dim vintListPreviousQuestionCount As Integer = 0
    Dim vIntNextForNoAnswerRequired As Integer = 0

    '*** New Recruitment Code 10-11-2005  
    Dim vintSurveyCampaignTypeRunning As Integer = 0
    '*** Globals variables for multiple list choise 09-23-04 to survey
    Dim vintListPreviousQuestionCountSurvey As Integer = 0
    ''' <summary>
    ''' The survey copies of the question counters are distinct fields from the non-survey ones
    ''' above, so advancing one set leaves the other at its own value.
    ''' </summary>
    Dim vIntNextForNoAnswerRequiredSurvey As Integer = 0

    Dim vIntQuestionAnswerTypeSingleOrManySurvey As Integer = 0
    Dim vxLiveWhile As Boolean = False

    Dim vboolEnabledDialTo As Boolean = False
    ''' <summary>
    ''' The four paging values are Long and start at 0.
    ''' </summary>
    Dim vintPaginListQty As Long = 0    ' only for SP
    Dim vintPaginListPos As Long = 0    ' only for SP
    Dim vintPaginListQtyReload As Long = 0    ' only for SP
    Dim vlngPaginListPosAuto As Long = 0    ' only for SP

    Dim vstrtxtCallingZipCode As String = ""
    Dim vboolDialerRunningStatusOffLine As Boolean = False

    Dim vboolUpdateStatusCallStationRunning As Boolean = False
    Dim vcntPredictiveDialerCampaignNotifyerCounter As Integer = 0
    Dim vboolPredictiveDialerCampaignNotifyerCounterStart As Boolean = False
    ''' <summary>
    ''' The connected-call count and total duration are separate Longs. An average over them divides
    ''' by the count, which is 0 at construction.
    ''' </summary>
    Dim vcntPredictiveDialerTotalCallConnected As Long = 0
    Dim vcntPredictiveDialerTotalDurationCallConnected As Long = 0
    Dim vboolPDDialerDialingManual As Boolean = False
    Dim vboolPDDialerRunningAnswerMachineLocal As Boolean = False
    '*** 14-02-2012 start *** 
    Dim vboolDialerDialingOutboundCallConecting As Boolean = False
    Dim vboolDialerDialingOutboundCallConectingQueue As Boolean = False
    ''' <summary>
    ''' The inbound connected total and the idle-times total start at 0. They are not tied to the
    ''' outbound counters above.
    ''' </summary>
    Dim m_vcntMonDialerTotalCallConnectedInbound As Long = 0
    Dim m_vcntMonDialerTotalTimesIdle As Long = 0
    '*** 14-02-2012 end *** 
    Dim vcntMonDialerTotalDurationCallConnected As Long = 0
    ''' <summary>
    ''' The answer, idle and login duration totals are Longs starting at 0, paired with the login
    ''' count below.
    ''' </summary>
    Dim m_cntMonTotalAnswerDurationTakeCallConnected As Long = 0
    Dim m_vcntMonTotalTimesDurationIdle As Long = 0
    Dim m_vcntMonTotalTimesDurationLogin As Long = 0

    Dim m_vcntMonDialerTotalLogin As Long = 0

    Dim vboolDialerSetBackGround As Boolean = False
    Dim vStatus As String = ""
    ''' <summary>
    ''' vColor is a Long starting at 0, and vStatus is empty text.
    ''' </summary>
    Dim vColor As Long = 0

    Dim vboolRunningDialPad As Boolean = False
    ''' <summary>
    ''' There are two sets of three ring counters: plain, start and ringing, with a Queue copy of
    ''' each. All six start at 0 and are independent.
    ''' </summary>
    Dim vintRingCountOutBoundCall As Integer = 0
    Dim vintRingCountOutBoundCallStart As Integer = 0
    Dim vintRingCountOutBoundCallRinging As Integer = 0
    Dim vintRingCountOutBoundCallQueue As Integer = 0
    Dim vintRingCountOutBoundCallStartQueue As Integer = 0
    Dim vintRingCountOutBoundCallRingingQueue As Integer = 0


    Dim strStringName As String = ""
    ''' <summary>
    ''' intPosName is a Long despite its int prefix. The string fields that follow all start empty.
    ''' </summary>
    Dim intPosName As Long = 0
    Dim strClass As String = ""
    Dim strClassII As String = ""
    Dim strClassSelected As String = ""
    Dim strNombreArchivo As String = ""
    Dim strTitulo As String = ""
    Dim strTituloPath As String = ""
    Dim strTituloViewer As String = ""
    Dim strTituloViewerII As String = ""
    Dim strTituloViewerSelected As String = ""
    Dim strComando As String = ""

    ''***** Variables de tools dentro de forms Parametros del Vao.
    Dim vIntchkCheckGSM610 As Integer = 0
    ''' <summary>
    ''' The codec and audio option values are Integers rather than Booleans, starting at 0. The two
    ''' check fields after them are Booleans starting False.
    ''' </summary>
    Dim vIntchkCheckiLBC As Integer = 0
    Dim vIntchkCheckG711A As Integer = 0
    Dim vIntchkCheckG711U As Integer = 0
    Dim vIntchkCheckEchoCancel As Integer = 0
    Dim vIntchkCheckAGC As Integer = 0
    Dim vIntchkCheckMicBoost As Integer = 0
    Dim vIntchkCheckDisturb As Integer = 0
    Dim vboolCheckStartConference As Boolean = False
    Dim vboolCheckStartRecording As Boolean = False


    ''' <summary>
    ''' This field is an Integer despite its bool prefix, while the transfer, conference, stop and
    ''' forward flags below are real Booleans starting False.
    ''' </summary>
    Dim vboolTransferConferenceCallActivate As Integer = 0
    Dim vboolTransferCallDone As Boolean = False
    Dim vboolCallConferenceDone As Boolean = False
    Dim vboolStopDialerButtonPressed As Boolean = False
    Dim vboolStopDialerLoading As Boolean = False
    Dim vboolActivateCallForwardDone As Boolean = False

    ''**** Prueba para mantener el control sobre el cursor
    Dim vIntPosFieldDialer As Integer = 0

    ''****** Variables usadas en el dialer en el Listview
    Dim vIntPositionPhoneClientList As Integer = 0
    ''' <summary>
    ''' All client list position fields start at 0. Before they are set, every one names the same
    ''' index and cannot be told apart from a real position 0.
    ''' </summary>
    Dim vIntPositionTimeIniClientList As Integer = 0
    Dim vIntPositionTimeFinClientList As Integer = 0
    Dim vIntPositionStatusClientList As Integer = 0
    Dim vIntPositionNameClientList As Integer = 0
    Dim vIntPositionStateClientList As Integer = 0
    Dim vIntPositionZipCodeClientList As Integer = 0
    Dim vIntPositionAddressClientList As Integer = 0
    Dim vIntPositionCityClientList As Integer = 0

    Dim vIntPositionNextDateToCallClientList As Integer = 0
    Dim vIntPositionLastDateToCallClientList As Integer = 0
    Dim vIntPositionLastDateOrderClientList As Integer = 0
    Dim vIntPositionLastItemOrderClientList As Integer = 0
    Dim vIntPositionLastRxOrderClientList As Integer = 0
    Dim vIntPositionLastStoreOrderClientList As Integer = 0
    Dim vIntPositionLastTrackIdOrderClientList As Integer = 0


    Dim vIntPositionGroupClientList As Integer = 0

    Dim vIntPositionAmount030ClientList As Integer = 0
    Dim vIntPositionAmount3160ClientList As Integer = 0
    Dim vIntPositionAmount6190ClientList As Integer = 0
    Dim vIntPositionAmount91120ClientList As Integer = 0
    Dim vIntPositionAmountm120ClientList As Integer = 0
    Dim vIntPositionAmountTotalClientList As Integer = 0

    Dim vIntPositionEmailClientList As Integer = 0
    Dim vIntPositionFaxClientList As Integer = 0
    Dim vIntPositionContactClientList As Integer = 0
    Dim vIntPositionVoiceMailClientList As Integer = 0

    Dim vIntPositionPrefferedContactTimeClientList As Integer = 0
    Dim vIntPositionContactTimeInitClientList As Integer = 0
    Dim vIntPositionContactTimeEndClientList As Integer = 0

    ''' <summary>
    ''' The contact-me-at fields come in three numbered pairs of enabled position and phone
    ''' position. Slots 1 to 3 line up with the three selected preferred-phone texts below.
    ''' </summary>
    Dim vIntPositionEnabledContactMeAtClientList1 As Integer = 0
    Dim vIntPositionEnabledContactMeAtClientList2 As Integer = 0
    Dim vIntPositionEnabledContactMeAtClientList3 As Integer = 0
    Dim vIntPositionPhoneContactMeAtClientList1 As Integer = 0
    Dim vIntPositionPhoneContactMeAtClientList2 As Integer = 0
    Dim vIntPositionPhoneContactMeAtClientList3 As Integer = 0

    Dim vIntPositionPreferedPhoneRsdtlphClientList As Integer = 0
    Dim vIntPositionPreferedPhoneOffcePhClientList As Integer = 0
    Dim vIntPositionPreferedPhoneCelphClientList As Integer = 0
    Dim vIntPositionPreferedPhoneBperPhClientList As Integer = 0
    Dim vstrPreferedPhoneRsdtlphClientList As String = ""
    Dim vstrPreferedPhoneOffcePhClientList As String = ""
    Dim vstrPreferedPhoneCelphClientList As String = ""
    Dim vstrPreferedPhoneBperPhClientList As String = ""
    Dim vstrPreferedPhoneSelected1ClientList As String = ""
    Dim vstrPreferedPhoneSelected2ClientList As String = ""
    Dim vstrPreferedPhoneSelected3ClientList As String = ""
    Dim vstrPreferedPhoneSelectedClientList As String = ""
    Dim vboolPhoneNumberAllreadyDialedToday As Boolean = False
    '*** Dialer optimisation 11-27-05
    Dim vboolEnabledPreferedPhoneSelected1ClientList As Boolean = False
    Dim vboolEnabledPreferedPhoneSelected2ClientList As Boolean = False
    Dim vboolEnabledPreferedPhoneSelected3ClientList As Boolean = False
    Dim vboolFailedPreferedPhoneSelected1ClientList As Boolean = False
    Dim vboolFailedPreferedPhoneSelected2ClientList As Boolean = False
    Dim vboolFailedPreferedPhoneSelected3ClientList As Boolean = False
    'The general variable that stores all the important elements in this  
    Dim vstrDisplayFieldsClient As String = ""
    ''' <summary>
    ''' The real field names, lengths and positions sit alongside the display fields above. All four
    ''' are Strings starting empty.
    ''' </summary>
    Dim vstrRealFieldsClient As String = ""
    Dim vstrLenghtFieldsClient As String = ""
    Dim vstrPositionFieldsClient As String = ""
    '*** Predictive dialer optimization 11-21-2005
    'the item set up and mark started as 0 and 1 repectively
    Dim vstrPhoneNumberToBeDialNow As String = ""
    '*** Dialer optimisation 11-27-05

    Dim vstrStatusClientPhoneToBeDialNow As String = ""
    ''' <summary>
    ''' The start and end times for the number to dial are Strings, as are the time-zone versions.
    ''' Empty text cannot be converted with CDate.
    ''' </summary>
    Dim vstrStartTimeClientPhoneToBeDialNow As String = ""
    Dim vstrEndTimeClientPhoneToBeDialNow As String = ""

    Dim vstrStartTimeZoneClientPhoneToBeDialNow As String = ""
    Dim vstrEndTimeZoneClientPhoneToBeDialNow As String = ""
    Dim vstrEnabledPhoneNumberPrefferedToBeDialNow As String = ""
    Dim vstrPhoneTypePrefferedToBeDialNow As String = ""
    Dim vstrPhoneNumberPrefferedToBeDialNow As String = ""
    ''' <summary>
    ''' The campaign-settings flags start False. The initializing flag also starts False, so
    ''' validation is not suppressed at construction.
    ''' </summary>
    Dim vBoolUseStationClientFieldsFromCampaingSettings As Boolean = False
    Dim vBoolUseAgentResultFieldsFromCampaingSettings As Boolean = False
    Dim vBoolcmbCampaingInitializingNoValidate As Boolean = False '*** 10-3-2006

    'variables de forms llamado por frmvoiceControl
    Dim vBoolEnabledLiveMonitoring As Boolean = False
    ''' <summary>
    ''' The already-monitored flag and the enable flag above are separate and both start False.
    ''' </summary>
    Dim vBoolCallAllreadyLiveMonitored As Boolean = False


    ' == = = == = = == = = == = = == = = == = = 
    ' == = = == = VARIABLES DE IMA ADPCM = == = 
    Dim m_gbooladpcmEncoder As Boolean = False
    Dim m_gbooladpcmSpeaker As Boolean = False
    Dim m_gblnIsFIleOpen As Boolean = False
    'Costumer Service Screen
    Dim LineNo As Long = 0
    ''' <summary>
    ''' LineNo, LineNoQ and vLineNo are Long, while DeviceID, RingCount and SelectedItemIndex are
    ''' Integer. All start at 0.
    ''' </summary>
    Dim LineNoQ As Long = 0
    Dim vLineNo As Long = 0
    Dim DeviceID As Integer = 0
    Dim RingCount As Integer = 0
    Dim vCallerName As String = ""
    Dim Retval As Long = 0
    Dim SelectedItemIndex As Integer = 0


    'se utiliza para la linea de salida
    Dim vintLineInUseOutBound As Integer = 0

    '***** Click to call:  
    Dim vboolUseGeneralVoIpSipLoginParameters As Boolean = False
    ''' <summary>
    ''' The click-to-call switches start False, and the default station line starts at 0 with its
    ''' activation flag off.
    ''' </summary>
    Dim vboolUseGeneralVoIpSipDisplayName As Boolean = False
    Dim vIntVoIpSipSelectedLine As Integer = 0
    Dim vboolActiveForwardOnExtension As Boolean = False
    Dim vstrForwardToExtension As String = ""
    Dim vstrForwardOnBusyExtension As String = ""
    Dim vboolUseGeneralSipProxyServer As Boolean = False
    Dim vIntVoIpSipStationLineDefault As Integer = 0
    Dim vboolActivateVoIpSipStationLineDefault As Boolean = False

    ''' <summary>
    ''' The Queue SIP settings are separate from the primary SIP fields near the top. Their register
    ''' flag starts False where the primary one starts True, and the queue line total starts at 0
    ''' rather than 20.
    ''' </summary>
    Dim vstrVoIpSipLoginUserIdQueue As String = ""
    Dim vstrVoIpSipAuthorizedUserIdQueue As String = ""
    Dim vstrVoIpSipExtHostNameQueue As String = ""
    Dim vstrVoIpSipPasswordQueue As String = ""
    Dim vstrVoIpSIPProxyServerQueue As String = ""
    Dim vstrVoIpSipOutBoundProxyServerQueue As String = ""
    Dim vboolVoIpSipRegisterToSipProxyQueue As Boolean = False
    Dim vstrVoIpSipDisplayNameQueue As String = ""
    Dim vintVoIpSipTotalLineQueue As Integer = 0

    '************ Monitoring new feature Version 6.1 16-09-2010 *******************
    'variables usadas para monitoreo 
    Dim vBoolMixerOpened As Boolean = False
    ''' <summary>
    ''' The mixer, close/open line and mute line flags all start False.
    ''' </summary>
    Dim vboolWay2CallCloseOpenLine As Boolean = False
    Dim vboolWay2CallMuteLine As Boolean = False

    Dim ptFound As Boolean = False
    ''' <summary>
    ''' ptFound starts False and idxElement starts at 0, so a search result and a first-element
    ''' index look alike until set.
    ''' </summary>
    Dim idxElement As Integer = 0

    Dim CleanUp As Long = 0

    'typebuton = 0 = start campaign callfromdialer
    Dim m_TapiInit As Boolean = False
    ''' <summary>
    ''' The collection is created with the form, so it exists from construction and does not need a
    ''' New before items are added. VB Collection positions start at 1.
    ''' </summary>
    Dim g_cMsgs As New Collection
    Dim g_lMsgPlaying As Long = 0
    ''' <summary>
    ''' hWndApp is a Long starting at 0, and g_lMsgPlaying above also starts at 0.
    ''' </summary>
    Dim hWndApp As Long = 0

    Dim AnswerType As Integer = 0
    Dim State As Integer = 0        'IN-call state
    Dim giCalls As Integer = 0      '=1 number of lines
    Dim gsPath As String = ""
    Dim gsWavPath As String = ""

    Dim vIntCallMonitorSilenceDuration As Integer = 0   '*** Call Detail variable to read
    Dim vBoolCallMonitorSilenceActive As Boolean = False      '*** Call Detail variable to read

#Region "       ***********     Enables Buttons on Tab  Speaker Selected ********************************"
    '*************************************************************************************************************************
    '*** TABBED DIALER  ------ DIALER REGION VARIABLE ------
    '************************************************************************************************************************
    Dim vstrTextStatus As String = ""
    ''' <summary>
    ''' The delete-all, hook-flash, remote-answer flags and the grid column counts start False or 0.
    ''' </summary>
    Dim vBoolDeleteAllMessage As Boolean = False
    Dim vThrewayTransferCallTypeTechSettedOnHookFlash As Boolean = False
    Dim vboolRemoteAnswerOnIncomingCall As Boolean = False
    Dim vintCntGridColumnsForPharmacyCampaing As Integer = 0
    Dim vintCntGridColumnsForOtherCampaing As Integer = 0 'Not used

    ''' <summary>
    ''' The playback, record, delete and now-playing file names for messages start empty. A Queue
    ''' copy of each set appears below.
    ''' </summary>
    Dim vStrEdPlayBackWaveFileName As String = ""
    Dim vStrEdPathFileRecordwaveOnAnswerMessages As String = ""
    Dim vStrEdPathFileDeleteRecordwaveOnAnswerMessages As String = ""
    Dim vStrNowPlayingRecordedMessages As String = ""
    Dim vStrNowPlayingRecordedMessagesFileName As String = ""

    ''' <summary>
    ''' The hold, device, mute, transfer and offering flags start False, and the two caller ID
    ''' numbers start empty. Each has a Queue counterpart.
    ''' </summary>
    Dim vboolCurrCallonHoldFromRemote As Boolean = False
    Dim vboolOptionPhoneDeviceEnabled As Boolean = False
    Dim vboolOptionPhoneDeviceMuteOnOff As Boolean = False
    Dim vboolCurrallonTransfertoFromRemote As Boolean = False
    Dim vBoolCbAnswerOnOffering As Boolean = False
    Dim vBoolCBAcceptOnOffering As Boolean = False
    Dim vBoolOnTransferingCall As Boolean = False
    Dim vStrPathToRecordCall As String = ""
    Dim phonenumberOnCallerId As String = ""
    Dim phonenumberOnCallerIdQueue As String = ""

    Dim PhoneNumberOnCllerIdMissed As String = ""
    Dim PhoneNameOnCllerIdMissed As String = ""

    ''' <summary>
    ''' These are the Queue copies of the message file names above. They are separate fields, so
    ''' setting one side does not change the other.
    ''' </summary>
    Dim vStrEdPlayBackWaveFileNameQueue As String = ""
    Dim vStrEdPathFileRecordwaveOnAnswerMessagesQueue As String = ""
    Dim vStrEdPathFileDeleteRecordwaveOnAnswerMessagesQueue As String = ""
    Dim vStrNowPlayingRecordedMessagesQueue As String = ""
    Dim vStrNowPlayingRecordedMessagesFileNameQueue As String = ""

    ''' <summary>
    ''' These are the Queue copies of the call-state flags and the record path, all independent of
    ''' the non-queue ones.
    ''' </summary>
    Dim vboolCurrCallonHoldFromRemoteQueue As Boolean = False
    Dim vboolOptionPhoneDeviceEnabledQueue As Boolean = False
    Dim vboolOptionPhoneDeviceMuteOnOffQueue As Boolean = False
    Dim vboolCurrallonTransfertoFromRemoteQueue As Boolean = False
    Dim vBoolCbAnswerOnOfferingQueue As Boolean = False
    Dim vBoolCBAcceptOnOfferingQueue As Boolean = False
    Dim vBoolOnTransferingCallQueue As Boolean = False
    Dim vStrPathToRecordCallQueue As String = ""

    Dim vboolOnSignalsDetect As Boolean = False
    ''' <summary>
    ''' The signal-detection flags start False, the accuracy text starts empty and the detection
    ''' option starts at 0.
    ''' </summary>
    Dim vboolCbAutoStartOnConn As Boolean = False
    Dim vstrTxtAccuracy As String = ""
    Dim vIntOptSignalsDetectSoftwareHardware As Integer = 0

    '******** Predictive Autodialer timer to hangup VoIpSip a call with a voicemail *************
    Dim vstrPathOnDialPhone As String = ""
    Dim vboolPhoneBeingDialedNow As Boolean = False

    ''' <summary>
    ''' The default speaker and microphone volumes are Longs starting at 0, and the default line
    ''' name is empty.
    ''' </summary>
    Dim vBoolcmdSetLasNumber As Boolean = False
    Dim vstrLineNameSetAsDefault As String = ""
    Dim vlongVolumenSpeakerDefaul As Long = 0
    Dim vlongVolumenMicrophoneDefault As Long = 0

    '************ Monitoring new feature Version 6.1 16-09-2010 *******************
    Dim vstrMsgFileName As String = ""
    '************ Monitoring new feature Version 6.1 16-09-2010 *******************

    Dim ifila As Integer = 0
    '*** initialize

    '********Report Dialer Stats***************
    Dim CancelFlag As Boolean = False
    '********Report Dialer Stats***************

    Dim varStatusPhoneLine As String = ""
    Dim varCallCallBackDirect As Boolean = False

    Dim vboolErrorOnOfferingbyloadformAnswering As Boolean = False
    ''****** variables to excecute dialer from ending calls
    Dim vDialerRunninbgExternalAplication As Boolean = False
    ''' <summary>
    ''' The talking flags, one plain and one Queue, are separate. The agent screen flag starts False
    ''' with an empty title and option.
    ''' </summary>
    Dim varCallConnectedTalking As Boolean = False
    Dim varCallConnectedTalkingQueue As Boolean = False
    Dim varDisplayAgentScreen As Boolean = False
    Dim varDisplayAgentScreenTitle As String = ""
    Dim varDisplayAgentScreenOption As String = ""

    ''' <summary>
    ''' Each Date field is set to the current time by its own initializer at construction. Start and
    ''' end values differ only by the moment between the two evaluations, so a span taken from an
    ''' untouched pair is close to zero rather than measured from Date.MinValue.
    ''' </summary>
    Dim varRunDialerStartTime As Date = DateAndTime.Now
    Dim varRunDialerEndTime As Date = DateAndTime.Now

    ''' <summary>
    ''' The login start and end times follow the same rule, so they start almost equal.
    ''' </summary>
    Dim varLoginDialerStartTime As Date = DateAndTime.Now
    Dim varLoginDialerEndTime As Date = DateAndTime.Now

    Dim varBoolInitializingDialer As Boolean = False

    ''' <summary>
    ''' The idle start and end times also start almost equal for the same reason.
    ''' </summary>
    Dim m_varLoginDialerStartIdleTime As Date = DateAndTime.Now
    Dim m_varLoginDialerEndIdleTime As Date = DateAndTime.Now

    ''' <summary>
    ''' The recording call details, client name, phone, status and group, start as empty strings.
    ''' </summary>
    Dim varClientNameRecordingCallNow As String = "" '****1-11-2013
    Dim varClientPhoneRecordingCallNow As String = ""   '****1-11-2013
    Dim varStatusClientRecordingCallNow As String = ""  '****1-11-2013
    Dim varGroupClientRecordingCallNow As String = ""   '****1-11-2013


    '***************12-03-2008
    Dim vstrStatusCallTypeTalkingNow As String = ""
    Dim vStrtxtCallDuration As String = ""
    ''' <summary>
    ''' The to and from dates are Strings starting empty, so date arithmetic on them needs
    ''' conversion, and empty text fails that conversion.
    ''' </summary>
    Dim vStrtxtToDate As String = ""
    Dim vStrtxtFromDate As String = ""
    Dim vBoolchkEnableCallBackOrders As Boolean = False
    Dim vBoolchkEnableCallBackInProgress As Boolean = False
    Dim vBoolchkSetStatusPhone As Boolean = False
    Dim vBoolchkStatusDialer As Boolean = False
    Dim vBoolchkSetStatusPhoneQueue As Boolean = False
    Dim vBoolchkStatusDialerQueue As Boolean = False
    '***************12-03-2008

    'Variables for run caller
    Dim cntCount As Integer = 0
    ''' <summary>
    ''' The error-exit counter is separate from cntCount above. The hour text starts empty, and so
    ''' does the restart hour text.
    ''' </summary>
    Dim cntCountErrorExit As Integer = 0
    Dim boolVarDialUsingOne As Boolean = False
    Dim varHourTimeDialer As String = ""
    '*** For clients prefered time   01-02-2008
    Dim varClientPreferedTimeDialer As String = ""
    '********** para monitoreo
    Dim varHourTimeToRestartDialer As String = ""
    Dim varRestartDialerByTimer As Boolean = False
    '*** For clients prefered time   01-02-2008


    '*** For clients prefered time   01-02-2008
    Dim vBoolActivateClientPreferedTime As Boolean = False
    ''' <summary>
    ''' The preferred time window is held as String start and end values. The in-window flag starts
    ''' False until code evaluates them.
    ''' </summary>
    Dim vClientPreferedTimeIni As String = ""
    Dim vClientPreferedTimeFin As String = ""
    Dim vBoolClientOnPreferedTimeToBeCalled As Boolean = False
    '*** For clients prefered time   01-02-2008


    Dim varRutaDatosKey As String = ""
    ''' <summary>
    ''' The call-back and logoff switches all start False, and the deleted-message path starts
    ''' empty.
    ''' </summary>
    Dim varBoolEnabledCallBack As Boolean = False
    Dim varBoolEnabledCallBackProgress As Boolean = False
    Dim varBoolEnabledCallBackOrders As Boolean = False
    Dim varBoolEnabledLoggoffDialer As Boolean = False
    Dim vstrPathDeletedMessage As String = ""
    Dim vBoolDownloadListFromServerDefault As Boolean = False

    Dim vstrFormatGridAgentForPharmacyCampaing As String = ""       '271-08-22006
    Dim vstrFormatGridAgentForOtherCampaing As String = ""      'not yet used 27-08-2006

    '*****************13-06-2005
    '*** Dialer time function 
    Dim vintTimerCounterSalesmanBilling As Long = 0   '***   Cambiado qquiiii en versiones quedo Completo
    ''' <summary>
    ''' The billing total and counter are Longs starting at 0, paired with the counter on the line
    ''' above.
    ''' </summary>
    Dim vintTimerTotalCountSalesmanBilling As Long = 0 '***   Cambiado aquiiii en versiones quedo Completo
    '*** Dialer time function 
    Dim xvcallingNumber As String = ""
    ''' <summary>
    ''' The xv calling fields start empty, and the address index starts at 0.
    ''' </summary>
    Dim xvcallingname As String = ""
    Dim xvcallingstate As String = ""
    Dim xvcallingStatusClient As String = ""
    Dim xvcallingGroupClient As String = ""
    Dim vintCustomerAdressSelected As Integer = 0
    '*****************13-06-2005

    Dim vboolSelectedChangeListTab As Boolean = False
    Dim vboolTimerStatusDialerEnabled As Boolean = False

    Dim vintImportance As Integer = 0
    '*** arrays variables
    Dim vidxArray As Integer = 0

    '*** variable pages Layers
    Dim vstrPathMonitoring As String = ""
    Dim vstrAppPathFileLiveMonitoring As String = ""
    ''' <summary>
    ''' vintAppSIPPortVoIP starts at 0, which is separate from vintAppSIPRptPortVoipSelected in the
    ''' audio block.
    ''' </summary>
    Dim vintAppSIPPortVoIP As Integer = 0

    ''' <summary>
    ''' The four live monitoring flags for started, stop record, start broadcasting and stop
    ''' broadcasting all start False and are independent.
    ''' </summary>
    Dim vBoolLiveMonitoringStarted As Boolean = False
    Dim vBoolLiveMonitoringStopRecord As Boolean = False
    Dim vboolLiveMonitoringStartBroadCasting As Boolean = False
    Dim vboolLiveMonitoringStopBroadCasting As Boolean = False

#End Region

    'Variables del proyecto de solo llamadas
    '*** for Alarms
    Dim varConteoMascarilla As Integer = 0
    ''' <summary>
    ''' Ret is an Integer starting at 0, and temp starts empty.
    ''' </summary>
    Dim Ret As Integer = 0  '* 2012-12-13
    Dim temp As String = ""

    Dim hLogFile As Integer = 0
    ''' <summary>
    ''' startTime is captured with DateAndTime.Now when the form is constructed, not when it is
    ''' shown. An elapsed time taken from it includes any delay before display.
    ''' </summary>
    Dim startTime As Date = DateAndTime.Now


    Dim varDrivePathServer As String = ""
    ''' <summary>
    ''' The default station starts at 0, and the drive path and the three security file names start
    ''' empty.
    ''' </summary>
    Dim varIntStationDefault As Integer = 0
    Dim varFileSecurityServer1 As String = ""
    Dim varFileSecurityServer2 As String = ""
    Dim varFileSecurityServer3 As String = ""
    Dim vstrval As String = ""

    ''' <summary>
    ''' Field initializers run after the base Form constructor and before InitializeComponent. That
    ''' covers the audio device enumeration and every array allocation declared here. As a result,
    ''' none of them can refer to designer controls, which do not exist yet when they run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
