' StartLoadSection prepares the call-center form for use. It creates the daily and predictive work
' folders, resolves the SIP server account, and resets the incoming-call counters and per-line
' arrays. It then fills in the SIP user account, campaign defaults and header labels, marks the
' agent off line, and loads dispositions and captions through either the SQL Server
' stored-procedure path or the OLE DB path. fnFindDefaultSipServerAccount chooses the SIP account:
' a campaign account wins over a group account, which wins over the default, and the choice is
' then applied. The polling timers are switched on last, after the arrays, account and status
' flags they run alongside have been set.
Imports System.IO
Imports System.IO.Path
Imports System.Object
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Drawing
Imports Microsoft.SqlServer.Server
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Color
Imports System.Net.NetworkInformation
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Array
Imports Microsoft.Office.Interop
Imports AxVAXSIPUSERAGENTOCXLib

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole startup sequence once. Most steps write shared globals that later steps or
    ''' timer handlers read, so moving a step earlier or later can leave a reader with an unsized
    ''' array or an empty value.
    ''' </summary>
    Public Sub StartLoadSection()
        Dim CtIDtmBrn As String
        Dim StartCounter As Integer = 0
        Modgrl.WriteLogFilesCallCenter("Creating Temp Directory")
        Try
            ' Builds one folder per day under varRutaDatos/CallingNow, named with a two-digit day,
            ' two-digit month and four-digit year and no separators. varRutaDatos is concatenated
            ' directly, so it must already end with a path separator. Any failure is swallowed and
            ' startup continues without the folder.
            vstrPathOnDialPhone = varRutaDatos & "CallingNow\" & Now.ToString("ddMMyyyy")
            If Not Directory.Exists(vstrPathOnDialPhone) Then
                Directory.CreateDirectory(vstrPathOnDialPhone)
            End If
        Catch ex As Exception
        End Try
        CtIDtmBrn = ""
        Dim FileCallBackExist As Boolean = False
        Dim CallBackCounter As Long = 0
        Modgrl.WriteLogFilesCallCenter("Finding Default Sip proxy server.")
        ' Resolves and applies the SIP server account before the user account is looked up further
        ' down.
        fnFindDefaultSipServerAccount()
        ' All incoming-call indexes start at zero, so each incoming-call list sized from them
        ' below gets exactly one slot.
        gIdxCallIdICall = 0
        gIdxCallerIdICall = 0
        gIdxCallerNameICall = 0
        gIdxRingCountICall = 0
        vintImportance = 0
        m_gvlngTotalLinesOpenNow = 0
        Modgrl.WriteLogFilesCallCenter("Setting Global Arrays")
        ' ReDim without Preserve discards earlier contents, and a bound of n creates n+1 elements
        ' (0 to n). This array therefore gets two slots, and each list sized from a zero index
        ' gets one.
        ReDim vstrArrayEmailAtachment(1)
        ReDim gArrayCallIdIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayCallerIdIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayCallerNameIncomingCallList(gIdxCallerNameICall)
        ReDim gArrayRingingIncomingCallList(gIdxRingCountICall)
        ReDim gArrayRingingStartIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayRingingStartIncomingCallListSelected(gIdxCallerIdICall)
        ReDim gArrayRingingEndIncomingCallListSelected(gIdxCallerIdICall)
        ReDim gArrayResultIncomingCallListSelected(gIdxCallerIdICall)

        ' Per-line arrays accept indexes 0 through vintVoIpSipTotalLine. A total of 4 gives 5
        ' slots each, and any call, recording or wrapup state from a previous run is cleared.
        ReDim m_vdteIncomingCallAgentStartTime(vintVoIpSipTotalLine)
        ReDim m_vdteIncomingCallAgentEndTime(vintVoIpSipTotalLine)
        ReDim m_vStrIncomingCallAgentResult(vintVoIpSipTotalLine)
        ReDim m_vdteOutboundCallAgentStartTime(vintVoIpSipTotalLine)
        ReDim m_vdteOutboundCallAgentEndTime(vintVoIpSipTotalLine)
        ReDim m_vboolShowCallDurationEnabledArray(vintVoIpSipTotalLine)
        ReDim m_vstrRecordingPreIncomingCallDuration(vintVoIpSipTotalLine)
        ReDim m_vStrIncomingCallAgentCallId(vintVoIpSipTotalLine)
        ReDim m_vdteIncomingCallAdbandoneStartTime(vintVoIpSipTotalLine)
        ReDim m_vdteIncomingCallAdbandoneEndTime(vintVoIpSipTotalLine)

        ReDim gArrayCallIdIncomingCallListQueue(gIdxCallerIdICall)
        ReDim gArrayCallerIdIncomingCallListQueue(gIdxCallerIdICall)
        ReDim gArrayCallerNameIncomingCallListQueue(gIdxCallerNameICall)
        ReDim gArrayRingingIncomingCallListQueue(gIdxRingCountICall)

        ReDim vStrEdFileNameRecordwaveOnInBoundCall(vintVoIpSipTotalLine)
        ReDim varStation(vintVoIpSipTotalLine)
        ReDim varAgentName(vintVoIpSipTotalLine)
        ReDim varPathDir(vintVoIpSipTotalLine)
        ReDim varClientToRecord(vintVoIpSipTotalLine)
        ReDim vStrEdFileNameRecordwaveOnOutBoundCall(vintVoIpSipTotalLine)

        ReDim varPDPhoneClientCallingInboundNow(vintVoIpSipTotalLine)
        ReDim varPDNameClientCallingInboundNow(vintVoIpSipTotalLine)
        ReDim vstrSkillSetBasedExtensionRoutingTo(vintVoIpSipTotalLine)
        ReDim vboolAnswerOnIncomingCallSkillSetBased(vintVoIpSipTotalLine)
        ReDim varNameClientDialAttempt(vintVoIpSipTotalLine)
        ReDim varStatusClientDialAttempt(vintVoIpSipTotalLine)
        ReDim varGroupClientDialAttempt(vintVoIpSipTotalLine)
        ReDim vStrEdFileNameRecordwaveOnOutBoundCallPredictive(vintVoIpSipTotalLine)
        ReDim vArrayVoiceMessagesRingingStart(vintVoIpSipTotalLine)
        ReDim vArrayVoiceMessagesOnHold(vintVoIpSipTotalLine)
        ReDim vboolAnswerOnIncomingCallInQueue(vintVoIpSipTotalLine)
        ReDim vstrCallIDAnswerOnIncomingCallInQueue(vintVoIpSipTotalLine)
        ReDim vstrCallerIdAnswerOnIncomingCallInQueue(vintVoIpSipTotalLine)
        ReDim vstrCallerNameAnswerOnIncomingCallInQueue(vintVoIpSipTotalLine)


        ReDim m_vdteIncomingCallAgentStartTime(vintVoIpSipTotalLine)
        ReDim m_vdteIncomingCallAgentEndTime(vintVoIpSipTotalLine)
        ReDim m_vStrIncomingCallAgentResult(vintVoIpSipTotalLine)
        ReDim m_vstrRecordingPreIncomingCallDuration(vintVoIpSipTotalLine)
        ReDim m_vdteOutboundCallAgentStartTime(vintVoIpSipTotalLine)
        ReDim m_vdteOutboundCallAgentEndTime(vintVoIpSipTotalLine)
        ReDim m_vboolShowCallDurationEnabledArray(vintVoIpSipTotalLine)

        ' Holds the client record shown for the call on each line, one slot per line, indexed the
        ' same way as the arrays above.
        ReDim varPDPhoneClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDNameClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDAddressClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDStateClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDCityClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDZipCodeClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDStatusClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDGroupClientCallingNow(vintVoIpSipTotalLine)
        ReDim vvarPDClientEmailCallingNow(vintVoIpSipTotalLine)
        ReDim vvarPDClientFaxCallingNow(vintVoIpSipTotalLine)
        ReDim vvarPDClientContactCallingNow(vintVoIpSipTotalLine)
        ReDim varPDNextDateToCallClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastDateToCallClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastDateOrderClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastItemOrderClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastRxOrderClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastStoreOrderClientCallingNow(vintVoIpSipTotalLine)
        ReDim varPDLastTrackIdOrderClientCallingNow(vintVoIpSipTotalLine)

        ' Holds the recording state for each line: call type, file name, start, end, duration and
        ' whether recording is on.
        ReDim varCallTypeRecordingCallNow(vintVoIpSipTotalLine)
        ReDim vstrVoIpSipFileNameBeingRecorded(vintVoIpSipTotalLine)
        ReDim varRecordingCallStartTime(vintVoIpSipTotalLine)
        ReDim varRecordingCallEndTime(vintVoIpSipTotalLine)
        ReDim varRecordingCallDuration(vintVoIpSipTotalLine)
        ReDim vBoolOnRecordingCall(vintVoIpSipTotalLine)
        ReDim varPathFileNameRecordingCallNow(vintVoIpSipTotalLine)

        ReDim vArrayboolCustomerDisconnectedCall(vintVoIpSipTotalLine)
        ReDim m_vintAgentWrapupTimeCallTypeInbound(vintVoIpSipTotalLine)
        ReDim vArrayStartDialAttempt(vintVoIpSipTotalLine)
        ReDim vArrayEndDialAttempt(vintVoIpSipTotalLine)

        Modgrl.WriteLogFilesCallCenter("Setting Sip user account")
        FindStationHostName()
        ' VB's Or evaluates both operands, so Trim is called on vstrVoIpSipLoginUserId even when
        ' the first test already decides. That value must not be Nothing at this point. The
        ' per-host account is looked up when general login parameters are off or no user id is
        ' set.
        If vboolUseGeneralVoIpSipLoginParameters = False Or vstrVoIpSipLoginUserId.Trim() = "" Then
            FindSipUserAccountHostname()
        End If
        StartCounter = 18
        Modgrl.WriteLogFilesCallCenter("Sip user account done.")

        ' The no-authorization flag is cleared and then set only when answering mode is on, so it
        ' always matches gmboolvarAnsweringModeOn after this block.
        gmboolvarAnsweringModeOnNoAutorization = False
        If gmboolvarAnsweringModeOn = True Then
            gmboolvarAnsweringModeOnNoAutorization = True
        End If
        If gmboolvarAnswerMachineOn = True Then
        End If

        StartCounter = 20


        If vboolActiveForwardOnExtension = True Then
        End If

        StartCounter = 21

        StartCounter = 22

        ' This flag is raised while cmdSetCampaign runs and lowered afterwards, so code that reads
        ' it can tell that the campaign is being set during startup.
        vBoolcmbCampaingInitializingNoValidate = True
        ' Each blank or whitespace-only campaign table name falls back to a fixed default. A name
        ' that is already set is left unchanged.
        If vgstrClientTableNameCampaign.Trim() = "" Then
            vgstrClientTableNameCampaign = "dtCtMstr10101"
        End If
        If vgstrClientTableNameCampaignBack.Trim() = "" Then
            vgstrClientTableNameCampaignBack = "dtCtBckp10102"
        End If
        If vgstrClientTableNameCampaignPredictive.Trim() = "" Then
            vgstrClientTableNameCampaignPredictive = "dtCtMstP10110"
        End If

        Modgrl.WriteLogFilesCallCenter("Setting Campaign parameters")

        cmdSetCampaign()
        vBoolcmbCampaingInitializingNoValidate = False
        ' Shows the selected campaign in lower case with a trailing space, for example "Campaign:
        ' sales ".
        lblCampaign.Text = "Campaign: " & gvarDialerCampaignSelected.Trim().ToLower() + " "
        vBoolcmbCampaingInitializingNoValidate = False
        Modgrl.WriteLogFilesCallCenter("Setting Default Custom filters")
        FindUserAgentQueueLoginParameter(varSalesmanId)
        Dim voptcbVariable As String = ""
        Dim vVarIdPvd As String = ""
        Dim vvboolAddQueueGroupFilter As Boolean = False
        lblStationInf.Text = "     " & varStationOnSales.Trim().ToLower
        lblUserInf.Text = "     " & varUserNameLoginDialer.ToLower.Trim
        lblProxyInf.Text = "     " + vstrVoIpSIPProxyServer.Trim()
        ' With per-station login, the extension is appended to the contact phone, for example
        ' "5551234" and "101" become "5551234 - 101". Running this again would append it a second
        ' time.
        If vboolUseGeneralVoIpSipLoginParameters = False Then
            varSalesmanContactPhone = Trim(varSalesmanContactPhone) + " - " + Trim(vstrVoIpSipLoginUserId)
        End If

        lblExtension.Text = vstrVoIpSipLoginUserId.Trim()

        StartCounter = 92
        Modgrl.WriteLogFilesCallCenter("Getting Queue informations")
        UpdateMonitoringSipExtInfo()

        SetearStationHostName(varStationOnSales, varSalesmanName, vstrVoIpSipLoginUserId)
        Dim varSelectDps As Integer = 1
        Dim vIMonthEnde As Integer = 1
        varDialedNumbers = 0
        varDialedNumbers = 0
        strVarNombreCompanyReporte = BuscarNombreCompany()
        BoolvarStatusFromDialerAuto = True

        Modgrl.WriteLogFilesCallCenter("Setting init values for sound control")
        ' AnswerMessagesFolder receives the current folder value and its result replaces it.
        vStrEdPathFileRecordwaveOnAnswerMessages = AnswerMessagesFolder(vStrEdPathFileRecordwaveOnAnswerMessages)
        FillLocalAreaCodeList()

        ' Dir returns an empty string when no match is found, so logdebug.dat in the working
        ' directory is deleted only when it exists.
        If Dir(Directory.GetCurrentDirectory() & "\logdebug.dat", FileAttribute.Normal) <> "" Then
            Kill(Directory.GetCurrentDirectory() & "\logdebug.dat")
        End If

        vBoolchkEnableCallBackInProgress = True
        Try
            ' The path uses the station label's text. Trim removes the leading spaces added at
            ' 181. File.Exists is False for a folder, so CreateDirectory runs each time, and it
            ' does nothing when the folder already exists. Errors are ignored.
            If File.Exists(varRutaDatos.Trim() + lblStationInf.Text.Trim() + "\" + varStrStationHostNameMonitoring.Trim()) = False Then
                Directory.CreateDirectory(Trim(varRutaDatos) + lblStationInf.Text.Trim + "\" + varStrStationHostNameMonitoring.Trim())
            End If

        Catch ex As Exception

        End Try

        RefreshCountersCallStationMon()
        ' Both settings are read from the configuration table with 0 as the fallback. tpMon
        ' decides below whether server monitoring starts.
        m_vintTypeSystemMonitoringPropietaryAsterisk = FindIdFieldValueVariantAnyTableCfg("tpMon", "dtCfCfGr35002", 0)
        m_vlongTimeInSecondsForStatusUpdate = FindIdFieldValueVariantAnyTableCfg("tmUpdSttusUsr", "dtCfCfGr35002", 0)
        Modgrl.WriteLogFilesCallCenter("Setting Agent status")
        ' Records the agent as off line both in live monitoring and in the statistics, using the
        ' station and salesman resolved above.
        SetOffOnLineCallStationMon(True, "Off line", varSalesmanName, varStationOnSales)
        SetOffOnLineCallStationMonStatistic(True, "Off line", varSalesmanName, varStationOnSales)

        ' These flags are provisional; the block at 359 overwrites them once the monitoring type
        ' and configuration are loaded.
        m_gboolStartServerMonitoring = True
        m_gboolStopServerMonitoring = False

        m_gboolStartServerMonitoring = True
        m_gboolStopServerMonitoring = False

        ' The default VoIP station line is set up only when that option is active.
        If vboolActivateVoIpSipStationLineDefault = True Then
            SetLineModemDefault()
        End If

        fnInitialize()

        StartCounter = 112

        If varBoolEnabledLoggoffDialer = False Then
        End If

        Modgrl.WriteLogFilesCallCenter("Generating List status")

        StartCounter = 116
        vboolCampignScriptIsRunning = False
        vboolCallRunningCampignScriptStop = False
        vboolCallRunningCampignScriptPaused = False
        ClickPictObjFilter()

        vExtensionLongth = FindDialPlanInboundExtensionLen()

        Modgrl.WriteLogFilesCallCenter("Starting web browser")

        Modgrl.WriteLogFilesCallCenter("Starting Speaker & Microphone Control")
        StartCounter = 122

        Modgrl.WriteLogFilesCallCenter("Getting Screen fonts")
        StartCounter = 123

        StartCounter = 124
        ' Payable time is total work time minus payable break time, for example 480 minus 30 gives
        ' 450 in the same unit.
        m_vdblDialerUserTotalWorkTimePayable = m_vdblDialerUserTotalWorkTime - m_vdblDialerUserTotalBreakTimePayable

        If Not Directory.Exists(varRutaDatos + "Predictive") Then
            Try
                Directory.CreateDirectory(varRutaDatos + "Predictive")
            Catch ex As Exception
            End Try
        End If
        If Not Directory.Exists(varRutaDatos + "Predictive") Then
            Try
                Directory.CreateDirectory(varRutaDatos + "Predictive")
            Catch ex As Exception
            End Try
        End If
        ' File.Exists is used here, so the flag is set only when a file with this name exists;
        ' a folder does not count.
        If File.Exists(varRutaDatos + "Predictive\PredStart.str") Then
            vgBoolPredictiveDialerCampaignStarted = True
        End If
        ' Builds the status list after the predictive-start flag above has been settled.
        GenerateStatusList()
        vboolCampignScriptIsRunning = False
        vboolCallRunningCampignScriptStop = False
        vboolCallRunningCampignScriptPaused = False
        vExtensionLongth = FindDialPlanInboundExtensionLen()

        InitChargesVariables()
        ' The ACD group comes from the logged-in employee's group.
        ' RefreshCalculatedVariablesAndStatus and FillQueueStatistic below use it.
        varDialerAcdGroupSelected = gvstrGralUserLoggedInEnployeeGroup
        RefreshCalculatedVariablesAndStatus()

        cmbNumberToDial.Focus()
        ' TimerTickTransfer fires every 1000 ms. TimerRefresh keeps the interval it already has.
        TimerRefresh.Enabled = True
        TimerTickTransfer.Interval = 1000
        TimerTickTransfer.Enabled = True

        Try
            ' GetObject returns Object, and the assignment relies on implicit conversion to Image.
            ' A missing resource returns Nothing and leaves the box empty. Other errors are
            ' ignored.
            pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
            pictContactImg.Refresh()
        Catch ex As Exception
        End Try
        Dim varScreenX As Long
        Try
            varScreenX = 0
            varScreenX = Screen.PrimaryScreen.WorkingArea.Width
        Catch ex As Exception

        End Try
        StartQueryParams()
        Dim ClsBinding As ClassDataControles
        ClsBinding = New ClassDataControles

        ' The stored-procedure path is used only when both flags equal 1. Any other combination
        ' uses OLE DB. Both read profile and status from the disposition table and list the sttus
        ' column.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            Call ClsBinding.FillListSqlSp(lstCallDisposition, "sttus", "select prfle,sttus from dtCfstts35108", 1, ModuloConexion.sqlConncnConEvviTix, 0)
        Else
            Call ClsBinding.FillListSqlOledb(lstCallDisposition, "sttus", "select prfle,sttus from dtCfstts35108", 1, ModuloConexion.OledbConnEvviTix3, 0)
        End If

        ' Loads recorded calls and today's pending callbacks after the query parameters from
        ' StartQueryParams are in place.
        StartQueryRecordedCalls()
        ShowTodayCallBackPending()

        ' Each tooltip is a new local instance bound to one control. The custom-label tips
        ' describe the double-click caption editing.
        Dim ToolTipClickDial As New ToolTip()
        ToolTipClickDial.SetToolTip(lblClickDial, "Click Dial")
        Dim ToolTipFind As New ToolTip()
        ToolTipFind.SetToolTip(btnFind, "Find contact")

        vToolTipVolume.SetToolTip(tbSpeaker, "Volume")
        Dim ToolTipCustomFields1 As New ToolTip()
        ToolTipCustomFields1.SetToolTip(lblCustomLabel1, "Double click to change the caption")
        Dim ToolTipCustomFields2 As New ToolTip()
        ToolTipCustomFields2.SetToolTip(lblCustomLabel2, "Double click to change the caption")
        Dim ToolTipCustomFields3 As New ToolTip()
        ToolTipCustomFields3.SetToolTip(lblCustomLabel3, "Double click to change the caption")
        Dim ToolTipCustomFields4 As New ToolTip()
        ToolTipCustomFields4.SetToolTip(lblCustomLabel4, "Double click to change the caption")
        Dim ToolTipCustomFields5 As New ToolTip()
        ToolTipCustomFields5.SetToolTip(lblCustomLabel5, "Double click to change the caption")
        Dim ToolTipCustomFields6 As New ToolTip()
        ToolTipCustomFields6.SetToolTip(lblCustomLabel6, "Double click to change the caption")
        If File.Exists(Directory.GetCurrentDirectory() & "\noweb.dat") = True Then
        Else
        End If
        ' Loads control captions from the description table for language "01", choosing the data
        ' path by the same rule as at 313.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            Call ClsBinding.DisplayLabelDataTableOdbc(Me, "dtDcMstr45101", "fldnm,dsc", "fldnm", "dsc", "IdLngge", "01", ModuloConexion.sqlConncnConEvviTix)
        Else
            Call ClsBinding.DisplayLabelDataTableOledb(Me, "dtDcMstr45101", "fldnm,dsc", "fldnm", "dsc", "IdLngge", "01", ModuloConexion.OledbConnEvviTix3)
        End If

        ' vArrayStatusCall is not resized in this method, so it must already have an upper bound
        ' of at least 3 or these writes throw.
        vArrayStatusCall(0) = "ACCEPTED"
        vArrayStatusCall(1) = "REJECTED"
        vArrayStatusCall(2) = "ADBANDONED"
        vArrayStatusCall(3) = "TRANSFERED"
        ShowStoredObject()
        Dim varCounterPred As Long
        varCounterPred = 0

        ' Queue statistics start and end at the current moment, grouped by days, for the ACD group
        ' set at 289.
        FillQueueStatistic(DateTime.Now, DateTime.Now, DateTime.Now, "Days", varDialerAcdGroupSelected)
        fSetVarFromTablesConfigGr()
        ' Server monitoring starts only when tpMon is 1. Any other value, including the fallback
        ' 0, leaves both start and stop flags False.
        If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then

            m_gboolStartServerMonitoring = True
            m_gboolStopServerMonitoring = False
        Else

            m_gboolStartServerMonitoring = False
            m_gboolStopServerMonitoring = False
        End If
        ' At startup only Start Session and Whisper are available. End Session, Barge In and
        ' Intercept stay disabled.
        tstbtnStartSession.Enabled = True
        tstbtnEndSession.Enabled = False
        tstbtnBargeIn.Enabled = False
        tstbtnIntercept.Enabled = False
        tstbtnWhisper.Enabled = True
        TimerNotify.Enabled = True
        TimerNotify.Interval = 1000
        TimerIncomingCall.Interval = 1000
        TimerIncomingCall.Enabled = True
        TimerRemember.Interval = 1000
        TimerRemember.Enabled = True
        ' Intervals are in milliseconds: the keep-alive timer ticks every 800 ms and the others
        ' every second. TimerWrapup starts with the interval it already has.
        TimerKeepAliveAgent.Interval = 800
        TimerKeepAliveAgent.Enabled = True
        TimerRefreshUsers.Interval = 1000
        TimerRefreshUsers.Enabled = True
        Timer3.Interval = 1000
        Timer3.Enabled = True
        TimerBreakTime.Interval = 1000
        TimerBreakTime.Enabled = True
        TimerWrapup.Enabled = True
    End Sub


    ''' <summary>
    ''' Chooses the SIP account by precedence. A non-blank campaign account that is not "DEFAULT SIP
    ''' SERVER ACCOUNT" wins. Otherwise a group account applies by the same test. Otherwise the
    ''' default is used. For example, a blank campaign and group "SIP2" select "SIP2". Any exception
    ''' is swallowed, leaving the previous selection unapplied.
    ''' </summary>
    Public Sub fnFindDefaultSipServerAccount()
        Try
            ' The default account is fetched from the configuration field only while it is still
            ' blank, so later calls reuse the first value.
            If vstrSipServerAccountSelectedDefault.Trim() = "" Then
                vstrSipServerAccountSelectedDefault = Modgrl.FindIdFieldValue("SpAccntDef")
            End If
            If vstrSipServerAccountSelectedCampaign.Trim() = "" Then

                If vstrSipServerAccountSelectedGroup.Trim() = "" Then
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
                ElseIf vstrSipServerAccountSelectedGroup.Trim() = "DEFAULT SIP SERVER ACCOUNT" Then
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
                Else
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedGroup.Trim()
                End If
            ElseIf vstrSipServerAccountSelectedCampaign.Trim() = "DEFAULT SIP SERVER ACCOUNT" Then
                vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
            Else
                vstrSipServerAccountSelected = vstrSipServerAccountSelectedCampaign.Trim()

            End If
            Modgrl.WriteLogFilesCallCenter("Setting Sip Server Acoount")
            ' Applies the chosen account's server settings, trimmed, as the last step.
            SetConfigurationSipServerSettings(vstrSipServerAccountSelected.Trim())
        Catch ex As Exception
        End Try
    End Sub

End Class
