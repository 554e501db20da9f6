Imports System.Data.Odbc
Imports System.IO

Partial Public Class frmDeskPhoneLite

    ''' <summary>
    ''' Start-up, as the agent desktop does it: CCDEx.ini, data folder, connection string and ODBC
    ''' connections, then the variables; TimerLogin does the rest once the form shows.
    ''' </summary>
    Private Sub frmDeskPhoneLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Modgrl.WriteLogFailedRunCallCenter("Load started.")

        Dim objIniFile As IniFile

        objIniFile = New IniFile(System.IO.Directory.GetCurrentDirectory() & "\CCDEx.ini")

        Try
            m_gvintWorkingDatabaseType_SQLServer_Access = CInt(objIniFile.GetString("CCDExInit", "databaseconnectiontype", "0"))
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            varRutaDatos = ConnModule.vLoadRuta()

            If varRutaDatos = "" Then
                End
            End If

            'Init Database Connection
            ConnModule.SetConnectionString()

            ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)

            If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\CCDExtde.ini") Then
                ModuloConexion.sqlConnCCDExTDE2 = New OdbcConnection(gStrConnectionStringDB1)
                mvboolTDEEnabled = True
            Else
                mvboolTDEEnabled = False
            End If

            ListViewLineStatus.Columns.Add("Line No.", 76)
            ListViewLineStatus.Columns.Add("Status", 140)

            Try
                m_gvboolEnabledUpdatedAgentStatusLiveMonitoring = CBool(objIniFile.GetString("GlobalSettings", "UpdatedAgentStatusLive", "False"))
                m_gvintWorkingStoreProc_SQLServer_Enabled = CInt(objIniFile.GetString("SQLParameters", "StoredProcedures", "0"))
                m_gvintUpdateAnswerDurationCallStation = CInt(objIniFile.GetString("GeneralSettings", "UpdateAnswerDurationCallStation", "0"))
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try

        Catch ex As Exception
            Modgrl.UpdateLog("Error " & "120001" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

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

        m_vintCallCenterDExProgramInitialized = True

        TimerLogin.Enabled = True

    End Sub

    ''' <summary>
    ''' The desk phone has no log-in form: the agent is the one the SIP account of this host names
    ''' (dtLgnVopHstNm). Runs once, then StartLoadSection puts the phone on line.
    ''' </summary>
    Private Sub TimerLogin_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLogin.Tick
        TimerLogin.Enabled = False
        CCDExVariables.vstrActiveFormOnDialer = Me.Name
        CCDExVariables.vstrGeneralActiveForm = Me.Name

        If CCDExVariables.m_vintCallCenterDExProgramInitialized = True Then
            If CCDExVariables.boolLoginUser = False Then
                FindStationHostName()
                FindSipUserAccountHostname()
                CCDExVariables.gvarDialerCampaignSelected = FindIdFieldValueVariant("CmpngDef", 0)
                CCDExVariables.boolLoginUser = varSalesmanId.Trim <> ""
            End If

            If CCDExVariables.boolLoginUser = True Then
                Modgrl.WriteLogFilesCallCenter("Login successfull ")
                If vboolStartLoadSectionDone = False Then
                    StartLoadSection()
                    vboolStartLoadSectionDone = True
                End If
            Else
                AddToStatusLog("No SIP account for this station.")
            End If
            CCDExVariables.m_vintCallCenterDExProgramInitialized = False
        End If
    End Sub

    ''' <summary>
    ''' After log-in: the SIP server account, the per-line arrays, the agent and station labels,
    ''' the station's status row, then on line (fnInitialize) and the timers.
    ''' </summary>
    Public Sub StartLoadSection()
        Modgrl.WriteLogFilesCallCenter("Finding Default Sip proxy server.")
        fnFindDefaultSipServerAccount()
        Modgrl.WriteLogFilesCallCenter("Setting Sip user account")
        FindStationHostName()
        If vboolUseGeneralVoIpSipLoginParameters = False Or vstrVoIpSipLoginUserId.Trim() = "" Then
            FindSipUserAccountHostname()
        End If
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

        If vgstrClientTableNameCampaign.Trim() = "" Then
            vgstrClientTableNameCampaign = "dtCtMstr10101"
        End If

        cmdSetCampaign()
        lblCampaign.Text = "Campaign: " & gvarDialerCampaignSelected.Trim().ToLower() + " "

        ' The answering machine's greeting, from ccdex.ini as the agent desktop's
        ' InitChargesVariables reads it.
        Dim LcmPathIni As String = varRutaDatos & "ccdex.ini"
        Dim ArchIni As New IniFile(LcmPathIni)
        vStrVoiceMessagesRingStart = ArchIni.GetString("Queue", "MesssagesWaveStart", "")

        ' The three appends nest the folder each time, so "D:\Rec" becomes
        ' "D:\Rec\NOSTATION\NOAGENT\MESSAGES". A second run would nest the three names again.
        vStrEdPathFileRecordwaveOnAnswerMessages = vStrEdPathFileRecordwaveOnAnswerMessages.Trim() + "\NOSTATION"
        vStrEdPathFileRecordwaveOnAnswerMessages = vStrEdPathFileRecordwaveOnAnswerMessages.Trim() + "\NOAGENT"
        vStrEdPathFileRecordwaveOnAnswerMessages = vStrEdPathFileRecordwaveOnAnswerMessages.Trim() + "\MESSAGES"

        If Not Directory.Exists(vStrEdPathFileRecordwaveOnAnswerMessages) Then
            Try
                Directory.CreateDirectory(vStrEdPathFileRecordwaveOnAnswerMessages)

            Catch exVoIpSip As System.Exception

            End Try
        End If

        lblStation.Text = "     " & varStationOnSales.Trim().ToLower
        lblUserid.Text = "     " & varSalesmanName.ToLower.Trim
        lblProxy.Text = "     " + vstrVoIpSIPProxyServer.Trim()
        lblExtension.Text = vstrVoIpSipLoginUserId.Trim()

        Modgrl.WriteLogFilesCallCenter("Getting Queue informations")
        UpdateMonitoringSipExtInfo()

        SetearStationHostName(varStationOnSales, varSalesmanName)

        Modgrl.WriteLogFilesCallCenter("Setting Agent status")
        SetOffOnLineCallStationMon(True, "Off line", varSalesmanName, varStationOnSales)
        SetOffOnLineCallStationMonStatistic(True, "Off line", varSalesmanName, varStationOnSales)

        fnInitialize()

        vExtensionLongth = FindDialPlanInboundExtensionLen()

        ' The ACD group (the log-in's queue) must be set before the queue grid reads it.
        varDialerAcdGroupSelected = gvstrGralUserLoggedInEnployeeGroup
        gvstrGralUserLoggedInEnployeeGroupMonitoring = gvstrGralUserLoggedInEnployeeGroup

        cmbNumberToDial.Focus()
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

    ''' <summary>
    ''' Keeps one row per monitoring host name in dtLmSttn70101, updated if present and inserted if
    ''' not. Both database paths follow this check-then-write order.
    ''' </summary>
    Public Sub SetearStationHostName(ByVal sshStation As String, ByVal sshAgentName As String)
        ' With no monitoring host name there is no key for the row, so nothing is read or written.
        If CCDExVariables.varStrStationHostNameMonitoring.Trim = "" Then
            Exit Sub
        End If
        Dim ufkAHostname As Boolean = False
        Dim ufhCallType As String = ""
        Dim ufhNumberCall As String = ""
        Dim ufnTransferId As Integer = 0
        Dim ufcallDaModDt As String = ""
        Dim ufstrCadenaCompara As String = ""
        Dim i As Integer = 0
        Dim writeTableDb As Boolean = False
        Dim readOledbrec As OleDb.OleDbDataReader
        Dim readOdbcrec As Odbc.OdbcDataReader
        Dim strsqlStringOle As String = ""
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            sqlString = "{call spGetSQLSttnHstnmdtLmSttn70101 (?)}"
            Dim sqlComm As New Odbc.OdbcCommand(sqlString, sqlConnCCDExOdbc)
            sqlComm.CommandType = CommandType.StoredProcedure
            Try
                Dim myparam1 As Odbc.OdbcParameter = sqlComm.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                myparam1.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 3001, Creating parameter verify licensed. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                Exit Sub
            End Try

            'Making the connection and executing the query

            Try
                sqlConnCCDExOdbc.Open()
                ' The rows are never read; whether a row exists for this host name decides between
                ' update and insert.
                readOdbcrec = sqlComm.ExecuteReader
                i = 3
                If readOdbcrec.HasRows Then
                    writeTableDb = True
                Else
                    writeTableDb = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." & ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                sqlComm.Dispose()
                Exit Sub
            End Try

            ' Only HasRows was needed; closing here lets the write below reopen the same
            ' connection.
            sqlComm.Dispose()
            sqlConnCCDExOdbc.Close()


            ' The update and insert procedures take the same twelve values in the same order, so
            ' one parameter list serves both.
            If writeTableDb Then
                sqlString = "{call spUpdateSQLSttnHstnmdtLmSttn70101 (?,?,?,?,?,?,?,?,?,?,?,?)}"
            Else
                sqlString = "{call spInsertSQLSttnHstnmdtLmSttn70101 (?,?,?,?,?,?,?,?,?,?,?,?)}"
            End If

            Dim sqlComm1 As New Odbc.OdbcCommand(sqlString, sqlConnCCDExOdbc)

            Try

                ' ODBC binds "?" markers by position, so the order of these Add calls must match
                ' the procedure's parameter list; the names are labels only.
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@hstnm", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@hstnm").Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@cab", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@cab").Value = sshStation.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@slsmId", Odbc.OdbcType.NText, 6))
                sqlComm1.Parameters("@slsmId").Value = CCDExVariables.varSalesmanId.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@slsmn", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@slsmn").Value = sshAgentName.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@dt", Odbc.OdbcType.NText, 8))
                ' Eight digits: year, then month, then day.
                sqlComm1.Parameters("@dt").Value = Now.ToString("yyyyMMdd")
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@tM", Odbc.OdbcType.NText, 8))
                ' "HH" is the 24-hour hour, so morning and afternoon times with the same clock
                ' reading are stored apart.
                sqlComm1.Parameters("@tM").Value = Now.ToString("HH:mm:ss")
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@IpAddr", Odbc.OdbcType.NText, 40))
                sqlComm1.Parameters("@IpAddr").Value = CCDExVariables.vstrLocalIpAddressHostName.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@MnPort", Odbc.OdbcType.NText, 10))
                sqlComm1.Parameters("@MnPort").Value = CCDExVariables.m_gintInitListenerPort.ToString.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@MnIpAddr", Odbc.OdbcType.NText, 40))
                sqlComm1.Parameters("@MnIpAddr").Value = CCDExVariables.m_gintInitListenerPort.ToString.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@GrpNm", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@GrpNm").Value = CCDExVariables.gvarDialerCampaignSelected.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@usrExt", Odbc.OdbcType.NText, 20))
                sqlComm1.Parameters("@usrExt").Value = vstrVoIpSipLoginUserId.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@usrtp", Odbc.OdbcType.NText, 60))
                sqlComm1.Parameters("@usrtp").Value = CCDExVariables.m_varStrUserTypeLoginccd.Trim

            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)


            End Try

            'Making the connection and executing the query
            Try
                sqlConnCCDExOdbc.Open()
                Dim updateReader As Integer = sqlComm1.ExecuteNonQuery()
                sqlConnCCDExOdbc.Close()
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
            End Try

        Else
            sqlString = "Select * from dtLmSttn70101 Where hstnm = ?"
            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim cmdOledb As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            cmdOledb.CommandType = CommandType.Text
            cmdOledb.Parameters.AddWithValue("?", CCDExVariables.varStrStationHostNameMonitoring.Trim)
            'Making the connection and executing the query
            Try
                OledbConnCCDEx1.Open()
                readOledbrec = cmdOledb.ExecuteReader
                i = 3
                If readOledbrec.HasRows Then
                    writeTableDb = True
                Else
                    writeTableDb = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logerr2.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                OledbConnCCDEx1.Close()
                cmdOledb.Dispose()
                Exit Sub
            End Try
            cmdOledb.Dispose()
            OledbConnCCDEx1.Close()
            Dim oleValues As New List(Of String)
            If writeTableDb Then
                sqlString = "Update dtLmSttn70101 set " + "slsmn = ?, " & _
                    "IpAddr = ?, mnIpAddr = '" & _
                    "" + "', GrpNm = ? where hstnm = ?"
                ' Values bind in list order to the four markers: slsmn, IpAddr, GrpNm, then the
                ' hstnm key. mnIpAddr is cleared by the empty literal in the text.
                oleValues.AddRange(New String() {Trim(sshAgentName), _
                    Trim(CCDExVariables.vstrLocalIpAddressHostName), _
                    Trim(CCDExVariables.gvarDialerCampaignSelected), _
                    Trim(CCDExVariables.varStrStationHostNameMonitoring)})
            Else
                sqlString = "Insert into dtLmSttn70101 (" & _
                        "cab , hstnm,slsmid, slsmn, dt, tM, IpAddr,MnPort,MnIpAddr,usrExt,GrpNm,usrtp ) values (" & _
                        "?,?,?,?,?,?,?,?,?,?,?,?)"
                ' Twelve values in the column order of the insert list above; reordering either
                ' side shifts every column. This path writes dt as month/day/year with slashes,
                ' unlike the eight-digit form from the stored procedure path, so readers of dt
                ' meet both forms.
                oleValues.AddRange(New String() {Trim(sshStation), _
                        Trim(CCDExVariables.varStrStationHostNameMonitoring), _
                        CCDExVariables.varSalesmanId.Trim, _
                        Trim(sshAgentName), _
                        Now.ToString("MM/dd/yyyy"), _
                        Now.ToString("HH:mm:ss"), _
                        Trim(CCDExVariables.vstrLocalIpAddressHostName), _
                        CCDExVariables.m_gintInitListenerPort.ToString.Trim, _
                        CCDExVariables.m_gintInitListenerPort.ToString.Trim, _
                        vstrVoIpSipLoginUserId.Trim, _
                        CCDExVariables.gvarDialerCampaignSelected.Trim, _
                        CCDExVariables.m_varStrUserTypeLoginccd.Trim})
            End If
            Dim cmdOledbA As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            cmdOledbA.CommandType = CommandType.Text
            For Each oleValue As String In oleValues
                cmdOledbA.Parameters.AddWithValue("?", oleValue)
            Next
            'Making the connection and executing the query
            Try
                OledbConnCCDEx1.Open()
                Dim iupdatedReaderA As Integer = cmdOledbA.ExecuteNonQuery()
                OledbConnCCDEx1.Close()
            Catch ex2 As Exception
                WriteLogFilesACD("logerr2.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex2.Message.ToString)
                OledbConnCCDEx1.Close()
                cmdOledbA.Dispose()
            End Try
        End If
    End Sub

End Class
