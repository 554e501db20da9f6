' Runs part of a call-center phone form. Clicking a line picture makes that line current; if it
' was busy and on hold, it is taken off hold and every other busy, live line is held. A keep-alive
' timer reports agent status and rechecks sound devices, and the microphone bar sets the active
' microphone endpoint's volume through Core Audio. Clicking a custom label records its table and
' field in the vstrDefinedfield* fields and opens an editor; btnSaveNewLabel reads those fields to
' store the new text and reload the labels, so a save depends on an earlier label click. The
' checkbox handlers switch codecs and audio options on vsuao.
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports NAudio.CoreAudioApi
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports Microsoft.Office.Interop

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------
    '-Main program
    '------------------------------------------------------------------------------------------------
    Private Sub pictImgLine4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine4.Click

        ' An empty tag means the picture is not tied to a line, so the click does nothing.
        If pictImgLine4.Tag.ToString.Trim = "" Then Exit Sub

        Dim lngNumberLineIndex As Integer = 0

        Try

            If cboLineSel.Items.Count <> -1 Then

                ' The tag holds the zero-based line index as text and is converted implicitly to
                ' Integer, so tag "3" selects the fourth combo entry. A non-numeric tag, or an
                ' index past the combo's items, throws, and the empty Catch leaves the form
                ' unchanged.
                lngNumberLineIndex = pictImgLine4.Tag.ToString.Trim
                cboLineSel.SelectedIndex = lngNumberLineIndex

                '---------------------------------------------------
                'Check if selected line is hold and other line busy 
                'and active
                '---------------------------------------------------
                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                    ' Only a line that is busy and on hold starts the swap. Clicking a busy live
                    ' line or an idle line just selects it and updates the label below.
                    If vsuao.IsLineHold(cboLineSel.SelectedIndex) Then

                        '------------------------------------------
                        'unhold
                        vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                        ' The selected line is live again, so the hold button caption goes back to
                        ' offering Hold.
                        cmdHold.Text = "Hold"
                        fnCheckPickLineHold( _
                            cboLineSel.SelectedIndex)


                        ' Busy is checked again after unholding, because the call may have ended
                        ' in between. The dial box then shows that line's number: from the
                        ' outbound array when the line's call type is "OutBound", otherwise from
                        ' the inbound array.
                        If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then

                            If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)

                            Else

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)

                            End If

                        End If

                        ' The loop reuses lngNumberLineIndex as its counter and walks every
                        ' configured line, with the total truncated by Int. Each other line that
                        ' is busy and not already held is put on hold, so after the swap only the
                        ' chosen line is live. Idle or held lines are left alone.
                        For lngNumberLineIndex = 0 To Int(vintVoIpSipTotalLine) - 1
                            If lngNumberLineIndex <> cboLineSel.SelectedIndex Then
                                If vsuao.IsLineBusy(lngNumberLineIndex) Then
                                    If Not vsuao.IsLineHold(lngNumberLineIndex) Then

                                        '-------------------------------------------
                                        'Hold if anither line busy and not hold
                                        vsuao.HoldLine(lngNumberLineIndex)
                                        fnCheckPickLineHold( _
                                             lngNumberLineIndex)

                                    End If

                                End If

                            End If
                        Next

                    End If

                End If

            End If

            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1) + 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pictImgLine5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine5.Click

        ' Follows the same line-switch flow as pictImgLine4, driven by this picture's tag; an
        ' empty tag ends the click.
        If pictImgLine5.Tag.ToString.Trim = "" Then Exit Sub

        Dim lngNumberLineIndex As Integer = 0

        Try

            If cboLineSel.Items.Count <> -1 Then

                ' The tag text is the zero-based line index; a bad value throws into the empty
                ' Catch.
                lngNumberLineIndex = pictImgLine5.Tag.ToString.Trim
                cboLineSel.SelectedIndex = lngNumberLineIndex

                '---------------------------------------------------
                'Check if selected line is hold and other line busy 
                'and active
                '---------------------------------------------------
                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                    ' Only a busy, held line is unheld here; the loop below then holds the other
                    ' busy, live lines.
                    If vsuao.IsLineHold(cboLineSel.SelectedIndex) Then

                        '------------------------------------------
                        'unhold
                        vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                        cmdHold.Text = "Hold"
                        fnCheckPickLineHold( _
                            cboLineSel.SelectedIndex)


                        If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then

                            If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)

                            Else

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)

                            End If

                        End If

                        ' Every other busy, unheld line among the configured lines is held,
                        ' leaving the chosen line as the only live call.
                        For lngNumberLineIndex = 0 To Int(vintVoIpSipTotalLine) - 1
                            If lngNumberLineIndex <> cboLineSel.SelectedIndex Then
                                If vsuao.IsLineBusy(lngNumberLineIndex) Then
                                    If Not vsuao.IsLineHold(lngNumberLineIndex) Then

                                        '-------------------------------------------
                                        'Hold if anither line busy and not hold
                                        vsuao.HoldLine(lngNumberLineIndex)
                                        fnCheckPickLineHold( _
                                             lngNumberLineIndex)

                                    End If

                                End If

                            End If
                        Next

                    End If

                End If

            End If

            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1) + 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pictImgLine6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine6.Click

        ' Follows the same line-switch flow as the other picture handlers, keyed by this picture's
        ' tag.
        If pictImgLine6.Tag.ToString.Trim = "" Then Exit Sub

        Dim lngNumberLineIndex As Integer = 0

        Try

            If cboLineSel.Items.Count <> -1 Then

                lngNumberLineIndex = pictImgLine6.Tag.ToString.Trim
                cboLineSel.SelectedIndex = lngNumberLineIndex

                '---------------------------------------------------
                'Check if selected line is hold and other line busy 
                'and active
                '---------------------------------------------------
                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                    If vsuao.IsLineHold(cboLineSel.SelectedIndex) Then

                        '------------------------------------------
                        'unhold
                        vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                        cmdHold.Text = "Hold"
                        fnCheckPickLineHold( _
                            cboLineSel.SelectedIndex)


                        If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then

                            If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)

                            Else

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)

                            End If

                        End If

                        For lngNumberLineIndex = 0 To Int(vintVoIpSipTotalLine) - 1
                            If lngNumberLineIndex <> cboLineSel.SelectedIndex Then
                                If vsuao.IsLineBusy(lngNumberLineIndex) Then
                                    If Not vsuao.IsLineHold(lngNumberLineIndex) Then

                                        '-------------------------------------------
                                        'Hold if anither line busy and not hold
                                        vsuao.HoldLine(lngNumberLineIndex)
                                        fnCheckPickLineHold( _
                                             lngNumberLineIndex)

                                    End If

                                End If

                            End If
                        Next

                    End If

                End If

            End If

            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1) + 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pictImgLine7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine7.Click

        ' Follows the same line-switch flow again; only the tag source differs.
        If pictImgLine7.Tag.ToString.Trim = "" Then Exit Sub

        Dim lngNumberLineIndex As Integer = 0

        Try

            If cboLineSel.Items.Count <> -1 Then

                lngNumberLineIndex = pictImgLine7.Tag.ToString.Trim
                cboLineSel.SelectedIndex = lngNumberLineIndex

                '---------------------------------------------------
                'Check if selected line is hold and other line busy 
                'and active
                '---------------------------------------------------
                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                    If vsuao.IsLineHold(cboLineSel.SelectedIndex) Then

                        '------------------------------------------
                        'unhold
                        vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                        cmdHold.Text = "Hold"
                        fnCheckPickLineHold( _
                            cboLineSel.SelectedIndex)


                        If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then

                            If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)

                            Else

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)

                            End If

                        End If

                        For lngNumberLineIndex = 0 To Int(vintVoIpSipTotalLine) - 1
                            If lngNumberLineIndex <> cboLineSel.SelectedIndex Then
                                If vsuao.IsLineBusy(lngNumberLineIndex) Then
                                    If Not vsuao.IsLineHold(lngNumberLineIndex) Then

                                        '-------------------------------------------
                                        'Hold if anither line busy and not hold
                                        vsuao.HoldLine(lngNumberLineIndex)
                                        fnCheckPickLineHold( _
                                             lngNumberLineIndex)

                                    End If

                                End If

                            End If
                        Next

                    End If

                End If

            End If

            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1) + 1

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pictImgLine8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine8.Click

        ' Follows the same line-switch flow, keyed by this picture's tag.
        If pictImgLine8.Tag.ToString.Trim = "" Then Exit Sub

        Dim lngNumberLineIndex As Integer = 0

        Try

            If cboLineSel.Items.Count <> -1 Then

                lngNumberLineIndex = pictImgLine8.Tag.ToString.Trim
                cboLineSel.SelectedIndex = lngNumberLineIndex

                '---------------------------------------------------
                'Check if selected line is hold and other line busy 
                'and active
                '---------------------------------------------------
                If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                    If vsuao.IsLineHold(cboLineSel.SelectedIndex) Then

                        '------------------------------------------
                        'unhold
                        vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                        cmdHold.Text = "Hold"
                        fnCheckPickLineHold( _
                            cboLineSel.SelectedIndex)


                        If vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then

                            If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)

                            Else

                                Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)

                            End If

                        End If

                        For lngNumberLineIndex = 0 To Int(vintVoIpSipTotalLine) - 1
                            If lngNumberLineIndex <> cboLineSel.SelectedIndex Then
                                If vsuao.IsLineBusy(lngNumberLineIndex) Then
                                    If Not vsuao.IsLineHold(lngNumberLineIndex) Then

                                        '-------------------------------------------
                                        'Hold if anither line busy and not hold
                                        vsuao.HoldLine(lngNumberLineIndex)
                                        fnCheckPickLineHold( _
                                             lngNumberLineIndex)

                                    End If

                                End If

                            End If
                        Next

                    End If

                End If

            End If

            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TimerKeepAliveAgent_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerKeepAliveAgent.Tick

        ' Stopping the timer first keeps another tick from starting while the status update and
        ' device check are still running.
        TimerKeepAliveAgent.Enabled = False

        '------------------------------------------------------------
        'Update keep aline Agent online
        '------------------------------------------------------------
        If m_gvboolHostAgentRegisteredOnline Then

            Dim lngBoolLineBusy As Boolean

            ' The keep-alive report carries a line-busy flag along with the trimmed monitoring
            ' host name. It is sent only while m_gvboolHostAgentRegisteredOnline is set, whereas
            ' the sound device check runs on every tick.
            lngBoolLineBusy = FindAnyLineBusy()
            UpdateKeepAliveHostnameAgent(varStrStationHostNameMonitoring.Trim, lngBoolLineBusy)

        End If

        '------------------------------------------------------------
        'Check current devices 
        '------------------------------------------------------------
        fnCheckSoundDevices()

        ' Re-enabling restarts the interval from now, so ticks are spaced by the interval plus the
        ' time the work took.
        TimerKeepAliveAgent.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns True when viOrders_Estado2 has at least one row for the customer number. A database
    ''' error returns False, the default Boolean. The connection is opened and closed inside, so the
    ''' caller must pass it closed.
    ''' </summary>
    Public Function CheckIfCustomerExistTDE(ByVal cicCustNo As Int64, ByVal SqlConnCCDExTDE As OdbcConnection) As Boolean

        ' Int64.ToString is never empty, so only 0 leaves here early, and the function then
        ' returns False.
        If cicCustNo.ToString.Trim = "" Or cicCustNo.ToString.Trim = "0" Then Exit Function

        Dim OdbcCmd As OdbcCommand
        Dim OdbcReader As OdbcDataReader
        Dim boolStatus As Boolean = False
        Dim strResults As String = ""
        Dim strResults1 As String = ""
        Dim boolTdelic As Integer = 0
        Dim strvSiloCallSQ_Id As String = ""
        Dim boolfound As Boolean
        Dim strSQLCMD As String
        Dim strSQLT As String
        Dim intStepSql As Integer

        boolfound = False
        strSQLCMD = ""
        strSQLT = ""
        intStepSql = 0

        ' The Int64 is concatenated into the SQL text as plain digits; 12345 gives "... Where
        ' CustomerNumber = 12345".
        strSQLCMD = "Select * from viOrders_Estado2 Where CustomerNumber = " & cicCustNo
        OdbcCmd = _
            New OdbcCommand(strSQLCMD, SqlConnCCDExTDE)
        OdbcCmd.CommandType = CommandType.Text

        Try

            '-----------------------------------------------------------
            'Open connection
            SqlConnCCDExTDE.Open()

            OdbcReader = _
                OdbcCmd.ExecuteReader()

            intStepSql = 3

            ' Only the presence of rows matters; no column is read.
            If OdbcReader.HasRows Then
                boolStatus = True
            Else
                boolStatus = False
            End If

            ' The connection is closed on both the success and failure paths, so the same
            ' connection object can be opened on the next call. The command is disposed after the
            ' Try on success and inside the Catch on failure.
            SqlConnCCDExTDE.Close()

        Catch ex As Exception
            SqlConnCCDExTDE.Close()
            OdbcCmd.Dispose()

            ' Leaving without a Return makes the caller see False.
            Exit Function

        End Try

        OdbcCmd.Dispose()

        Return boolStatus

    End Function

    '----------------------------------------------------------------------------------------------
    'TrackBar Speaker
    '----------------------------------------------------------------------------------------------
    Private Sub tbSpeaker_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSpeaker.Scroll


    End Sub

    Private Sub Panel8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)


    End Sub

    Private Sub dgrdListQueueTime_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub volumenute()

        ' A key-down followed by a key-up simulates one full press of the mute key; without the
        ' key-up the key would stay logically held.
        keybd_event(VK_VOLUME_MUTE, 0, KEYEVENTF_KEYDOWN, 0)

        keybd_event(VK_VOLUME_MUTE, 0, KEYEVENTF_KEYUP, 0)

    End Sub

    Public Sub SetVolumeUpK(ByVal pVol As Integer)

        Dim i As Integer = 0
        ' pVol / 2 is a floating division, converted to the Integer counter's type with banker's
        ' rounding. So 10 gives 5 presses, 5 gives 2 (2.5 rounds to even) and 7 gives 4. Zero or a
        ' negative value sends no press.
        For i = 1 To (pVol / 2)
            volumenUp()
        Next

    End Sub

    Private Sub volumenUp()

        ' Sends the same down-then-up pair as mute, here for the volume-up key, so each call is
        ' one volume-up step.
        keybd_event(VK_VOLUME_UP, 10, KEYEVENTF_KEYDOWN, 0)

        keybd_event(VK_VOLUME_UP, 10, KEYEVENTF_KEYUP, 0)

    End Sub

    Private Sub volumendown()

        ' Sends one press of the volume-down key as a down-then-up pair.
        keybd_event(VK_VOLUME_DOWN, 0, KEYEVENTF_KEYDOWN, 0)

        keybd_event(VK_VOLUME_DOWN, 0, KEYEVENTF_KEYUP, 0)

    End Sub

    Private Sub tbMicphone_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMicphone.Scroll


    End Sub

    Private Sub tbMicphone_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMicphone.ValueChanged

        ' When vboolSettingInitSoundMicT is set, this one change is consumed: the flag is cleared
        ' and no device is touched. Only later changes reach the microphone.
        If vboolSettingInitSoundMicT Then
            vboolSettingInitSoundMicT = False
            Exit Sub
        Else
            vboolSettingInitSoundM = True
        End If
        ' Each collected endpoint is checked, and only one whose friendly name is exactly
        ' "microphone" (any case) and whose state reads "active" is changed. The Try around each
        ' device keeps one failing endpoint from stopping the rest.
        For Each dev In DevCol
            Try
                If dev.FriendlyName.ToString.ToLower.Trim = "microphone" Then
                    If dev.State.ToString.Trim.ToLower = "active" Then
                        vTbMicSoundLevel = tbMicphone.Value
                        ' The bar value becomes a percent of vTbMicSoundTotal, then the same share
                        ' of vMCSoundTotal. For example, a bar total of 50 and value 25 give 50
                        ' percent, and the endpoint scalar becomes 0.5, because
                        ' MasterVolumeLevelScalar takes 0.0 to 1.0.
                        vTbMicSoundPercent = (vTbMicSoundLevel * 100) / vTbMicSoundTotal
                        vMCSoundPercent = vTbMicSoundPercent
                        vMCSoundLevel = (vMCSoundPercent * vMCSoundTotal / 100)
                        dev.AudioEndpointVolume.MasterVolumeLevelScalar = vMCSoundPercent / 100
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    '------------------------------------------------------------------------------------------
    'Close set microfon
    '------------------------------------------------------------------------------------------
    Private Sub cmdCloseMic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseMic.Click

        tbpMicSound.Visible = False

    End Sub

    Private Sub lblMicSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMicSel.Click

    End Sub

    Private Sub pictOffLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictOffLine.Click

    End Sub

    Private Sub lblMicSel_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMicSel.DoubleClick

        Try

            ' A double-click opens the microphone panel only when it is hidden, placing it at a
            ' fixed position in front of other controls. If the panel is already shown it stays as
            ' is; cmdCloseMic hides it.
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

    Private Sub pictOffLine_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictOffLine.DoubleClick


        Try

            ' Opens the microphone panel the same way as the label double-click, here from the
            ' offline picture.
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

    '------------------------------------------------------------------
    'Change new custom Labels in the Fields
    '------------------------------------------------------------------
    Private Sub Panel27_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel27.Paint


    End Sub

    ''' <summary>
    ''' Opens the label editor for a clicked custom label and records which dictionary entry the
    ''' label maps to. btnSaveNewLabel reads these fields later.
    ''' </summary>
    Private Sub fnSetnewlabel(ByRef lblLabelSel As System.Windows.Forms.Label)

        Dim strTagSelected As String()
        Dim strTagArray() As String

        ' Labels with no tag, or whose tag has no "@", cannot be edited and are ignored.
        If lblLabelSel.Tag.ToString.Trim = "" Then Exit Sub

        If InStr(1, lblLabelSel.Tag.ToString.Trim, "@", CompareMethod.Text) <= 0 Then Exit Sub

        Try

            ' The tag layout is prefix.table@field, so a tag "x.Customers@Phone" gives table
            ' "Customers" and field "Phone". If the first part has no dot, index 1 fails, the
            ' Catch swallows it, and the editor does not open.
            strTagArray = Split(lblLabelSel.Tag, "@")
            strTagSelected = Split(strTagArray(0), ".")

            vstrDefinedfieldTablename = strTagSelected(1)
            vstrDefinedfieldName = strTagArray(1)
            vstrDefinedfieldCurrentLabel = lblLabelSel.Text
            vstrDefinedfieldIdLanguate = "01"
            ' The language id is fixed at "01", the same value used when labels are reloaded after
            ' saving.
            vstrDefinedfieldNewLabel = ""

            ' Both boxes start with the current text: the first keeps the old label, and the
            ' second is the one edited and saved.
            txtCustomLabel.Text = lblLabelSel.Text
            txtCustomNewLabel.Text = lblLabelSel.Text

            ' If the editor is already open, the fields above are still overwritten, so a save
            ' applies to the most recently clicked label.
            If tlpSetNewLabel.Visible Then

            Else

                tlpSetNewLabel.BringToFront()
                tlpSetNewLabel.Top = 200
                tlpSetNewLabel.Left = 90
                txtCustomNewLabel.Focus()
                tlpSetNewLabel.Visible = True

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblCustomLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel1.Click

        ' Each custom label passes itself as sender to the shared editor routine.
        fnSetnewlabel(sender)

    End Sub

    Private Sub lblCustomLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel2.Click

        fnSetnewlabel(sender)

    End Sub

    Private Sub lblCustomLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel3.Click

        fnSetnewlabel(sender)

    End Sub

    Private Sub lblCustomLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel4.Click

        fnSetnewlabel(sender)

    End Sub

    Private Sub lblCustomLabel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel5.Click

        fnSetnewlabel(sender)

    End Sub

    Private Sub lblCustomLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCustomLabel6.Click

        fnSetnewlabel(sender)

    End Sub

    Private Sub btnCancelNewLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelNewLabel.Click

        tlpSetNewLabel.Visible = False

    End Sub

    Private Sub btnSaveNewLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNewLabel.Click

        Dim objClassDataControles As ClassDataControles

        objClassDataControles = New ClassDataControles

        ' When both flags equal 1, the ODBC path over sqlConncnConCCDEx is used; any other
        ' combination uses OLE DB over OledbConnCCDEx3. The same test picks the reload path below,
        ' so the update and the reload always use the same store.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And _
           m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            '-----------------------------------------------------
            'Store Procedures SqlServer -Acces
            '-----------------------------------------------------
            objClassDataControles.UpdateTableDictionaryOdbc( _
                       vstrDefinedfieldName.Trim, _
                       txtCustomNewLabel.Text.Trim, _
                       vstrDefinedfieldIdLanguate.Trim, _
                       vstrDefinedfieldTablename.Trim, _
                       sqlConncnConCCDEx)
        Else
            '-----------------------------------------------------
            'Table Access
            '-----------------------------------------------------
            objClassDataControles.UpdateTableDictionaryOledb( _
                       vstrDefinedfieldName.Trim, _
                       txtCustomNewLabel.Text.Trim, _
                       vstrDefinedfieldIdLanguate.Trim, _
                       vstrDefinedfieldTablename.Trim, _
                       OledbConnCCDEx3)
        End If

        ' After saving, the form's labels are reloaded from dtDcMstr45101, with fldnm as the key
        ' column and dsc as the text column, filtered on IdLngge "01".
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And _
           m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            objClassDataControles.DisplayLabelDataTableOdbc(Me, _
                                  "dtDcMstr45101", "fldnm,dsc", _
                                  "fldnm", "dsc", "IdLngge", "01", sqlConncnConCCDEx)
        Else

            objClassDataControles.DisplayLabelDataTableOledb(Me, _
                                  "dtDcMstr45101", "fldnm,dsc", _
                                  "fldnm", "dsc", "IdLngge", "01", OledbConnCCDEx3)
        End If

        ' The editor closes only after both calls return; if either throws, the exception leaves
        ' the handler with the editor still open.
        tlpSetNewLabel.Visible = False

    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets typing replace the whole label at once.
    ''' </summary>
    Private Sub txtCustomLabel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomLabel.GotFocus

        Me.txtCustomLabel.SelectAll()

    End Sub

    Private Sub txtCustomNewLabel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomNewLabel.GotFocus

        Me.txtCustomNewLabel.SelectAll()

    End Sub

    Private Sub txtCustomLabel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomLabel.KeyDown

        Dim ctl As Control
        Dim goForward As Boolean = True

        ' Only Up, Down and Enter move focus; other keys are left to the text box.
        If Not (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) Then Exit Sub

        If Me.Controls.Count = 0 Then Exit Sub

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

            ctl = Me.ActiveControl ' current control

            ' Down sets forward, and the next line forces forward for Enter and Up as well, so all
            ' three keys move to the next control in tab order, never back.
            goForward = e.KeyCode = Keys.Down

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

            Do

                ' GetNextControl is called again from each result, skipping controls that cannot
                ' take focus or are not tab stops, until one is focused.
                ctl = Me.GetNextControl(ctl, goForward)

                If Not ctl Is Nothing AndAlso ctl.CanFocus AndAlso ctl.TabStop Then

                    ctl.Focus()
                    Exit Do

                End If

            Loop

        End If

    End Sub

    Private Sub txtCustomLabel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomLabel.KeyUp

    End Sub

    Private Sub txtCustomLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomLabel.TextChanged

    End Sub

    Private Sub txtCustomNewLabel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomNewLabel.KeyDown

        Dim ctl As Control
        Dim goForward As Boolean = True


        ' Moves focus the same way as txtCustomLabel: Up, Down and Enter all go to the next
        ' focusable tab stop. Here other keys are filtered by the If below rather than by an early
        ' exit.
        If Me.Controls.Count = 0 Then Exit Sub

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

            ctl = Me.ActiveControl ' current control

            goForward = e.KeyCode = Keys.Down

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

            Do

                ctl = Me.GetNextControl(ctl, goForward)

                If Not ctl Is Nothing AndAlso ctl.CanFocus AndAlso ctl.TabStop Then

                    ctl.Focus()
                    Exit Do

                End If

            Loop

        End If

    End Sub

    Private Sub txtCustomNewLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomNewLabel.TextChanged

    End Sub


    '------------------------------------------------------------
    'close setting tlpSettings
    '------------------------------------------------------------
    Private Sub cmbCloseSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCloseSettings.Click

        tlpSettings.Visible = False

    End Sub


    '--------------------------------------------------------------
    'Check Box for Codec
    '--------------------------------------------------------------
    Private Sub CheckGSM610_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGSM610.CheckedChanged

        ' These handlers pass codec indices to vsuao: 0 GSM610, 1 iLBC, 2 G711A, 3 G711U, 4 G729.
        ' Checking a box selects its codec and unchecking deselects it.
        If CheckGSM610.Checked Then
            vsuao.SelectVoiceCodec(0)
        Else
            vsuao.DeselectVoiceCodec(0)
        End If

    End Sub

    Private Sub CheckG711U_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckG711U.CheckedChanged

        If CheckG711U.Checked Then
            vsuao.SelectVoiceCodec(3)
        Else
            vsuao.DeselectVoiceCodec(3)
        End If

    End Sub


    Private Sub CheckG729_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckG729.CheckedChanged

        If CheckG729.Checked Then
            vsuao.SelectVoiceCodec(4)
        Else
            vsuao.DeselectVoiceCodec(4)
        End If

    End Sub

    Private Sub CheckiLBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckiLBC.CheckedChanged

        If CheckiLBC.Checked Then
            vsuao.SelectVoiceCodec(1)
        Else
            vsuao.DeselectVoiceCodec(1)
        End If

    End Sub

    Private Sub CheckG711A_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckG711A.CheckedChanged

        If CheckG711A.Checked Then
            vsuao.SelectVoiceCodec(2)
        Else
            vsuao.DeselectVoiceCodec(2)
        End If

    End Sub

    Private Sub CheckEchoCancel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEchoCancel.CheckedChanged

        ' One call each way switches echo and noise cancellation together.
        If CheckEchoCancel.Checked Then
            vsuao.EnableEchoNoiseCancellation()
        Else
            vsuao.DisableEchoNoiseCancellation()
        End If

    End Sub

    Private Sub CheckAGC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAGC.CheckedChanged

        If CheckAGC.Checked Then
            Dim bOk As Boolean

            ' Only enabling reports success, and a False result calls ErrorMessages; disabling
            ' returns nothing to check here.
            bOk = vsuao.EnableAGC(8000)

            If bOk = False Then
                ErrorMessages()
            End If
        Else
            vsuao.DisableAGC()
        End If

    End Sub

    Private Sub CheckMicBoost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMicBoost.CheckedChanged

        If CheckMicBoost.Checked Then
            ' Mic boost follows the box state directly.
            vsuao.EnableMicBoost()
        Else
            vsuao.DisableMicBoost()
        End If

    End Sub

    Private Sub CheckDisturb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDisturb.CheckedChanged

        If CheckDisturb.Checked Then
            ' Do-not-disturb follows the box state directly.
            vsuao.EnableDonotDisturb()
        Else
            vsuao.DisableDonotDisturb()
        End If

    End Sub


    Private Sub CheckForceInbandDTMF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForceInbandDTMF.CheckedChanged

        Dim i As Integer

        ' Inband DTMF is set per line, so the loop applies the box state to every line from 0 to
        ' m_nTotalLine - 1; with zero lines nothing changes.
        For i = 0 To m_nTotalLine - 1
            If CheckForceInbandDTMF.Checked Then
                vsuao.EnableForceInbandDTMF(i)
            Else
                vsuao.DisableForceInbandDTMF(i)
            End If
        Next

    End Sub

    Private Sub ListAudioIn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAudioIn.SelectedIndexChanged

        Try
            If cboInputDevices.Items.Count > 0 Then

            End If

        Catch ex As Exception
            ' Errors are logged under a fixed code to Logfile.txt in the process's current
            ' directory, which need not be the program folder.
            UpdateLog("Error 310110 " & ex.Message,
                      CurDir().Trim & "\Logfile.txt")

        End Try

    End Sub

    Private Sub ListAudioOut_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAudioOut.SelectedIndexChanged

        Try
            If cboOutputDevices.Items.Count > 0 Then

            End If

        Catch ex As Exception
            ' Mirrors the input handler for output devices and logs under code 310111.
            UpdateLog("Error 310111 " & ex.Message,
                      CurDir().Trim & "\Logfile.txt")

        End Try
    End Sub

    Private Sub chkusedatetime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkusedatetime.CheckedChanged

        ' Both time pickers are enabled on any change of the box, whether it becomes checked or
        ' unchecked.
        dtpInitTime.Enabled = True
        dtpEndTime.Enabled = True

    End Sub

End Class
