' Resets the dialer and phone state held by the form, looks up an incoming caller's name or
' customer number by phone, and records an offered inbound call in the call queue table. Each
' database method picks one of two paths from global flags. One path calls an ODBC stored
' procedure on the shared sqlConncnConCCDEx connection; the other runs parameterized text SQL on a
' new OledbConnCCDEx1 connection built from gStrConnectionStringDB1. Database errors are written
' to Logfile.txt in the current directory and are not rethrown. The OLEDB paths overwrite the
' shared sqlString and OledbConnCCDEx1 fields, and the insert also overwrites m_gvstrTodayDate.
Imports DEx2Phone.ModuloConexion
Imports System.Net.Sockets
Imports System.IO 'for filestream 

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    ' checks if agent is in call and calls him as ACD call 
    ' checks if agent will answer second call when on busy 


    Public Sub InitVariables()
        ' Puts the form and global dialer flags back to their starting values, so it should run
        ' before any dialer, SIP or call-handling logic reads them. Most flags start False and
        ' most strings start empty, but several start True on purpose, so copying the False
        ' pattern to a new flag is not always right. vintParameterPosition only records how far
        ' the reset has progressed and is not returned.
        Dim vintParameterPosition As Integer
        vintParameterPosition = 0
        vgPDTimerStoppedbySales = False
        vboolLiveMonitoringStartBroadCasting = False
        vboolLiveMonitoringStopBroadCasting = False
        ' The order-form caller marker starts at 3, not 0. This Boolean-named field holds a
        ' numeric code.
        vgboolOrderFormRxCalledFrom = 3
        vcntPredictiveDialerTotalCallConnected = 0
        vcntPredictiveDialerTotalDurationCallConnected = 0
        Me.vboolInternalIncomingCallPBX = False
        Me.vboolAnsweringCallOnBusy = False
        Me.vboolVoIpSipRegisterToSipProxy = False
        vstrVoIpSipLoginUserId = ""
        Me.vstrVoIpSipExtHostName = ""
        Me.vstrVoIpSipPassword = ""
        Me.vstrVoIpSipAuthorizedUserId = ""
        Me.vstrVoIpSIPProxyServer = ""
        Me.vstrVoIpSipOutBoundProxyServer = ""
        Me.vstrVoIpSipDisplayName = ""
        Me.vintVoIpSipTotalLine = 0
        Me.vboolUseGeneralVoIpSipLoginParameters = False
        Me.vboolUseGeneralVoIpSipDisplayName = False
        Me.vboolUseGeneralSipProxyServer = False
        vboolDialerRunningStatusOffLine = False
        vintParameterPosition = 10
        Me.vBoolCallAllreadyLiveMonitored = False
        vboolRunningAutoEncoder = False
        vboolPDDialerRunningOnPBx = False
        vboolDialerSetBackGround = False

        vintParameterPosition = 1
        ' TAPI use is switched on by default during the reset. Code that needs another telephony
        ' mode must change this flag after InitVariables runs.
        vBoolUsingTapiEx = True
        vintParameterPosition = 12
        Me.vlngOnInboundCallerIdType = 0
        vstrMessagesPickupString = ""
        Me.vboolHangupDialNextOnClientHangupPhone = False
        vboolActivatePaginUplooadList = False
        vintPaginListQty = 0
        vintPaginListPos = 0
        vintPaginListQtyReload = 0
        vboolGlobalVoipDialerHangupActiveCall = False
        vgBoolPredictiveDialerCampaignStarted = False
        vboolPDDialerDialingManual = False
        ' The dialer login start time is taken here, so calling InitVariables again restarts any
        ' duration measured from this value.
        varLoginDialerStartTime = Now()
        vBoolDeleteAllMessage = False

        gmboolvarDialerOnOutBoundCall = False
        ' The dialer is flagged as initializing, and dialing from the call station is enabled,
        ' from the start of the session.
        varBoolInitializingDialer = True
        varCallCallBackDirect = False
        varNoActionTakenDialerActivate = False
        MyEventDialingFromCallStation = True
        varCallConnectedTalking = False
        varRestartDialerByTimer = False
        varActivateCallBackNow = False
        varNoActionTakenDialerRunningCampaing = False
        varHangUpOnStopDialerFromStatusRunningCampaing = False
        vboolOnStopDialerFromStatusRunningCampaing = False
        varEnabledOrdersFromClientMasterOnAnswerCall = False
        varEnabledItemsClientsFromClientMasterOnAnswerCall = False
        vBoolOnAutoAnsweringCall = False
        varNoActionTakenDialerTalking = False
        varDialerIncomingCallDetected = False
        varDialerAnswerIncomingCall = False
        varDialerRejectIncomingCall = False
        varDialerIncomingCallCanceled = False

        vboolPhoneBeingDialedNow = False
        vBoolcmdSetLasNumber = False

        varDeleteCallNowDialerToCallBackProgress = False

        vStrtxtCallDuration = ""
        ' Callback orders start enabled, unlike most other options in this reset.
        vBoolchkEnableCallBackOrders = True

        vboolOptionPhoneDeviceMuteOnOff = False

        vboolRemoteHangUpPhoneByAgent = False
        vboolOnAnotherCallRingingDoubleLine = False
        vboolOnAnotherCallRingingDoubleLineAnswer = False
        vboolOnAnotherCallRingingDoubleLineReject = False
        vboolOnAnotherCallRingingDoubleLineHold = False

        Me.vboolCurrCallonHoldFromRemote = False
        Me.vboolCurrallonTransfertoFromRemote = False

        vBoolDownloadListFromServerDefault = False

        Me.vstrLastFilterListToSQL = ""
        ' The grid row pointer starts at 1, not 0, and dialer loading starts flagged as stopped.
        Me.gridfilaFacturaTiming = 1
        vboolStopDialerLoading = True

        vboolAgentWebBrowserAdminUser = False

        Me.vboolActiveForwardOnExtension = False
        Me.vboolEnabledMultipleExtensionsOnCab = False


        gvfrmSttusCampaingHistoryTalbleName = ""
        gvfrmSttusCampaingHistoryDisplayFields = ""
        gvfrmSttusCampaingHistoryRealFields = ""
        gvfrmSttusCampaingHistoryLenghtFields = ""
        gvfrmSttusCampaingHistoryPositionFields = ""
        gvfrmSttusCampaingHistoryStartFromDate = ""
        gvfrmSttusCampaingHistoryQtyCols = 0

        gvfrmClientCampaingStationTalbleName = ""
        gvfrmClientCampaingStationDisplayFields = ""
        gvfrmClientCampaingStationRealFields = ""
        gvfrmClientCampaingStationLenghtFields = ""
        gvfrmClientCampaingStationPositionFields = ""
        gvfrmClientCampaingStationStartFromDate = ""
        gvfrmClientCampaingStationQtyCols = 0

        gvfrmAgentCampaingResultStatusToEvaluateInTotals = ""
        gvfrmAgentCampaingResultTalbleName = ""
        gvfrmAgentCampaingResultDisplayFields = ""
        gvfrmAgentCampaingResultRealFields = ""
        gvfrmAgentCampaingResultLenghtFields = ""
        gvfrmAgentCampaingResultPositionFields = ""
        gvfrmAgentCampaingResultStartFromDate = ""
        gvfrmAgentCampaingResultQtyCols = 0


        vstrDigitPlayMessages = ""
        vstrDigitNextMessages = ""
        vstrDigitRepeatMessages = ""
        vstrDigitDeleteMessages = ""
        vintParameterPosition = 13

        ' By default a second call ringing on a busy line is not accepted and a local message is
        ' set. The double-line answer, reject and hold flags above all start False.
        vboolCFGOnCallRingingDoubleLineNotAcceptSetLocMsg = True

        vboolOnCallRingingDoubleLineMsgDisplayed = False

        ' Three-way transfer defaults to the hook-flash technique.
        Me.vThrewayTransferCallTypeTechSettedOnHookFlash = True

        ' The client master and agent browser are marked as opened from the dialer by default.
        vBoolClientMasterCalledFromDialer = True
        vBoolAgentBrowserCalledFromDialer = True

        Me.vboolRemoteAnswerOnIncomingCall = False

        Me.vboolPDEnabledCallBlendingCampaign = False
        Me.vboolPDDisallowAgentsManageMultipleCallsCampaign = False
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        Me.vboolPDDialerRunningAnswerMachineLocal = False
    End Sub

    ''' <summary>
    ''' Returns the name of the customer whose phone fields match fcsPhoneClient. It returns "" when
    ''' the input is rejected, nothing matches, or an error occurs, and "NONAME" when a matching row
    ''' has an empty or null name. Every row read overwrites the result, so with several matches the
    ''' value comes from the last row read.
    ''' </summary>
    Public Function FindIncomingCallerName(ByVal fcsPhoneClient As String) As String
        ' its assumed that ther is ONLY ONE customer assigned to phone and if any many records are found then returns first record 
        FindIncomingCallerName = ""
        ' Rejects blank input and any value that Val reads as zero or less. For example, "abc" and
        ' "0" both give Val 0, so the method returns "" without touching the database.
        If fcsPhoneClient.Trim = "" Or Val(fcsPhoneClient) <= 0 Then
            Exit Function
        End If
        Dim m_intLocalVarStep As Integer
        Dim vstrSqlClientNmae As String
        Dim OleDbCmdClientName As OleDb.OleDbCommand
        Dim OleDBDtrClientName As OleDb.OleDbDataReader
        Dim OdbcDtrClientName As Odbc.OdbcDataReader
        m_intLocalVarStep = 0
        Dim vboolDone As Boolean
        vboolDone = False

        Dim vstrWhereCondition As String
        vstrWhereCondition = ""
        vstrSqlClientNmae = ""
        Dim vFlds As String
        vFlds = "*"
        ' The same trimmed phone is matched against five phone columns. The five ? placeholders
        ' are bound by position on the OLEDB path, so the order of the five AddWithValue calls
        ' below must follow this column order.
        vstrWhereCondition = " where ph =  ? or Rsdtlph = ? or " &
             "OffcePh = ? or Celph = ? or " &
             "bperPh = ?"
        ' With the stored-procedure flag at 1, the lookup goes through one ODBC procedure that
        ' receives the phone once. Any match across phone columns is then left to the procedure.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
            vstrSqlClientNmae = "{call spGetSQLTablesOrderCustomerDetails (?)}"
            Dim OdbcCmdClientName As Odbc.OdbcCommand
            ' The procedure runs on the shared ODBC connection, which must be closed when this
            ' method is entered. Otherwise Open fails, and the catch closes the connection and
            ' logs error 88001.
            OdbcCmdClientName = New Odbc.OdbcCommand(vstrSqlClientNmae, sqlConncnConCCDEx)
            OdbcCmdClientName.CommandType = CommandType.StoredProcedure
            Dim OlderParameter As Odbc.OdbcParameter
            Try
                ' If the parameter cannot be built, the command is disposed and "" is returned
                ' before any connection is opened.
                OlderParameter = OdbcCmdClientName.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                OlderParameter.Value = fcsPhoneClient.Trim
            Catch ex As Exception
                OdbcCmdClientName.Dispose()
                FindIncomingCallerName = ""
                Exit Function
            End Try
            m_intLocalVarStep = 6
            Try
                sqlConncnConCCDEx.Open()
                OdbcDtrClientName = OdbcCmdClientName.ExecuteReader
                If OdbcDtrClientName.HasRows Then
                    m_intLocalVarStep = 9
                    Do While OdbcDtrClientName.Read()
                        ' On this path the name is trimmed. A DBNull column turns into "" through
                        ' ToString and so gives "NONAME".
                        If Not String.IsNullOrEmpty(OdbcDtrClientName.Item("Nm").ToString()) Then
                            FindIncomingCallerName = OdbcDtrClientName.Item("Nm").ToString.Trim
                        Else
                            FindIncomingCallerName = "NONAME"
                        End If

                    Loop
                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                UpdateLog("Error 88001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            End Try
        Else
            m_intLocalVarStep = 7

            ' The table name and the WHERE text are fixed. Only the phone value is supplied as a
            ' parameter.
            sqlString = "select nm from dtCtMstr10101 " & vstrWhereCondition
            Try
                ' A new OLEDB connection replaces the shared field on every call. If construction
                ' throws, the empty catch leaves the previous object in place, and the command is
                ' built on that.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            OleDbCmdClientName = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            OleDbCmdClientName.CommandType = CommandType.Text
            OleDbCmdClientName.Parameters.AddWithValue("@ph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@Rsdtlph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@OffcePh", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@Celph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@bperPh", fcsPhoneClient.Trim)
            Try
                OledbConnCCDEx1.Open()

                OleDBDtrClientName = OleDbCmdClientName.ExecuteReader
                If OleDBDtrClientName.HasRows Then
                    m_intLocalVarStep = 9
                    Do While OleDBDtrClientName.Read()
                        If Not String.IsNullOrEmpty(OleDBDtrClientName.Item("Nm").ToString()) Then
                            ' Unlike the ODBC branch, the value is assigned as read through
                            ' implicit conversion, without Trim, so surrounding spaces are kept.
                            FindIncomingCallerName = OleDBDtrClientName.Item("Nm")
                        Else
                            FindIncomingCallerName = "NONAME"
                        End If

                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                ' The connection is closed after logging, so a failed Open or read still releases
                ' it before the function returns its current value.
                UpdateLog("Error 88002 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                OledbConnCCDEx1.Close()
            End Try
        End If

    End Function
    ''' <summary>
    ''' Finds the customer code (CdIntCt) for the phone, using the same two paths and the same input
    ''' check as FindIncomingCallerName. It collects the code as text and converts it to Long only
    ''' at the end. It returns 0 for rejected input, no match, an empty code in the last row read,
    ''' or a database error caught inside the branches.
    ''' </summary>
    Public Function FindIncomingCallerCustNo(ByVal fcsPhoneClient As String) As Long
        ' its assumed that ther is ONLY ONE customer assigned to phone and if any many records are found then returns first record 
        FindIncomingCallerCustNo = 0
        ' For example, "" and "abc" return 0 at once, because Val("abc") is 0.
        If fcsPhoneClient.Trim = "" Or Val(fcsPhoneClient) <= 0 Then
            Exit Function
        End If
        Dim m_intLocalVarStep As Integer
        Dim vstrSqlClientNmae As String
        Dim OleDbCmdClientName As OleDb.OleDbCommand
        Dim OleDBDtrClientName As OleDb.OleDbDataReader
        Dim OdbcDtrClientName As Odbc.OdbcDataReader
        m_intLocalVarStep = 0
        Dim vboolDone As Boolean
        vboolDone = False
        Dim vstrStringToFindClientCode As String
        vstrStringToFindClientCode = ""
        Dim vstrWhereCondition As String
        vstrWhereCondition = ""
        vstrSqlClientNmae = ""
        Dim vFlds As String
        vFlds = "*"
        vstrWhereCondition = " where ph =  ? or Rsdtlph = ? or " &
             "OffcePh = ? or Celph = ? or " &
             "bperPh = ?"
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
            vstrSqlClientNmae = "{call spGetSQLTablesOrderCustomerDetails (?)}"
            Dim OdbcCmdClientName As Odbc.OdbcCommand
            OdbcCmdClientName = New Odbc.OdbcCommand(vstrSqlClientNmae, sqlConncnConCCDEx)
            OdbcCmdClientName.CommandType = CommandType.StoredProcedure
            Dim OlderParameter As Odbc.OdbcParameter
            Try
                OlderParameter = OdbcCmdClientName.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                OlderParameter.Value = fcsPhoneClient.Trim
            Catch ex As Exception
                OdbcCmdClientName.Dispose()
                FindIncomingCallerCustNo = 0
                Exit Function
            End Try
            m_intLocalVarStep = 6
            Try
                sqlConncnConCCDEx.Open()
                OdbcDtrClientName = OdbcCmdClientName.ExecuteReader
                If OdbcDtrClientName.HasRows Then
                    m_intLocalVarStep = 9
                    Do While OdbcDtrClientName.Read()
                        ' Each row overwrites the code. An empty code in a later row clears a
                        ' value found earlier, which then gives 0.
                        If Not String.IsNullOrEmpty(OdbcDtrClientName.Item("CdIntCt").ToString()) Then
                            vstrStringToFindClientCode = OdbcDtrClientName.Item("CdIntCt").ToString.Trim
                        Else
                            vstrStringToFindClientCode = ""
                        End If

                    Loop
                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                UpdateLog("Error 88001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            End Try
        Else
            m_intLocalVarStep = 7

            ' Only CdIntCt is selected. It is matched on the same five positional phone parameters
            ' as the name lookup.
            sqlString = "select CdIntCt from dtCtMstr10101 " & vstrWhereCondition
            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            OleDbCmdClientName = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            OleDbCmdClientName.CommandType = CommandType.Text
            OleDbCmdClientName.Parameters.AddWithValue("@ph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@Rsdtlph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@OffcePh", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@Celph", fcsPhoneClient.Trim)
            OleDbCmdClientName.Parameters.AddWithValue("@bperPh", fcsPhoneClient.Trim)
            Try
                OledbConnCCDEx1.Open()

                OleDBDtrClientName = OleDbCmdClientName.ExecuteReader
                If OleDBDtrClientName.HasRows Then
                    m_intLocalVarStep = 9
                    Do While OleDBDtrClientName.Read()
                        If Not String.IsNullOrEmpty(OleDBDtrClientName.Item("CdIntCt").ToString()) Then
                            ' The column value is assigned through implicit conversion to String,
                            ' without Trim. The final Return trims it.
                            vstrStringToFindClientCode = OleDBDtrClientName.Item("CdIntCt")
                        Else
                            vstrStringToFindClientCode = ""
                        End If

                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                UpdateLog("Error 88002 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                OledbConnCCDEx1.Close()
            End Try
        End If
        ' An empty result becomes "0", so the Long conversion below yields 0 instead of failing on
        ' an empty string.
        If vstrStringToFindClientCode.Trim = "" Then
            vstrStringToFindClientCode = "0"
        End If

        ' The trimmed code is converted implicitly to Long on return. For example, "00123" becomes
        ' 123. This conversion happens outside the Try blocks, so a code that is not numeric
        ' raises an error to the caller.
        Return vstrStringToFindClientCode.Trim

    End Function


    ''' <summary>
    ''' Writes one row for an inbound call, with every status column set to "OFFERED". Blank phone
    ''' and name are replaced by placeholders, and the global user-action status is filled in when
    ''' empty. Any exception from setup is caught by the outer Try and logged as error 91011, so
    ''' callers never see a failure.
    ''' </summary>
    Public Sub InsertRecordedCallQueue(ByVal pstrPhoneCallingNow As String, ByVal pstrNameCallingNow As String, ByVal pdate As DateTime,
                                       ByVal ptime As DateTime, ByVal pstrCallId As String, ByVal pstrAni As String, ByVal pintInternalCall As Integer, ByVal plngServicesLvl As Long)

        WriteLogFilesCallCenter("------------[Saving Recorded Call. Started. ]----------------")
        Dim m_intLocalVarStep As Integer
        Dim vstrSql As String
        Dim vstrFields As String
        Dim vstrValues As String
        Dim vstrStrDateToInsert As String
        Dim vstrStrTimeToInsert As String
        vstrStrDateToInsert = ""
        vstrStrTimeToInsert = ""
        vstrSql = ""
        vstrFields = ""
        vstrValues = ""

        Try
            m_intLocalVarStep = 2
            Dim vstrNameCampaing As String
            ' The name goes into a local copy. An empty name is stored as "NONAME", but a name
            ' made only of spaces passes this check and is then trimmed to empty when bound.
            vstrNameCampaing = pstrNameCallingNow
            If vstrNameCampaing = "" Then
                vstrNameCampaing = "NONAME"
            End If
            ' pstrPhoneCallingNow is ByVal, so the "NOPHONE" placeholder changes only the value
            ' inserted here, not the caller's variable.
            If pstrPhoneCallingNow = "" Then
                pstrPhoneCallingNow = "NOPHONE"
            End If
            ' This fills the shared user-action status when it is blank. The insert itself always
            ' writes the literal "OFFERED" to usrAcc, whatever this field holds.
            If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                varStrStatusUserAccionFromDialerAuto = "OFFERED"
            End If

            m_intLocalVarStep = 3
            WriteLogFilesCallCenter("Setting parameters")

            ' The shared today-date string is set from the current clock before the path is
            ' chosen. The OLEDB branch later overwrites it with dates derived from pdate.
            m_gvstrTodayDate = FormatDateInUse(Now)
            ' The stored procedure is used only when both the stored-procedure flag and the
            ' database-type flag equal 1. The lookup functions above check only the first flag.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                Dim ODdbCmd1 As Odbc.OdbcCommand

                ' Sixteen ODBC placeholders are matched by position to the sixteen parameters
                ' added below, from @ph through @svcslvlcfg. Adding, removing or reordering a
                ' parameter must match the procedure's own parameter order.
                vstrSql = "{call spInsertSQLTable70112CllQueuer3 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                ODdbCmd1 = New Odbc.OdbcCommand(vstrSql, sqlConncnConCCDEx)
                ODdbCmd1.CommandType = CommandType.StoredProcedure
                Dim olderParamter1 As Odbc.OdbcParameter
                Try
                    olderParamter1 = ODdbCmd1.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    olderParamter1.Value = pstrPhoneCallingNow.Trim
                    m_intLocalVarStep = 448

                    olderParamter1 = ODdbCmd1.Parameters.Add("@Nm", Odbc.OdbcType.NVarChar, 80)
                    olderParamter1.Value = vstrNameCampaing.Trim
                    olderParamter1 = ODdbCmd1.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60)
                    olderParamter1.Value = "Inbound"
                    olderParamter1 = ODdbCmd1.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                    ' The selected ACD group is sent only on this path. The campaign below comes
                    ' from the global selected campaign.
                    olderParamter1.Value = varDialerAcdGroupSelected.Trim
                    m_intLocalVarStep = 456
                    olderParamter1 = ODdbCmd1.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                    olderParamter1.Value = "OFFERED"

                    olderParamter1 = ODdbCmd1.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                    olderParamter1.Value = gvarDialerCampaignSelected.Trim
                    olderParamter1 = ODdbCmd1.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                    olderParamter1.Value = "OFFERED"
                    vstrStrDateToInsert = pdate.ToString("yyyyMMdd")
                    olderParamter1 = ODdbCmd1.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                    olderParamter1.Value = pdate

                    vstrStrTimeToInsert = ptime.ToString("HH:mm:ss")
                    ' @tm receives ptime and @InctmIni receives pdate, so on this path the queue
                    ' start keeps the time of day carried inside pdate.
                    olderParamter1 = ODdbCmd1.Parameters.Add("@tm", Odbc.OdbcType.DateTime)
                    olderParamter1.Value = ptime

                    vstrStrTimeToInsert = ptime.ToString("HH:mm:ss")
                    olderParamter1 = ODdbCmd1.Parameters.Add("@InctmIni", Odbc.OdbcType.DateTime)
                    olderParamter1.Value = pdate

                    m_intLocalVarStep = 460
                    olderParamter1 = ODdbCmd1.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                    olderParamter1.Value = "OFFERED"
                    olderParamter1 = ODdbCmd1.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                    olderParamter1.Value = pstrCallId.Trim
                    olderParamter1 = ODdbCmd1.Parameters.Add("@ani", Odbc.OdbcType.NVarChar, 30)
                    olderParamter1.Value = pstrAni.Trim
                    olderParamter1 = ODdbCmd1.Parameters.Add("@QueueEnbld", Odbc.OdbcType.Int)
                    olderParamter1.Value = 1
                    olderParamter1 = ODdbCmd1.Parameters.Add("@Intcll", Odbc.OdbcType.Int)
                    olderParamter1.Value = pintInternalCall
                    olderParamter1 = ODdbCmd1.Parameters.Add("@svcslvlcfg", Odbc.OdbcType.BigInt)
                    olderParamter1.Value = plngServicesLvl


                Catch ex As Exception
                    ' A failure while building parameters disposes the command and rethrows, so
                    ' the outer handler logs 91011 and nothing is executed.
                    ODdbCmd1.Dispose()
                    Throw
                End Try
                m_intLocalVarStep = 6
                Try

                    ' The shared ODBC connection must be closed on entry, as in the lookups. An
                    ' execution failure is logged as 890001 after the connection is closed.
                    sqlConncnConCCDEx.Open()
                    ODdbCmd1.ExecuteNonQuery()
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                    UpdateLog("Error 890001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                End Try
            Else
                ' The column list, the VALUES list and the parameter list are built in step. Only
                ' the text inputs (phone, name, campaign, call id, ANI) become ? parameters, in
                ' the order they appear. Constants, dates and numbers are written straight into
                ' the SQL.
                Dim vlstParamValues As New List(Of String)
                vstrFields = "ph"
                vstrValues = "?"
                vlstParamValues.Add(pstrPhoneCallingNow.Trim)
                m_intLocalVarStep = 8

                vstrFields = vstrFields & ",nm"
                vstrValues = vstrValues & ",?"
                vlstParamValues.Add(vstrNameCampaing.Trim)
                m_intLocalVarStep = 9

                vstrFields = vstrFields & ",CllTp"
                ' Call type and the three status columns are inline literals, so they add no entry
                ' to vlstParamValues and do not shift the positional binding.
                vstrValues = vstrValues & ",'Inbound'"

                m_intLocalVarStep = 10

                m_intLocalVarStep = 11
                m_intLocalVarStep = 12
                vstrFields = vstrFields & ",sttus"
                vstrValues = vstrValues & ",'OFFERED'"                '--- call status is set as offered because this is the only one are saved 

                vstrFields = vstrFields & ",Cmpng"
                vstrValues = vstrValues & ",?"
                vlstParamValues.Add(gvarDialerCampaignSelected.Trim)


                vstrFields = vstrFields & ",usrAcc"
                vstrValues = vstrValues & ",'OFFERED'"


                m_intLocalVarStep = 18

                ' dt receives pdate formatted by FormatDateInUse, time of day included. InctmIni
                ' below receives pdate.Date, which is midnight of the same day.
                m_gvstrTodayDate = FormatDateInUse(pdate)

                vstrFields = vstrFields & ",dt"
                vstrValues = vstrValues & "," & m_gvstrTodayDate

                m_intLocalVarStep = 19

                vstrFields = vstrFields & ",tm"
                ' tm stores ptime in 24-hour form inside quotes. For example, 2:05:09 PM becomes
                ' '14:05:09'.
                vstrValues = vstrValues & ",'" & ptime.ToString("HH:mm:ss") & "'"

                vstrStrDateToInsert = pdate.ToString("yyyyMMdd")
                m_gvstrTodayDate = FormatDateInUse(pdate.Date)

                vstrFields = vstrFields & ",InctmIni"
                vstrValues = vstrValues & "," & m_gvstrTodayDate

                m_intLocalVarStep = 30

                vstrFields = vstrFields & ",Incsttus"
                vstrValues = vstrValues & ",'OFFERED'"


                vstrFields = vstrFields & ",cllid"
                vstrValues = vstrValues & ",?"
                vlstParamValues.Add(pstrCallId.Trim)

                vstrFields = vstrFields & ",ani"
                vstrValues = vstrValues & ",?"
                vlstParamValues.Add(pstrAni.Trim)


                vstrFields = vstrFields & ",QueueEnbld"
                ' The numeric values are concatenated as text. For example, QueueEnbld 1,
                ' pintInternalCall 0 and plngServicesLvl 20 append ",1,0,20".
                vstrValues = vstrValues & "," & 1

                vstrFields = vstrFields & ",Intcll"
                vstrValues = vstrValues & "," & pintInternalCall

                vstrFields = vstrFields & ",svcslvlcfg"
                vstrValues = vstrValues & "," & plngServicesLvl

                m_intLocalVarStep = 31
                ' The lists start with "ph" and "?", so in the current build order neither begins
                ' with a comma. These trims matter only if the first item appended is ever one
                ' that starts with a comma.
                If Strings.Left(vstrFields.Trim, 1) = "," Then
                    vstrFields = Strings.Right(vstrFields.Trim, Len(vstrFields) - 1)
                End If
                If Strings.Left(vstrValues.Trim, 1) = "," Then
                    vstrValues = Strings.Right(vstrValues.Trim, Len(vstrValues) - 1)
                End If
                m_intLocalVarStep = 32
                WriteLogFilesCallCenter("Updating call recorded")


                m_intLocalVarStep = 33

                m_intLocalVarStep = 34
                ' The statement ends up as Insert into dtLmCRQu70112
                ' (ph,nm,CllTp,sttus,Cmpng,usrAcc,dt,tm,InctmIni,Incsttus,cllid,ani,QueueEnbld,Intcll,svcslvlcfg)
                ' values
                ' (?,?,'Inbound','OFFERED',?,'OFFERED',date,'time',date,'OFFERED',?,?,1,internal,level).
                ' That gives five placeholders for the five collected values.
                sqlString = "Insert into dtLmCRQu70112 ( " & vstrFields & " )  values (" & vstrValues & ")"
                m_intLocalVarStep = 35

                Try
                    ' As in the lookups, a new connection replaces the shared OLEDB field, and a
                    ' construction failure is swallowed.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                Dim OleDbCmdDialerCmpgCntctsStckQueryr6 As OleDb.OleDbCommand

                OleDbCmdDialerCmpgCntctsStckQueryr6 = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                OleDbCmdDialerCmpgCntctsStckQueryr6.CommandType = CommandType.Text
                ' OLEDB ignores parameter names and binds in the order added. The list order
                ' phone, name, campaign, call id, ANI must therefore stay aligned with the ? marks
                ' in the VALUES text.
                For Each vstrParamValue As String In vlstParamValues
                    OleDbCmdDialerCmpgCntctsStckQueryr6.Parameters.AddWithValue("?", vstrParamValue)
                Next

                Try
                    OledbConnCCDEx1.Open()
                    OleDbCmdDialerCmpgCntctsStckQueryr6.ExecuteNonQuery()

                    OledbConnCCDEx1.Close()

                Catch ex As Exception
                    ' An insert failure is logged as 890002 and the connection is closed. The end
                    ' marker below is still written to the call-center log.
                    UpdateLog("Error 890002 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                    OledbConnCCDEx1.Close()
                End Try
                m_intLocalVarStep = 36
            End If

            WriteLogFilesCallCenter("------------[Saving Recorded Call. End. ]----------------")
        Catch ex As Exception
            ' This catches the rethrow from ODBC parameter setup and any other failure in
            ' preparing the insert, so the method always returns normally.
            UpdateLog("Error 91011 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub



End Class
