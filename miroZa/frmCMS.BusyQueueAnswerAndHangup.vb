' Handles incoming calls that are rejected, answered or forwarded through the vsuao call object,
' and keeps the grid, the parallel call-list arrays and the queue records in step. The manual
' paths read the current row of dgrdGrdIncomingCall (cell 0 phone, cell 1 name, cell 2 call id)
' and copy ringing times into per-line slots indexed by cboLineSel.SelectedIndex. They then reject
' or accept the call, remove it from the list and write queue and duration records. The busy-queue
' paths take a call id directly and either forward it to vstrForwardOnBusyExtension on a free line
' or fall back to rejecting it. FindLine picks the first idle open line and also moves cboLineSel
' to it, so later code indexed by cboLineSel.SelectedIndex points at that line. The ACD path
' answers the top row and compacts the incoming-call arrays, and a timer refreshes the queue view
' at a set interval.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.IO.Ports.SerialPort
Imports System.ComponentModel
Imports System.Threading
Imports System.Web.HttpUtility
Imports NAudio.Wave
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rejects the call in the grid's current row for the line selected in cboLineSel, records it
    ''' as REJECTED, and updates the station's offered and rejected counters when that feature is
    ''' on. Every per-line array below is indexed by cboLineSel.SelectedIndex, so that selection
    ''' must already point at the intended line.
    ''' </summary>
    Public Sub RemoteHangupRejectingIncomingCall()
        Dim CallId, SendingCallId As String
        ' Step marker advanced as the work proceeds, giving the point reached if an exception is
        ' raised.
        Dim wintCaseCallProcessing As Integer = 0
        Dim vboolOnCallCategorization As Boolean
        Dim varResultSipCallLineProcess As String
        Dim boolLineRejected As Boolean
        Dim pcallerid As String = ""
        Dim wboolCallRejected As Boolean

        Dim wintTimesLoop As Integer
        UpdateStatusCallStationMon2("Rejecting call")

        Try


            ' Copies the ringing start, ringing end and result of the selected list entry into
            ' this line's slots before anything else, because the reject records and the duration
            ' calculation below read these slots and not the list.
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            ' Takes the list result as the user-action status only when no status was set already,
            ' so a status set earlier by the dialer is kept.
            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
            End If
            boolLineRejected = False
            ' A recording running on this line is stopped first. boolLineRejected then skips the
            ' rejected-duration save at the end, so a recorded call does not also get a
            ' rejected-duration record.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                wintCaseCallProcessing = 3
                boolLineRejected = True
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                wintCaseCallProcessing = 4
            End If

            ' With no current row, CurrentRow is Nothing and this line throws; the Catch below
            ' logs it and nothing is rejected.
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            wintCaseCallProcessing = 5

            If SelectedItemIndex = -1 Then Exit Sub
            wintCaseCallProcessing = 6

            ' The name is passed through ClearInvalidCharFromName before it is stored, while the
            ' phone number is stored as read.
            CallId = (dgrdGrdIncomingCall.Rows.Item(SelectedItemIndex).Cells(2).Value)
            varPDNameClientCallingInboundNow(cboLineSel.SelectedIndex) = ClearInvalidCharFromName(dgrdGrdIncomingCall.Rows.Item(SelectedItemIndex).Cells(1).Value)
            varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex) = dgrdGrdIncomingCall.Rows.Item(SelectedItemIndex).Cells(0).Value
            ' If the reject fails, ErrorMessages reports it and the method returns with the row
            ' still in the list and no records written.
            Result = vsuao.RejectCall(CallId)
            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            wintCaseCallProcessing = 8

            ' The call id is kept in the line slot because the queue record below reads it from
            ' there.
            m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex) = CallId
            wintCaseCallProcessing = 9
            RemoveCallIdFromList(CallId)

            ' The queue-duration record uses "REJECTED" as both result and status, and spans the
            ' ringing start and end copied at the top.
            If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
            Else
                UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
            End If
            wintCaseCallProcessing = 11
            ' Selects the first remaining row so the grid still has a current row for the next
            ' answer or reject.
            If (dgrdGrdIncomingCall.RowCount > 0) Then dgrdGrdIncomingCall.Rows.Item(0).Selected = True

            If boolLineRejected = False Then
                varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "InBound"
                varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = varGroupClientCallingNow.Trim
                varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = varStatusClientCallingNow.Trim
                SaveRecordedCallDurationRejected(cboLineSel.SelectedIndex)
            End If
            wintCaseCallProcessing = 12
            ' The counter update is guarded by vboolUpdateStatusCallStationRunning, a flag shared
            ' with other station updates so only one runs at a time. The loop waits for the flag
            ' to clear, then takes it, runs the update and releases it.
            If m_gvintUpdateAnswerDurationCallStation = 1 Then
                vboolWaitingForUpdateFlag = True
                While vboolWaitingForUpdateFlag = True
                    wintTimesLoop = wintTimesLoop + 1
                    If (vboolUpdateStatusCallStationRunning = False) Then
                        vboolUpdateStatusCallStationRunning = True
                        vboolWaitingForUpdateFlag = False
                        wintCaseCallProcessing = 17
                        ' The pre-answer duration is the time ElapsedTimeMS gives from ring start
                        ' to ring end. It is stored per line and passed with the offered and
                        ' rejected counters under the keys TtCllOffrd and TtCllRjtd.
                        m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))
                        UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), "TtCllOffrd", m_vcntCountForTotalOfferedCallsInbound, "TtCllRjtd", m_vcntCountForTotalRejectedCallsInbound, 1)
                        vboolUpdateStatusCallStationRunning = False
                        Exit While
                    Else
                        ' If the flag stays set, after 1000 passes the count goes back to 0 and
                        ' the flag is cleared. The next pass then takes the flag and runs the
                        ' update, so a flag left set elsewhere cannot hold this loop forever.
                        If wintTimesLoop >= 1000 Then
                            wintTimesLoop = 0
                            vboolUpdateStatusCallStationRunning = False
                        End If
                    End If
                End While
            End If
        Catch eReject_dialingIncomingCall As Exception
            ' Any failure in the steps above ends up here and is written to Logfile.txt in the
            ' current directory with code 670003.
            UpdateLog("Error 670003 " & eReject_dialingIncomingCall.Message, CurDir.Trim & "\Logfile.txt")
        End Try


    End Sub
    ''' <summary>
    ''' Forwards a call waiting while the agent is busy: it accepts the call on a free line,
    ''' transfers it to the forward extension, pauses, then drops this line. When there is no
    ''' forward extension, no free line or a failed accept, it rejects through
    ''' fmTAPIExHangupRejectingBusyQueue instead, so the call is still logged as a busy rejection.
    ''' </summary>
    Sub fmTAPIExAnswerAndTransferOnBusyQueue(ByVal CallId As String, ByVal pcallerid As String, ByVal pDateStart As DateTime)
        Try


            If vstrForwardOnBusyExtension.Trim = "" Then
                Call fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                Exit Sub
            End If
            LineNo = FindLine()

            If LineNo = -1 Then
                Call fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                Exit Sub
            End If

            ' vboolAnsweringCallOnBusy is set before the accept. Both audio arguments are -1 here,
            ' while the manual answer takes them from the audio lists.
            vboolAnsweringCallOnBusy = True
            Dim wResult As Object = vsuao.AcceptCall(LineNo, CallId, -1, -1)
            ' On a failed accept the reject runs before ErrorMessages, so the caller is released
            ' even if the message step fails.
            If wResult = False Then
                Call fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                ErrorMessages()
                Exit Sub
            End If
            Dim vstrExtensionNumberTapiEx As String = ""

            vstrExtensionNumberTapiEx = vstrForwardOnBusyExtension.Trim

            Dim vforwardtoFinal = "sip:" & vstrExtensionNumberTapiEx & "@" & vstrVoIpSIPProxyServer

            ' A failed transfer is reported but does not stop the method; the line is still
            ' disconnected below.
            wResult = vsuao.TransferCallEx(LineNo, vstrExtensionNumberTapiEx)
            If wResult = False Then
                ErrorMessages()
            End If
            ' Waits 225 ms after the transfer request before disconnecting this line, blocking the
            ' calling thread for that time.
            Threading.Thread.Sleep(225)

            wResult = vsuao.Disconnect(LineNo)
            If wResult = False Then
                ErrorMessages()
            End If
            ' Lowers the open-line count and clamps it at zero, for example 1 becomes 0 and 0
            ' would become -1 and is set back to 0, before the last-line indicator is refreshed.
            m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
            If m_gvlngTotalLinesOpenNow < 1 Then
                m_gvlngTotalLinesOpenNow = 0
            End If
            fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)

            ' Clears the remote-answer and dialer-answer flags once the call has been handed off.
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = False
        Catch ex As Exception
            UpdateLog("Error 813016 " & ex.Message & ". transfering call busy. ", CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub
    ''' <summary>
    ''' Manually answers the grid's current call on a free line when a forward-on-busy extension is
    ''' configured; without one it rejects the call through fmTAPIExHangupRejecting instead.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnBusy()
        Dim CallId As String

        Try
            Call StopDialTone()
            If vstrForwardOnBusyExtension.Trim = "" Then
                Call fmTAPIExHangupRejecting()
                Exit Sub
            End If

            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then Exit Sub
            CallId = CStr(dgrdGrdIncomingCall.Rows.Item(SelectedItemIndex).Cells(2).Value)

            ' Both branches get the line from FindLine, which also selects it in cboLineSel. When
            ' no line is free the agent is told so and nothing is answered.
            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free")
                    Exit Sub
                End If
            Else
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free")
                    Exit Sub
                End If
            End If
            vboolAnsweringCallOnBusy = True
            ' The audio device arguments are the list selections minus one, so choosing the first
            ' entry of a list (index 0) passes -1, the same value the busy path uses.
            Result = vsuao.AcceptCall(LineNo, CallId, (ListAudioIn.SelectedIndex - 1), (ListAudioOut.SelectedIndex - 1))
            ' The call id is removed from the list on both outcomes, so a failed accept does not
            ' leave the call waiting in the list.
            If Result = False Then
                RemoveCallIdFromList(CallId)
                ErrorMessages()
                Exit Sub
            End If
            RemoveCallIdFromList(CallId)
            If (dgrdGrdIncomingCall.RowCount > 0) Then dgrdGrdIncomingCall.Rows.Item(0).Selected = True
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = False
        Catch ex As Exception
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try


    End Sub
    ''' <summary>
    ''' Rejects the grid's current call for the selected line unless the hang-up was already marked
    ''' as done by the agent (vboolRemoteHangUpPhoneByAgent), in which case only that flag is reset.
    ''' Both paths then set the hang-up state, clear the double-line ringing flags and calling-now
    ''' data, and save a rejected-duration record when no recording was stopped.
    ''' </summary>
    Public Sub fmTAPIExHangupRejecting()
        Dim CallId As String
        Dim vintStep As Integer
        Try


            Call StopDialTone()
            ' Restarts the logoff time count.
            varTimeCountForLogoffTimer = 0

            ' Same copy of ringing start, end and result into the line slots as in
            ' RemoteHangupRejectingIncomingCall, done before the reject so the records below can
            ' read them.
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
            End If
            Dim boolLineRejected As Boolean = False
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                vintStep = 3
                boolLineRejected = True
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                vintStep = 4
            End If
            ' The remote hang-up flag is used once: it skips the grid reject and is reset, so the
            ' next reject goes through the normal path.
            If CCDExVariables.vboolRemoteHangUpPhoneByAgent = False Then
                SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
                If SelectedItemIndex = -1 Then Exit Sub
                CallId = CStr(dgrdGrdIncomingCall.Rows.Item(SelectedItemIndex).Cells(2).Value)
                Result = vsuao.RejectCall(CallId)
                If Result = False Then
                    ErrorMessages()
                    Exit Sub
                End If
                m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex) = CallId
                RemoveCallIdFromList(CallId)
                If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                    UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                Else
                    UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                End If
                If (dgrdGrdIncomingCall.RowCount > 0) Then dgrdGrdIncomingCall.Rows.Item(0).Selected = True
                ' The remote-attended detection flag is cleared only after a reject made from the
                ' grid.
                CCDExVariables.vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False
            Else
                CCDExVariables.vboolRemoteHangUpPhoneByAgent = False
            End If
            ' Sets the hang-up state and clears the three double-line ringing flags, so a later
            ' ringing call is not handled as a second line.
            State = STATE_HANGINGUP
            vintStep = 2
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False
            CCDExVariables.vboolOnCallRingingDoubleLineDescartedOnOfferingMsg = False
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineToMsg = False
            Call ClearVariableCallingNow()
            vintStep = 5
            ' As in the remote reject, the rejected-duration record is skipped when a recording
            ' was stopped above.
            If boolLineRejected = False Then
                varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "InBound"
                varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = varGroupClientCallingNow.Trim
                varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = varStatusClientCallingNow.Trim
                SaveRecordedCallDurationRejected(cboLineSel.SelectedIndex)
            End If
        Catch ex As Exception
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a busy-queue call by the call id passed in, without reading the grid. It writes a
    ''' queue record with result REJECTED BUSY, sets the selected line's end time, and saves a
    ''' missed-call record with status BUSY REJECTED, the caller id and pDateStart.
    ''' </summary>
    Public Sub fmTAPIExHangupRejectingBusyQueue(ByVal CallId As String, ByVal pcallerid As String, ByVal pDateStart As DateTime)
        Dim vintStep As Integer
        Dim boolLineRejected As Boolean
        Dim endingcall, startingcall As DateTime

        Try


            Call StopDialTone()
            Dim noidlestat As String = ""

            varTimeCountForLogoffTimer = 0
            WriteLogFilesCallCenter("Rejecting now. incoming call ")

            endingcall = Now()
            ' The logged rejection spans from the pDateStart passed in to the current time.
            noidlestat = "BUSY REJECTED"

            Result = vsuao.RejectCall(CallId)
            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            ' The queue record uses line index 0 and the caller id passed in, not the per-line
            ' slots, because the call was never tied to a line.
            UpdateCallQueueDuration(0, pcallerid.Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED BUSY", "REJECTED BUSY", CallId, gvstrGralUserLoggedInEnployeeGroup.Trim, pDateStart, endingcall, 1)
            CCDExVariables.vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False
            State = STATE_HANGINGUP
            vintStep = 2
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False
            CCDExVariables.vboolOnCallRingingDoubleLineDescartedOnOfferingMsg = False
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineToMsg = False
            ' boolLineRejected is never set in this method, so after a successful reject the
            ' missed-call record is always saved.
            If boolLineRejected = False Then
                m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = Now()
                SaveRecordedCallDurationRejectedMissedCall(pcallerid.Trim, CallId, pDateStart, endingcall, varSalesmanId.Trim, varSalesmanName.Trim, lblStationInf.Text.Trim, gvarDialerCampaignSelected.Trim, noidlestat.Trim)
            End If
        Catch ex As Exception
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    Private Function FindLine() As Integer
        Dim varCnt As Integer = 0
        FindLine = -1
        Try
            For varCnt = 0 To vintVoIpSipTotalLine - 1
                If vsuao.IsLineBusy(varCnt) = False And vsuao.IsLineOpen(varCnt) = True Then
                    FindLine = varCnt
                    If cboLineSel.Items.Count > 0 Then
                        cboLineSel.SelectedIndex = varCnt
                    End If
                    Exit For
                End If
            Next varCnt
        Catch ex As Exception
            UpdateLog("Error 91023 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Function

    Private Sub RefreshSelectedLine()
        Dim boolBusy As Boolean = False
        Dim varCnt As Integer = 0
        For LineNo = vintVoIpSipTotalLine - 1 To 0 Step -1
            If vsuao.IsLineBusy(LineNo) Then
                boolBusy = True
                If cboLineSel.Items.Count > 0 Then
                    cboLineSel.SelectedIndex = LineNo
                End If
                Exit For
            End If
        Next LineNo
        If boolBusy = False Then
            If cboLineSel.Items.Count > 0 Then
                cboLineSel.SelectedIndex = 0
            Else
                cboLineSel.SelectedIndex = -1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts ticks only while no queue refresh is running and calls FillListQueueTimeStatus once
    ''' the count passes m_gvlongTimerForCallQueueRefresh. With a limit of 5 the refresh runs on the
    ''' sixth counted tick and the count restarts at 0.
    ''' </summary>
    Private Sub TimerTickTransfer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTickTransfer.Tick
        Try


            If vboolRefreshingCallToQueue = False Then
                gmvlongCounterForCallQueueRefresh += 1
                If gmvlongCounterForCallQueueRefresh > m_gvlongTimerForCallQueueRefresh Then
                    gmvlongCounterForCallQueueRefresh = 0
                    FillListQueueTimeStatus()
                End If
            End If
        Catch ex As Exception
            UpdateLog("Error 91043 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Answers the call in the top grid row as an ACD queue call. It finds a free line, fills the
    ''' per-line queue-answer slots, accepts the call, removes it from the grid and the call-list
    ''' arrays, and writes routing history and a queue record. vboolTransferingCallToStationRunning
    ''' is held True for the whole run and is cleared on every exit path, including the Catch and
    ''' the final line.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnAcdQueueList()
        vboolTransferingCallToStationRunning = True
        Dim varCallerId As String = ""
        Dim varCallName As String = ""
        Dim pCallId As System.String = ""
        Dim varResult As Integer
        Dim varCampaignNameCall As String = ""
        Dim varCallComment As String = ""
        Dim varCallerId2 As String = ""
        Dim varCallName2 As String = ""
        Dim varCallScheduleIn As String = ""

        Dim vstrQueueResult As String = ""

        Dim varDateTimeStartCallQueue As DateTime
        Dim varCaseNumber As Integer = 1
        Dim ni As Integer
        Dim i As Integer
        Dim varQueueResultID As String = ""
        Dim vboolTransferCallOnBusy, vboolAnyTransferOK, vboolExistAgentLoggedInSkill, vboolExistSkillsCall As Boolean
        Dim winttotalline As Long = -1
        vboolTransferCallOnBusy = False
        Dim vintTotalSkillItems, vintCountSkillsCallPerBusySkillCategory, varIndexBusySkillCategoriesOK, varIndexBusySkillCategories As Integer
        Try


            ' Nothing happens when the grid is empty; otherwise the first row is the call taken.
            If dgrdGrdIncomingCall.RowCount > 0 Then
                varCaseNumber = 2
                WriteLogFilesACD("logacd.log", "fmAnswerOnAcdQueueList")
                WriteLogFilesACD("logacd.log", "======================")
                dgrdGrdIncomingCall.Rows.Item(0).Selected = True

                Dim vboolTransferedToQueue As Boolean
                vboolTransferedToQueue = False
                varCaseNumber = 3
                pCallId = dgrdGrdIncomingCall.Rows.Item(0).Cells(2).Value
                varCallerId = dgrdGrdIncomingCall.Rows.Item(0).Cells(0).Value
                varCallName = dgrdGrdIncomingCall.Rows.Item(0).Cells(1).Value
                ' The queue start time is looked up by call id before the accept and goes into the
                ' queue record whichever way the accept turns out.
                varDateTimeStartCallQueue = FindCallIdTimeStarted(pCallId)
                If vboolPDDialerRunningOnPBx = True Then
                    winttotalline = FindLine()
                    If winttotalline = -1 Then
                        vstrQueueResult = "NO LINE IS FREE"
                        vboolTransferingCallToStationRunning = False
                        Exit Sub
                    End If
                Else
                    winttotalline = FindLine()
                    If winttotalline = -1 Then
                        vstrQueueResult = "NO LINE IS FREE"
                        vboolTransferingCallToStationRunning = False
                        Exit Sub
                    End If

                End If
                ' The per-line queue-answer slots are indexed by the line FindLine returned and
                ' are filled before the accept.
                vboolAnswerOnIncomingCallInQueue(winttotalline) = True
                vstrCallIDAnswerOnIncomingCallInQueue(winttotalline) = pCallId
                vstrCallerIdAnswerOnIncomingCallInQueue(winttotalline) = varCallerId.Trim
                vstrCallerNameAnswerOnIncomingCallInQueue(winttotalline) = varCallName.Trim
                Result = vsuao.AcceptCall(winttotalline, pCallId, -1, -1)
                ' On a failed accept the row is dropped, the call is logged as DISCONNECTED in
                ' routing history and in the queue record (flags 0, no line), and the method
                ' returns.
                If Result = False Then
                    ErrorMessages()
                    vstrQueueResult = "CALL DISCONNECTED"
                    dgrdGrdIncomingCall.Rows.Item(0).Selected = True
                    dgrdGrdIncomingCall.Rows.RemoveAt(0)

                    InsertCallRoutingHistory(varCallerId, varCallName, vstrQueueResult, varCallComment, varCampaignNameCall, varCallComment, "DISCONNECTED", Now(), Now())
                    UpdateRecordedCallQueue(varCallScheduleIn, pCallId, varDateTimeStartCallQueue, "DISCONNECTED", "CALL DISCONNECTED", varCallerId2.Trim, varCallName2.Trim, varCallComment.Trim, 0, "", 0)
                    WriteLogFilesACD("logacd.log", "CALL DISCONNECTED " & varCallerId.Trim & " " & varCallName.Trim & " " & pCallId & " " & winttotalline)
                    vboolTransferingCallToStationRunning = False
                    Exit Sub
                End If

                WriteLogFilesACD("logacd.log", "ACCEPTED CALL " & varCallerId.Trim & " " & varCallName.Trim & " " & pCallId & " " & winttotalline)
                vboolAnswerOnIncomingCallSkillSetBased(winttotalline) = True

                vboolRemoteAnswerOnIncomingCall = False
                gmboolvarDialerAnsweringCall = False
                dgrdGrdIncomingCall.Rows.Item(0).Selected = True
                dgrdGrdIncomingCall.Rows.RemoveAt(0)

                ' Removes the answered id from the four parallel call-list arrays in two passes.
                ' The arrays keep one spare last element, so loops run to UBound - 1 and each
                ' ReDim to varK leaves that spare slot. The first pass copies every entry whose id
                ' differs (trimmed, case-insensitive) into the backup arrays; any duplicate ids
                ' are all dropped. For example, ids [A, B, C, ""] with B answered give the backup
                ' [A, C, ""].
                Dim varK As Integer = 1
                ReDim gArrayCallIdIncomingCallListBackup(0)
                ReDim gArrayCallerIdIncomingCallListBackup(0)
                ReDim gArrayCallerNameIncomingCallListBackup(0)
                ReDim gArrayRingingIncomingCallListBackup(0)


                For i = 0 To UBound(gArrayCallIdIncomingCallList) - 1
                    If gArrayCallIdIncomingCallList(i).Trim.ToUpper = pCallId.Trim.ToUpper Then
                        ' The matching entry is blanked in place; the rebuild below then
                        ' overwrites it or cuts it off.
                        gArrayCallIdIncomingCallList(i) = ""
                        gArrayCallerIdIncomingCallList(i) = ""
                        gArrayCallerNameIncomingCallList(i) = ""
                        gArrayRingingIncomingCallList(i) = ""
                    Else
                        ReDim Preserve gArrayCallIdIncomingCallListBackup(varK)
                        ReDim Preserve gArrayCallerIdIncomingCallListBackup(varK)
                        ReDim Preserve gArrayCallerNameIncomingCallListBackup(varK)
                        ReDim Preserve gArrayRingingIncomingCallListBackup(varK)

                        gArrayCallIdIncomingCallListBackup(varK - 1) = gArrayCallIdIncomingCallList(i)
                        gArrayCallerIdIncomingCallListBackup(varK - 1) = gArrayCallerIdIncomingCallList(i)
                        gArrayCallerNameIncomingCallListBackup(varK - 1) = gArrayCallerNameIncomingCallList(i)
                        gArrayRingingIncomingCallListBackup(varK - 1) = gArrayRingingIncomingCallList(i)
                        varK = varK + 1
                    End If
                Next i
                varK = 1
                ' The second pass rebuilds the lists from the backup by growing or shrinking them
                ' with ReDim Preserve, so [A, B, C, ""] becomes [A, C, ""]. If nothing was kept
                ' (backup UBound 0), each list is reset to a single empty element.
                If UBound(gArrayCallIdIncomingCallListBackup) > 0 Then
                    For i = 0 To UBound(gArrayCallIdIncomingCallListBackup) - 1
                        ReDim Preserve gArrayCallIdIncomingCallList(varK)
                        ReDim Preserve gArrayCallerIdIncomingCallList(varK)
                        ReDim Preserve gArrayCallerNameIncomingCallList(varK)
                        ReDim Preserve gArrayRingingIncomingCallList(varK)

                        gArrayCallIdIncomingCallList(varK - 1) = gArrayCallIdIncomingCallListBackup(i)
                        gArrayCallerIdIncomingCallList(varK - 1) = gArrayCallerIdIncomingCallListBackup(i)
                        gArrayCallerNameIncomingCallList(varK - 1) = gArrayCallerNameIncomingCallListBackup(i)
                        gArrayRingingIncomingCallList(varK - 1) = gArrayRingingIncomingCallListBackup(i)
                        varK = varK + 1
                    Next i
                Else
                    ReDim gArrayCallIdIncomingCallList(0)
                    ReDim gArrayCallerIdIncomingCallList(0)
                    ReDim gArrayCallerNameIncomingCallList(0)
                    ReDim gArrayRingingIncomingCallList(0)
                End If

                ' On success the call is recorded as QUEUE, with flags 1 and the line number as
                ' text.
                InsertCallRoutingHistory(varCallerId, varCallName, vstrQueueResult, varCallComment, varCampaignNameCall, varCallComment, "QUEUE", Now(), Now())
                UpdateRecordedCallQueue(varCallScheduleIn, pCallId, varDateTimeStartCallQueue, "QUEUE", "QUEUE", varCallerId2.Trim, varCallName2.Trim, varCallComment.Trim, 1, winttotalline.ToString.Trim, 1)
                vboolTransferingCallToStationRunning = False
                WriteLogFilesACD("logacd.log", "======================")
            End If
        Catch ex As Exception
            ' Logs the error with code 92110 and clears the running flag. When the transfer-log
            ' option is on, it also writes varCaseNumber to the ACD logs: 1 means the grid check
            ' was not reached, 2 that a row was being selected, and 3 that the call was being read
            ' or answered.
            UpdateLog("Error 92110 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            vboolTransferingCallToStationRunning = False
            If m_gvboolEnabledShowTrnasferCallScreenLog = True Then
                WriteLogFilesACD("logacd.log", "Message: " & Err.Description & ".[fmtapiexansweronacdlist]" & varCaseNumber)
                WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ".[fmtapiexansweronacdlist]" & varCaseNumber)
            End If
        End Try
        ' Cleared again here so every path that reaches the end, including the empty-grid case,
        ' leaves the flag False.
        vboolTransferingCallToStationRunning = False

    End Sub
End Class
