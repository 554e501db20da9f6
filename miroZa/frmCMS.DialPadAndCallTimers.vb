''' <summary>
''' The phone panel's handlers: the dial pad, the incoming-call popup timer and the dialer's
''' redial timer.
''' </summary>
Partial Public Class frmCMS

    ''' <summary>
    ''' All twelve dial-pad buttons share this handler, and each button's caption is the text keyed
    ''' in. SetBtnDialPad appends it to cmbNumberToDial one character at a time and resets the
    ''' logoff timer count for each character.
    ''' </summary>
    Private Sub BtnDialPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDialPad0.Click, BtnDialPad1.Click, BtnDialPad2.Click, BtnDialPad3.Click, BtnDialPad4.Click, BtnDialPad5.Click, BtnDialPad6.Click, BtnDialPad7.Click, BtnDialPad8.Click, BtnDialPad9.Click, BtnDialPadStar.Click, BtnDialPadNo.Click
        SetBtnDialPad(CType(sender, Button).Text)
    End Sub

    Private Sub BnTransferDial_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BnTransferDial.MouseHover
        ' Hovering over the transfer button hides PanelSpk.
        PanelSpk.Visible = False
    End Sub

    ''' <summary>
    ''' Started after a failed dialer call (OnRequestFailureResponse): dials the next number of
    ''' the list unless the dialer was stopped.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The timer turns itself off first, so each start gives a single redial attempt.
        Timer2.Enabled = False
        ' A redial happens only when the failure path has set vIntchkRunCaller to 1 and the stop
        ' button has not been pressed. Clearing the flag to 0 means a later tick cannot dial again
        ' until it is set once more. cmdStartDialer exits quietly when there is no call list or
        ' every number has already been dialed.
        If vIntchkRunCaller = 1 And vboolStopDialerButtonPressed = False Then
            vIntchkRunCaller = 0
            cmdStartDialer()
        End If
    End Sub

    ''' <summary>
    ''' Shows the incoming-call popup (dlgIncomingCall) when a call rings, and answers, rejects or
    ''' records as abandoned the call chosen there.
    ''' </summary>
    Private Sub TimerIncomingCall_Tick(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles TimerIncomingCall.Tick
        Dim I As Integer
        Dim dlgIncomingCall As dlgIncomingCall
        Dim vlngPositionX As Long

        Try

            I = 1
            ' The timer stays off while this tick shows the popup or writes to the database, so
            ' ticks cannot overlap. It is turned back on only at the popup's exit or at the end of
            ' the Try. An exception therefore leaves it off.
            TimerIncomingCall.Enabled = False
            I = 2
            ' The popup needs both the shared started flag and the local one. When only the shared
            ' flag is set, the tick sets the notifying flag instead of showing a dialog.
            If vgboolPDIncomingcallDetectedTimerStarted = True Then
                vgboolPDIncomingcallDetectedTimerStarted = False
                I = 3


                I = 4
                If vgboolPDIncomingcallDetectedTimerStartedLocal = True Then
                    I = 5
                    vgboolPDIncomingcallDetectedTimerStartedLocal = False
                    I = 6
                    ' vboolPDIncomingcallDetectedDialogBoxLoaded lets only one popup open. Nothing
                    ' in this handler sets it back to False.
                    If vboolPDIncomingcallDetectedDialogBoxLoaded = False Then
                        I = 7
                        vboolPDIncomingcallDetectedDialogBoxLoaded = True
                        I = 8
                        vlngPositionX = 0
                        dlgIncomingCall = New dlgIncomingCall
                        ' The popup sits against the right edge of the primary screen's working
                        ' area, 30 pixels from the top. For example, a working width of 1920 and a
                        ' dialog width of 300 give X = 1620.
                        vlngPositionX = Screen.PrimaryScreen.WorkingArea.Width
                        vlngPositionX = vlngPositionX - dlgIncomingCall.Width

                        With dlgIncomingCall
                            .Location = New Point(vlngPositionX, 30)
                        End With

                        UpdateStatusCallStationMon2("Incoming Call")
                        dlgIncomingCall.Show()
                        I = 9
                        TimerIncomingCall.Enabled = True
                        ' Returning right after the popup is shown leaves any answer, reject or
                        ' abandon work for a later tick.
                        Exit Sub
                    End If
                Else
                    vgboolPDIncomingcallDetectedTimerNotifying = True
                End If
                I = 10
            End If

            ' A processing request ends in one of three ways: answered, rejected, or (when neither
            ' flag is set) recorded as not answered.
            If vgboolPDIncomingcallProcessingTimerStarted = True Then
                vgboolPDIncomingcallProcessingTimerStarted = False
                If vgboolPDIncomingcallDetectedTimerAnswerCall = True Then
                    I = 11
                    vgboolPDIncomingcallDetectedTimerAnswerCall = False
                    I = 12
                    vgboolPDIncomingcallDetectedTimerStarted = False
                    I = 13
                    ' Answering and rejecting both go ahead only when
                    ' AssignSelectedIncomingCallRemote accepts the selected list index.
                    If AssignSelectedIncomingCallRemote(gIncomingCallSelectedItemIndex) = True Then
                        I = 14
                        RemoteAnswerOnIncomingCall()
                    End If
                Else
                    I = 15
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
                        ' A call whose result is still empty here is stored as ABANDONED.
                        If gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray) = "" Then
                            gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray) = "ABANDONED"
                        End If

                        ' The ringing times and result go into the per-line arrays at the index of
                        ' whatever line cboLineSel has selected at this moment.
                        m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
                        m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
                        m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)

                        ' The status keeps any value already set. Otherwise it takes the line's
                        ' result, and if that is also blank it becomes ABANDONED.
                        If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                            varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(cboLineSel.SelectedIndex)
                        End If
                        If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                            varStrStatusUserAccionFromDialerAuto = "ABANDONED"
                        End If


                        ' vboolUpdateStatusCallStationRunning works as a busy flag. When it is
                        ' free, the loop takes it, computes the duration from start and end,
                        ' writes the statistics and releases it. When it is taken, every 1000
                        ' turns the loop clears the flag so the next turn can take it.
                        If m_gvintUpdateAnswerDurationCallStation = 1 Then
                            vboolWaitingForUpdateFlag = True
                            Dim vcntFail As Integer
                            While vboolWaitingForUpdateFlag = True
                                vcntFail = vcntFail + 1
                                If vboolUpdateStatusCallStationRunning = False Then
                                    vboolUpdateStatusCallStationRunning = True
                                    vboolWaitingForUpdateFlag = False
                                    m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))
                                    ' Of these arguments, UpdateAnswerDurationCallStationMon
                                    ' writes only the duration, the start and the end to today's
                                    ' station row, and adds one to ttCll.
                                    UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), "TtCllOffrd", m_vcntCountForTotalOfferedCallsInbound, "ttClladbdn", m_vcntCountForTotalAdbandoneCallsInbound, 2)
                                    vboolUpdateStatusCallStationRunning = False
                                    Exit While
                                Else
                                    If vcntFail >= 1000 Then
                                        vcntFail = 0
                                        vboolUpdateStatusCallStationRunning = False
                                    End If
                                End If
                            End While
                        End If

                        ' The queue duration row is written as REJECTED in both action fields. It
                        ' carries the line's caller number, the SIP login, the agent, the call id,
                        ' the group and the ringing times.
                        If varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim = "NOPHONE" Then
                            UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim,
                             varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                        Else
                            UpdateCallQueueDuration(cboLineSel.SelectedIndex, varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex).Trim, vstrVoIpSipLoginUserId.Trim,
                             varSalesmanId.Trim, "REJECTED", "REJECTED", m_vStrIncomingCallAgentCallId(cboLineSel.SelectedIndex), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex), 1)
                        End If

                        ' The line is marked InBound, and the current group and status are copied
                        ' to it before SaveRecordedCallDurationRejected runs for the same line.
                        varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "InBound"
                        varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = varGroupClientCallingNow.Trim
                        varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = varStatusClientCallingNow.Trim
                        SaveRecordedCallDurationRejected(cboLineSel.SelectedIndex)
                    End If
                End If
            End If

            I = 19
            TimerIncomingCall.Enabled = True
        Catch ex As Exception
            ' Every failure in the tick is appended to Logfile.txt in the current directory under
            ' code 640001.
            UpdateLog("Error 640001 " + ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

End Class
