' Handles answering and routing of incoming ACD calls for the frmCMS form. One routine looks up
' routing options for a skill set and keypad entry, either through an ODBC stored procedure or an
' OLE DB table query. The other three accept a call onto a free line: one does it automatically
' from the queue, and two do it manually from the incoming-call grid. The answering routines share
' a sequence: FindLine picks a line number, per-line arrays are filled for that index, and
' vsuao.AcceptCall takes the call. Only on success is the call id removed from the list and the
' history, queue or duration records updated. They also set the shared flags
' vboolRemoteAnswerOnIncomingCall and gmboolvarDialerAnsweringCall to record how the current call
' was answered.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.DBNull
Imports System.Math
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form


#Region "transfering calls through ACD   FROM CALLSTATION PROGRAM"
    ''' <summary>
    ''' Reads the routing rows for a skill set and keypad entry and scans them for a target
    ''' extension, stopping at the first row that yields a non-empty one. Each row's rtnOptId is cut
    ''' to its first three characters to pick a case. For example, "C1-2001" becomes "C1-" and reads
    ''' the extension from rtnOptExt. "B1" stays "B1" and looks the extension up by caller phone.
    ''' "B1-x" becomes "B1-" and falls to Case Else, doing nothing. The scan results are held only
    ''' in locals.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnAcdDefaultRouting(ByVal acdDNISno As String, _
                                        ByVal acdCallerIdno As String, _
                                        ByVal acdCallerIdName As String, _
                                        ByVal acdRoutingBase As Integer, _
                                        ByVal acdSkillSetFound As String, _
                                        ByVal acdRoutingKeyPad As String)
        Dim cntvalid As Integer = 0
        Dim vstrSqLst As String = ""
        Dim vstrOptionName As String
        Dim vstrOptionDnis As String
        Dim vStrIncomingCallOrginPhoneNo As String = ""
        Dim vintNbrOfCalssToGetNextOutbound As Integer
        Dim vboolFind As Boolean
        Dim vboolFindAnnouncement As Boolean
        Dim vboolFindExtProg As Boolean
        Dim varTransferringCallExtension As String = ""
        vstrOptionName = ""
        vstrOptionDnis = ""
        vintNbrOfCalssToGetNextOutbound = 0
        vboolFind = False
        vboolFindAnnouncement = False
        vboolFindExtProg = False
        ' These three writes leave the counter at 0, so the B1 and D1 lookups below use the caller
        ' ID rather than the DNIS.
        vintNbrOfCalssToGetNextOutbound = 0
        vintNbrOfCalssToGetNextOutbound = 1
        vintNbrOfCalssToGetNextOutbound = 0
        vboolFind = False
        vboolFindAnnouncement = False
        vboolFindExtProg = False
        ' A keypad value of "-1" means there is nothing to route, so no query is made.
        If acdRoutingKeyPad = "-1" Then
            Exit Sub
        End If
        Try
            ' When the stored-procedure flag is 1, only the ODBC path runs: both its success and
            ' error branches exit before the OLE DB query further down is reached.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                ' ODBC call-escape syntax; the two ? markers are bound by position, so the
                ' parameters must be added in this order whatever names they carry.
                vstrSqLst = "{call spGetSQLACDRatv55102 (?,?)}"
                Dim vOdbcCommand As New System.Data.Odbc.OdbcCommand(vstrSqLst, sqlConncnConCCDEx)
                vOdbcCommand.CommandType = CommandType.StoredProcedure
                Dim sqlParam As System.Data.Odbc.OdbcParameter
                Try
                    ' Both values are trimmed before binding; the skill set is declared as
                    ' NVarChar 60 and the keypad as NVarChar 20.
                    sqlParam = vOdbcCommand.Parameters.Add("@MnuNm", OdbcType.NVarChar, 60)
                    sqlParam.Value = acdSkillSetFound.Trim
                    sqlParam = vOdbcCommand.Parameters.Add("@IdKyPd", OdbcType.NVarChar, 20)
                    sqlParam.Value = acdRoutingKeyPad.Trim
                Catch ex As Exception
                End Try

                Dim vOdbcSqlDatareader00 As System.Data.Odbc.OdbcDataReader
                Try
                    ' The shared connection is opened per call and closed on both the success and
                    ' the error branch, so it is not left open between calls.
                    sqlConncnConCCDEx.Open()
                    vOdbcSqlDatareader00 = vOdbcCommand.ExecuteReader()
                    If vOdbcSqlDatareader00.HasRows Then
                        Do While vOdbcSqlDatareader00.Read
                            ' A NULL or empty rtnOptId becomes "", which falls to Case Else and
                            ' only increments cntvalid.
                            If Not String.IsNullOrEmpty(vOdbcSqlDatareader00("rtnOptId").ToString) Then
                                vstrOptionDnis = vOdbcSqlDatareader00("rtnOptId").ToString.Trim
                            Else
                                vstrOptionDnis = ""
                            End If
                            vstrOptionName = Strings.Left(vstrOptionDnis.Trim, 3)
                            Select Case vstrOptionName
                                ' A bare "A1" id matches this case but does nothing; only "A1-"
                                ' takes a fixed extension from the rtnOptExt column of the same
                                ' row.
                                Case "A1", "A1-"
                                    If vstrOptionName = "A1-" Then
                                        If Not String.IsNullOrEmpty(vOdbcSqlDatareader00("rtnOptExt").ToString) Then
                                            varTransferringCallExtension = vOdbcSqlDatareader00("rtnOptExt").ToString.Trim
                                        Else
                                            varTransferringCallExtension = ""
                                        End If
                                        If Not varTransferringCallExtension.Trim = "" Then
                                            vboolFind = True
                                            Exit Do
                                        End If
                                    End If
                                ' B1 routes by customer record: it finds the caller's row in the
                                ' campaign client table by the "ph" column and takes the group
                                ' extension from the AcdGrpNm/AcdGrpExt columns.
                                Case "B1"
                                    If vstrOptionName = "B1" Then
                                        If vintNbrOfCalssToGetNextOutbound = 0 Then
                                            vStrIncomingCallOrginPhoneNo = acdCallerIdno.Trim()
                                        End If
                                        If vintNbrOfCalssToGetNextOutbound = 1 Then
                                            vStrIncomingCallOrginPhoneNo = acdDNISno.Trim()
                                        End If
                                        ' An empty result means no match, and the loop moves on to
                                        ' the next row.
                                        varTransferringCallExtension = FindCustomerExtension(vgstrClientTableNameCampaign, "ph", vStrIncomingCallOrginPhoneNo.Trim(), "AcdGrpNm", "AcdGrpExt")
                                        If Not varTransferringCallExtension.Trim = "" Then
                                            vboolFind = True
                                            Exit Do
                                        End If
                                    End If
                                ' Same handling as A1-: only the "C1-" form reads rtnOptExt, and a
                                ' bare "C1" id is ignored.
                                Case "C1", "C1-"
                                    If vstrOptionName = "C1-" Then
                                        If Not String.IsNullOrEmpty(vOdbcSqlDatareader00("rtnOptExt").ToString) Then
                                            varTransferringCallExtension = vOdbcSqlDatareader00("rtnOptExt").ToString.Trim
                                        Else
                                            varTransferringCallExtension = ""
                                        End If
                                        If Not varTransferringCallExtension.Trim = "" Then
                                            vboolFind = True
                                            Exit Do
                                        End If
                                    End If
                                ' Same lookup as B1, but the extension comes from the salesman
                                ' columns Slsmn/SlsmnExt instead of the ACD group columns.
                                Case "D1"
                                    If vstrOptionName = "D1" Then
                                        If vintNbrOfCalssToGetNextOutbound = 0 Then
                                            vStrIncomingCallOrginPhoneNo = acdCallerIdno.Trim()
                                        End If
                                        If vintNbrOfCalssToGetNextOutbound = 1 Then
                                            vStrIncomingCallOrginPhoneNo = acdDNISno.Trim()
                                        End If
                                        varTransferringCallExtension = FindCustomerExtension(vgstrClientTableNameCampaign, "ph", vStrIncomingCallOrginPhoneNo.Trim(), "Slsmn", "SlsmnExt")
                                        If Not varTransferringCallExtension.Trim = "" Then
                                            vboolFind = True
                                            Exit Do
                                        End If
                                    End If
                                ' E1 and H1 ids, with or without the dash, are recognised but take
                                ' no action here.
                                Case "E1", "E1-"
                                Case "H1", "H1-"
                                Case "I1"
                                    ' I1 and J1 only raise flags and do not end the scan, so later
                                    ' rows can still produce an extension.
                                    vboolFindAnnouncement = True
                                Case "J1"
                                    vboolFindExtProg = True
                                Case Else
                            End Select
                            ' Counts the rows that were scanned without ending the loop with a
                            ' match.
                            cntvalid += 1
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()
                    Exit Sub
                Catch ex2 As Exception
                    ' Failures in the ODBC path are logged as 91010 to Logfile.txt in the current
                    ' directory, and the routine returns without trying the OLE DB path.
                    UpdateLog("Error 91010 " + ex2.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
                    If sqlConncnConCCDEx IsNot Nothing Then sqlConncnConCCDEx.Close()
                    Exit Sub
                End Try
            End If
            ' OLE DB fallback against table dtAcRatv55102 with the same two filters. It writes the
            ' class-level sqlString and rebuilds the OledbConnCCDEx1 field from
            ' gStrConnectionStringDB1 on every call.
            sqlString = "select * from dtAcRatv55102 where MnuNm = ?  and IdKyPd = ?"
            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            Dim sqlCommand As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            ' OLE DB ? placeholders are positional, so MnuNm must be added before IdKyPd to line
            ' up with the WHERE clause.
            sqlCommand.Parameters.AddWithValue("@MnuNm", acdSkillSetFound.Trim)
            sqlCommand.Parameters.AddWithValue("@IdKyPd", acdRoutingKeyPad.Trim)
            Dim vOdbcSqlDatareader As System.Data.OleDb.OleDbDataReader
            sqlCommand.CommandType = CommandType.Text
            Try
                OledbConnCCDEx1.Open()
                vOdbcSqlDatareader = sqlCommand.ExecuteReader()
                If vOdbcSqlDatareader.HasRows Then
                    ' The row scan repeats the ODBC branch case for case, so a change to the
                    ' option rules must be made in both loops.
                    Do While vOdbcSqlDatareader.Read
                        If Not String.IsNullOrEmpty(vOdbcSqlDatareader("rtnOptId").ToString) Then
                            vstrOptionDnis = vOdbcSqlDatareader("rtnOptId").ToString.Trim
                        Else
                            vstrOptionDnis = ""
                        End If
                        vstrOptionName = Strings.Left(vstrOptionDnis.Trim, 3)
                        Select Case vstrOptionName
                            Case "A1", "A1-"
                                If vstrOptionName = "A1-" Then
                                    If Not String.IsNullOrEmpty(vOdbcSqlDatareader("rtnOptExt").ToString) Then
                                        varTransferringCallExtension = vOdbcSqlDatareader("rtnOptExt").ToString.Trim
                                    Else
                                        varTransferringCallExtension = ""
                                    End If
                                    If Not varTransferringCallExtension.Trim = "" Then
                                        vboolFind = True
                                        Exit Do
                                    End If
                                End If
                            Case "B1"
                                If vstrOptionName = "B1" Then
                                    If vintNbrOfCalssToGetNextOutbound = 0 Then
                                        vStrIncomingCallOrginPhoneNo = acdCallerIdno.Trim()
                                    End If
                                    If vintNbrOfCalssToGetNextOutbound = 1 Then
                                        vStrIncomingCallOrginPhoneNo = acdDNISno.Trim()
                                    End If
                                    varTransferringCallExtension = FindCustomerExtension(vgstrClientTableNameCampaign, "ph", vStrIncomingCallOrginPhoneNo.Trim(), "AcdGrpNm", "AcdGrpExt")
                                    If Not varTransferringCallExtension.Trim = "" Then
                                        vboolFind = True
                                        Exit Do
                                    End If
                                End If
                            Case "C1", "C1-"
                                If vstrOptionName = "C1-" Then
                                    If Not String.IsNullOrEmpty(vOdbcSqlDatareader("rtnOptExt").ToString) Then
                                        varTransferringCallExtension = vOdbcSqlDatareader("rtnOptExt").ToString.Trim
                                    Else
                                        varTransferringCallExtension = ""
                                    End If
                                    If Not varTransferringCallExtension.Trim = "" Then
                                        vboolFind = True
                                        Exit Do
                                    End If
                                End If
                            Case "D1"
                                If vstrOptionName = "D1" Then
                                    If vintNbrOfCalssToGetNextOutbound = 0 Then
                                        vStrIncomingCallOrginPhoneNo = acdCallerIdno.Trim()
                                    End If
                                    If vintNbrOfCalssToGetNextOutbound = 1 Then
                                        vStrIncomingCallOrginPhoneNo = acdDNISno.Trim()
                                    End If
                                    varTransferringCallExtension = FindCustomerExtension(vgstrClientTableNameCampaign, "ph", vStrIncomingCallOrginPhoneNo.Trim(), "Slsmn", "SlsmnExt")
                                    If Not varTransferringCallExtension.Trim = "" Then
                                        vboolFind = True
                                        Exit Do
                                    End If
                                End If
                            Case "E1", "E1-"
                            Case "H1", "H1-"
                            Case "I1"
                                vboolFindAnnouncement = True
                            Case "J1"
                                vboolFindExtProg = True
                            Case Else
                        End Select
                        cntvalid += 1
                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                ' Reader or connection failures here are logged as 91010 and close the connection.
                ' Errors outside both inner blocks are logged as 91016.
                UpdateLog("Error 91010 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
                If OledbConnCCDEx1 IsNot Nothing Then OledbConnCCDEx1.Close()
            End Try
        Catch ex As Exception
            UpdateLog("Error 91016 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Accepts a queued ACD call automatically on the first free line and records the outcome in
    ''' the routing history and the recorded queue. vboolTransferingCallToStationOnStart is set here
    ''' and cleared on every exit path, including the early returns and the exception handler.
    ''' vintRespnseStep marks the stage reached so the error log shows where a failure happened.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnAcdQueue(ByVal acdCallId As String, _
                                        ByVal acdDNISno As String, _
                                        ByVal acdCallerIdno As String, _
                                        ByVal acdCallerIdName As String, _
                                        ByVal acdSkillSetFound As String, _
                                        ByVal acdQIndex As Long)
        vboolTransferingCallToStationOnStart = True
        Dim vintRespnseStep As Integer = 0
        Dim varTransferringCallExtension As String = ""
        Dim vboolVdnExpotPrgCisfun As Boolean = False
        Dim vboolVdnExpotPrgMocha As Boolean = False
        Dim vboolVdnExpotPrgRingCentral As Boolean = False
        Dim varTransferringCallCallId As String = ""
        Dim varCtiRtrTpe As String = ""
        Dim vdteIncomingCallOrginTmeOffrdQue As Date
        Dim tmpresult As Integer
        Dim vlngLineAcdNo As Long
        Dim vStrIncomingCallOrginPhoneNo As String
        Dim vStrIncomingCallOrginAccountNo As String
        Dim vStrComments As String = ""
        vStrIncomingCallOrginPhoneNo = ""
        vStrIncomingCallOrginAccountNo = ""
        tmpresult = 0
        vboolVdnExpotPrgCisfun = False
        vboolVdnExpotPrgMocha = False
        vboolVdnExpotPrgRingCentral = False
        varTransferringCallExtension = ""
        vintRespnseStep = 1
        vStrComments = ""
        vboolVdnExpotPrgRingCentral = False
        vintRespnseStep = 2
        SelectedItemIndex = 0
        vintRespnseStep = 45
        varTransferringCallCallId = acdCallId.Trim()
        varCtiRtrTpe = ""
        vintRespnseStep = 46
        ' While a transfer to the queue is in progress the call is not accepted here:
        ' TimerTickTransfer is enabled, if it is not already running, and the routine returns.
        If vboolTransferingCallToOnQueue Then
            vboolTransferingCallToStationOnStart = False
            If Not TimerTickTransfer.Enabled Then
                TimerTickTransfer.Enabled = True
            End If
            Exit Sub
        End If

        vintRespnseStep = 47
        ' The time the call entered the queue is looked up by call id before answering, so both
        ' the failure and success queue updates below carry the same start time.
        vdteIncomingCallOrginTmeOffrdQue = FindCallIdTimeStarted(varTransferringCallCallId)
        vintRespnseStep = 48
        WriteLogFilesACD("logacd.log", "fmAnswerOnAcdQueue")
        WriteLogFilesACD("logacd.log", "==================")
        Try
            ' Both branches get the line from FindLine, where -1 means no free line. Only the
            ' dialer-on-PBX branch also shows the message in lblDisplayInfo.
            If vboolPDDialerRunningOnPBx Then
                vlngLineAcdNo = FindLine()
                If vlngLineAcdNo = -1 Then
                    lblDisplayInfo.Text = "No line is free"
                    vStrComments = "NO LINE IS FREE"
                    vboolTransferingCallToStationOnStart = False

                    Exit Sub
                End If
            Else
                vlngLineAcdNo = FindLine()
                vintRespnseStep = 50
                If vlngLineAcdNo = -1 Then
                    vStrComments = "NO LINE IS FREE"
                    vboolTransferingCallToStationOnStart = False
                    Exit Sub
                End If
            End If
            vintRespnseStep = 51
            ' The per-line arrays are indexed by the chosen line and filled before AcceptCall, so
            ' the line already carries the call id and caller details when the call arrives on it.
            vArrayStartDialAttempt(vlngLineAcdNo) = Now
            vboolAnswerOnIncomingCallInQueue(vlngLineAcdNo) = True
            vstrCallIDAnswerOnIncomingCallInQueue(vlngLineAcdNo) = varTransferringCallCallId
            vstrCallerIdAnswerOnIncomingCallInQueue(vlngLineAcdNo) = acdCallerIdno
            vstrCallerNameAnswerOnIncomingCallInQueue(vlngLineAcdNo) = acdCallerIdName.Trim
            vintRespnseStep = 53
            ' Passes -1 for both audio arguments, where the manual answer routines pass the
            ' selected audio list index minus one.
            Result = vsuao.AcceptCall(vlngLineAcdNo, varTransferringCallCallId, -1, -1)
            ' On a failed accept the call is still removed from the list and recorded as
            ' DISCONNECTED. The queue update gets 0, an empty line and 0, instead of 1, the line
            ' number and 1 on success.
            If Result = False Then
                ErrorMessages()
                vStrComments = "CALL DISCONNECTED"
                RemoveCallIdFromList(varTransferringCallCallId)
                InsertCallRoutingHistory(acdCallerIdno, _
                 acdCallerIdName, _
                 vStrComments, _
                 varTransferringCallExtension, _
                 acdDNISno, _
                 varTransferringCallExtension, _
                 "DISCONNECTED", _
                 Now, _
                 Now)
                UpdateRecordedCallQueue(varCtiRtrTpe, _
                                        varTransferringCallCallId, _
                                        vdteIncomingCallOrginTmeOffrdQue, _
                                        "DISCONNECTED", _
                                        "CALL DISCONNECTED", _
                                        vStrIncomingCallOrginPhoneNo.Trim, _
                                        vStrIncomingCallOrginAccountNo.Trim, _
                                        varTransferringCallExtension.Trim, _
                                        0, _
                                        "", _
                                        0)
                WriteLogFilesACD("logacd.log", "Call Disconnected " & acdCallerIdno.Trim & " " & acdCallerIdName.Trim & " " & varTransferringCallCallId)
                vboolTransferingCallToStationOnStart = False
                Exit Sub
            End If
            vintRespnseStep = 55
            ' varTransferringCallExtension is not assigned anywhere in this routine, so the
            ' skill-set routing entry for this line and the extension fields in the records below
            ' are all empty strings.
            vstrSkillSetBasedExtensionRoutingTo(vlngLineAcdNo) = varTransferringCallExtension.Trim
            vboolAnswerOnIncomingCallSkillSetBased(vlngLineAcdNo) = True
            WriteLogFilesACD("logacd.log", "Accepted Call " & acdCallerIdno.Trim & " " & acdCallerIdName.Trim & " " & varTransferringCallCallId & " " & vlngLineAcdNo)
            ' Marks the call as answered from the queue, not by the remote or dialer path. The two
            ' manual routines set these flags differently.
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = False
            vintRespnseStep = 58
            RemoveCallIdFromList(varTransferringCallCallId)
            vintRespnseStep = 59
            InsertCallRoutingHistory(acdCallerIdno, _
                                     acdCallerIdName, _
                                     vStrComments, _
                                     varTransferringCallExtension, _
                                     acdDNISno, _
                                     varTransferringCallExtension, _
                                     "QUEUE", _
                                     Now, _
                                     Now)
            UpdateRecordedCallQueue(varCtiRtrTpe, _
                                    varTransferringCallCallId, _
                                    vdteIncomingCallOrginTmeOffrdQue, _
                                    "QUEUE", _
                                    "QUEUE", _
                                    vStrIncomingCallOrginPhoneNo.Trim, _
                                    vStrIncomingCallOrginAccountNo.Trim, _
                                    varTransferringCallExtension.Trim, _
                                    1, _
                                    vlngLineAcdNo.ToString.Trim, _
                                    1)
            WriteLogFilesACD("logacd.log", "==================")
        Catch ex As Exception
            vboolTransferingCallToStationOnStart = False
            If m_gvboolEnabledShowTrnasferCallScreenLog = True Then
                ' The detailed step logs are written only when
                ' m_gvboolEnabledShowTrnasferCallScreenLog is True. The Logfile.txt entry with
                ' code 91016 is always written.
                WriteLogFilesACD("logacdErr.log", "Message: " & Err.Description & ".[fmtapiexansweronacd]" & vintRespnseStep)
                WriteLogFilesACD("logacd.log", "Message: " & Err.Description & ".[fmtapiexansweronacd]" & vintRespnseStep)
            End If
            UpdateLog("Error 91016 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
        vboolTransferingCallToStationOnStart = False
    End Sub
    ''' <summary>
    ''' Answers the call selected in the incoming-call grid. Cell 0 holds the phone, cell 1 the name
    ''' and cell 2 the call id passed to AcceptCall. After a successful accept it records the agent
    ''' call id and queue duration, and can optionally update answer-duration statistics. Any
    ''' exception, including one from a grid with no current row, is logged as 670001.
    ''' </summary>
    Public Sub RemoteAnswerOnIncomingCall()
        Try
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If
            UpdateStatusCallStationMon2("Accepting")

            Dim vintStep As Integer
            ' Cell 2 is read before the line is chosen because the same value is later used as the
            ' fallback call id and as the key removed from the list.
            Dim tmpinspname As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value

            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            Else
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            End If
            vInboundPhone = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(0).Value
            vInboundName = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(1).Value
            ' Name and phone go into both the general per-line slots and the inbound-specific
            ' ones. The name is passed through ClearInvalidCharFromName first, while the phone is
            ' stored as read from the grid.
            varPDNameClientCallingNow(LineNo) = ClearInvalidCharFromName(vInboundName)
            varPDNameClientCallingInboundNow(LineNo) = ClearInvalidCharFromName(vInboundName)
            varPDPhoneClientCallingNow(LineNo) = vInboundPhone
            varPDPhoneClientCallingInboundNow(LineNo) = vInboundPhone
            SetRecordingParamsOnInBound(LineNo)
            ' Start time, end time and result come from the global arrays at
            ' gIncomingCallSelectedItemIndexArray, not at SelectedItemIndex, so the two indexes
            ' must refer to the same call.
            m_vdteIncomingCallAgentStartTime(LineNo) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(LineNo) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(LineNo) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            ' The dialer status is filled from this call's result only when it is blank, so an
            ' earlier non-blank status is kept.
            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(LineNo)
            End If

            ' Both audio list indexes are shifted down by one before being passed to AcceptCall.
            Result = vsuao.AcceptCall(LineNo, tmpinspname, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            ' Prefers the call id the queue holds for this station host, SIP user and salesman. It
            ' falls back to the grid's call id when the lookup returns blank.
            m_vstrIncomingCallCallIdOrdering = FindAgentCallIdFromQueue(varStrStationHostNameMonitoring.Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim)
            If m_vstrIncomingCallCallIdOrdering.Trim = "" Then
                m_vstrIncomingCallCallIdOrdering = tmpinspname
            End If
            m_vStrIncomingCallAgentCallId(LineNo) = m_vstrIncomingCallCallIdOrdering
            m_vstrIncomingCallCallIdOrdering = m_vstrIncomingCallCallIdOrdering
            ' The grid's call id, not the resolved one, is the key removed from the incoming list.
            RemoveCallIdFromList(tmpinspname)
            m_varPDPhoneClientCallIdOrdering = varPDPhoneClientCallingInboundNow(LineNo).Trim
            ' Both branches make the same ACCEPTED update, so a "NOPHONE" caller is recorded
            ' exactly like any other.
            If varPDPhoneClientCallingInboundNow(LineNo).Trim = "NOPHONE" Then
                UpdateCallQueueDuration(LineNo, varPDPhoneClientCallingInboundNow(LineNo).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "ACCEPTED", "ACCEPTED", m_vStrIncomingCallAgentCallId(LineNo), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo), 1)
            Else
                UpdateCallQueueDuration(LineNo, varPDPhoneClientCallingInboundNow(LineNo).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "ACCEPTED", "ACCEPTED", m_vStrIncomingCallAgentCallId(LineNo), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo), 1)
            End If

            ' Selecting row 0 again gives the grid a selected row after the accepted call's entry
            ' was removed.
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            ' Marks the call as remotely answered by the dialer. The queue routine clears both
            ' flags, and the predictive routine sets only the second.
            vboolRemoteAnswerOnIncomingCall = True
            gmboolvarDialerAnsweringCall = True
            ' vboolUpdateStatusCallStationRunning acts as an in-process busy flag: the loop spins
            ' until the flag is False, claims it, updates the statistics and releases it. If it is
            ' still held at the 1000th pass, the flag is cleared and the count reset, so the wait
            ' is bounded. For example, if the flag stays held, pass 1000 clears it and pass 1001
            ' claims it.
            If m_gvintUpdateAnswerDurationCallStation = 1 Then
                vboolWaitingForUpdateFlag = True
                Dim Cnt As Integer = 0
                Do While vboolWaitingForUpdateFlag
                    Cnt += 1
                    If vboolUpdateStatusCallStationRunning = False Then
                        vboolUpdateStatusCallStationRunning = True
                        vboolWaitingForUpdateFlag = False
                        vintStep = 18
                        ' The pre-answer duration is the elapsed time between the ringing start
                        ' and end taken from the global arrays above, stored per line before it is
                        ' reported.
                        m_vstrRecordingPreIncomingCallDuration(LineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo))
                        vintStep = 19
                        ' Sends the duration and both times along with the offered-call and
                        ' handled-call inbound counters under the TtCllOffrd and TtCllHln column
                        ' names.
                        UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(LineNo), _
                                                        m_vdteIncomingCallAgentStartTime(LineNo), _
                                                        m_vdteIncomingCallAgentEndTime(LineNo), _
                                                        "TtCllOffrd", _
                                                        m_vcntCountForTotalOfferedCallsInbound, _
                                                        "TtCllHln", _
                                                        m_vcntCountForTotalHandlinCallsInbound, 0)
                        ' The flag is released right after the update, so a waiting caller can
                        ' claim it on its next pass.
                        vboolUpdateStatusCallStationRunning = False
                        vintStep = 20
                        Exit Do
                    ElseIf Cnt >= 1000 Then
                        Cnt = 0
                        vboolUpdateStatusCallStationRunning = False
                    End If
                Loop
            End If
        Catch ex As Exception
            UpdateLog("Error 670001 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Answers the grid's selected call for the predictive dialer. It differs from the remote
    ''' answer in how client data is set, and it skips the queue-duration and statistics updates.
    ''' Exceptions are logged as 670002.
    ''' </summary>
    Public Sub fmTAPIExAnswerPredictive()
        Try
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If

            Dim tmpinspname As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value

            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            Else
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            End If

            Dim tmpname As String
            Dim tmpphone As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(0).Value
            tmpname = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(1).Value
            ' When the grid phone differs from the phone already on this line and is not "NONAME",
            ' the client details are loaded by FindClientDataFields. Otherwise the grid name and
            ' phone are copied straight into the line slots.
            If Not tmpphone.Trim = varPDPhoneClientCallingNow(LineNo).Trim And Not tmpphone.Trim = "NONAME" Then
                FindClientDataFields(tmpphone.Trim)
            Else
                varPDNameClientCallingNow(LineNo) = ClearInvalidCharFromName(tmpname)
                varPDPhoneClientCallingInboundNow(LineNo) = tmpphone
            End If
            ' Recording parameters are set after the client details, so they are based on the data
            ' just stored for the line.
            SetRecordingParamsOnInBound(LineNo)

            Result = vsuao.AcceptCall(LineNo, tmpinspname, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            ' The call id is removed only after a successful accept; on failure the routine
            ' returns with the entry still listed.
            RemoveCallIdFromList(tmpinspname)
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            ' A predictive answer counts as answered by the dialer but not remotely, which is the
            ' opposite of the remote routine's first flag.
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = True
        Catch ex As Exception
            UpdateLog("Error 670002 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
    End Sub
End Class
