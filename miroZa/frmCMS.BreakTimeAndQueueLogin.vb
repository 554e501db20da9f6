' Runs an agent's scheduled break from a form timer and moves the agent out of and into Asterisk
' queues by dialing feature strings as SIP calls. Each TimerBreakTime tick compares the clock with
' the break window and does one of four things: it warns that the break is near, waits for busy
' lines (FindAnyLineBusy), starts the break (fLogginQueueOff, then fnUnInitilize), or shows the
' countdown and stores it through UpdateAgentBreakTimeValue. After the window it reports that the
' break is over. DialDirectSend places each queue string on a free line and resets the shared
' logoff counter that every tick increments. The phase a tick handles depends on form fields and
' CCDExVariables flags, above all m_vboolDialerUserBrakTimeAlreadyRunning.
Option Explicit On

Imports System.IO
Imports System.IO.File
Imports System.Threading
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports vb = Microsoft.VisualBasic
Imports l = System.Math

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles every tick. It runs the break-window state machine first and then the logoff
    ''' counter, but the break branch that starts a break returns early and skips the counter for
    ''' that tick.
    ''' </summary>
    Private Sub TimerBreakTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerBreakTime.Tick
        Try
            Dim vintPos As Integer
            Dim vLongTimerCallCounter As Long

            vintPos = 1
            ' When logoff dialing is disabled or a predictive campaign has started, the whole tick
            ' is skipped, including the logoff counter.
            If varBoolEnabledLoggoffDialer = False Then
                Return
            End If

            vintPos = 2
            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted = True Then
                Return
            End If

            vintPos = 3
            ' This is cleared on every tick, so it is True only on ticks that reach the manual "Go
            ' break" prompt below.
            m_vdteDialerUserBrakTimePayableSelected = False
            vintPos = 6
            ' The break phases are checked only when logoff-on-break is on and a break has been
            ' started. Otherwise control goes straight to the logoff counter.
            If CCDExVariables.varLogoffDialerOnBrakTime = True And m_vboolDialerUserBrakTimeAlreadyStarted = True Then
                vintPos = 7
                vintPos = 10
                ' These compare formatted text, not dates. The fixed-width 24-hour "HH:mm:ss"
                ' fields sort like times of day. Both window ends are inclusive.
                If Now.ToString("HH:mm:ss") >= m_vdteDialerUserRunBrakTimeIni.ToString("HH:mm:ss") And Now.ToString("HH:mm:ss") <= m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss") Then
                    vintPos = 11
                    ' Not yet running means the agent is inside the window but has not gone on
                    ' break.
                    If m_vboolDialerUserBrakTimeAlreadyRunning = False Then
                        vintPos = 12
                        If m_vdteDialerUserRunBrakTimeEnabled = True Then
                            vintPos = 13
                            ' In auto-break campaigns the break is forced as soon as no line is
                            ' busy. Other campaigns get the prompt in the Else branch.
                            If m_vboolAgentAutoBreakTimeEnabledCampaign = True Then
                                vintPos = 14
                                ' In VB, And binds tighter than Or, so this reads as (selected
                                ' line busy And open) Or any line busy.
                                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) And vsuao.IsLineOpen(cboLineSel.SelectedIndex) = True Or FindAnyLineBusy() = True Then
                                    ' Seconds since the window opened: if ElapsedTimeMS returns
                                    ' "00:05:30", the next line gives 0*3600 + 5*60 + 30 = 330.
                                    ' Abs is applied only to the hour part here.
                                    m_vstrDurationForBreakStart = ElapsedTimeMS(CDate(m_vdteDialerUserRunBrakTimeIni.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                                    m_vlongTimeForBreakTimeStart = System.Math.Abs(Hour(CDate(m_vstrDurationForBreakStart))) * 3600 + Minute(CDate(m_vstrDurationForBreakStart)) * 60 + Second(CDate(m_vstrDurationForBreakStart))
                                    lblBreakTimeTimer.Text = "Line busy. Waiting to go break time..." & m_vlongTimeForBreakTimeStart
                                    'now we just post a message to skip to the next break time record but doing nothing wit it
                                Else
                                    vintPos = 15
                                    ' For a non-payable break the current login period is closed:
                                    ' the end time is stamped, CalculateLoginTimeDuration runs,
                                    ' and a new start time is stamped.
                                    If m_vdteDialerUserRunBrakTimePayable = False Then

                                        vintPos = 16
                                        varLoginDialerEndTime = Now
                                        CalculateLoginTimeDuration()
                                        varLoginDialerStartTime = Now
                                    End If
                                    vintPos = 17

                                    ' Setting AlreadyRunning (Enabled stays set) before logging
                                    ' out means the next tick takes the running branch (time left)
                                    ' instead of starting the break again.
                                    m_vboolUnInitilizingForBreakTime = True
                                    m_vboolDialerUserBrakTimeAlreadyRunning = True

                                    ' Queue logout strings are dialed before fnUnInitilize is
                                    ' called, and only when Asterisk queues are enabled.
                                    If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then
                                        Call fLogginQueueOff()
                                    End If
                                    fnUnInitilize()

                                    m_vboolAgentBreakTimeQueueTimeOn = True
                                    UpdateStatusCallStationMon2("Break")
                                    Return
                                End If

                                vintPos = 18

                            Else
                                vintPos = 19
                                ' Manual path: the panel is shown and the agent is offered "Go
                                ' break" instead of being logged out automatically.
                                m_vboolBreakTimeSelected = True
                                If tlpBreakTime.Visible = False Then
                                    tlpBreakTime.BringToFront()
                                    tlpBreakTime.Top = 205
                                    tlpBreakTime.Left = 10
                                    tlpBreakTime.Visible = True
                                End If
                                vintPos = 20
                                ' Same seconds-since-start calculation as above, with Abs on the
                                ' hour part only.
                                m_vstrDurationForBreakStart = ElapsedTimeMS(CDate(m_vdteDialerUserRunBrakTimeIni.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                                m_vlongTimeForBreakTimeStart = System.Math.Abs(Hour(CDate(m_vstrDurationForBreakStart))) * 3600 + Minute(CDate(m_vstrDurationForBreakStart)) * 60 + Second(CDate(m_vstrDurationForBreakStart))
                                vintPos = 21
                                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) And vsuao.IsLineOpen(cboLineSel.SelectedIndex) = True Or FindAnyLineBusy() = True Then
                                    lblBreakTimeTimer.Text = "Line busy. Waiting to go break time..." & m_vlongTimeForBreakTimeStart
                                Else
                                    lblBreakTimeTimer.Text = "Break Time : " & m_vlongTimeForBreakTimeStart
                                End If
                                ' Blinks the label by switching it between Blue and Black on each
                                ' tick. Any other color is left unchanged.
                                If lblBreakTimeTimer.ForeColor = Color.Blue Then
                                    lblBreakTimeTimer.ForeColor = Color.Black
                                ElseIf lblBreakTimeTimer.ForeColor = Color.Black Then
                                    lblBreakTimeTimer.ForeColor = Color.Blue
                                End If
                                vintPos = 22
                                m_vdteDialerUserBrakTimePayableSelected = True
                                ' While any line is busy the button text is empty, so there is
                                ' nothing to press. Once the lines are free it reads "Go break ".
                                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) And vsuao.IsLineOpen(cboLineSel.SelectedIndex) = True Or FindAnyLineBusy() = True Then
                                    btnRestarBreakTime.Text = ""
                                Else
                                    btnRestarBreakTime.Text = "Go break "
                                End If
                                vintPos = 23
                            End If
                        End If
                    Else
                        vintPos = 24
                        ' Running phase: while the time is still no later than the window end, the
                        ' remaining break time is shown and stored.
                        If Now.ToString("HH:mm:ss") <= m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss") And m_vdteDialerUserRunBrakTimeEnabled = True Then
                            vintPos = 25
                            ' The arguments here are (Fin, Now), where the branches above use
                            ' (Ini, Now). The label shows the returned text as it is.
                            m_vstrDurationForBreakStart = ElapsedTimeMS(CDate(m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                            ' The database receives this getElapsedTimeInSeconds value, not the
                            ' seconds computed on the next line.
                            m_vstrDurationForBreakStartinseconds = getElapsedTimeInSeconds(CDate(m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                            m_vlongTimeForBreakTimeStart = Hour(CDate(m_vstrDurationForBreakStart)) * 3600 + Minute(CDate(m_vstrDurationForBreakStart)) * 60 + Second(CDate(m_vstrDurationForBreakStart))
                            vintPos = 26
                            If tlpBreakTime.Visible = False Then
                                tlpBreakTime.BringToFront()
                                tlpBreakTime.Top = 205
                                tlpBreakTime.Left = 10
                                tlpBreakTime.Visible = True
                            End If
                            vintPos = 27
                            lblBreakTimeTimer.Text = "Agent on break time. Time left : " & m_vstrDurationForBreakStart

                            ' Writes the time left for the agent in varSalesmanId on every running
                            ' tick, so the stored value follows the countdown.
                            UpdateAgentBreakTimeValue(CCDExVariables.varSalesmanId, CLng(m_vstrDurationForBreakStartinseconds))
                            If lblBreakTimeTimer.ForeColor = Color.Blue Then
                                lblBreakTimeTimer.ForeColor = Color.Black
                            ElseIf lblBreakTimeTimer.ForeColor = Color.Black Then
                                lblBreakTimeTimer.ForeColor = Color.Blue
                            End If
                            vintPos = 28
                            btnRestarBreakTime.Text = "Restart"
                            vintPos = 29
                        End If

                    End If
                Else
                    vintPos = 30
                    ' Before the window, the warning is considered only if breaks are enabled, no
                    ' break is running and the campaign has notification turned on.
                    If Now.ToString("HH:mm:ss") < m_vdteDialerUserRunBrakTimeIni.ToString("HH:mm:ss") And m_vdteDialerUserRunBrakTimeEnabled = True And m_vboolDialerUserBrakTimeAlreadyRunning = False And m_vboolAgentNotifyAutoBreakTimeEnabledCampaign = True Then
                        vintPos = 31
                        m_vstrDurationForBreakStart = ElapsedTimeMS(CDate(m_vdteDialerUserRunBrakTimeIni.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                        ' Unlike the earlier branches, Abs here wraps the whole sum.
                        m_vlongTimeForBreakTimeStart = System.Math.Abs(Hour(CDate(m_vstrDurationForBreakStart)) * 3600 + Minute(CDate(m_vstrDurationForBreakStart)) * 60 + Second(CDate(m_vstrDurationForBreakStart)))
                        vintPos = 33
                        ' The warning shows while the computed seconds are at or above the
                        ' campaign threshold. With a threshold of 600, a value of 900 shows it,
                        ' while 300 leaves the panel and label as they were.
                        If m_vlongTimeForBreakTimeStart >= m_vLongAgentCounterNotifyAutoBreakTimeCampaign Then
                            vintPos = 34
                            If tlpBreakTime.Visible = False Then
                                tlpBreakTime.BringToFront()
                                tlpBreakTime.Top = 205
                                tlpBreakTime.Left = 10
                                tlpBreakTime.Visible = True
                            End If
                            vintPos = 35
                            lblBreakTimeTimer.Text = "Break time coming soon: " & m_vstrDurationForBreakStart
                            If lblBreakTimeTimer.ForeColor = Color.Blue Then
                                lblBreakTimeTimer.ForeColor = Color.Black
                            ElseIf lblBreakTimeTimer.ForeColor = Color.Black Then
                                lblBreakTimeTimer.ForeColor = Color.Blue
                            End If

                            btnRestarBreakTime.Text = ""
                            vintPos = 36
                        End If
                    Else
                        vintPos = 37
                        ' After the window, a break that is still flagged as running is reported
                        ' as over, with the time since the window end. The flag is not cleared
                        ' here, so the message repeats on each tick.
                        If Now.ToString("HH:mm:ss") > m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss") And m_vdteDialerUserRunBrakTimeEnabled = True And m_vboolDialerUserBrakTimeAlreadyRunning = True Then
                            vintPos = 38
                            m_vstrDurationForBreakStart = ElapsedTimeMS(CDate(m_vdteDialerUserRunBrakTimeFin.ToString("HH:mm:ss")), CDate(Now.ToString("HH:mm:ss")))
                            m_vlongTimeForBreakTimeStart = Hour(CDate(m_vstrDurationForBreakStart)) * 3600 + Minute(CDate(m_vstrDurationForBreakStart)) * 60 + Second(CDate(m_vstrDurationForBreakStart))
                            vintPos = 40
                            If tlpBreakTime.Visible = False Then
                                tlpBreakTime.BringToFront()
                                tlpBreakTime.Top = 205
                                tlpBreakTime.Left = 10
                                tlpBreakTime.Visible = True
                            End If
                            vintPos = 41
                            lblBreakTimeTimer.Text = "Break time is over : " & m_vstrDurationForBreakStart

                            If lblBreakTimeTimer.ForeColor = Color.Blue Then
                                lblBreakTimeTimer.ForeColor = Color.Black
                            ElseIf lblBreakTimeTimer.ForeColor = Color.Black Then
                                lblBreakTimeTimer.ForeColor = Color.Blue
                            End If

                            btnRestarBreakTime.Text = "Restart"
                            vintPos = 42
                        End If

                    End If
                End If
            End If

            vintPos = 43
            ' Counts ticks toward varTimeTotalForLogoffTimer. DialDirectSend and the branches
            ' below reset it to zero.
            CCDExVariables.varTimeCountForLogoffTimer = CCDExVariables.varTimeCountForLogoffTimer + 1
            If File.Exists(Directory.GetCurrentDirectory() & "\Showtimer.dat") = False Then
            End If

            vintPos = 44
            ' At the limit the counter is reset either way. Without restart-by-timer the tick also
            ' shows a modal message, which blocks this handler until it is dismissed, and then
            ' returns.
            If CCDExVariables.varTimeCountForLogoffTimer >= CCDExVariables.varTimeTotalForLogoffTimer Then
                If varRestartDialerByTimer = False Then
                    CCDExVariables.varTimeCountForLogoffTimer = 0
                    MsgBox("Logoff Time. Aborting Program.", vbExclamation)
                    Return
                Else
                    CCDExVariables.varTimeCountForLogoffTimer = 0
                End If
            End If

            vintPos = 45
            ' Restart-by-timer mode ends once the current hour text reaches the stored hour. After
            ' that, reaching the limit shows the message.
            If varRestartDialerByTimer = True Then
                ' This is a text comparison of the two-digit 24-hour field against the stored
                ' restart hour.
                If Now.ToString("HH") >= varHourTimeToRestartDialer Then
                    CCDExVariables.varTimeCountForLogoffTimer = 0
                    varRestartDialerByTimer = False
                End If

            End If

            vintPos = 46
            ' When a dialer stopped for callback progress has both stop flags clear, the restart
            ' flag is consumed and the logoff count starts over.
            If CCDExVariables.varRestartDialerStoppedInCallBackProgress = True And CCDExVariables.varStopDialerToCallBackProgress = False And CCDExVariables.varStopDialerToCallBackOrder = False Then
                CCDExVariables.varRestartDialerStoppedInCallBackProgress = False
                CCDExVariables.varTimeCountForLogoffTimer = 0
            End If
        Catch Excep As Exception
            ' Any exception is logged and ends this tick. The next tick starts again from the top.
            UpdateLog("Error 320108 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Function FindAnyLineBusy() As Boolean
        Dim vLongPos As Long

        Try
            FindAnyLineBusy = False

            For vLongPos = 0 To vintVoIpSipTotalLine - 1
                If vsuao.IsLineBusy(vLongPos) = True Then
                    FindAnyLineBusy = True
                    Exit For
                End If
            Next
        Catch Excep As Exception
            UpdateLog("Error 320108 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Function

    ''' <summary>
    ''' Sends the stored queue-logout strings one by one. An empty array has UBound -1, so it
    ''' returns before touching the speaker.
    ''' </summary>
    Private Sub fLogginQueueOff()
        Dim vintPos As Integer

        Try
            If UBound(m_lvstrAsteriskQueueOffString) < 0 Then
                Exit Sub
            End If

            ' SpeakerMuteRemote is called once before the dial loop and once after it.
            Call SpeakerMuteRemote()
            For vintPos = 0 To UBound(m_lvstrAsteriskQueueOffString) - 1
                CCDExVariables.m_vstrAsteriskQueueOffString = m_lvstrAsteriskQueueOffString(vintPos)

                ' Blank entries are skipped. Each non-blank entry is dialed and followed by a
                ' 2-second pause on the calling thread before the next one.
                If Trim(CCDExVariables.m_vstrAsteriskQueueOffString) = "" Then

                Else
                    DialDirectSend(CCDExVariables.m_vstrAsteriskQueueOffString)
                    Thread.Sleep(2000)
                End If

            Next
            Call SpeakerMuteRemote()
            ' A final 1.5-second pause on the calling thread comes after the second speaker call.
            System.Threading.Thread.Sleep(1500)
        Catch Excep As Exception
            UpdateLog("Error 320109 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Queue login counterpart of fLogginQueueOff. Each non-blank string is dialed, optionally
    ''' followed by the agent ID key and PIN, with 200 ms before each.
    ''' </summary>
    Private Sub fLogginQueueOn()
        Dim vintPos As Integer
        Dim vboolExecuteQueueOnStr As Boolean

        Try
            If UBound(m_lvstrAsteriskQueueOnString) < 0 Then
                Exit Sub
            End If

            For vintPos = 0 To UBound(m_lvstrAsteriskQueueOnString) - 1
                CCDExVariables.m_vstrAsteriskQueueOnString = m_lvstrAsteriskQueueOnString(vintPos)
                ' The flag is set again on every pass, so a blank entry sends neither the ID nor
                ' the PIN for that pass.
                If Trim(CCDExVariables.m_vstrAsteriskQueueOnString) = "" Then
                    vboolExecuteQueueOnStr = False
                Else
                    DialDirectSend(CCDExVariables.m_vstrAsteriskQueueOnString)
                    vboolExecuteQueueOnStr = True
                End If
                If vboolExecuteQueueOnStr = True Then

                    ' The ID key is sent only when its enable value is exactly 1 and the key is
                    ' not blank. The PIN below follows the same rule.
                    If vintAgentEnabledQueueLoginAgenIDKey = 1 Then
                        If Trim(vstrAgentQueueLoginAgenIDKey) = "" Then

                        Else
                            Thread.Sleep(200)
                            DialDirectSend(vstrAgentQueueLoginAgenIDKey)
                        End If
                    End If
                    If vintAgentEnabledQueueLoginAgenPinNo = 1 Then
                        If Trim(vstrAgentQueueLoginAgenPinNo) = "" Then

                        Else
                            Thread.Sleep(200)

                            DialDirectSend(vstrAgentQueueLoginAgenPinNo)
                        End If
                    End If
                End If
            Next
        Catch Excep As Exception
            UpdateLog("Error 320110 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Places a SIP call on the first free line to the trimmed digit string at the configured
    ''' proxy.
    ''' </summary>
    Public Sub DialDirectSend(ByVal ddsStringDial As String)
        Try
            Dim vstrCleanAsteriskStringToDial As String
            Dim vintVoIpSipTotalLineLoopCounter As Integer
            Dim SIPURL As String
            Dim Tmp As Object

            ' The logoff counter is reset before the empty check, so even an empty call pushes
            ' back the logoff limit.
            CCDExVariables.varTimeCountForLogoffTimer = 0
            If ddsStringDial = "" Then Exit Sub

            vstrCleanAsteriskStringToDial = ddsStringDial.Trim


            CCDExVariables.m_vboolExcecutePropietaryAsteriskCommand = True

            vintVoIpSipTotalLineLoopCounter = 1
            If vstrCleanAsteriskStringToDial = "" Then Exit Sub
            ' For example, " *45 " is trimmed to "*45" and becomes "sip:*45@" followed by
            ' vstrVoIpSIPProxyServer.
            SIPURL = "sip:" & vstrCleanAsteriskStringToDial & "@" & vstrVoIpSIPProxyServer

            'Get a line that is open

            LineNo = FindLine()
            ' FindLine returns -1 when no line is free. The user is told and nothing is dialed.
            If LineNo = -1 Then
                MsgBox("No line is free")
                Exit Sub
            End If
            ' Records the chosen line and dialed number in the per-line arrays and clears the
            ' caller name, before recording parameters are set for that line.
            vintLineInUseOutBound = CInt(LineNo)
            cmbNumberToDial.Text = vstrCleanAsteriskStringToDial
            varPDPhoneClientCallingNow(LineNo) = cmbNumberToDial.Text
            varPDNameClientCallingNow(LineNo) = ""
            SetRecordingParamsOnOutBound(LineNo)
            CCDExVariables.gmboolvarDialerOnOutBoundCall = True
            vintVoIpSipTotalLineLoopCounter = 4
            vintVoIpSipTotalLineLoopCounter = 5


            ' The audio device list positions are passed shifted down by one. The result of
            ' Connect is only checked for False.
            Tmp = vsuao.Connect(CInt(LineNo), SIPURL, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)
            If Tmp = False Then
                Exit Sub
            End If

        Catch Excep As Exception
            UpdateLog("Error 320112 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Sets CheckSpkMute to the opposite of chkMuteSpk and then applies chkMuteSpk's state through
    ''' vsuao.MuteSpk. The returned value is not used.
    ''' </summary>
    Public Sub SpeakerMuteRemote()
        Try
            CheckSpkMute.Checked = Not (chkMuteSpk.Checked)
            Dim vboolResultMuteSpk As Object
            vboolResultMuteSpk = vsuao.MuteSpk(chkMuteSpk.Checked)
        Catch Excep As Exception
            UpdateLog("Error 320113 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Stores an agent's remaining break seconds for today, through an ODBC stored procedure or an
    ''' OleDb UPDATE depending on two configuration flags.
    ''' </summary>
    Public Sub UpdateAgentBreakTimeValue(ByVal apiAgentId As String, ByVal apiValue As Long)
        Dim vstrSqlStatement As String
        Dim vintPos As Integer
        Dim vstrSqlStatement2012 As String
        Dim vstrSqlStatement2009 As String
        Dim vstrSqlStatementSQLServer As String
        Dim varFormatDateInUse As String

        vstrSqlStatement = ""
        vstrSqlStatement2012 = ""
        vstrSqlStatement2009 = ""
        vstrSqlStatementSQLServer = ""
        ' Eight-digit year-month-day text, which fits the 8-character @dt parameter below.
        varFormatDateInUse = Now.ToString("yyyyMMdd")
        Try
            ' The stored-procedure path runs only when both flags equal 1. Every other combination
            ' uses the OleDb UPDATE.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vstrSqlStatementSQLServer = "{call SpUpdatedAgntBrkTmedtAgTmBk25120 (?,?,?,?)}"
                Dim cmdUpdAgentBreakDtAgTmBk As New OdbcCommand(vstrSqlStatementSQLServer, sqlConncnConCCDExStatusTick2)
                cmdUpdAgentBreakDtAgTmBk.CommandType = CommandType.StoredProcedure
                Dim oledbParamUpdAgentBreakDtAgTmBk As OdbcParameter
                Try
                    ' ODBC binds the ? markers by position, so the order of these Add calls (name,
                    ' time, date, id) must match the procedure's parameter order. Errors while
                    ' adding parameters are ignored.
                    oledbParamUpdAgentBreakDtAgTmBk = cmdUpdAgentBreakDtAgTmBk.Parameters.Add("@slsmn", OdbcType.NVarChar, 80)
                    ' The agent name comes from the global varSalesmanName, not from an argument.
                    ' Only the ID is passed in.
                    oledbParamUpdAgentBreakDtAgTmBk.Value = CCDExVariables.varSalesmanName.Trim
                    oledbParamUpdAgentBreakDtAgTmBk = cmdUpdAgentBreakDtAgTmBk.Parameters.Add("@tmlft", OdbcType.BigInt)
                    oledbParamUpdAgentBreakDtAgTmBk.Value = apiValue
                    oledbParamUpdAgentBreakDtAgTmBk = cmdUpdAgentBreakDtAgTmBk.Parameters.Add("@dt", OdbcType.NVarChar, 8)
                    oledbParamUpdAgentBreakDtAgTmBk.Value = varFormatDateInUse.Trim
                    oledbParamUpdAgentBreakDtAgTmBk = cmdUpdAgentBreakDtAgTmBk.Parameters.Add("@slsmid", OdbcType.NVarChar, 6)
                    oledbParamUpdAgentBreakDtAgTmBk.Value = apiAgentId.Trim
                Catch ExOdbcCommand As Exception
                End Try

                Dim vintNumberOfRecordsAfcctedsqlConncnConCCDExStatusTick As Integer
                Try
                    sqlConncnConCCDExStatusTick2.Open()
                    vintNumberOfRecordsAfcctedsqlConncnConCCDExStatusTick = cmdUpdAgentBreakDtAgTmBk.ExecuteNonQuery()
                    vintPos = 4
                    sqlConncnConCCDExStatusTick2.Close()
                Catch Exoledb As Exception
                    ' The connection is a shared field used on every tick, and opening one that is
                    ' already open throws. It is therefore closed on both paths. Execution errors
                    ' are logged.
                    UpdateLog("Error 92116 " & Exoledb.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatusTick2.Close()
                End Try
                ' Returning here keeps the OleDb path from also running after the stored-procedure
                ' call.
                Exit Sub
            End If


            vintPos = 7
            ' The OleDb path uses FormatDateInUse's date text instead of the fixed yyyyMMdd form.
            varFormatDateInUse = FormatDateInUse(Now)
            ' This is an UPDATE only: if no row matches the date and agent, zero rows change and
            ' that count is not checked.
            vstrSqlStatement2012 = "Update dtAgTmBk25120 set tmlft = ? where dt = ? and slsmid = ?"
            Try
                ' Each call creates a new connection in the shared field. If construction fails,
                ' the error is ignored and the field keeps its previous value.
                OledbConnCCDEx4SttusTick2 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)

            Catch ExOledbConnx As Exception
            End Try
            Dim cmdAddNewdtAgTmBk As New OleDbCommand(vstrSqlStatement2012, OledbConnCCDEx4SttusTick2)
            cmdAddNewdtAgTmBk.CommandType = CommandType.Text
            ' OleDb parameters are also positional, so they must be added in the order tmlft, dt,
            ' slsmid. The Long value is sent as a 32-bit Integer.
            cmdAddNewdtAgTmBk.Parameters.Add("@tmlft", OleDbType.Integer).Value = apiValue
            ' If(…, "") sends an empty string when the date text is Nothing.
            cmdAddNewdtAgTmBk.Parameters.Add("@dt", OleDbType.VarWChar, 50).Value = If(varFormatDateInUse, "")
            cmdAddNewdtAgTmBk.Parameters.Add("@slsmid", OleDbType.VarWChar, 50).Value = apiAgentId.Trim
            Dim vintNumberOfRecordsAfcctedsqlConncnConCCDExStatusTick2008Version As Integer
            Try
                OledbConnCCDEx4SttusTick2.Open()
                vintNumberOfRecordsAfcctedsqlConncnConCCDExStatusTick2008Version = cmdAddNewdtAgTmBk.ExecuteNonQuery()
                OledbConnCCDEx4SttusTick2.Close()
            Catch Exoledb As Exception
                UpdateLog("Error 92116 " & Exoledb.Message, CurDir.Trim & "\Logfile.txt")
                OledbConnCCDEx4SttusTick2.Close()
            End Try

        Catch Excep As Exception
            ' Catches anything else, such as a failure in the command setup, and logs it under the
            ' same code as the execution errors.
            UpdateLog("Error 92116 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

End Class
