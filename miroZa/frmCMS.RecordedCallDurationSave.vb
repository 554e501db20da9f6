' Saves one call record per call to a database, using call details kept in per-line arrays and
' shared variables, plus fields on the form. SaveRecordedCallDuration fills in missing names,
' phone numbers and statuses for the given line and works out the recording and agent durations.
' It then takes one of two paths, chosen by two configuration flags. The first sends 24 values to
' a stored procedure over the shared ODBC connection. The other builds a parameterised INSERT and
' runs it through a fresh OleDb connection. RestartDialerOnBusyToneDetect stops recording on the
' selected line and hangs up, and the status text it stores in the shared user-action variable is
' later saved as usrAcc.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Media

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region " Variable Declarantion "

#End Region

#Region "Additional Declarations"

#End Region

#Region "Varibales for recording"


#End Region

#Region "Saving Important Safe Sales Call information to Database"

    ''' <summary>
    ''' srcdLineNo indexes every per-line array read here, so all of them must hold an entry for
    ''' that line. The method writes its defaults back into those arrays, so later code sees
    ''' "NONAME", "NOPHONE" and the filled-in status too. Failures are logged to Logfile.txt in the
    ''' current directory rather than raised.
    ''' </summary>
    Public Sub SaveRecordedCallDuration(ByVal srcdLineNo As Long)

        Dim intPositionReturned As Integer = 0
        Dim varSql As String
        Dim InsertStatement As String
        Dim InsertValue As String
        ' Holds the OleDb values in the same order as the columns added to InsertStatement,
        ' because the "?" placeholders are bound by position and not by name.
        Dim insertParameters As New List(Of Object)

        ' Scratch string reused for each formatted date or time before it is put into a
        ' stored-procedure parameter.
        Dim varNowDateConnect As String = ""

        '**************************
        '***** updating local recording database with information 
        '**************************
        WriteLogFilesCallCenter("------------[Saving Recorded Call. Started. ]----------------")

        intPositionReturned = 1

        Dim vstrRecStudyPhoneNumberToSaveCallRecord As String 'Line - PhoneNumberDialedToSaveRecording
        Dim vstrRecStudyNameToSaveCallRecord As String

        InsertStatement = ""
        InsertValue = ""

        'UPDATE STATUS TO DIALER TABLE IF DONE.
        If varPDStatusClientCallingNow(srcdLineNo) = "" Then
            ' This runs before the user-action fallback further down, so it copies the shared
            ' value as it was on entry. If that value was empty, the status stays empty even
            ' though usrAcc later gets "NONE" or the agent result.
            varPDStatusClientCallingNow(srcdLineNo) = CCDExVariables.varStrStatusUserAccionFromDialerAuto.Trim()
        End If

        'If Note typed, then program will autofill name related to phone number.
        If varCallTypeRecordingCallNow(srcdLineNo).Trim().ToLower() = "inbound" Then
            ' For inbound calls a missing name is taken from the client name textbox, or set to
            ' "NONAME" when that is blank too.
            If varPDNameClientCallingInboundNow(srcdLineNo).Trim() = "" Then
                If Me.txtClientName.Text.Trim() <> "" Then
                    varPDNameClientCallingInboundNow(srcdLineNo) = Me.txtClientName.Text.Trim()
                Else
                    varPDNameClientCallingInboundNow(srcdLineNo) = "NONAME"
                End If
            End If
            vstrRecStudyNameToSaveCallRecord = (varPDNameClientCallingInboundNow(srcdLineNo)).Trim()
        Else
            ' Only an exactly empty outbound name is replaced. A name made only of spaces is kept
            ' and becomes "" after the trim below.
            If varPDNameClientCallingNow(srcdLineNo) = "" Then
                varPDNameClientCallingNow(srcdLineNo) = "NONAME"
            End If
            vstrRecStudyNameToSaveCallRecord = (varPDNameClientCallingNow(srcdLineNo)).Trim()
        End If


        'This is where we populate the main phone variable to save.
        If varCallTypeRecordingCallNow(srcdLineNo).Trim().ToLower() = "inbound" Then
            ' The typed phone is used only when the inbound entry is empty or "NOPHONE". An empty
            ' entry with no typed phone is set to "NOPHONE", which the final fallback further down
            ' may still replace; a number already held is kept.
            If (varPDPhoneClientCallingInboundNow(srcdLineNo) = "" Or varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE") And Me.txtPhoneClient.Text.Trim() <> "" Then
                varPDPhoneClientCallingInboundNow(srcdLineNo) = Me.txtPhoneClient.Text.Trim()
            ElseIf varPDPhoneClientCallingInboundNow(srcdLineNo).Trim() = "" Then
                varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE"
            End If
            vstrRecStudyPhoneNumberToSaveCallRecord = (varPDPhoneClientCallingInboundNow(srcdLineNo)).Trim()
        Else
            ' Any non-empty dial combo text wins, whether or not the outbound entry already held a
            ' number. With an empty combo a number already held is kept; with none, "NOPHONE".
            If varPDPhoneClientCallingNow(srcdLineNo) = "" And Me.cmbNumberToDial.Text.Trim() <> "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = Me.cmbNumberToDial.Text.Trim()
            ElseIf Me.cmbNumberToDial.Text.Trim() <> "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = Me.cmbNumberToDial.Text.Trim()
            ElseIf varPDPhoneClientCallingNow(srcdLineNo).Trim() = "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
            End If

            vstrRecStudyPhoneNumberToSaveCallRecord = (varPDPhoneClientCallingNow(srcdLineNo)).Trim()

        End If


        ' Falls back first to this line's incoming agent result and then to "NONE", so usrAcc is
        ' never saved empty.
        If CCDExVariables.varStrStatusUserAccionFromDialerAuto.Trim() = "" Then
            If Trim(m_vStrIncomingCallAgentResult(srcdLineNo)) <> "" Then
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(srcdLineNo).Trim()
            Else
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = "NONE"
            End If
        End If

        ' Final phone fallback for either call type: a "NOPHONE" or empty result is replaced by
        ' any text in the dial combo. This changes only the local value, not the per-line array.
        If (vstrRecStudyPhoneNumberToSaveCallRecord.Trim() = "NOPHONE" Or vstrRecStudyPhoneNumberToSaveCallRecord.Trim() = "") And (Me.cmbNumberToDial.Text.Trim() <> "") Then
            vstrRecStudyPhoneNumberToSaveCallRecord = Me.cmbNumberToDial.Text.Trim()
        End If

        Try

            'Saving duration. minutes:seconds:milliseconds
            varRecordingCallDuration(srcdLineNo) = ElapsedTimeMS(varRecordingCallStartTime(srcdLineNo), varRecordingCallEndTime(srcdLineNo))
            ' Keeps the first eight characters of the elapsed-time text. A shorter string makes
            ' Substring throw, which the outer Catch reports with a message box.
            varRecordingCallDuration(srcdLineNo) = varRecordingCallDuration(srcdLineNo).Substring(0, 8)
            intPositionReturned = 5

            ' For outbound calls the agent start and end times are overwritten with the recording
            ' times, so InctmDur ends up equal to tmDur.
            If varCallTypeRecordingCallNow(srcdLineNo).Trim().ToLower() = "outbound" Then
                m_vdteIncomingCallAgentStartTime(srcdLineNo) = varRecordingCallStartTime(srcdLineNo)
                m_vdteIncomingCallAgentEndTime(srcdLineNo) = varRecordingCallEndTime(srcdLineNo)
            End If


            'Saving duration. minutes:seconds:milliseconds
            m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(srcdLineNo), m_vdteIncomingCallAgentEndTime(srcdLineNo))
            ' Cut to eight characters like the recording duration, with the same exception if the
            ' text is shorter.
            m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = m_vstrRecordingPreIncomingCallDuration(srcdLineNo).Substring(0, 8)

            intPositionReturned = 6
            WriteLogFilesCallCenter("Setting parameters")

            ' Sets the shared formatted-date variable from the recording start time. Neither save
            ' path here reads it.
            m_gvstrTodayDate = FormatDateInUse(varRecordingCallStartTime(srcdLineNo))
            'Temp values to be sent to DB.
            Dim vstrCallInformationDataRecordVideo As String

            '=============================
            'm_gvintWorkingStoreProc_SQLServer_Enabled()
            'Enabled = 1
            'Disabled = 2
            'm_gvintWorkingDatabaseType_SQLServer_Access()
            'SQL Server = 1
            'Access = 2
            '=============================
            Try

                ' Both flags must be 1 to use the stored procedure. Any other combination falls
                ' through to the OleDb INSERT below.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    intPositionReturned = 443
                    ' Twenty-four "?" markers in the ODBC call escape syntax, one for each
                    ' parameter added below in the same order.
                    vstrCallInformationDataRecordVideo = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"

                    Dim cmdAgenAssig As OdbcCommand
                    cmdAgenAssig = New OdbcCommand(vstrCallInformationDataRecordVideo, sqlConncnConCallCenterDEx)

                    ' With ODBC the parameter names are ignored and values are matched to the
                    ' markers by position, so the Add calls must stay in the procedure's argument
                    ' order.
                    cmdAgenAssig.CommandType = CommandType.StoredProcedure

                    Dim vodRvcParameter As OdbcParameter


                    Try

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@ph", OdbcType.NVarChar, 30)
                        vodRvcParameter.Value = vstrRecStudyPhoneNumberToSaveCallRecord.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@nm", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = vstrRecStudyNameToSaveCallRecord.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@clltp", OdbcType.NVarChar, 60)
                        vodRvcParameter.Value = varCallTypeRecordingCallNow(srcdLineNo).Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@slsmid", OdbcType.NVarChar, 6)
                        vodRvcParameter.Value = varSalesmanId.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@slsmn", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = varSalesmanName.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = lblStationInf.Text.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@grp", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = varPDGroupClientCallingNow(srcdLineNo).Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                        vodRvcParameter.Value = varPDStatusClientCallingNow(srcdLineNo).Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@cmpng", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = gvarDialerCampaignSelected.Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@usracc", OdbcType.NVarChar, 80)
                        vodRvcParameter.Value = CCDExVariables.varStrStatusUserAccionFromDialerAuto.Trim()

                        ' The date goes out as eight digits, year then month then day, from the
                        ' recording start time and not from the current clock.
                        varNowDateConnect = varRecordingCallStartTime(srcdLineNo).ToString("yyyyMMdd")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@dt", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        ' "HH" is the 24-hour clock, so 13:05:09 is sent as "13:05:09". Each time
                        ' string is eight characters, which fits the size of 8.
                        varNowDateConnect = varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@tm", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        ' Same value and format as @tm, so tm and tmIni always hold the same start
                        ' time.
                        varNowDateConnect = varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@tmini", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        varNowDateConnect = varRecordingCallEndTime(srcdLineNo).ToString("HH:mm:ss")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@tmfin", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@tmdur", OdbcType.NVarChar, 50)
                        vodRvcParameter.Value = varRecordingCallDuration(srcdLineNo).Trim()

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@hh", OdbcType.NVarChar, 2)
                        ' Splits the eight-character duration by position. For a value of
                        ' 00:03:27, Left gives "00", Mid from position 4 gives "03" and Right
                        ' gives "27".
                        vodRvcParameter.Value = Strings.Left(varRecordingCallDuration(srcdLineNo), 2)

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@mm", OdbcType.NVarChar, 2)
                        vodRvcParameter.Value = Mid(varRecordingCallDuration(srcdLineNo), 4, 2)

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@ss", OdbcType.NVarChar, 2)
                        vodRvcParameter.Value = Strings.Right(varRecordingCallDuration(srcdLineNo), 2)

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@Pthflenm", OdbcType.NVarChar, 254)
                        ' The recording file path may be up to 254 characters for this parameter.
                        vodRvcParameter.Value = varPathFileNameRecordingCallNow(srcdLineNo).Trim()

                        ' For inbound calls these come from the agent's own start and end fields.
                        ' For outbound calls they were copied from the recording times above.
                        varNowDateConnect = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@InctmIni", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        varNowDateConnect = m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss")

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@InctmFin", OdbcType.NVarChar, 8)
                        vodRvcParameter.Value = varNowDateConnect

                        ' This parameter has the same size as @tmdur.
                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@InctmDur", OdbcType.NVarChar, 50)
                        vodRvcParameter.Value = m_vstrRecordingPreIncomingCallDuration(srcdLineNo)

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@incsttus", OdbcType.NVarChar, 60)
                        vodRvcParameter.Value = Trim(m_vStrIncomingCallAgentResult(srcdLineNo))

                        vodRvcParameter = cmdAgenAssig.Parameters.Add("@cllid", OdbcType.NVarChar, 160)
                        vodRvcParameter.Value = Trim(m_vStrIncomingCallAgentCallId(srcdLineNo))

                    Catch ex As Exception
                        ' A failure while adding parameters leaves the method without logging
                        ' anything and without running the command.
                        cmdAgenAssig.Dispose()
                        Exit Sub
                    End Try

                    ' Try to open database And read information.
                    Try
                        ' The shared connection is opened and closed around this one call. It must
                        ' be closed on entry, because opening a connection that is already open
                        ' throws.
                        sqlConncnConCallCenterDEx.Open()
                        cmdAgenAssig.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        UpdateLog("Error 220001 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
                    End Try

                    intPositionReturned = 450
                    ' Returns here so the OleDb path below never runs once the stored procedure
                    ' has been tried, whether or not it succeeded.
                    Exit Sub
                End If


                ' The first column is added without a leading comma. Each later column adds
                ' ",name" here and ",?" to the values list, and adds its value to insertParameters
                ' at the same step.
                InsertStatement = "ph"
                InsertValue = "?"
                insertParameters.Add(vstrRecStudyPhoneNumberToSaveCallRecord.Trim())

                intPositionReturned = 8
                InsertStatement = InsertStatement & ",nm"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(vstrRecStudyNameToSaveCallRecord.Trim())


                intPositionReturned = 9
                InsertStatement = InsertStatement & ",CllTp"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varCallTypeRecordingCallNow(srcdLineNo).Trim())


                intPositionReturned = 10
                InsertStatement = InsertStatement & ",SlsmId"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varSalesmanId.Trim())

                intPositionReturned = 11
                InsertStatement = InsertStatement & ",slsmn"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varSalesmanName.Trim())

                intPositionReturned = 12
                InsertStatement = InsertStatement & ",Cab"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(lblStationInf.Text.Trim())

                intPositionReturned = 13
                InsertStatement = InsertStatement & ",Grp"
                InsertValue = InsertValue & ",?"
                ' Unlike the stored-procedure path, Grp and sttus are passed here without
                ' trimming.
                insertParameters.Add(varPDGroupClientCallingNow(srcdLineNo))

                '9 Aug 2010 Added to SQL Statement a Group Field.
                '1 Aug 2010 changed to a new Status from the New Schedule method.
                '19 Mar 2010 (Last version used): was saved "sttus" field OUTBOUND instead of the TYPE of Phone.
                intPositionReturned = 14
                InsertStatement = InsertStatement & ",sttus"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varPDStatusClientCallingNow(srcdLineNo))

                intPositionReturned = 15
                InsertStatement = InsertStatement & ",Cmpng"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(CCDExVariables.gvarDialerCampaignSelected.Trim())

                intPositionReturned = 16
                InsertStatement = InsertStatement & ",usrAcc"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(CCDExVariables.varStrStatusUserAccionFromDialerAuto.Trim())


                intPositionReturned = 18
                ' Recomputes the same formatted date as before. It is not used in the INSERT.
                m_gvstrTodayDate = FormatDateInUse(varRecordingCallStartTime(srcdLineNo))
                InsertStatement = InsertStatement & ",dt"

                InsertValue = InsertValue & ",?"
                ' The dt column is bound to today's date as a Date value, while the time columns
                ' are bound as "HH:mm:ss" strings.
                insertParameters.Add(Now.Date)


                intPositionReturned = 19

                InsertStatement = InsertStatement & ",tm"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss"))

                InsertStatement = InsertStatement & ",tmIni"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss"))

                InsertStatement = InsertStatement & ",tmFin"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varRecordingCallEndTime(srcdLineNo).ToString("HH:mm:ss"))


                '* Duration.
                InsertStatement = InsertStatement & ",tmDur"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varRecordingCallDuration(srcdLineNo))

                InsertStatement = InsertStatement & ",hh"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(Strings.Left(varRecordingCallDuration(srcdLineNo), 2))

                InsertStatement = InsertStatement & ",mm"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(Mid(varRecordingCallDuration(srcdLineNo), 4, 2))

                InsertStatement = InsertStatement & ",ss"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(Strings.Right(varRecordingCallDuration(srcdLineNo), 2))

                InsertStatement = InsertStatement & ",Pthflenm"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(varPathFileNameRecordingCallNow(srcdLineNo).Trim())


                InsertStatement = InsertStatement & ",InctmIni"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss"))

                InsertStatement = InsertStatement & ",InctmFin"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss"))
                intPositionReturned = 29

                InsertStatement = InsertStatement & ",InctmDur"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(m_vstrRecordingPreIncomingCallDuration(srcdLineNo))
                intPositionReturned = 30

                InsertStatement = InsertStatement & ",Incsttus"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(m_vStrIncomingCallAgentResult(srcdLineNo))

                InsertStatement = InsertStatement & ",cllid"
                InsertValue = InsertValue & ",?"
                insertParameters.Add(m_vStrIncomingCallAgentCallId(srcdLineNo))

                intPositionReturned = 31

                '''''''''' SECTION TO SAVE INFORMATION TO Online table - Checking Online Information

                If Strings.Left(InsertStatement.Trim(), 1) = "," Then
                    ' Removes a leading comma from the column list if one is present, shortening
                    ' it by one character.
                    InsertStatement = Strings.Right(InsertStatement.Trim(), InsertStatement.Length - 1)
                End If


                If Strings.Left(InsertValue.Length, 1) = "," Then
                    InsertValue = Strings.Right(InsertValue.Trim(), InsertValue.Length - 1)
                End If

                ' With 24 columns, the result has the form "Insert into dtLmCRcd70110 (
                ' ph,nm,...,cllid )  values (?,?,...,?)".
                varSql = "Insert into dtLmCRcd70110 ( " & InsertStatement.Trim() & " )  values (" & InsertValue.Trim() & ")"


                Try

                    ' A new connection object replaces the shared field on every call. If the
                    ' connection string is rejected, the method returns without logging.
                    OledbConnEvviTix3 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Exit Sub
                End Try

                Dim cmd3 As System.Data.OleDb.OleDbCommand
                cmd3 = New System.Data.OleDb.OleDbCommand(varSql, OledbConnEvviTix3)
                cmd3.CommandType = CommandType.Text

                ' Nothing entries are swapped for "" before binding. Every parameter is named "?",
                ' so OleDb binds them strictly in list order.
                For Each insertParameterValue As Object In insertParameters
                    If insertParameterValue Is Nothing Then
                        insertParameterValue = ""
                    End If
                    cmd3.Parameters.AddWithValue("?", insertParameterValue)
                Next


                '''''''''''''''''''' SECTION TO SAVE INFORMATION TO Online table

                Try
                    ' As with ODBC, the connection is opened and closed just for this insert, and
                    ' the Catch also closes it before logging.
                    OledbConnEvviTix3.Open()
                    cmd3.ExecuteNonQuery()
                    OledbConnEvviTix3.Close()
                Catch ex As Exception

                    OledbConnEvviTix3.Close()
                    UpdateLog("Error 220001 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")

                End Try

            Catch ex As Exception

                UpdateLog("Error 220001 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")

            End Try

        Catch ex As Exception

            ' Catches anything the inner handlers did not, such as a failed Substring. It logs the
            ' error and shows Err.Description with an "L" prefix.
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt") ' Trap any other errors here.

            'General error message.
            MsgBox("L" & Err.Description)

        End Try

    End Sub
#End Region '

#Region "If Busy Tones not stopped"

    ''' <summary>
    ''' Acts on the line chosen in cboLineSel, not on a line passed in, so the combo selection must
    ''' point at the call that hit the busy tone.
    ''' </summary>
    Public Sub RestartDialerOnBusyToneDetect()
        Try

            ' Recording is stopped first, using that line's file name, so the file is closed
            ' before the call is dropped.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
            End If

            vBoolchkStatusDialer = False
            varCallConnectedTalking = False

            ' The dialer and talking flags are cleared and the state is set to hanging up before
            ' either hangup path runs.
            State = STATE_HANGINGUP

            ' Dialer-originated calls are hung up through TAPI and dropped directly. Directly
            ' dialed calls go through the hangup button handler with a who-hung-up code.
            If CCDExVariables.CallingPhoneDialedDirect = False Then
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = "Busy Detected"
                Call fmTAPIExHangup()
                DropCallDirect(7)
            Else
                ' This path stores the status in upper case while the dialer path uses "Busy
                ' Detected". The difference carries into usrAcc when the call is saved.
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = "BUSY DETECTED"
                vintTempVarWhoHangupClick = 18 'Who hangup the phone.
                cmdHangupCallClick()
            End If

        Catch ex As Exception

            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt") ' Trap any other errors here.

        End Try

    End Sub
#End Region

End Class
