' Rejects, forwards on busy, or answers incoming SIP calls that are listed in the incoming-call
' grid, using the vsuao user-agent control. The three reject paths all follow the same pattern.
' Each rejects the call by its call id, logs it as rejected through UpdateCallQueueDuration and
' saves a rejected-call record, while the two grid-driven ones skip that save when they have just
' stopped a recording. The busy paths pick a free line with FindLine and accept the call on it,
' and fmTAPIExAnswerAndTransferOnBusyQueue then transfers it to the forward extension and drops
' the line. When no extension is set or no line is free, they fall back to a reject path.
' fmTAPIExAnswerOnAcdQueueList accepts the top grid row and compacts the parallel incoming-call
' arrays so that they no longer hold its call id. The methods share form state:
' cboLineSel.SelectedIndex is the line slot for the per-line arrays, and FindLine moves it as a
' side effect.
Imports VB = Microsoft.VisualBasic

Imports System.Data.Odbc


Imports AxVAXSIPUSERAGENTOCXLib
Imports System.Threading
Imports NAudio.Wave
Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    Public Sub RemoteHangupRejectingIncomingCall()
        Dim varIndex As Integer = 0
        UpdateStatusCallStationMon2("Rejecting call")

        Try
            ' Ringing start, ringing end and result of the selected incoming call are copied into
            ' per-line slots indexed by cboLineSel.SelectedIndex. The combo must therefore already
            ' point at the line that owns the call. Errors anywhere in this method are logged, not
            ' raised.
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)

            ' The dialer status is filled from the call result only when it is empty, so a status
            ' already set elsewhere is kept.
            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
            End If

            Dim vboolRecordingCallNowSaved As Boolean = False

            ' When the line is recording, stopping it here sets vboolRecordingCallNowSaved. That
            ' flag makes the method skip SaveRecordedCallDurationRejected further down, so a
            ' rejected call produces one kind of save, not both.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                varIndex = 3
                vboolRecordingCallNowSaved = True
                'save recording recording restarts

                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                varIndex = 4
            End If

            ' When the grid has no current row, CurrentRow is Nothing and reading Index throws.
            ' The Catch below then logs the exception, and nothing is rejected.
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            varIndex = 5
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If
            varIndex = 6
            ' The grid columns are read by position: column 2 holds the call id that is rejected,
            ' column 1 the caller name and column 0 the caller phone.
            Dim newValueItem As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value
            varPDNameClientCallingInboundNow(cboLineSel.SelectedIndex) = ClearInvalidCharFromName(dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(1).Value)
            varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex) = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(0).Value

            ' On failure the method leaves before the call id is removed, so the row stays in the
            ' grid and no rejection is logged.
            Result = vsuao.RejectCall(newValueItem)
            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            varIndex = 8

            ' The call id is stored on the line before it is removed from the list, so
            ' UpdateCallQueueDuration can still pass it.
            m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex) = newValueItem
            varIndex = 9
            RemoveCallIdFromList(newValueItem)
            ' Both branches pass identical arguments, so a "NOPHONE" caller is logged exactly like
            ' any other.
            If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", _
                    m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), _
                    gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
            Else
                UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", _
                     m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), _
                     gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
            End If

            varIndex = 11
            ' Row 0 is reselected after the removal so that the grid keeps a selection for the
            ' next action.
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If

            ' This save runs only when no recording was stopped above. The call type is tagged
            ' "InBound" and the group and status are copied into the line slot before saving.
            If vboolRecordingCallNowSaved = False Then
                varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "InBound"
                varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = varGroupClientCallingNow.Trim
                varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = varStatusClientCallingNow.Trim
                SaveRecordedCallDurationRejected(cboLineSel.SelectedIndex)
            End If
            varIndex = 12

            'update status station log
            'answer duration
            If m_gvintUpdateAnswerDurationCallStation = 1 Then

                ' vboolUpdateStatusCallStationRunning works as a flag for one update at a time.
                ' The loop spins until the flag is False, claims it, runs the update and releases
                ' it. After 1000 unsuccessful spins it clears the flag by force. For example, if
                ' the flag stays True, pass 1000 resets the counter and clears the flag, and pass
                ' 1001 claims it, so the loop ends after at most 1001 passes. There is no sleep
                ' between passes.
                Dim vintTotalCycleStationLog As Integer = 0
                vboolWaitingForUpdateFlag = True
                Do While vboolWaitingForUpdateFlag = True
                    vintTotalCycleStationLog = vintTotalCycleStationLog + 1
                    If vboolUpdateStatusCallStationRunning = False Then
                        vboolUpdateStatusCallStationRunning = True
                        vboolWaitingForUpdateFlag = False
                        varIndex = 17

                        ' The pre-answer duration is the elapsed time between the ringing start
                        ' and end that were copied above.
                        m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), _
                            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))

                        ' The offered and rejected inbound counters are passed, each with its
                        ' label, in this single station-monitor update.
                        UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex), _
                                m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), _
                        "TtCllOffrd", m_vcntCountForTotalOfferedCallsInbound, "TtCllRjtd", m_vcntCountForTotalRejectedCallsInbound, 1)

                        vboolUpdateStatusCallStationRunning = False

                        '=================================================
                        'end answer duration
                        '===================================================
                        Exit Do
                    End If

                    If vintTotalCycleStationLog >= 1000 Then
                        vintTotalCycleStationLog = 0
                        vboolUpdateStatusCallStationRunning = False
                    End If

                Loop

            End If

        Catch ex As Exception
            UpdateLog("Error 670003 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub


    ''' <summary>
    ''' Handles a call that arrives while busy, identified by the arguments rather than by the grid.
    ''' Without a forward extension or a free line, it falls back to
    ''' fmTAPIExHangupRejectingBusyQueue with the same three arguments.
    ''' </summary>
    Public Sub fmTAPIExAnswerAndTransferOnBusyQueue(ByVal CallId As String, ByVal pcallerid As String, ByVal pDateStart As Date)

        Try

            If vstrForwardOnBusyExtension.Trim = "" Then
                fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                Exit Sub
            End If

            ' FindLine also moves cboLineSel to the line it returns. LineNo is form state that
            ' other methods read.
            LineNo = FindLine()

            If LineNo = -1 Then
                'Find line return -1, no line is free
                fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                Exit Sub
            End If

            ' The flag is raised before AcceptCall, and this method never clears it.
            vboolAnsweringCallOnBusy = True

            ' Both audio device arguments are -1. This is the same value fmTAPIExAnswerOnBusy
            ' passes when the first entry of each audio list is selected.
            Dim Result As Object = vsuao.AcceptCall(LineNo, CallId, -1, -1)

            ' If the accept fails, the call is rejected instead, so it does not stay offered. The
            ' error is reported afterwards.
            If Result = False Then
                fmTAPIExHangupRejectingBusyQueue(CallId, pcallerid, pDateStart)
                ErrorMessages()
                Exit Sub
            End If


            Dim strTransferDestination As String = ""
            strTransferDestination = vstrForwardOnBusyExtension.Trim

            Dim strSipDestination
            strSipDestination = "sip:" & strTransferDestination & "@" & vstrVoIpSipProxyServer


            ' The transfer target is the bare extension string. A failed transfer is only
            ' reported, and the line is still disconnected below.
            Result = vsuao.TransferCallEx(LineNo, strTransferDestination)
            If Result = False Then
                ErrorMessages()
            End If

            ' The pause lets the transfer request proceed before Disconnect releases the line.
            Thread.Sleep(225)

            Result = vsuao.Disconnect(LineNo)
            If Result = False Then
                ErrorMessages()
            End If


            ' The open-line count is decremented and clamped at zero. For example, 0 becomes -1
            ' and is then reset to 0, and the line indicator is redrawn with the clamped count.
            m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
            If m_gvlngTotalLinesOpenNow < 1 Then
                m_gvlngTotalLinesOpenNow = 0
            End If
            fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = False


        Catch ex As Exception
            UpdateLog("Error 813016 " & ex.Message & ". transfering call busy. ", CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Acts on the grid's current row with the audio devices chosen in the lists. The forward
    ''' extension is tested only to choose rejection when it is empty. Otherwise the call is simply
    ''' accepted on a free line.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnBusy()

        Try

            StopDialTone()

            If vstrForwardOnBusyExtension.Trim = "" Then
                fmTAPIExHangupRejecting()
                Exit Sub
            End If


            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If

            Dim newValueItem As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value
            ' Both branches do the same thing: search for a free line and show a message box when
            ' none is found.
            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    'Find line return -1, no line is free
                    MsgBox("No line is free")
                    Exit Sub
                End If
            Else

                LineNo = FindLine()
                If LineNo = -1 Then
                    'Find line return -1, no line is free
                    MsgBox("No line is free")
                    Exit Sub
                End If

            End If

            vboolAnsweringCallOnBusy = True
            ' The list index is shifted down by one to give the device number. For example, list
            ' index 0 gives -1 and list index 2 gives device 1.
            Result = vsuao.AcceptCall(LineNo, newValueItem, _
                    ListAudioIn.SelectedIndex - 1, _
                    ListAudioOut.SelectedIndex - 1)

            ' The call id leaves the incoming list whether the accept fails or succeeds.
            If Result = False Then
                RemoveCallIdFromList(newValueItem)
                ErrorMessages()
                Exit Sub
            End If

            RemoveCallIdFromList(newValueItem)
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = False

        Catch ex As Exception
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Grid-driven reject, similar to RemoteHangupRejectingIncomingCall. It also resets the logoff
    ''' counter and, unlike that method, moves State to hanging up and clears the current-call
    ''' variables.
    ''' </summary>
    Public Sub fmTAPIExHangupRejecting()
        Try

            StopDialTone()

            varTimeCountForLogoffTimer = 0
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)

            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
            End If


            Dim varIndex As Integer

            Dim vboolRecordingCallNowSaved As Boolean = False

            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                varIndex = 3
                vboolRecordingCallNowSaved = True
                'save recording recording restarts
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                varIndex = 4
            End If

            ' When vboolRemoteHangUpPhoneByAgent is set, no call is rejected here and the flag is
            ' consumed, so it affects only one pass. Both paths then continue to the hang-up state
            ' and the rejected-duration save.
            If Not vboolRemoteHangUpPhoneByAgent Then

                SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
                If SelectedItemIndex = -1 Then
                    Exit Sub
                End If

                Dim newValueItem As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value

                Result = vsuao.RejectCall(newValueItem)
                If Result = False Then
                    ErrorMessages()
                    Exit Sub
                End If

                m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex) = newValueItem
                RemoveCallIdFromList(newValueItem)
                ' Unlike RemoteHangupRejectingIncomingCall, the caller phone is not reloaded from
                ' the grid here. The value already held for the line is used.
                If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                    UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", _
                        m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), _
                        gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                Else
                    UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                End If


                If dgrdGrdIncomingCall.RowCount > 0 Then
                    dgrdGrdIncomingCall.Rows(0).Selected = True
                End If

                vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False
            Else
                vboolRemoteHangUpPhoneByAgent = False
            End If

            ' The three double-line ringing flags are cleared together with entering the hang-up
            ' state, so the next offered call starts without them.
            State = STATE_HANGINGUP

            varIndex = 2

            vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False
            vboolOnCallRingingDoubleLineDescartedOnOfferingMsg = False
            vboolOnAnotherCallRingingDoubleLineToMsg = False

            ClearVariableCallingNow()


            varIndex = 5

            ' vboolRecordingCallNowSaved is True only when a recording was stopped at the top, and
            ' in that case this save is skipped.
            If vboolRecordingCallNowSaved = False Then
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
    ''' Rejects a call given by id, caller and ring start, without touching the grid or the line
    ''' combo.
    ''' </summary>
    Public Sub fmTAPIExHangupRejectingBusyQueue(ByVal CallId As String, ByVal pcallerid As String, ByVal pDateStart As Date)

        Dim varIndex As Integer
        Dim vboolRecordingCallNowSaved As Boolean
        Try

            ' vboolRecordingCallNowSaved is never assigned in this method, so it keeps its default
            ' False. Every successful reject therefore reaches the missed-call save at the end.
            StopDialTone()

            Dim pDateEnd As Date
            Dim StrResult As String = ""

            varTimeCountForLogoffTimer = 0
            WriteLogFilesCallCenter("Rejecting now. incoming call ")
            pDateEnd = Now
            ' The end is set to the current time, so the logged busy rejection spans from the
            ' pDateStart passed in to now.
            StrResult = "BUSY REJECTED"
            ' No recording is stopped on this path. If RejectCall fails, nothing is logged or
            ' saved.
            Result = vsuao.RejectCall(CallId)

            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If

            ' Line index 0 is passed instead of the selected line, together with the result
            ' "REJECTED BUSY".
            UpdateCallQueueDuration(0, pcallerid.Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "REJECTED BUSY", "REJECTED BUSY", CallId, gvstrGralUserLoggedInEnployeeGroup.Trim, pDateStart, pDateEnd, 1)

            vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False

            State = STATE_HANGINGUP

            varIndex = 2

            vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False
            vboolOnCallRingingDoubleLineDescartedOnOfferingMsg = False
            vboolOnAnotherCallRingingDoubleLineToMsg = False

            If vboolRecordingCallNowSaved = False Then
                ' The end time is stamped on the currently selected line slot, while the saved
                ' record uses pDateEnd from above.
                m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = Now
                SaveRecordedCallDurationRejectedMissedCall(pcallerid.Trim, CallId, pDateStart, pDateEnd, varSalesmanId.Trim, varSalesmanName.Trim, lblStation.Text.Trim, _
                                                                gvarDialerCampaignSelected.Trim, StrResult.Trim)
            End If

        Catch ex As Exception
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ' === [ Find Next Avaliable Line ] 
    Private Function FindLine() As Integer
        ' ---- [ Variables ] 
        Dim LineCounter As Integer
        Dim LineFound As Integer
        ' ---- [ Initialize ] 
        LineCounter = 0
        LineFound = -1

        Try
            For LineCounter = 0 To vintVoIpSipTotalLine - 1
                If vsuao.IsLineBusy(LineCounter) = False And vsuao.IsLineOpen(LineCounter) = True Then
                    LineFound = LineCounter
                    If cboLineSel.Items.Count > 0 Then
                        cboLineSel.SelectedIndex = LineCounter
                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            UpdateLog("Error 91023 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try


        Return LineFound
    End Function

    '-----------------------------------------------
    'Find next line time avaliable
    '------------------------------------------
    Private Sub RefreshSelectedLine()

        Dim lineSelectedRefreshed As Boolean = False
        Dim vintCountLine As Integer = 0

        For LineNo = vintVoIpSipTotalLine - 1 To 0 Step -1
            If vsuao.IsLineBusy(LineNo) = True Then
                lineSelectedRefreshed = True

                If cboLineSel.Items.Count > 0 Then
                    cboLineSel.SelectedIndex = LineNo
                End If
                Exit For
            End If
        Next

        If lineSelectedRefreshed = False Then
            If cboLineSel.Items.Count > 0 Then
                cboLineSel.SelectedIndex = 0
            Else
                cboLineSel.SelectedIndex = -1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ticks are counted only while no queue refresh is running. The refresh fires when the count
    ''' exceeds m_gvlongTimerForCallQueueRefresh, and the count then restarts. For example, with a
    ''' threshold of 5, FillListQueueTimeStatus runs on the 6th counted tick.
    ''' </summary>
    Private Sub TimerTickTransfer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTickTransfer.Tick
        Try

            If vboolRefreshingCallToQueue = False Then
                gmvlongCounterForCallQueueRefresh = gmvlongCounterForCallQueueRefresh + 1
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
    ''' Answers the top row of the incoming grid on a free line. It records routing history and a
    ''' queue record for success or failure, and removes the call from both the grid and the
    ''' parallel arrays. vboolTransferingCallToStationRunning stays True while this runs and is
    ''' cleared on every exit.
    ''' </summary>
    Public Sub fmTAPIExAnswerOnAcdQueueList()


        vboolTransferingCallToStationRunning = True

        Dim vFirstCallerID As String = ""
        Dim vFirstCallerName As String = ""

        'For Call Routing Re-Direction
        Dim StrCallRoutingNameDestination As String = ""
        Dim StrResult As String = ""
        Dim StrCallRoutingSourceQueueID As String = ""


        Dim my_LineNumber As Long
        Dim vintStatusConnection As Integer
        Dim varStrCampaignName As String = ""
        Dim varStrCampaignNameId As String = ""

        Dim varStrCallingNow As String = ""
        Dim varStrPhoneClientCallingInboundPerId As String = ""

        Dim vstrCallIDTransfer As String = ""

        my_LineNumber = -1
        vintStatusConnection = 0
        varStrCallingNow = ""

        Dim vboolTransferingCallToStation As Boolean = False
        Dim vboolOptionSelCall As Boolean = False
        Dim vboolOptionSkillBased As Boolean = False
        Dim varIndex As Integer = 1
        StrCallRoutingSourceQueueID = ""

        Dim vdateCallIDStartTimeTransfer As Date

        Try


            If dgrdGrdIncomingCall.RowCount > 0 Then
                varIndex = 2

                WriteLogFilesACD("logacd.log", "fmAnswerOnAcdQueueList")
                WriteLogFilesACD("logacd.log", "======================")
                dgrdGrdIncomingCall.Rows(0).Selected = True
                Dim vboolLineNoFound As Boolean = False

                'Find next line time avaliable

                varIndex = 3
                vstrCallIDTransfer = dgrdGrdIncomingCall.Rows(0).Cells(2).Value
                vFirstCallerID = dgrdGrdIncomingCall.Rows(0).Cells(0).Value
                vFirstCallerName = dgrdGrdIncomingCall.Rows(0).Cells(1).Value

                ' The ring start time is looked up by call id so that the queue record keeps when
                ' the call began.
                vdateCallIDStartTimeTransfer = FindCallIdTimeStarted(vstrCallIDTransfer)

                ' Both branches are identical: if no free line is found, the method exits with the
                ' running flag cleared and nothing else changed.
                If vboolPDDialerRunningOnPBx = True Then
                    my_LineNumber = FindLine()
                    If my_LineNumber = -1 Then
                        'Find line return -1, no line is free

                        StrResult = "NO LINE IS FREE"
                        vboolTransferingCallToStationRunning = False
                        Exit Sub
                    End If
                Else

                    my_LineNumber = FindLine()
                    If my_LineNumber = -1 Then
                        'Find line return -1, no line is free
                        StrResult = "NO LINE IS FREE"
                        vboolTransferingCallToStationRunning = False
                        Exit Sub
                    End If

                End If

                ' The per-line answer slots are filled before AcceptCall, and the failure branch
                ' below does not reset them.
                vboolAnswerOnIncomingCallInQueue(my_LineNumber) = True
                vstrCallIDAnswerOnIncomingCallInQueue(my_LineNumber) = vstrCallIDTransfer
                vstrCallerIdAnswerOnIncomingCallInQueue(my_LineNumber) = vFirstCallerID.Trim
                vstrCallerNameAnswerOnIncomingCallInQueue(my_LineNumber) = vFirstCallerName.Trim

                Result = vsuao.AcceptCall(my_LineNumber, vstrCallIDTransfer, -1, -1)

                ' On failure, row 0 is dropped from the grid and the call is logged as
                ' "DISCONNECTED" with zero flags and an empty line. The gArray incoming lists are
                ' not compacted on this path.
                If Result = False Then
                    ErrorMessages()

                    StrResult = "CALL DISCONNECTED"
                    dgrdGrdIncomingCall.Rows(0).Selected = True
                    dgrdGrdIncomingCall.Rows.RemoveAt(0)

                    Call InsertCallRoutingHistory(vFirstCallerID, vFirstCallerName, StrResult, StrCallRoutingSourceQueueID, _
                         StrCallRoutingNameDestination, StrCallRoutingSourceQueueID, "DISCONNECTED", Now, Now)

                    UpdateRecordedCallQueue(varStrPhoneClientCallingInboundPerId, vstrCallIDTransfer, vdateCallIDStartTimeTransfer, "DISCONNECTED", "CALL DISCONNECTED", varStrCampaignNameId.Trim, varStrCampaignName.Trim, StrCallRoutingSourceQueueID.Trim, 0, "", 0)

                    WriteLogFilesACD("logacd.log", "CALL DISCONNECTED " & vFirstCallerID.Trim & " " & vFirstCallerName.Trim & " " & vstrCallIDTransfer & " " & my_LineNumber)
                    vboolTransferingCallToStationRunning = False
                    Exit Sub
                Else

                    WriteLogFilesACD("logacd.log", "ACCEPTED CALL " & vFirstCallerID.Trim & " " & vFirstCallerName.Trim & " " & vstrCallIDTransfer & " " & my_LineNumber)


                    ' Marks the line as answered through the skill-set queue and clears the
                    ' remote-answer and dialer-answering flags.
                    vboolAnswerOnIncomingCallSkillSetBased(my_LineNumber) = True
                    vboolRemoteAnswerOnIncomingCall = False
                    gmboolvarDialerAnsweringCall = False

                    dgrdGrdIncomingCall.Rows(0).Selected = True


                    dgrdGrdIncomingCall.Rows.RemoveAt(0)
                    varIndex = 4


                    'remove callid dgrd incoming list
                    Dim vIntCountForBackup As Integer = 1

                    ' Each incoming list keeps one spare trailing slot, so UBound equals the item
                    ' count and valid items sit at indexes 0 to UBound-1. The backups start with
                    ' that single slot and are grown to keep the same rule. For example, with
                    ' lists A,B,C (UBound 3) and B transferred, the backups hold A and C with
                    ' UBound 2.
                    ReDim gArrayCallIdIncomingCallListBackup(0)
                    ReDim gArrayCallerIdIncomingCallListBackup(0)
                    ReDim gArrayCallerNameIncomingCallListBackup(0)
                    ReDim gArrayRingingIncomingCallListBackup(0)

                    For i = 0 To UBound(gArrayCallIdIncomingCallList) - 1

                        ' Matching ignores case and surrounding spaces. Every matching entry is
                        ' blanked and not copied, so duplicates of the call id are all dropped.
                        If gArrayCallIdIncomingCallList(i).Trim.ToUpper = vstrCallIDTransfer.Trim.ToUpper Then
                            '#Region "Remove item1 Specified"
                            gArrayCallIdIncomingCallList(i) = ""
                            gArrayCallerIdIncomingCallList(i) = ""
                            gArrayCallerNameIncomingCallList(i) = ""
                            gArrayRingingIncomingCallList(i) = ""

                        Else
                            ReDim Preserve gArrayCallIdIncomingCallListBackup(vIntCountForBackup)
                            ReDim Preserve gArrayCallerIdIncomingCallListBackup(vIntCountForBackup)
                            ReDim Preserve gArrayCallerNameIncomingCallListBackup(vIntCountForBackup)
                            ReDim Preserve gArrayRingingIncomingCallListBackup(vIntCountForBackup)

                            'backup list
                            gArrayCallIdIncomingCallListBackup(vIntCountForBackup - 1) = gArrayCallIdIncomingCallList(i)
                            gArrayCallerIdIncomingCallListBackup(vIntCountForBackup - 1) = gArrayCallerIdIncomingCallList(i)
                            gArrayCallerNameIncomingCallListBackup(vIntCountForBackup - 1) = gArrayCallerNameIncomingCallList(i)
                            gArrayRingingIncomingCallListBackup(vIntCountForBackup - 1) = gArrayRingingIncomingCallList(i)

                            vIntCountForBackup = vIntCountForBackup + 1

                        End If

                    Next
                    'End Region

                    '#Region "Restoring List"
                    vIntCountForBackup = 1
                    ' Restoring resizes each list to the kept count plus the spare slot, which
                    ' discards leftover tail entries. In the example, the lists become A,C with
                    ' UBound 2. When nothing was kept, each list is reset to one empty spare slot.
                    If UBound(gArrayCallIdIncomingCallListBackup) > 0 Then

                        For i = 0 To UBound(gArrayCallIdIncomingCallListBackup) - 1
                            ReDim Preserve gArrayCallIdIncomingCallList(vIntCountForBackup)
                            ReDim Preserve gArrayCallerIdIncomingCallList(vIntCountForBackup)
                            ReDim Preserve gArrayCallerNameIncomingCallList(vIntCountForBackup)
                            ReDim Preserve gArrayRingingIncomingCallList(vIntCountForBackup)

                            gArrayCallIdIncomingCallList(vIntCountForBackup - 1) = gArrayCallIdIncomingCallListBackup(i)
                            gArrayCallerIdIncomingCallList(vIntCountForBackup - 1) = gArrayCallerIdIncomingCallListBackup(i)
                            gArrayCallerNameIncomingCallList(vIntCountForBackup - 1) = gArrayCallerNameIncomingCallListBackup(i)
                            gArrayRingingIncomingCallList(vIntCountForBackup - 1) = gArrayRingingIncomingCallListBackup(i)

                            vIntCountForBackup = vIntCountForBackup + 1
                        Next
                    Else
                        'if eof array reset list

                        ReDim gArrayCallIdIncomingCallList(0)
                        ReDim gArrayCallerIdIncomingCallList(0)
                        ReDim gArrayCallerNameIncomingCallList(0)
                        ReDim gArrayRingingIncomingCallList(0)
                    End If
                    'end restoring

                    InsertCallRoutingHistory(vFirstCallerID, vFirstCallerName, StrResult, StrCallRoutingSourceQueueID, _
                      StrCallRoutingNameDestination, StrCallRoutingSourceQueueID, "QUEUE", Now, Now)

                    ' On success the queue record is marked "QUEUE" with both flags set to 1 and
                    ' the line number as text, where the failure path passes 0 and an empty
                    ' string.
                    UpdateRecordedCallQueue(varStrPhoneClientCallingInboundPerId, vstrCallIDTransfer, vdateCallIDStartTimeTransfer, "QUEUE", "QUEUE", varStrCampaignNameId.Trim, varStrCampaignName.Trim, StrCallRoutingSourceQueueID.Trim, 1, my_LineNumber.ToString.Trim, _
                    1)


                    vboolTransferingCallToStationRunning = False
                    WriteLogFilesACD("logacd.log", "======================")
                End If

            End If

        Catch ex As Exception
            ' The flag is cleared and, when enabled, varIndex is written to both ACD logs to show
            ' how far the method got (2, 3 or 4).
            UpdateLog("Error 92110 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            vboolTransferingCallToStationRunning = False
            If m_gvboolEnabledShowTrnasferCallScreenLog Then
                WriteLogFilesACD("logacd.log", "Message: " & Err.Description & ".[fmtapiexansweronacdlist]" & varIndex)
                WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ".[fmtapiexansweronacdlist]" & varIndex)
            End If

        End Try

        ' Cleared again after the Try so that every path leaves it False, including an empty grid,
        ' where nothing above runs.
        vboolTransferingCallToStationRunning = False

    End Sub

End Class
