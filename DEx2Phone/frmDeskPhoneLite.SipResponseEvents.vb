' Handles the events raised by the SIP user-agent control vsuao on the phone form: ringing stop,
' wave playback end, SIP responses, connection, registration and DTMF digits. The handlers share
' the form's per-line arrays (indexed by e.lineNo), its status flags and counters, and the
' CCDExVariables globals with the rest of the form. A dialed call usually gets
' OnProvisionalResponse first, then either OnSuccessToConnect or one of the failure handlers; the
' failure handlers move State to STATE_HANGINGUP and then hang up or hand control back to the
' dialer. For an inbound call with the answer machine on, connecting starts a greeting wave, and
' OnPlayWaveDone then holds the line and records. The DTMF handler collects the card number,
' expiry and CVV digits for the IVR, one stage at a time.
#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Convert
Imports System.Threading
Imports System.Math
Imports System.Data.OleDb
Imports System.Uri
Imports System.Data.SqlClient



#End Region

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

#Region "VOICE OVER IP SIP DLL EVENTS"

    ''' <summary>
    ''' Runs when an incoming call stops ringing without being answered, and records it as a missed
    ''' call. The caller number starts at a placeholder, is replaced by PhoneNumberOnCllerIdMissed
    ''' when that is not blank, and is replaced again by this call id's own entry when one is found,
    ''' so the most specific value wins.
    ''' </summary>
    Private Sub vsuao_OnIncomingCallRingingStop(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent) Handles vsuao.OnIncomingCallRingingStop
        Try
            StopTone()

            ' ---- For campaign incoming call, not direct
            Dim vlcdtmStarted As Date
            Dim vlstrPhoneNumberOnCaller As String
            Dim vlstrNameNumberOnCaller As String

            ' Placeholders keep the queue and duration records from getting blank fields, e.g. a
            ' call with no caller id at all is saved under "NOPHONE".
            vlstrPhoneNumberOnCaller = "NOPHONE"
            vlstrNameNumberOnCaller = "NONAME"

            If PhoneNumberOnCllerIdMissed.Trim <> "" Then
                vlstrPhoneNumberOnCaller = PhoneNumberOnCllerIdMissed.Trim
            End If
            ' PhoneNumberOnCllerIdMissed is the newest caller's number: with two calls ringing the
            ' number this call rang with is taken from its own entry of the incoming-call lists.
            Dim vidxMissedCall As Integer = Array.IndexOf(gArrayCallIdIncomingCallList, e.callId)
            ' Array.IndexOf returns -1 when the call id is not listed, which leaves the earlier
            ' number in place. The index and the start time are both read before
            ' RemoveCallIdFromList runs for this call id below.
            If vidxMissedCall >= 0 Then vlstrPhoneNumberOnCaller = gArrayCallerIdIncomingCallList(vidxMissedCall).Trim
            vlcdtmStarted = FindCallIdTimeStarted(e.callId)

            ' The recorded-call queue entry is closed as DISCONNECTED and the call id dropped,
            ' then the missed call is saved with its start time and the current time as its end.
            Call UpdateRecordedCallQueue(vlstrPhoneNumberOnCaller.Trim, e.callId, vlcdtmStarted, "DISCONNECTED", "CALL DISCONNECTED", "", "", "", 0, "", 0)
            Call RemoveCallIdFromList(e.callId)
            ' The end time goes to the slot of the line selected in cboLineSel; the call id is the
            ' only event argument this handler reads.
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = Now()
            Call SaveRecordedCallDurationRejectedMissedCall(vlstrPhoneNumberOnCaller.Trim, e.callId, vlcdtmStarted, Now(), varSalesmanId.Trim, varSalesmanName.Trim, lblStation.Text.Trim,
                    CCDExVariables.gvarDialerCampaignSelected.Trim, "MISSED CALL")

            ' This flag tells the incoming-call popup to close. Only the call the popup shows (the
            ' newest entry) sets it: another call's stop would close it while the shown call rings,
            ' or, with no popup open, the next call's popup.
            If vidxMissedCall = gIdxCallerIdICall - 1 Then CCDExVariables.vboolExitIncomingcallPopupRingingStop = True
            ' Both ring counters restart at zero so the next incoming call counts its rings from
            ' the start.
            RingCount = 0
            RingCount2 = 0
            UpdateStatusCallStationMon2("Disconnected Call")

        Catch ex As Exception
            ' Any exception ends the handler here. Err.Description carries the caught exception's
            ' message into logacderr.log, and the bracketed tag shows which event failed; the
            ' other handlers log the same way with their own tags.
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [OnIncRingStop]")
        End Try


    End Sub


    ''' <summary>
    ''' Fires when a wave file has finished playing on a line. For the card IVR it marks playback as
    ''' over and restarts the timeout count. On every finished wave it holds the line, and for
    ''' auto-answered calls with the answer machine on it starts recording the caller's message.
    ''' </summary>
    Private Sub vsuao_OnPlayWaveDone(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent) Handles vsuao.OnPlayWaveDone
        Dim rtnOK As Boolean
        Dim vlstrClientNameWaveDone As String
        Dim vlstrClienctPhoneWaveDone As String

        Try

            If CCDExVariables.vgboolStartVisaIvr = True Then
                CCDExVariables.vgboolPlayingWaveVisaIvr = False
                CCDExVariables.vintCounterTimeOutVisaIvr = 0
                ' Finishing the welcome prompt turns StartWelcome off and StoppedWelcome on, so
                ' this switch happens once for each welcome started.
                If CCDExVariables.vgboolStartWelcomeVisaIvr = True Then
                    CCDExVariables.vgboolStartWelcomeVisaIvr = False
                    CCDExVariables.vgboolStoppedWelcomeVisaIvr = True
                End If
            End If


            ' If wave plays completely, it will hold the line and will wait for disposition to drop the call.
            vcntTotalVoiceMailDelivered = vcntTotalVoiceMailDelivered + 1
            rtnOK = vsuao.HoldLine(e.lineNo)

            ' HoldLine reports failure by returning False; ErrorMessages is called and the handler
            ' still goes on to the recording step.
            If rtnOK = False Then ErrorMessages()

            ' Start recording when answering machine is turn on , whne an inbound call arrives
            If gmboolvarAnswerMachineOn = True And vBoolOnAutoAnsweringCall = True Then
                vBoolOnRecordingCall(e.lineNo) = True
                vlstrClientNameWaveDone = ""
                vlstrClienctPhoneWaveDone = ""
                vlstrClientNameWaveDone = txtClientName.Text.Trim()
                vlstrClienctPhoneWaveDone = txtPhoneClient.Text.Trim()
                If vlstrClientNameWaveDone = "" Then
                    vlstrClientNameWaveDone = "UNKNOWN"
                End If
                If vlstrClienctPhoneWaveDone = "" Then
                    vlstrClienctPhoneWaveDone = "UNKNOWN"
                End If
                ' For answering inbound call from one of many lines
                vstrMsgFileName = vStrEdPathFileRecordwaveOnAnswerMessages & "\" & vlstrClientNameWaveDone & "~" & vlstrClienctPhoneWaveDone
                varCallTypeRecordingCallNow(e.lineNo) = "InBound"

                ' The campaign group and status current at this moment are copied into the line's
                ' slots, so the recording on this line is tagged with them.
                varPDGroupClientCallingNow(e.lineNo) = CCDExVariables.varGroupClientCallingNow
                varPDStatusClientCallingNow(e.lineNo) = CCDExVariables.varStatusClientCallingNow

                fmTAPIExRecord(vstrMsgFileName, e.lineNo)

            End If
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Play wave done.")

        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [playwavedone]")
        End Try

    End Sub

    ''' <summary>
    ''' Handles SIP provisional responses: 180 (Ringing) starts the local tone through StartDialTone
    ''' and 183 (Session Progress) stops it; any other code is only logged. Every provisional
    ''' response adds one to the outbound ring count, so a 100 followed by a 180 leaves it 2 higher.
    ''' </summary>
    Private Sub vsuao_OnProvisionalResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent) Handles vsuao.OnProvisionalResponse
        Try
            If e.statusCode = 180 Then
                StartDialTone()
            ElseIf e.statusCode = 183 Then
                StopDialTone()
            End If
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)
            vintRingCountOutBoundCallStart = vintRingCountOutBoundCallStart + 1
            ' Step 1 is set on each provisional response; OnSuccessToConnect sets step 5.
            vintCallProgressStep = 1

        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [ProvRspnsd]")
        End Try

    End Sub

    ''' <summary>
    ''' Stops the tone and logs the reason phrase; no call state changes here.
    ''' </summary>
    Private Sub vsuao_OnGeneralFailureResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent) Handles vsuao.OnGeneralFailureResponse
        StopDialTone()
        AddToStatusLog("Line-" & Str(e.lineNo + 1) & " Response: " & e.reasonPhrase)
    End Sub

    ''' <summary>
    ''' Like the general failure handler, this stops the tone and logs the reason phrase without
    ''' changing call state.
    ''' </summary>
    Private Sub vsuao_OnRedirectionResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent) Handles vsuao.OnRedirectionResponse
        StopDialTone()
        AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)

    End Sub

    ''' <summary>
    ''' Treats a request failure as a busy signal: the line's result becomes BUSY DETECTED, any
    ''' recording on it stops, the connecting and talking flags clear, the disposition panel hides
    ''' and State becomes STATE_HANGINGUP before the handler decides how to go on.
    ''' </summary>
    Private Sub vsuao_OnRequestFailureResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent) Handles vsuao.OnRequestFailureResponse
        Try
            UpdateStatusCallStationMon2("Failure Response")
            StopDialTone()
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)
            m_vboolExcecutePropietaryAsteriskCommand = False
            varStrStatusUserAccionFromDialerAuto = "Busy Detected"
            varStrStatusCampaingFromDialerAuto = "Busy Detected"
            ' Shows the reason phrase and then the code, e.g. "Busy Here 486".
            lblDisplayInfo.Text = e.reasonPhrase & " " & e.statusCode

            ' Both branches store the same end time and result, so the line reads BUSY DETECTED
            ' whichever way the outbound flag is set.
            If gmboolvarDialerOnOutBoundCall = True Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "BUSY DETECTED"
            Else
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "BUSY DETECTED"
            End If

            ' Recording stops only if this line was recording, using the file name saved for that
            ' line when its recording began.
            If vBoolOnRecordingCall(e.lineNo) = True Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If

            vboolDialerDialingOutboundCallConecting = False
            vboolDialerDialingOutboundCallConecting = False
            vBoolchkStatusDialer = False

            varCallConnectedTalking = False

            'When dialing or connecting numbers and Busy Signal detected
            vboolErrResponse3Activated = True

            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If

            ' State is already STATE_HANGINGUP when either hangup path below runs.
            State = STATE_HANGINGUP

            ' For calls not dialed directly, a manual dial ends outright. Otherwise, unless the
            ' stop button was pressed, vIntchkRunCaller is set and Timer2 is enabled after a 20 ms
            ' pause on this thread. A pressed stop button is cleared here instead, so it holds
            ' back only one restart.
            If CCDExVariables.CallingPhoneDialedDirect = False Then

                If vboolPDDialerDialingManual = True Then
                    fmTAPIExHangup()
                    DropCallDirect(5)
                    Exit Sub
                End If

                If vboolStopDialerButtonPressed = False Then
                    vIntchkRunCaller = 1
                    System.Threading.Thread.Sleep(20)
                    Timer2.Enabled = True
                Else
                    vboolStopDialerButtonPressed = False
                End If
            Else
                ' A directly dialed call goes through the normal hangup click, tagged 16 so the
                ' click handler can tell which path called it.
                vintTempVarWhoHangupClick = 16
                cmdHangupCallClick()
            End If

        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [RqstFalurRspnsd]")
        End Try

    End Sub

    ''' <summary>
    ''' Does the same cleanup as a request failure but records SERVER FAILURE. For calls not dialed
    ''' directly it hangs up, stamps the client record and restarts the dialer at once through
    ''' cmdStartDialer rather than through Timer2.
    ''' </summary>
    Private Sub vsuao_OnServerFailureResponse(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent) Handles vsuao.OnServerFailureResponse
        Try

            StopDialTone()
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase & " " & e.statusCode)
            varStrStatusUserAccionFromDialerAuto = "Server Failure"
            varStrStatusCampaingFromDialerAuto = "Server Failure"


            If gmboolvarDialerOnOutBoundCall = True Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "SERVER FAILURE"
            Else
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "SERVER FAILURE"
            End If

            If vBoolOnRecordingCall(e.lineNo) = True Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If

            vboolDialerDialingOutboundCallConecting = False

            lblDisplayInfo.Text = e.reasonPhrase & " " & e.statusCode

            vBoolchkStatusDialer = False

            varCallConnectedTalking = False

            State = STATE_HANGINGUP

            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If

            If CCDExVariables.CallingPhoneDialedDirect = False Then
                fmTAPIExHangup()
                DropCallDirect(1)

                ' The client record for xvcallingNumber gets lstdtcll set to today's date as an
                ' eight-digit yyyyMMdd string, and the dialer status text is cleared before the
                ' restart.
                SetClientDataField(xvcallingNumber.Trim, "ph", "lstdtcll", Now().ToString("yyyyMMdd"))
                varStrStatusUserAccionFromDialerAuto = ""
                ' This pauses the current thread for 50 milliseconds before the dialer
                ' restarts.
                Threading.Thread.Sleep(50)

                ' A pressed stop button is cleared instead of restarting, so it affects this one
                ' failure only; cmdHangupCallClick runs on both paths.
                If vboolStopDialerButtonPressed = False Then
                    cmdStartDialer()
                Else
                    vboolStopDialerButtonPressed = False
                End If

                cmdHangupCallClick()
            Else

                ' This tag is set before cmdHangupCallClick runs, so the click handler sees 17.
                vintTempVarWhoHangupClick = 17
                cmdHangupCallClick()
            End If

        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [SvrFalurRspnsd]")
        End Try

    End Sub

    ''' <summary>
    ''' Runs once a call is connected. It enables call controls, reads the current volumes, updates
    ''' the dialing statistics and then splits by direction: outbound calls start recording to the
    ''' line's outbound file, and inbound calls either start the answer-machine greeting or start
    ''' recording, and may open a customer order window. StartTone sits before the Try and StopTone
    ''' after the Catch, so the tone is stopped even when an exception is logged.
    ''' </summary>
    Private Sub vsuao_OnSuccessToConnect(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent) Handles vsuao.OnSuccessToConnect
        Dim vlintGetSpkVolume As Integer

        Dim lngRecNum As Integer = 0

        StartTone()
        Try
            UpdateStatusCallStationMon2("Call connected")
            lngRecNum = 5

            cmdHangupCall.Enabled = True
            cmdHold.Enabled = True
            vboolShowCallDurationEnabled = True

            m_vboolShowCallDurationEnabledArray(e.lineNo) = True

            lblDisplayInfo.Text = "Connected " & e.toRTPIP
            vintCallProgressStep = 5
            m_vboolExcecutePropietaryAsteriskCommand = False
            lngRecNum = 11

            varCallConnectedTalking = True
            StopDialTone()
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Success to connect.")
            CCDExVariables.vboolPDIncomingcallAcceptedWebBrowserLoadDialogBox = True

            ' Volumes are divided by 25 for the sliders, e.g. a reading of 100 sets 4 and 60 sets
            ' 2 (2.4 rounded by CInt).
            vlintGetSpkVolume = vsuao.GetSpkVolume()
            SliderSpkVol.Value = CInt(vlintGetSpkVolume / 25)
            vlintGetSpkVolume = vsuao.GetMicVolume()
            SliderMicVol.Value = CInt(vlintGetSpkVolume / 25)

            CheckMicBoost.Checked = vsuao.IsMicBoostEnable()
            lngRecNum = 17

            CCDExVariables.gmboolvarDialerAnsweringCall = False

            ' Set to InBound for every connection; the outbound branch overwrites it only when it
            ' starts a recording.
            varCallTypeRecordingCallNow(e.lineNo) = "InBound"
            varPDGroupClientCallingNow(e.lineNo) = CCDExVariables.varGroupClientCallingNow.Trim
            varPDStatusClientCallingNow(e.lineNo) = CCDExVariables.varStatusClientCallingNow.Trim
            lngRecNum = 18

            CCDExVariables.vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False

            m_vdteOutboundCallAgentStartTime(e.lineNo) = Now()

            lngRecNum = 19

            lngRecNum = 20
            vCONNratioTotalDialedTransferedPred = vCONNratioTotalDialedTransferedPred + 1
            lngRecNum = 21
            ' Setup time is the elapsed seconds between this line's dial-attempt start and end.
            ' The running sum and vAnswersTotalDialedPred grow together, one connection at a time,
            ' e.g. setups of 12 s and 8 s add 20 to the sum and 2 to the answers.
            vAuxPromedioTiempoperCallConnected =
                    getElapsedTimeInSeconds(vArrayStartDialAttempt(e.lineNo), vArrayEndDialAttempt(e.lineNo))
            lngRecNum = 22

            vAuxTsetupPromedioTiempoperCallConnectedSum =
                    vAuxTsetupPromedioTiempoperCallConnectedSum + vAuxPromedioTiempoperCallConnected
            vAnswersTotalDialedPred = vAnswersTotalDialedPred + 1
            ' The connected call leaves the in-progress count.
            vNinprogressTotalNumberBeingDialedPred = vNinprogressTotalNumberBeingDialedPred - 1

            lngRecNum = 25
            ' The open-lines count rises before the branch and is passed, with this line, to
            ' fnSetOnPictLastLine at the end.
            m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow + 1
            '-----------------------------
            If gmboolvarDialerOnOutBoundCall = True Then ' It is outbound Calls

                State = STATE_CONNECTING

                m_vintAgentWrapupTimeCallTypeInbound(e.lineNo) = 0
                m_vStrIncomingCallAgentCallId(CInt(LineNo)) = ""

                lngRecNum = 18
                gdtConnected = Now()

                lngRecNum = 19
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now()
                m_vStrIncomingCallAgentResult(e.lineNo) = "CONNECTED"

                BnTransferDial.Enabled = True
                cmdHold.Enabled = True
                BnThreeWay.Enabled = True

                lngRecNum = 20
                ' Recording starts only if the line is not already recording, so a repeated
                ' connect event does not start a second recording on that line.
                If vBoolOnRecordingCall(e.lineNo) = False Then
                    varCallTypeRecordingCallNow(e.lineNo) = "OutBound"
                    fmTAPIExRecord(vStrEdFileNameRecordwaveOnOutBoundCall(e.lineNo), e.lineNo)
                End If

                ' The number in cmbNumberToDial is passed to WriteLogFilesCallerId for
                ' ocaller.dat.
                WriteLogFilesCallerId("ocaller.dat", cmbNumberToDial.Text.Trim)

                lngRecNum = 21

            Else ' else is inbound calls

                ' Start Call Recording and start updating Recording queueue whnen incoming agent accepted the incoming call.
                m_vcntMonDialerTotalCallConnectedInbound = m_vcntMonDialerTotalCallConnectedInbound + 1

                CCDExVariables.vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False

                vArrayboolCustomerDisconnectedCall(e.lineNo) = False

                ' Set Wrup time of call of any type to be able to change it.
                m_vintAgentWrapupTimeCallTypeInbound(e.lineNo) = 1

                ' With the answer machine and auto-answer both on, the greeting file starts
                ' instead of a recording; recording for this call begins in OnPlayWaveDone once
                ' the wave finishes.
                If CCDExVariables.gmboolvarAnswerMachineOn = True And CCDExVariables.vBoolOnAutoAnsweringCall = True Then

                    lngRecNum = 23
                    fnSetStartPlayFile(e.lineNo)

                Else ' else is call with answering machine is off 

                    lngRecNum = 24

                    vcntMonDialerTotalCallConnected = vcntMonDialerTotalCallConnected + 1
                    CCDExVariables.gmboolvarDialerAnsweringCall = False

                    varCallTypeRecordingCallNow(e.lineNo) = "InBound"

                    ' mvboolRejectingCallDonotRecord is single-use: when set, this call is not
                    ' recorded and the flag clears, so the next call records normally.
                    If mvboolRejectingCallDonotRecord = False Then
                        fmTAPIExRecord(vStrEdFileNameRecordwaveOnInBoundCall(e.lineNo), e.lineNo)
                    Else
                        mvboolRejectingCallDonotRecord = False
                    End If

                    lngRecNum = 26

                    If CCDExVariables.vgBoolPredictiveDialerCampaignStarted = True Then
                        vcntPredictiveDialerTotalCallConnected = vcntPredictiveDialerTotalCallConnected + 1
                    End If

                    lngRecNum = 29

                End If

                'If user wants to show fullscreen catalogue or TDE creates a table-driven screen after customer connect dialog display
                If IO.File.Exists(IO.Directory.GetCurrentDirectory & "\" & "CCDExtde.ini") = True Then
                    vlngCustomerNoTDE = FindIncomingCallerCustNo(Me.txtPhoneClient.Text.Trim)
                    If CheckIfCustomerExistTDE(vlngCustomerNoTDE, ModuloConexion.sqlConnCCDExTDE2) Then
                        Dim frmTDEfrmOpened As New dlgTDEOrderStatus()
                        frmTDEfrmOpened.Tag = vlngCustomerNoTDE.ToString.Trim
                        ' Show is modeless, so the handler continues without waiting for the
                        ' window to close.
                        frmTDEfrmOpened.Show()
                    End If
                End If

            End If
            fnSetOnPictLastLine(m_gvlngTotalLinesOpenNow, e.lineNo)

        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [OnSuccToCnnt]")
        End Try
        StopTone()

    End Sub

    ' Asterisk Registration
    Private Sub vsuao_OnTryingToRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToRegister
        AddToStatusLog("Trying to register.")
    End Sub

    ''' <summary>
    ''' A failed registration takes the station off line: the registration flags clear, dialing and
    ''' call controls are disabled, the offline picture shows and the button offers "Go On".
    ''' </summary>
    Private Sub vsuao_OnFailToRegisterEx(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent) Handles vsuao.OnFailToRegisterEx
        m_vboolVoipStationRegisteredSuscessfull = False
        m_gvboolHostAgentRegisteredOnline = False

        UpdateStatusCallStationMon2("Fail to Register")

        AddToStatusLog("Failed: " & e.reasonPhrase)
        lblDisplayInfo.Text = "Fail to register"


        pictOffLine.Visible = True
        DialDirect.Enabled = False

        cmdHangupCall.Enabled = False
        cmdHold.Enabled = False

        BnTransferDial.Enabled = False
        BnThreeWay.Enabled = False

        cmbNumberToDial.Enabled = False

        vboolExtensionHostOnLine = False
        vgboolDialerRegisterOnline = False

        ' Set this to false and to true for running the timer to register again.
        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = True

        cmdOnOffLine.Text = "Go On"

    End Sub


    ''' <summary>
    ''' A successful registration reverses the failure handler: flags set, controls enabled, offline
    ''' picture hidden, and both auto-register flags cleared so no retry stays pending.
    ''' </summary>
    Private Sub vsuao_OnSuccessToRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToRegister
        m_vboolVoipStationRegisteredSuscessfull = True
        m_gvboolHostAgentRegisteredOnline = True

        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = False

        AddToStatusLog("Registered successfully.")
        lblDisplayInfo.Text = "On line"
        pictOffLine.Visible = False

        ' When not initializing for a break time the success message is logged a second time; when
        ' it is, the flag is cleared instead, so it covers a single registration.
        If m_vboolInitilizingForBreakTime = False Then
            AddToStatusLog("Registered successfully.")
        Else
            m_vboolInitilizingForBreakTime = False
        End If

        ' A Hold caption left at UnHold returns to Hold.
        If cmdHold.Text = "UnHold" Then cmdHold.Text = "Hold"

        DialDirect.Enabled = True
        cmbNumberToDial.Enabled = True

        cmdHangupCall.Enabled = True
        cmdHold.Enabled = True

        BnTransferDial.Enabled = True
        BnThreeWay.Enabled = True

        vgboolDialerRegisterOnline = True
        vboolExtensionHostOnLine = True
        UpdateStatusCallStationMon2("Registered")

        ' Queue login runs only when m_gvboolAsteriskQueueEnabled is set.
        If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then
            fLogginQueueOn()
        End If

        cmdOnOffLine.Text = "Go Off"

    End Sub

    Private Sub vsuao_OnTryingToReRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToReRegister
        AddToStatusLog("Trying to Re-Register.")
    End Sub

    ''' <summary>
    ''' A failed re-registration marks the host off line, reports off line to the station monitors
    ''' and arms the same retry flags as a failed registration, but leaves the controls as they are
    ''' and m_vboolVoipStationRegisteredSuscessfull unchanged.
    ''' </summary>
    Private Sub vsuao_OnFailToReRegisterEx(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent) Handles vsuao.OnFailToReRegisterEx
        AddToStatusLog("Fail to Re-Register: " & e.reasonPhrase)
        m_gvboolHostAgentRegisteredOnline = False
        UpdateStatusCallStationMon2("Fail to Re-register")
        UpdateStatusCallStationMon2("Off line")
        SetOffOnLineCallStationMon(False, "Off line", "", "")
        SetOffOnLineCallStationMonStatistic(True, "Off line", "", "")

        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = True
    End Sub

    ''' <summary>
    ''' Clearing both auto-register flags stops a retry armed by an earlier failure.
    ''' </summary>
    Private Sub vsuao_OnSuccessToReRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToReRegister
        AddToStatusLog("Success to Re-Register.")
        m_vboolVoipStationRegisteredSuscessfull = True
        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = False
    End Sub

    Private Sub vsuao_OnTryingToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToUnRegister
        AddToStatusLog("Trying to Unregister.")
    End Sub

    ''' <summary>
    ''' Unregistering disables the same controls as a failed registration but leaves the
    ''' auto-register flags alone, so no retry is armed here.
    ''' </summary>
    Private Sub vsuao_OnSuccessToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToUnRegister
        m_gvboolHostAgentRegisteredOnline = False

        AddToStatusLog("Unregistered successfully.")
        lblDisplayInfo.Text = "Off line"
        pictOffLine.Visible = True

        UpdateStatusCallStationMon2("UnRegistered")
        m_vboolVoipStationRegisteredSuscessfull = False

        ' The break-time flag is used once: it suppresses the second message and is then cleared.
        If m_vboolUnInitilizingForBreakTime = False Then
            AddToStatusLog("Unregistered successfully.")

        Else
            m_vboolUnInitilizingForBreakTime = False
        End If

        If cmdHold.Text = "UnHold" Then cmdHold.Text = "Hold"

        DialDirect.Enabled = False

        cmbNumberToDial.Enabled = False

        cmdHangupCall.Enabled = False
        cmdHold.Enabled = False

        BnTransferDial.Enabled = False
        BnThreeWay.Enabled = False


        vgboolDialerRegisterOnline = False
        vboolExtensionHostOnLine = False

        cmdOnOffLine.Text = "Go On"

    End Sub

    Private Sub vsuao_OnFailToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnFailToUnRegister
        AddToStatusLog("Fail to unregister.")
    End Sub


    ''' <summary>
    ''' Outside the card IVR a digit is only logged. Inside it, each digit resets the timeout count
    ''' and cuts off a prompt that is playing. The digit then goes to whichever of the card number,
    ''' expiry and CVV stages is started: digits are appended until '#', which checks the buffer.
    ''' </summary>
    Private Sub vsuao_OnDTMFDigit(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent) Handles vsuao.OnDTMFDigit


        Try
            If CCDExVariables.vgboolStartVisaIvr = False Then AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Key-pressed: " & e.digit)

            If CCDExVariables.vgboolStartVisaIvr = True Then
                CCDExVariables.vintCounterTimeOutVisaIvr = 0
                If CCDExVariables.vgboolPlayingWaveVisaIvr = True Then
                    CCDExVariables.vgboolPlayingWaveVisaIvr = False
                    fnStopPlayWaveFile(CInt(e.lineNo))
                End If
                'Detect if wants to input a valid credit card number
                If e.digit.Trim() = "*" Then
                    fnPlayFileCreditCard(CInt(e.lineNo), 9)
                    Exit Sub
                Else
                    If CCDExVariables.vgboolStartCreditCardNumberVisaIvr = True Then
                        If e.digit.Trim() = "#" Then
                            vboolCheckIfIsvalidCreditCardNumber = IsValid(CCDExVariables.vgstrCreditCardNumberVisaIvr.Trim())
                            ' The card number passes only when it is exactly 16 characters and
                            ' IsValid returns True, e.g. 15 digits followed by '#' fails on length
                            ' alone.
                            If CCDExVariables.vgstrCreditCardNumberVisaIvr.Trim().Length <> 16 Or vboolCheckIfIsvalidCreditCardNumber = False Then
                                ' Message boxes appear only when isvalid.dat exists in the current
                                ' working directory; MsgBox is modal, so the handler waits until
                                ' the agent closes it.
                                If Dir(System.IO.Directory.GetCurrentDirectory & "\" & "isvalid.dat") <> "" Then
                                    If vboolCheckIfIsvalidCreditCardNumber = False Then
                                        MsgBox("The number dialed is invalid . " & CCDExVariables.vgstrCreditCardNumberVisaIvr.Trim)
                                    End If
                                    If Len(Trim(CCDExVariables.vgstrCreditCardNumberVisaIvr)) <> 16 Then
                                        MsgBox("the number lenght is invalid " & CCDExVariables.vgstrCreditCardNumberVisaIvr.Trim)
                                    End If
                                End If
                                ' Once the invalid-data count has reached its limit, prompt 9
                                ' plays instead of a retry prompt. This handler compares that
                                ' count but never raises it.
                                If CCDExVariables.vintCounterTimeOutInvalidDataVisaIvr >= CCDExVariables.vintTimeOutInvalidDataVisaIvr Then
                                    fnPlayFileCreditCard(CInt(e.lineNo), 9)
                                Else
                                    CCDExVariables.vgboolCreditCardNumberVisaIvrInvalid = True
                                    CCDExVariables.vgstrCreditCardNumberVisaIvr = ""
                                    fnPlayFileCreditCard(CInt(e.lineNo), 5)
                                End If
                                Exit Sub
                            Else
                                ' A '#' that passes does not exit, so if the next stage's start
                                ' flag is already set, the same '#' is checked by that stage too.
                                CCDExVariables.vgboolCreditCardNumberVisaIvrValidated = True
                            End If
                        Else
                            CCDExVariables.vgstrCreditCardNumberVisaIvr = CCDExVariables.vgstrCreditCardNumberVisaIvr.Trim() & e.digit.Trim()
                            Exit Sub
                        End If
                    End If
                    If CCDExVariables.vgboolStartExpirationDateVisaIvr = True Then
                        If e.digit.Trim() = "#" Then
                            ' The expiry must be exactly four characters, e.g. three digits then
                            ' '#' clears the buffer and plays prompt 6.
                            If CCDExVariables.vgstrExpirationDateVisaIvr.Trim().Length <> 4 Then
                                If CCDExVariables.vintCounterTimeOutInvalidDataVisaIvr >= CCDExVariables.vintTimeOutInvalidDataVisaIvr Then
                                    fnPlayFileCreditCard(CInt(e.lineNo), 9)
                                Else
                                    CCDExVariables.vgboolExpirationDateVisaIvrInvalid = True
                                    CCDExVariables.vgstrExpirationDateVisaIvr = ""
                                    fnPlayFileCreditCard(CInt(e.lineNo), 6)
                                End If
                                Exit Sub
                            Else
                                CCDExVariables.vgboolExpirationDateVisaIvrValidated = True
                            End If
                        Else

                            CCDExVariables.vgstrExpirationDateVisaIvr = CCDExVariables.vgstrExpirationDateVisaIvr.Trim() & e.digit.Trim()
                            Exit Sub
                        End If
                    End If
                    If CCDExVariables.vgboolStartCvvVisaIvr = True Then
                        If e.digit.Trim() = "#" Then
                            ' The CVV accepts three or four characters, e.g. "12" then '#' clears
                            ' the buffer and plays prompt 7.
                            If CCDExVariables.vgstrCvvVisaIvr.Trim().Length < 3 Or CCDExVariables.vgstrCvvVisaIvr.Trim().Length > 4 Then
                                If CCDExVariables.vintCounterTimeOutInvalidDataVisaIvr >= CCDExVariables.vintTimeOutInvalidDataVisaIvr Then
                                    fnPlayFileCreditCard(CInt(e.lineNo), 9)
                                Else
                                    CCDExVariables.vgstrCvvVisaIvr = ""
                                    CCDExVariables.vgboolCvvVisaIvrInvalid = True
                                    fnPlayFileCreditCard(CInt(e.lineNo), 7)
                                End If
                                Exit Sub
                            Else
                                CCDExVariables.vgboolCvvVisaIvrValidated = True
                            End If
                        Else
                            ' Each digit is trimmed before it is appended, as in the other two
                            ' stages.
                            CCDExVariables.vgstrCvvVisaIvr = CCDExVariables.vgstrCvvVisaIvr.Trim() & e.digit.Trim()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Call Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [ondtmfdgt]")
        End Try


    End Sub

#End Region

End Class
