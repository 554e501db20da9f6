' Resets the form's dialer, VoIP and campaign state to fixed starting values, looks up an incoming
' caller's name or customer number by phone, and records an offered inbound call in the call queue
' table. Each database method picks one of two routes from
' m_gvintWorkingStoreProc_SQLServer_Enabled: an ODBC stored procedure on the shared
' sqlConncnConEvviTix, or an OLE DB command on a new OledbConnEvviTix1 built from
' gStrConnectionStringDB1. Both routes open and close the connection inside the method. The
' form-level sqlString and m_gvstrTodayDate are overwritten along the way. Database errors are
' caught and written through UpdateLog to Logfile.txt in the current directory, so callers get an
' empty or zero result instead of an exception.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO
Imports NAudio.Wave
Imports System.Data.Odbc

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form
#Region "VariablesInits"
    ''' <summary>
    ''' Puts the predictive dialer, SIP login, paging, incoming-call, double-line and campaign-grid
    ''' fields back to fixed starting values. Most flags become False, strings empty and counters
    ''' zero, but several deliberately start True, such as vBoolUsingTapiEx,
    ''' varBoolInitializingDialer, MyEventDialingFromCallStation, vBoolchkEnableCallBackOrders and
    ''' vboolStopDialerLoading.
    ''' </summary>
    Public Sub InitVariables()
        Dim lintStep As Integer = 0
        vgPDTimerStoppedbySales = False

        ' Both live-monitoring broadcast flags start False, so neither a start nor a stop of
        ' broadcasting is pending.
        vboolLiveMonitoringStartBroadCasting = False
        vboolLiveMonitoringStopBroadCasting = False
        'set global vars
        vgboolOrderFormRxCalledFrom = 3

        ' Connected-call count and total connected duration restart at zero, so predictive dialer
        ' totals count only from this reset.
        vcntPredictiveDialerTotalCallConnected = 0
        vcntPredictiveDialerTotalDurationCallConnected = 0
        vboolInternalIncomingCallPBX = False
        vboolAnsweringCallOnBusy = False
        ' Every SIP login value is emptied and the line count set to zero, so no credentials,
        ' proxy or display name carry over from an earlier session, and the registration flag
        ' starts False.
        vboolVoIpSipRegisterToSipProxy = False
        vstrVoIpSipLoginUserId = ""
        vstrVoIpSipExtHostName = ""
        vstrVoIpSipPassword = ""
        vstrVoIpSipAuthorizedUserId = ""
        vstrVoIpSIPProxyServer = ""
        vstrVoIpSipOutBoundProxyServer = ""
        vstrVoIpSipDisplayName = ""
        vintVoIpSipTotalLine = 0
        vboolUseGeneralVoIpSipLoginParameters = False
        vboolUseGeneralVoIpSipDisplayName = False
        vboolUseGeneralSipProxyServer = False
        vboolDialerRunningStatusOffLine = False


        'Recording autoencoder
        lintStep = 10
        vBoolCallAllreadyLiveMonitored = False
        vboolRunningAutoEncoder = False
        vboolPDDialerRunningOnPBx = False
        vboolDialerSetBackGround = False
        lintStep = 1
        ' Unlike the flags around it, this one starts True.
        vBoolUsingTapiEx = True

        lintStep = 12
        vlngOnInboundCallerIdType = 0
        vstrMessagesPickupString = ""

        vboolHangupDialNextOnClientHangupPhone = False

        ' Paging of the uploaded list is switched off, and its quantity, position and reload
        ' quantity start at zero.
        vboolActivatePaginUplooadList = False
        vintPaginListQty = 0
        vintPaginListPos = 0
        vintPaginListQtyReload = 0
        vboolGlobalVoipDialerHangupActiveCall = False
        vgBoolPredictiveDialerCampaignStarted = False
        vboolPDDialerDialingManual = False
        ' Stamps the login start with the current local time at the moment of the reset.
        varLoginDialerStartTime = Now
        vBoolDeleteAllMessage = False


        'Define as a call from agent browser
        gmboolvarDialerOnOutBoundCall = False
        'Define if a dialer is starting task
        varBoolInitializingDialer = True
        ' Clears every per-call state flag (callback, talking, incoming detected, answered,
        ' rejected, canceled, dialing and mute), so no earlier call's state survives the reset.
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
        ' Callback orders stay enabled by default.
        vBoolchkEnableCallBackOrders = True
        vboolOptionPhoneDeviceMuteOnOff = False
        vboolRemoteHangUpPhoneByAgent = False

        ' Second-line ringing state and its answer, reject and hold choices all start cleared.
        vboolOnAnotherCallRingingDoubleLine = False
        vboolOnAnotherCallRingingDoubleLineAnswer = False
        vboolOnAnotherCallRingingDoubleLineReject = False
        vboolOnAnotherCallRingingDoubleLineHold = False

        vboolCurrCallonHoldFromRemote = False
        vboolCurrallonTransfertoFromRemote = False

        vBoolDownloadListFromServerDefault = False
        vstrLastFilterListToSQL = ""
        ' This grid position starts at 1, not 0.
        gridfilaFacturaTiming = 1
        ' Starts True, unlike the other dialer flags in this block.
        vboolStopDialerLoading = True
        vboolAgentWebBrowserAdminUser = False
        vboolActiveForwardOnExtension = False
        vboolEnabledMultipleExtensionsOnCab = False
        ' Three groups of grid layout settings are emptied with the same pattern: campaign
        ' history, client campaign station and agent campaign result. Each group holds a table
        ' name, display and real field lists, lengths, positions, a start date and a column count
        ' of zero.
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

        ' The voicemail control digits for play, next, repeat and delete start empty.
        vstrDigitPlayMessages = ""
        vstrDigitNextMessages = ""
        vstrDigitRepeatMessages = ""
        vstrDigitDeleteMessages = ""
        'Onlinecall
        lintStep = 13
        ' The setting that refuses a second ringing call with a local message starts True, while
        ' its displayed-message flag starts False.
        vboolCFGOnCallRingingDoubleLineNotAcceptSetLocMsg = True
        vboolOnCallRingingDoubleLineMsgDisplayed = False

        vThrewayTransferCallTypeTechSettedOnHookFlash = True

        'Define if call was called from client master
        vBoolClientMasterCalledFromDialer = True

        'Define if call was called from agent browser
        vBoolAgentBrowserCalledFromDialer = True

        'No call setup.
        vboolRemoteAnswerOnIncomingCall = False
        ' Call blending, the multiple-call restriction, the incoming-call dialog flag and the
        ' local answer-machine flag all start off.
        vboolPDEnabledCallBlendingCampaign = False
        vboolPDDisallowAgentsManageMultipleCallsCampaign = False
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        vboolPDDialerRunningAnswerMachineLocal = False
    End Sub
#End Region
    ''' <summary>
    ''' Returns "" at once for a blank phone or one whose leading numeric value is not positive. For
    ''' example, Val("(555) 123") is 0 because Val stops at the parenthesis, while "555-1234" passes
    ''' as 555. Otherwise it returns the Nm of the last matching row, "NONAME" if that row's name is
    ''' empty or null, and "" when nothing matches or the query fails.
    ''' </summary>
    Public Function FindIncomingCallerName(ByVal fcsPhoneClient As String) As String
        If fcsPhoneClient.Trim = "" Or Val(fcsPhoneClient) <= 0 Then
            Return ""
        End If
        Dim dr As OdbcDataReader
        Dim fcsPhoneClientName As String = ""
        Dim lintStep As Integer = 0
        Dim lblnFindAbsolute As Boolean = False
        Dim vstrWhereStatement As String = ""
        Dim sqlStringStoredPROC As String = ""

        Dim fieldsFromClientMaster As String = "*"
        ' One phone is compared against five phone columns, so any of them can identify the
        ' caller.
        vstrWhereStatement = " where ph = ? or Rsdtlph = ? or OffcePh = ? or Celph = ? or bperPh = ?"
        'Timeout expired issue on call station call 08/09/2021
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
            ' ODBC call-escape syntax with a single positional parameter; the procedure's result
            ' set is read by its Nm column.
            sqlStringStoredPROC = "{call spGetSQLTablesOrderCustomerDetails (?)}"
            Dim cmdStored As New Odbc.OdbcCommand(sqlStringStoredPROC, sqlConncnConEvviTix)
            cmdStored.CommandType = CommandType.StoredProcedure
            Dim param As OdbcParameter
            Try
                ' The phone is trimmed and sent as NVarChar of length 30.
                param = cmdStored.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                param.Value = fcsPhoneClient.Trim
            Catch ex As Exception
                ' If building the parameter fails, the command is disposed and "" is returned
                ' before the connection is touched.
                With Me
                    cmdStored.Dispose()
                End With
                Return ""
            End Try
            lintStep = 6
            Try
                ' Failures while opening, executing or reading close the connection and are logged
                ' as 88001. The method then returns whatever name was gathered before the failure,
                ' usually "".
                sqlConncnConEvviTix.Open()
                dr = cmdStored.ExecuteReader()
                If dr.HasRows Then
                    lintStep = 9
                    ' Each row overwrites the result, so with several matches the last row wins.
                    ' DBNull.ToString gives "", so a null name becomes "NONAME".
                    While dr.Read()
                        If Not String.IsNullOrEmpty(dr("Nm").ToString()) Then
                            fcsPhoneClientName = dr("Nm").ToString.Trim
                        Else
                            fcsPhoneClientName = "NONAME"
                        End If

                    End While
                End If
                sqlConncnConEvviTix.Close()
            Catch exerr As Exception
                sqlConncnConEvviTix.Close()
                UpdateLog("Error 88001 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        Else
            lintStep = 7
            ' The text query is stored in the form-level sqlString, replacing whatever it held.
            sqlString = "select nm from dtCtMstr10101 " & vstrWhereStatement

            Try
                ' A fresh OLE DB connection replaces the shared field on every call.
                OledbConnEvviTix1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmdorderdatail As New OleDbCommand(sqlString, OledbConnEvviTix1)
            cmdorderdatail.CommandType = CommandType.Text
            ' OLE DB binds "?" placeholders by position, not by name, so the same trimmed phone is
            ' added five times, once for each column in the WHERE clause.
            For lintParam As Integer = 1 To 5
                cmdorderdatail.Parameters.AddWithValue("?", fcsPhoneClient.Trim)
            Next
            Try
                OledbConnEvviTix1.Open()
                Dim reader As OleDbDataReader = cmdorderdatail.ExecuteReader()
                If reader.HasRows Then
                    lintStep = 9

                    ' Data is accessible through the DataReader object here.
                    While reader.Read()

                        If Not String.IsNullOrEmpty(reader("Nm").ToString()) Then
                            ' Unlike the ODBC route, the name is taken without Trim here, so
                            ' padded values keep their trailing spaces.
                            fcsPhoneClientName = reader("Nm")
                        Else
                            fcsPhoneClientName = "NONAME"
                        End If

                    End While
                End If
                OledbConnEvviTix1.Close()
            Catch exerr As Exception
                ' OLE DB failures are logged as 88002, and the name found so far is returned.
                UpdateLog("Error 88002 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
                OledbConnEvviTix1.Close()
            End Try

        End If
        Return fcsPhoneClientName

    End Function
    ''' <summary>
    ''' Follows the same lookup as FindIncomingCallerName but reads CdIntCt and returns it as a
    ''' Long. A blank or non-positive phone returns 0 at once, and when no row matches or the value
    ''' is empty the result is also 0.
    ''' </summary>
    Public Function FindIncomingCallerCustNo(ByVal fcsPhoneClient As String) As Long
        If fcsPhoneClient.Trim = "" Or Val(fcsPhoneClient) <= 0 Then
            Return 0
        End If
        Dim dr As OdbcDataReader
        Dim fcsPhoneClientName As String = ""
        Dim lintStep As Integer = 0
        Dim lblnFindAbsolute As Boolean = False
        Dim vstrWhereStatement As String = ""
        Dim sqlStringStoredPROC As String = ""

        Dim fieldsFromClientMaster As String = "*"
        ' The same five-column phone match as the name lookup.
        vstrWhereStatement = " where ph = ? or Rsdtlph = ? or OffcePh = ? or Celph = ? or bperPh = ?"
        'Timeout expired issue on call station call 08/09/2021
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
            ' Calls the same procedure as the name lookup and reads a different column from its
            ' result set.
            sqlStringStoredPROC = "{call spGetSQLTablesOrderCustomerDetails (?)}"
            Dim cmdStored As New Odbc.OdbcCommand(sqlStringStoredPROC, sqlConncnConEvviTix)
            cmdStored.CommandType = CommandType.StoredProcedure
            Dim param As OdbcParameter
            Try
                param = cmdStored.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                param.Value = fcsPhoneClient.Trim
            Catch ex As Exception
                With Me
                    cmdStored.Dispose()
                End With
                ' A failure while building the parameter disposes the command and returns 0.
                Return 0
            End Try
            lintStep = 6
            Try
                sqlConncnConEvviTix.Open()
                dr = cmdStored.ExecuteReader()
                If dr.HasRows Then
                    lintStep = 9
                    ' The last row wins here too, and an empty or null CdIntCt clears the result
                    ' to "".
                    While dr.Read()
                        If Not String.IsNullOrEmpty(dr("CdIntCt").ToString()) Then
                            fcsPhoneClientName = dr("CdIntCt").ToString.Trim
                        Else
                            fcsPhoneClientName = ""
                        End If
                    End While
                End If
                sqlConncnConEvviTix.Close()
            Catch exerr As Exception
                sqlConncnConEvviTix.Close()
                ' This reuses error code 88001 from the name lookup, so the log line alone does
                ' not tell the two lookups apart.
                UpdateLog("Error 88001 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        Else
            lintStep = 7
            ' Selects only CdIntCt, with the same five positional parameters added below.
            sqlString = "select CdIntCt from dtCtMstr10101 " & vstrWhereStatement

            Try
                OledbConnEvviTix1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmdorderdatail As New OleDbCommand(sqlString, OledbConnEvviTix1)
            cmdorderdatail.CommandType = CommandType.Text
            For lintParam As Integer = 1 To 5
                cmdorderdatail.Parameters.AddWithValue("?", fcsPhoneClient.Trim)
            Next
            Try
                OledbConnEvviTix1.Open()
                Dim reader As OleDbDataReader = cmdorderdatail.ExecuteReader()
                If reader.HasRows Then
                    lintStep = 9

                    ' Data is accessible through the DataReader object here.
                    While reader.Read()

                        If Not String.IsNullOrEmpty(reader("CdIntCt").ToString()) Then
                            ' The reader value is converted to a string on assignment, without
                            ' Trim.
                            fcsPhoneClientName = reader("CdIntCt")
                        Else
                            fcsPhoneClientName = ""
                        End If

                    End While
                End If
                OledbConnEvviTix1.Close()
            Catch exerr As Exception
                ' Shares code 88002 with the name lookup.
                UpdateLog("Error 88002 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
                OledbConnEvviTix1.Close()
            End Try

        End If
        ' An empty result becomes "0", so CLng returns 0 instead of failing on "". For example,
        ' "12345" gives 12345 and "" gives 0.
        If fcsPhoneClientName.Trim = "" Then
            fcsPhoneClientName = "0"
        End If
        Return CLng(fcsPhoneClientName.Trim)

    End Function
    'Creates a record on when call is inbound and record file is linked with the record on the table.
    Public Sub InsertRecordedCallQueue(ByVal pstrPhoneCallingNow As String, ByVal pstrNameCallingNow As String, ByVal pdate As Date, ByVal ptime As Date, ByVal pstrCallId As String, ByVal pstrAni As String, ByVal pintInternalCall As Integer, ByVal plngServicesLvl As Long)

        ' Writes one inbound queue row for a call. An empty name becomes NONAME and an empty phone
        ' becomes NOPHONE before either route runs. Status, user action and incoming status are
        ' always written as OFFERED, whatever the caller passes.
        WriteLogFilesCallCenter("------------[Saving Recorded Call. Started. ]----------------")
        Dim lintStep As Integer = 0
        Dim lstrFieldList As String = ""
        Dim lstrFieldQuestionList As String = ""
        Dim lstrStoredProcName As String = ""
        Dim pstrname As String = ""
        Dim fstrCustName As String = ""
        Dim lstrParamValues As New List(Of String)

        Try
            lintStep = 2
            pstrname = pstrNameCallingNow
            If pstrname = "" Then
                pstrname = "NONAME"
            End If
            If pstrPhoneCallingNow = "" Then
                pstrPhoneCallingNow = "NOPHONE"
            End If
            ' A blank shared dialer action status is set to OFFERED. The insert itself does not
            ' read it, because it writes OFFERED as a literal.
            If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                varStrStatusUserAccionFromDialerAuto = "OFFERED"
            End If
            lintStep = 3
            WriteLogFilesCallCenter("Setting parameters")

            ' Holds today's formatted date; the classic route overwrites it below with dates
            ' derived from pdate.
            m_gvstrTodayDate = FormatDateInUse(Now())
            '--------------------------------------------------------------------

            'Stored Procedure Sub Routine Being Called 
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' Sixteen positional placeholders, one for each parameter added below. ODBC binds
                ' them by order, so the Add calls must stay in the procedure's parameter order.
                lstrStoredProcName = "{call spInsertSQLTable70112CllQueuer3 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                Dim cmdStored As New Odbc.OdbcCommand(lstrStoredProcName, sqlConncnConEvviTix)
                cmdStored.CommandType = CommandType.StoredProcedure
                Dim param As OdbcParameter
                Try
                    param = cmdStored.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    param.Value = pstrPhoneCallingNow.Trim
                    lintStep = 448
                    param = cmdStored.Parameters.Add("@Nm", Odbc.OdbcType.NVarChar, 80)
                    param.Value = pstrname.Trim
                    param = cmdStored.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60)
                    param.Value = "Inbound"
                    param = cmdStored.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                    ' Only this route sends the ACD group; the classic INSERT has no group column.
                    param.Value = varDialerAcdGroupSelected.Trim
                    lintStep = 456
                    param = cmdStored.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                    param.Value = "OFFERED"
                    param = cmdStored.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                    param.Value = gvarDialerCampaignSelected.Trim
                    param = cmdStored.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                    param.Value = "OFFERED"
                    fstrCustName = pdate.ToString("yyyyMMdd")
                    param = cmdStored.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                    param.Value = pdate
                    fstrCustName = ptime.ToString("HH:mm:ss")
                    param = cmdStored.Parameters.Add("@tm", Odbc.OdbcType.DateTime)
                    param.Value = ptime
                    fstrCustName = ptime.ToString("HH:mm:ss")
                    ' InctmIni receives pdate, not ptime.
                    param = cmdStored.Parameters.Add("@InctmIni", Odbc.OdbcType.DateTime)
                    param.Value = pdate
                    lintStep = 460
                    param = cmdStored.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                    param.Value = "OFFERED"

                    param = cmdStored.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                    param.Value = pstrCallId.Trim
                    param = cmdStored.Parameters.Add("@ani", Odbc.OdbcType.NVarChar, 30)
                    param.Value = pstrAni.Trim

                    ' The queue-enabled flag is always 1.
                    param = cmdStored.Parameters.Add("@QueueEnbld", Odbc.OdbcType.Int)
                    param.Value = 1
                    param = cmdStored.Parameters.Add("@Intcll", Odbc.OdbcType.Int)
                    param.Value = pintInternalCall
                    param = cmdStored.Parameters.Add("@svcslvlcfg", Odbc.OdbcType.BigInt)
                    param.Value = plngServicesLvl
                Catch ex As Exception
                    With Me
                        cmdStored.Dispose()
                    End With
                    ' Rethrows to the outer handler, which logs 91011; in that case no insert runs
                    ' and the end marker line is not written.
                    Throw
                End Try
                lintStep = 6
                Try
                    ' An execution failure is logged as 890001 and absorbed, so the end marker
                    ' line is still written.
                    sqlConncnConEvviTix.Open()
                    cmdStored.ExecuteNonQuery()
                    sqlConncnConEvviTix.Close()
                Catch exerr As Exception
                    sqlConncnConEvviTix.Close()
                    UpdateLog("Error 890001 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
                End Try
                'End Stored Procedure Sub Routine Being Called 
            Else
                '--------------------------------------------------------------------
                'Classic Sub Routine Being Called 
                lstrFieldList = "ph" '30
                ' Builds two parallel lists, field names and value expressions. Caller-supplied
                ' strings become "?" placeholders whose values go into lstrParamValues in the same
                ' order. Constants, dates and numbers are spliced in as literal SQL text.
                lstrFieldQuestionList = "?"
                lstrParamValues.Add(pstrPhoneCallingNow.Trim)

                lintStep = 8
                lstrFieldList += ",nm"
                lstrFieldQuestionList += ",?"
                lstrParamValues.Add(pstrname.Trim)

                lintStep = 9
                lstrFieldList += ",CllTp"
                ' The literal 'Inbound' is written in place of a placeholder, so nothing is added
                ' to lstrParamValues.
                lstrFieldQuestionList += ",'Inbound'"

                lintStep = 10

                lintStep = 11

                lintStep = 12
                lstrFieldList += ",sttus" '30
                lstrFieldQuestionList += ",'OFFERED'"

                lstrFieldList += ",Cmpng"
                lstrFieldQuestionList += ",?"
                lstrParamValues.Add(gvarDialerCampaignSelected.Trim)

                lstrFieldList += ",usrAcc"
                lstrFieldQuestionList += ",'OFFERED'"

                lintStep = 18

                ' The text FormatDateInUse returns is spliced in unquoted, so it must already be a
                ' literal the database accepts.
                m_gvstrTodayDate = FormatDateInUse(pdate)
                lstrFieldList += ",dt"
                lstrFieldQuestionList += "," & m_gvstrTodayDate

                lintStep = 19
                lstrFieldList += ",tm"
                ' The HH pattern is the 24-hour clock, so a ptime of 15:45:10 is written as
                ' '15:45:10'.
                lstrFieldQuestionList += ",'" & ptime.ToString("HH:mm:ss") & "'"

                ' Formatting pdate to yyyyMMdd and parsing it back with the invariant culture
                ' drops the time part, so a pdate carrying 15:45 becomes the same day at midnight
                ' before formatting.
                fstrCustName = pdate.ToString("yyyyMMdd")

                m_gvstrTodayDate = FormatDateInUse(Date.ParseExact(fstrCustName, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture))
                lstrFieldList += ",InctmIni"
                lstrFieldQuestionList += "," & m_gvstrTodayDate

                lintStep = 30
                lstrFieldList += ",Incsttus"
                lstrFieldQuestionList += ",'OFFERED'"

                '----------------------------------------------
                lstrFieldList += ",cllid"
                lstrFieldQuestionList += ",?"
                lstrParamValues.Add(pstrCallId.Trim)
                lstrFieldList += ",ani"
                lstrFieldQuestionList += ",?"
                lstrParamValues.Add(pstrAni.Trim)

                lstrFieldList += ",QueueEnbld"
                ' Numbers are concatenated as text, so pintInternalCall 0 and plngServicesLvl 3
                ' append ",0" and ",3".
                lstrFieldQuestionList += "," & 1

                lstrFieldList += ",Intcll"
                lstrFieldQuestionList += "," & pintInternalCall

                lstrFieldList += ",svcslvlcfg"
                lstrFieldQuestionList += "," & plngServicesLvl

                lintStep = 31
                'Remove first , from field list and values list
                If Microsoft.VisualBasic.Left(lstrFieldList.Trim, 1) = "," Then
                    lstrFieldList = Microsoft.VisualBasic.Right(lstrFieldList.Trim, Microsoft.VisualBasic.Len(lstrFieldList) - 1)
                End If
                If Microsoft.VisualBasic.Left(lstrFieldQuestionList.Trim, 1) = "," Then
                    lstrFieldQuestionList = Microsoft.VisualBasic.Right(lstrFieldQuestionList.Trim, Microsoft.VisualBasic.Len(lstrFieldQuestionList) - 1)
                End If

                lintStep = 32
                WriteLogFilesCallCenter("Updating call recorded")
                lintStep = 33

                lintStep = 34
                ' With ptime 15:45:10 this yields "Insert into dtLmCRQu70112 (
                ' ph,nm,CllTp,sttus,Cmpng,usrAcc,dt,tm,InctmIni,Incsttus,cllid,ani,QueueEnbld,Intcll,svcslvlcfg
                ' ) values
                ' (?,?,'Inbound','OFFERED',?,'OFFERED',<date>,'15:45:10',<date>,'OFFERED',?,?,1,0,3)".
                ' That is fifteen columns and five placeholders.
                sqlString = "Insert into dtLmCRQu70112 ( " + lstrFieldList + " )  values (" + lstrFieldQuestionList + ")"

                lintStep = 35
                Try
                    OledbConnEvviTix1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception

                End Try
                Dim cmdnewOrder1 As New OleDbCommand(sqlString, OledbConnEvviTix1)
                cmdnewOrder1.CommandType = CommandType.Text
                ' Values are added in list order (phone, name, campaign, call id, ANI) to match
                ' the positional "?" marks.
                For Each lstrParamValue As String In lstrParamValues
                    cmdnewOrder1.Parameters.AddWithValue("?", lstrParamValue)
                Next
                Try
                    OledbConnEvviTix1.Open()
                    cmdnewOrder1.ExecuteNonQuery()
                    OledbConnEvviTix1.Close()
                Catch exerr As Exception
                    ' An OLE DB failure is logged as 890002 and absorbed, and the end marker line
                    ' is still written.
                    UpdateLog("Error 890002 " & exerr.Message, CurDir.Trim & "\Logfile.txt")
                    OledbConnEvviTix1.Close()
                End Try
                lintStep = 36
                'End Classic Sub Routine Being Called 
            End If
            '--------------------------------------------------------------------
            WriteLogFilesCallCenter("------------[Saving Recorded Call. End. ]----------------")
        Catch ex As Exception
            ' Any error outside the two inner Try blocks, a failed parameter setup included, ends
            ' here, logged as 91011, and the end marker line is not written.
            UpdateLog("Error 91011 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
End Class
