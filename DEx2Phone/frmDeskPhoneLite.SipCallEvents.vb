' Handles the SIP user-agent control's call events for the desk phone form: hang-up, failure to
' connect, an incoming call, and the start of ringing. Every handler first reports a status to the
' call-station monitor. It then resets or sets many shared form-level flags that other parts of
' the form read. Per-line arrays are indexed by the event's zero-based lineNo, except where the
' incoming-call path uses the combo box's selected line. Ringing start leaves its ring count in
' varRingingIncomingCall, which the incoming-call handler copies into its parallel call-list
' arrays. Both end-of-call handlers stop an active recording on the line before they clear state.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CCDConstants
Imports CCDExConstants
Imports ModuloVariables
Imports CCDExVariables
Imports Microsoft.VisualBasic.FileIO
Imports System.Media
Imports System.Net.Mail
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    Private Sub vsuao_OnDisconnectCall(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent) Handles vsuao.OnDisconnectCall

        ' An exception stops the remaining resets and is logged to Logfile.txt in the current
        ' directory with code 40001.
        Try

            UpdateStatusCallStationMon2("Disconnected Call")

            Call StopDialTone()
            AddToStatusLog("Line-" & Str((e.lineNo) + 1) & ": Hung up.")
            varStatusPhoneLine = "CUSTOMER HANGUP"
            varStrStatusUserAccionFromDialerAuto = "CUSTOMER HANGUP"
            varStrStatusCampaingFromDialerAuto = "CUSTOMER HANGUP"
            vboolShowCallDurationEnabled = False
            ' The per-line duration flag is cleared along with the global one, so only this line's
            ' duration display stops.
            m_vboolShowCallDurationEnabledArray(e.lineNo) = False
            ' Recording is stopped only when this line is recording, using the file name kept for
            ' the same line.
            If vBoolOnRecordingCall(e.lineNo) = True Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If
            ' Button captions go back to their defaults so the next call starts with "Hold" and
            ' "Transfer To".
            If cmdHold.Text = "UnHold" Then cmdHold.Text = "Hold"
            If BnTransferDial.Text = "Dial To" Then BnTransferDial.Text = "Transfer To"
            ' Only during a predictive campaign is the end time stamped and the elapsed time from
            ' this line's start time sent to the monitor.
            If vgBoolPredictiveDialerCampaignStarted Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                vStrtxtCallDuration = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(e.lineNo), m_vdteIncomingCallAgentEndTime(e.lineNo))
                UpdateDurationCallStation(vStrtxtCallDuration, m_vdteIncomingCallAgentStartTime(e.lineNo), m_vdteIncomingCallAgentEndTime(e.lineNo))
            End If
            ' The disconnect text is suppressed while a proprietary Asterisk command is running.
            ' Because the flag is cleared right after, the suppression covers this one disconnect
            ' only.
            If m_vboolExcecutePropietaryAsteriskCommand = False Then
                lblDisplayInfo.Text = "Disconnected Line-" & Str((e.lineNo) + 1)
            End If
            m_vboolExcecutePropietaryAsteriskCommand = False
            ' The open-line count is clamped at zero, so a disconnect with no open lines gives 0 -
            ' 1 = -1, which becomes 0. The clamped count is then passed to fnSetOffPictLastLine.
            m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
            If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0
            Call fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)
            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If
            ' The state becomes hanging-up here, while the fail-to-connect handler goes straight
            ' to idle.
            State = STATE_HANGINGUP

            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            vBoolOnAutoAnsweringCall = False
            ' This value marks which handler led to the hang-up: 14 here and 15 in the
            ' fail-to-connect handler.
            vintTempVarWhoHangupClick = 14
            gmboolvarDialerAnsweringCall = False
            gmboolvarDialerDialingCall = False
            gmboolvarDialerOnOutBoundCall = False
            If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0
            ' The per-call variables are cleared last, after all the flags above have been reset.
            ClearVariableCallingNow()

        Catch ex As Exception
            Call UpdateLog("Error 40001 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a call on e.lineNo could not be set up. It stamps a per-line result, resets the UI
    ''' and flags, and runs the hang-up routine.
    ''' </summary>
    Private Sub vsuao_OnFailToConnect(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent) Handles vsuao.OnFailToConnect

        Try
            UpdateStatusCallStationMon2("Fail to Connect")

            Call StopDialTone()
            ' The line number is zero-based and shown to users as lineNo + 1.
            AddToStatusLog("Line-" & Str((e.lineNo) + 1) & ": Fail to connect.")
            varStrStatusUserAccionFromDialerAuto = "Fail to connect"
            varStrStatusCampaingFromDialerAuto = "Fail to connect"
            ' The result depends on direction: an outbound dialer call is recorded as "FAILED TO
            ' CONNECT", any other call as "ABANDONED". Both stamp the end time.
            If gmboolvarDialerOnOutBoundCall Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "FAILED TO CONNECT"
            Else
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "ABANDONED"
            End If
            ' This text stays visible only while an Asterisk command is running. Otherwise it is
            ' overwritten with "Idle" a few steps below.
            lblDisplayInfo.Text = "Fail to connect"
            If vBoolOnRecordingCall(e.lineNo) = True Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If
            ' With no call up, hang-up and hold are disabled and direct dialing is enabled again.
            cmdHangupCall.Enabled = False
            DialDirect.Enabled = True
            cmdHold.Enabled = False
            ' Every double-line (second call ringing) flag is cleared so a later call is not
            ' handled as a second line.
            vboolOnAnotherCallRingingDoubleLine = False
            vboolOnAnotherCallRingingDoubleLineAnswer = False
            vboolOnAnotherCallRingingDoubleLineReject = False
            vboolOnAnotherCallRingingDoubleLineHold = False
            vboolOnCallRingingDoubleLineMsgDisplayed = False
            varDialerIncomingCallCanceled = False
            vboolRemoteAnswerOnIncomingCall = False
            State = STATE_IDLE
            If m_vboolExcecutePropietaryAsteriskCommand = False Then
                lblDisplayInfo.Text = "Idle"
                varStatusPhoneLine = "Idle"
            End If
            m_vboolExcecutePropietaryAsteriskCommand = False
            ' The line status is set to Idle whatever the Asterisk flag says, so the conditional
            ' block above only affects the label.
            varStatusPhoneLine = "Idle"
            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            vBoolOnAutoAnsweringCall = False
            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If
            ' The marker 15 must be set before cmdHangupCallClick runs so that routine can tell
            ' this path apart.
            vintTempVarWhoHangupClick = 15
            cmdHangupCallClick()
            ' The dialer flags are cleared only after the hang-up routine, so it still sees their
            ' values from the failed call.
            gmboolvarDialerAnsweringCall = False
            gmboolvarDialerDialingCall = False
            gmboolvarDialerOnOutBoundCall = False

        Catch ex As Exception
            ' Errors are logged with code 40002.
            Call UpdateLog("Error 40002 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Handles a new or repeated incoming-call event. i is a progress marker that is appended to
    ''' the error 40005 log entry to show the last step reached. The steps before the Try block are
    ''' not covered by its handler.
    ''' </summary>
    Private Sub vsuao_OnIncomingCall(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent) Handles vsuao.OnIncomingCall
        Dim i As Integer, varCounter As Integer
        Dim vintRangkext As Integer

        UpdateStatusCallStationMon2("Incoming Call")
        PhoneNumberOnCllerIdMissed = ""
        varClientNameIncomingCall = ""
        ' The start time is stored against the line selected in the combo box, not against a line
        ' number from the event.
        m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = Now()
        i = 0
        varCounter = 0
        i = 1
        lblDisplayInfo.Text = "Incoming call"
        ' When a line is busy, the ring tone stops and the call goes to the busy queue. Its origin
        ' is userName, else displayName, else "NOPHONE", and the rejected call is flagged not to
        ' be recorded.
        If FindAnyLineBusy() Then
            Call StopTone()
            Dim varIncomingCallOrigin As String = "NOPHONE"
            If Not e.userName.Trim = "" Then
                varIncomingCallOrigin = e.userName.Trim
            Else
                If Not e.displayName.Trim = "" Then
                    varIncomingCallOrigin = e.displayName.Trim
                End If
            End If
            mvboolRejectingCallDonotRecord = True
            fmTAPIExAnswerAndTransferOnBusyQueue(e.callId, varIncomingCallOrigin, Now())
        Else
            Call StartTone()
            Call ClearVariableCallingNow()
        End If
        ' A numeric toURI is kept whole. Otherwise the text is kept up to and including the first
        ' "@", so "5001@pbx" gives "5001@" before cleaning, and a URI without "@" gives an empty
        ' string.
        m_vstrToURIDNISacdRoutingQueue = e.toURI.Trim
        If IsNumeric(e.toURI) Then
            i = 100
            m_vstrToURIDNISacdRoutingQueue = e.toURI.Trim
        Else
            i = 101
            m_vstrToURIDNISacdRoutingQueue = Strings.Left((e.toURI.Trim), InStr(1, (e.toURI.Trim), "@", CompareMethod.Text))
        End If
        m_vstrToURIDNISacdRoutingQueue = ClearCallerPhoneNumber(m_vstrToURIDNISacdRoutingQueue)
        i = 2
        vboolErrorOnOfferingbyloadformAnswering = False
        i = 6
        i = 7
        ' RingCount2 counts every incoming-call event, including repeats for the same call.
        RingCount2 = RingCount2 + 1
        WriteLogFilesCallCenter("Skill:" & m_vstrToURIDNISCallStation.Trim)
        Try
            ' Caller details are built and stored only for a call id that FindCallIdFromList does
            ' not already know.
            If Not FindCallIdFromList(e.callId) Then
                i = 8
                i = 9
                i = 10
                ' On the PBX, the caller is internal when a numeric name passes
                ' CheckDialPlanInboundExtension, or when a non-numeric name is shorter than
                ' vExtensionLongth (with 5, "bob" counts as internal). userName is checked first,
                ' and displayName is used when userName is empty.
                If vboolPDDialerRunningOnPBx Then
                    i = 11
                    Dim vBolCheckValidLengthExtension As Boolean
                    If e.userName.Length <> 0 Then
                        If IsNumeric(e.userName.Trim) Then
                            vBolCheckValidLengthExtension = CheckDialPlanInboundExtension(e.userName.Trim)
                        Else
                            vBolCheckValidLengthExtension = If(e.userName.Trim.Length < vExtensionLongth, True, False)
                        End If
                    Else
                        If IsNumeric(e.displayName.Trim) Then
                            vBolCheckValidLengthExtension = CheckDialPlanInboundExtension(e.displayName.Trim)
                        Else
                            vBolCheckValidLengthExtension = If(e.displayName.Trim.Length < vExtensionLongth, True, False)
                        End If
                    End If
                    ' Internal callers are named by userName first, external callers by
                    ' displayName first, each falling back to the other field.
                    If vBolCheckValidLengthExtension Then
                        i = 12
                        vboolInternalIncomingCallPBX = True
                        i = 13
                        If e.userName.Length <> 0 Then
                            vCallerName = e.userName
                        Else
                            vCallerName = e.displayName
                        End If
                    Else
                        i = 15
                        vboolInternalIncomingCallPBX = False
                        i = 16
                        If e.displayName.Length <> 0 Then
                            vCallerName = e.displayName.Trim
                        Else
                            vCallerName = e.userName
                        End If
                    End If
                    i = 17
                Else
                    ' Off the PBX, a caller-id type of 0 prefers displayName and 1 prefers
                    ' userName. Any other value leaves vCallerName as the previous call set it.
                    i = 18
                    If vlngOnInboundCallerIdType = 0 Then
                        i = 19
                        If e.displayName.Length <> 0 Then
                            vCallerName = e.displayName
                        Else
                            vCallerName = e.userName
                        End If
                    Else
                        i = 20
                        If vlngOnInboundCallerIdType = 1 Then
                            i = 21
                            If e.userName.Length <> 0 Then
                                vCallerName = e.userName
                            Else
                                vCallerName = e.displayName
                            End If
                        End If
                    End If
                    i = 24
                End If
                i = 25
                ' A numeric caller name is taken as the phone number. Otherwise the number is the
                ' fromURI text up to and including "@", which ClearCallerPhoneNumber then cleans.
                If IsNumeric(vCallerName) = True Then
                    i = 25
                    phonenumberOnCallerId = vCallerName
                Else
                    i = 26
                    phonenumberOnCallerId = Strings.Left((e.fromURI.Trim), InStr(1, (e.fromURI.Trim), "@", CompareMethod.Text))
                End If
                i = 27
                vstrLastphonenumberOnIncomingCall = ClearCallerPhoneNumber(phonenumberOnCallerId)
                phonenumberOnCallerId = ClearCallerPhoneNumber(phonenumberOnCallerId)
                PhoneNumberOnCllerIdMissed = phonenumberOnCallerId.Trim
                i = 29
                lblDisplayInfo.Text = "Caller " & vCallerName & " " & phonenumberOnCallerId
                lblCallerInfo.Text = "Name " & vCallerName & " Phone " & phonenumberOnCallerId
                i = 31
                Call WriteLogFilesCallerId("icaller.dat", phonenumberOnCallerId.Trim)
                vboolPDIncomingcallWebBrowserLoadDialogBox = True
                vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox = vCallerName & " " & phonenumberOnCallerId
                i = 32
                ' Only a real number fills the phone fields and looks up client data, and only
                ' when no line is busy, so an ongoing call's fields are not overwritten. The two
                ' assignments after this block always run, and the name comes from the selected
                ' line's slot.
                If phonenumberOnCallerId.Trim <> "" And phonenumberOnCallerId.Trim <> "NOPHONE" Then
                    i = 34
                    If Not FindAnyLineBusy() Then
                        txtPhoneClient.Text = phonenumberOnCallerId.Trim
                        varClientNameIncomingCall = FindIncomingCallerName(phonenumberOnCallerId.Trim)
                        cmbNumberToDial.Text = phonenumberOnCallerId
                        i = 33
                        FindClientDataFields(cmbNumberToDial.Text.Trim)
                        varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex) = phonenumberOnCallerId
                    End If
                    i = 34
                    varClientPhoneIncomingCall = txtPhoneClient.Text
                    varClientNameIncomingCall = varPDNameClientCallingInboundNow(cboLineSel.SelectedIndex)
                Else
                    i = 35
                    phonenumberOnCallerId = "NOPHONE"
                    varClientPhoneIncomingCall = "Can not get caller id"
                    varClientNameIncomingCall = "Can not get Caller Name"
                End If
                i = 36
                ' When no client name was found, the caller name from SIP is shown instead.
                If varClientNameIncomingCall = "" Then
                    varClientNameIncomingCall = vCallerName
                End If
                i = 37
                ' The grid row holds the number, the name and the call id. nCount keeps the new
                ' row's index, which is used as the selected index on auto-answer.
                Dim dtgRow As New DataGridViewRow
                dtgRow.CreateCells(dgrdGrdIncomingCall, phonenumberOnCallerId.Trim, varClientNameIncomingCall.Trim, e.callId.ToString.Trim)
                nCount = dgrdGrdIncomingCall.Rows.Add(dtgRow)
                dgrdGrdIncomingCall.Refresh()
                i = 39
                ptFound = False
                idxElement = 0
                i = 40
                ' The call-id array holds one more slot than it has entries, because entries go at
                ' index-1 after a ReDim to the index. After one call, UBound is 1 and the loop
                ' checks only slot 0.
                If UBound(gArrayCallIdIncomingCallList) > 0 Then
                    i = 41
                    Try
                        For varCounter = 0 To UBound(gArrayCallIdIncomingCallList) - 1
                            i = 42
                            If gArrayCallIdIncomingCallList(varCounter).Trim.ToUpper = e.callId.Trim.ToUpper Then
                                i = 43
                                ptFound = True
                                idxElement = varCounter
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
                i = 45
                ' For a new call the four indices advance together, so each array is resized to
                ' the same bound and the entry goes in the slot below it. Offered and abandoned
                ' counts rise here, and the abandoned count is taken back if the call is
                ' auto-answered. Errors in this block are ignored.
                If Not ptFound Then
                    i = 46
                    Try
                        gIdxCallIdICall += 1
                        gIdxCallerIdICall += 1
                        gIdxCallerNameICall += 1
                        gIdxRingCountICall += 1
                        i = 47
                        m_vcntCountForTotalOfferedCallsInbound = m_vcntCountForTotalOfferedCallsInbound + 1
                        m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound + 1
                        ReDim Preserve gArrayCallIdIncomingCallList(gIdxCallerIdICall)
                        i = 48
                        ReDim Preserve gArrayCallerIdIncomingCallList(gIdxCallerIdICall)
                        i = 49
                        ReDim Preserve gArrayCallerNameIncomingCallList(gIdxCallerNameICall)
                        i = 50
                        ReDim Preserve gArrayRingingIncomingCallList(gIdxRingCountICall)
                        ReDim Preserve gArrayRingingStartIncomingCallList(gIdxCallerIdICall)
                        i = 51
                        gArrayCallIdIncomingCallList(gIdxCallerIdICall - 1) = e.callId
                        i = 52
                        gArrayCallerIdIncomingCallList(gIdxCallerIdICall - 1) = phonenumberOnCallerId
                        i = 53
                        gArrayCallerNameIncomingCallList(gIdxCallerNameICall - 1) = varClientNameIncomingCall.Trim
                        i = 54
                        gArrayRingingIncomingCallList(gIdxRingCountICall - 1) = varRingingIncomingCall
                        gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1) = Now()
                    Catch ex As Exception
                    End Try
                Else
                    ' For a call already in the list, only its ring count is refreshed.
                    i = 55
                    gArrayRingingIncomingCallList(idxElement) = varRingingIncomingCall
                End If
                i = 56
            End If
            i = 57
            ' The top grid row is selected so the grid has a current call.
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            i = 58
            If vboolInternalIncomingCallPBX Then
                vintRangkext = 1
            Else
                vintRangkext = 0
            End If
            ' Auto-answer grows the selected-call arrays so that index nCount fits. With 3 rows
            ' and an upper bound of 2, vidxCount is 4. The start time is copied from the newest
            ' list entry. The handled count rises and the abandoned count falls, which cancels the
            ' earlier increment.
            If gmboolvarAnswerMachineOn Then
                UpdateStatusCallStationMon2("Accepting")
                WriteLogFilesCallCenter("Auto answering after 0 ring.")
                vBoolOnAutoAnsweringCall = True
                gIncomingCallSelectedItemIndex = nCount
                If dgrdGrdIncomingCall.RowCount >= UBound((gArrayRingingStartIncomingCallListSelected)) Then
                    vidxCount = dgrdGrdIncomingCall.RowCount + 1
                Else
                    vidxCount = UBound((gArrayRingingStartIncomingCallListSelected)) + 1
                End If

                ReDim Preserve gArrayRingingStartIncomingCallListSelected(vidxCount)
                ReDim Preserve gArrayRingingEndIncomingCallListSelected(vidxCount)
                ReDim Preserve gArrayResultIncomingCallListSelected(vidxCount)

                Try
                    gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndex) = gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1)
                    gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndex) = Now()
                    gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndex) = "ACEPTED"
                    gIncomingCallSelectedItemIndexArray = gIncomingCallSelectedItemIndex
                Catch ex As Exception
                End Try
                m_vcntCountForTotalHandlinCallsInbound = m_vcntCountForTotalHandlinCallsInbound + 1
                m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound - 1

                vgboolPDIncomingcallDetectedTimerRejectCall = False
                vboolPDIncomingcallDetectedDialogBoxLoaded = False
                ' After the remote answer the handler exits, skipping the talk-clock flag and the
                ' closing log line set below.
                Call RemoteAnswerOnIncomingCall()
                Exit Sub
            Else
                i = 62
                ' During a predictive campaign the call is answered at once by the predictive
                ' answer routine.
                If vgBoolPredictiveDialerCampaignStarted Then
                    i = 63
                    i = 65
                    fmTAPIExAnswerPredictive()
                Else
                    i = 66
                    ' Otherwise the call is marked as detected and the timer flags are armed. The
                    ' global flag is set, and the local flag is true only when this form is the
                    ' dialer's active form (names compared without case). If the dialog is already
                    ' loaded, the flags are set only when the timer has not started and the
                    ' incoming-call pad is not running.
                    varDialerIncomingCallDetected = True
                    i = 67
                    If Not FindAnyLineBusy() Then
                        i = 68
                        If Not vboolPDIncomingcallDetectedDialogBoxLoaded Then
                            i = 69
                            If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                i = 71
                                vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                vgboolPDIncomingcallDetectedTimerStarted = True
                            Else
                                i = 74
                                vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                vgboolPDIncomingcallDetectedTimerStarted = True
                            End If
                        Else
                            i = 75
                            If Not vboolRunningIncomingCallPad Then
                                i = 76
                                If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                    If Not vgboolPDIncomingcallDetectedTimerStarted Then
                                        vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                        vgboolPDIncomingcallDetectedTimerStarted = True
                                    End If
                                Else
                                    If Not vgboolPDIncomingcallDetectedTimerStarted Then
                                        vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                        vgboolPDIncomingcallDetectedTimerStarted = True
                                    End If
                                End If
                                i = 77
                            End If
                        End If
                    Else
                        ' When a line is busy and the campaign forbids several calls per agent, no
                        ' timer flag is set; the Select cases only update the marker. Otherwise
                        ' the same arming rules as the idle case apply.
                        i = 78
                        If vboolPDDisallowAgentsManageMultipleCallsCampaign Then
                            i = 79
                            If vboolPDDialerRunningOnPBx Then
                                Select Case vintActionOnDisallowAgentsManageMultipleCalls
                                    Case 0
                                        i = 82
                                    Case 1
                                        i = 80
                                    Case 2
                                End Select
                            Else
                                i = 81
                                i = 82
                            End If
                        Else
                            i = 84
                            If Not vboolPDIncomingcallDetectedDialogBoxLoaded Then
                                i = 85
                                If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                    vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                    vgboolPDIncomingcallDetectedTimerStarted = True
                                Else
                                    vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                    vgboolPDIncomingcallDetectedTimerStarted = True
                                End If
                            Else
                                i = 87
                                If Not vboolRunningIncomingCallPad Then
                                    i = 88
                                    If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                        i = 89
                                        If Not vgboolPDIncomingcallDetectedTimerStarted Then
                                            vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                            vgboolPDIncomingcallDetectedTimerStarted = True
                                        End If
                                    Else
                                        i = 90
                                        If Not vgboolPDIncomingcallDetectedTimerStarted Then
                                            vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                            vgboolPDIncomingcallDetectedTimerStarted = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        i = 94
                    End If
                End If
            End If
            ' The talk-time clock is started on every path that does not auto-answer.
            vboolStartClockTalkTime = True
            WriteLogFilesCallCenter("------------[OnIncomingCall. Ending. ]----------------")
        Catch ex As Exception
            ' The marker i is added to the message so the last step reached before the error
            ' appears in the log.
            Call UpdateLog("Error 40005 " & ex.Message & " " & i, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Counts rings only while no line is busy, and plays the ring tone only when that option is
    ''' enabled.
    ''' </summary>
    Private Sub vsuao_OnIncomingCallRingingStart(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent) Handles vsuao.OnIncomingCallRingingStart
        UpdateStatusCallStationMon2("Ringing")
        If Not FindAnyLineBusy() Then
            If vboolVoIpSipCheckPlayRingTone Then
                StartTone()
            End If

            ' RingCount is not reset in this handler. Its value is passed through
            ' varRingingIncomingCall to the incoming-call handler's ring arrays.
            RingCount = RingCount + 1
            varRingingIncomingCall = RingCount
            vBoolOnAutoAnsweringCall = False

            lblDisplayInfo.Text = "Ringing"
            ' With auto-answer after zero rings, ring.wav is played and is followed at once by a
            ' PlaySound call with Nothing.
            If gmboolvarAnswerMachineOn And vIntAutoAnswerAfterRings = 0 Then
                PlaySound("ring.wav", 0, 131083)
                PlaySound(Nothing, 0, 0)
            End If
            varRingingIncomingCall = RingCount
        End If
    End Sub

End Class
