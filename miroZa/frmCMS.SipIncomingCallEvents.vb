' Handles four events from the SIP user-agent control vsuao on frmCMS: call disconnected, failed
' to connect, incoming call and ringing start. Each one reports a status through
' UpdateStatusCallStationMon2 and then resets or sets the form-level flags, per-line arrays,
' button captions and labels that describe the current call. OnIncomingCall does most of the work.
' It takes the caller name and number from the event fields, adds a grid row, and records the call
' in the parallel gArray lists indexed through gIdxCallerIdICall. It then auto-answers, hands the
' call to predictive answering, or raises the flags that start the incoming-call timer. Ringing
' start feeds RingCount into varRingingIncomingCall, which OnIncomingCall stores per call. Caught
' errors are written to Logfile.txt in the current directory as codes 40001, 40002 or 40005.
Imports AxVAXSIPUSERAGENTOCXLib
Imports System.Math
Imports System.Data.OleDb
Imports System
Imports System.Runtime.InteropServices.Marshal
Imports System.Int16
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Strings
Imports System.Data.SqlClient
Imports System.Timers
Imports System.Net.Mail
Imports Microsoft.VisualBasic.VBMath
Imports System.Drawing.Imaging
Imports System.Security.Principal
Imports System.CodeDom
Imports System.Data.Sql
Imports System.CodeDom.Compiler
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    Private Sub vsuao_OnDisconnectCall(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent) Handles vsuao.OnDisconnectCall
        Try
            UpdateStatusCallStationMon2("Disconnected Call")
            StopDialTone()
            AddToStatusLog("Line-" & Str((e.lineNo + 1)) & ": Hung up.")
            ' All three status strings are set to "CUSTOMER HANGUP" unconditionally in this
            ' handler.
            varStatusPhoneLine = "CUSTOMER HANGUP"
            varStrStatusUserAccionFromDialerAuto = "CUSTOMER HANGUP"
            varStrStatusCampaingFromDialerAuto = "CUSTOMER HANGUP"
            vboolShowCallDurationEnabled = False
            ' The per-line arrays are indexed by e.lineNo, so each must have an element for every
            ' line number the control can report.
            m_vboolShowCallDurationEnabledArray(e.lineNo) = False
            ' Recording is stopped only if this line was recording, using the file name stored for
            ' the same line.
            If vBoolOnRecordingCall(e.lineNo) Then fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            ' Captions that toggled during the call are restored, so the next call starts from
            ' "Hold" and "Transfer To".
            If cmdHold.Text = "UnHold" Then
                cmdHold.Text = "Hold"
            End If
            If BnTransferDial.Text = "Dial To" Then BnTransferDial.Text = "Transfer To"
            ' Only during a predictive campaign is the end time stamped. ElapsedTimeMS then turns
            ' the line's stored start and end times into the duration text, which
            ' UpdateDurationCallStation receives together with both times.
            If vgBoolPredictiveDialerCampaignStarted Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                vStrtxtCallDuration = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(e.lineNo), m_vdteIncomingCallAgentEndTime(e.lineNo))
                UpdateDurationCallStation(vStrtxtCallDuration, m_vdteIncomingCallAgentStartTime(e.lineNo), m_vdteIncomingCallAgentEndTime(e.lineNo))
            End If
            ' The flag suppresses the label update once. It is cleared right after, so it affects
            ' only the first disconnect or fail event that follows it being set.
            If m_vboolExcecutePropietaryAsteriskCommand = False Then
                lblDisplayInfo.Text = "Disconnected Line-" & Str((e.lineNo + 1))
            End If
            m_vboolExcecutePropietaryAsteriskCommand = False
            ' The open-line count is decremented and clamped at zero (0 becomes -1, then 0) before
            ' the clamped count is passed to fnSetOffPictLastLine.
            m_gvlngTotalLinesOpenNow = (m_gvlngTotalLinesOpenNow - 1)
            If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0
            fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)
            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If
            ' This path leaves State at STATE_HANGINGUP, while the fail handler sets STATE_IDLE.
            State = STATE_HANGINGUP
            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            vBoolOnAutoAnsweringCall = False
            ' The value 14 marks a hang-up that came through this handler; the fail handler uses
            ' 15.
            vintTempVarWhoHangupClick = 14
            gmboolvarDialerAnsweringCall = False
            gmboolvarDialerDialingCall = False
            gmboolvarDialerOnOutBoundCall = False
            If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0
            ' The end of a call taken by Barge-In or Intercept (every supervisor button off) ends
            ' the session as End does.
            If Not (tstbtnStartSession.Enabled Or tstbtnEndSession.Enabled) Then cmdDisconnect()
            ' Runs last, after cmdDisconnect when that is called, so the per-call variables are
            ' cleared after the session ends.
            ClearVariableCallingNow()
        Catch ex As Exception
            ' An exception part-way through skips the remaining resets; only its message is
            ' logged, under code 40001.
            UpdateLog("Error 40001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when an outgoing or answered call cannot be connected on a line.
    ''' </summary>
    Private Sub vsuao_OnFailToConnect(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent) Handles vsuao.OnFailToConnect

        Try
            UpdateStatusCallStationMon2("Fail to Connect")
            StopDialTone()
            AddToStatusLog("Line-" & Str((e.lineNo + 1)) & ": Fail to connect.")
            varStrStatusUserAccionFromDialerAuto = "Fail to connect"
            varStrStatusCampaingFromDialerAuto = "Fail to connect"
            ' Both branches stamp the line's end time. The result is "FAILED TO CONNECT" when the
            ' outbound flag is set and "ABANDONED" otherwise. This test must come before the flag
            ' is cleared at the end of the handler.
            If gmboolvarDialerOnOutBoundCall = True Then
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "FAILED TO CONNECT"
            Else
                m_vdteIncomingCallAgentEndTime(e.lineNo) = Now
                m_vStrIncomingCallAgentResult(e.lineNo) = "ABANDONED"
            End If
            lblDisplayInfo.Text = "Fail to connect"
            If vBoolOnRecordingCall(e.lineNo) Then fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(e.lineNo), e.lineNo)
            ' Buttons return to the no-call layout: hang-up and hold are disabled and direct dial
            ' is enabled.
            cmdHangupCall.Enabled = False
            DialDirect.Enabled = True
            cmdHold.Enabled = False
            ' Clears the flags that track a second call ringing while a line is in use, along with
            ' their answer, reject and hold choices.
            vboolOnAnotherCallRingingDoubleLine = False
            vboolOnAnotherCallRingingDoubleLineAnswer = False
            vboolOnAnotherCallRingingDoubleLineReject = False
            vboolOnAnotherCallRingingDoubleLineHold = False
            vboolOnCallRingingDoubleLineMsgDisplayed = False
            varDialerIncomingCallCanceled = False
            vboolRemoteAnswerOnIncomingCall = False
            State = STATE_IDLE
            ' varStatusPhoneLine is set to "Idle" just below in any case, so the flag here decides
            ' only whether the label changes.
            If m_vboolExcecutePropietaryAsteriskCommand = False Then
                lblDisplayInfo.Text = "Idle"
                varStatusPhoneLine = "Idle"
            End If
            m_vboolExcecutePropietaryAsteriskCommand = False
            varStatusPhoneLine = "Idle"
            vBoolchkStatusDialer = False
            varCallConnectedTalking = False
            vBoolOnAutoAnsweringCall = False

            If tlpCallDispositions.Visible = True Then
                tlpCallDispositions.Visible = False
            End If
            ' The marker 15 is set before cmdHangupCallClick is invoked; the disconnect handler
            ' uses 14.
            vintTempVarWhoHangupClick = 15
            cmdHangupCallClick()
            ' The dialer flags are cleared only after cmdHangupCallClick returns, so that routine
            ' still sees their values from the failed call.
            gmboolvarDialerAnsweringCall = False
            gmboolvarDialerDialingCall = False
            gmboolvarDialerOnOutBoundCall = False
        Catch ex As Exception
            ' Errors here are logged as code 40002.
            UpdateLog("Error 40002 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Runs for each new incoming call offer. It fills the caller-id fields, the grid and the call
    ''' lists, then chooses how the call is answered.
    ''' </summary>
    Private Sub vsuao_OnIncomingCall(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent) Handles vsuao.OnIncomingCall
        Dim vintVarCalllerIdType As Integer
        Dim mvblnExtensionFound As Boolean
        Dim vintStep As Integer
        Dim varQueueCallerLabel As String
        Dim rwDataGrid As DataGridViewRow
        Dim intX As Integer


        ' The steps before the Try are outside this handler's 40005 logging.
        UpdateStatusCallStationMon2("Incoming Call")
        PhoneNumberOnCllerIdMissed = ""
        varClientNameIncomingCall = ""
        ' vintStep is a progress marker only: it is appended to the 40005 log entry in the
        ' Catch at the end, so a logged number points at the last step reached before the
        ' exception. Numbers repeat and skip, so search for the value rather than assume an order.
        vintStep = 0
        intX = 0
        vintStep = 1
        lblDisplayInfo.Text = "Incoming call"
        ' When a line is already busy, the call is answered and passed to the busy queue. Its
        ' label is the trimmed userName, else the displayName, else "NOPHONE", and the
        ' do-not-record flag is set first. Otherwise the ring tone starts and the per-call
        ' variables are cleared. There is no exit here, so a queued call still runs through the
        ' logic below.
        If FindAnyLineBusy() = True Then
            StopTone()
            varQueueCallerLabel = "NOPHONE"
            If e.userName.Trim <> "" Then
                varQueueCallerLabel = e.userName.Trim
            Else
                If e.displayName.Trim <> "" Then varQueueCallerLabel = e.displayName.Trim
            End If
            mvboolRejectingCallDonotRecord = True

            fmTAPIExAnswerAndTransferOnBusyQueue(e.callId, varQueueCallerLabel, Now)
        Else
            StartTone()
            ClearVariableCallingNow()
        End If
        ' The DNIS comes from toURI. A numeric value is used whole; otherwise the text up to and
        ' including the first "@" is kept, so "500@host" gives InStr 4 and "500@". With no "@",
        ' InStr returns 0 and Left returns an empty string. IsNumeric tests the untrimmed value.
        m_vstrToURIDNISacdRoutingQueue = e.toURI.Trim
        If IsNumeric(e.toURI) Then
            vintStep = 100
            m_vstrToURIDNISacdRoutingQueue = e.toURI.Trim
        Else
            vintStep = 101
            m_vstrToURIDNISacdRoutingQueue = Strings.Left(e.toURI.Trim, InStr(1, e.toURI.Trim, "@", CompareMethod.Text))
        End If

        m_vstrToURIDNISacdRoutingQueue = ClearCallerPhoneNumber(m_vstrToURIDNISacdRoutingQueue)
        vintStep = 2
        vboolErrorOnOfferingbyloadformAnswering = False
        vintStep = 6
        vintStep = 7
        ' RingCount2 counts incoming-call events and is not reset in this file.
        RingCount2 = (RingCount2 + 1)
        WriteLogFilesCallCenter("Skill:" & m_vstrToURIDNISCallStation.Trim)
        Try

            ' If the call id is already known, the caller-id, grid and list updates are skipped,
            ' and only the selection and answering logic below runs.
            If Not FindCallIdFromList(e.callId) Then
                vintStep = 8
                vintStep = 9

                vintStep = 10
                ' With the dialer on a PBX, the call is treated as internal when the caller is an
                ' extension. userName is checked when it is non-empty, else displayName. A numeric
                ' value is checked against the dial plan; any other value counts as an extension
                ' when it is shorter than vExtensionLongth. For example, with a length of 5, "Bob"
                ' (3) qualifies.
                If vboolPDDialerRunningOnPBx = True Then

                    vintStep = 11

                    If e.userName.Length <> 0 Then
                        If IsNumeric(e.userName.Trim) Then
                            mvblnExtensionFound = CheckDialPlanInboundExtension(e.userName.Trim)
                        Else
                            mvblnExtensionFound = (e.userName.Trim.Length < vExtensionLongth)
                        End If

                    Else
                        If IsNumeric(e.displayName.Trim) Then
                            mvblnExtensionFound = CheckDialPlanInboundExtension(e.displayName.Trim)
                        Else

                            mvblnExtensionFound = (e.displayName.Trim.Length < vExtensionLongth)
                        End If

                    End If
                    ' Internal callers take userName as their name first, while external callers
                    ' prefer the trimmed displayName.
                    If mvblnExtensionFound = True Then

                        vintStep = 12
                        vboolInternalIncomingCallPBX = True
                        vintStep = 13
                        If e.userName.Length <> 0 Then
                            vCallerName = e.userName
                        Else
                            vCallerName = e.displayName
                        End If

                    Else
                        vintStep = 15
                        vboolInternalIncomingCallPBX = False
                        vintStep = 16

                        If e.displayName.Length <> 0 Then
                            vCallerName = e.displayName.Trim
                        Else
                            vCallerName = e.userName
                        End If
                    End If
                    vintStep = 17
                Else
                    ' Without a PBX, vlngOnInboundCallerIdType 0 prefers displayName and 1 prefers
                    ' userName. Any other value leaves vCallerName as it was from an earlier call.
                    vintStep = 18
                    If vlngOnInboundCallerIdType = 0 Then
                        vintStep = 19
                        If e.displayName.Length <> 0 Then
                            vCallerName = e.displayName
                        Else
                            vCallerName = e.userName
                        End If
                    Else
                        vintStep = 20
                        If vlngOnInboundCallerIdType = 1 Then
                            vintStep = 21
                            If e.userName.Length <> 0 Then
                                vCallerName = e.userName
                            Else
                                vCallerName = e.displayName
                            End If
                        End If
                    End If

                    vintStep = 24
                End If
                vintStep = 25
                ' A numeric name is taken as the number. Otherwise fromURI is cut after its first
                ' "@", so "sip:2001@pbx" gives InStr 9 and "sip:2001@" before cleaning.
                If IsNumeric(vCallerName) Then
                    vintStep = 25
                    phonenumberOnCallerId = vCallerName
                Else
                    vintStep = 26
                    phonenumberOnCallerId = Strings.Left(e.fromURI.Trim, InStr(1, e.fromURI.Trim, "@", CompareMethod.Text))

                End If
                vintStep = 27
                ' The same cleaned number is kept as the last incoming number, the current caller
                ' id and the missed-call number.
                vstrLastphonenumberOnIncomingCall = ClearCallerPhoneNumber(phonenumberOnCallerId)
                phonenumberOnCallerId = ClearCallerPhoneNumber(phonenumberOnCallerId)
                PhoneNumberOnCllerIdMissed = phonenumberOnCallerId.Trim
                vintStep = 29
                lblDisplayInfo.Text = "Caller " & vCallerName & " " & phonenumberOnCallerId

                lblCallerInfo.Text = "Name " & vCallerName & " Phone " & phonenumberOnCallerId
                vintStep = 31
                ' The number is also written to icaller.dat, and the browser dialog flag and its
                ' caption are set for the incoming-call dialog.
                WriteLogFilesCallerId("icaller.dat", phonenumberOnCallerId.Trim)
                vboolPDIncomingcallWebBrowserLoadDialogBox = True
                vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox = vCallerName & " " & phonenumberOnCallerId
                vintStep = 32
                ' Client lookup runs only for a real number. The phone fields and client data are
                ' filled only when no line is busy, so an active call's client fields stay as they
                ' are.
                If phonenumberOnCallerId.Trim <> "" And phonenumberOnCallerId.Trim <> "NOPHONE" Then
                    vintStep = 34
                    If FindAnyLineBusy() = False Then
                        txtPhoneClient.Text = phonenumberOnCallerId.Trim
                        varClientNameIncomingCall = FindIncomingCallerName(phonenumberOnCallerId.Trim)
                        cmbNumberToDial.Text = phonenumberOnCallerId
                        vintStep = 33
                        FindClientDataFields(cmbNumberToDial.Text.Trim)
                        varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex) = phonenumberOnCallerId
                    End If
                    vintStep = 34
                    varClientPhoneIncomingCall = txtPhoneClient.Text
                    ' This overwrites the FindIncomingCallerName result with the name stored for
                    ' the line selected in cboLineSel.
                    varClientNameIncomingCall = varPDNameClientCallingInboundNow(cboLineSel.SelectedIndex)
                Else
                    vintStep = 35
                    phonenumberOnCallerId = "NOPHONE"
                    varClientPhoneIncomingCall = "Can not get caller id"
                    varClientNameIncomingCall = "Can not get Caller Name"

                End If

                vintStep = 36
                ' An empty client name falls back to the caller-id name.
                If varClientNameIncomingCall = "" Then varClientNameIncomingCall = vCallerName
                vintStep = 37
                ' The grid row holds number, name and call id. nCount receives the new row's
                ' index, which auto-answer later uses as the selected item index.
                rwDataGrid = New DataGridViewRow
                rwDataGrid.CreateCells(Me.dgrdGrdIncomingCall, phonenumberOnCallerId.Trim, varClientNameIncomingCall.Trim, e.callId.ToString.Trim)
                nCount = Me.dgrdGrdIncomingCall.Rows.Add(rwDataGrid)
                Me.dgrdGrdIncomingCall.Refresh()
                vintStep = 39
                ptFound = False
                idxElement = 0
                vintStep = 40
                ' Searches the call-id list case-insensitively over indexes 0 to UBound-1. The
                ' list is sized one larger than its count and filled at gIdxCallerIdICall-1, so
                ' after two calls UBound is 2, entries sit at 0 and 1, and slot 2 is empty. Any
                ' exception is swallowed, which leaves ptFound False.
                If UBound(gArrayCallIdIncomingCallList) > 0 Then
                    vintStep = 41

                    Try
                        For intX = 0 To UBound(gArrayCallIdIncomingCallList) - 1
                            vintStep = 42
                            If gArrayCallIdIncomingCallList(intX).Trim.ToUpper = e.callId.Trim.ToUpper Then
                                vintStep = 43
                                ptFound = True
                                idxElement = intX
                                Exit For
                            End If
                        Next
                    Catch errorJalvelin2 As Exception

                    End Try

                End If

                vintStep = 45
                ' For a new call, the four indexes advance together and both the offered and
                ' abandoned counters rise. Every list is then grown to the new index and written
                ' at index-1. Exceptions are swallowed.
                If ptFound = False Then
                    vintStep = 46
                    Try
                        gIdxCallIdICall = gIdxCallIdICall + 1
                        gIdxCallerIdICall = gIdxCallerIdICall + 1
                        gIdxCallerNameICall = gIdxCallerNameICall + 1
                        gIdxRingCountICall = gIdxRingCountICall + 1

                        vintStep = 47
                        'ACTUALIZANDO CONTADORES DE AGENTES
                        m_vcntCountForTotalOfferedCallsInbound = m_vcntCountForTotalOfferedCallsInbound + 1
                        ' The abandoned count is raised up front; auto-answer below lowers it
                        ' again.
                        m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound + 1
                        ReDim Preserve gArrayCallIdIncomingCallList(gIdxCallerIdICall)
                        vintStep = 48
                        ReDim Preserve gArrayCallerIdIncomingCallList(gIdxCallerIdICall)

                        vintStep = 49
                        ReDim Preserve gArrayCallerNameIncomingCallList(gIdxCallerNameICall)
                        vintStep = 50
                        ReDim Preserve gArrayRingingIncomingCallList(gIdxRingCountICall)
                        ReDim Preserve gArrayRingingStartIncomingCallList(gIdxCallerIdICall)
                        vintStep = 51
                        gArrayCallIdIncomingCallList(gIdxCallerIdICall - 1) = e.callId
                        vintStep = 52
                        gArrayCallerIdIncomingCallList(gIdxCallerIdICall - 1) = phonenumberOnCallerId
                        vintStep = 53
                        gArrayCallerNameIncomingCallList(gIdxCallerNameICall - 1) = varClientNameIncomingCall.Trim
                        vintStep = 54
                        gArrayRingingIncomingCallList(gIdxRingCountICall - 1) = varRingingIncomingCall

                        gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1) = Now
                    Catch ErrorJalvelin5 As Exception

                    End Try

                Else
                    ' For a call id already listed, only its ring count is refreshed.
                    vintStep = 55
                    gArrayRingingIncomingCallList(idxElement) = varRingingIncomingCall
                End If

                vintStep = 56
            End If
            vintStep = 57
            ' The first grid row is always selected when the grid has rows.
            If Me.dgrdGrdIncomingCall.RowCount > 0 Then Me.dgrdGrdIncomingCall.Rows(0).Selected = True
            vintStep = 58
            ' The caller-id type is 1 for an internal PBX call and 0 otherwise.
            If vboolInternalIncomingCallPBX = True Then
                vintVarCalllerIdType = 1
            Else
                vintVarCalllerIdType = 0
            End If
            ' With the answering machine on, the call is accepted at once and the handler exits.
            If gmboolvarAnswerMachineOn = True Then

                UpdateStatusCallStationMon2("Accepting")
                WriteLogFilesCallCenter("Auto answering after 0 ring.")
                vBoolOnAutoAnsweringCall = True
                gIncomingCallSelectedItemIndex = nCount
                ' The selected-call arrays grow to the larger of the grid row count and their
                ' current UBound, plus one. For example, RowCount 3 and UBound 1 give 4. This
                ' keeps nCount, which is below RowCount, in range.
                If Me.dgrdGrdIncomingCall.RowCount >= UBound(gArrayRingingStartIncomingCallListSelected) Then
                    vidxCount = Me.dgrdGrdIncomingCall.RowCount + 1
                Else
                    vidxCount = UBound(gArrayRingingStartIncomingCallListSelected) + 1
                End If

                ReDim Preserve gArrayRingingStartIncomingCallListSelected(vidxCount)
                ReDim Preserve gArrayRingingEndIncomingCallListSelected(vidxCount)
                ReDim Preserve gArrayResultIncomingCallListSelected(vidxCount)

                Try

                    ' The start time is copied from the last ring-start entry, the end is now and
                    ' the result is "ACEPTED". Any exception is swallowed.
                    gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndex) = gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1)
                    gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndex) = Now
                    gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndex) = "ACEPTED"
                    gIncomingCallSelectedItemIndexArray = gIncomingCallSelectedItemIndex

                Catch ErrorJalvelin6 As Exception

                End Try

                ' The handled count rises and the abandoned count falls, offsetting the increment
                ' made when the call was listed.
                m_vcntCountForTotalHandlinCallsInbound = m_vcntCountForTotalHandlinCallsInbound + 1
                m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound - 1
                vgboolPDIncomingcallDetectedTimerRejectCall = False
                vboolPDIncomingcallDetectedDialogBoxLoaded = False
                ' The last list index is assigned as the selected call before it is answered. Exit
                ' Sub skips the closing log line.
                AssignSelectedIncomingCallRemote(gIdxCallerIdICall - 1)
                RemoteAnswerOnIncomingCall()
                Exit Sub
            Else


                vintStep = 62
                ' During a predictive campaign the call goes to fmTAPIExAnswerPredictive;
                ' otherwise the call is flagged as detected and the timer flags decide what
                ' follows.
                If vgBoolPredictiveDialerCampaignStarted = True Then
                    vintStep = 63
                    vintStep = 65
                    fmTAPIExAnswerPredictive()
                Else
                    vintStep = 66
                    varDialerIncomingCallDetected = True
                    vintStep = 67
                    ' With no line busy and the dialog not loaded, the timer flag is always
                    ' raised. The Local flag is True only when the active dialer form name matches
                    ' this form, compared case-insensitively. If the dialog is loaded and the
                    ' incoming call pad is not running, the flags are raised only when the timer
                    ' has not already started.
                    If FindAnyLineBusy() = False Then
                        vintStep = 68
                        If vboolPDIncomingcallDetectedDialogBoxLoaded = False Then
                            vintStep = 69
                            If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                vintStep = 71
                                vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                vgboolPDIncomingcallDetectedTimerStarted = True
                            Else
                                vintStep = 74
                                vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                vgboolPDIncomingcallDetectedTimerStarted = True
                            End If
                        Else
                            vintStep = 75
                            If vboolRunningIncomingCallPad = False Then
                                vintStep = 76
                                If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                    If vgboolPDIncomingcallDetectedTimerStarted = False Then
                                        vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                        vgboolPDIncomingcallDetectedTimerStarted = True
                                    End If
                                Else
                                    If vgboolPDIncomingcallDetectedTimerStarted = False Then
                                        vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                        vgboolPDIncomingcallDetectedTimerStarted = True
                                    End If
                                End If
                                vintStep = 77
                            End If
                        End If
                    Else
                        vintStep = 78
                        ' With a line busy and multiple calls disallowed, none of these branches
                        ' sets a flag; only step markers change.
                        If vboolPDDisallowAgentsManageMultipleCallsCampaign = True Then
                            vintStep = 79
                            If vboolPDDialerRunningOnPBx = True Then
                                Select Case vintActionOnDisallowAgentsManageMultipleCalls
                                    Case 0
                                        vintStep = 82

                                    Case 1
                                        vintStep = 80
                                    Case 2
                                    Case Else
                                End Select
                            Else
                                vintStep = 81
                                vintStep = 82

                            End If

                        Else
                            ' When multiple calls are allowed, the flags follow the same rules as
                            ' the idle case above.
                            vintStep = 84
                            If vboolPDIncomingcallDetectedDialogBoxLoaded = False Then
                                vintStep = 85
                                If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                    vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                    vgboolPDIncomingcallDetectedTimerStarted = True
                                Else
                                    vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                    vgboolPDIncomingcallDetectedTimerStarted = True
                                End If

                            Else
                                vintStep = 87
                                If vboolRunningIncomingCallPad = False Then
                                    vintStep = 88
                                    If UCase(vstrActiveFormOnDialer) = UCase(Me.Name) Then
                                        vintStep = 89
                                        If vgboolPDIncomingcallDetectedTimerStarted = False Then
                                            vgboolPDIncomingcallDetectedTimerStartedLocal = True
                                            vgboolPDIncomingcallDetectedTimerStarted = True
                                        End If
                                    Else
                                        vintStep = 90
                                        If vgboolPDIncomingcallDetectedTimerStarted = False Then
                                            vgboolPDIncomingcallDetectedTimerStartedLocal = False
                                            vgboolPDIncomingcallDetectedTimerStarted = True
                                        End If
                                    End If
                                End If
                            End If

                        End If
                        vintStep = 94

                    End If
                End If
                ' This flag is set on every path that does not auto-answer.
                vboolStartClockTalkTime = True
            End If
            WriteLogFilesCallCenter("------------[OnIncomingCall. Ending. ]----------------")
        Catch errorIncoming As Exception
            ' The step marker appended to the message points at the last step reached.
            UpdateLog("Error 40005 " & errorIncoming.Message & " " & vintStep, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a call starts ringing. It counts rings only while no line is busy.
    ''' </summary>
    Private Sub vsuao_OnIncomingCallRingingStart(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent) Handles vsuao.OnIncomingCallRingingStart
        Dim vintStep As Long
        UpdateStatusCallStationMon2("Ringing")

        If FindAnyLineBusy() = False Then
            If vboolVoIpSipCheckPlayRingTone = True Then
                StartTone()
            End If
            vintStep = 0
            ' RingCount is copied into varRingingIncomingCall, which OnIncomingCall stores in the
            ' ring list for the call.
            RingCount = RingCount + 1
            varRingingIncomingCall = RingCount
            vBoolOnAutoAnsweringCall = False
            lblDisplayInfo.Text = "Ringing"
            ' With the answering machine on and zero rings configured, ring.wav starts looping
            ' asynchronously, and the PlaySound call with Nothing stops it straight away.
            If gmboolvarAnswerMachineOn = True And vIntAutoAnswerAfterRings = 0 Then
                PlaySound("ring.wav", 0, SND_FILENAME + SND_NODEFAULT + SND_LOOP + SND_ASYNC)
                PlaySound(Nothing, Nothing, 0)
            End If
            varRingingIncomingCall = RingCount
        End If
    End Sub

End Class
