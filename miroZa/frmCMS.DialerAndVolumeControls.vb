' Places and manages outbound calls from the agent form, and handles the speaker, keypad and
' drag-and-drop controls around the dialer. DialPhone and DialDirect_Click follow the same path.
' They clean the number, add the dial-plan trunk and prefix unless it is a "*" code or the
' messages pickup string, and raise the shared dialer flags. Then they find a free line, set
' recording parameters and hand the call to vsuao. DialFromWebBrowser, the Enter key in
' cmbNumberToDial and RemoteTransferFromWeb reuse these click handlers rather than dialing
' themselves. The speaker handlers push trackbar and mute changes to every active audio endpoint
' named "speakers" or "headphones" in DevCol.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports System.Threading
Imports System.Math

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region "Variables"



    'Vars to call PSTN Line

#End Region

#Region "Functions"
    ''' <summary>
    ''' Dials Number as a SIP URI through vsuao.Connect. It returns silently when the number is
    ''' empty, a predictive campaign is running or any line is busy. Exceptions are written to
    ''' logCall.log and not rethrown, and no return value is assigned.
    ''' </summary>
    Private Function DialPhone(ByVal Number As String)
        Try
            If Number = "" Then Exit Function

            ' While a predictive campaign runs, that campaign does the dialing, so this manual
            ' path refuses to start a call.
            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted Then Exit Function ' inicialment no l' utilitzarem

            ' Only one call at a time is allowed through this path, so any occupied line stops the
            ' dial.
            If FindAnyLineBusy() = True Then
                Exit Function
            End If

            System.Threading.Thread.Sleep(20)

            ' Resetting this counter marks agent activity for the logoff timer.
            CCDExVariables.varTimeCountForLogoffTimer = 0

            ' The ring counters and the connecting flag are zeroed so ring tracking for the new
            ' call starts clean.
            vintRingCountOutBoundCall = 0

            vintRingCountOutBoundCallStart = 0

            vintRingCountOutBoundCallRinging = 0

            vboolDialerDialingOutboundCallConecting = False

            UpdateStatusCallStationMon("Dialing")

            ' Feature codes starting with "*" and the messages pickup string pass through
            ' untouched. Every other number is normalised by ClearCallerPhoneNumber.
            If Not VB.Left(Number.Trim(), 1) = "*" And Not Number.Trim() = vstrMessagesPickupString.Trim() Then
                Number = ClearCallerPhoneNumber(Number.Trim())
            End If

            Dim newphonenumbertodial As String
            Dim vstrPhoneNumber As String

            Try


                If Not VB.Left(Number.Trim(), 1) = "*" And Not Number.Trim() = vstrMessagesPickupString.Trim() Then
                    ' The trunk and prefix read on the next lines are used right after this call
                    ' for the current number. For example, trunk "9", prefix "1" and number
                    ' "5551234" give "915551234".
                    Call SetDialPlanParameters(Number.Trim()) 'daplan
                    vstrPhoneNumber = Number.Trim()
                    newphonenumbertodial = vstrDialPlanTrunkToDial.Trim() & strDialPlanPrefixToDial.Trim() & vstrPhoneNumber.Trim()

                    newphonenumbertodial = newphonenumbertodial
                Else
                    newphonenumbertodial = Number.Trim()
                End If

            Catch ex As Exception
                newphonenumbertodial = Number.Trim()
            End Try

            System.Threading.Thread.Sleep(20)

            ' The search mode decides which argument of SaveLastNumberDialed receives
            ' cmbSearchParams. "group" fills the second, "disposition" the third and "state" the
            ' fifth, and any other mode passes none of them.
            Select Case cmbSearchBy.Text.Trim().ToLower()
                Case "group"

                    SaveLastNumberDialed(lblStationInf.Text.Trim(), cmbSearchParams.Text.Trim(),
                                           "",
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)

                Case "disposition"

                    SaveLastNumberDialed(lblStationInf.Text.Trim(),
                                           "",
                                           cmbSearchParams.Text.Trim(),
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)


                Case "state"

                    SaveLastNumberDialed(lblStationInf.Text.Trim(),
                                        "",
                                        "",
                                        CCDExVariables.varSalesmanId.Trim(), cmbSearchParams.Text.Trim(), CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                        CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                        vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)


                Case Else
                    SaveLastNumberDialed(lblStationInf.Text.Trim(),
                                           "",
                                           "",
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)
            End Select

            ' State and answer type are set before the line is opened, so call events arriving
            ' during the connect see a dialing call.
            State = STATE_DIALING
            AnswerType = ANSWERTYPE_NONE

            ' Both branches raise the same two shared flags. Only vboolPDDialerDialingManual
            ' differs: it is True only when a preview campaign is running.
            If CCDExVariables.vgBoolPreviewDialerCampaignStarted Then
                vboolPDDialerDialingManual = True
                CCDExVariables.gmboolvarDialerDialingCall = True
                CCDExVariables.gmboolvarDialerOnOutBoundCall = True
            Else
                vboolPDDialerDialingManual = False
                CCDExVariables.gmboolvarDialerDialingCall = True
                CCDExVariables.gmboolvarDialerOnOutBoundCall = True
            End If

            vboolErrResponse3Activated = False

            vboolCantOpenWaveFileError = False

            Dim strNumberToDial As String = "sip:" & newphonenumbertodial & "@" & vstrVoIpSIPProxyServer

            'Then ask the line to place the call
            Dim res
            'Find a free line
            LineNo = FindLine()
            ' FindLine signals that no line is free with -1. In that case the agent sees a message
            ' box and nothing is dialed.
            If LineNo = -1 Then
                MsgBox("No line is free")
                Exit Function
            End If

            ' Recording parameters are bound to the chosen line before the connect, so the call is
            ' set up with them from the start.
            SetRecordingParamsOnOutBound(LineNo)


            'Compute time for being here in this Agent
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = Now
            vboolCheckStartConference = False
            lblDisplayLine.Text = "Line " & LineNo + 1
            ModuloVariables.m_gvintLineOpenDefaulValueSel = LineNo + 1
            lblDisplayInfo.Text = "Opening line: #" & LineNo

            lblDisplayInfo.Text = "Preparing to dial: " & Number

            System.Threading.Thread.Sleep(100)

            ' The device list indexes are shifted down by one, so the first entry of each list
            ' passes -1. A False result ends the method before client data and the start time are
            ' touched.
            res = vsuao.Connect(LineNo, strNumberToDial, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)
            If res = False Then
                Exit Function
            End If

            ' Client details are looked up from txtPhoneClient, not from the number just dialed.
            Call FindClientDataFields(txtPhoneClient.Text.Trim())

            lblCallerInfo.Text = "Caller " & txtPhoneClient.Text.Trim() & " " & txtClientName.Text.Trim()


            ' The call start time is recorded only after Connect has succeeded.
            varCallStartTime = Now

        Catch ex As Exception
            'Grabamos en nuestro log del sistema.
            WriteLogFilesACD("logCall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString())
        End Try
    End Function
#End Region

#Region "Controls"

    ''' <summary>
    ''' Consumes the number handed over by the web browser dialog. It copies the number into the
    ''' combo and clears the shared variable so the number is used once, then runs the normal
    ''' direct-dial click.
    ''' </summary>
    Public Sub DialFromWebBrowser()
        Me.cmbNumberToDial.Text = CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox.Trim()
        CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox = ""
        DialDirect_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Dials the text of cmbNumberToDial through vsuao.DialCall and reports problems in
    ''' lblDisplayInfo instead of message boxes. Unlike DialPhone, it passes the bare dial-plan
    ''' string rather than a sip: URI, and it also sets CallingPhoneDialedDirect.
    ''' </summary>
    Private Sub DialDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialDirect.Click
        Try

            ' The handler is also called directly from code such as DialFromWebBrowser and the
            ' Enter key, so this check keeps a disabled button from dialing that way.
            If DialDirect.Enabled = False Then Exit Sub

            CCDExVariables.varTimeCountForLogoffTimer = 0

            If cmbNumberToDial.Text.Trim() = "" Then
                lblDisplayInfo.Text = "Enter a phone number"
                Exit Sub
            End If

            'en principi no cal ja que fem el dial amb el predictive dialer
            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted Then ' inicialment no l' utilitzarem
                lblDisplayInfo.Text = "Predictive campaign running"
                Exit Sub
            End If

            vintRingCountOutBoundCall = 0

            vintRingCountOutBoundCallStart = 0

            vintRingCountOutBoundCallRinging = 0

            vboolDialerDialingOutboundCallConecting = False

            UpdateStatusCallStationMon("Dialing")


            If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                ' The cleaned number is written back into the combo, so the dial plan, the
                ' per-line arrays and the client lookup below all see the cleaned form.
                cmbNumberToDial.Text = ClearCallerPhoneNumber(cmbNumberToDial.Text.Trim())
            End If


            Dim newphonenumbertodial As String
            Dim vstrPhoneNumber As String = ""


            ' These manual-dial flags are raised before the dial plan and the line search run.
            vboolPDDialerDialingManual = True
            CCDExVariables.gmboolvarDialerDialingCall = True
            CCDExVariables.CallingPhoneDialedDirect = True
            CCDExVariables.gmboolvarDialerOnOutBoundCall = True


            ' The empty Catch leaves newphonenumbertodial unassigned when the dial plan throws.
            ' Nothing compares equal to "" in Visual Basic, so the check below then stops with
            ' "Enter a phone number".
            Try
                If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                    Call SetDialPlanParameters(cmbNumberToDial.Text.Trim())


                    vstrPhoneNumber = cmbNumberToDial.Text.Trim()

                    newphonenumbertodial = (vstrDialPlanTrunkToDial.Trim() & strDialPlanPrefixToDial.Trim() & vstrPhoneNumber.Trim())

                    newphonenumbertodial = (newphonenumbertodial)
                Else
                    newphonenumbertodial = cmbNumberToDial.Text.Trim()
                End If
            Catch ex As Exception
            End Try

            ' The messages action is flagged only when the pickup string is exactly three
            ' characters and matches the dialed text.
            If Len(cmbNumberToDial.Text.Trim()) = 3 And cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = "MESSAGES"
            End If


            State = STATE_DIALING
            AnswerType = ANSWERTYPE_NONE

            If newphonenumbertodial = "" Then
                lblDisplayInfo.Text = "Enter a phone number"
                Exit Sub
            End If

            'Find a free line
            LineNo = FindLine()
            If LineNo = -1 Then
                lblDisplayInfo.Text = "No line is free"
                Exit Sub
            End If


            ' The per-line arrays record the raw combo text as the number being called. The name
            ' starts empty until a client lookup fills it.
            varPDPhoneClientCallingNow(LineNo) = cmbNumberToDial.Text
            varPDNameClientCallingNow(LineNo) = ""


            ' The client lookup is skipped for feature codes, for the pickup string and whenever
            ' any line is already busy.
            If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                If FindAnyLineBusy() = False Then
                    FindClientDataFields(cmbNumberToDial.Text.Trim())
                End If
            End If

            lblDisplayLine.Text = "Line " & LineNo + 1
            ModuloVariables.m_gvintLineOpenDefaulValueSel = LineNo + 1

            vboolCheckStartConference = False

            ' Remembers which line carries this outbound call so other handlers can find it.
            vintLineInUseOutBound = LineNo

            lblDisplayInfo.Text = "Opening line: #" & LineNo
            lblDisplayInfo.Text = "Preparing to dial: " & cmbNumberToDial.Text

            SetRecordingParamsOnOutBound(LineNo)

            Dim res
            ' DialCall receives the dial-plan string itself, not a SIP URI. A False result shows
            ' "ERROR" and leaves varCallStartTime unchanged.
            res = vsuao.DialCall(LineNo, newphonenumbertodial, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            If res = False Then
                lblDisplayInfo.Text = "ERROR "
                Exit Sub
            End If


            varCallStartTime = Now

        Catch ex As Exception
            ' On any exception the two shared dialing flags are lowered, so the form no longer
            ' treats itself as placing a call.
            CCDExVariables.gmboolvarDialerDialingCall = False
            CCDExVariables.gmboolvarDialerOnOutBoundCall = False
            lblDisplayInfo.Text = "ERROR "
            WriteLogFilesACD("logCall.log", "Direct dial error: " & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The number is cleared only while the combo is editable, so a locked combo keeps its number.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        If cmbNumberToDial.Enabled Then
            cmbNumberToDial.Text = ""
            cmbNumberToDial.Focus()
        End If
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Lowers the dialer status flag, then hangs up through fmTAPIExHangup and clears the per-call
    ''' variables, in that order. Any exception is ignored.
    ''' </summary>
    Public Sub PhoneHangUpAndDialNext()
        Try
            vboolTimerStatusDialerEnabled = False
            fmTAPIExHangup()
            ClearVariableCallingNow()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Private sub controls"


    Private Sub tbBalanceRec_Scroll(sender As Object, e As EventArgs)

    End Sub

    Private Sub cboInputDevices_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub cboOutputDevices_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub TrackBar1_MouseLeave(sender As Object, e As EventArgs)
        PanelSpk.Visible = False
    End Sub


    ''' <summary>
    ''' Dropping a call-status row records it as a forwarded call. The screen coordinates in e are
    ''' converted to grid coordinates, and dragIndex is set to -1 when the drop misses every row.
    ''' </summary>
    Private Sub PanelScreen_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PanelScreen.DragDrop

        Try

            Dim clientpoint As Point = dgrdListCallStatus.PointToClient(New Point(e.X, e.Y))
            dragIndex = dgrdListCallStatus.HitTest(clientpoint.X, clientpoint.Y).RowIndex

            If e.Effect = DragDropEffects.Copy Then

                ' Only copy drops are processed, and DragEnter always sets Copy. The dragged
                ' payload must be a DataGridViewRow whose first cell holds the phone number.
                Dim row As DataGridViewRow = e.Data.GetData(GetType(System.Windows.Forms.DataGridViewRow))

                Dim varPhoneClientToCallForwarding As String
                Dim varIdLineUserForwardedCall As String
                Dim varIdGroupLineUserForwardedCall As String

                varPhoneClientToCallForwarding = ""

                varIdLineUserForwardedCall = ""

                varIdGroupLineUserForwardedCall = ""

                If Not row.Cells(0).Value.ToString().Trim() = "" Then
                    varPhoneClientToCallForwarding = row.Cells(0).Value.ToString().Trim()
                End If

                varIdLineUserForwardedCall = lblExtension.Text.Trim()

                varIdGroupLineUserForwardedCall = CCDExVariables.gvstrGralUserLoggedInEnployeeGroupMonitoring.Trim()


                ' A forwarded-call record is inserted only when the phone number, this station's
                ' extension and the monitoring group are all non-empty. It is always inserted with
                ' the flag 1.
                If Not varPhoneClientToCallForwarding.Trim() = "" And Not varIdLineUserForwardedCall.Trim() = "" And Not varIdGroupLineUserForwardedCall.Trim() = "" Then
                    InsertCustomerCallForwarded(varPhoneClientToCallForwarding.Trim(), varIdLineUserForwardedCall.Trim(), varIdGroupLineUserForwardedCall.Trim(), 1)

                End If


            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Every drag entering the panel is offered as a copy, which is the only effect DragDrop acts
    ''' on.
    ''' </summary>
    Private Sub PanelScreen_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PanelScreen.DragEnter

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Several mouse events on the screen panel and the dial combo hide the speaker panel, closing
    ''' it when the pointer moves back to the main display.
    ''' </summary>
    Private Sub PanelScreen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelScreen.MouseDown

        PanelSpk.Visible = False

    End Sub

    Private Sub PanelScreen_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelScreen.MouseHover

        PanelSpk.Visible = False

    End Sub

    Private Sub PanelScreen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelScreen.Paint

    End Sub


#End Region

#Region "Speaker Controls"

    Private Sub PanelSpk_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelSpk.MouseLeave
    End Sub

    Private Sub PanelSpk_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSpk.Paint

    End Sub
    ''' <summary>
    ''' Shows the trackbar position as a percentage of vTbSoundTotal. For example, a value of 30
    ''' with a total of 50 shows "60%". Any error is ignored.
    ''' </summary>
    Private Sub tbSpeaker_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbSpeaker.MouseMove
        Try
            vTbSoundLevelToolTip = tbSpeaker.Value
            vTbSoundPercentToolTip = (vTbSoundLevelToolTip * 100) / vTbSoundTotal
            vToolTipVolume.SetToolTip(tbSpeaker, vTbSoundPercentToolTip.ToString().Trim() & "%")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When vboolSettingInitSoundT is set, one change is skipped and the flag is cleared. Otherwise
    ''' the flags vboolSettingInitSoundA and vboolSettingInitSoundH are raised and the volume is
    ''' pushed to each matching device.
    ''' </summary>
    Private Sub tbSpeaker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSpeaker.ValueChanged
        If Not vboolSettingInitSoundT Then
            vboolSettingInitSoundA = True
            vboolSettingInitSoundH = True
            ' Each device is handled inside its own Try, so a failing endpoint does not stop the
            ' others from being updated.
            For Each dev In DevCol
                Try
                    If dev.FriendlyName.ToString().ToLower().Trim() = "speakers" Then
                        ' The "x" marker in lblimgspk is cleared whenever a device with a matching
                        ' name is found, even if that device is not active.
                        If lblimgspk.Text = "x" Then
                            lblimgspk.Text = ""
                        End If
                        If dev.State.ToString().Trim().ToLower() = "active" Then
                            ' The trackbar value is converted to a percentage and then to the 0–1
                            ' scalar the endpoint expects. For example, 40 of 80 gives 50%, so the
                            ' volume scalar is 0.5.
                            vTbSoundLevel = tbSpeaker.Value
                            vTbSoundPercent = (vTbSoundLevel * 100) / vTbSoundTotal
                            vSnSoundPercent = vTbSoundPercent
                            vSnSoundLevel = vSnSoundPercent * vSnSoundTotal / 100
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = vSnSoundPercent / 100
                        End If
                    ElseIf dev.FriendlyName.ToString().ToLower().Trim() = "headphones" Then
                        If lblimgspk.Text = "x" Then
                            lblimgspk.Text = ""
                        End If
                        If dev.State.ToString().Trim().ToLower() = "active" Then
                            ' Headphones follow the same conversion as speakers, but the result is
                            ' kept in the separate headphone percent and level fields.
                            vTbSoundLevel = tbSpeaker.Value
                            vTbSoundPercent = (vTbSoundLevel * 100) / vTbSoundTotal
                            vHPSoundPercent = vTbSoundPercent
                            vHPSoundLevel = vHPSoundPercent * vHPSoundTotal / 100
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = vHPSoundPercent / 100
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
        Else
            vboolSettingInitSoundT = False
        End If

    End Sub

    ''' <summary>
    ''' The mute state is mirrored into chkMutePlayBack first, then applied to every active
    ''' "speakers" or "headphones" endpoint. Per-device errors are ignored.
    ''' </summary>
    Private Sub chkMuteSpk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMuteSpk.CheckedChanged
        chkMutePlayBack.Checked = chkMuteSpk.Checked
        For Each dev In DevCol
            Try
                If dev.FriendlyName.ToString().ToLower().Trim() = "speakers" Then
                    If lblimgspk.Text = "x" Then
                        lblimgspk.Text = ""
                    End If
                    If dev.State.ToString().Trim().ToLower() = "active" Then
                        ' Mute is copied from chkMuteSpk.Checked, so every matching active device
                        ' follows the checkbox.
                        dev.AudioEndpointVolume.Mute = chkMuteSpk.Checked
                    End If
                ElseIf dev.FriendlyName.ToString().ToLower().Trim() = "headphones" Then
                    If lblimgspk.Text = "x" Then
                        lblimgspk.Text = ""
                    End If
                    If dev.State.ToString().Trim().ToLower() = "active" Then
                        dev.AudioEndpointVolume.Mute = chkMuteSpk.Checked
                    End If
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub

#End Region


#Region "DialerComboBox"
    ''' <summary>
    ''' Only Enter is acted on. The combo's sender and key arguments are passed on to the chosen
    ''' click handler.
    ''' </summary>
    Private Sub cmbNumberToDial_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbNumberToDial.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter acts on the mode value: 1 marks the transfer done and runs the transfer dial,
            ' 2 only marks the conference done, and any other value dials directly.
            If vboolTransferConferenceCallActivate = 1 Then
                vboolTransferCallDone = True
                BnTransferDial_Click(sender, e)
            ElseIf vboolTransferConferenceCallActivate = 2 Then
                vboolCallConferenceDone = True
            Else
                DialDirect_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub cmbNumberToDial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbNumberToDial.KeyPress
        ' Digits, ".", "*", "#" and control keys such as Backspace pass through. Any other typed
        ' character is marked handled, so it never reaches the combo.
        If (Not Char.IsDigit(e.KeyChar)) And CStr(e.KeyChar) <> "." And CStr(e.KeyChar) <> "*" And CStr(e.KeyChar) <> "#" And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True ''bloqueamos el ingreso por teclado
        End If
    End Sub

    Private Sub cmbNumberToDial_MouseMove(sender As Object, e As MouseEventArgs) Handles cmbNumberToDial.MouseMove
        PanelSpk.Visible = False
    End Sub

    Private Sub cmbNumberToDial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNumberToDial.SelectedIndexChanged

    End Sub

#End Region


#Region "Playback_Manage"
    Private Sub tbBalancePlayB_ValueChanged(sender As Object, e As EventArgs) Handles tbBalancePlayB.ValueChanged

    End Sub

    Private Sub TrackBarPlayback_Scroll(sender As Object, e As EventArgs) Handles TrackBarPlayback.Scroll

    End Sub

    Private Sub TrackBarPlayback_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarPlayback.ValueChanged

    End Sub

    Private Sub chkMutePlayBack_CheckedChanged(sender As Object, e As EventArgs) Handles chkMutePlayBack.CheckedChanged

    End Sub

#End Region

#Region "Recording_Manage"
    Private Sub tbBalanceRec_Scroll_1(sender As Object, e As EventArgs) Handles tbBalanceRec.Scroll

    End Sub

    Private Sub tbBalanceRec_ValueChanged(sender As Object, e As EventArgs) Handles tbBalanceRec.ValueChanged

    End Sub

    Private Sub TrackBarRecording_Scroll(sender As Object, e As EventArgs) Handles TrackBarRecording.Scroll

    End Sub

    Private Sub TrackBarRecording_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarRecording.ValueChanged

    End Sub

    Private Sub chkMuteRecording_CheckedChanged(sender As Object, e As EventArgs) Handles chkMuteRecording.CheckedChanged
        Try

        Catch ex As Exception
            UpdateLog("Error 310107 " & ex.Message, CurDir().Trim() & "\" & "Logfile.txt")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Runs a transfer requested from the web page. It sets transfer mode 1 and the done flag, puts
    ''' the number in the combo, raises the dial-to flags and then runs the transfer-dial click.
    ''' </summary>
    Public Sub RemoteTransferFromWeb(ByVal prtNumber As String, ByVal prtType As Integer)
        Try
            vboolTransferConferenceCallActivate = 1
            vboolTransferCallDone = True
            'Dial ext or Real number is in cmbNumberToDial Control
            cmbNumberToDial.Text = prtNumber.Trim()
            vboolEnabledDialTo = True
            CCDExVariables.m_gboolDialerDialToActivated = True
            cmbNumberToDial.Focus()
            'Display lblScrDisplay
            If prtType = 1 Then
                lblScrDisplay.Text = "Transfer to"
            Else
                lblScrDisplay.Text = "Dial to"
            End If
            ' The transfer-dial click reads the number from cmbNumberToDial, which is why the
            ' number is stored there first. Any exception during the transfer is ignored.
            BnTransferDial_Click(Me, Nothing)
        Catch ex As Exception

        End Try
    End Sub

End Class
