' Handles events raised by the vsuao SIP user agent control on the call-center form: an incoming
' call that stops ringing unanswered, the end of a played wave, provisional, failure and
' redirection responses, a connected call, registration changes and DTMF keys. The handlers do not
' call one another; they share form-level state instead. Per-line arrays indexed by e.lineNo hold
' end times, results, recording flags and call types, while flags such as vgboolStartVisaIvr,
' gmboolvarDialerOnOutBoundCall and CallingPhoneDialedDirect pick the branch each handler takes.
' The request- and server-failure handlers stop the dial tone and any recording, store an end time
' and result for the line, then either run the hang-up routine or move the dialer to its next
' number. Registration events keep the online flags, the call buttons and the on/off-line caption
' in step, and DTMF keys build card number, expiration and CVV strings until # is pressed.
Imports System.Threading.Thread
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.IO.Directory
Imports System.Net.Mail
Imports System.Convert
Imports System.IO.Path
Imports System.Math
Imports AxVAXSIPUSERAGENTOCXLib
Imports System.Runtime.InteropServices


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when an incoming call stops ringing without being answered: the call is written to the
    ''' recorded-call queue as disconnected, removed from the incoming-call lists, and saved as a
    ''' missed call with its start time and the current agent, station and campaign.
    ''' </summary>
    Private Sub vsuao_OnIncomingCallRingingStop(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent) Handles vsuao.OnIncomingCallRingingStop

        'Stop Ringing the PC

        Try
            'IF THE CALLER HANGS UP THE CALL IS SAVED AS A MISSED CALL

            StopTone()

            ' Fallback sent to the queue update and the missed-call record when no number is
            ' known, e.g. an empty PhoneNumberOnCllerIdMissed and a callId absent from
            ' gArrayCallIdIncomingCallList leave 'NOPHONE'.
            Dim vphoneclient As String = "NOPHONE"
            Dim varClientNameClientCallingNow As String = "NONAME"

            If Not PhoneNumberOnCllerIdMissed.Trim = "" Then
                vphoneclient = PhoneNumberOnCllerIdMissed.Trim
            End If
            ' PhoneNumberOnCllerIdMissed is the newest caller's number: with two calls ringing the
            ' number this call rang with is taken from its own entry of the incoming-call lists.
            Dim vidxMissedCall As Integer = Array.IndexOf(gArrayCallIdIncomingCallList, e.callId)
            ' IndexOf returns -1 for a callId not in the list, which keeps the earlier value; the
            ' caller-id list is read at the same index, so the two lists must stay aligned entry
            ' for entry.
            If vidxMissedCall >= 0 Then vphoneclient = gArrayCallerIdIncomingCallList(vidxMissedCall).Trim

            ' Read once, before RemoveCallIdFromList, and reused for both the queue update and the
            ' missed-call record so both carry the same start time.
            Dim vdateIncomingCallAgentStartTimeInboundHangUpBy As Date = FindCallIdTimeStarted(e.callId)

            UpdateRecordedCallQueue(vphoneclient.Trim, e.callId, vdateIncomingCallAgentStartTimeInboundHangUpBy, "DISCONNECTED", "CALL DISCONNECTED", "", "", "", 0, "", 0)

            RemoveCallIdFromList(e.callId)
            ' The end-time slot is chosen by the line selected in cboLineSel, not by a line taken
            ' from this event, which is only looked up by callId.
            m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex) = Now

            SaveRecordedCallDurationRejectedMissedCall(vphoneclient.Trim, e.callId, vdateIncomingCallAgentStartTimeInboundHangUpBy, Now, CCDExVariables.varSalesmanId.Trim, CCDExVariables.varSalesmanName.Trim, lblStationInf.Text.Trim, CCDExVariables.gvarDialerCampaignSelected.Trim, "MISSED CALL")
            ' Only the call the popup shows (the newest entry) closes it: another call's stop would
            ' close it while the shown call rings, or, with no popup open, the next call's popup.
            If vidxMissedCall = gIdxCallerIdICall - 1 Then vboolExitIncomingcallPopupRingingStop = True

            ' The popup check above compares with gIdxCallerIdICall - 1: with gIdxCallerIdICall =
            ' 2 only index 1 closes it, and a missing callId (index -1) matches only when
            ' gIdxCallerIdICall is 0. The ring counters are then reset for the next call.
            RingCount = 0
            RingCount2 = 0
            UpdateStatusCallStationMon2("Disconnected Call")

        Catch ex As Exception
            ' Err.Description holds the text of the exception just caught; the bracketed tag names
            ' the handler in the shared log file.
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[OnIncRingStop]")
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a wave finishes on a line: clears the IVR playing flag and timeout counter, counts
    ''' a delivered message, puts the line on hold, and, when the answering machine is on for an
    ''' auto-answered call, starts recording the caller into a file named from the client name and
    ''' phone.
    ''' </summary>
    Private Sub vsuao_OnPlayWaveDone(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent) Handles vsuao.OnPlayWaveDone

        Try

            'when the wav ends playing

            If vgboolStartVisaIvr Then
                vgboolPlayingWaveVisaIvr = False
                vintCounterTimeOutVisaIvr = 0
                ' Only a wave that ends while the welcome flag is set moves it to the stopped
                ' state; other prompts leave both welcome flags unchanged.
                If vgboolStartWelcomeVisaIvr Then
                    vgboolStartWelcomeVisaIvr = False
                    vgboolStoppedWelcomeVisaIvr = True
                End If
            End If

            ' Incremented on every wave end, IVR prompts included.
            vcntTotalVoiceMailDelivered += 1

            ' HoldLine returns False when the control rejects the request; ErrorMessages is then
            ' called and the handler still goes on to the recording step.
            Dim vhangupCall2 As Boolean = vsuao.HoldLine(e.lineNo)

            If vhangupCall2 = False Then
                ErrorMessages()
            End If

            If gmboolvarAnswerMachineOn And vBoolOnAutoAnsweringCall Then

                vBoolOnRecordingCall(e.lineNo) = True
                Dim varClientNameClientCallingNow As String = ""
                Dim varPhoneNumberClientCallingNow As String = ""

                varClientNameClientCallingNow = txtClientName.Text.Trim
                varPhoneNumberClientCallingNow = txtPhoneClient.Text.Trim

                ' Empty fields become UNKNOWN so neither half of the file name is blank, e.g. no
                ' name and phone 5551234 give the folder path followed by '\UNKNOWN~5551234'; no
                ' extension is added here.
                If varClientNameClientCallingNow = "" Then
                    varClientNameClientCallingNow = "UNKNOWN"
                End If

                If varPhoneNumberClientCallingNow = "" Then
                    varPhoneNumberClientCallingNow = "UNKNOWN"
                End If

                vstrMsgFileName = vStrEdPathFileRecordwaveOnAnswerMessages & "\" & varClientNameClientCallingNow & "~" & varPhoneNumberClientCallingNow

                ' Call type, group and status are stored for the line before fmTAPIExRecord is
                ' called, so they are in place when recording starts.
                varCallTypeRecordingCallNow(e.lineNo) = "InBound"
                varPDGroupClientCallingNow(e.lineNo) = CCDExVariables.varGroupClientCallingNow
                varPDStatusClientCallingNow(e.lineNo) = CCDExVariables.varStatusClientCallingNow


                fmTAPIExRecord(vstrMsgFileName, e.lineNo)
            End If

            ' Str() puts a leading space before a non-negative number, so line index 0 is logged
            ' as 'Line- 1'.
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Play wave done.")

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[playwavedone]")
        End Try

    End Sub

    ''' <summary>
    ''' 180 (Ringing) starts the local dial tone and 183 (Session Progress) stops it; any other
    ''' provisional code, such as 100, is only logged and counted.
    ''' </summary>
    Private Sub vsuao_OnProvisionalResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent) Handles vsuao.OnProvisionalResponse

        Try

            If e.statusCode = 180 Then
                'start making dial tone
                StartDialTone()

            ElseIf e.statusCode = 183 Then

                'stop making dial tone
                StopDialTone()

            End If

            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)

            ' Every provisional response counts, so a 100 followed by a 180 adds 2; progress step
            ' 1 marks the call as in progress until OnSuccessToConnect sets 5.
            vintRingCountOutBoundCallStart += 1
            vintCallProgressStep = 1


        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[ProvRspnsd]")
        End Try

    End Sub

    ''' <summary>
    ''' Only stops the dial tone and logs; unlike the request- and server-failure handlers it leaves
    ''' the line's end time, result, recording and dialer state unchanged.
    ''' </summary>
    Private Sub vsuao_OnGeneralFailureResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent) Handles vsuao.OnGeneralFailureResponse

        'TO DETECT NUMBER DISCONNECTED OR NO LONGER IN SERVICE Asterisk
        'handles when a call cant be dialed because is disconnected Asterisk

        StopDialTone()
        AddToStatusLog("Line-" & Str(e.lineNo + 1) & " Response: " & e.reasonPhrase)

    End Sub

    ''' <summary>
    ''' Same limited handling as the general failure case: dial tone stop and log only.
    ''' </summary>
    Private Sub vsuao_OnRedirectionResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent) Handles vsuao.OnRedirectionResponse
        'handles not answer when the phone rings not answer

        StopDialTone()
        AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)

    End Sub

    ''' <summary>
    ''' Stores BUSY DETECTED and the end time for the line, stops any recording, clears the dialing
    ''' and talking flags, hides the disposition panel and sets the hang-up state, then chooses a
    ''' follow-up: a manual dialer call is hung up and dropped, an automatic run schedules the next
    ''' number through Timer2 unless stop was pressed, and a directly dialed call goes through
    ''' cmdHangupCallClick with code 16.
    ''' </summary>
    Private Sub vsuao_OnRequestFailureResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent) Handles vsuao.OnRequestFailureResponse
        'handles busy

        Try

            UpdateStatusCallStationMon2("Failure Response")

            StopDialTone()
            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase)

            m_vboolExcecutePropietaryAsteriskCommand = False

            varStrStatusUserAccionFromDialerAuto = "Busy Detected"
            varStrStatusCampaingFromDialerAuto = "Busy Detected"

            ' Shows the reason phrase followed by the numeric code, e.g. 'Busy Here 486'.
            lblDisplayInfo.Text = e.reasonPhrase & " " & e.statusCode

            ' Both branches store the same end time and result, so the outcome is the same
            ' whichever way gmboolvarDialerOnOutBoundCall is set.
            If gmboolvarDialerOnOutBoundCall Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "BUSY DETECTED"

            Else

                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "BUSY DETECTED"

            End If


            ' Recording stops only if this line was being recorded, using the file name kept for
            ' the line when recording started.
            If vBoolOnRecordingCall(e.lineNo) Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If

            'If dialer is on and the call fail go to the next call

            vboolDialerDialingOutboundCallConecting = False

            vboolDialerDialingOutboundCallConecting = False
            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            vboolErrResponse3Activated = True

            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If

            ' Set before the follow-up branches, so the state is in place whichever of them runs,
            ' including the early Exit Sub.
            State = STATE_HANGINGUP

            ' When CallingPhoneDialedDirect is False the dialer flags decide the follow-up; when
            ' True the generic hang-up path runs with a reason code.
            If CallingPhoneDialedDirect = False Then
                'check method to call from the phone
                If vboolPDDialerDialingManual = True Then

                    'Hang up the original call on hold when making another call
                    fmTAPIExHangup()

                    ' DropCallDirect gets 5 here, while the server-failure path passes 1; the Exit
                    ' Sub skips the redial step so a manual call never schedules the next dialer
                    ' number.
                    DropCallDirect(5)

                    Exit Sub

                End If
                ' The stop flag works once: the first failure that sees it clears it, so the next
                ' failure schedules a redial again.
                If vboolStopDialerButtonPressed = True Then
                    'the agent pressed the button stop dialer while the system was 
                    'dialing or talking with the customer, the agent has stopped 
                    'calling from the dialer automatically
                    'dont call the next, because the agent hung up the call
                    vboolStopDialerButtonPressed = False

                Else

                    ' The next number is dialed from a Timer2 tick, after this event handler has
                    ' returned, rather than from inside the control's event.
                    vIntchkRunCaller = 1
                    Sleep(20)

                    'enable the timer to call automatically the next number from the dialer
                    Timer2.Enabled = True

                End If
            Else

                vintTempVarWhoHangupClick = 16 'Asterisk hangup: Busy, Server Fail, disconnected or not exist
                cmdHangupCallClick()

            End If


        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[RqstFalurRspnsd]")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Stores SERVER FAILURE and the end time for the line, stops recording and clears dialing and
    ''' talking flags; dialer calls are hung up and dropped, the client's 'lstdtcll' field is
    ''' stamped, the next dial starts unless stop was pressed and cmdHangupCallClick runs, while
    ''' directly dialed calls only hang up with code 17.
    ''' </summary>
    Private Sub vsuao_OnServerFailureResponse(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent) Handles vsuao.OnServerFailureResponse

        Try

            StopDialTone()

            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Response: " & e.reasonPhrase & " " & e.statusCode)

            varStrStatusUserAccionFromDialerAuto = "Server Failure"
            varStrStatusCampaingFromDialerAuto = "Server Failure"

            If gmboolvarDialerOnOutBoundCall Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "SERVER FAILURE"

            Else

                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "SERVER FAILURE"

            End If

            If vBoolOnRecordingCall(e.lineNo) Then
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            End If

            vboolDialerDialingOutboundCallConecting = False

            lblDisplayInfo.Text = e.reasonPhrase & " " & e.statusCode

            'If dialer is on and the call fail go to the next call

            vBoolchkStatusDialer = False
            varCallConnectedTalking = False

            State = STATE_HANGINGUP

            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If

            'pressed the button hang up call to reset inbound call process and set the station and agent as not talking with customer
            If CallingPhoneDialedDirect = False Then
                fmTAPIExHangup()
                DropCallDirect(1)

                ' Stores today's date as eight digits in yyyyMMdd order in the 'lstdtcll' field of
                ' the client found through 'ph' and xvcallingNumber.
                SetClientDataField(xvcallingNumber.Trim, "ph", "lstdtcll", Now.ToString("yyyyMMdd"))

                ' Only the user-action status is cleared; the campaign status keeps 'Server
                ' Failure'.
                varStrStatusUserAccionFromDialerAuto = ""

                ' Pauses the UI thread for 50 milliseconds between dropping the call and
                ' starting the next dial.
                Sleep(50)

                If vboolStopDialerButtonPressed = True Then
                    'the agent pressed the button stop dialer while the system was 
                    'dialing or talking with the customer, the agent has stopped 
                    'calling from the dialer automatically
                    vboolStopDialerButtonPressed = False
                Else

                    cmdStartDialer() 'this action starts the dialer calling automatically the next number from the dialer

                End If
                ' Runs whether or not the dialer was restarted just above.
                cmdHangupCallClick()

            Else
                vintTempVarWhoHangupClick = 17  'Asterisk hangup, because disconnected
                cmdHangupCallClick()
            End If

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[SvrFalurRspnsd]")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a call is answered on a line: enables the call controls, marks the call as
    ''' talking, loads speaker and mic levels into the sliders, updates predictive-dialer counters
    ''' and counts the open line. Outbound dialer calls then store CONNECTED, enable transfer and
    ''' three-way and start recording; inbound calls either start answering-machine playback or
    ''' record the call, and may look up the caller's customer number.
    ''' </summary>
    Private Sub vsuao_OnSuccessToConnect(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent) Handles vsuao.OnSuccessToConnect

        'Open line
        'Enable cmdHangupCall 
        Dim intAuxVarCodeGoTo As Integer = 0
        ' StartTone runs before the Try and StopTone after End Try, so the tone is stopped even
        ' when a step inside fails and the exception is logged.
        StartTone()

        Try

            UpdateStatusCallStationMon2("Call connected")


            intAuxVarCodeGoTo = 5

            cmdHangupCall.Enabled = True
            cmdHold.Enabled = True
            vboolShowCallDurationEnabled = True
            m_vboolShowCallDurationEnabledArray(e.lineNo) = True

            lblDisplayInfo.Text = "Connected " & e.toRTPIP
            vintCallProgressStep = 5

            m_vboolExcecutePropietaryAsteriskCommand = False

            'SET TRUE VARIABLE CALL CONNECTED TALKING


            intAuxVarCodeGoTo = 11
            varCallConnectedTalking = True

            StopDialTone()

            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Success to connect.")
            vboolPDIncomingcallAcceptedWebBrowserLoadDialogBox = True

            ' The control's volume is divided by 25 and rounded to fit the slider, e.g. 200 gives
            ' 8 and 63 (2.52) gives 3.
            Dim vspkVol As Integer = vsuao.GetSpkVolume()
            SliderSpkVol.Value = vspkVol / 25
            Dim vmicVol As Integer = vsuao.GetMicVolume()
            SliderMicVol.Value = vmicVol / 25
            CheckMicBoost.Checked = vsuao.IsMicBoostEnable()

            intAuxVarCodeGoTo = 17

            gmboolvarDialerAnsweringCall = False

            varCallTypeRecordingCallNow(e.lineNo) = "InBound"
            varPDGroupClientCallingNow(e.lineNo) = CCDExVariables.varGroupClientCallingNow.Trim
            varPDStatusClientCallingNow(e.lineNo) = CCDExVariables.varStatusClientCallingNow.Trim

            ' The connect time goes into the line's outbound start time for inbound and outbound
            ' calls alike.
            m_vdteOutboundCallAgentStartTime(e.lineNo) = Now

            intAuxVarCodeGoTo = 18


            vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False

            intAuxVarCodeGoTo = 19

            intAuxVarCodeGoTo = 20

            ' This counter and the answered count rise, and the in-progress count falls, by one on
            ' every connect, inbound calls included.
            vCONNratioTotalDialedTransferedPred += 1

            'get the average time to connect a call 
            'to auto adjust the dialer


            intAuxVarCodeGoTo = 21

            ' The setup time in seconds, from the line's dial-attempt start and end stamps, is
            ' added to a running sum; two connects taking 4 and 6 seconds leave a sum of 10.
            vAuxPromedioTiempoperCallConnected = getElapsedTimeInSeconds(vArrayStartDialAttempt(e.lineNo), vArrayEndDialAttempt(e.lineNo))


            intAuxVarCodeGoTo = 22
            vAuxTsetupPromedioTiempoperCallConnectedSum += vAuxPromedioTiempoperCallConnected


            'a connected call is counted as answered
            'answered for predictive dialer is call connected
            vAnswersTotalDialedPred += 1

            vNinprogressTotalNumberBeingDialedPred -= 1

            intAuxVarCodeGoTo = 25
            ' The open-line total is passed with the line number to fnSetOnPictLastLine at the end
            ' of the handler.
            m_gvlngTotalLinesOpenNow += 1

            ' A set outbound-dialer flag selects the outbound branch; otherwise the call is
            ' handled as inbound.
            If gmboolvarDialerOnOutBoundCall Then 'open line
                State = STATE_CONNECTING
                m_vintAgentWrapupTimeCallTypeInbound(e.lineNo) = 0
                m_vStrIncomingCallAgentCallId(e.lineNo) = ""
                intAuxVarCodeGoTo = 18

                gdtConnected = Now 'to be recorded on recordedcall

                intAuxVarCodeGoTo = 19

                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "CONNECTED"

                BnTransferDial.Enabled = True
                cmdHold.Enabled = True
                BnThreeWay.Enabled = True


                intAuxVarCodeGoTo = 20
                ' Recording starts only if the line is not already recording; the empty Then
                ' branch leaves a running recording as it is.
                If vBoolOnRecordingCall(e.lineNo) Then
                Else

                    ' Overrides the 'InBound' type set earlier in this handler, so outbound
                    ' recordings carry 'OutBound'.
                    varCallTypeRecordingCallNow(e.lineNo) = "OutBound"
                    fmTAPIExRecord(vStrEdFileNameRecordwaveOnOutBoundCall(e.lineNo), e.lineNo)
                End If

                'write call to ocaller.dat file
                WriteLogFilesCallerId("ocaller.dat", cmbNumberToDial.Text.Trim)
                intAuxVarCodeGoTo = 21
            Else 'Inbound calls

                ' Counts every inbound connect, whether the answering machine or the agent takes
                ' it.
                m_vcntMonDialerTotalCallConnectedInbound += 1

                vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = False

                vArrayboolCustomerDisconnectedCall(e.lineNo) = False

                'set all incoming calls type

                m_vintAgentWrapupTimeCallTypeInbound(e.lineNo) = 1

                ' With the answering machine on for an auto-answered call, fnSetStartPlayFile
                ' plays the prompt; OnPlayWaveDone then holds the line and records the caller's
                ' message.
                If CCDExVariables.gmboolvarAnswerMachineOn And vBoolOnAutoAnsweringCall Then

                    intAuxVarCodeGoTo = 23

                    fnSetStartPlayFile(e.lineNo)

                Else
                    intAuxVarCodeGoTo = 24

                    vcntMonDialerTotalCallConnected += 1

                    CCDExVariables.gmboolvarDialerAnsweringCall = False

                    varCallTypeRecordingCallNow(e.lineNo) = "InBound"

                    'when recording a call from double clicking on the recorded list 
                    'the flag mvboolRejectingCallDonotRecord is set to true
                    'to avoid recording a recorded call being reproduced from the
                    'related list.
                    If Not mvboolRejectingCallDonotRecord Then
                        fmTAPIExRecord(vStrEdFileNameRecordwaveOnInBoundCall(e.lineNo), e.lineNo)
                    Else
                        'reset 
                        mvboolRejectingCallDonotRecord = False
                    End If

                    intAuxVarCodeGoTo = 26

                    ' The predictive-dialer connect counter rises only while a predictive campaign
                    ' has started.
                    If vgBoolPredictiveDialerCampaignStarted Then

                        vcntPredictiveDialerTotalCallConnected += 1
                    End If

                    intAuxVarCodeGoTo = 29

                End If


                'ONLY TORBEBEX
                If System.IO.File.Exists(GetCurrentDirectory() & "\CCDExtde.ini") Then

                    ' Runs only when CCDExtde.ini exists in the process's current directory; the
                    ' customer number is found from the phone shown in txtPhoneClient and then
                    ' checked through sqlConnEvviTixTDE2.
                    vlngCustomerNoTORBEBEX = FindIncomingCallerCustNo(txtPhoneClient.Text.Trim)

                    CheckIfCustomerExistTDE(vlngCustomerNoTORBEBEX, sqlConnEvviTixTDE2)

                End If


            End If

            ' Runs for both branches with the updated open-line count.
            fnSetOnPictLastLine(m_gvlngTotalLinesOpenNow, e.lineNo)

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[OnSuccToCnnt]")

        End Try

        StopTone()

    End Sub

    Private Sub vsuao_OnTryingToRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToRegister

        AddToStatusLog("Trying to register.")

    End Sub

    ''' <summary>
    ''' Registration failed: both registered flags go False, the dial and call controls are
    ''' disabled, and the auto-register flags become active and not trying, the reverse of
    ''' OnSuccessToRegister, which sets both False.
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

        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = True

        cmdOnOffLine.Text = "Go On"

    End Sub

    ''' <summary>
    ''' Registration succeeded: sets both registered flags, clears the auto-register flags, enables
    ''' the dial and call controls, resets a leftover 'UnHold' caption, marks the dialer and
    ''' extension online and, when queue use is on, logs the Asterisk queue in.
    ''' </summary>
    Private Sub vsuao_OnSuccessToRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToRegister

        m_vboolVoipStationRegisteredSuscessfull = True
        m_gvboolHostAgentRegisteredOnline = True
        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = False

        AddToStatusLog("Registered successfully.")
        lblDisplayInfo.Text = "On line"
        pictOffLine.Visible = False

        ' When the break-time flag is set, the extra log line is skipped and the flag reset, so it
        ' affects only one registration.
        If Not m_vboolInitilizingForBreakTime Then
            'dont show the message for on and off line for breaktime at initialize and uninitialize
            AddToStatusLog("Registered successfully.")

        Else
            m_vboolInitilizingForBreakTime = False
        End If

        ' A caption left at 'UnHold' from an earlier call is put back to 'Hold' so the button
        ' starts in its hold state.
        If cmdHold.Text = "UnHold" Then 'reset cmdhold button to not put on hold Asterisk
            cmdHold.Text = "Hold"
        End If

        DialDirect.Enabled = True
        cmbNumberToDial.Enabled = True
        cmdHangupCall.Enabled = True
        cmdHold.Enabled = True
        BnTransferDial.Enabled = True
        BnThreeWay.Enabled = True

        'ENABLE MOUSE CLICK ACCEPT - DIALER
        vgboolDialerRegisterOnline = True

        'Can dial phones on line
        vboolExtensionHostOnLine = True
        UpdateStatusCallStationMon2("Registered")

        ' fLogginQueueOn runs on every successful registration while queue use is enabled.
        If m_gvboolAsteriskQueueEnabled = True Then
            'start queue accept calls asterisk call in 
            fLogginQueueOn()


        End If

        cmdOnOffLine.Text = "Go Off"


    End Sub

    Private Sub vsuao_OnTryingToReRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToReRegister
        AddToStatusLog("Trying to Re-Register.")

    End Sub

    ''' <summary>
    ''' Clears only m_gvboolHostAgentRegisteredOnline; m_vboolVoipStationRegisteredSuscessfull and
    ''' the buttons keep their state, unlike OnFailToRegisterEx. The station monitor ends at 'Off
    ''' line', live and statistic status are updated, and auto-register is set active as after a
    ''' failed registration.
    ''' </summary>
    Private Sub vsuao_OnFailToReRegisterEx(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent) Handles vsuao.OnFailToReRegisterEx

        AddToStatusLog("Fail to Re-Register: " & e.reasonPhrase)
        m_gvboolHostAgentRegisteredOnline = False

        UpdateStatusCallStationMon2("Fail to Re-register")



        UpdateStatusCallStationMon2("Off line")
        'Update station live status 
        SetOffOnLineCallStationMon(False, "Off line", "", "")

        'Update station stats status
        SetOffOnLineCallStationMonStatistic(True, "Off line", "", "")

        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = True

    End Sub

    ''' <summary>
    ''' Sets only the station flag and clears the auto-register flags;
    ''' m_gvboolHostAgentRegisteredOnline stays False after a failed re-register until
    ''' OnSuccessToRegister runs.
    ''' </summary>
    Private Sub vsuao_OnSuccessToReRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToReRegister

        'this is different from online (success to register)
        'the extension signals the time to ask for a new register before the registration expires

        AddToStatusLog("Success to Re-Register.")

        m_vboolVoipStationRegisteredSuscessfull = True

        m_gboolAutoRegisterIsTrying = False
        m_gboolAutoRegisterIsActive = False

    End Sub

    Private Sub vsuao_OnTryingToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnTryingToUnRegister

        AddToStatusLog("Trying to Unregister.")

    End Sub

    ''' <summary>
    ''' The reverse of registration: flags off, controls disabled and caption 'Go On', with the same
    ''' one-time break-time handling through m_vboolUnInitilizingForBreakTime.
    ''' </summary>
    Private Sub vsuao_OnSuccessToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToUnRegister

        m_gvboolHostAgentRegisteredOnline = False

        AddToStatusLog("Unregistered successfully.")
        lblDisplayInfo.Text = "Off line"
        pictOffLine.Visible = True
        'Update station live status
        UpdateStatusCallStationMon2("UnRegistered")



        m_vboolVoipStationRegisteredSuscessfull = False

        If Not m_vboolUnInitilizingForBreakTime Then
            'dont show the message for on and off line for breaktime at initialize and uninitialize
            AddToStatusLog("Unregistered successfully.")

        Else
            m_vboolUnInitilizingForBreakTime = False
        End If

        If cmdHold.Text = "UnHold" Then 'reset cmdhold button to not put on hold Asterisk
            cmdHold.Text = "Hold"
        End If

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

    ''' <summary>
    ''' Only logs; flags and controls keep their registered state.
    ''' </summary>
    Private Sub vsuao_OnFailToUnRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnFailToUnRegister

        AddToStatusLog("Fail to unregister.")

    End Sub

    ''' <summary>
    ''' Without the IVR a key is only logged. With it, each key resets the timeout counter and stops
    ''' any prompt, '*' leaves card entry, and other keys go to whichever capture is active: digits
    ''' are appended and '#' checks the collected value, which on failure is cleared and
    ''' re-prompted, or after enough invalid tries ends with prompt 9.
    ''' </summary>
    Private Sub vsuao_OnDTMFDigit(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent) Handles vsuao.OnDTMFDigit

        Try

            If Not vgboolStartVisaIvr Then AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Key-pressed: " & e.digit)

            If vgboolStartVisaIvr Then

                'reset timer when press the key in order to continue the process waiting to confirm take the call.
                vintCounterTimeOutVisaIvr = 0
                If vgboolPlayingWaveVisaIvr Then
                    'stop wavefile when user press the key
                    vgboolPlayingWaveVisaIvr = False
                    fnStopPlayWaveFile(e.lineNo)
                End If

                'press * to leave the card entry
                If e.digit.Trim = "*" Then
                    fnPlayFileCreditCard(e.lineNo, 9)
                    Exit Sub
                End If

                ' Keys other than '#' are appended and the handler exits, so a single key never
                ' reaches the expiration or CVV checks; only a '#' that passes validation falls
                ' through.
                If vgboolStartCreditCardNumberVisaIvr Then

                    If e.digit.Trim = "#" Then

                        vboolCheckIfIsvalidCreditCardNumber = IsValid(vgstrCreditCardNumberVisaIvr.Trim)

                        ' The card value must be exactly 16 keys long and pass IsValid; e.g. 15
                        ' keys then '#' fails on length.
                        If vgstrCreditCardNumberVisaIvr.Trim.Length <> 16 Or vboolCheckIfIsvalidCreditCardNumber = False Then

                            ' The message boxes appear only when isvalid.dat exists in the current
                            ' directory; Dir returns an empty string when it does not.
                            If Not Dir(GetCurrentDirectory() & "\isvalid.dat", vbNormal) = "" Then

                                If vboolCheckIfIsvalidCreditCardNumber = False Then
                                    MsgBox("The number dialed is invalid . " & vgstrCreditCardNumberVisaIvr.Trim)
                                End If
                                If Len(Trim(vgstrCreditCardNumberVisaIvr)) <> 16 Then
                                    MsgBox("the number lenght is invalid " & vgstrCreditCardNumberVisaIvr.Trim)
                                End If

                            End If

                            ' The invalid-data counter is only read here; once it reaches
                            ' vintTimeOutInvalidDataVisaIvr the exit prompt replaces the retry
                            ' prompt.
                            If vintCounterTimeOutInvalidDataVisaIvr >= vintTimeOutInvalidDataVisaIvr Then
                                fnPlayFileCreditCard(e.lineNo, 9)
                                Exit Sub
                            Else
                                vgboolCreditCardNumberVisaIvrInvalid = True
                                vgstrCreditCardNumberVisaIvr = ""
                                fnPlayFileCreditCard(e.lineNo, 5)
                                Exit Sub
                            End If

                        Else

                            ' The capture flag is not cleared here, so the same '#' is also
                            ' checked against the expiration and CVV captures if they are active.
                            vgboolCreditCardNumberVisaIvrValidated = True

                        End If

                    Else

                        vgstrCreditCardNumberVisaIvr = vgstrCreditCardNumberVisaIvr.Trim & e.digit.Trim
                        Exit Sub

                    End If

                End If

                If vgboolStartExpirationDateVisaIvr Then

                    If e.digit.Trim = "#" Then

                        ' Exactly 4 keys are required before '#'; 3 or 5 fail, and no further
                        ' check is made on the value here.
                        If vgstrExpirationDateVisaIvr.Trim.Length <> 4 Then

                            If vintCounterTimeOutInvalidDataVisaIvr >= vintTimeOutInvalidDataVisaIvr Then
                                fnPlayFileCreditCard(e.lineNo, 9)
                                Exit Sub
                            Else
                                vgboolExpirationDateVisaIvrInvalid = True
                                vgstrExpirationDateVisaIvr = ""
                                fnPlayFileCreditCard(e.lineNo, 6)
                                Exit Sub
                            End If

                        Else

                            vgboolExpirationDateVisaIvrValidated = True

                        End If

                    Else

                        vgstrExpirationDateVisaIvr = vgstrExpirationDateVisaIvr.Trim & e.digit.Trim
                        Exit Sub
                    End If


                End If

                If vgboolStartCvvVisaIvr Then
                    If e.digit.Trim = "#" Then
                        ' The CVV accepts 3 or 4 keys; 2 or 5 keys before '#' fail.
                        If vgstrCvvVisaIvr.Trim.Length < 3 Or vgstrCvvVisaIvr.Trim.Length > 4 Then

                            If vintCounterTimeOutInvalidDataVisaIvr >= vintTimeOutInvalidDataVisaIvr Then
                                fnPlayFileCreditCard(e.lineNo, 9)
                                Exit Sub
                            Else
                                vgstrCvvVisaIvr = ""
                                vgboolCvvVisaIvrInvalid = True
                                fnPlayFileCreditCard(e.lineNo, 7)
                                Exit Sub
                            End If

                        Else

                            vgboolCvvVisaIvrValidated = True

                        End If

                    Else
                        ' Unlike the other captures, this append does not exit, but no further
                        ' check follows it inside the IVR block.
                        vgstrCvvVisaIvr = vgstrCvvVisaIvr.Trim & e.digit.Trim


                    End If

                End If


            End If

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[ondtmfdgt]")
        End Try


    End Sub

    ''' <summary>
    ''' Stops playback on the line through the control and stores the outcome in the shared Result
    ''' field, calling ErrorMessages on False; OnDTMFDigit clears vgboolPlayingWaveVisaIvr before
    ''' calling, so that flag is off even if the stop fails.
    ''' </summary>
    Private Sub fnStopPlayWaveFile(ByVal LineNo As Long)
        'stop playing the wave file on the line
        Try
            Result = vsuao.PlayWaveStop(LineNo)

            If Result = False Then
                ErrorMessages()
                Exit Sub

            End If

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[stopplywav]")
        End Try
    End Sub
End Class
