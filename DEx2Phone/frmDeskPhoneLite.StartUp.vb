Imports System.Data.Odbc
Imports System.IO

Partial Public Class frmDeskPhoneLite

    ''' <summary>
    ''' Start-up, as the agent desktop does it: CCDEx.ini, data folder, connection string and ODBC
    ''' connections, then the variables; TimerLogin does the rest once the form shows.
    ''' </summary>
    Private Sub frmDeskPhoneLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Logging first leaves a trace even when start-up later stops, for instance at the End
        ' below.
        Modgrl.WriteLogFailedRunCallCenter("Load started.")

        Dim objIniFile As IniFile

        ' The path is built from the process's current working directory, not the executable's
        ' folder, so the working directory at launch decides which CCDEx.ini is read.
        objIniFile = New IniFile(System.IO.Directory.GetCurrentDirectory() & "\CCDEx.ini")

        Try
            ' CInt throws if the stored text is not numeric; the catch only shows the message, so
            ' the database type keeps its earlier value and loading carries on.
            m_gvintWorkingDatabaseType_SQLServer_Access = CInt(objIniFile.GetString("CCDExInit", "databaseconnectiontype", "0"))
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' An empty data folder stops the whole application at once with End, so none of the
            ' remaining Load code runs.
            varRutaDatos = ConnModule.vLoadRuta()

            If varRutaDatos = "" Then
                End
            End If

            'Init Database Connection
            ConnModule.SetConnectionString()

            ' Any exception from here down to the INI reads jumps to the outer catch, which skips
            ' the list-view columns and the settings but still lets InitVariables and the rest of
            ' Load run.
            ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)

            ' Only the existence of CCDExtde.ini is tested here. Creating an OdbcConnection does
            ' not open it, so the second connection is only prepared and flagged as enabled.
            If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\CCDExtde.ini") Then
                ModuloConexion.sqlConnCCDExTDE2 = New OdbcConnection(gStrConnectionStringDB1)
                mvboolTDEEnabled = True
            Else
                mvboolTDEEnabled = False
            End If

            ' Widths are in pixels. These columns are added inside the outer Try, so if an earlier
            ' step threw, the list view has no columns.
            ListViewLineStatus.Columns.Add("Line No.", 76)
            ListViewLineStatus.Columns.Add("Status", 140)

            Try
                ' CBool accepts True/False in any case, or numeric text. Because the three reads
                ' share one Try, one bad value skips the reads after it. For example,
                ' UpdatedAgentStatusLive=yes leaves StoredProcedures and
                ' UpdateAnswerDurationCallStation unread.
                m_gvboolEnabledUpdatedAgentStatusLiveMonitoring = CBool(objIniFile.GetString("GlobalSettings", "UpdatedAgentStatusLive", "False"))
                m_gvintWorkingStoreProc_SQLServer_Enabled = CInt(objIniFile.GetString("SQLParameters", "StoredProcedures", "0"))
                m_gvintUpdateAnswerDurationCallStation = CInt(objIniFile.GetString("GeneralSettings", "UpdateAnswerDurationCallStation", "0"))
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try

        Catch ex As Exception
            ' This outer handler only appends to Logfile.txt in the current directory. The form
            ' still comes up, possibly without a data folder or open connection.
            Modgrl.UpdateLog("Error " & "120001" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

        ' This runs whether or not the block above succeeded. The flags after it put the
        ' incoming-call dialog state and the log-off counter back to their start values.
        InitVariables()
        vboolPDIncomingcallWebBrowserLoadDialogBox = False
        vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox = ""
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        vboolExitAuxPhoneRemoteFromDialogBox = False
        varTimeCountForLogoffTimer = 0

        ' The call buttons stay disabled until the phone is on line.
        DialDirect.Enabled = False
        cmdHangupCall.Enabled = False
        cmdHold.Enabled = False
        BnTransferDial.Enabled = False
        BnThreeWay.Enabled = False
        cmbNumberToDial.Enabled = False

        fnSetOffPictLastLine(0)
        tbSpeaker.Maximum = 65535

        ' TimerLogin_Tick does its work only while this flag is True and clears it afterwards, so
        ' the log-in runs once per Load.
        m_vintCallCenterDExProgramInitialized = True

        ' The log-in is deferred to the first tick. A WinForms Timer raises Tick on the UI thread
        ' once the message loop runs, so the form shows before the lookups.
        TimerLogin.Enabled = True

    End Sub

    ''' <summary>
    ''' The desk phone has no log-in form: the agent is the one the SIP account of this host names
    ''' (dtLgnVopHstNm). Runs once, then StartLoadSection puts the phone on line.
    ''' </summary>
    Private Sub TimerLogin_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLogin.Tick
        ' The timer is disabled first, so the handler is single-shot. Nothing in it enables the
        ' timer again.
        TimerLogin.Enabled = False
        CCDExVariables.vstrActiveFormOnDialer = Me.Name
        CCDExVariables.vstrGeneralActiveForm = Me.Name

        ' The lookups below run only if no log-in has happened yet. boolLoginUser becomes True
        ' only when varSalesmanId is non-blank after the host-name and SIP-account lookups.
        If CCDExVariables.m_vintCallCenterDExProgramInitialized = True Then
            If CCDExVariables.boolLoginUser = False Then
                FindStationHostName()
                FindSipUserAccountHostname()
                CCDExVariables.gvarDialerCampaignSelected = FindIdFieldValueVariant("CmpngDef", 0)
                CCDExVariables.boolLoginUser = varSalesmanId.Trim <> ""
            End If

            If CCDExVariables.boolLoginUser = True Then
                Modgrl.WriteLogFilesCallCenter("Login successfull ")
                ' This flag keeps StartLoadSection from running twice, which would reset every
                ' per-line array and restart the timers.
                If vboolStartLoadSectionDone = False Then
                    StartLoadSection()
                    vboolStartLoadSectionDone = True
                End If
            Else
                AddToStatusLog("No SIP account for this station.")
            End If
            ' The flag is cleared on both paths, so a station without a SIP account is not
            ' retried.
            CCDExVariables.m_vintCallCenterDExProgramInitialized = False
        End If
    End Sub

    ''' <summary>
    ''' After log-in: the SIP server account, the per-line arrays, the agent and station labels,
    ''' the station's status row, then on line (fnInitialize) and the timers.
    ''' </summary>
    Public Sub StartLoadSection()
        Modgrl.WriteLogFilesCallCenter("Finding Default Sip proxy server.")
        ' StartLoadSection repeats the host-name lookup itself, so it does not depend on
        ' TimerLogin_Tick having run it.
        fnFindDefaultSipServerAccount()
        Modgrl.WriteLogFilesCallCenter("Setting Sip user account")
        FindStationHostName()
        ' Or evaluates both sides, unlike OrElse, so vstrVoIpSipLoginUserId is trimmed even when
        ' general SIP parameters are off.
        If vboolUseGeneralVoIpSipLoginParameters = False Or vstrVoIpSipLoginUserId.Trim() = "" Then
            FindSipUserAccountHostname()
        End If
        ' All four counters are zero, so each ReDim below with one of them as its bound makes a
        ' one-element array whose only index is 0.
        gIdxCallIdICall = 0
        gIdxCallerIdICall = 0
        gIdxCallerNameICall = 0
        gIdxRingCountICall = 0
        m_gvlngTotalLinesOpenNow = 0
        Modgrl.WriteLogFilesCallCenter("Setting Global Arrays")
        ReDim gArrayCallIdIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayCallerIdIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayCallerNameIncomingCallList(gIdxCallerNameICall)
        ReDim gArrayRingingIncomingCallList(gIdxRingCountICall)
        ReDim gArrayRingingStartIncomingCallList(gIdxCallerIdICall)
        ReDim gArrayRingingStartIncomingCallListSelected(gIdxCallerIdICall)
        ReDim gArrayRingingEndIncomingCallListSelected(gIdxCallerIdICall)
        ReDim gArrayResultIncomingCallListSelected(gIdxCallerIdICall)

        ' The per-line arrays take vintVoIpSipTotalLine as their upper bound, so they hold one
        ' more element than that value. With 4, indices run 0 to 4. ReDim without Preserve
        ' discards earlier contents, which resets every line.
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

        ' A fallback table name is set before cmdSetCampaign runs.
        If vgstrClientTableNameCampaign.Trim() = "" Then
            vgstrClientTableNameCampaign = "dtCtMstr10101"
        End If

        cmdSetCampaign()
        lblCampaign.Text = "Campaign: " & gvarDialerCampaignSelected.Trim().ToLower() + " "

        ' The answering machine's greeting and the queue settings, from ccdex.ini, and the status
        ' update interval, as the agent desktop reads them at start-up.
        Dim LcmPathIni As String = varRutaDatos & "ccdex.ini"
        ' varRutaDatos is joined to the file name with no separator added, so the folder text must
        ' end in a backslash. This INI comes from the data folder, not the working directory Load
        ' used.
        Dim ArchIni As New IniFile(LcmPathIni)
        vStrVoiceMessagesRingStart = ArchIni.GetString("Queue", "MesssagesWaveStart", "")
        ' GetString returns text that is converted implicitly to each variable's type. A value
        ' that cannot convert raises an exception that nothing in this method catches.
        CCDExVariables.m_gvlongTimerForCallQueueRefresh = ArchIni.GetString("Queue", "TimerCounterQueueStatusRefresh", "1")
        CCDExVariables.m_gvboolEnabledShowTrnasferCallScreenLog = ArchIni.GetString("Queue", "EnabledShowTransferCallLog", "False")
        m_vlongTimeInSecondsForStatusUpdate = FindIdFieldValueVariantAnyTableCfg("tmUpdSttusUsr", "dtCfCfGr35002", 0)

        ' The current folder value goes in, and the result is stored back in the same variable.
        vStrEdPathFileRecordwaveOnAnswerMessages = AnswerMessagesFolder(vStrEdPathFileRecordwaveOnAnswerMessages)

        lblStation.Text = "     " & varStationOnSales.Trim().ToLower
        lblUserid.Text = "     " & varSalesmanName.ToLower.Trim
        lblProxy.Text = "     " + vstrVoIpSIPProxyServer.Trim()
        lblExtension.Text = vstrVoIpSipLoginUserId.Trim()

        Modgrl.WriteLogFilesCallCenter("Getting Queue informations")
        UpdateMonitoringSipExtInfo()

        ' The station, agent and extension are recorded first. Both monitors are then marked Off
        ' line before fnInitialize puts the phone on line.
        SetearStationHostName(varStationOnSales, varSalesmanName, vstrVoIpSipLoginUserId)

        Modgrl.WriteLogFilesCallCenter("Setting Agent status")
        SetOffOnLineCallStationMon(True, "Off line", varSalesmanName, varStationOnSales)
        SetOffOnLineCallStationMonStatistic(True, "Off line", varSalesmanName, varStationOnSales)

        fnInitialize()

        ' The inbound extension length is read from the dial plan after fnInitialize.
        vExtensionLongth = FindDialPlanInboundExtensionLen()

        ' The ACD group (the log-in's queue) must be set before the queue grid reads it.
        varDialerAcdGroupSelected = gvstrGralUserLoggedInEnployeeGroup
        gvstrGralUserLoggedInEnployeeGroupMonitoring = gvstrGralUserLoggedInEnployeeGroup

        cmbNumberToDial.Focus()
        ' The timers start last, so no tick handler runs before the arrays, labels and line are
        ' ready. The ones set here tick every 1000 ms. TimerRefresh, TimerRefreshAux and
        ' TimerWrapup keep their designer intervals.
        TimerRefresh.Enabled = True
        TimerRefreshAux.Enabled = True
        TimerTickTransfer.Interval = 1000
        TimerTickTransfer.Enabled = True
        TimerNotify.Interval = 1000
        TimerNotify.Enabled = True
        TimerIncomingCall.Interval = 1000
        TimerIncomingCall.Enabled = True
        TimerRemember.Interval = 1000
        TimerRemember.Enabled = True
        TimerWrapup.Enabled = True
    End Sub

End Class
