' Writes one row describing a rejected or missed call into the table dtLmCRcd70110, using one of
' two routes. When both the stored-procedure flag and the database-type flag equal 1, it calls
' spInsertSQLTable70110CllRcdngr2 over the shared ODBC connection with 24 positional parameters.
' Otherwise it concatenates a literal INSERT statement and runs it on a new OLE DB connection
' built from gStrConnectionStringDB1. The first method reads the form's per-line arrays at the
' given line index and writes defaults back into them. The second takes caller, call and agent
' data as arguments and fixes the name, call type, group and file path. Both store a talk duration
' of "00:00:00", drop database failures silently, and log to Logfile.txt only what escapes the
' inner Try blocks.
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbConnection

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    'mejoras recording

    '

    '

    'datosrecording

#Region "Record_CallCenterCampaignRejected"

    ''' <summary>
    ''' Saves the call held on line srcdLineNo as a rejected call. Before saving, it fills in
    ''' missing status, name and phone for that line in the shared per-line arrays, so the arrays
    ''' keep those defaults afterwards.
    ''' </summary>
    Public Sub SaveRecordedCallDurationRejected(ByVal srcdLineNo As Long)

        Dim strTableName As String = ""
        Dim boolSQLStoreProcUsed As Boolean = False
        Dim strSQLStoreProc As String
        Dim intAccessType As Integer
        Dim dblNumberOfRecords As Double
        Dim strNumberOfRecords As String

        Dim strSQLStoreProcCampos As String = ""
        Dim strSQLStoreProcValores As String = ""
        Dim strDateInsert As String = ""


        Dim strFieldNameInUse As String = ""
        Dim strFieldValueInUse As String = ""
        Dim psClientName As String = ""
        Dim strClientPhone As String = ""
        strNumberOfRecords = ""

        intAccessType = 0
        dblNumberOfRecords = 0

        Dim psCallClosedTable As String = ""
        ' Clearing the recording path here means Pthflenm is written as an empty string on both
        ' database routes. This runs before the Try, so an invalid line index throws straight to
        ' the caller.
        varPathFileNameRecordingCallNow(srcdLineNo) = ""

        Try

            intAccessType = 2


            ' The status borrows the dialer user action before that action gets its own fallback
            ' at the step below. If both are empty, the status stays "" even when the action is
            ' later filled from m_vStrIncomingCallAgentResult.
            If varPDStatusClientCallingNow(srcdLineNo) = "" Then
                varPDStatusClientCallingNow(srcdLineNo) = varStrStatusUserAccionFromDialerAuto.Trim
            End If


            ' The call type comparison trims and lower-cases the value, so "Inbound" and " INBOUND
            ' " both match. Anything else, including an empty type, takes the outbound branch.
            If LCase(Trim(varCallTypeRecordingCallNow(srcdLineNo))) = "inbound" Then

                ' The inbound name is trimmed before the empty test, so a blank-only name becomes
                ' "NONAME".
                If Trim(varPDNameClientCallingInboundNow(srcdLineNo)) = "" Then
                    varPDNameClientCallingInboundNow(srcdLineNo) = "NONAME"
                End If

                psClientName = Trim(varPDNameClientCallingInboundNow(srcdLineNo))

            Else

                ' Unlike the inbound test, this one does not trim. A name of only spaces is kept,
                ' and psClientName then trims it to "".
                If varPDNameClientCallingNow(srcdLineNo) = "" Then
                    varPDNameClientCallingNow(srcdLineNo) = "NONAME"
                End If
                psClientName = Trim(varPDNameClientCallingNow(srcdLineNo))

            End If

            If LCase(Trim(varCallTypeRecordingCallNow(srcdLineNo))) = "inbound" Then

                ' The textbox phone is taken only when the inbound phone is empty or "NOPHONE",
                ' and the textbox holds text. A phone already held is kept; with none, "NOPHONE"
                ' is stored.
                If (varPDPhoneClientCallingInboundNow(srcdLineNo) = "" Or varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE") And txtPhoneClient.Text.Trim <> "" Then
                    varPDPhoneClientCallingInboundNow(srcdLineNo) = txtPhoneClient.Text.Trim
                ElseIf varPDPhoneClientCallingInboundNow(srcdLineNo).Trim = "" Then
                    varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE"
                End If

                strClientPhone = varPDPhoneClientCallingInboundNow(srcdLineNo).Trim


            Else

                ' The combo text is used only when no outbound phone is held yet. A phone already
                ' held is kept; with none, "NOPHONE" is stored.
                If varPDPhoneClientCallingNow(srcdLineNo) = "" And cmbNumberToDial.Text.Trim <> "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = cmbNumberToDial.Text.Trim
                ElseIf varPDPhoneClientCallingNow(srcdLineNo).Trim = "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
                End If

                strClientPhone = varPDPhoneClientCallingNow(srcdLineNo).Trim

            End If

            ' After the outbound branch this array value can no longer be empty, so this default
            ' only takes effect on inbound calls. It leaves the outbound phone slot holding
            ' "NOPHONE" for that line.
            If varPDPhoneClientCallingNow(srcdLineNo) = "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
            End If

            ' Fallback for the user action: the agent result recorded for this line is used when
            ' the dialer gave none. The new value is shared state, not per line.
            If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(srcdLineNo)
            End If
            ' Forcing the duration to "00:00:00" makes tmDur "00:00:00" and hh, mm and ss each
            ' "00" on both routes.
            varRecordingCallDuration(srcdLineNo) = "00:00:00"


            '
            Try
                ' ElapsedTimeMS receives the agent start and end times of this line, and only its
                ' first eight characters are kept. A result shorter than eight characters makes
                ' Substring throw, and the catch stores "00:00:00" instead.
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(srcdLineNo), m_vdteIncomingCallAgentEndTime(srcdLineNo))
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = m_vstrRecordingPreIncomingCallDuration(srcdLineNo).Substring(0, 8)
            Catch ex As Exception
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = "00:00:00"
            End Try


            Try

                ' Both flags must equal 1 for the ODBC stored-procedure route; any other
                ' combination falls through to the OLE DB INSERT below.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intAccessType = 443
                    ' The ODBC call escape lists 24 "?" markers. ODBC binds parameters by
                    ' position, not by the "@" names, so the Add calls below must stay in exactly
                    ' this order and count.
                    strSQLStoreProc = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    ' The command uses the shared connection field sqlConncnConCallCenterDEx,
                    ' which this method opens and closes itself. The connection must therefore be
                    ' closed on entry.
                    Dim sqlCmd As New Odbc.OdbcCommand(strSQLStoreProc, sqlConncnConCallCenterDEx)

                    sqlCmd.CommandType = CommandType.StoredProcedure

                    Try

                        Dim newParamSP As Odbc.OdbcParameter

                        ' Sizes set here are the declared NVarChar lengths for each positional
                        ' parameter. A phone longer than 30 characters is passed to the driver
                        ' with that limit.
                        newParamSP = sqlCmd.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        newParamSP.Value = strClientPhone.Trim

                        newParamSP = sqlCmd.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = psClientName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60) ' 'CLLTP
                        newParamSP.Value = varCallTypeRecordingCallNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        newParamSP.Value = varSalesmanId.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varSalesmanName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@cab", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = lblStationInf.Text.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varPDGroupClientCallingNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = varPDStatusClientCallingNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = gvarDialerCampaignSelected.Trim

                        newParamSP = sqlCmd.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varStrStatusUserAccionFromDialerAuto.Trim()

                        ' The date parameter is the start time of the agent leg formatted as eight
                        ' digits year-month-day, matching its declared size of 8.
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("yyyyMMdd")
                        newParamSP = sqlCmd.Parameters.Add("@dt", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        ' "HH" is the 24-hour clock, so 14:05:09 is written as 14:05:09. The same
                        ' format is used for InctmIni and InctmFin.
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@tm", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert


                        ' tmIni and tmFin are fixed at "00:00:00" on this route and on the OLE DB
                        ' route.
                        newParamSP = sqlCmd.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"
                        newParamSP = sqlCmd.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"

                        newParamSP = sqlCmd.Parameters.Add("@tmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = varRecordingCallDuration(srcdLineNo)

                        newParamSP = sqlCmd.Parameters.Add("@hh", Odbc.OdbcType.NVarChar, 2)
                        ' hh, mm and ss are cut from the "hh:mm:ss" text by position. For
                        ' "01:23:45", Left 2 gives "01", Mid from 4 for 2 gives "23", and Right 2
                        ' gives "45". With the forced duration all three are "00".
                        newParamSP.Value = Microsoft.VisualBasic.Left(varRecordingCallDuration(srcdLineNo), 2)

                        newParamSP = sqlCmd.Parameters.Add("@mm", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Mid(varRecordingCallDuration(srcdLineNo), 4, 2)

                        newParamSP = sqlCmd.Parameters.Add("@ss", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Right(varRecordingCallDuration(srcdLineNo), 2)

                        newParamSP = sqlCmd.Parameters.Add("@Pthflenm", Odbc.OdbcType.NVarChar, 154)
                        newParamSP.Value = varPathFileNameRecordingCallNow(srcdLineNo).Trim

                        'Agent Parameters section
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@InctmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        newParamSP = sqlCmd.Parameters.Add("@InctmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss")

                        newParamSP = sqlCmd.Parameters.Add("@InctmDur", Odbc.OdbcType.NVarChar, 50)
                        ' InctmDur is the eight-character agent-leg duration computed earlier, or
                        ' "00:00:00" when that computation failed.
                        newParamSP.Value = m_vstrRecordingPreIncomingCallDuration(srcdLineNo)

                        newParamSP = sqlCmd.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = m_vStrIncomingCallAgentResult(srcdLineNo)
                        newParamSP = sqlCmd.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        newParamSP.Value = m_vStrIncomingCallAgentCallId(srcdLineNo)
                        'Agent Parameters section End


                    Catch myexc3 As Exception
                        ' Any failure while binding parameters disposes the command and leaves
                        ' without writing a row and without logging.
                        sqlCmd.Dispose()
                        Exit Sub
                    End Try


                    Try

                        ' Open, execute and close run as one unit. If Open or the insert throws,
                        ' the catch only closes the connection, so the row is lost silently. If
                        ' the connection was already open, Open throws and the same thing happens.
                        sqlConncnConCallCenterDEx.Open()
                        sqlCmd.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch exRecIdFail3 As Exception
                        'show no fail
                        sqlConncnConCallCenterDEx.Close()
                    End Try

                    ' Progress marker set after the ODBC attempt; it is not read anywhere in this
                    ' method.
                    intAccessType = 450


                    ' Leaving here keeps the OLE DB route below from also inserting the same row.
                    Exit Sub
                End If

                ' sqlInsertCustomerInfo
                strFieldNameInUse = strSQLStoreProcCampos
                ' Names and values are built as two parallel comma-separated lists starting from
                ' empty strings. Every append starts with a comma, so each list begins with one
                ' stray comma, which is removed further down.
                strFieldValueInUse = strSQLStoreProcValores

                strFieldNameInUse &= ",ph"
                ' Text values are wrapped in single quotes with embedded quotes doubled, so "A'B"
                ' becomes 'A''B' inside the SQL text.
                strFieldValueInUse &= ",'" & Replace(strClientPhone.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",nm"
                strFieldValueInUse &= ",'" & Replace(psClientName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",CllTp"
                strFieldValueInUse &= ",'" & Replace(varCallTypeRecordingCallNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",SlsmId"
                strFieldValueInUse &= ",'" & Replace(varSalesmanId.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",slsmn"
                strFieldValueInUse &= ",'" & Replace(varSalesmanName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cab"
                strFieldValueInUse &= ",'" & Replace(lblStationInf.Text.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Grp"
                strFieldValueInUse &= ",'" & Replace(varPDGroupClientCallingNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",sttus"
                strFieldValueInUse &= ",'" & Replace(varPDStatusClientCallingNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cmpng"
                strFieldValueInUse &= ",'" & Replace(gvarDialerCampaignSelected.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",usrAcc"
                strFieldValueInUse &= ",'" & Replace(varStrStatusUserAccionFromDialerAuto.Trim, "'", "''") & "'"

                ' The date comes from FormatDateInUse and is appended without quotes, so its
                ' returned text goes into the SQL exactly as returned. The call also overwrites
                ' the shared m_gvstrTodayDate.
                m_gvstrTodayDate = FormatDateInUse(m_vdteIncomingCallAgentStartTime(srcdLineNo))
                strFieldNameInUse &= ",dt"
                strFieldValueInUse &= "," & m_gvstrTodayDate

                strFieldNameInUse &= ",tm"
                ' Times produced by ToString("HH:mm:ss") contain only digits and colons, so they
                ' are quoted without escaping.
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss") & "'"


                strFieldNameInUse &= ",tmIni"
                strFieldValueInUse &= ",'00:00:00'"
                strFieldNameInUse &= ",tmFin"
                strFieldValueInUse &= ",'00:00:00'"

                strFieldNameInUse &= ",tmDur"
                strFieldValueInUse &= ",'" & varRecordingCallDuration(srcdLineNo) & "'"

                strFieldNameInUse &= ",hh"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Left(varRecordingCallDuration(srcdLineNo), 2) & "'"

                strFieldNameInUse &= ",mm"
                strFieldValueInUse &= ",'" & Mid(varRecordingCallDuration(srcdLineNo), 4, 2) & "'"

                strFieldNameInUse &= ",ss"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Right(varRecordingCallDuration(srcdLineNo), 2) & "'"

                strFieldNameInUse &= ",Pthflenm"
                strFieldValueInUse &= ",'" & Replace(varPathFileNameRecordingCallNow(srcdLineNo).Trim, "'", "''") & "'"

                'Agent Parameters section
                strFieldNameInUse &= ",InctmIni"
                ' The agent-leg start and end times of this line fill InctmIni and InctmFin, the
                ' same values the ODBC route binds.
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmFin"
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmDur"
                strFieldValueInUse &= ",'" & Replace(m_vstrRecordingPreIncomingCallDuration(srcdLineNo), "'", "''") & "'"

                strFieldNameInUse &= ",Incsttus"
                strFieldValueInUse &= ",'" & Replace(m_vStrIncomingCallAgentResult(srcdLineNo), "'", "''") & "'"

                strFieldNameInUse &= ",cllid"
                strFieldValueInUse &= ",'" & Replace(m_vStrIncomingCallAgentCallId(srcdLineNo), "'", "''") & "'"
                'Agent Parameters section End

                If Microsoft.VisualBasic.Left(strFieldNameInUse.Trim, 1) = "," Then
                    ' Removes the leading comma; for example ",ph,nm" becomes "ph,nm". The length
                    ' is taken from the untrimmed string, which is correct only while the list has
                    ' no surrounding spaces, as built here.
                    strFieldNameInUse = Microsoft.VisualBasic.Right(strFieldNameInUse.Trim, strFieldNameInUse.Length - 1)
                End If

                If Microsoft.VisualBasic.Left(strFieldValueInUse.Trim, 1) = "," Then
                    ' Same leading-comma removal for the value list, keeping the column and value
                    ' positions aligned.
                    strFieldValueInUse = Microsoft.VisualBasic.Right(strFieldValueInUse.Trim, strFieldValueInUse.Length - 1)
                End If


                'dtLmCRcd70110
                sqlString = "Insert into dtLmCRcd70110 ( " & strFieldNameInUse & " )  values (" & strFieldValueInUse & ")"

                Try
                    ' The shared field OledbConnCCDEx3 is replaced with a new connection on every
                    ' call. A malformed connection string throws here, and the method then exits
                    ' without logging.
                    OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exceptionObject As Exception
                    Exit Sub
                End Try

                ' The INSERT in sqlString, a shared field rather than a local, runs as plain text
                ' with no parameters.
                Dim MyCommand1 As New OleDbCommand(sqlString, OledbConnCCDEx3)
                MyCommand1.CommandType = CommandType.Text

                Try
                    ' The connection is opened only for this one insert. A failure is swallowed
                    ' after closing, so no error reaches the caller or the log.
                    OledbConnCCDEx3.Open()
                    MyCommand1.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch myerror3 As Exception
                    OledbConnCCDEx3.Close()
                End Try

                ' Exit after the OLE DB insert, whether or not it succeeded.
                Exit Sub


            Catch exOpenDB188 As Exception
                ' Errors inside the database section end the method silently; only errors in the
                ' default-filling steps above reach the logging catch.
                Exit Sub
            End Try


        Catch ExOpenDB187 As Exception
            ' Logged with the fixed code 640001 to Logfile.txt in the process's current directory,
            ' which may differ from the program's own folder.
            UpdateLog("Error 640001 " & ExOpenDB187.Message, CurDir().Trim() & "\Logfile.txt")
        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Saves a missed inbound call from explicit arguments instead of a line's arrays. Phone is the
    ''' caller id, name is "NONAME", type is "Inbound", group and path are empty, and the passed
    ''' user action fills status, user action and Incsttus.
    ''' </summary>
    Public Sub SaveRecordedCallDurationRejectedMissedCall(ByVal psrcCallerId As String, ByVal psrcCallId As String, _
                                                          ByVal pdteAgentStart As DateTime, ByVal pdteAgentEnd As DateTime, _
                                                          ByVal pstrAgentId As String, ByVal pstrAgentName As String, ByVal pstrStation As String, _
                                                          ByVal pstrCampaign As String, _
                                                          ByVal pstrUserAccionIncCall As String)

        Dim strTableName As String = ""
        Dim boolSQLStoreProcUsed As Boolean = False
        Dim strSQLStoreProc As String
        Dim intAccessType As Integer
        Dim dblNumberOfRecords As Double
        Dim strNumberOfRecords As String

        Dim strSQLStoreProcCampos As String = ""
        Dim strSQLStoreProcValores As String = ""
        Dim strDateInsert As String = ""

        Dim strFieldNameInUse As String = ""
        Dim strFieldValueInUse As String = ""
        Dim strClientPhone1 As String = ""
        Dim strClientName1 As String = ""
        Dim strCallType1 As String = ""
        Dim strCallTmDur1 As String = ""
        Dim strMissedCallStatus As String = ""
        Dim strRecordingPreIncomingCallDuration As String = ""
        Dim strRecordingAreaOrGroupName As String
        Dim strPathFileNameBeingRecorded As String
        Dim strRecordingProcessLogID As String

        strNumberOfRecords = ""

        intAccessType = 0
        dblNumberOfRecords = 0

        Dim psCallClosedTable As String = ""


        ' These fixed values are what both routes write for a missed call; only the caller id is
        ' trimmed from the arguments here.
        strClientPhone1 = psrcCallerId.Trim
        strClientName1 = "NONAME"
        strCallType1 = "Inbound"
        strMissedCallStatus = pstrUserAccionIncCall.Trim
        strRecordingAreaOrGroupName = ""
        strPathFileNameBeingRecorded = ""
        strRecordingProcessLogID = ""

        Dim strCallTm As String = ""

        intAccessType = 0
        ' The talk duration is fixed, so tmDur is "00:00:00" and hh, mm and ss are "00" on both
        ' routes.
        strCallTmDur1 = "00:00:00"

        Try

            intAccessType = 2

            Try

                ' The duration for the line selected in cboLineSel is refreshed as a side effect.
                ' If SelectedIndex is -1, the exception lands in the catch below, which leaves the
                ' lines alone and resets the duration computed from the parameters to "00:00:00".
                m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))
                m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex).Substring(0, 8)
                ' The duration actually stored in InctmDur comes from the start and end times
                ' passed in. Its first eight characters are kept, as with the line-based method.
                strRecordingPreIncomingCallDuration = ElapsedTimeMS(pdteAgentStart, pdteAgentEnd)
                strRecordingPreIncomingCallDuration = strRecordingPreIncomingCallDuration.Substring(0, 8)

            Catch ex As Exception
                If cboLineSel.SelectedIndex >= 0 Then m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = "00:00:00"
                strRecordingPreIncomingCallDuration = "00:00:00"
            End Try


            Try

                ' Same route choice as in the line-based method: both flags must equal 1 for the
                ' stored procedure.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intAccessType = 443
                    ' Same 24-marker procedure, bound by position, so the Add order below must
                    ' match the line-based method's order.
                    strSQLStoreProc = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    Dim sqlCmd As New Odbc.OdbcCommand(strSQLStoreProc, sqlConncnConCallCenterDEx)

                    sqlCmd.CommandType = CommandType.StoredProcedure

                    Try

                        Dim newParamSP As Odbc.OdbcParameter

                        ' The caller id was already trimmed into strClientPhone1; trimming again
                        ' here has no further effect.
                        newParamSP = sqlCmd.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        newParamSP.Value = strClientPhone1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = strClientName1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60) ' 'CLLTP
                        newParamSP.Value = strCallType1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        newParamSP.Value = pstrAgentId.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrAgentName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@cab", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrStation.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = strRecordingAreaOrGroupName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = strMissedCallStatus.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrCampaign.Trim

                        newParamSP = sqlCmd.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        ' usrAcc repeats the value given to sttus, both taken from
                        ' pstrUserAccionIncCall.
                        newParamSP.Value = strMissedCallStatus.Trim

                        ' On this route the date is the current clock date, not a date from the
                        ' arguments. The OLE DB route instead uses the end time's date.
                        strDateInsert = Now.ToString("yyyyMMdd")
                        newParamSP = sqlCmd.Parameters.Add("@dt", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        ' tm is the agent start time here, whereas the OLE DB route writes the end
                        ' time into tm.
                        strDateInsert = pdteAgentStart.ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@tm", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert


                        newParamSP = sqlCmd.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"
                        newParamSP = sqlCmd.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"

                        newParamSP = sqlCmd.Parameters.Add("@tmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = strCallTmDur1

                        newParamSP = sqlCmd.Parameters.Add("@hh", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Left(strCallTmDur1, 2)

                        newParamSP = sqlCmd.Parameters.Add("@mm", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Mid(strCallTmDur1, 4, 2)

                        newParamSP = sqlCmd.Parameters.Add("@ss", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Right(strCallTmDur1, 2)

                        newParamSP = sqlCmd.Parameters.Add("@Pthflenm", Odbc.OdbcType.NVarChar, 154)
                        ' The path is always empty for a missed call, because
                        ' strPathFileNameBeingRecorded is never assigned anything else.
                        newParamSP.Value = strPathFileNameBeingRecorded.Trim

                        'Agent Parameters section
                        strDateInsert = pdteAgentStart.ToString("HH:mm:ss")
                        ' InctmIni gets the agent start time, InctmFin the end time.
                        newParamSP = sqlCmd.Parameters.Add("@InctmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        newParamSP = sqlCmd.Parameters.Add("@InctmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = pdteAgentEnd.ToString("HH:mm:ss")

                        newParamSP = sqlCmd.Parameters.Add("@InctmDur", Odbc.OdbcType.NVarChar, 50)
                        ' Either the eight-character duration from the passed start and end times,
                        ' or "00:00:00" when computing it failed.
                        newParamSP.Value = strRecordingPreIncomingCallDuration

                        newParamSP = sqlCmd.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = pstrUserAccionIncCall.Trim()

                        newParamSP = sqlCmd.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        ' The call id is trimmed on this route but not on the OLE DB route.
                        newParamSP.Value = psrcCallId.Trim

                        'Agent Parameters section End


                    Catch myexc3 As Exception
                        ' A binding failure disposes the command and exits with no row and no log
                        ' entry.
                        sqlCmd.Dispose()
                        Exit Sub
                    End Try

                    Try

                        ' Same open-execute-close sequence on the shared ODBC connection. Any
                        ' failure is swallowed after closing, so the caller cannot tell whether
                        ' the row was written.
                        sqlConncnConCallCenterDEx.Open()
                        sqlCmd.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch exRecIdFail3 As Exception
                        'show no fail 
                        sqlConncnConCallCenterDEx.Close()
                    End Try


                    ' Progress marker only; not read in this method.
                    intAccessType = 450


                    ' Prevents the OLE DB route from running after the stored-procedure attempt.
                    Exit Sub
                End If


                ' sqlInsertCustomerInfo
                strFieldNameInUse = strSQLStoreProcCampos
                ' Parallel name and value lists start empty, and each append adds a leading comma
                ' that is stripped later.
                strFieldValueInUse = strSQLStoreProcValores

                strFieldNameInUse &= ",ph"
                ' Single quotes in text values are doubled before quoting, as in the line-based
                ' method.
                strFieldValueInUse &= ",'" & Replace(strClientPhone1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",nm"
                strFieldValueInUse &= ",'" & Replace(strClientName1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",CllTp"
                strFieldValueInUse &= ",'" & Replace(strCallType1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",SlsmId"
                strFieldValueInUse &= ",'" & Replace(pstrAgentId.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",slsmn"
                strFieldValueInUse &= ",'" & Replace(pstrAgentName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cab"
                strFieldValueInUse &= ",'" & Replace(pstrStation.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Grp"
                strFieldValueInUse &= ",'" & Replace(strRecordingAreaOrGroupName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",sttus"
                strFieldValueInUse &= ",'" & Replace(strMissedCallStatus.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cmpng"
                strFieldValueInUse &= ",'" & Replace(pstrCampaign.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",usrAcc"
                strFieldValueInUse &= ",'" & Replace(strMissedCallStatus.Trim, "'", "''") & "'"

                ' This route dates the row from pdteAgentEnd and overwrites the shared
                ' m_gvstrTodayDate. The value is appended unquoted, exactly as FormatDateInUse
                ' returns it.
                m_gvstrTodayDate = FormatDateInUse(pdteAgentEnd)
                strFieldNameInUse &= ",dt"
                strFieldValueInUse &= "," & m_gvstrTodayDate

                strFieldNameInUse &= ",tm"
                ' tm takes the end time on this route, unlike the start time bound on the ODBC
                ' route.
                strFieldValueInUse &= ",'" & pdteAgentEnd.ToString("HH:mm:ss") & "'"


                strFieldNameInUse &= ",tmIni"
                strFieldValueInUse &= ",'00:00:00'"
                strFieldNameInUse &= ",tmFin"
                strFieldValueInUse &= ",'00:00:00'"

                strFieldNameInUse &= ",tmDur"
                strFieldValueInUse &= ",'" & strCallTmDur1 & "'"

                strFieldNameInUse &= ",hh"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Left(strCallTmDur1, 2) & "'"

                strFieldNameInUse &= ",mm"
                strFieldValueInUse &= ",'" & Mid(strCallTmDur1, 4, 2) & "'"

                strFieldNameInUse &= ",ss"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Right(strCallTmDur1, 2) & "'"

                strFieldNameInUse &= ",Pthflenm"
                ' Pthflenm is written as an empty quoted literal rather than from the empty path
                ' variable.
                strFieldValueInUse &= ",''"

                'Agent Parameters section
                strFieldNameInUse &= ",InctmIni"
                ' InctmIni holds the agent start time, InctmFin the end time.
                strFieldValueInUse &= ",'" & pdteAgentStart.ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmFin"
                ' Both agent times use the 24-hour "HH:mm:ss" format and need no quote escaping.
                strFieldValueInUse &= ",'" & pdteAgentEnd.ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmDur"
                strFieldValueInUse &= ",'" & Replace(strRecordingPreIncomingCallDuration, "'", "''") & "'"

                strFieldNameInUse &= ",Incsttus"
                strFieldValueInUse &= ",'" & Replace(pstrUserAccionIncCall.Trim(), "'", "''") & "'"

                strFieldNameInUse &= ",cllid"
                ' The call id is escaped but not trimmed, so surrounding spaces from the caller
                ' are stored as given.
                strFieldValueInUse &= ",'" & Replace(psrcCallId, "'", "''") & "'"
                'Agent Parameters section End

                If Microsoft.VisualBasic.Left(strFieldNameInUse.Trim, 1) = "," Then
                    ' Strips the first character, the stray comma, so the column list starts with
                    ' "ph".
                    strFieldNameInUse = Microsoft.VisualBasic.Right(strFieldNameInUse.Trim, strFieldNameInUse.Length - 1)
                End If

                If Microsoft.VisualBasic.Left(strFieldValueInUse.Trim, 1) = "," Then
                    ' Same stripping for the values, keeping each value at the position of its
                    ' column.
                    strFieldValueInUse = Microsoft.VisualBasic.Right(strFieldValueInUse.Trim, strFieldValueInUse.Length - 1)
                End If


                'dtLmCRcd70110
                sqlString = "Insert into dtLmCRcd70110 ( " & strFieldNameInUse & " )  values (" & strFieldValueInUse & ")"

                Try
                    ' The shared OLE DB connection field is recreated on every call. Failure to
                    ' construct it ends the method with no log entry.
                    OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exceptionObject As Exception
                    Exit Sub
                End Try

                ' The INSERT text is the shared sqlString built just above, executed as plain
                ' text.
                Dim MyCommand1 As New OleDbCommand(sqlString, OledbConnCCDEx3)
                MyCommand1.CommandType = CommandType.Text

                Try
                    ' One insert per open connection; failures are swallowed after closing.
                    OledbConnCCDEx3.Open()
                    MyCommand1.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch myerror3 As Exception
                    OledbConnCCDEx3.Close()
                End Try

                ' Leaves after the OLE DB attempt regardless of its outcome.
                Exit Sub


            Catch exOpenDB188 As Exception
                ' Database-section errors end the method silently, without reaching the log below.
                Exit Sub
            End Try


        Catch ExOpenDB187 As Exception
            ' Only exceptions from outside the inner Try are logged, under code 640001, to
            ' Logfile.txt in the current directory.
            UpdateLog("Error 640001 " & ExOpenDB187.Message, CurDir().Trim() & "\Logfile.txt")
        End Try

    End Sub


End Class
