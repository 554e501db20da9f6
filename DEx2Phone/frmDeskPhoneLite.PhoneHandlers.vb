' Handles the phone form's buttons, number box, window, queue drag and timers, mostly by reading
' and setting flags shared across handlers instead of acting at once. The conference button, for
' instance, first arms the number box and sets mode 2; pressing Enter in the box then marks the
' conference done, and a second press of the button dials. Lines are addressed by index from 0 to
' the total line count minus one, and the line object vsuao answers whether each line is open,
' busy, held or playing. The timers refresh the sound meters, the line list, call durations,
' call-back reminders and the automatic re-register. Most handlers write their errors to
' Logfile.txt in the current directory instead of raising them.
Imports VB = Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' The phone's handlers as the agent desktop (frmCMS) has them: the phone buttons and the number box,
''' the line and status timers, the volume controls, the window and the queue drag.
''' </summary>
Partial Public Class frmDeskPhoneLite

    ''' <summary>
    ''' Picks one of three actions by state. With two or more busy lines, it takes every held busy
    ''' line off hold and stops there. With the number box not armed, it arms the box for a
    ''' conference. With the conference marked done by Enter, it dials the number on a free line. If
    ''' the box is armed but Enter was not pressed, the press only clears the dialer dial-to flag.
    ''' </summary>
    Private Sub BnThreeWay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnThreeWay.Click

        ' Set only when the loop below finds a second busy line, which is the smallest count that
        ' can form a conference.
        Dim vboolCountLine As Boolean = False

        Dim vLineCounter As Int64
        Dim v As Int64

        Dim vDialString As String
        Dim oHoldValue

        Try

            ' Cleared on every press; only the arming branch sets it True again.
            CCDExVariables.m_gboolDialerDialToActivated = False
            ' Int is applied to the total line count, so a total of 4 scans indexes 0 to 3.
            For v = 0 To Int(vintVoIpSipTotalLine) - 1
                If vsuao.IsLineBusy(v) = True Then
                    vLineCounter = vLineCounter + 1
                    If vLineCounter = 2 Then
                        vboolCountLine = True
                        Exit For
                    End If
                End If
            Next v
            If vboolCountLine = True Then
                vboolCountLine = False
                'UnHold here
                For v = 0 To Int(vintVoIpSipTotalLine) - 1
                    ' Only lines that are both busy and held are released. VB's And evaluates both
                    ' calls on every line.
                    If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then
                        vsuao.UnHoldLine(v)
                    End If
                Next v
                ' Returns before any dial state is touched, so the box keeps whatever mode it had.
                Exit Sub
            End If

            ' First press: mode 2 tells cmbNumberToDial_KeyDown to treat Enter as conference done
            ' instead of dialing.
            If vboolEnabledDialTo = False Then
                lblScrDisplay.Text = "Conference to"
                vboolTransferConferenceCallActivate = 2
                vboolCallConferenceDone = False
                Me.cmbNumberToDial.Text = ""
                vboolEnabledDialTo = True

                CCDExVariables.m_gboolDialerDialToActivated = True
                Me.cmbNumberToDial.Focus()

            ElseIf vboolCallConferenceDone = True Then
                ' A blank box does nothing, and vboolEnabledDialTo stays True so the box stays
                ' armed for another try.
                If Me.cmbNumberToDial.Text.Trim = "" Then Exit Sub
                vboolEnabledDialTo = False

                vDialString = vfullDialString(Me.cmbNumberToDial.Text.Trim)

                System.Threading.Thread.Sleep(50)

                ' Builds the SIP URI from the dial string and the proxy. A dial string 5551234
                ' with proxy host pbx gives "sip:5551234@pbx".
                oHoldValue = "sip:" + vDialString + "@" + vstrVoIpSIPProxyServer

                ' A result of -1 means FindLine found no line to use; the user is told and nothing
                ' is dialed.
                LineNo = FindLine()

                If LineNo = -1 Then
                    MsgBox("No line is free. Please try again.")
                    Exit Sub

                Else
                    ' The flag must be set before UpdateListLine runs, because it chooses that
                    ' method's unhold-all conference branch instead of the transfer branch.
                    vboolCheckStartConference = True
                    UpdateListLine(LineNo)

                End If

                ' Records the dialed number for this line index, with the client name cleared,
                ' before the recording settings for the outbound call are applied.
                varPDPhoneClientCallingNow(LineNo) = Me.cmbNumberToDial.Text
                varPDNameClientCallingNow(LineNo) = ""
                SetRecordingParamsOnOutBound(LineNo)

                ' Each audio list index is shifted by one, so the first entry is passed as -1 and
                ' entry n as n-1.
                Result = vsuao.Connect(LineNo, oHoldValue, Me.ListAudioIn.SelectedIndex - 1, _
                                            Me.ListAudioOut.SelectedIndex - 1)

                ' On failure ErrorMessages runs, but the display still changes to "Dial to" on the
                ' next line.
                If Result = False Then ErrorMessages()
                lblScrDisplay.Text = "Dial to"
            End If

        Catch ex As Exception

            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Works in one of two modes, chosen by vboolCheckStartConference. In conference mode it takes
    ''' every held line off hold and ignores vLineNo. In transfer mode it holds every other busy
    ''' line that is not yet held, then takes vLineNo off hold. The flag is not reset here.
    ''' </summary>
    Private Sub UpdateListLine(ByVal vLineNo As Int64)

        Dim i As Integer

        Try

            i = 0
            If vboolCheckStartConference = True Then
                'for Unhold the line and conference the line
                For i = 0 To Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineHold(i) Then
                        vsuao.UnHoldLine(i)
                    End If
                Next

            Else
                'for transfer
                For i = 0 To Int(vintVoIpSipTotalLine) - 1
                    ' The target line is skipped so that it is never put on hold by this loop.
                    If i <> vLineNo Then
                        If vsuao.IsLineBusy(i) And Not vsuao.IsLineHold(i) Then
                            vsuao.HoldLine(i)
                        End If
                    End If
                Next
                'Unhold the line
                If vsuao.IsLineHold(vLineNo) = True Then
                    vsuao.UnHoldLine(vLineNo)
                End If
            End If

        Catch ex As Exception

            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Only clears the number when the box is enabled; otherwise the button does nothing.
        If cmbNumberToDial.Enabled Then
            cmbNumberToDial.Text = ""
            cmbNumberToDial.Focus()
        End If
    End Sub

    Private Sub frmDeskPhoneLite_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

    Private Sub frmDeskPhoneLite_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Minimizing hides the form and its taskbar button and shows NotifyIcon1 instead.
        If WindowState = FormWindowState.Minimized Then  'If the window was minimized
            ShowInTaskbar = False   'Hide the taskbar
            Me.Hide()  'hide the program
            NotifyIcon1.Visible = True  'Make the notifyicon visible
        End If
    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner in screen coordinates. MouseMove
    ''' keeps this offset fixed: with Left 100 and cursor X 130, mousex is 30, and a cursor at X 200
    ''' moves Left to 170.
    ''' </summary>
    Private Sub Panel30_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub Panel30_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub Panel30_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseUp
        ' Ends the drag; further mouse moves over the panel no longer move the form.
        drag = False
    End Sub

    ''' <summary>
    ''' Forwards a waiting call dropped from the queue grid. The number comes from the dragged row's
    ''' first cell, with the agent's extension and group as the other two values. The call is
    ''' inserted only when all three values are non-empty. Any exception, such as non-row data or an
    ''' empty cell, is swallowed without being logged.
    ''' </summary>
    Private Sub PanelScreen_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PanelScreen.DragDrop

        Try

            ' DragEventArgs gives screen coordinates, so they are turned into grid client
            ' coordinates before the hit test. dragIndex is -1 when the point is not over a row.
            Dim clientpoint As Point = dgrdListQueueTime.PointToClient(New Point(e.X, e.Y))
            dragIndex = dgrdListQueueTime.HitTest(clientpoint.X, clientpoint.Y).RowIndex

            If e.Effect = DragDropEffects.Copy Then

                Dim row As DataGridViewRow = e.Data.GetData(GetType(System.Windows.Forms.DataGridViewRow))

                Dim varPhoneClientToCallForwarding As String
                Dim varIdLineUserForwardedCall As String
                Dim varIdGroupLineUserForwardedCall As String

                varPhoneClientToCallForwarding = ""

                varIdLineUserForwardedCall = ""

                varIdGroupLineUserForwardedCall = ""

                ' The first cell of the dragged row is taken as the client's phone number.
                If Not row.Cells(0).Value.ToString().Trim() = "" Then
                    varPhoneClientToCallForwarding = row.Cells(0).Value.ToString().Trim()
                End If

                varIdLineUserForwardedCall = lblExtension.Text.Trim()

                varIdGroupLineUserForwardedCall = CCDExVariables.gvstrGralUserLoggedInEnployeeGroupMonitoring.Trim()


                ' VB's And evaluates every test here, and all three must be non-blank for the
                ' forwarding record to be inserted.
                If Not varPhoneClientToCallForwarding.Trim() = "" And Not varIdLineUserForwardedCall.Trim() = "" And Not varIdGroupLineUserForwardedCall.Trim() = "" Then
                    InsertCustomerCallForwarded(varPhoneClientToCallForwarding.Trim(), varIdLineUserForwardedCall.Trim(), varIdGroupLineUserForwardedCall.Trim(), 1)

                End If


            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub PanelScreen_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PanelScreen.DragEnter

        ' Any data entering the panel is offered a copy. Data that is not a grid row gives Nothing
        ' from GetData in DragDrop, and the error that follows is swallowed there.
        e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub ProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        ' The meters are set straight from the current speaker and microphone levels on each tick.
        Me.SpkProgBar.Value = vsuao.GetSpkSoundLevel()
        Me.MicProgBar.Value = vsuao.GetMicSoundLevel()

        ' Level values set elsewhere are applied here once, after which the flag is cleared so the
        ' slider is not reset on later ticks.
        If vboolSetTBLevelValue = True Then
            vboolSetTBLevelValue = False

            Me.tbSpeaker.Value = vlngTbLevelValueToSet
            Me.tbSpeaker.Refresh()
        End If

        If vboolMicSetTBLevelValue = True Then
            vboolMicSetTBLevelValue = False
            Me.tbMicphone.Value = vlngMicTbLevelValueToSet
            Me.tbMicphone.Refresh()
        End If

        ' While a predictive campaign runs, dialer status is checked on every tick. Otherwise it
        ' is checked once per vBoolchkStatusDialer request, and only during an outbound dialer
        ' call.
        If vboolTimerStatusDialerEnabled Then
            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted = True Then
                Me.StatusDialerOutBoundVoIP()
            Else
                If vBoolchkStatusDialer = True Then
                    vBoolchkStatusDialer = False
                    If CCDExVariables.gmboolvarDialerOnOutBoundCall = True Then
                        Me.StatusDialerOutBoundVoIP()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TimerNotify_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerNotify.Tick

        Try

            ' The duration shown belongs to the line picked in cboLineSel. A selected index of -1
            ' throws, and the error is logged as 320107 by the outer Catch.
            If m_vboolShowCallDurationEnabledArray(Me.cboLineSel.SelectedIndex) = True Then

                Dim strDuration As String = ""

                Try
                    ' If the elapsed time can't be computed, strDuration stays empty and the label
                    ' is cleared.
                    strDuration = ElapsedTimeMS(m_vdteOutboundCallAgentStartTime(Me.cboLineSel.SelectedIndex), Now())
                Catch ex As Exception

                End Try

                ' Keeps at most the first 8 characters of the trimmed duration text.
                lblDuration.Text = Strings.Left(strDuration.Trim, 8)
            Else
                lblDuration.Text = ""
            End If

            If Me.m_vboolAgentOffLineQueueTimeOn = True Then
                ' Both ends are cut to whole seconds before the subtraction, so any fractional
                ' seconds are dropped while the date is kept.
                Dim vdteNowOffLine As Date = Now
                ' For example, a start of 10:00:00.7 and a time now of 10:00:05.2 become 10:00:00
                ' and 10:00:05, so 5 seconds is shown instead of 4.5.
                m_vstrDurationForAgentOffLineQueueTimeStart = ElapsedTimeMS(New Date(m_vdteAgentOffLineQueueTimeStart.Ticks - (m_vdteAgentOffLineQueueTimeStart.Ticks Mod TimeSpan.TicksPerSecond)), New Date(vdteNowOffLine.Ticks - (vdteNowOffLine.Ticks Mod TimeSpan.TicksPerSecond)))

                ' The panel is placed and shown only while it is hidden, so later ticks do not
                ' move it again.
                If Me.tlpQueueOffLine.Visible = False Then
                    Me.tlpQueueOffLine.BringToFront()

                    Me.tlpQueueOffLine.Top = 190
                    Me.tlpQueueOffLine.Left = 10
                    Me.tlpQueueOffLine.Visible = True

                End If
                Me.lblQueueOffTimer.Text = "Elapsed Time : " & m_vstrDurationForAgentOffLineQueueTimeStart

                ' Switches between red and black on each tick to make the timer blink. Any other
                ' color is left as it is, so the blink only runs once the label is red or black.
                If Me.lblQueueOffTimer.ForeColor = Color.Red Then
                    Me.lblQueueOffTimer.ForeColor = Color.Black
                ElseIf Me.lblQueueOffTimer.ForeColor = Color.Black Then
                    Me.lblQueueOffTimer.ForeColor = Color.Red
                End If

            End If


        Catch ex As Exception
            UpdateLog("Error 320107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' On each tick it refreshes column 1 of the line list. The checks run in this priority: close,
    ''' playing, hold, busy, then free. It then works out one agent status, busy, Wrap time or Idle,
    ''' for the idle counters and the periodic station-status update.
    ''' </summary>
    Private Sub TimerTick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTick.Tick
        Dim vCurListStatus As String = ""
        Dim pnItem As Integer = 0, nItem As Integer, vCallStatusTapex As String = ""
        Dim objItem As System.Windows.Forms.ListViewItem.ListViewSubItem, vboolListenerEnabled As Boolean = False
        Dim vIdleStatus As String = "", vboolUpdateIdleHasStarted As Boolean = False
        ' Static, so it keeps its value across ticks. It marks that the current idle stretch has
        ' already been counted, and a busy tick clears it.
        Static vboolUpdateHasStarted As Boolean = False

        ' The list is built only while it is empty, with m_nTotalLine rows and three "free"
        ' subitems each. Str puts a leading space on the row labels, so the first row is " 1".
        If ListViewLineStatus.Items.Count = 0 Then
            For nItem = 0 To m_nTotalLine - 1
                ListViewLineStatus.Items.Add(Str(nItem + 1))
                For pnItem = 0 To 2
                    objItem = New System.Windows.Forms.ListViewItem.ListViewSubItem
                    objItem.Text = "free"
                    ListViewLineStatus.Items(nItem).SubItems.Add(objItem)
                Next pnItem
            Next nItem
        End If

        For nItem = 0 To m_nTotalLine - 1
            vCurListStatus = ListViewLineStatus.Items(nItem).SubItems(1).Text
            If vsuao.IsLineOpen(nItem) = False Then
                ' Text is written only when the current text does not already contain the word, so
                ' an unchanged state leaves the item as it is.
                If vCurListStatus.IndexOf("close") = -1 Then
                    ListViewLineStatus.Items(nItem).SubItems(1).Text = "close"
                End If
            ElseIf vsuao.IsLineBusy(nItem) Then
                If vsuao.IsWaveFilePlaying(nItem) Then
                    If vCurListStatus.IndexOf("playing") = -1 Then
                        ListViewLineStatus.Items(nItem).SubItems(1).Text = "playing"
                    End If
                ElseIf vsuao.IsLineHold(nItem) Then
                    If vCurListStatus.IndexOf("hold") = -1 Then
                        ListViewLineStatus.Items(nItem).SubItems(1).Text = "hold"
                    End If
                Else
                    If vCurListStatus.IndexOf("busy") = -1 Then
                        ListViewLineStatus.Items(nItem).SubItems(1).Text = "busy"
                    End If
                End If
            Else
                If vCurListStatus.IndexOf("free") = -1 Then
                    ListViewLineStatus.Items(nItem).SubItems(1).Text = "free"
                End If
            End If
        Next nItem

        Try
            ' The first line that is not free makes the status busy and ends the loop. When every
            ' line is free, the last pass sets Idle, or Wrap time during a preview campaign whose
            ' agent wrap-up time has started.
            For nItem = 0 To m_nTotalLine - 1
                vCallStatusTapex = ListViewLineStatus.Items(nItem).SubItems(1).Text
                If InStr(vCallStatusTapex, "free") = 0 Then
                    vboolListenerEnabled = True
                    vIdleStatus = "busy"
                    vCurListStatus = "busy"
                    vboolUpdateHasStarted = False
                    Exit For
                Else
                    vCurListStatus = "free"
                    If vgBoolPreviewDialerCampaignStarted = True And m_vboolAgentWrapupTimeEnabledCampaign = True And vgBoolProgressiveWrapTimeStarted = True Then
                        vIdleStatus = "Wrap time"
                        vCurListStatus = "Wrap time"
                        vboolListenerEnabled = False
                        vboolUpdateIdleHasStarted = False
                    Else
                        vIdleStatus = "Idle"
                        vCurListStatus = "free"
                        vboolListenerEnabled = False
                        vboolUpdateIdleHasStarted = False
                    End If

                End If
            Next nItem

            ' An idle stretch is counted once. For ticks that read free, free, busy, free, the
            ' idle count goes up twice and the idle start time is reset each time.
            If vIdleStatus = "Idle" Then
                If vboolUpdateHasStarted = False Then

                    vboolUpdateHasStarted = True
                    m_varLoginDialerStartIdleTime = Now
                    m_vcntMonDialerTotalTimesIdle = m_vcntMonDialerTotalTimesIdle + 1
                    If m_vboolVoipStationRegisteredSuscessfull = True Then
                        vintPDStatuscallActivatedWebBrowserLoadDialogBox = 1
                    End If

                End If
            End If
            If vIdleStatus = "busy" And vboolUpdateIdleHasStarted = False Then
                If m_gvboolEnabledUpdatedAgentIdleStatusLiveMonitoring = "Yes" Then

                    ' The end of the idle stretch is recorded only while no status update is
                    ' marked as running. Setting the flag also blocks the periodic update below;
                    ' in this file it is cleared again only in the Catch.
                    If vboolUpdateStatusCallStationRunning = False Then
                        vboolUpdateIdleHasStarted = True
                        m_varLoginDialerEndIdleTime = Now
                        vboolUpdateStatusCallStationRunning = True
                        If m_vboolVoipStationRegisteredSuscessfull = True Then
                            vintPDStatuscallActivatedWebBrowserLoadDialogBox = 2
                        End If

                    End If
                End If
            End If

            If vboolUpdateStatusCallStationRunning = False Then
                If m_gvboolEnabledUpdatedAgentStatusLiveMonitoring Then
                    ' Counts timer ticks. When the count passes
                    ' m_vlongTimeInSecondsForStatusUpdate the update is sent and the count
                    ' restarts, so a setting of 30 fires on the 31st tick. The count is reset
                    ' after 900, so a setting of 900 or more is never passed.
                    m_vlongCounterForStatusUpdate = m_vlongCounterForStatusUpdate + 1

                    If m_vlongCounterForStatusUpdate > 900 Then
                        m_vlongCounterForStatusUpdate = 0

                    End If

                    If m_vlongCounterForStatusUpdate > m_vlongTimeInSecondsForStatusUpdate Then
                        m_vlongCounterForStatusUpdate = 0

                        vboolUpdateStatusCallStationRunning = True
                        ' nItem keeps its value from the loop above: when a line was not free, it
                        ' is the index of the first such line.
                        vstrStatusCallTypeTalkingNow = varCallTypeRecordingCallNow(nItem)
                        Call UpdateStatusCallStationMon(vIdleStatus)
                    End If

                End If
            End If

        Catch ex As Exception
            UpdateLog(ex.Message, CurDir.Trim & "\Logfile.txt")
            ' Clears the running flag after an error so that a later tick can start an update
            ' again.
            vboolUpdateStatusCallStationRunning = False
        End Try
    End Sub

    Private Sub TrackBarPlayback_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarPlayback.ValueChanged

    End Sub

    Private Sub TrackBarRecording_ValueChanged(sender As Object, e As EventArgs) Handles TrackBarRecording.ValueChanged

    End Sub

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
        ' Lets through digits, '.', '*', '#' and control keys such as Backspace. Any other key is
        ' dropped because it is marked handled.
        If (Not Char.IsDigit(e.KeyChar)) And CStr(e.KeyChar) <> "." And CStr(e.KeyChar) <> "*" And CStr(e.KeyChar) <> "#" And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True ''bloqueamos el ingreso por teclado
        End If
    End Sub

    Private Sub cmbNumberToDial_MouseMove(sender As Object, e As MouseEventArgs) Handles cmbNumberToDial.MouseMove
        ' Hides the speaker volume panel that hovering over the speaker mark shows.
        PanelSpk.Visible = False
    End Sub

    Private Sub dgrdListQueueTime_CellContentClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrdListQueueTime.CellContentClick

    End Sub

    Private Sub lblClickDial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClickDial.Click
        ' A blank client phone does nothing. Otherwise the number is copied into the box and
        ' dialed through the same path as the direct-dial button.
        If Me.txtPhoneClient.Text.Trim = "" Then Exit Sub
        Me.cmbNumberToDial.Text = txtPhoneClient.Text.Trim
        Call DialDirect_Click(sender, e)
    End Sub

    Private Sub pictOffLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictOffLine.Click

    End Sub

    Private Sub pictOffLine_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictOffLine.DoubleClick


        Try

            ' A double-click shows the microphone panel at a fixed position only while it is
            ' hidden; when the panel is already visible, nothing changes.
            If tbpMicSound.Visible Then

            Else
                tbpMicSound.BringToFront()
                tbpMicSound.Top = 403
                tbpMicSound.Left = 90
                tbpMicSound.Visible = True


            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tbBalancePlayB_ValueChanged(sender As Object, e As EventArgs) Handles tbBalancePlayB.ValueChanged

    End Sub

    Private Sub tbBalanceRec_ValueChanged(sender As Object, e As EventArgs) Handles tbBalanceRec.ValueChanged

    End Sub

    Private Sub tbSpeaker_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbSpeaker.MouseMove
        Try
            vTbSoundLevelToolTip = tbSpeaker.Value
            ' The tooltip shows the slider as a percentage of vTbSoundTotal: a value of 30 out of
            ' 60 shows "50%". Errors are ignored.
            vTbSoundPercentToolTip = (vTbSoundLevelToolTip * 100) / vTbSoundTotal
            vToolTipVolume.SetToolTip(tbSpeaker, vTbSoundPercentToolTip.ToString().Trim() & "%")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tbSpeaker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSpeaker.ValueChanged
        ' A change made while vboolSettingInitSoundT is set only clears that flag, so setting the
        ' slider during setup does not change device volumes.
        If Not vboolSettingInitSoundT Then
            vboolSettingInitSoundA = True
            vboolSettingInitSoundH = True
            For Each dev In DevCol
                ' Each device has its own Try, so an error on one device does not stop the others
                ' from being set.
                Try
                    ' Only devices whose friendly name is exactly "speakers" or "headphones",
                    ' ignoring case and surrounding spaces, are changed. For either one, the "x"
                    ' mark on lblimgspk is cleared.
                    If dev.FriendlyName.ToLower().Trim() = "speakers" Then
                        If lblimgspk.Text = "x" Then
                            lblimgspk.Text = ""
                        End If
                        If dev.State.ToString().Trim().ToLower() = "active" Then
                            vTbSoundLevel = tbSpeaker.Value
                            vTbSoundPercent = (vTbSoundLevel * 100) / vTbSoundTotal
                            vSnSoundPercent = vTbSoundPercent
                            vSnSoundLevel = vSnSoundPercent * vSnSoundTotal / 100
                            ' The endpoint volume is a scalar from 0 to 1, hence the division by
                            ' 100: a slider at 40 out of 100 gives 40% and a scalar of 0.4.
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = vSnSoundPercent / 100
                        End If
                    ElseIf dev.FriendlyName.ToLower().Trim() = "headphones" Then
                        If lblimgspk.Text = "x" Then
                            lblimgspk.Text = ""
                        End If
                        If dev.State.ToString().Trim().ToLower() = "active" Then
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

    Private Sub BtnDialPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDialPad0.Click, BtnDialPad1.Click, BtnDialPad2.Click, BtnDialPad3.Click, BtnDialPad4.Click, BtnDialPad5.Click, BtnDialPad6.Click, BtnDialPad7.Click, BtnDialPad8.Click, BtnDialPad9.Click, BtnDialPadStar.Click, BtnDialPadNo.Click
        ' Each keypad button's own text is the character passed on, so all twelve buttons can
        ' share one handler.
        SetBtnDialPad(CType(sender, Button).Text)
    End Sub

    ''' <summary>
    ''' Started after a failed dialer call (OnRequestFailureResponse): dials the next number of
    ''' the list unless the dialer was stopped.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disables itself at once, so each start of the timer produces at most one redial.
        Timer2.Enabled = False
        ' vIntchkRunCaller is reset before cmdStartDialer runs, so the next redial needs a fresh
        ' request from outside this handler.
        If vIntchkRunCaller = 1 And vboolStopDialerButtonPressed = False Then
            vIntchkRunCaller = 0
            cmdStartDialer()
        End If
    End Sub

    ''' <summary>
    ''' The title strip's close: as the Exit button, the station goes off line and the program ends.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        tstBtnExit_Click(sender, e)
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The speaker mark: mutes the speaker, or takes the mute off; the red mark shows while muted.
    ''' </summary>
    Private Sub lblimgmuteon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblimgmuteon.Click, lblimgmuteon.DoubleClick, lblimgspk.DoubleClick
        ' The checkbox is flipped before SpeakerMuteRemote runs, and the red mark then follows its
        ' new state.
        chkMuteSpk.Checked = Not chkMuteSpk.Checked
        SpeakerMuteRemote()
        lblimgmuteon.Visible = chkMuteSpk.Checked
    End Sub

    ''' <summary>
    ''' The speaker volume pop-up (PanelSpk), hidden again by the number box's mouse handler.
    ''' </summary>
    Private Sub lblimgspk_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblimgspk.MouseHover, lblimgmuteon.MouseHover
        ' Brought to front before it is shown, so the panel appears above the controls it
        ' overlaps.
        PanelSpk.BringToFront()
        PanelSpk.Visible = True
    End Sub

    ''' <summary>
    ''' Call-back reminder: every vintReminderCallBackTimeCount ticks (seconds) the call-backs
    ''' due today are written to the call-center log and shown on the display
    ''' (ShowTodayCallBackPending).
    ''' </summary>
    Private Sub TimerRemember_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRemember.Tick
        ' Counts ticks toward the reminder. With a count of 300, the pending list is shown on the
        ' 300th tick and counting restarts; a count of 0 or less fires on every tick.
        vintReminderCallBackTimeCounter = vintReminderCallBackTimeCounter + 1
        If vintReminderCallBackTimeCounter >= vintReminderCallBackTimeCount Then
            vintReminderCallBackTimeCounter = 0
            ShowTodayCallBackPending()
        End If
    End Sub

    Private Sub cmbNumberToDial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumberToDial.TextChanged
        ' Any edit to the number restarts the logoff idle counter.
        CCDExVariables.varTimeCountForLogoffTimer = 0
    End Sub

    Private Sub txtClientName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClientName.TextChanged

    End Sub

    ''' <summary>
    ''' The agent desktop's TimerRefresh without the remote commands (TimerRefreshAux polls those
    ''' here): the automatic re-register.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        ' The timer is stopped while the work runs and restarted at the end, so a slow line reset
        ' is not re-entered by the next tick.
        TimerRefresh.Enabled = False

        If ModuloVariables.m_gvintEnabledAutoRegister = 1 Then
            ' Counts only while auto-register is active and no attempt is under way. The attempt
            ' flag set below is not cleared in this handler.
            If m_gboolAutoRegisterIsActive = True And m_gboolAutoRegisterIsTrying = False Then
                m_gintTimerCountAutoRegister = m_gintTimerCountAutoRegister + 1
                If m_gintTimerCountAutoRegister >= ModuloVariables.m_gvintTimeToAutoRegister Then
                    m_gboolAutoRegisterIsTrying = True
                    m_gintTimerCountAutoRegister = 0
                    '311Ago
                    If CCDExVariables.m_gvintEnabledRegisterFailOver = True Then
                        ' With failover on, every second attempt uses the backup server account
                        ' and the others use the selected account: attempts 1, 2 and 3 use the
                        ' selected, backup and selected accounts in turn.
                        vintCounterRegisterFailOver = vintCounterRegisterFailOver + 1
                        If vintCounterRegisterFailOver = 2 Then
                            vintCounterRegisterFailOver = 0
                            SetConfigurationSipServerSettings(CCDExVariables.m_gvstrSipServerAccountSelectedBackupFailOver.Trim)
                            ' The account hostname is looked up again when the general login
                            ' parameters are off or the login user id is blank.
                            If vboolUseGeneralVoIpSipLoginParameters = False Or vstrVoIpSipLoginUserId.Trim = "" Then
                                FindSipUserAccountHostname()
                            End If
                        Else
                            SetConfigurationSipServerSettings(CCDExVariables.vstrSipServerAccountSelected.Trim)
                            If vboolUseGeneralVoIpSipLoginParameters = False Or vstrVoIpSipLoginUserId.Trim = "" Then
                                FindSipUserAccountHostname()
                            End If
                        End If
                    End If
                    ' Runs on every attempt, whether or not failover is enabled.
                    mnuResetLine()
                End If
            End If
        End If

        TimerRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' The drag of a waiting call starts when the mouse leaves this rectangle round the row
    ''' pressed (dgrdListQueueTime_MouseMove).
    ''' </summary>
    Private Sub dgrdListQueueTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgrdListQueueTime.MouseDown
        ' The hit test gives -1 outside the rows, and then an empty rectangle means no drag can
        ' start.
        fromIndex = dgrdListQueueTime.HitTest(e.X, e.Y).RowIndex
        If fromIndex >= 0 Then
            ' Centers a DragSize rectangle on the press point: with a 4 by 4 drag size and a press
            ' at (50, 20), the rectangle starts at (48, 18).
            dragRect = New Rectangle(New Point(e.X - (SystemInformation.DragSize.Width \ 2), e.Y - (SystemInformation.DragSize.Height \ 2)), SystemInformation.DragSize)
        Else
            dragRect = Rectangle.Empty
        End If
    End Sub

End Class
