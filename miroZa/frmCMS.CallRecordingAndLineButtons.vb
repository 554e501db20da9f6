' Drives the SIP user-agent control in vsuao for the call-center form. It records a line's call to
' a WAV file under a station, agent, direction and date folder, accepts or rejects queued incoming
' calls, plays and seeks wave files, transfers calls, mutes and sets volume, and polls line states
' on a timer. Most routines take a line index and read or write per-line arrays shared with the
' rest of frmCMS, such as caller name and phone, call type, folder path and recording flags.
' Incoming calls sit in a grid and two parallel lists, and RemoveCallIdFromList keeps them
' aligned. The timer turns per-line states into one agent state (busy, Idle or Wrap time) for live
' monitoring.
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO.FileSystem

Imports System.Net.Mime.MediaTypeNames
Imports System.Net.Mail
Imports AxVAXSIPUSERAGENTOCXLib

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Starts recording one line, where -1 means the line chosen in cboLineSel. Missing caller
    ''' details are filled from the form or from placeholders. When no file name is given, one is
    ''' built under root\station\agent\InBoundCall or OutBoundCall\ddMMyyyy. The per-line name, .wav
    ''' path, flag and start time are set before StartRecording and rolled back if the control
    ''' reports failure.
    ''' </summary>
    Public Sub fmTAPIExRecord(ByVal trFileNameToRecord As String, ByVal vsuaoLineNo As Long) ' VoipSipUserAgent
        WriteLogFilesCallCenter("------------[Recording Call. Started. ]----------------")
        Dim vboolCheckDirExists As Boolean = False

        If vsuaoLineNo = -1 Then
            vsuaoLineNo = cboLineSel.SelectedIndex
        End If

        ' An empty recording root falls back to the process's current directory, and the shared
        ' field keeps that value for later calls.
        If vStrPathToRecordCall = "" Then
            vStrPathToRecordCall = Directory.GetCurrentDirectory
        End If
        ' Any call type other than "inbound" (trimmed, case-insensitive) is handled as outbound
        ' and uses the outbound name and phone arrays.
        If LCase(Trim(varCallTypeRecordingCallNow(vsuaoLineNo))) = "inbound" Then
            ' The name is replaced only when empty: a typed client name wins, otherwise the NONAME
            ' placeholder goes into the file name.
            If varPDNameClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                If Not txtClientName.Text.Trim = "" Then
                    varPDNameClientCallingInboundNow(vsuaoLineNo) = txtClientName.Text.Trim
                Else
                    varPDNameClientCallingInboundNow(vsuaoLineNo) = "NONAME"
                End If
            End If
            ' A phone that is empty or NOPHONE is overwritten by a typed number, so an earlier
            ' placeholder is replaced once a number appears. The phone becomes NOPHONE only when
            ' it is empty and nothing is typed.
            If ((varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "") Or (varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "NOPHONE")) And (Not txtPhoneClient.Text.Trim = "") Then
                varPDPhoneClientCallingInboundNow(vsuaoLineNo) = txtPhoneClient.Text.Trim

            ElseIf varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                varPDPhoneClientCallingInboundNow(vsuaoLineNo) = "NOPHONE"
            End If

        Else
            If varPDNameClientCallingNow(vsuaoLineNo) = "" Then
                varPDNameClientCallingNow(vsuaoLineNo) = "NONAME"
            End If
            ' For outbound calls the number comes from the dial combo instead of the client phone
            ' box.
            If ((varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "") Or (varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "NOPHONE")) And (Not cmbNumberToDial.Text.Trim = "") Then
                varPDPhoneClientCallingNow(vsuaoLineNo) = cmbNumberToDial.Text.Trim

            ElseIf varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "" Then
                varPDPhoneClientCallingNow(vsuaoLineNo) = "NOPHONE"
            End If
        End If
        ' A file name passed in by the caller skips the whole path build and is used as the
        ' recording base name exactly as given.
        If trFileNameToRecord.Trim = "" Then
            vboolCheckDirExists = System.IO.Directory.Exists(vStrPathToRecordCall.Trim)

            ' When the configured root is missing, station and agent are refreshed from the labels
            ' and the tree goes under the current directory. When the root exists, the station and
            ' agent already held for this line are used unchanged.
            If Not vboolCheckDirExists Then
                If Not lblStationInf.Text = "" Then
                    varStation(vsuaoLineNo) = lblStationInf.Text.Trim
                Else
                    varStation(vsuaoLineNo) = "NOSTATION"
                End If
                If Not lblUserInf.Text = "" Then
                    varAgentName(vsuaoLineNo) = lblUserInf.Text.Trim
                Else
                    varAgentName(vsuaoLineNo) = "NOAGENT"
                End If

                Dim vstrCurrentDir As String = Directory.GetCurrentDirectory
                If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                    ' Example: current directory C:\App, station ST1 and agent ann give
                    ' C:\App\ST1\ann\InBoundCall\ followed by eight digits of day, month and year.
                    varPathDir(vsuaoLineNo) = vstrCurrentDir & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\InBoundCall\" & Now.ToString("ddMMyyyy")
                Else
                    varPathDir(vsuaoLineNo) = vstrCurrentDir & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
                End If
            Else
                If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                    varPathDir(vsuaoLineNo) = vStrPathToRecordCall & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\InBoundCall\" & Now.ToString("ddMMyyyy")
                Else
                    varPathDir(vsuaoLineNo) = vStrPathToRecordCall & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
                End If
            End If


            ' CreateDirectory builds every missing level, so the station and agent folders appear
            ' on first use. A failure here is only logged and leaves trFileNameToRecord empty, so
            ' the recording step below is skipped.
            Try
                If Not System.IO.Directory.Exists(varPathDir(vsuaoLineNo)) Then
                    System.IO.Directory.CreateDirectory(varPathDir(vsuaoLineNo))
                End If
                If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                    ' The file name is name, phone, ddMMyyyy and HHmmss joined with no separator.
                    ' "HH" is the 24-hour hour, so calls at 9 and 21 o'clock on one day get different names.
                    trFileNameToRecord = varPathDir(vsuaoLineNo) & "\" & varPDNameClientCallingInboundNow(vsuaoLineNo).Trim & varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim & Now.ToString("ddMMyyyy") & Now.ToString("HHmmss")
                Else
                    ' Outbound names are built the same way from the outbound arrays. For example,
                    ' with both placeholders at 14:05:09 the name is NONAMENOPHONE, then the eight
                    ' date digits, then 140509.
                    trFileNameToRecord = varPathDir(vsuaoLineNo) & "\" & varPDNameClientCallingNow(vsuaoLineNo).Trim & varPDPhoneClientCallingNow(vsuaoLineNo).Trim & Now.ToString("ddMMyyyy") & Now.ToString("HHmmss")
                End If

            Catch ex As Exception
                WriteLogFilesCallCenter("Error " & ex.Message)
            End Try
        End If

        If Not trFileNameToRecord.Trim = "" Then
            Try
                ' The base name and the .wav path are stored per line before the control starts.
                ' The extension is added to the path only, not to the base name.
                vstrVoIpSipFileNameBeingRecorded(vsuaoLineNo) = trFileNameToRecord
                varPathFileNameRecordingCallNow(vsuaoLineNo) = trFileNameToRecord.Trim & ".wav"
                vBoolOnRecordingCall(vsuaoLineNo) = True

                varRecordingCallStartTime(vsuaoLineNo) = Now
                ' Result is not declared in this method, so the class-level Result is written. On
                ' False, ErrorMessages reports the error and the per-line state set above is
                ' cleared, so the line is not left marked as recording.
                Result = vsuao.StartRecording(vsuaoLineNo, 2, True)
                If Result = False Then
                    Call ErrorMessages()
                    vBoolOnRecordingCall(vsuaoLineNo) = False
                    vstrVoIpSipFileNameBeingRecorded(vsuaoLineNo) = ""
                    varPathFileNameRecordingCallNow(vsuaoLineNo) = ""
                    Exit Sub
                End If

            Catch ex As Exception
            End Try


        End If
        WriteLogFilesCallCenter("------------[Recording Call. End. ]----------------")
    End Sub

    ''' <summary>
    ''' Stops recording on one line, where -1 means the line chosen in cboLineSel. When a base name
    ''' is passed, the capture is written to that name plus .wav. The line's recorded name is then
    ''' cleared, the control's buffer is reset and the call duration is saved. The end time is
    ''' stamped twice, and the later value is the one left in varRecordingCallEndTime.
    ''' </summary>
    Private Sub fmTAPIExStopRecord(ByVal trFileNameToRecord As String, ByVal vsuaoLineNo As Integer)
        Dim vrLineNo As Integer = 0
        Dim Result As Boolean, vboolCheckDirExists As Boolean
        Dim vstrCurrentDir As String
        Dim vboolRecordFlag As Boolean = False
        vboolCheckDirExists = False

        Try
            vboolRecordFlag = False
            If vsuaoLineNo = -1 Then
                vsuaoLineNo = cboLineSel.SelectedIndex
            End If

            ' The line is marked as not recording and its end time is stamped before any name or
            ' path work.
            vBoolOnRecordingCall(vsuaoLineNo) = False
            Result = vsuao.StopRecording(vsuaoLineNo)
            varRecordingCallEndTime(vsuaoLineNo) = Now

            If vStrPathToRecordCall = "" Then
                vStrPathToRecordCall = Directory.GetCurrentDirectory
            End If

            vrLineNo = vsuaoLineNo
            ' Placeholder filling here matches the start routine, so names are not empty even if
            ' the start routine never ran for this line.
            If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                If varPDNameClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                    If Not txtClientName.Text.Trim = "" Then
                        varPDNameClientCallingInboundNow(vsuaoLineNo) = txtClientName.Text.Trim
                    Else
                        varPDNameClientCallingInboundNow(vsuaoLineNo) = "NONAME"
                    End If
                End If
                If (varPDPhoneClientCallingInboundNow(vsuaoLineNo) = "" Or varPDPhoneClientCallingInboundNow(vsuaoLineNo) = "NOPHONE") And Not txtPhoneClient.Text.Trim = "" Then
                    varPDPhoneClientCallingInboundNow(vsuaoLineNo) = txtPhoneClient.Text.Trim
                ElseIf varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                    varPDPhoneClientCallingInboundNow(vsuaoLineNo) = "NOPHONE"

                End If
            Else
                If varPDNameClientCallingNow(vsuaoLineNo) = "" Then
                    varPDNameClientCallingNow(vsuaoLineNo) = "NONAME"
                End If
                ' Unlike the start routine, this outbound test compares without trimming and does
                ' not treat NOPHONE as empty, so a placeholder set at start is kept.
                If varPDPhoneClientCallingNow(vsuaoLineNo) = "" And Not cmbNumberToDial.Text.Trim = "" Then
                    varPDPhoneClientCallingNow(vsuaoLineNo) = cmbNumberToDial.Text.Trim
                ElseIf varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "" Then
                    varPDPhoneClientCallingNow(vsuaoLineNo) = "NOPHONE"
                End If
            End If

            ' With no name passed, only varPathDir is rebuilt and no file name is derived. The
            ' save step below is then skipped, and the line's audio is reset without being
            ' written.
            If trFileNameToRecord.Trim = "" Then
                vboolCheckDirExists = System.IO.Directory.Exists(vStrPathToRecordCall.Trim)

                If Not vboolCheckDirExists Then
                    If Not lblStationInf.Text = "" Then
                        varStation(vsuaoLineNo) = lblStationInf.Text
                    Else
                        varStation(vsuaoLineNo) = "NOSTATION"
                    End If
                    If Not lblUserInf.Text.Trim = "" Then
                        varAgentName(vsuaoLineNo) = lblUserInf.Text.Trim
                    Else
                        varAgentName(vsuaoLineNo) = "NOAGENT"
                    End If
                    vstrCurrentDir = Directory.GetCurrentDirectory
                    If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                        varPathDir(vsuaoLineNo) = vstrCurrentDir & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\InBoundCall\" & Now.ToString("ddMMyyyy")
                    Else
                        varPathDir(vsuaoLineNo) = vstrCurrentDir & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
                    End If
                Else

                    If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                        varPathDir(vsuaoLineNo) = vStrPathToRecordCall & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\InBoundCall\" & Now.ToString("ddMMyyyy")
                    Else
                        varPathDir(vsuaoLineNo) = vStrPathToRecordCall & "\" & varStation(vsuaoLineNo).Trim & "\" & varAgentName(vsuaoLineNo).Trim & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
                    End If
                End If
            End If

            vBoolOnRecordingCall(vsuaoLineNo) = False
            Result = vsuao.StopRecording(vsuaoLineNo)
            varRecordingCallEndTime(vsuaoLineNo) = Now

            If Not trFileNameToRecord.Trim = "" Then
                ' If the control fails to write the file, the method exits before ResetRecording,
                ' so the recorded name and buffer stay as they were.
                Result = vsuao.SaveRecordingToWaveFile(vsuaoLineNo, trFileNameToRecord.Trim & ".wav")
                If Result = False Then
                    Call ErrorMessages()
                    Exit Sub
                End If
            End If
            vstrVoIpSipFileNameBeingRecorded(vsuaoLineNo) = ""
            lblDisplayInfo.Text = "Stop Recording"
            ' ResetRecording comes after the save, so the buffer is discarded only after it has
            ' been written.
            vsuao.ResetRecording(vsuaoLineNo)
            SaveRecordedCallDuration(vsuaoLineNo)

            ' Ending a recording also clears the flag that marks a call as already live-monitored.
            If vBoolCallAllreadyLiveMonitored Then
                vBoolCallAllreadyLiveMonitored = False
            End If


        Catch ex As Exception
            ' Any exception shows Err.Description, which VB fills from the same exception, in a
            ' message box.
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub SetComboRecord(ByVal scrLineNo As Integer)
        ' Copies whether the control is recording this line into the shared flag; nothing else
        ' changes.
        vboolVoIpSipCheckkStartRecording = vsuao.IsRecording(scrLineNo)
    End Sub


    Private Sub SetComboMuteMic(ByVal SetComboMuteMicMute As Integer)
        ' An argument of 1 passes 0 to MuteMic and any other value passes 1, the reverse of the
        ' argument.
        If SetComboMuteMicMute = 1 Then
            vsuao.MuteMic(0)
        Else
            vsuao.MuteMic(1)
        End If
    End Sub


    'private function to remove call Ids
    Private Sub RemoveCallIdFromList(ByVal CallId As String)
        ' Removes a call id from the incoming-call grid, both parallel lists and the failed list.
        ' The grid's third column (index 2) holds the id. The match ignores case and outer spaces,
        ' and only the first matching row is removed.
        Dim index As Integer
        Dim IsOnFailedList As Boolean = False
        index = 0
        Try
            Dim i As Integer = 0
            While i <= dgrdGrdIncomingCall.RowCount - 1
                ' Each visited row gets selected along the way. A cell with no value throws, which
                ' ends the scan and is logged as error 90019 to Logfile.txt in the current
                ' directory. The list removal below still runs.
                dgrdGrdIncomingCall.Rows(i).Selected = True
                If dgrdGrdIncomingCall.Rows(i).Cells(2).Value.ToString.ToUpper.Trim = CallId.ToUpper.Trim Then
                    dgrdGrdIncomingCall.Rows(i).Selected = True
                    dgrdGrdIncomingCall.Rows.RemoveAt(i)
                    IsOnFailedList = True
                    Exit While
                End If
                i = i + 1
            End While
        Catch ex As Exception
            UpdateLog("Error 90019 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

        Try
            ' FindStringExact returns the first item that matches the text exactly, ignoring case.
            ' ListIncomingCall and ListIncomingCallIds are parallel lists, so the same index is
            ' removed from both to keep them in step.
            index = ListIncomingCallIds.FindStringExact(CallId)
            If index <> -1 Then
                ListIncomingCall.Items.RemoveAt(index)
                ListIncomingCallIds.Items.RemoveAt(index)
            End If
            ' The id is removed from the failed-call list even when it was not in the incoming
            ' lists. Errors in this block are dropped silently.
            Call RemoveCallIdFromListFailed(CallId)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts the call selected in ListIncomingCall on the given line. The id is read at the same
    ''' index from ListIncomingCallIds, so the two lists must stay aligned. Nothing happens when no
    ''' call is selected.
    ''' </summary>
    Private Sub fSetBtnAccept(ByVal sbaLineNo As Integer)
        Dim i As Integer = 0
        Dim vsbaCallId As String = "", Result As Boolean
        i = ListIncomingCall.SelectedIndex
        If i = -1 Then Exit Sub
        vsbaCallId = ListIncomingCallIds.Items.Item(i)
        i = sbaLineNo
        ' Audio device indices are shifted down by one, so the first entry in each device list is
        ' passed as -1 and the second as 0.
        Result = vsuao.AcceptCall(i, vsbaCallId, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
        ' The tone stops and the id leaves the lists only after the control accepts. Selecting the
        ' first remaining call afterwards gives the next press a target.
        StopTone()
        Call RemoveCallIdFromList(vsbaCallId)
        If ListIncomingCall.SelectedIndex = -1 And ListIncomingCall.Items.Count > 0 Then
            ListIncomingCall.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Rejects the selected incoming call; RejectCall takes only the id. On success it follows the
    ''' same tone, removal and reselect steps as accept.
    ''' </summary>
    Private Sub fSetBtnReject(ByVal sbrLineNo As Integer)
        Dim i As Integer = 0, sbrCallId As String = "", Result As Boolean
        i = ListIncomingCall.SelectedIndex
        If i = -1 Then
            Exit Sub
        End If
        sbrCallId = ListIncomingCallIds.Items.Item(i)
        Result = vsuao.RejectCall(sbrCallId)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
        StopTone()
        Call RemoveCallIdFromList(sbrCallId)
        If ListIncomingCall.SelectedIndex = -1 And ListIncomingCall.Items.Count > 0 Then
            ListIncomingCall.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens a wave file for playback on a line. A failure is reported through ErrorMessages and
    ''' nothing else changes.
    ''' </summary>
    Private Sub fBtnSetPlayFile(ByVal spfLineNo As Integer, ByVal spfFileName As String)
        Dim i As Integer = 0
        i = spfLineNo
        Dim Result As Boolean = vsuao.PlayWaveOpen(i, spfFileName)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Starts playback of the file opened on the same line. spPlayListen is handed to the control
    ''' as is.
    ''' </summary>
    Private Sub fBtnStartPlay(ByVal spLineNo As Integer, ByVal spPlayListen As Boolean)
        Dim i As Integer
        i = spLineNo
        Dim Result As Boolean = vsuao.PlayWaveStart(i, spPlayListen)
        If Result = False Then
            Call ErrorMessages()
        End If
    End Sub

    Private Sub fBtnPlayRewind(ByVal sprLineNo As Integer)
        Dim i As Integer = sprLineNo
        ' Skips back two units from the position the control reports, so position 10 goes to 8. No
        ' lower bound is applied here, so position 1 requests -1.
        Dim Result As Boolean = vsuao.PlayWaveSkipTo(i, vsuao.PlayWavePosition(i) - 2)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
    End Sub

    Private Sub fBtnPlayForward(ByVal sprfLineNo As Integer)
        Dim i As Integer = sprfLineNo
        ' Skips forward two units, so position 10 goes to 12. No upper bound is checked here.
        Dim Result As Boolean = vsuao.PlayWaveSkipTo(i, vsuao.PlayWavePosition(i) + 2)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
    End Sub

    Private Sub fBtnPlayPause(ByVal sppLineNo As Integer)
        Dim i As Integer = sppLineNo
        Dim Result As Boolean = vsuao.PlayWavePause(i)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
    End Sub

    Private Sub fBtnPlayStop(ByVal spsLineNo As Integer)
        Dim i As Integer = spsLineNo
        Dim Result As Boolean = vsuao.PlayWaveStop(i)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If

    End Sub

    Private Sub BtnTransferCallCall(ByVal tfLineNo As Integer, ByVal rfTransferNo As String)
        Dim i As Integer = tfLineNo
        ' Transfers the line's call to the given number. A failure is shown and nothing else
        ' changes.
        Dim Result As Boolean = vsuao.TransferCallEx(i, rfTransferNo)
        If Result = False Then
            Call ErrorMessages()
            Exit Sub
        End If
    End Sub


    Private Sub CheckSpkMute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSpkMute.CheckedChanged
        ' Checked mutes the speaker and unchecked unmutes it.
        vsuao.MuteSpk(CheckSpkMute.Checked)
    End Sub


    Private Sub CheckMuteMic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckMuteMic.CheckedChanged
        vsuao.MuteMic(CheckMuteMic.Checked)
    End Sub

    Private Sub SliderSpkVol_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SliderSpkVol.Scroll
        ' The slider value is multiplied by 25 before it reaches the control, so a value of 4 sets
        ' 100.
        vsuao.SetSpkVolume(SliderSpkVol.Value * 25)
    End Sub


    Private Sub SliderMicVol_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles SliderMicVol.Scroll
        vsuao.SetMicVolume(SliderMicVol.Value * 25)
    End Sub

    ''' <summary>
    ''' Maps codec numbers 0 to 4 to names. Any other number returns an empty string.
    ''' </summary>
    Private Function GetCodecName(ByVal CodecNo As Integer) As String
        Dim vCodecName As Object = ""
        If CodecNo = 0 Then
            vCodecName = "gsm6.10"
        ElseIf CodecNo = 1 Then
            vCodecName = "iLBC"
        ElseIf CodecNo = 2 Then
            vCodecName = "gsm711a"
        ElseIf CodecNo = 3 Then
            vCodecName = "gsm711u"
        ElseIf CodecNo = 4 Then
            vCodecName = "g729"
        End If
        GetCodecName = vCodecName
    End Function

    ''' <summary>
    ''' Polls every line on each tick. It first mirrors each line's state into ListViewLineStatus,
    ''' then derives one agent state for live monitoring. It stamps idle start and end times and
    ''' periodically sends a status update.
    ''' </summary>
    Private Sub TimerTick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTick.Tick
        Dim vCurListStatus As String = ""
        Dim pnItem As Integer = 0, nItem As Integer, vCallStatusTapex As String = ""
        Dim objItem As System.Windows.Forms.ListViewItem.ListViewSubItem, vboolListenerEnabled As Boolean = False
        Dim vIdleStatus As String = "", vboolUpdateIdleHasStarted As Boolean = False
        ' Static, so it persists across ticks. It is True once the current idle stretch has been
        ' counted and is reset whenever a line is busy.
        Static vboolUpdateHasStarted As Boolean = False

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

        ' Priority per line is closed, then playing a wave file, then hold, then busy, else free.
        ' The text is written only when it does not already contain the word, so unchanged rows
        ' are not rewritten.
        For nItem = 0 To m_nTotalLine - 1
            vCurListStatus = ListViewLineStatus.Items(nItem).SubItems(1).Text
            If vsuao.IsLineOpen(nItem) = False Then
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
            For nItem = 0 To m_nTotalLine - 1
                vCallStatusTapex = ListViewLineStatus.Items(nItem).SubItems(1).Text
                ' The first line whose status lacks "free" makes the agent busy and stops the
                ' scan, so closed, playing and hold lines also count as busy. Only when all lines
                ' are free does the state become Idle, or Wrap time during a preview campaign's
                ' wrap-up.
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

            ' Idle is counted once per idle stretch. The first idle tick stamps the start time,
            ' adds one to the idle count and, if registered, sets the dialog code to 1. Later idle
            ' ticks do nothing until a busy tick clears the static flag. Wrap time does neither.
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
            ' vboolUpdateIdleHasStarted is local and False at the start of every tick. So this
            ' block runs on any busy tick when the setting is "Yes" and no update is running. It
            ' stamps the idle end time, sets code 2 and sets the running flag, which also holds
            ' off the periodic update below.
            If vIdleStatus = "busy" And vboolUpdateIdleHasStarted = False Then
                If m_gvboolEnabledUpdatedAgentIdleStatusLiveMonitoring = "Yes" Then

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

            ' While no update runs, the counter rises by one per tick and restarts after 900. An
            ' update fires once the counter exceeds m_vlongTimeInSecondsForStatusUpdate; with 30,
            ' the 31st tick sends it. The wrap turns 901 into 0 before the test, so a setting of
            ' 900 or more never fires.
            If vboolUpdateStatusCallStationRunning = False Then
                If m_gvboolEnabledUpdatedAgentStatusLiveMonitoring Then
                    m_vlongCounterForStatusUpdate = m_vlongCounterForStatusUpdate + 1

                    If m_vlongCounterForStatusUpdate > 900 Then
                        m_vlongCounterForStatusUpdate = 0

                    End If

                    If m_vlongCounterForStatusUpdate > m_vlongTimeInSecondsForStatusUpdate Then
                        m_vlongCounterForStatusUpdate = 0

                        vboolUpdateStatusCallStationRunning = True
                        ' nItem holds the busy line's index when the scan above exited early.
                        ' After a full scan it equals m_nTotalLine.
                        vstrStatusCallTypeTalkingNow = varCallTypeRecordingCallNow(nItem)
                        Call UpdateStatusCallStationMon(vIdleStatus)
                    End If

                End If
            End If

        Catch ex As Exception
            UpdateLog(ex.Message, CurDir.Trim & "\Logfile.txt")
            ' Clearing the running flag after an error lets a later tick try the update again.
            vboolUpdateStatusCallStationRunning = False
        End Try
    End Sub

    Private Sub fSetCheckPlayRingTone()
        ' The tone is stopped whenever the ring-tone flag is off; nothing is started here.
        If vboolVoIpSipCheckPlayRingTone = False Then
            StopTone()
        End If

    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the form stops any tone still playing.
        StopTone()
    End Sub

    Private Sub frmCMS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmCMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

End Class
