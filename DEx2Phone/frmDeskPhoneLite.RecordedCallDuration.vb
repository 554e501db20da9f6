' Saves one row describing a finished call recording on a phone line, and ends a call when the
' dialer hears a busy tone. SaveRecordedCallDuration reads per-line arrays indexed by the line
' number and fills empty name, phone and status values with form text or placeholders ("NONAME",
' "NOPHONE", "NONE"). It then computes the recording and agent durations and writes the row,
' either through a stored procedure over ODBC or through a text INSERT over OLE DB.
' RestartDialerOnBusyToneDetect stops any recording on the selected line, marks the call as
' hanging up and hangs it up. It leaves the busy reason in the shared dialer-action field that the
' save method later writes as usrAcc. The Catch blocks either log to Logfile.txt in the current
' directory or exit quietly; none of them rethrows.
Imports System.Runtime.InteropServices
Imports VAXSIPUSERAGENTOCXLib
Imports DEx2Phone.ModGrl
Imports DEx2Phone.ModuloConexion
Imports DEx2Phone.CCDExVariables
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' srcdLineNo indexes every per-line array read here and must be in range for all of them. The
    ''' defaults assigned below are written back into those arrays, so later reads of the same line
    ''' see "NONAME" or "NOPHONE" instead of an empty value.
    ''' </summary>
    Public Sub SaveRecordedCallDuration(ByVal srcdLineNo As Long)

        Dim rc As Integer = 0
        Dim sqlStr As String
        Dim sqlString As String
        Dim m_blnToDelete As Boolean
        Dim varPhoneLine As Double

        Dim TmpVar1 As Integer
        Dim m_strPhoneClient As String
        Dim m_strNameClient As String

        Dim sqlColumns As String
        Dim sqlValues As String
        Dim sqlParams As New List(Of Object)
        Dim today As String = ""
        Dim tdy As Date


        WriteLogFilesCallCenter("------------[Saving Recorded Call. Started. ]----------------")
        rc = 1

        sqlColumns = ""
        sqlValues = ""


        m_blnToDelete = False
        TmpVar1 = 0
        varPhoneLine = 0
        m_strPhoneClient = ""
        m_strNameClient = ""
        sqlStr = ""
        sqlString = ""


        ' This runs before the "NONE" fallback further down. If the dialer action is still empty
        ' at this point, the line's status stays empty and is saved that way.
        If varPDStatusClientCallingNow(srcdLineNo) = "" Then
            varPDStatusClientCallingNow(srcdLineNo) = varStrStatusUserAccionFromDialerAuto.Trim
        End If

        ' For inbound calls a name already stored for the line wins. Otherwise the name text box
        ' is used, and if that is blank too the name becomes "NONAME".
        If varCallTypeRecordingCallNow(srcdLineNo).Trim.ToLower = "inbound" Then
            If varPDNameClientCallingInboundNow(srcdLineNo).Trim = "" Then
                If Not txtClientName.Text.Trim = "" Then
                    varPDNameClientCallingInboundNow(srcdLineNo) = txtClientName.Text.Trim
                Else
                    varPDNameClientCallingInboundNow(srcdLineNo) = "NONAME"
                End If
            End If
            m_strNameClient = varPDNameClientCallingInboundNow(srcdLineNo).Trim

        Else

            If varPDNameClientCallingNow(srcdLineNo) = "" Then
                varPDNameClientCallingNow(srcdLineNo) = "NONAME"
            End If
            m_strNameClient = varPDNameClientCallingNow(srcdLineNo).Trim

        End If

        If varCallTypeRecordingCallNow(srcdLineNo).Trim.ToLower = "inbound" Then
            ' A stored "NOPHONE" is treated like an empty number, so it can still be replaced by
            ' the phone box. For example, stored "NOPHONE" with the box holding "123" gives "123".
            ' Stored "" with a blank box gives "NOPHONE".
            If (varPDPhoneClientCallingInboundNow(srcdLineNo) = "" Or varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE") And Not txtPhoneClient.Text.Trim = "" Then
                varPDPhoneClientCallingInboundNow(srcdLineNo) = txtPhoneClient.Text.Trim
            ElseIf varPDPhoneClientCallingInboundNow(srcdLineNo).Trim = "" Then
                varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE"
            End If
            m_strPhoneClient = varPDPhoneClientCallingInboundNow(srcdLineNo).Trim

        Else

            ' Both branches give the same result. The dial box text wins whenever it is non-empty;
            ' otherwise a number stored earlier is kept, and with none the phone becomes "NOPHONE".
            If varPDPhoneClientCallingNow(srcdLineNo) = "" And Not cmbNumberToDial.Text.Trim = "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = cmbNumberToDial.Text.Trim
            Else            'agrego xq tengo problemas cuando se transfiere y pues nunca guarda el numero a llamar --11/26/2013
                If cmbNumberToDial.Text.Trim <> "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = cmbNumberToDial.Text.Trim
                ElseIf varPDPhoneClientCallingNow(srcdLineNo).Trim = "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
                End If
            End If
            m_strPhoneClient = varPDPhoneClientCallingNow(srcdLineNo).Trim

        End If

        ' varStrStatusUserAccionFromDialerAuto is shared by all lines and is not per line. Once it
        ' is filled here, it keeps that value for later saves until other code changes it.
        If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
            If m_vStrIncomingCallAgentResult(srcdLineNo).Trim <> "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(srcdLineNo).Trim
            Else
                varStrStatusUserAccionFromDialerAuto = "NONE"
            End If
        End If

        ' This is a final fallback for both call types. An inbound call that still has no number
        ' takes the dial box text, but only in the local copy that is saved; the per-line array is
        ' left unchanged.
        If (m_strPhoneClient.Trim = "NOPHONE" Or m_strPhoneClient.Trim = "") And Not cmbNumberToDial.Text.Trim = "" Then
            m_strPhoneClient = cmbNumberToDial.Text.Trim
        End If

        Try

            'Actualiza el Tiempo de Duracion de la Llamada Grabada
            varRecordingCallDuration(srcdLineNo) = ElapsedTimeMS(varRecordingCallStartTime(srcdLineNo), varRecordingCallEndTime(srcdLineNo))
            ' Only the first eight characters are kept, which the hh/mm/ss slices below read as
            ' "HH:mm:ss". A string shorter than eight characters makes Substring throw; the outer
            ' Catch then logs Error 811016, shows a message box, and no row is written.
            varRecordingCallDuration(srcdLineNo) = varRecordingCallDuration(srcdLineNo).Substring(0, 8)
            rc = 5

            'Vamos a utilizar estos campos en la table dtLmCRcd70110
            If varCallTypeRecordingCallNow(srcdLineNo).Trim.ToLower = "outbound" Then
                ' For outbound calls the agent window is set to the recording window, so the Inc*
                ' columns repeat the recording times. Inbound calls keep the agent times that were
                ' stored for the line before this call.
                m_vdteIncomingCallAgentStartTime(srcdLineNo) = varRecordingCallStartTime(srcdLineNo)
                m_vdteIncomingCallAgentEndTime(srcdLineNo) = varRecordingCallEndTime(srcdLineNo)
            End If

            ' The agent duration is trimmed to eight characters in the same way as the recording
            ' duration, and it throws under the same condition.
            m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(srcdLineNo), m_vdteIncomingCallAgentEndTime(srcdLineNo))
            m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = m_vstrRecordingPreIncomingCallDuration(srcdLineNo).Substring(0, 8)
            rc = 6

            WriteLogFilesCallCenter("Setting parameters")

            m_gvstrTodayDate = FormatDateInUse(varRecordingCallStartTime(srcdLineNo))

            Try
                ' The stored procedure is used only when both settings equal 1. In every other
                ' case control skips this block and falls through to the OLE DB text insert below.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    rc = 443
                    ' The command has 24 placeholders. ODBC binds "?" markers by position, so the
                    ' parameters added below must stay in exactly this count and order; their
                    ' names are ignored for binding.
                    sqlStr = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    Dim CmdInsertRecords As OdbcCommand = New OdbcCommand(sqlStr, sqlConncnConCallCenterDEx)
                    CmdInsertRecords.CommandType = CommandType.StoredProcedure

                    Try
                        rc = 445
                        ' Each Add call appends the next positional parameter. Moving one line
                        ' changes which value reaches which argument of the procedure.
                        Dim prmParameter As OdbcParameter = CmdInsertRecords.Parameters.Add("@ph", OdbcType.NVarChar, 30)   'Tamaño en Base de Datos
                        prmParameter.Value = m_strPhoneClient.Trim
                        rc = 446
                        prmParameter = CmdInsertRecords.Parameters.Add("@nm", OdbcType.NVarChar, 80)
                        prmParameter.Value = m_strNameClient.Trim
                        rc = 447
                        prmParameter = CmdInsertRecords.Parameters.Add("@clltp", OdbcType.NVarChar, 60)
                        prmParameter.Value = varCallTypeRecordingCallNow(srcdLineNo).Trim
                        rc = 448
                        prmParameter = CmdInsertRecords.Parameters.Add("@slsmid", OdbcType.NVarChar, 6)
                        prmParameter.Value = varSalesmanId.Trim
                        rc = 449
                        prmParameter = CmdInsertRecords.Parameters.Add("@slsmn", OdbcType.NVarChar, 80)
                        prmParameter.Value = varSalesmanName.Trim
                        rc = 450
                        prmParameter = CmdInsertRecords.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                        prmParameter.Value = lblStation.Text.Trim
                        rc = 451
                        prmParameter = CmdInsertRecords.Parameters.Add("@grp", OdbcType.NVarChar, 80)
                        prmParameter.Value = varPDGroupClientCallingNow(srcdLineNo)
                        rc = 452
                        prmParameter = CmdInsertRecords.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                        prmParameter.Value = varPDStatusClientCallingNow(srcdLineNo).Trim
                        rc = 453
                        prmParameter = CmdInsertRecords.Parameters.Add("@cmpng", OdbcType.NVarChar, 80)
                        prmParameter.Value = gvarDialerCampaignSelected.Trim
                        rc = 454
                        prmParameter = CmdInsertRecords.Parameters.Add("@usracc", OdbcType.NVarChar, 80)  'Tamaño en Base de Datos
                        prmParameter.Value = varStrStatusUserAccionFromDialerAuto.Trim
                        rc = 455
                        ' The date is sent as an eight-digit yyyyMMdd string of the recording
                        ' start, not as a date value.
                        today = varRecordingCallStartTime(srcdLineNo).ToString("yyyyMMdd")
                        prmParameter = CmdInsertRecords.Parameters.Add("@dt", OdbcType.NVarChar, 8)
                        prmParameter.Value = today
                        rc = 456
                        ' "HH" is the 24-hour hour, so a start at 14:05:00 and one at 02:05:00
                        ' are stored apart. Both paths use this format.
                        today = varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss")
                        prmParameter = CmdInsertRecords.Parameters.Add("@tm", OdbcType.NVarChar, 8)
                        prmParameter.Value = today
                        rc = 457
                        today = varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss")
                        prmParameter = CmdInsertRecords.Parameters.Add("@tmini", OdbcType.NVarChar, 8)
                        prmParameter.Value = today
                        rc = 458
                        today = varRecordingCallEndTime(srcdLineNo).ToString("HH:mm:ss")
                        prmParameter = CmdInsertRecords.Parameters.Add("@tmfin", OdbcType.NVarChar, 8)
                        prmParameter.Value = today
                        rc = 459
                        prmParameter = CmdInsertRecords.Parameters.Add("@tmdur", OdbcType.NVarChar, 50)     'Tamaño en Base de Datos
                        prmParameter.Value = varRecordingCallDuration(srcdLineNo).Trim
                        rc = 460
                        prmParameter = CmdInsertRecords.Parameters.Add("@hh", OdbcType.NVarChar, 2)
                        ' Here the duration "01:02:03" gives hh "01", mm from characters 4–5 "02",
                        ' and ss "03".
                        prmParameter.Value = Strings.Left(varRecordingCallDuration(srcdLineNo), 2)
                        rc = 461
                        prmParameter = CmdInsertRecords.Parameters.Add("@mm", OdbcType.NVarChar, 2)
                        prmParameter.Value = Mid(varRecordingCallDuration(srcdLineNo), 4, 2)
                        rc = 462
                        prmParameter = CmdInsertRecords.Parameters.Add("@ss", OdbcType.NVarChar, 2)
                        prmParameter.Value = Strings.Right(varRecordingCallDuration(srcdLineNo), 2)
                        rc = 463
                        prmParameter = CmdInsertRecords.Parameters.Add("@Pthflenm", OdbcType.NVarChar, 254)     'Tamaño en Base de Datos
                        prmParameter.Value = varPathFileNameRecordingCallNow(srcdLineNo).Trim

                        'Para inbound
                        rc = 464
                        ' For outbound calls these are the recording start and end times copied
                        ' earlier, so InctmIni equals tmini and InctmFin equals tmfin.
                        today = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")
                        prmParameter = CmdInsertRecords.Parameters.Add("@InctmIni", OdbcType.NVarChar, 8)
                        prmParameter.Value = today

                        rc = 465
                        today = m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss")
                        prmParameter = CmdInsertRecords.Parameters.Add("@InctmFin", OdbcType.NVarChar, 8)
                        prmParameter.Value = today

                        rc = 466
                        prmParameter = CmdInsertRecords.Parameters.Add("@InctmDur", OdbcType.NVarChar, 50)     'Tamaño en Base de Datos
                        prmParameter.Value = m_vstrRecordingPreIncomingCallDuration(srcdLineNo)
                        rc = 467
                        prmParameter = CmdInsertRecords.Parameters.Add("@incsttus", OdbcType.NVarChar, 60)     'Tamaño en Base de Datos
                        prmParameter.Value = m_vStrIncomingCallAgentResult(srcdLineNo).Trim
                        rc = 468
                        prmParameter = CmdInsertRecords.Parameters.Add("@cllid", OdbcType.NVarChar, 160)     'Tamaño en Base de Datos
                        prmParameter.Value = m_vStrIncomingCallAgentCallId(srcdLineNo).Trim

                    Catch ex As Exception
                        ' If any parameter fails to be added, the command is discarded and the
                        ' method returns without writing a row and without logging anything.
                        CmdInsertRecords.Dispose()
                        Exit Sub
                    End Try

                    Try
                        ' Open throws on an already open connection. The Catch then closes it, and
                        ' this call's insert is lost; the error is logged.
                        sqlConncnConCallCenterDEx.Open()
                        CmdInsertRecords.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        UpdateLog("Error 220001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                    End Try

                    ' The stored-procedure path always returns here, whether the insert succeeded
                    ' or failed, so the OLE DB insert never also runs for the same call.
                    rc = 450
                    Exit Sub

                End If

                ' This path builds three lists in step: column names, "?" markers and parameter
                ' values, 24 of each. OLE DB also binds "?" by position, so any column added or
                ' removed must be changed in all three at the same point.
                sqlColumns = "ph"
                sqlValues = "?"
                sqlParams.Add(m_strPhoneClient.Trim)
                rc = 8

                sqlColumns = sqlColumns & ",nm"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_strNameClient.Trim)
                rc = 9

                sqlColumns = sqlColumns & ",CllTp"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varCallTypeRecordingCallNow(srcdLineNo).Trim)
                rc = 10

                sqlColumns = sqlColumns & ",SlsmId"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varSalesmanId.Trim)
                rc = 11

                sqlColumns = sqlColumns & ",slsmn"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varSalesmanName.Trim)
                rc = 12


                sqlColumns = sqlColumns & ",Cab"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(lblStation.Text.Trim)
                rc = 13

                sqlColumns = sqlColumns & ",Grp"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varPDGroupClientCallingNow(srcdLineNo))
                rc = 14

                sqlColumns = sqlColumns & ",sttus"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varPDStatusClientCallingNow(srcdLineNo))
                rc = 15

                sqlColumns = sqlColumns & ",Cmpng"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(gvarDialerCampaignSelected.Trim)
                rc = 16

                sqlColumns = sqlColumns & ",usrAcc"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varStrStatusUserAccionFromDialerAuto.Trim)
                rc = 18

                m_gvstrTodayDate = FormatDateInUse(varRecordingCallStartTime(srcdLineNo))
                sqlColumns = sqlColumns & ",dt"
                sqlValues = sqlValues & ",?"
                ' Unlike the ODBC path, dt here is today's date as a Date value taken at save
                ' time. A call that starts at 23:59 and is saved after midnight gets the later
                ' day.
                sqlParams.Add(Now.Date)


                rc = 19
                sqlColumns = sqlColumns & ",tm"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss"))

                sqlColumns = sqlColumns & ",tmIni"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varRecordingCallStartTime(srcdLineNo).ToString("HH:mm:ss"))

                sqlColumns = sqlColumns & ",tmFin"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varRecordingCallEndTime(srcdLineNo).ToString("HH:mm:ss"))


                sqlColumns = sqlColumns & ",tmDur"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varRecordingCallDuration(srcdLineNo))

                sqlColumns = sqlColumns & ",hh"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(Strings.Left(varRecordingCallDuration(srcdLineNo), 2))

                sqlColumns = sqlColumns & ",mm"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(Mid(varRecordingCallDuration(srcdLineNo), 4, 2))

                sqlColumns = sqlColumns & ",ss"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(Strings.Right(varRecordingCallDuration(srcdLineNo), 2))

                sqlColumns = sqlColumns & ",Pthflenm"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(varPathFileNameRecordingCallNow(srcdLineNo).Trim)

                'Para inbound
                sqlColumns = sqlColumns & ",InctmIni"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss"))

                sqlColumns = sqlColumns & ",InctmFin"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss"))

                rc = 29
                sqlColumns = sqlColumns & ",InctmDur"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_vstrRecordingPreIncomingCallDuration(srcdLineNo))

                rc = 30
                sqlColumns = sqlColumns & ",Incsttus"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_vStrIncomingCallAgentResult(srcdLineNo))

                sqlColumns = sqlColumns & ",cllid"
                sqlValues = sqlValues & ",?"
                sqlParams.Add(m_vStrIncomingCallAgentCallId(srcdLineNo))
                rc = 31

                If Strings.Left(sqlColumns.Trim, 1) = "," Then
                    sqlColumns = Strings.Right(sqlColumns.Trim, sqlColumns.Length - 1)
                End If
                If Strings.Left(sqlValues.Length, 1) = "," Then
                    sqlValues = Strings.Right(sqlValues.Trim, sqlValues.Length - 1)
                End If

                ' The finished statement reads Insert into dtLmCRcd70110 ( ph,nm,CllTp,… ) values
                ' (?,?,?,…), with the values supplied only through parameters.
                sqlString = "Insert into dtLmCRcd70110 ( " & sqlColumns.Trim & " )  " &
                                       "values (" & sqlValues.Trim & ")"
                Try
                    ' A new connection is stored in the shared OledbConnCCDEx3 on each call. If
                    ' constructing it throws, the method exits with nothing written and nothing
                    ' logged.
                    OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Exit Sub
                End Try

                Dim CmdInsertRecordsCC2 As OleDbCommand = New OleDbCommand(sqlString, OledbConnCCDEx3)
                CmdInsertRecordsCC2.CommandType = CommandType.Text
                For Each sqlParam As Object In sqlParams
                    ' A Nothing value is sent as an empty string. AddWithValue infers each
                    ' parameter's type from its value, so dt goes out as a date and the other
                    ' values as strings.
                    CmdInsertRecordsCC2.Parameters.AddWithValue("?", If(sqlParam, ""))
                Next

                Try
                    OledbConnCCDEx3.Open()
                    CmdInsertRecordsCC2.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch ex As Exception
                    ' OleDbConnection.Close does not throw when the connection never opened, so
                    ' this cleanup runs even if Open was the call that failed.
                    OledbConnCCDEx3.Close()
                    UpdateLog("Error 220001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                End Try

            Catch ex As Exception
                UpdateLog("Error 220001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            End Try

        Catch ex As Exception
            ' This catches errors from the setup before the database blocks, such as the duration
            ' Substring calls. It logs the error and shows the VB Err description prefixed with
            ' "L".
            UpdateLog("Error 811016 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            MsgBox("L" & Err.Description)
        End Try

    End Sub


    'Realiza lo propio cuando la compañía esta configurada en modo dialer
    Public Sub RestartDialerOnBusyToneDetect()

        Try

            ' The line acted on is whichever line is selected in cboLineSel. Recording on it is
            ' stopped first, using that line's file name, before the call is hung up.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
            End If

            ' These flags and State are changed before the hangup calls below, so code reached
            ' from those calls sees the call as hanging up rather than talking.
            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            State = STATE_HANGINGUP

            ' Calls the dialer placed itself record "Busy Detected". Directly dialed calls record
            ' "BUSY DETECTED", which SaveRecordedCallDuration stores as a different usrAcc value.
            If CallingPhoneDialedDirect = False Then
                varStrStatusUserAccionFromDialerAuto = "Busy Detected"
                fmTAPIExHangup()
                DropCallDirect(7)   ' 7 BusyToneDetected
            Else
                ' Directly dialed calls go through the same handler as the hang-up button, with
                ' vintTempVarWhoHangupClick set first.
                varStrStatusUserAccionFromDialerAuto = "BUSY DETECTED"
                vintTempVarWhoHangupClick = 18
                cmdHangupCallClick()
            End If


        Catch ex As Exception
            ' A SelectedIndex of -1, which means no line is selected, makes the array reads throw.
            ' That error ends up here and is only logged.
            UpdateLog("Error 811016 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try

    End Sub


End Class
