' Drives transfer, three-way conference and offline-queue actions for the call-center form,
' working the phone lines through the vsuao line object. The transfer and conference buttons each
' take two clicks: the first sets vboolEnabledDialTo, sets the "to" prompt and a mode code in
' vboolTransferConferenceCallActivate, and the second acts only once the matching done flag is
' True. Which action the second click takes depends on how many lines are busy and whether one is
' on hold. Form-wide state such as LineNo, m_gvlngTotalLinesOpenNow and the per-line client and
' recording arrays is shared with other parts of the form. TimerNotify refreshes the call-duration
' label and, while the agent is offline from the queue, shows and flashes the elapsed-time panel.
Imports AxVAXSIPUSERAGENTOCXLib

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First click enters "Transfer to" mode with mode code 1. A later click acts only when
    ''' vboolTransferCallDone is True, and this file only ever sets that flag to False. With two or
    ''' more busy lines and one held, it joins the held line with the selected one. With one busy
    ''' line and none held, it does a blind transfer. With one busy line that is held, it dials a
    ''' consultation call.
    ''' </summary>
    Private Sub BnTransferDial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnTransferDial.Click

        Dim vResult As Object
        Dim vstrNumberToTransfer As String = ""
        Dim vSipAddress As Object
        Dim vboolCountLine As Boolean
        Dim v As Int64 = 0

        Dim vLineCounter As Int64 = 0

        Dim vLinePositionHold As Int64 = 0
        Dim vOtherLineHolded As Boolean

        vOtherLineHolded = False
        vboolCountLine = False

        Try

            CCDExVariables.m_gboolDialerDialToActivated = False
            If vboolEnabledDialTo = False Then
                lblScrDisplay.Text = "Transfer to"
                vboolTransferConferenceCallActivate = 1
                vboolTransferCallDone = False
                Me.cmbNumberToDial.Text = ""
                vboolEnabledDialTo = True
                CCDExVariables.m_gboolDialerDialToActivated = True
                Me.cmbNumberToDial.Focus()

            ElseIf vboolTransferCallDone = True Then
                For v = 0 To Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineBusy(v) = True Then
                        vLineCounter = vLineCounter + 1
                        If vLineCounter >= 2 Then
                            vboolCountLine = True
                            Exit For
                        End If
                    End If
                Next v

                ' Records the first line that is both busy and held. vLinePositionHold is
                ' meaningful only when vOtherLineHolded is True.
                For v = 0 To Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then

                        vLinePositionHold = v

                        vOtherLineHolded = True
                        Exit For
                    End If
                Next v

                If vLineCounter > 1 Then
                    If vOtherLineHolded = True Then

                        ' The line selected in the combo box is the one that is joined and then
                        ' dropped.
                        LineNo = Me.cboLineSel.SelectedIndex

                        ' This scans in the same order and with the same test as the earlier loop,
                        ' so unless line state changed in between, the first match is
                        ' vLinePositionHold and the Else branch unholds it before the join.
                        For v = 0 To Int(vintVoIpSipTotalLine) - 1
                            If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then
                                If vLinePositionHold <> v Then

                                    Exit For

                                Else
                                    'Otherwise unhold the other line
                                    vsuao.UnHoldLine(v)
                                    Exit For
                                End If

                            End If

                        Next v

                        ' Failures from the line object are reported through ErrorMessages, and
                        ' the sequence continues regardless.
                        vResult = vsuao.JoinTwoLine(vLinePositionHold, LineNo)
                        If vResult = False Then ErrorMessages()

                        ' Pauses for 225 ms between the join and the disconnect, which blocks the
                        ' UI thread.
                        System.Threading.Thread.Sleep(225)

                        vResult = vsuao.Disconnect(LineNo)
                        If vResult = False Then ErrorMessages()

                        m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
                        ' Clamps the open-line count so that a decrement from 0 becomes 0, not -1.
                        If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0

                        fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)

                        CCDExVariables.varStrStatusUserAccionFromDialerAuto = "TRANSFERED"
                        ' Any recording running on the dropped line is stopped, using that line's
                        ' stored file name.
                        If vBoolOnRecordingCall(LineNo) = True Then
                            fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(LineNo), LineNo)
                        End If
                        vboolTransferConferenceCallActivate = 0
                        RefreshSelectedLine()
                        ' After the refresh, the dial box is refilled with the selected line's
                        ' client number, taken from the outbound or inbound array according to
                        ' that line's call type.
                        If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then
                            Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)
                        Else
                            Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)
                        End If

                        lblScrDisplay.Text = "Dial to"
                        ' Leaves transfer mode: -1 clears the remembered source line and the dial
                        ' prompt resets.
                        vintLineNo2ToTrnasferFrom = -1
                        vboolEnabledDialTo = False

                    End If

                ElseIf vLineCounter = 1 Then

                    If vOtherLineHolded = False Then

                        'Transfer normal
                        If Me.cmbNumberToDial.Text.Trim <> "" Then

                            ' The typed number goes through vfullDialString, and the result
                            ' becomes the user part of the SIP URI, giving sip:<dial
                            ' string>@<proxy>.
                            vstrNumberToTransfer = vfullDialString(Me.cmbNumberToDial.Text.Trim)

                            System.Threading.Thread.Sleep(50)

                            If Me.cmbNumberToDial.Text.Trim = "" Then
                                Exit Sub
                            End If

                            vSipAddress = "sip:" + vstrNumberToTransfer + "@" + vstrVoIpSIPProxyServer

                            LineNo = Me.cboLineSel.SelectedIndex
                            ' TransferCall hands the selected line's call to the new URI, and the
                            ' line is then disconnected here. The same bookkeeping as the join
                            ' path follows.
                            vResult = vsuao.TransferCall(LineNo, vSipAddress)
                            If vResult = False Then ErrorMessages()

                            System.Threading.Thread.Sleep(225)

                            LineNo = Me.cboLineSel.SelectedIndex
                            vResult = vsuao.Disconnect(LineNo)
                            If vResult = False Then ErrorMessages()

                            m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
                            If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0

                            fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)

                            CCDExVariables.varStrStatusUserAccionFromDialerAuto = "TRANSFERED"
                            If vBoolOnRecordingCall(LineNo) = True Then
                                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(LineNo), LineNo)
                            End If

                            vboolTransferConferenceCallActivate = 0
                            Me.cmbNumberToDial.Text = ""

                            lblScrDisplay.Text = "Dial to"
                            vintLineNo2ToTrnasferFrom = -1
                            vboolEnabledDialTo = False

                        End If
                    Else

                        If Me.cmbNumberToDial.Text.Trim <> "" Then
                            If Me.cmbNumberToDial.Text.Trim = "" Then
                                Exit Sub
                            End If

                            vstrNumberToTransfer = vfullDialString(Me.cmbNumberToDial.Text.Trim)

                            System.Threading.Thread.Sleep(50)

                            vSipAddress = "sip:" + vstrNumberToTransfer + "@" + vstrVoIpSIPProxyServer

                            ' FindLine returns -1 when no line is free, and that case stops here
                            ' before any per-line array is written.
                            LineNo = FindLine()

                            If LineNo = -1 Then
                                MsgBox("No line is free")
                                Exit Sub
                            End If

                            ' Stores the dialled number for the new line so that outbound
                            ' recording settings and later refreshes can use it.
                            varPDPhoneClientCallingNow(LineNo) = Me.cmbNumberToDial.Text
                            varPDNameClientCallingNow(LineNo) = ""
                            SetRecordingParamsOnOutBound(LineNo)

                            ' Each audio list index is shifted down by one before being passed as
                            ' the device argument, so the first list entry maps to -1.
                            vResult = vsuao.Connect(LineNo, vSipAddress, Me.ListAudioIn.SelectedIndex - 1, _
                                                            Me.ListAudioOut.SelectedIndex - 1)
                            If vResult = False Then ErrorMessages()

                            System.Threading.Thread.Sleep(50)

                        End If
                    End If

                ElseIf vLineCounter = 0 Then

                End If

            End If

        Catch ex As Exception

            ' Every exception in the handler is written with its code to Logfile.txt in the
            ' current directory rather than shown to the user.
            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Toggles the agent's offline-queue state and copies it to CCDExVariables. Turning it on
    ''' stamps the start time that TimerNotify measures from. Turning it off hides the panel and
    ''' reports "Wrap-up" if wrap-up time is running, otherwise "Restarting".
    ''' </summary>
    Private Sub BnForwardTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnForwardTo.Click

        Try

            Me.m_vboolAgentOffLineQueueTimeOn = Not Me.m_vboolAgentOffLineQueueTimeOn
            CCDExVariables.vboolPDAgentPausedQueueWebBrowserLoadDialogBox = Me.m_vboolAgentOffLineQueueTimeOn

            If Me.m_vboolAgentOffLineQueueTimeOn = True Then
                m_vdteAgentOffLineQueueTimeStart = Now
                UpdateStatusCallStationMon2("Offline Queue")
            Else
                Me.tlpQueueOffLine.Visible = False

                If Me.m_vboolAgentOffLineWrapupTimeOn = True Then
                    UpdateStatusCallStationMon2("Wrap-up")
                Else
                    UpdateStatusCallStationMon2("Restarting")
                End If

            End If

        Catch ex As Exception

            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' If two lines are already busy, it unholds every held busy line and exits, without touching
    ''' conference mode. Otherwise the first click enters "Conference to" mode with mode code 2. The
    ''' second click, once vboolCallConferenceDone is True, dials the typed number on a free line.
    ''' </summary>
    Private Sub BnThreeWay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnThreeWay.Click

        Dim vboolCountLine As Boolean = False

        Dim vLineCounter As Int64
        Dim v As Int64

        Dim vDialString As String
        Dim oHoldValue

        Try

            CCDExVariables.m_gboolDialerDialToActivated = False
            ' vLineCounter starts at 0 as an Int64 default, and the loop stops as soon as two busy
            ' lines are seen.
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
                    If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then
                        vsuao.UnHoldLine(v)
                    End If
                Next v
                Exit Sub
            End If

            If vboolEnabledDialTo = False Then
                lblScrDisplay.Text = "Conference to"
                vboolTransferConferenceCallActivate = 2
                vboolCallConferenceDone = False
                Me.cmbNumberToDial.Text = ""
                vboolEnabledDialTo = True

                CCDExVariables.m_gboolDialerDialToActivated = True
                Me.cmbNumberToDial.Focus()

            ElseIf vboolCallConferenceDone = True Then
                ' An empty dial box leaves conference mode armed, so the user can type and click
                ' again.
                If Me.cmbNumberToDial.Text.Trim = "" Then Exit Sub
                vboolEnabledDialTo = False

                vDialString = vfullDialString(Me.cmbNumberToDial.Text.Trim)

                System.Threading.Thread.Sleep(50)

                oHoldValue = "sip:" + vDialString + "@" + vstrVoIpSIPProxyServer

                LineNo = FindLine()

                If LineNo = -1 Then
                    MsgBox("No line is free. Please try again.")
                    Exit Sub

                Else
                    ' Setting this flag makes UpdateListLine take its conference branch, which
                    ' unholds every held line before the new call is connected.
                    vboolCheckStartConference = True
                    UpdateListLine(LineNo)

                End If

                varPDPhoneClientCallingNow(LineNo) = Me.cmbNumberToDial.Text
                varPDNameClientCallingNow(LineNo) = ""
                SetRecordingParamsOnOutBound(LineNo)

                Result = vsuao.Connect(LineNo, oHoldValue, Me.ListAudioIn.SelectedIndex - 1, _
                                            Me.ListAudioOut.SelectedIndex - 1)

                If Result = False Then ErrorMessages()
                lblScrDisplay.Text = "Dial to"
            End If

        Catch ex As Exception

            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Works in two modes chosen by vboolCheckStartConference. In conference mode it unholds every
    ''' held line. Otherwise it holds every busy, unheld line except vLineNo and then unholds
    ''' vLineNo, so that only that line stays live.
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

    ''' <summary>
    ''' Forces the offline-queue state off, whatever it was, and follows the same steps as turning
    ''' it off in BnForwardTo, but logs under its own error code.
    ''' </summary>
    Private Sub btnRestartQOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartQOff.Click

        Try

            Me.m_vboolAgentOffLineQueueTimeOn = False
            CCDExVariables.vboolPDAgentPausedQueueWebBrowserLoadDialogBox = Me.m_vboolAgentOffLineQueueTimeOn

            Me.tlpQueueOffLine.Visible = False

            If Me.m_vboolAgentOffLineWrapupTimeOn = True Then
                UpdateStatusCallStationMon2("Wrap-up")
            Else
                UpdateStatusCallStationMon2("Restarting")
            End If

        Catch ex As Exception

            UpdateLog("Error 320105 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Runs both displays on each tick. The selected line's index is used to read the duration flag
    ''' and start-time arrays, and the offline panel is updated only while the offline-queue flag is
    ''' set.
    ''' </summary>
    Private Sub TimerNotify_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerNotify.Tick

        Try

            If m_vboolShowCallDurationEnabledArray(Me.cboLineSel.SelectedIndex) = True Then

                Dim strDuration As String = ""

                ' If ElapsedTimeMS throws, strDuration stays empty and the label is cleared
                ' instead of the whole tick failing.
                Try
                    strDuration = ElapsedTimeMS(m_vdteOutboundCallAgentStartTime(Me.cboLineSel.SelectedIndex), Now())
                Catch ex As Exception

                End Try

                ' Keeps at most the first eight characters of the trimmed duration text.
                lblDuration.Text = Strings.Left(strDuration.Trim, 8)
            Else
                lblDuration.Text = ""
            End If

            If Me.m_vboolAgentOffLineQueueTimeOn = True Then
                ' Both ends are cut to whole seconds before the subtraction, so any fractional
                ' seconds are dropped while the date is kept.
                Dim vdteNowOffLine As Date = Now
                ' For example, a start of 10:00:05.7 and a now of 10:00:09.2 become 10:00:05 and
                ' 10:00:09, so the elapsed time is 4 seconds rather than 3.5.
                m_vstrDurationForAgentOffLineQueueTimeStart = ElapsedTimeMS(New Date(m_vdteAgentOffLineQueueTimeStart.Ticks - (m_vdteAgentOffLineQueueTimeStart.Ticks Mod TimeSpan.TicksPerSecond)), New Date(vdteNowOffLine.Ticks - (vdteNowOffLine.Ticks Mod TimeSpan.TicksPerSecond)))

                ' The panel is placed at a fixed position and raised only when it first becomes
                ' visible, so later ticks update only its text and colour.
                If Me.tlpQueueOffLine.Visible = False Then
                    Me.tlpQueueOffLine.BringToFront()

                    Me.tlpQueueOffLine.Top = 190
                    Me.tlpQueueOffLine.Left = 10
                    Me.tlpQueueOffLine.Visible = True

                End If
                Me.lblQueueOffTimer.Text = "Elapsed Time : " & m_vstrDurationForAgentOffLineQueueTimeStart

                ' Flips the label between red and black on every tick to make it flash. If its
                ' colour is neither of these, it is left unchanged.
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

End Class
