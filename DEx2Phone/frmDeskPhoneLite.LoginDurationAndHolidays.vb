' Keeps per-station monitoring statistics and incoming-call handling for the desk phone form. Each
' data operation runs on one of two paths: ODBC stored procedures when both SQL Server flags equal
' 1, or OleDb text queries against gStrConnectionStringDB1 otherwise. The login-duration updater
' adds each session to running totals held in form fields. It rewrites the host's row for the
' current day only when that row already exists. The holiday lookup returns True when the given
' day and month match a table row. The incoming-call timer shows the call dialog, then answers,
' rejects or records the call as abandoned, using shared flags to coordinate with the updater.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Naudio.Wave
Imports NAudio.CoreAudioApi
Imports NAudio.Wave.SampleProviders
Imports NAudio.Utils
Imports NAudio.Dsp
Imports System.Threading

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one login session to the running totals and writes the current session, cumulative and
    ''' average durations to this host's row for today. udcDuration is expected as "HH:mm:ss";
    ''' udcTimeStart and udcTimeEnd are written as clock times only.
    ''' </summary>
    Public Sub UpdateLoginDurationCallStationMon(ByVal udcDuration As String, ByVal udcTimeStart As Date, ByVal udcTimeEnd As Date)
        Dim I As Integer
        Dim vintSeconds As Long
        Dim vcntMonTotalTimesDurationLogin As Long
        Dim varUpdtLgnDurCllStM As String
        Dim CmdTransactionUpdtLgnDurCllStM As OdbcCommand
        Dim CmdTransactionSqlNative_DBCCMon As OleDbCommand
        Dim CmdTransactionSqlNativeCntrlDlr As OleDbCommand


        Dim prmStnHstNameCurr As OdbcParameter
        Dim prmDayCurr As OdbcParameter
        Dim prmTmStart As OdbcParameter
        Dim prmTmEnd As OdbcParameter
        Dim prmTmDur As OdbcParameter
        Dim prmttlg As OdbcParameter
        Dim prmttlgDur As OdbcParameter
        Dim prmprmlgDur As OdbcParameter

        Dim prmStnHstNameCurrCtrl As OdbcParameter
        Dim prmDayCurrCtrl As OdbcParameter


        Dim vstrdayCurr As String

        Dim vdteDate As Date
        Dim vstrcntrlDlrSelect As String
        Dim vinResultGetLogDurMon As OdbcDataReader
        Dim vinResultGetLogDurMonNative As OleDbDataReader
        Dim vstrTimeEnd As String
        Dim vstrTimeStart As String
        Dim vIsInsert As Boolean
        Dim vColsCDtMon As String
        Dim vstrcntrlDlrSet As String
        Dim vstrVarPremDur As String
        Dim vPremDurCurrent As Long

        Try
            ' Marks the updater as busy so TimerIncomingCall_Tick's wait loop will not start its
            ' own update while this one runs; the flag is cleared again after the outer Try.
            vboolUpdateStatusCallStationRunning = True

            I = 1
            varUpdtLgnDurCllStM = ""
            vstrcntrlDlrSelect = ""

            I = 2
            I = 3

            I = 4
            ' The day key is "yyyyMMdd" on the stored-procedure path and FormatDateInUse
            ' otherwise, so the same day can be keyed differently on the two paths.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                vstrdayCurr = Now.ToString("yyyyMMdd")
            Else
                vstrdayCurr = FormatDateInUse(Now)
            End If

            I = 5
            ' Implicit String-to-Date conversion; text that cannot be parsed throws and lands in
            ' the outer handler as error 92118, before any totals change.
            vdteDate = Trim(udcDuration)
            I = 21
            ' Only the time-of-day parts count, e.g. "00:05:30" gives 0*3600 + 5*60 + 30 = 330
            ' seconds.
            vintSeconds = (Hour(vdteDate) * 3600) + (Minute(vdteDate) * 60) +
            Second(vdteDate)
            vcntMonTotalTimesDurationLogin = vintSeconds

            I = 12
            ' The session adds to a form-level running total, so each call grows it even when no
            ' row gets updated later.
            m_vcntMonTotalTimesDurationLogin = m_vcntMonTotalTimesDurationLogin +
            vcntMonTotalTimesDurationLogin
            I = 2

            ' Average per login, rounded to Long on assignment: 3700 seconds over 3 logins gives
            ' 1233.33, stored as 1233. With a zero count, the whole total is used instead.
            If m_vcntMonDialerTotalLogin > 0 Then
                vPremDurCurrent = m_vcntMonTotalTimesDurationLogin / m_vcntMonDialerTotalLogin
            Else
                vPremDurCurrent = m_vcntMonTotalTimesDurationLogin
            End If


            ' Column list used only by the OleDb select below.
            vColsCDtMon = "hstnm,tmLgSt,tmLgEn,tmLgDur,ttlg,ttlgDur,prmlgDur,dt,id"

            ' Despite its name, True means today's row for this host already exists, which is the
            ' only case that gets written.
            vIsInsert = False

            Try
                ' Both flags must equal 1 for the ODBC stored-procedure path; any other
                ' combination falls through to OleDb.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    I = 443
                    vstrcntrlDlrSelect = "{call spGetlogdurcllsttonMondtLmSttc70103 (?, ?)}"

                    CmdTransactionUpdtLgnDurCllStM = New OdbcCommand(vstrcntrlDlrSelect, sqlConncnConCCDEx)
                    CmdTransactionUpdtLgnDurCllStM.CommandType = CommandType.StoredProcedure

                    Try
                        ' ODBC procedure parameters bind by position, so they must be added in the
                        ' order the procedure declares them. The day here always comes from Now as
                        ' "yyyyMMdd".
                        prmStnHstNameCurrCtrl = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@hstnm", OdbcType.NVarChar, 80)
                        prmStnHstNameCurrCtrl.Value = varStrStationHostNameMonitoring.Trim
                        prmDayCurrCtrl = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@dt", OdbcType.NVarChar, 8)
                        prmDayCurrCtrl.Value = Now.ToString("yyyyMMdd")

                    Catch ex As Exception
                        CmdTransactionUpdtLgnDurCllStM.Dispose()
                        Exit Try
                    End Try

                    Try
                        sqlConncnConCCDEx.Open()

                        ' Only whether the result has rows matters; no column values are read.
                        vinResultGetLogDurMon = CmdTransactionUpdtLgnDurCllStM.ExecuteReader
                        I = 4
                        If vinResultGetLogDurMon.HasRows Then
                            I = 9
                            vIsInsert = True
                        Else
                            vIsInsert = False
                        End If
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        ' A failed open or query leaves vIsInsert False, so nothing is written
                        ' later.
                        sqlConncnConCCDEx.Close()
                        Exit Try
                    End Try
                    I = 450

                Else
                    ' The day key is concatenated unquoted into the SQL, while the host goes
                    ' through the "?" placeholder.
                    sqlString = "select " + vColsCDtMon + " from dtLmSttc70103 Where hstnm = ? and dt = " + vstrdayCurr

                    Try
                        OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch oExCn As Exception
                    End Try

                    CmdTransactionSqlNative_DBCCMon = New OleDbCommand(sqlString, OledbConnCCDEx1)
                    CmdTransactionSqlNative_DBCCMon.CommandType = CommandType.Text
                    ' OleDb ignores parameter names and fills "?" placeholders in the order the
                    ' parameters are added.
                    CmdTransactionSqlNative_DBCCMon.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)
                    Try
                        OledbConnCCDEx1.Open()
                        vinResultGetLogDurMonNative = CmdTransactionSqlNative_DBCCMon.ExecuteReader

                        I = 4
                        If vinResultGetLogDurMonNative.HasRows Then
                            I = 9
                            vIsInsert = True
                        Else
                            vIsInsert = False
                        End If

                        OledbConnCCDEx1.Close()
                        vinResultGetLogDurMonNative.Close()

                    Catch oExcd96 As Exception
                        OledbConnCCDEx1.Close()
                        Exit Try
                    End Try
                End If
            Catch ex As Exception
                UpdateLog("Error 640001 " + ex.Message, CurDir.Trim + "\Logfile.txt")
            End Try

            ' When no row exists for the host and day, nothing is inserted; the running totals
            ' from above still stay accumulated.
            If vIsInsert = True Then
                Try
                    If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                        ' Only the clock part of each timestamp is sent, e.g. "09:15:00", matching
                        ' the 8-character parameters.
                        vstrTimeStart = Format(udcTimeStart, "HH:mm:ss")
                        vstrTimeEnd = Format(udcTimeEnd, "HH:mm:ss")

                        I = 443
                        varUpdtLgnDurCllStM = "{call SpUpdatedLgnDurCStLm (?, ?, ?, ?, ?, ?, ?, ?)}"

                        ' The update runs on sqlConncnConCallCenterDEx, a different connection
                        ' from the one the existence check used.
                        CmdTransactionUpdtLgnDurCllStM = New OdbcCommand(varUpdtLgnDurCllStM, sqlConncnConCallCenterDEx)
                        CmdTransactionUpdtLgnDurCllStM.CommandType = CommandType.StoredProcedure

                        Try
                            ' Eight parameters, added in the same order as the eight placeholders
                            ' in the call string.
                            prmStnHstNameCurr = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@phstnm", OdbcType.NVarChar, 80)
                            prmStnHstNameCurr.Value = varStrStationHostNameMonitoring.Trim
                            prmDayCurr = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@pdt", OdbcType.NVarChar, 8)
                            prmDayCurr.Value = vstrdayCurr.Trim
                            prmTmStart = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@ptmLgSt", OdbcType.NVarChar, 8)
                            prmTmStart.Value = vstrTimeStart.Trim
                            prmTmEnd = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@ptmLgEn", OdbcType.NVarChar, 8)
                            prmTmEnd.Value = vstrTimeEnd.Trim
                            prmTmDur = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@ptmLgDur", OdbcType.NVarChar, 8)
                            prmTmDur.Value = udcDuration.Trim
                            prmttlg = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@pttlg", OdbcType.Int)
                            prmttlg.Value = m_vcntMonDialerTotalLogin
                            I = 28
                            vintSeconds = m_vcntMonTotalTimesDurationLogin
                            ' Converts total seconds to "HH:mm:ss" with hours wrapped at 24: 90061
                            ' seconds gives 25 Mod 24 = 1 hour, 1501 Mod 60 = 1 minute and 1
                            ' second, i.e. "01:01:01". Str adds a leading space that Trim removes,
                            ' and PadLeft supplies the leading zero.
                            vstrVarPremDur = String.Format(Str(Int(Int(vintSeconds / 3600) Mod 24)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(Int(vintSeconds / 60) Mod 60)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(vintSeconds Mod 60)), "00").Trim.PadLeft(2, "0"c)
                            I = 29
                            prmttlgDur = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@pttlgDur", OdbcType.NVarChar, 8)
                            prmttlgDur.Value = vstrVarPremDur
                            I = 30
                            ' Same formatting applied to the per-login average computed before the
                            ' existence check.
                            vintSeconds = vPremDurCurrent
                            vstrVarPremDur = String.Format(Str(Int(Int(vintSeconds / 3600) Mod 24)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(Int(vintSeconds / 60) Mod 60)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(vintSeconds Mod 60)), "00").Trim.PadLeft(2, "0"c)
                            I = 31
                            prmprmlgDur = CmdTransactionUpdtLgnDurCllStM.Parameters.Add("@pprmlgDur", OdbcType.NVarChar, 8)
                            prmprmlgDur.Value = vstrVarPremDur

                        Catch ex As Exception
                            ' Clears the busy flag before leaving, because this exit skips the
                            ' reset at the end of the method.
                            CmdTransactionUpdtLgnDurCllStM.Dispose()
                            vboolUpdateStatusCallStationRunning = False
                            Exit Sub
                        End Try

                        Try
                            sqlConncnConCallCenterDEx.Open()
                            ' A failed update is swallowed here and not logged; the method still
                            ' finishes normally.
                            CmdTransactionUpdtLgnDurCllStM.ExecuteNonQuery()
                            sqlConncnConCallCenterDEx.Close()

                        Catch ex As Exception
                            sqlConncnConCallCenterDEx.Close()
                            Exit Try
                        End Try
                        I = 450

                    Else
                        ' Each assignment starts with ", ", so the clause starts with a stray
                        ' comma that is removed below.
                        vstrcntrlDlrSet = ""
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", tmLgSt = '" + Format(udcTimeStart, "HH:mm:ss") + "'"
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", tmLgEn = '" + Format(udcTimeEnd, "HH:mm:ss") + "'"
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", tmLgDur = '" + Trim(udcDuration) + "'"
                        I = 8
                        ' Numeric column, so the count is appended without quotes; the other
                        ' values are quoted text.
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", ttlg = " + CStr(m_vcntMonDialerTotalLogin)
                        vintSeconds = m_vcntMonTotalTimesDurationLogin
                        vstrVarPremDur = String.Format(Str(Int(Int(vintSeconds / 3600) Mod 24)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(Int(vintSeconds / 60) Mod 60)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(vintSeconds Mod 60)), "00").Trim.PadLeft(2, "0"c)
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", ttlgDur = '" + vstrVarPremDur + "'"

                        vintSeconds = vPremDurCurrent
                        vstrVarPremDur = String.Format(Str(Int(Int(vintSeconds / 3600) Mod 24)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(Int(vintSeconds / 60) Mod 60)), "00").Trim.PadLeft(2, "0"c) + ":" + String.Format(Str(Int(vintSeconds Mod 60)), "00").Trim.PadLeft(2, "0"c)
                        vstrcntrlDlrSet = vstrcntrlDlrSet + ", prmlgDur = '" + vstrVarPremDur + "'"

                        I = 9
                        ' Drops the first character only when it is a comma, turning ", tmLgSt =
                        ' ..." into " tmLgSt = ...".
                        If Strings.Left(vstrcntrlDlrSet.Trim, 1) = "," Then
                            vstrcntrlDlrSet = Strings.Right(vstrcntrlDlrSet.Trim, vstrcntrlDlrSet.Length - 1)
                        End If


                        ' The host binds to the single "?" placeholder; everything else in the
                        ' statement is literal text.
                        sqlString = "Update dtLmSttc70103 set " + vstrcntrlDlrSet + " where hstnm = ? and dt = " + vstrdayCurr

                        Try
                            OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                        Catch oExCn As Exception
                            ' Returns without clearing vboolUpdateStatusCallStationRunning, unlike
                            ' the other exit paths.
                            Exit Sub
                        End Try

                        CmdTransactionSqlNativeCntrlDlr = New OleDbCommand(sqlString, OledbConnCCDEx3)
                        CmdTransactionSqlNativeCntrlDlr.CommandType = CommandType.Text
                        CmdTransactionSqlNativeCntrlDlr.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)

                        Try
                            OledbConnCCDEx3.Open()
                            CmdTransactionSqlNativeCntrlDlr.ExecuteNonQuery()
                            OledbConnCCDEx3.Close()

                        Catch ex As Exception
                            OledbConnCCDEx3.Close()
                            Exit Try
                        End Try

                    End If

                Catch ex As Exception
                    ' Failures while building or running the update are logged with the same code
                    ' as the lookup.
                    UpdateLog("Error 640001 " + ex.Message, CurDir.Trim + "\Logfile.txt")
                End Try

            End If

        Catch ex As Exception
            ' Catches failures outside the inner handlers, including an unparsable duration.
            UpdateLog("Error 92118 " + ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
        ' Releases the busy flag on every path that reaches the end of the method.
        vboolUpdateStatusCallStationRunning = False
    End Sub

    ''' <summary>
    ''' Returns True when the holiday table has a row for the given day and month. On the
    ''' stored-procedure path it first tries entries flagged with Prptl = 1, then entries matching
    ''' the two-character year.
    ''' </summary>
    Function FindHollyDaysDate(ByVal fhdYear As String, ByVal fhdMonth As String,
                  ByVal fhdDay As String, ByVal fhdDate As String) As Boolean
        Dim vIsOnTable As Boolean
        Dim I As Integer
        Dim prmDayDy As OdbcParameter
        Dim prmDayMnth As OdbcParameter
        Dim prmDayPartial As OdbcParameter

        Dim prmDayDy2y As OdbcParameter
        Dim prmDayMnth2y As OdbcParameter
        Dim prmyy2y As OdbcParameter


        Dim varInsHllyDys As String
        Dim varInsHllyDys2y As String

        Dim CmdTransactionSqlNativeHllyDys As OleDbCommand
        Dim CmdTransactionHllyDys2Digit As OdbcCommand
        Dim CmdTransactionHllyDys2DigitYear As OdbcCommand

        Dim vinResultHlyDys As OdbcDataReader
        Dim vinResultHlyDysNative As OleDbDataReader

        vIsOnTable = False
        I = 0
        varInsHllyDys = ""
        Dim varSqlHllyDyGetName As String
        varSqlHllyDyGetName = ""
        varInsHllyDys = ""
        varInsHllyDys2y = ""

        Try

            ' Same path choice as in UpdateLoginDurationCallStationMon: both flags set to 1
            ' selects the ODBC stored procedures.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                I = 443
                varInsHllyDys = "{call spGetSQLHllydaysdtCrHlDt60234 (?, ?, ?)}"

                CmdTransactionHllyDys2Digit = New OdbcCommand(varInsHllyDys, sqlConncnConCCDEx)
                CmdTransactionHllyDys2Digit.CommandType = CommandType.StoredProcedure
                Try
                    ' Day and month are passed as trimmed text of at most two characters, so their
                    ' zero-padding must match what the table stores.
                    prmDayDy = CmdTransactionHllyDys2Digit.Parameters.Add("@dd", OdbcType.NVarChar, 2)
                    prmDayDy.Value = fhdDay.Trim
                    prmDayMnth = CmdTransactionHllyDys2Digit.Parameters.Add("@mm", OdbcType.NVarChar, 2)
                    prmDayMnth.Value = fhdMonth.Trim
                    prmDayPartial = CmdTransactionHllyDys2Digit.Parameters.Add("@Prptl", OdbcType.Bit)
                    ' First lookup: day and month with the Prptl bit set, with no year.
                    prmDayPartial.Value = 1
                Catch ex As Exception
                    CmdTransactionHllyDys2Digit.Dispose()
                    Return ("")
                End Try

                Try
                    sqlConncnConCCDEx.Open()
                    vinResultHlyDys = CmdTransactionHllyDys2Digit.ExecuteReader
                    I = 4
                    ' A single returned row is enough to count as found; no values are read.
                    If vinResultHlyDys.HasRows Then
                        I = 9
                        vIsOnTable = True
                    Else
                        vIsOnTable = False
                    End If
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    ' A failed first query leaves the result False, so the year-specific lookup
                    ' still runs.
                    sqlConncnConCCDEx.Close()
                    Exit Try
                End Try

                ' Second lookup only when the first found nothing: adds the two-character year as
                ' a third parameter.
                If vIsOnTable = False Then
                    varInsHllyDys2y = "{call spGetSQLHllydays2yydtCrHlDt60234 (?, ?, ?)}"

                    CmdTransactionHllyDys2DigitYear = New OdbcCommand(varInsHllyDys2y, sqlConncnConCCDEx)
                    CmdTransactionHllyDys2DigitYear.CommandType = CommandType.StoredProcedure
                    Try
                        prmDayDy2y = CmdTransactionHllyDys2DigitYear.Parameters.Add("@dd", OdbcType.NVarChar, 2)
                        prmDayDy2y.Value = fhdDay.Trim
                        prmDayMnth2y = CmdTransactionHllyDys2DigitYear.Parameters.Add("@mm", OdbcType.NVarChar, 2)
                        prmDayMnth2y.Value = fhdMonth.Trim
                        prmyy2y = CmdTransactionHllyDys2DigitYear.Parameters.Add("@yy", OdbcType.NVarChar, 2)
                        prmyy2y.Value = fhdYear.Trim
                    Catch ex As Exception
                        CmdTransactionHllyDys2DigitYear.Dispose()
                        Return ("")
                    End Try

                    Try
                        sqlConncnConCCDEx.Open()
                        vinResultHlyDys = CmdTransactionHllyDys2DigitYear.ExecuteReader
                        I = 4
                        ' The second query's result replaces the earlier False.
                        If vinResultHlyDys.HasRows Then
                            I = 9
                            vIsOnTable = True
                        Else
                            vIsOnTable = False
                        End If
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                        Exit Try
                    End Try

                End If
                I = 450

            Else
                ' The OleDb path checks only day and month with Prptl = -1, which is how Access
                ' stores a true Yes/No value; it has no year-specific fallback.
                varSqlHllyDyGetName = "select yy,mm,dd,Prptl,dt from dtCrHlDt60234 where dd = ? and mm = ? and Prptl = -1 "

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch oExCn As Exception
                End Try
                CmdTransactionSqlNativeHllyDys = New OleDbCommand(varSqlHllyDyGetName, OledbConnCCDEx1)
                CmdTransactionSqlNativeHllyDys.CommandType = CommandType.Text
                ' Added in the same order as the "dd = ?" and "mm = ?" placeholders, since OleDb
                ' binds by position.
                CmdTransactionSqlNativeHllyDys.Parameters.AddWithValue("@dd", fhdDay.Trim)
                CmdTransactionSqlNativeHllyDys.Parameters.AddWithValue("@mm", fhdMonth.Trim)

                Try
                    OledbConnCCDEx1.Open()
                    vinResultHlyDysNative = CmdTransactionSqlNativeHllyDys.ExecuteReader

                    I = 4
                    If vinResultHlyDysNative.HasRows Then
                        I = 9
                        vIsOnTable = True
                    Else
                        vIsOnTable = False
                    End If
                    OledbConnCCDEx1.Close()
                    vinResultHlyDysNative.Close()

                Catch oExcd96 As Exception
                    ' On failure the result stays False.
                    OledbConnCCDEx1.Close()
                    Exit Try
                End Try
            End If
        Catch ex As Exception
            ' Errors are logged, and the function still returns whatever vIsOnTable held at that
            ' point.
            UpdateLog("Error 640001 " + ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

        Return vIsOnTable

    End Function

    ''' <summary>
    ''' Polls flags set elsewhere to show the incoming-call dialog and then act on the agent's
    ''' choice: answer, reject, or record an unanswered call as abandoned.
    ''' </summary>
    Private Sub TimerIncomingCall_Tick(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles TimerIncomingCall.Tick
        Dim I As Integer
        Dim dlgIncomingCall As dlgIncomingCall
        Dim vlngPositionX As Long

        Try

            I = 1
            ' Stops the timer while this handler works so a slow database call cannot overlap the
            ' next tick; it is re-enabled before each normal exit.
            TimerIncomingCall.Enabled = False
            I = 2
            ' Detection phase; the flag is consumed so the same detection is handled only once.
            If vgboolPDIncomingcallDetectedTimerStarted = True Then
                vgboolPDIncomingcallDetectedTimerStarted = False
                I = 3


                I = 4
                If vgboolPDIncomingcallDetectedTimerStartedLocal = True Then
                    I = 5
                    vgboolPDIncomingcallDetectedTimerStartedLocal = False
                    I = 6
                    ' The loaded flag ensures a single dialog instance even if detection fires
                    ' again.
                    If vboolPDIncomingcallDetectedDialogBoxLoaded = False Then
                        I = 7
                        vboolPDIncomingcallDetectedDialogBoxLoaded = True
                        I = 8
                        vlngPositionX = 0
                        dlgIncomingCall = New dlgIncomingCall
                        ' Right-aligns the dialog 30 pixels from the top of the primary screen,
                        ' e.g. a 1920-wide working area and a 400-wide dialog give x = 1520.
                        vlngPositionX = Screen.PrimaryScreen.WorkingArea.Width
                        vlngPositionX = vlngPositionX - dlgIncomingCall.Width

                        With dlgIncomingCall
                            .Location = New Point(vlngPositionX, 30)
                        End With

                        UpdateStatusCallStationMon2("Incoming Call")
                        dlgIncomingCall.Show()
                        I = 9
                        ' Leaves right after showing the dialog, so the processing checks below
                        ' wait until a later tick.
                        TimerIncomingCall.Enabled = True
                        Exit Sub
                    End If
                Else
                    ' Detection without the local flag only raises the notifying flag; no dialog
                    ' is shown.
                    vgboolPDIncomingcallDetectedTimerNotifying = True
                End If
                I = 10
            End If

            ' Processing phase, started after the agent acts on the dialog; the flag is consumed
            ' first.
            If vgboolPDIncomingcallProcessingTimerStarted = True Then
                vgboolPDIncomingcallProcessingTimerStarted = False
                ' Answering clears the detection flag and answers only if the selected call can be
                ' assigned.
                If vgboolPDIncomingcallDetectedTimerAnswerCall = True Then
                    I = 11
                    vgboolPDIncomingcallDetectedTimerAnswerCall = False
                    I = 12
                    vgboolPDIncomingcallDetectedTimerStarted = False
                    I = 13
                    If AssignSelectedIncomingCallRemote(gIncomingCallSelectedItemIndex) = True Then
                        I = 14
                        RemoteAnswerOnIncomingCall()
                    End If
                Else
                    I = 15
                    ' Rejection follows the same pattern but hangs up the remote call instead.
                    If vgboolPDIncomingcallDetectedTimerRejectCall = True Then
                        I = 16
                        vgboolPDIncomingcallDetectedTimerRejectCall = False
                        I = 17
                        vgboolPDIncomingcallDetectedTimerStarted = False
                        I = 18
                        If AssignSelectedIncomingCallRemote(gIncomingCallSelectedItemIndex) = True Then
                            RemoteHangupRejectingIncomingCall()
                        End If
                    Else
                        ' Neither answered nor rejected: an empty result for the selected call is
                        ' recorded as "ABANDONED".
                        If gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray) = "" Then
                            gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray) = "ABANDONED"
                        End If

                        ' Copies the selected call's ringing times and result into the per-line
                        ' arrays, indexed by the line chosen in cboLineSel.
                        m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
                        m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
                        m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)

                        ' Two fallbacks guarantee a non-empty status: first the call result, then
                        ' "ABANDONED".
                        If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                            varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
                        End If
                        If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                            varStrStatusUserAccionFromDialerAuto = "ABANDONED"
                        End If


                        ' Waits until UpdateLoginDurationCallStationMon or another updater has
                        ' released vboolUpdateStatusCallStationRunning, then claims it for this
                        ' update.
                        If m_gvintUpdateAnswerDurationCallStation = 1 Then
                            vboolWaitingForUpdateFlag = True
                            Dim vcntFail As Integer
                            While vboolWaitingForUpdateFlag = True
                                vcntFail = vcntFail + 1
                                ' Claiming the flag before the update and releasing it afterwards
                                ' keeps the two updaters from running at the same time.
                                If vboolUpdateStatusCallStationRunning = False Then
                                    vboolUpdateStatusCallStationRunning = True
                                    vboolWaitingForUpdateFlag = False
                                    ' Duration comes from the ringing start and end times copied
                                    ' above.
                                    m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))
                                    UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), "TtCllOffrd", m_vcntCountForTotalOfferedCallsInbound, "ttClladbdn", m_vcntCountForTotalAdbandoneCallsInbound, 2)
                                    vboolUpdateStatusCallStationRunning = False
                                    Exit While
                                Else
                                    ' After 1000 unsuccessful passes, the busy flag is cleared by
                                    ' force so the next pass claims it, which bounds the wait to
                                    ' about 1001 iterations.
                                    If vcntFail >= 1000 Then
                                        vcntFail = 0
                                        vboolUpdateStatusCallStationRunning = False
                                    End If
                                End If
                            End While
                        End If

                        ' Logs the queue time for the line with "REJECTED" as both status
                        ' arguments, using the same ringing times.
                        If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                            UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim,
                             varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                        Else
                            UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim,
                             varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                        End If

                        ' These per-line fields are set before SaveRecordedCallDurationRejected is
                        ' called.
                        varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "InBound"
                        varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = varGroupClientCallingNow.Trim
                        varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = varStatusClientCallingNow.Trim
                        SaveRecordedCallDurationRejected(cboLineSel.SelectedIndex)
                    End If
                End If
            End If

            I = 19
            ' Re-enables polling; an exception before this point leaves the timer disabled.
            TimerIncomingCall.Enabled = True
        Catch ex As Exception
            UpdateLog("Error 640001 " + ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

End Class
