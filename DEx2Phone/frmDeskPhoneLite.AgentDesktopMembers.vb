' Call handling of the desk phone built on the SIP user-agent object vsuao: placing calls,
' answering calls listed in the incoming grid, transfers, recording to wave files, and writing
' call-record and queue rows. Per-line state sits in shared arrays indexed by the line FindLine
' picks. SetRecordingParamsOnInBound or SetRecordingParamsOnOutBound runs before a call connects
' and fills that line's folder and file name, which the recording methods then reuse. Writes go
' through ODBC stored procedures when the stored-procedure flag and the database-type flag are
' both 1, and otherwise through OleDb commands on gStrConnectionStringDB1. fnInitialize finds a
' free SIP port, opens the lines and sizes the per-line arrays.
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Members the desk phone calls that the agent desktop (frmCMS) holds: the same text, with its
''' CCDEx names.
''' </summary>
Partial Public Class frmDeskPhoneLite

    ''' <summary>
    ''' No history is kept: each call overwrites lblDisplayInfo, so only the latest message is
    ''' visible.
    ''' </summary>
    Private Sub AddToStatusLog(ByVal StatusLog As String)
        Me.lblDisplayInfo.Text = StatusLog
    End Sub

    ''' <summary>
    ''' Shows the text for vsuao's last error number in lblDisplayInfo. A number with no case below
    ''' leaves sMsg empty, which clears the label.
    ''' </summary>
    Private Sub ErrorMessages()
        Dim nError As Object
        Dim sMsg As String

        ' nError is an Object, so the comparisons below are done by late binding on whatever
        ' number vsuao returns.
        nError = vsuao.GetVaxObjectError()
        sMsg = ""
        ' The checks are separate Ifs rather than ElseIf, but each tests a different value, so at
        ' most one of them matches.
        If nError = 10 Then
            sMsg = "You are not Online, please click the 'Online' button first."

        End If
        If nError = 11 Then
            sMsg = "Cann't open local communication port. Another softphone (x-Ten, x-lite or skype etc) is already running. Please close it first."
        End If
        ' Error 12 shows no text. It only resets the auto-register flags (trying off, active on),
        ' and the label is then cleared at the end.
        If nError = 12 Then
            m_gboolAutoRegisterIsTrying = False
            m_gboolAutoRegisterIsActive = True

        End If
        If nError = 13 Then
            sMsg = "Fail to initialize VaxVoIP task window."
        End If
        If nError = 14 Then
            sMsg = "Cann't access Input/Mic device or device is already in use."
        End If
        If nError = 15 Then
            sMsg = "Cann't access Output/Speaker device or device is already in use."
        End If
        If nError = 16 Then
            sMsg = "Input/Mic device is not open."
        End If
        If nError = 17 Then
            sMsg = "Output/Speaker device is not open."
        End If
        If nError = 18 Then
            sMsg = "Your sound device does not support mic volume."
        End If
        If nError = 19 Then
            sMsg = "Your sound device does not support speaker volume."
        End If
        If nError = 20 Then
            sMsg = "Recording media initialization fail."
        End If
        If nError = 21 Then
            sMsg = "Cann't open the wave file."
        End If
        If nError = 22 Then
            sMsg = "Provided SIP URI is not valid."
        End If
        If nError = 23 Then
            sMsg = "Codec is not supported."
        End If
        If nError = 24 Then
            sMsg = "Error to create SDP (Session Description Protocol) request."
        End If
        If nError = 25 Then
            sMsg = "Error to create CONNECTION request. Please check the provided SIP URI is valid."
        End If
        If nError = 26 Then
            sMsg = "Error to create REGISTER request. Please check the provided SIP URI is valid."
        End If
        If nError = 27 Then
            sMsg = "Error to create UN-REGISTER request. Please check the provided SIP URI is valid."
        End If
        If nError = 28 Then
            sMsg = "Error to create DISCONNECT request."
        End If
        If nError = 29 Then
            sMsg = "Line No is not valid."
        End If
        If nError = 30 Then
            sMsg = "Line is already busy."
        End If
        If nError = 31 Then
            sMsg = "Line is not open."
        End If
        If nError = 32 Then
            sMsg = "Invalid Call-Id."
        End If
        If nError = 33 Then
            sMsg = "Provided value is not valid."
        End If
        If nError = 34 Then
            sMsg = "Selected line is not in voice session."
        End If
        If nError = 35 Then
            sMsg = "Fail to read wave file."
        End If
        If nError = 36 Then
            sMsg = "Fail to write wave file."
        End If
        If nError = 37 Then
            sMsg = "Unsupported wave file format."
        End If
        If nError = 38 Then
            sMsg = "Error to create CANCEL request."
        End If
        If nError = 39 Then
            sMsg = "License limit exceeded."
        End If
        If nError = 40 Then
            sMsg = "Unable to find contact or contact is not added."
        End If
        If nError = 41 Then
            sMsg = "Remote user is not online or remote user is failed to subscribe to the SIP SERVER"
        End If
        If nError = 42 Then
            sMsg = "Error to create chat status message."
        End If
        If nError = 43 Then
            sMsg = "Error to create add contact message."
        End If
        ' For an unlisted number, sMsg is still "" at this point.
        lblDisplayInfo.Text = sMsg
    End Sub

    Private Sub StartTone()
        Dim FileName As String
        FileName = "ring.wav"
        ' The name has no folder part, so ring.wav is looked up relative to the process's working
        ' directory.
        PlaySound(FileName, 0, &H2000B)
    End Sub

    Private Sub StopTone()
        Dim FileName As String
        ' FileName is never assigned here, so Nothing goes to PlaySound as a null name. A null
        ' name makes PlaySound stop the sound that is playing, which ends the tone started by
        ' StartTone.
        PlaySound(FileName, 0, 0)
    End Sub

    Private Sub StartDialTone()
        ' Both dial-tone wrappers do nothing unless m_bPlayDialTone is set. fnInitialize copies
        ' that flag from vboolVoIpSipCheckPlayDialTone.
        If m_bPlayDialTone = True Then
            StartTone()
        End If
    End Sub

    Private Sub StopDialTone()
        If m_bPlayDialTone = True Then
            StopTone()
        End If
    End Sub

    Private Sub BnForwardTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnForwardTo.Click

        Try

            ' Each press flips the offline-queue state. The new value is copied to CCDExVariables
            ' so other code sharing that module sees the same pause state.
            Me.m_vboolAgentOffLineQueueTimeOn = Not Me.m_vboolAgentOffLineQueueTimeOn
            CCDExVariables.vboolPDAgentPausedQueueWebBrowserLoadDialogBox = Me.m_vboolAgentOffLineQueueTimeOn

            ' Going offline stores the start time and reports "Offline Queue". This branch does
            ' not show tlpQueueOffLine; only the other branch touches it, to hide it.
            If Me.m_vboolAgentOffLineQueueTimeOn = True Then
                m_vdteAgentOffLineQueueTimeStart = Now
                UpdateStatusCallStationMon2("Offline Queue")
            Else
                Me.tlpQueueOffLine.Visible = False

                ' Coming back reports "Wrap-up" while the wrap-up timer is still on, and
                ' "Restarting" otherwise.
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

    Private Sub btnRestartQOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartQOff.Click

        Try

            ' Unlike BnForwardTo_Click this never toggles: it always ends the offline-queue state,
            ' then reports the same status the toggle does when switching off.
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
    ''' Sends a raw string, such as a queue feature code, as sip:&lt;string&gt;@&lt;proxy&gt; on any
    ''' free line. It does not touch the number combo, the recording parameters or the client
    ''' lookup. For example, "*45" with proxy P becomes "sip:*45@P".
    ''' </summary>
    Public Sub DialDirectSend(ByVal ddsStringDial As String)
        Try
            Dim vstrCleanAsteriskStringToDial As String
            Dim vintVoIpSipTotalLineLoopCounter As Integer
            Dim SIPURL As String
            Dim Tmp As Object

            ' The logoff timer counter is zeroed even when the string turns out to be empty.
            CCDExVariables.varTimeCountForLogoffTimer = 0
            If ddsStringDial = "" Then Exit Sub

            vstrCleanAsteriskStringToDial = ddsStringDial.Trim


            ' This flag is set before the call is placed and is not cleared here, whether or not
            ' the connect succeeds.
            CCDExVariables.m_vboolExcecutePropietaryAsteriskCommand = True

            vintVoIpSipTotalLineLoopCounter = 1
            ' The first check is on the untrimmed text. This second check catches a string made
            ' only of spaces, which is blank once trimmed.
            If vstrCleanAsteriskStringToDial = "" Then Exit Sub
            SIPURL = "sip:" & vstrCleanAsteriskStringToDial & "@" & vstrVoIpSIPProxyServer

            'Get a line that is open

            LineNo = FindLine()
            ' FindLine returns -1 when every line is taken.
            If LineNo = -1 Then
                MsgBox("No line is free")
                Exit Sub
            End If
            vintLineInUseOutBound = CInt(LineNo)
            vintVoIpSipTotalLineLoopCounter = 4
            vintVoIpSipTotalLineLoopCounter = 5


            ' Both audio lists put "Default Device" at index 0, so subtracting 1 passes -1 for the
            ' default device and a 0-based index for a real one. With the second real device
            ' selected (index 2), 1 is sent.
            Tmp = vsuao.Connect(CInt(LineNo), SIPURL, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)
            ' On a failed connect the method just returns; unlike the answer paths, it does not
            ' call ErrorMessages.
            If Tmp = False Then
                Exit Sub
            End If

        Catch Excep As Exception
            UpdateLog("Error 320112 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Public Sub DialFromWebBrowser()
        ' The number handed over in the shared variable is copied to the combo and then cleared,
        ' so the same hand-over cannot be dialed twice.
        Me.cmbNumberToDial.Text = CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox.Trim()
        CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox = ""
        ' This runs the Dial button's full path, which returns at once if DialDirect is disabled.
        DialDirect_Click(Me, Nothing)
    End Sub

    Private Function FindAnyLineBusy() As Boolean
        Dim vLongPos As Long

        Try
            FindAnyLineBusy = False

            For vLongPos = 0 To vintVoIpSipTotalLine - 1
                If vsuao.IsLineBusy(vLongPos) = True Then
                    FindAnyLineBusy = True
                    Exit For
                End If
            Next
        Catch Excep As Exception
            UpdateLog("Error 320108 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Function

    Private Sub fLogginQueueOff()
        Dim vintPos As Integer

        Try
            ' UBound of an empty array is -1, so nothing is sent and the speaker is not touched.
            If UBound(m_lvstrAsteriskQueueOffString) < 0 Then
                Exit Sub
            End If

            Call SpeakerMuteRemote()
            ' The loop stops at UBound - 1, so the last element of m_lvstrAsteriskQueueOffString
            ' is never dialed. With three elements, only indexes 0 and 1 are sent.
            For vintPos = 0 To UBound(m_lvstrAsteriskQueueOffString) - 1
                CCDExVariables.m_vstrAsteriskQueueOffString = m_lvstrAsteriskQueueOffString(vintPos)

                ' A blank entry is skipped with no pause.
                If Trim(CCDExVariables.m_vstrAsteriskQueueOffString) = "" Then

                Else
                    DialDirectSend(CCDExVariables.m_vstrAsteriskQueueOffString)
                    ' Each sent code is followed by a 2-second pause on the calling thread. If
                    ' that thread is the UI thread, the form does not respond during the pauses.
                    Thread.Sleep(2000)
                End If

            Next
            Call SpeakerMuteRemote()
            System.Threading.Thread.Sleep(1500)
        Catch Excep As Exception
            UpdateLog("Error 320109 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub fLogginQueueOn()
        Dim vintPos As Integer
        Dim vboolExecuteQueueOnStr As Boolean

        Try
            ' An empty array (UBound -1) sends nothing.
            If UBound(m_lvstrAsteriskQueueOnString) < 0 Then
                Exit Sub
            End If

            ' As in fLogginQueueOff, the loop stops at UBound - 1, so the array's last element is
            ' not sent.
            For vintPos = 0 To UBound(m_lvstrAsteriskQueueOnString) - 1
                CCDExVariables.m_vstrAsteriskQueueOnString = m_lvstrAsteriskQueueOnString(vintPos)
                ' Both branches set vboolExecuteQueueOnStr, so the flag never carries over from an
                ' earlier pass.
                If Trim(CCDExVariables.m_vstrAsteriskQueueOnString) = "" Then
                    vboolExecuteQueueOnStr = False
                Else
                    DialDirectSend(CCDExVariables.m_vstrAsteriskQueueOnString)
                    vboolExecuteQueueOnStr = True
                End If
                If vboolExecuteQueueOnStr = True Then

                    ' After each queue-on code, the agent ID key and then the PIN are sent, each
                    ' only when its enable setting is 1 and its value is not blank. Each is
                    ' preceded by a 200 ms pause.
                    If vintAgentEnabledQueueLoginAgenIDKey = 1 Then
                        If Trim(vstrAgentQueueLoginAgenIDKey) = "" Then

                        Else
                            Thread.Sleep(200)
                            DialDirectSend(vstrAgentQueueLoginAgenIDKey)
                        End If
                    End If
                    If vintAgentEnabledQueueLoginAgenPinNo = 1 Then
                        If Trim(vstrAgentQueueLoginAgenPinNo) = "" Then

                        Else
                            Thread.Sleep(200)

                            DialDirectSend(vstrAgentQueueLoginAgenPinNo)
                        End If
                    End If
                End If
            Next
        Catch Excep As Exception
            UpdateLog("Error 320110 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Public Sub fmTAPIExAnswerPredictive()
        Try
            ' If the grid has no current row, CurrentRow is Nothing, and the exception is logged
            ' below as Error 670002.
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If

            ' Column 2 of the incoming grid holds the call id that vsuao.AcceptCall needs; columns
            ' 0 and 1 hold the phone and the name.
            Dim tmpinspname As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value

            ' Both branches do the same thing: take the first free line or stop with a message.
            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            Else
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            End If

            Dim tmpname As String
            Dim tmpphone As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(0).Value
            tmpname = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(1).Value
            ' When the grid phone differs from the phone already held for this line and is not
            ' "NONAME", the client is looked up by phone. Otherwise the grid's name, with invalid
            ' characters removed, and its phone are stored for the line directly.
            If Not tmpphone.Trim = varPDPhoneClientCallingNow(LineNo).Trim And Not tmpphone.Trim = "NONAME" Then
                FindClientDataFields(tmpphone.Trim)
            Else
                varPDNameClientCallingNow(LineNo) = ClearInvalidCharFromName(tmpname)
                varPDPhoneClientCallingInboundNow(LineNo) = tmpphone
            End If
            ' This runs before AcceptCall so the line's recording folder and file name are ready
            ' when the call connects.
            SetRecordingParamsOnInBound(LineNo)

            Result = vsuao.AcceptCall(LineNo, tmpinspname, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            ' On failure the call stays in the grid and in the lists, and the reason is shown
            ' through ErrorMessages.
            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            ' Only an accepted call is removed from the grid and the parallel lists. The first
            ' remaining row is then selected.
            RemoveCallIdFromList(tmpinspname)
            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            vboolRemoteAnswerOnIncomingCall = False
            gmboolvarDialerAnsweringCall = True
        Catch ex As Exception
            UpdateLog("Error 670002 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Starts recording on a line; -1 means the line selected in cboLineSel. When no file name is
    ''' passed, a folder of the form &lt;base&gt;\&lt;station&gt;\&lt;agent&gt;\InBoundCall or
    ''' OutBoundCall\ddMMyyyy is built, followed by a file name without extension. The name is
    ''' stored in vstrVoIpSipFileNameBeingRecorded, which callers later hand to fmTAPIExStopRecord.
    ''' </summary>
    Public Sub fmTAPIExRecord(ByVal trFileNameToRecord As String, ByVal vsuaoLineNo As Long) ' VoipSipUserAgent
        WriteLogFilesCallCenter("------------[Recording Call. Started. ]----------------")
        Dim vboolCheckDirExists As Boolean = False

        If vsuaoLineNo = -1 Then
            vsuaoLineNo = cboLineSel.SelectedIndex
        End If

        ' An empty recording path is replaced by the working directory and written back to the
        ' shared variable, so later calls see the same base.
        If vStrPathToRecordCall = "" Then
            vStrPathToRecordCall = Directory.GetCurrentDirectory
        End If
        ' The call type is compared trimmed and lower-cased, so "InBound" and "inbound" both take
        ' this branch.
        If LCase(Trim(varCallTypeRecordingCallNow(vsuaoLineNo))) = "inbound" Then
            If varPDNameClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                If Not txtClientName.Text.Trim = "" Then
                    varPDNameClientCallingInboundNow(vsuaoLineNo) = txtClientName.Text.Trim
                Else
                    varPDNameClientCallingInboundNow(vsuaoLineNo) = "NONAME"
                End If
            End If
            ' The phone text box is used only when the stored phone is blank or "NOPHONE" and the
            ' box has text. Otherwise, a blank stored phone becomes "NOPHONE".
            If ((varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "") Or (varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "NOPHONE")) And (Not txtPhoneClient.Text.Trim = "") Then
                varPDPhoneClientCallingInboundNow(vsuaoLineNo) = txtPhoneClient.Text.Trim

            ElseIf varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim = "" Then
                varPDPhoneClientCallingInboundNow(vsuaoLineNo) = "NOPHONE"
            End If

        Else
            ' For outbound calls an empty name becomes "NONAME". The phone comes from
            ' cmbNumberToDial in the same way the inbound branch uses txtPhoneClient.
            If varPDNameClientCallingNow(vsuaoLineNo) = "" Then
                varPDNameClientCallingNow(vsuaoLineNo) = "NONAME"
            End If
            If ((varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "") Or (varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "NOPHONE")) And (Not cmbNumberToDial.Text.Trim = "") Then
                varPDPhoneClientCallingNow(vsuaoLineNo) = cmbNumberToDial.Text.Trim

            ElseIf varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "" Then
                varPDPhoneClientCallingNow(vsuaoLineNo) = "NOPHONE"
            End If
        End If
        If trFileNameToRecord.Trim = "" Then
            vboolCheckDirExists = System.IO.Directory.Exists(vStrPathToRecordCall.Trim)

            ' When the configured folder does not exist, the working directory is used, and
            ' station and agent are refreshed from the labels. When it exists, the station and
            ' agent already held for the line are used as they are.
            If Not vboolCheckDirExists Then
                If Not lblStation.Text = "" Then
                    varStation(vsuaoLineNo) = lblStation.Text.Trim
                Else
                    varStation(vsuaoLineNo) = "NOSTATION"
                End If
                If Not lblUserid.Text = "" Then
                    varAgentName(vsuaoLineNo) = lblUserid.Text.Trim
                Else
                    varAgentName(vsuaoLineNo) = "NOAGENT"
                End If

                Dim vstrCurrentDir As String = Directory.GetCurrentDirectory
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


            Try
                ' CreateDirectory creates every missing level of the path in one call.
                If Not System.IO.Directory.Exists(varPathDir(vsuaoLineNo)) Then
                    System.IO.Directory.CreateDirectory(varPathDir(vsuaoLineNo))
                End If
                If varCallTypeRecordingCallNow(vsuaoLineNo).Trim.ToLower = "inbound" Then
                    ' The file name is name, phone, ddMMyyyy and HHmmss joined with no separator.
                    ' "HH" is the 24-hour hour, so calls at 9 and 21 o'clock on one day get different names.
                    trFileNameToRecord = varPathDir(vsuaoLineNo) & "\" & varPDNameClientCallingInboundNow(vsuaoLineNo).Trim & varPDPhoneClientCallingInboundNow(vsuaoLineNo).Trim & Now.ToString("ddMMyyyy") & Now.ToString("HHmmss")
                Else
                    trFileNameToRecord = varPathDir(vsuaoLineNo) & "\" & varPDNameClientCallingNow(vsuaoLineNo).Trim & varPDPhoneClientCallingNow(vsuaoLineNo).Trim & Now.ToString("ddMMyyyy") & Now.ToString("HHmmss")
                End If

            Catch ex As Exception
                WriteLogFilesCallCenter("Error " & ex.Message)
            End Try
        End If

        If Not trFileNameToRecord.Trim = "" Then
            Try
                ' The line is marked as recording before StartRecording is called, and the marks
                ' are undone below if the start fails.
                vstrVoIpSipFileNameBeingRecorded(vsuaoLineNo) = trFileNameToRecord
                ' The stored name has no extension; ".wav" is added only to this path copy.
                ' fmTAPIExStopRecord adds the same extension when it saves the file.
                varPathFileNameRecordingCallNow(vsuaoLineNo) = trFileNameToRecord.Trim & ".wav"
                vBoolOnRecordingCall(vsuaoLineNo) = True

                varRecordingCallStartTime(vsuaoLineNo) = Now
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
    ''' Stops recording on a line; -1 means the line in cboLineSel. A wave file is saved only when a
    ''' file name is passed, normally the one fmTAPIExRecord stored. After a successful save, or
    ''' when no name is passed, the recorded name is cleared, the line's recording is reset, and
    ''' SaveRecordedCallDuration runs.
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

            vBoolOnRecordingCall(vsuaoLineNo) = False
            Result = vsuao.StopRecording(vsuaoLineNo)
            varRecordingCallEndTime(vsuaoLineNo) = Now

            If vStrPathToRecordCall = "" Then
                vStrPathToRecordCall = Directory.GetCurrentDirectory
            End If

            vrLineNo = vsuaoLineNo
            ' The same missing name and phone fallbacks as fmTAPIExRecord, with one difference: an
            ' outbound phone is taken from the combo only when it is empty, not when it is
            ' "NOPHONE".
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
                If varPDPhoneClientCallingNow(vsuaoLineNo) = "" And Not cmbNumberToDial.Text.Trim = "" Then
                    varPDPhoneClientCallingNow(vsuaoLineNo) = cmbNumberToDial.Text.Trim
                ElseIf varPDPhoneClientCallingNow(vsuaoLineNo).Trim = "" Then
                    varPDPhoneClientCallingNow(vsuaoLineNo) = "NOPHONE"
                End If
            End If

            ' With no file name this only rebuilds the line's folder. No file name is made, so no
            ' wave file is saved below.
            If trFileNameToRecord.Trim = "" Then
                vboolCheckDirExists = System.IO.Directory.Exists(vStrPathToRecordCall.Trim)

                If Not vboolCheckDirExists Then
                    If Not lblStation.Text = "" Then
                        varStation(vsuaoLineNo) = lblStation.Text
                    Else
                        varStation(vsuaoLineNo) = "NOSTATION"
                    End If
                    If Not lblUserid.Text.Trim = "" Then
                        varAgentName(vsuaoLineNo) = lblUserid.Text.Trim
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
                ' The extension is appended here, so callers pass the name without ".wav".
                Result = vsuao.SaveRecordingToWaveFile(vsuaoLineNo, trFileNameToRecord.Trim & ".wav")
                ' If the save fails, the method returns before the name is cleared, the recording
                ' is reset and the duration is saved.
                If Result = False Then
                    Call ErrorMessages()
                    Exit Sub
                End If
            End If
            vstrVoIpSipFileNameBeingRecorded(vsuaoLineNo) = ""
            lblDisplayInfo.Text = "Stop Recording"
            vsuao.ResetRecording(vsuaoLineNo)
            SaveRecordedCallDuration(vsuaoLineNo)

            If vBoolCallAllreadyLiveMonitored Then
                vBoolCallAllreadyLiveMonitored = False
            End If


        Catch ex As Exception
            ' Errors are shown in a message box instead of being written to the log.
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub fnStopPlayWaveFile(ByVal LineNo As Long)
        'stop playing the wave file on the line
        Try
            ' A failed stop is reported through ErrorMessages. An exception goes to logacderr.log
            ' instead of Logfile.txt.
            Result = vsuao.PlayWaveStop(LineNo)

            If Result = False Then
                ErrorMessages()
                Exit Sub

            End If

        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. " & "[stopplywav]")
        End Try
    End Sub

    Public Function getElapsedTimeInSeconds(ByVal pdate1 As Date, ByVal pdate2 As Date) As Long
        Dim llngElapsedTime As Long = 0
        Dim lspanTimeRapsed As TimeSpan

        lspanTimeRapsed = pdate2.Subtract(pdate1)
        ' TotalSeconds is a Double, and assigning it to a Long rounds to the nearest whole number,
        ' with halves going to the even number. For example, 90.6 s gives 91 and 90.5 s gives 90.
        ' The result is negative when pdate2 is earlier than pdate1.
        llngElapsedTime = lspanTimeRapsed.TotalSeconds
        Return llngElapsedTime
    End Function

    Private Sub pictImgLine4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine4.Click
        ' Each line picture from 4 to 8 selects its line through fnSelectPictLine.
        fnSelectPictLine(pictImgLine4)
    End Sub

    Private Sub pictImgLine5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine5.Click
        fnSelectPictLine(pictImgLine5)
    End Sub

    Private Sub pictImgLine6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine6.Click
        fnSelectPictLine(pictImgLine6)
    End Sub

    Private Sub pictImgLine7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine7.Click
        fnSelectPictLine(pictImgLine7)
    End Sub

    Private Sub pictImgLine8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine8.Click
        fnSelectPictLine(pictImgLine8)
    End Sub

    ''' <summary>
    ''' Answers the incoming-grid call in the same way as fmTAPIExAnswerPredictive, with four
    ''' additions. It always copies the grid's name and phone into both the outbound and inbound
    ''' slots of the line. It copies the ringing times and result of the selected call. It records
    ''' the acceptance in the queue table. It can also write the answer duration to the station
    ''' monitor.
    ''' </summary>
    Public Sub RemoteAnswerOnIncomingCall()
        Try
            ' If the grid has no current row, CurrentRow is Nothing, and the exception is logged
            ' as Error 670001.
            SelectedItemIndex = dgrdGrdIncomingCall.CurrentRow.Index
            If SelectedItemIndex = -1 Then
                Exit Sub
            End If
            UpdateStatusCallStationMon2("Accepting")

            Dim vintStep As Integer
            Dim tmpinspname As String = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(2).Value

            If vboolPDDialerRunningOnPBx = True Then
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            Else
                LineNo = FindLine()
                If LineNo = -1 Then
                    MsgBox("No line is free", vbOKOnly, vbNullString)
                    Exit Sub
                End If
            End If
            vInboundPhone = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(0).Value
            vInboundName = dgrdGrdIncomingCall.Rows(SelectedItemIndex).Cells(1).Value
            varPDNameClientCallingNow(LineNo) = ClearInvalidCharFromName(vInboundName)
            varPDNameClientCallingInboundNow(LineNo) = ClearInvalidCharFromName(vInboundName)
            varPDPhoneClientCallingNow(LineNo) = vInboundPhone
            varPDPhoneClientCallingInboundNow(LineNo) = vInboundPhone
            SetRecordingParamsOnInBound(LineNo)
            ' The ringing times and the result come from the global arrays at
            ' gIncomingCallSelectedItemIndexArray, not from the grid row index.
            m_vdteIncomingCallAgentStartTime(LineNo) = gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vdteIncomingCallAgentEndTime(LineNo) = gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            m_vStrIncomingCallAgentResult(LineNo) = gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndexArray)
            ' The call's result becomes the user action only when no action is set yet.
            If varStrStatusUserAccionFromDialerAuto.Trim = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(LineNo)
            End If

            Result = vsuao.AcceptCall(LineNo, tmpinspname, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            If Result = False Then
                ErrorMessages()
                Exit Sub
            End If
            ' The call id from the station's queue row is preferred. The grid's call id is used
            ' when the lookup returns "".
            m_vstrIncomingCallCallIdOrdering = FindAgentCallIdFromQueue(varStrStationHostNameMonitoring.Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim)
            If m_vstrIncomingCallCallIdOrdering.Trim = "" Then
                m_vstrIncomingCallCallIdOrdering = tmpinspname
            End If
            m_vStrIncomingCallAgentCallId(LineNo) = m_vstrIncomingCallCallIdOrdering
            m_vstrIncomingCallCallIdOrdering = m_vstrIncomingCallCallIdOrdering
            RemoveCallIdFromList(tmpinspname)
            m_varPDPhoneClientCallIdOrdering = varPDPhoneClientCallingInboundNow(LineNo).Trim
            ' Both branches make the same call. The last argument, 1, makes
            ' UpdateCallQueueDuration find the queue row by call id on the OleDb path.
            If varPDPhoneClientCallingInboundNow(LineNo).Trim = "NOPHONE" Then
                UpdateCallQueueDuration(LineNo, varPDPhoneClientCallingInboundNow(LineNo).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "ACCEPTED", "ACCEPTED", m_vStrIncomingCallAgentCallId(LineNo), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo), 1)
            Else
                UpdateCallQueueDuration(LineNo, varPDPhoneClientCallingInboundNow(LineNo).Trim, vstrVoIpSipLoginUserId.Trim, varSalesmanId.Trim, "ACCEPTED", "ACCEPTED", m_vStrIncomingCallAgentCallId(LineNo), gvstrGralUserLoggedInEnployeeGroup.Trim, m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo), 1)
            End If

            If dgrdGrdIncomingCall.RowCount > 0 Then
                dgrdGrdIncomingCall.Rows(0).Selected = True
            End If
            vboolRemoteAnswerOnIncomingCall = True
            gmboolvarDialerAnsweringCall = True
            ' vboolUpdateStatusCallStationRunning works as a busy flag shared with other updates.
            ' When it is free, it is taken, the duration is computed and written, and it is freed.
            ' When it is busy, the loop spins, and every 1000 passes it clears the flag itself, so
            ' the next pass can take it.
            If m_gvintUpdateAnswerDurationCallStation = 1 Then
                vboolWaitingForUpdateFlag = True
                Dim Cnt As Integer = 0
                Do While vboolWaitingForUpdateFlag
                    Cnt += 1
                    If vboolUpdateStatusCallStationRunning = False Then
                        vboolUpdateStatusCallStationRunning = True
                        vboolWaitingForUpdateFlag = False
                        vintStep = 18
                        m_vstrRecordingPreIncomingCallDuration(LineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(LineNo), m_vdteIncomingCallAgentEndTime(LineNo))
                        vintStep = 19
                        UpdateAnswerDurationCallStationMon(m_vstrRecordingPreIncomingCallDuration(LineNo), _
                                                        m_vdteIncomingCallAgentStartTime(LineNo), _
                                                        m_vdteIncomingCallAgentEndTime(LineNo), _
                                                        "TtCllOffrd", _
                                                        m_vcntCountForTotalOfferedCallsInbound, _
                                                        "TtCllHln", _
                                                        m_vcntCountForTotalHandlinCallsInbound, 0)
                        vboolUpdateStatusCallStationRunning = False
                        vintStep = 20
                        Exit Do
                    ElseIf Cnt >= 1000 Then
                        Cnt = 0
                        vboolUpdateStatusCallStationRunning = False
                    End If
                Loop
            End If
        Catch ex As Exception
            UpdateLog("Error 670001 " + ex.Message.ToString(), System.IO.Directory.GetCurrentDirectory.Trim + "\Logfile.txt")
        End Try
    End Sub

    Public Sub RemoteTransferFromWeb(ByVal prtNumber As String, ByVal prtType As Integer)
        Try
            ' Setting vboolTransferCallDone to True together with enabling dial-to makes
            ' BnTransferDial_Click take its transfer branch at once instead of only arming
            ' transfer mode.
            vboolTransferConferenceCallActivate = 1
            vboolTransferCallDone = True
            'Dial ext or Real number is in cmbNumberToDial Control
            cmbNumberToDial.Text = prtNumber.Trim()
            vboolEnabledDialTo = True
            CCDExVariables.m_gboolDialerDialToActivated = True
            cmbNumberToDial.Focus()
            'Display lblScrDisplay
            If prtType = 1 Then
                ' prtType only changes the label. The transfer path below is the same for either
                ' value.
                lblScrDisplay.Text = "Transfer to"
            Else
                lblScrDisplay.Text = "Dial to"
            End If
            ' Any exception from the transfer is swallowed, and nothing is logged.
            BnTransferDial_Click(Me, Nothing)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RemoveCallIdFromList(ByVal CallId As String)
        Dim index As Integer
        Dim IsOnFailedList As Boolean = False
        index = 0
        Try
            Dim i As Integer = 0
            ' Rows are compared on column 2, trimmed and without case. Each row scanned is
            ' selected along the way. Only the first match is removed, and the loop stops right
            ' after, so the index shift from RemoveAt does not matter.
            While i <= dgrdGrdIncomingCall.RowCount - 1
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
            ' The grid comparison trims both sides, but FindStringExact is given CallId untrimmed,
            ' so a value with padding may be removed from one but not the other.
            If index <> -1 Then
                ListIncomingCall.Items.RemoveAt(index)
                ListIncomingCallIds.Items.RemoveAt(index)
            End If
            Call RemoveCallIdFromListFailed(CallId)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes a call-record row for a line whose call ended with no recording. The file path is
    ''' cleared, the call duration is fixed at 00:00:00, and the time between the agent's start and
    ''' end times is stored as the pre-answer duration. With both database flags at 1 it calls the
    ''' insert procedure; otherwise it inserts into dtLmCRcd70110 over OleDb. Database failures are
    ''' swallowed without a log entry.
    ''' </summary>
    Public Sub SaveRecordedCallDurationRejected(ByVal srcdLineNo As Long)

        Dim strTableName As String = ""
        Dim boolSQLStoreProcUsed As Boolean = False
        Dim strSQLStoreProc As String
        Dim intAccessType As Integer
        Dim dblNumberOfRecords As Double
        Dim strNumberOfRecords As String

        Dim strSQLStoreProcCampos As String = ""
        Dim strSQLStoreProcValores As String = ""
        Dim strDateInsert As String = ""


        Dim strFieldNameInUse As String = ""
        Dim strFieldValueInUse As String = ""
        Dim psClientName As String = ""
        Dim strClientPhone As String = ""
        strNumberOfRecords = ""

        intAccessType = 0
        dblNumberOfRecords = 0

        Dim psCallClosedTable As String = ""
        ' The path is cleared first, so Pthflenm is written empty and the line keeps no recording
        ' file name afterwards.
        varPathFileNameRecordingCallNow(srcdLineNo) = ""

        Try

            intAccessType = 2


            ' A line with no status takes the current user action.
            If varPDStatusClientCallingNow(srcdLineNo) = "" Then
                varPDStatusClientCallingNow(srcdLineNo) = varStrStatusUserAccionFromDialerAuto.Trim
            End If


            If LCase(Trim(varCallTypeRecordingCallNow(srcdLineNo))) = "inbound" Then

                If Trim(varPDNameClientCallingInboundNow(srcdLineNo)) = "" Then
                    varPDNameClientCallingInboundNow(srcdLineNo) = "NONAME"
                End If

                psClientName = Trim(varPDNameClientCallingInboundNow(srcdLineNo))

            Else

                If varPDNameClientCallingNow(srcdLineNo) = "" Then
                    varPDNameClientCallingNow(srcdLineNo) = "NONAME"
                End If
                psClientName = Trim(varPDNameClientCallingNow(srcdLineNo))

            End If

            If LCase(Trim(varCallTypeRecordingCallNow(srcdLineNo))) = "inbound" Then

                ' The textbox phone is taken only when the inbound phone is empty or "NOPHONE",
                ' and the textbox holds text. A phone already held is kept; with none, "NOPHONE"
                ' is stored.
                If (varPDPhoneClientCallingInboundNow(srcdLineNo) = "" Or varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE") And txtPhoneClient.Text.Trim <> "" Then
                    varPDPhoneClientCallingInboundNow(srcdLineNo) = txtPhoneClient.Text.Trim
                ElseIf varPDPhoneClientCallingInboundNow(srcdLineNo).Trim = "" Then
                    varPDPhoneClientCallingInboundNow(srcdLineNo) = "NOPHONE"
                End If

                strClientPhone = varPDPhoneClientCallingInboundNow(srcdLineNo).Trim


            Else

                ' The combo text is used only when no outbound phone is held yet. A phone already
                ' held is kept; with none, "NOPHONE" is stored.
                If varPDPhoneClientCallingNow(srcdLineNo) = "" And cmbNumberToDial.Text.Trim <> "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = cmbNumberToDial.Text.Trim
                ElseIf varPDPhoneClientCallingNow(srcdLineNo).Trim = "" Then
                    varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
                End If

                strClientPhone = varPDPhoneClientCallingNow(srcdLineNo).Trim

            End If

            ' This check runs for inbound calls too, so an inbound call's unused outbound phone
            ' slot is also filled with "NOPHONE".
            If varPDPhoneClientCallingNow(srcdLineNo) = "" Then
                varPDPhoneClientCallingNow(srcdLineNo) = "NOPHONE"
            End If

            ' The user action falls back to the call's result before it is written, in the same
            ' way RemoteAnswerOnIncomingCall fills it.
            If Trim(varStrStatusUserAccionFromDialerAuto) = "" Then
                varStrStatusUserAccionFromDialerAuto = m_vStrIncomingCallAgentResult(srcdLineNo)
            End If
            ' The duration is fixed, so hh, mm and ss below are always "00". With a value such as
            ' "01:23:45", Left 2 would give "01", Mid(4, 2) "23" and Right 2 "45".
            varRecordingCallDuration(srcdLineNo) = "00:00:00"


            '
            Try
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(srcdLineNo), m_vdteIncomingCallAgentEndTime(srcdLineNo))
                ' Only the first eight characters (HH:mm:ss) are kept. A shorter result makes
                ' Substring throw, and the catch then stores "00:00:00".
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = m_vstrRecordingPreIncomingCallDuration(srcdLineNo).Substring(0, 8)
            Catch ex As Exception
                m_vstrRecordingPreIncomingCallDuration(srcdLineNo) = "00:00:00"
            End Try


            Try

                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intAccessType = 443
                    ' ODBC binds these "?" markers by position, not by the names given below, so
                    ' the 24 parameters must be added in the order the procedure expects.
                    strSQLStoreProc = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    Dim sqlCmd As New Odbc.OdbcCommand(strSQLStoreProc, sqlConncnConCallCenterDEx)

                    sqlCmd.CommandType = CommandType.StoredProcedure

                    Try

                        Dim newParamSP As Odbc.OdbcParameter

                        newParamSP = sqlCmd.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        newParamSP.Value = strClientPhone.Trim

                        newParamSP = sqlCmd.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = psClientName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60) ' 'CLLTP
                        newParamSP.Value = varCallTypeRecordingCallNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        newParamSP.Value = varSalesmanId.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varSalesmanName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@cab", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = lblStation.Text.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varPDGroupClientCallingNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = varPDStatusClientCallingNow(srcdLineNo).Trim

                        newParamSP = sqlCmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = gvarDialerCampaignSelected.Trim

                        newParamSP = sqlCmd.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = varStrStatusUserAccionFromDialerAuto.Trim()

                        ' @dt is the date of the agent start time as yyyyMMdd, not today's date.
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("yyyyMMdd")
                        newParamSP = sqlCmd.Parameters.Add("@dt", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        ' "HH" is the 24-hour clock, so 14:05:09 is written as 14:05:09. The same
                        ' format is used for InctmIni and InctmFin.
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@tm", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert


                        newParamSP = sqlCmd.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"
                        newParamSP = sqlCmd.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"

                        newParamSP = sqlCmd.Parameters.Add("@tmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = varRecordingCallDuration(srcdLineNo)

                        newParamSP = sqlCmd.Parameters.Add("@hh", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Left(varRecordingCallDuration(srcdLineNo), 2)

                        newParamSP = sqlCmd.Parameters.Add("@mm", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Mid(varRecordingCallDuration(srcdLineNo), 4, 2)

                        newParamSP = sqlCmd.Parameters.Add("@ss", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Right(varRecordingCallDuration(srcdLineNo), 2)

                        newParamSP = sqlCmd.Parameters.Add("@Pthflenm", Odbc.OdbcType.NVarChar, 154)
                        newParamSP.Value = varPathFileNameRecordingCallNow(srcdLineNo).Trim

                        'Agent Parameters section
                        strDateInsert = m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@InctmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        newParamSP = sqlCmd.Parameters.Add("@InctmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss")

                        newParamSP = sqlCmd.Parameters.Add("@InctmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = m_vstrRecordingPreIncomingCallDuration(srcdLineNo)

                        newParamSP = sqlCmd.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = m_vStrIncomingCallAgentResult(srcdLineNo)
                        newParamSP = sqlCmd.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        newParamSP.Value = m_vStrIncomingCallAgentCallId(srcdLineNo)
                        'Agent Parameters section End


                    Catch myexc3 As Exception
                        ' If any parameter fails to build, the command is disposed and nothing is
                        ' written.
                        sqlCmd.Dispose()
                        Exit Sub
                    End Try


                    Try

                        sqlConncnConCallCenterDEx.Open()
                        sqlCmd.ExecuteNonQuery()
                        ' Insert errors are swallowed, and the connection is closed on both paths.
                        sqlConncnConCallCenterDEx.Close()

                    Catch exRecIdFail3 As Exception
                        'show no fail
                        sqlConncnConCallCenterDEx.Close()
                    End Try

                    intAccessType = 450


                    ' Returning here keeps the OleDb insert below from also running.
                    Exit Sub
                End If

                ' sqlInsertCustomerInfo
                strFieldNameInUse = strSQLStoreProcCampos
                ' Both lists start empty, so every field below adds a leading comma. That first
                ' comma is removed before the INSERT is built. Text values are quoted with each
                ' single quote doubled, so O'Neil is written as 'O''Neil'.
                strFieldValueInUse = strSQLStoreProcValores

                strFieldNameInUse &= ",ph"
                strFieldValueInUse &= ",'" & Replace(strClientPhone.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",nm"
                strFieldValueInUse &= ",'" & Replace(psClientName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",CllTp"
                strFieldValueInUse &= ",'" & Replace(varCallTypeRecordingCallNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",SlsmId"
                strFieldValueInUse &= ",'" & Replace(varSalesmanId.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",slsmn"
                strFieldValueInUse &= ",'" & Replace(varSalesmanName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cab"
                strFieldValueInUse &= ",'" & Replace(lblStation.Text.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Grp"
                strFieldValueInUse &= ",'" & Replace(varPDGroupClientCallingNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",sttus"
                strFieldValueInUse &= ",'" & Replace(varPDStatusClientCallingNow(srcdLineNo).Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cmpng"
                strFieldValueInUse &= ",'" & Replace(gvarDialerCampaignSelected.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",usrAcc"
                strFieldValueInUse &= ",'" & Replace(varStrStatusUserAccionFromDialerAuto.Trim, "'", "''") & "'"

                ' The date goes in as FormatDateInUse returns it, with no quotes added here. This
                ' also overwrites the shared m_gvstrTodayDate.
                m_gvstrTodayDate = FormatDateInUse(m_vdteIncomingCallAgentStartTime(srcdLineNo))
                strFieldNameInUse &= ",dt"
                strFieldValueInUse &= "," & m_gvstrTodayDate

                strFieldNameInUse &= ",tm"
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss") & "'"


                strFieldNameInUse &= ",tmIni"
                strFieldValueInUse &= ",'00:00:00'"
                strFieldNameInUse &= ",tmFin"
                strFieldValueInUse &= ",'00:00:00'"

                strFieldNameInUse &= ",tmDur"
                strFieldValueInUse &= ",'" & varRecordingCallDuration(srcdLineNo) & "'"

                strFieldNameInUse &= ",hh"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Left(varRecordingCallDuration(srcdLineNo), 2) & "'"

                strFieldNameInUse &= ",mm"
                strFieldValueInUse &= ",'" & Mid(varRecordingCallDuration(srcdLineNo), 4, 2) & "'"

                strFieldNameInUse &= ",ss"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Right(varRecordingCallDuration(srcdLineNo), 2) & "'"

                strFieldNameInUse &= ",Pthflenm"
                strFieldValueInUse &= ",'" & Replace(varPathFileNameRecordingCallNow(srcdLineNo).Trim, "'", "''") & "'"

                'Agent Parameters section
                strFieldNameInUse &= ",InctmIni"
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentStartTime(srcdLineNo).ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmFin"
                strFieldValueInUse &= ",'" & m_vdteIncomingCallAgentEndTime(srcdLineNo).ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmDur"
                strFieldValueInUse &= ",'" & Replace(m_vstrRecordingPreIncomingCallDuration(srcdLineNo), "'", "''") & "'"

                strFieldNameInUse &= ",Incsttus"
                strFieldValueInUse &= ",'" & Replace(m_vStrIncomingCallAgentResult(srcdLineNo), "'", "''") & "'"

                strFieldNameInUse &= ",cllid"
                strFieldValueInUse &= ",'" & Replace(m_vStrIncomingCallAgentCallId(srcdLineNo), "'", "''") & "'"
                'Agent Parameters section End

                If Microsoft.VisualBasic.Left(strFieldNameInUse.Trim, 1) = "," Then
                    ' A leading comma is dropped, so ",ph,nm" becomes "ph,nm".
                    strFieldNameInUse = Microsoft.VisualBasic.Right(strFieldNameInUse.Trim, strFieldNameInUse.Length - 1)
                End If

                If Microsoft.VisualBasic.Left(strFieldValueInUse.Trim, 1) = "," Then
                    strFieldValueInUse = Microsoft.VisualBasic.Right(strFieldValueInUse.Trim, strFieldValueInUse.Length - 1)
                End If


                'dtLmCRcd70110
                sqlString = "Insert into dtLmCRcd70110 ( " & strFieldNameInUse & " )  values (" & strFieldValueInUse & ")"

                ' A new OleDb connection is made on gStrConnectionStringDB1 for each insert, and
                ' the shared OledbConnCCDEx3 is replaced.
                Try
                    OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exceptionObject As Exception
                    Exit Sub
                End Try

                Dim MyCommand1 As New OleDbCommand(sqlString, OledbConnCCDEx3)
                MyCommand1.CommandType = CommandType.Text

                Try
                    OledbConnCCDEx3.Open()
                    MyCommand1.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch myerror3 As Exception
                    OledbConnCCDEx3.Close()
                End Try

                Exit Sub


            Catch exOpenDB188 As Exception
                Exit Sub
            End Try


        Catch ExOpenDB187 As Exception
            UpdateLog("Error 640001 " & ExOpenDB187.Message, CurDir().Trim() & "\Logfile.txt")
        End Try


    End Sub

    ''' <summary>
    ''' Writes a missed-call row from the parameters alone. The name is "NONAME", the type is
    ''' "Inbound", both the status and the user action take the given action, the group and the path
    ''' are empty, and the call duration is 00:00:00. The row goes through the same procedure or
    ''' OleDb insert as SaveRecordedCallDurationRejected.
    ''' </summary>
    Public Sub SaveRecordedCallDurationRejectedMissedCall(ByVal psrcCallerId As String, ByVal psrcCallId As String, _
                                                          ByVal pdteAgentStart As DateTime, ByVal pdteAgentEnd As DateTime, _
                                                          ByVal pstrAgentId As String, ByVal pstrAgentName As String, ByVal pstrStation As String, _
                                                          ByVal pstrCampaign As String, _
                                                          ByVal pstrUserAccionIncCall As String)

        Dim strTableName As String = ""
        Dim boolSQLStoreProcUsed As Boolean = False
        Dim strSQLStoreProc As String
        Dim intAccessType As Integer
        Dim dblNumberOfRecords As Double
        Dim strNumberOfRecords As String

        Dim strSQLStoreProcCampos As String = ""
        Dim strSQLStoreProcValores As String = ""
        Dim strDateInsert As String = ""

        Dim strFieldNameInUse As String = ""
        Dim strFieldValueInUse As String = ""
        Dim strClientPhone1 As String = ""
        Dim strClientName1 As String = ""
        Dim strCallType1 As String = ""
        Dim strCallTmDur1 As String = ""
        Dim strMissedCallStatus As String = ""
        Dim strRecordingPreIncomingCallDuration As String = ""
        Dim strRecordingAreaOrGroupName As String
        Dim strPathFileNameBeingRecorded As String
        Dim strRecordingProcessLogID As String

        strNumberOfRecords = ""

        intAccessType = 0
        dblNumberOfRecords = 0

        Dim psCallClosedTable As String = ""


        ' The caller id is stored as the client phone and is not checked for blank or "NOPHONE".
        strClientPhone1 = psrcCallerId.Trim
        strClientName1 = "NONAME"
        strCallType1 = "Inbound"
        strMissedCallStatus = pstrUserAccionIncCall.Trim
        strRecordingAreaOrGroupName = ""
        strPathFileNameBeingRecorded = ""
        strRecordingProcessLogID = ""

        Dim strCallTm As String = ""

        intAccessType = 0
        strCallTmDur1 = "00:00:00"

        Try

            intAccessType = 2

            Try

                ' The duration for the line selected in cboLineSel is refreshed as a side effect.
                ' If SelectedIndex is -1, the exception lands in the catch below, which leaves the
                ' lines alone and resets the duration computed from the parameters to "00:00:00".
                m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = ElapsedTimeMS(m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex), m_vdteIncomingCallAgentEndTime(cboLineSel.SelectedIndex))
                m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex).Substring(0, 8)
                strRecordingPreIncomingCallDuration = ElapsedTimeMS(pdteAgentStart, pdteAgentEnd)
                strRecordingPreIncomingCallDuration = strRecordingPreIncomingCallDuration.Substring(0, 8)

            Catch ex As Exception
                If cboLineSel.SelectedIndex >= 0 Then m_vstrRecordingPreIncomingCallDuration(cboLineSel.SelectedIndex) = "00:00:00"
                ' Whatever failed, the duration written for the missed call is "00:00:00".
                strRecordingPreIncomingCallDuration = "00:00:00"
            End Try


            Try

                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intAccessType = 443
                    strSQLStoreProc = "{call spInsertSQLTable70110CllRcdngr2 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    Dim sqlCmd As New Odbc.OdbcCommand(strSQLStoreProc, sqlConncnConCallCenterDEx)

                    sqlCmd.CommandType = CommandType.StoredProcedure

                    Try

                        Dim newParamSP As Odbc.OdbcParameter

                        newParamSP = sqlCmd.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        newParamSP.Value = strClientPhone1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = strClientName1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@CllTp", Odbc.OdbcType.NVarChar, 60) ' 'CLLTP
                        newParamSP.Value = strCallType1.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        newParamSP.Value = pstrAgentId.Trim

                        newParamSP = sqlCmd.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrAgentName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@cab", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrStation.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = strRecordingAreaOrGroupName.Trim

                        newParamSP = sqlCmd.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = strMissedCallStatus.Trim

                        newParamSP = sqlCmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = pstrCampaign.Trim

                        newParamSP = sqlCmd.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        newParamSP.Value = strMissedCallStatus.Trim

                        ' On the procedure path @dt is today's date and @tm is the agent start
                        ' time. The OleDb path below uses the agent end time for both.
                        strDateInsert = Now.ToString("yyyyMMdd")
                        newParamSP = sqlCmd.Parameters.Add("@dt", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        strDateInsert = pdteAgentStart.ToString("HH:mm:ss")
                        newParamSP = sqlCmd.Parameters.Add("@tm", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert


                        newParamSP = sqlCmd.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"
                        newParamSP = sqlCmd.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = "00:00:00"

                        newParamSP = sqlCmd.Parameters.Add("@tmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = strCallTmDur1

                        newParamSP = sqlCmd.Parameters.Add("@hh", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Left(strCallTmDur1, 2)

                        newParamSP = sqlCmd.Parameters.Add("@mm", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Mid(strCallTmDur1, 4, 2)

                        newParamSP = sqlCmd.Parameters.Add("@ss", Odbc.OdbcType.NVarChar, 2)
                        newParamSP.Value = Microsoft.VisualBasic.Right(strCallTmDur1, 2)

                        newParamSP = sqlCmd.Parameters.Add("@Pthflenm", Odbc.OdbcType.NVarChar, 154)
                        newParamSP.Value = strPathFileNameBeingRecorded.Trim

                        'Agent Parameters section
                        strDateInsert = pdteAgentStart.ToString("HH:mm:ss")
                        ' InctmIni gets the agent start time, InctmFin the end time.
                        newParamSP = sqlCmd.Parameters.Add("@InctmIni", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = strDateInsert

                        newParamSP = sqlCmd.Parameters.Add("@InctmFin", Odbc.OdbcType.NVarChar, 8)
                        newParamSP.Value = pdteAgentEnd.ToString("HH:mm:ss")

                        newParamSP = sqlCmd.Parameters.Add("@InctmDur", Odbc.OdbcType.NVarChar, 50)
                        newParamSP.Value = strRecordingPreIncomingCallDuration

                        newParamSP = sqlCmd.Parameters.Add("@Incsttus", Odbc.OdbcType.NVarChar, 60)
                        newParamSP.Value = pstrUserAccionIncCall.Trim()

                        newParamSP = sqlCmd.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        newParamSP.Value = psrcCallId.Trim

                        'Agent Parameters section End


                    Catch myexc3 As Exception
                        ' A parameter failure ends the method before anything is written.
                        sqlCmd.Dispose()
                        Exit Sub
                    End Try

                    Try

                        sqlConncnConCallCenterDEx.Open()
                        sqlCmd.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch exRecIdFail3 As Exception
                        'show no fail 
                        sqlConncnConCallCenterDEx.Close()
                    End Try


                    intAccessType = 450


                    Exit Sub
                End If


                ' sqlInsertCustomerInfo
                strFieldNameInUse = strSQLStoreProcCampos
                strFieldValueInUse = strSQLStoreProcValores

                strFieldNameInUse &= ",ph"
                strFieldValueInUse &= ",'" & Replace(strClientPhone1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",nm"
                strFieldValueInUse &= ",'" & Replace(strClientName1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",CllTp"
                strFieldValueInUse &= ",'" & Replace(strCallType1.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",SlsmId"
                strFieldValueInUse &= ",'" & Replace(pstrAgentId.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",slsmn"
                strFieldValueInUse &= ",'" & Replace(pstrAgentName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cab"
                strFieldValueInUse &= ",'" & Replace(pstrStation.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Grp"
                strFieldValueInUse &= ",'" & Replace(strRecordingAreaOrGroupName.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",sttus"
                strFieldValueInUse &= ",'" & Replace(strMissedCallStatus.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",Cmpng"
                strFieldValueInUse &= ",'" & Replace(pstrCampaign.Trim, "'", "''") & "'"

                strFieldNameInUse &= ",usrAcc"
                strFieldValueInUse &= ",'" & Replace(strMissedCallStatus.Trim, "'", "''") & "'"

                ' Here both the date and tm come from the agent end time, while the procedure path
                ' uses the current date and the start time.
                m_gvstrTodayDate = FormatDateInUse(pdteAgentEnd)
                strFieldNameInUse &= ",dt"
                strFieldValueInUse &= "," & m_gvstrTodayDate

                strFieldNameInUse &= ",tm"
                strFieldValueInUse &= ",'" & pdteAgentEnd.ToString("HH:mm:ss") & "'"


                strFieldNameInUse &= ",tmIni"
                strFieldValueInUse &= ",'00:00:00'"
                strFieldNameInUse &= ",tmFin"
                strFieldValueInUse &= ",'00:00:00'"

                strFieldNameInUse &= ",tmDur"
                strFieldValueInUse &= ",'" & strCallTmDur1 & "'"

                strFieldNameInUse &= ",hh"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Left(strCallTmDur1, 2) & "'"

                strFieldNameInUse &= ",mm"
                strFieldValueInUse &= ",'" & Mid(strCallTmDur1, 4, 2) & "'"

                strFieldNameInUse &= ",ss"
                strFieldValueInUse &= ",'" & Microsoft.VisualBasic.Right(strCallTmDur1, 2) & "'"

                strFieldNameInUse &= ",Pthflenm"
                ' The path is always written empty for a missed call.
                strFieldValueInUse &= ",''"

                'Agent Parameters section
                strFieldNameInUse &= ",InctmIni"
                ' InctmIni holds the agent start time, InctmFin the end time.
                strFieldValueInUse &= ",'" & pdteAgentStart.ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmFin"
                strFieldValueInUse &= ",'" & pdteAgentEnd.ToString("HH:mm:ss") & "'"

                strFieldNameInUse &= ",InctmDur"
                strFieldValueInUse &= ",'" & Replace(strRecordingPreIncomingCallDuration, "'", "''") & "'"

                strFieldNameInUse &= ",Incsttus"
                strFieldValueInUse &= ",'" & Replace(pstrUserAccionIncCall.Trim(), "'", "''") & "'"

                strFieldNameInUse &= ",cllid"
                ' The call id is used untrimmed here, while the procedure path trims it.
                strFieldValueInUse &= ",'" & Replace(psrcCallId, "'", "''") & "'"
                'Agent Parameters section End

                If Microsoft.VisualBasic.Left(strFieldNameInUse.Trim, 1) = "," Then
                    strFieldNameInUse = Microsoft.VisualBasic.Right(strFieldNameInUse.Trim, strFieldNameInUse.Length - 1)
                End If

                If Microsoft.VisualBasic.Left(strFieldValueInUse.Trim, 1) = "," Then
                    strFieldValueInUse = Microsoft.VisualBasic.Right(strFieldValueInUse.Trim, strFieldValueInUse.Length - 1)
                End If


                'dtLmCRcd70110
                sqlString = "Insert into dtLmCRcd70110 ( " & strFieldNameInUse & " )  values (" & strFieldValueInUse & ")"

                Try
                    OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exceptionObject As Exception
                    Exit Sub
                End Try

                Dim MyCommand1 As New OleDbCommand(sqlString, OledbConnCCDEx3)
                MyCommand1.CommandType = CommandType.Text

                Try
                    OledbConnCCDEx3.Open()
                    MyCommand1.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch myerror3 As Exception
                    OledbConnCCDEx3.Close()
                End Try

                Exit Sub


            Catch exOpenDB188 As Exception
                Exit Sub
            End Try


        Catch ExOpenDB187 As Exception
            UpdateLog("Error 640001 " & ExOpenDB187.Message, CurDir().Trim() & "\Logfile.txt")
        End Try

    End Sub

    Private Sub tstBtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstBtnExit.Click
        ' The station is reported off line first. The End statement that follows stops the process
        ' at once, so no form closing events run after these three calls.
        Call UpdateStatusCallStationMon2("Off line")
        Call SetOffOnLineCallStationMon(False, "Off line", "", "")
        Call SetOffOnLineCallStationMonStatistic(True, "Off line", "", "")
        End
    End Sub

    ''' <summary>
    ''' Updates the queue row of a call with the user action, the status, a time and a service
    ''' level. The service level is the number of seconds from the queue call's start time, found by
    ''' call id and group, to srcIncEndTime. With srcOptsel 0 the OleDb path finds the row by phone,
    ''' extension and agent; otherwise by call id.
    ''' </summary>
    Public Sub UpdateCallQueueDuration(ByVal srcdLineNo As Long, _
                                       ByVal srcPhone As String, _
                                       ByVal srcExtension As String, _
                                       ByVal srcAgentId As String, _
                                       ByVal srcUserAccion As String, _
                                       ByVal srcStatus As String, _
                                       ByVal srcCallID As String, _
                                       ByVal srcUserGroup As String, _
                                       ByVal srcIncStartTime As Date, _
                                       ByVal srcIncEndTime As Date, _
                                       ByVal srcOptsel As Integer)
        Dim lngY As Integer = 0
        WriteLogFilesCallCenter("------------[Updating Queue Call. Started. ]----------------")
        lngY = 1
        Dim varRecordFound As Boolean = False
        Dim varVerExt As Integer = 0
        Dim varDateConv As Date
        Dim varDurCall As Double = 0
        Dim varServiceLevel As Long = 0
        Dim varUserAcc As String = ""
        Dim mySQLCommand As Odbc.OdbcCommand
        Dim mySQLParameter As Odbc.OdbcParameter
        Dim varOleDbCommand As OleDb.OleDbCommand

        Dim pVarSQLCommand As String = ""

        Dim vStringFormatDateTimeMDY As String = ""
        Try

            lngY = 2
            WriteLogFilesCallCenter("Calculating elapsed time")
            varDateConv = FindQueueCallIdTimeStarted(Trim(srcCallID), Trim(srcUserGroup))
            lngY = 4
            ' For example, a call queued at 10:00:00 and answered at 10:00:42 gives a service
            ' level of 42.
            varServiceLevel = getElapsedTimeInSeconds(varDateConv, srcIncEndTime)
            lngY = 6
            WriteLogFilesCallCenter("Setting parameters")
            Try
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    lngY = 443
                    ' As with the other procedure calls, the nine parameters are bound by
                    ' position, so they are added in the order of the "?" markers.
                    pVarSQLCommand = "{call spUpdateSQLTable70112CllQueueAgentAcc (?, ?, ?, ?, ?, ?, ?, ?, ?)}"
                    mySQLCommand = New Odbc.OdbcCommand(pVarSQLCommand, sqlConncnConCCDEx3)
                    'Below instruction is to tell ADO the following command is a Stored Procedure.
                    mySQLCommand.CommandType = CommandType.StoredProcedure
                    Try
                        'We add only Input variables because this procedure doesn't have any output variable.
                        mySQLParameter = mySQLCommand.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = srcPhone.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@ExtTrnsfrd", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = srcExtension.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        mySQLParameter.Value = srcAgentId.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        mySQLParameter.Value = srcUserAccion.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        mySQLParameter.Value = srcStatus.Trim()
                        ' The start time is sent as HH:mm:ss, eight characters, which fits the
                        ' NVarChar 8 slot.
                        vStringFormatDateTimeMDY = srcIncStartTime.ToString("HH:mm:ss")
                        mySQLParameter = mySQLCommand.Parameters.Add("@InctmusrFin", Odbc.OdbcType.NVarChar, 8)
                        mySQLParameter.Value = vStringFormatDateTimeMDY.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@svcslvl", Odbc.OdbcType.BigInt)
                        mySQLParameter.Value = varServiceLevel
                        mySQLParameter = mySQLCommand.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        mySQLParameter.Value = srcCallID.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@compareTp", Odbc.OdbcType.Int)
                        mySQLParameter.Value = srcOptsel
                    Catch exParamSP As Exception
                        mySQLCommand.Dispose()
                        Exit Sub
                    End Try
                    Try
                        sqlConncnConCCDEx3.Open()
                        mySQLCommand.ExecuteNonQuery()
                        sqlConncnConCCDEx3.Close()
                    Catch exUpdtSP3 As Exception
                        sqlConncnConCCDEx3.Close()
                        UpdateLog("Error 840015 " & exUpdtSP3.Message, CurDir().Trim() & "\Logfile.txt")

                    End Try
                    lngY = 447
                    ' Returning here keeps the OleDb update from also running.
                    Exit Sub
                End If
                varUserAcc = ""
                varUserAcc = varUserAcc & " usrAcc = ?"
                varUserAcc = varUserAcc & ", sttus = ?"
                varUserAcc = varUserAcc & ", InctmusrFin = ?"
                ' The service level is placed in the SQL text as a number, while the other three
                ' SET values are "?" markers.
                varUserAcc = varUserAcc & ", svcslvl = " & varServiceLevel
                lngY = 31


                If Microsoft.VisualBasic.Left(varUserAcc.Trim(), 1) = "," Then
                    varUserAcc = Microsoft.VisualBasic.Right(varUserAcc.Trim(), varUserAcc.Trim().Length - 1)
                End If

                ' srcOptsel decides the WHERE clause and, to match it, which parameters are added
                ' below.
                If srcOptsel = 0 Then
                    sqlString = "Update dtLmCRQu70112 set " & varUserAcc & " where ph = ? and ExtTrnsfrd = ? and slsmId = ?"
                Else
                    sqlString = "Update dtLmCRQu70112 set " & varUserAcc & " where cllid = ?"
                End If

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exOleDbConnectionError As Exception
                End Try
                varOleDbCommand = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                varOleDbCommand.CommandType = CommandType.Text
                ' OleDb also binds "?" markers by position. The three SET values are added first,
                ' then the WHERE values, in the same order as they appear in sqlString.
                varOleDbCommand.Parameters.AddWithValue("@usrAcc", srcUserAccion.Trim())
                varOleDbCommand.Parameters.AddWithValue("@sttus", srcStatus.Trim())
                varOleDbCommand.Parameters.AddWithValue("@InctmusrFin", srcIncStartTime.ToString("HH:mm:ss"))
                If srcOptsel = 0 Then
                    varOleDbCommand.Parameters.AddWithValue("@ph", srcPhone.Trim())
                    varOleDbCommand.Parameters.AddWithValue("@ExtTrnsfrd", srcExtension.Trim())
                    varOleDbCommand.Parameters.AddWithValue("@slsmId", srcAgentId.Trim())
                Else
                    varOleDbCommand.Parameters.AddWithValue("@cllid", srcCallID.Trim())
                End If
                lngY = 4
                Try
                    OledbConnCCDEx1.Open()
                    varOleDbCommand.ExecuteNonQuery()
                    OledbConnCCDEx1.Close()
                Catch exOleUpdVxt As Exception
                    OledbConnCCDEx1.Close()
                    UpdateLog("Error 840016 " & exOleUpdVxt.Message, CurDir().Trim() & "\Logfile.txt")

                End Try

            Catch exMethodError2 As Exception
                UpdateLog("Error 90016 " & exMethodError2.Message, CurDir().Trim() & "\Logfile.txt")

            End Try
        Catch exMethodError As Exception
            UpdateLog("Error 650004 " & exMethodError.Message, CurDir().Trim() & "\Logfile.txt")

        End Try

    End Sub

    Public Function CheckIfCustomerExistTDE(ByVal cicCustNo As Int64, ByVal SqlConnCCDExTDE As OdbcConnection) As Boolean

        ' An Int64 never formats as blank, so only 0 stops the lookup here. Exit Function then
        ' returns the default, False.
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

        ' The number is put into the SQL as its digits, so 1234 gives "... Where CustomerNumber =
        ' 1234".
        strSQLCMD = "Select * from viOrders_Estado2 Where CustomerNumber = " & cicCustNo
        OdbcCmd = _
            New OdbcCommand(strSQLCMD, SqlConnCCDExTDE)
        OdbcCmd.CommandType = CommandType.Text

        ' The connection is supplied by the caller but opened and closed here. Any failure returns
        ' False.
        Try

            '-----------------------------------------------------------
            'Open connection
            SqlConnCCDExTDE.Open()

            OdbcReader = _
                OdbcCmd.ExecuteReader()

            intStepSql = 3

            ' Any row for the customer in viOrders_Estado2 counts as a match.
            If OdbcReader.HasRows Then
                boolStatus = True
            Else
                boolStatus = False
            End If

            SqlConnCCDExTDE.Close()

        Catch ex As Exception
            SqlConnCCDExTDE.Close()
            OdbcCmd.Dispose()

            Exit Function

        End Try

        OdbcCmd.Dispose()

        Return boolStatus

    End Function

    Public Sub SpeakerMuteRemote()
        Try
            ' CheckSpkMute is set to the opposite of chkMuteSpk, and vsuao is asked to mute the
            ' speaker according to chkMuteSpk. chkMuteSpk itself is not changed here.
            CheckSpkMute.Checked = Not (chkMuteSpk.Checked)
            Dim vboolResultMuteSpk As Object
            vboolResultMuteSpk = vsuao.MuteSpk(chkMuteSpk.Checked)
        Catch Excep As Exception
            UpdateLog("Error 320113 " & Excep.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the recording folder and file name for an inbound call on a line before it is
    ''' answered. Station and agent come from the labels, or "NOSTATION" and "NOAGENT". The folder
    ''' is &lt;base&gt;\&lt;station&gt;\&lt;agent&gt;\InBoundCall\ddMMyyyy, where base is
    ''' vStrPathToRecordCall when it exists or can be created, and the working directory otherwise.
    ''' </summary>
    Public Sub SetRecordingParamsOnInBound(ByVal srpoiLine As Long)
        Dim varPath As String = ""
        Dim varDrive As String = ""
        Dim VarExist As Boolean = False
        Try
            If lblStation.Text <> "" Then
                varStation(srpoiLine) = lblStation.Text
            Else
                varStation(srpoiLine) = "NOSTATION"
            End If
            If lblUserid.Text <> "" Then
                varAgentName(srpoiLine) = lblUserid.Text
            Else
                varAgentName(srpoiLine) = "NOAGENT"
            End If

            Try
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
                ' A blank path is not created. Exists("") is False, so the working directory is
                ' used.
                If VarExist = False And vStrPathToRecordCall.Trim() <> "" Then
                    Dim ds As DirectoryInfo = Directory.CreateDirectory(vStrPathToRecordCall.Trim())
                End If
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
            Catch ex As Exception
            End Try
            If VarExist = False Then
                varPath = Directory.GetCurrentDirectory()
                varPathDir(srpoiLine) = varPath & "\" & varStation(srpoiLine).Trim() & "\" & varAgentName(srpoiLine).Trim() & "\InBoundCall\" & Now.ToString("ddMMyyyy")
            Else
                varPathDir(srpoiLine) = vStrPathToRecordCall.Trim() & "\" & varStation(srpoiLine).Trim() & "\" & varAgentName(srpoiLine).Trim() & "\InBoundCall\" & Now.ToString("ddMMyyyy")
            End If
            ' The dated folder is created here. Unlike the outbound version, a failure here ends
            ' the method through the outer catch, and the file name is not set.
            If Directory.Exists(varPathDir(srpoiLine)) = False Then
                Dim ds As DirectoryInfo = Directory.CreateDirectory(varPathDir(srpoiLine))
            End If
            ' The client part of the file name is phone then name. The name is the stored inbound
            ' name unless it is blank or "NONAME", then txtClientName, then "NONAME". The phone is
            ' the stored inbound phone unless it is blank or "NOPHONE", then txtPhoneClient. For
            ' phone 555 and name ANA at 14:05:09, the file is <folder>\555ANA140509.
            varPDNameClientCallingNow(srpoiLine) = ClearInvalidCharFromName(varPDNameClientCallingNow(srpoiLine))
            varPDNameClientCallingInboundNow(srpoiLine) = ClearInvalidCharFromName(varPDNameClientCallingInboundNow(srpoiLine))
            'To verify if an InBound Call is currently being attended, use the most recently updated variable from InBound....If not, then verify if an outbound call is being answered.
            If varPDNameClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDNameClientCallingInboundNow(srpoiLine).Trim() <> "NONAME" Then
                'From First Popup window
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    ' Phone comes before name here, while fmTAPIExRecord builds its own names as
                    ' name then phone.
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                Else
                    If txtPhoneClient.Text <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                    Else
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                    End If
                End If
            ElseIf txtClientName.Text.Trim() <> "" Then
                'From Second Pop up window.
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & txtClientName.Text.Trim()
                Else
                    If txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text.Trim() & txtClientName.Text.Trim()
                    Else
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & txtClientName.Text.Trim()
                    End If
                End If
            Else
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & "NONAME"
                Else
                    If txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text.Trim() & "NONAME"
                    Else
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & "NONAME"
                    End If
                End If
            End If
            'Following line to set file name for recording.
            vStrEdFileNameRecordwaveOnInBoundCall(srpoiLine) = varPathDir(srpoiLine) & "\" & varClientToRecord(srpoiLine).Trim() & Now.ToString("HHmmss")
        Catch ex As Exception
            UpdateLog("Error 650001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
    End Sub

    ''' <summary>
    ''' Returns the inbcllid of the station row for this host, extension and agent, or "" when there
    ''' is none or an error occurs. Both the procedure path and the OleDb path return the same way.
    ''' </summary>
    Public Function FindAgentCallIdFromQueue(ByVal ftsHostName As String, ByVal ftsExtension As String, ByVal ftsAgentId As String) As String
        Dim lngY As Integer
        Dim varRecordSetExistQ As Boolean = False
        Dim sqlString As String
        Dim varFindCriteria As String = ""
        Dim varWhatColumnReturn As String = ""
        Dim mySQLCommand As Odbc.OdbcCommand
        Dim mySQLParameter As Odbc.OdbcParameter
        Dim worDataReader As Odbc.OdbcDataReader
        Dim vResultQuery As String = ""
        Dim varOleDbCommand As OleDb.OleDbCommand
        Dim workDataReader As OleDb.OleDbDataReader
        Dim varSearchCriteria As String = ""
        Dim vStrCommand As String = ""
        Try
            lngY = 0
            Try
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    lngY = 443
                    'Fourth, Change at FindAgentCallIdFromQueue'
                    vStrCommand = "{call spGet70101CllIDFromCllQueue (?, ?, ?)}"
                    ' The procedure is called on sqlConncnConCCDEx, which is opened and closed
                    ' here.
                    mySQLCommand = New Odbc.OdbcCommand(vStrCommand, sqlConncnConCCDEx)
                    'Below instruction is to tell ADO the following command is a Stored Procedure.
                    mySQLCommand.CommandType = CommandType.StoredProcedure
                    Try
                        'We add only Input variables because this procedure doesn't have any output variable.
                        mySQLParameter = mySQLCommand.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                        mySQLParameter.Value = ftsHostName.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = ftsExtension.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        mySQLParameter.Value = ftsAgentId.Trim()
                    Catch exParamSP As Exception
                        mySQLCommand.Dispose()
                        Return ""
                    End Try
                    Try
                        sqlConncnConCCDEx.Open()
                        worDataReader = mySQLCommand.ExecuteReader()
                        lngY = 4
                        'Marca1
                        If worDataReader.HasRows = True Then
                            lngY = 9
                            ' Each row read overwrites the result, so with several rows the last
                            ' one wins, and a last row with a null or empty id yields "".
                            While worDataReader.Read()
                                If String.IsNullOrEmpty(worDataReader("inbcllid").ToString()) = False Then
                                    vResultQuery = worDataReader("inbcllid")
                                Else
                                    vResultQuery = ""
                                End If
                            End While
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch exBuscaPendienteSP2 As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                    lngY = 450
                    ' The jump skips the OleDb path and goes straight to the return.
                    GoTo ExitSubroutine
                End If
                varFindCriteria = "InbCllid"
                varSearchCriteria = " where hstnm = ? and usrext = ? and slsmid = ?"
                sqlString = "Select " & varFindCriteria & " from dtLmSttn70101 " & varSearchCriteria
                'We will use OleDb for Access
                Try
                    ' A new connection replaces the shared OledbConnCCDEx1 on each lookup.
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exOleDbConnectionError As Exception
                End Try
                varOleDbCommand = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                varOleDbCommand.CommandType = CommandType.Text
                varOleDbCommand.Parameters.AddWithValue("@hstnm", Trim(ftsHostName))
                varOleDbCommand.Parameters.AddWithValue("@usrext", Trim(ftsExtension))
                varOleDbCommand.Parameters.AddWithValue("@slsmid", Trim(ftsAgentId))

                Try
                    OledbConnCCDEx1.Open()
                    workDataReader = varOleDbCommand.ExecuteReader()
                    lngY = 4
                    If workDataReader.HasRows = True Then
                        lngY = 9
                        While workDataReader.Read()
                            If String.IsNullOrEmpty(workDataReader("inbcllid").ToString()) = False Then
                                vResultQuery = workDataReader("inbcllid")
                            Else
                                vResultQuery = ""
                            End If
                        End While
                    End If
                    OledbConnCCDEx1.Close()
                    workDataReader.Close()
                Catch exOleDbExecuteError As Exception
                    OledbConnCCDEx1.Close()
                End Try
            Catch exFindAgentCallId As Exception
            End Try
ExitSubroutine:
            Return vResultQuery
        Catch exError As Exception
            UpdateLog("Error 650002 " & exError.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
        Return vResultQuery
    End Function

    Private Sub DialDirect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialDirect.Click
        Try

            ' The check lets callers such as DialFromWebBrowser call this handler directly while
            ' the button is disabled, without anything being dialed.
            If DialDirect.Enabled = False Then Exit Sub

            CCDExVariables.varTimeCountForLogoffTimer = 0

            If cmbNumberToDial.Text.Trim() = "" Then
                lblDisplayInfo.Text = "Enter a phone number"
                Exit Sub
            End If

            'en principi no cal ja que fem el dial amb el predictive dialer
            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted Then ' inicialment no l' utilitzarem
                ' Manual dialing is refused while a predictive campaign runs.
                lblDisplayInfo.Text = "Predictive campaign running"
                Exit Sub
            End If

            vintRingCountOutBoundCall = 0

            vintRingCountOutBoundCallStart = 0

            vintRingCountOutBoundCallRinging = 0

            vboolDialerDialingOutboundCallConecting = False

            UpdateStatusCallStationMon("Dialing")


            ' Feature codes starting with "*" and the messages pickup string are dialed as typed.
            ' Anything else is cleaned by ClearCallerPhoneNumber first.
            If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                cmbNumberToDial.Text = ClearCallerPhoneNumber(cmbNumberToDial.Text.Trim())
            End If


            Dim newphonenumbertodial As String
            Dim vstrPhoneNumber As String = ""


            vboolPDDialerDialingManual = True
            CCDExVariables.gmboolvarDialerDialingCall = True
            CCDExVariables.CallingPhoneDialedDirect = True
            CCDExVariables.gmboolvarDialerOnOutBoundCall = True


            Try
                If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                    ' SetDialPlanParameters sets the trunk and prefix for this number. They are
                    ' put in front of it, so trunk "9", prefix "1" and number "5551234" give
                    ' "915551234".
                    Call SetDialPlanParameters(cmbNumberToDial.Text.Trim())


                    vstrPhoneNumber = cmbNumberToDial.Text.Trim()

                    newphonenumbertodial = (vstrDialPlanTrunkToDial.Trim() & strDialPlanPrefixToDial.Trim() & vstrPhoneNumber.Trim())

                    newphonenumbertodial = (newphonenumbertodial)
                Else
                    newphonenumbertodial = cmbNumberToDial.Text.Trim()
                End If
            Catch ex As Exception
            End Try

            ' Only a pickup string exactly three characters long sets the user action to
            ' "MESSAGES".
            If Len(cmbNumberToDial.Text.Trim()) = 3 And cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                CCDExVariables.varStrStatusUserAccionFromDialerAuto = "MESSAGES"
            End If


            State = STATE_DIALING
            AnswerType = ANSWERTYPE_NONE

            ' If the block above threw before assigning, the variable is Nothing, which VB's =
            ' treats as equal to "", so this exit covers that case too.
            If newphonenumbertodial = "" Then
                lblDisplayInfo.Text = "Enter a phone number"
                Exit Sub
            End If

            'Find a free line
            LineNo = FindLine()
            ' FindLine returns -1 when no line is free.
            If LineNo = -1 Then
                lblDisplayInfo.Text = "No line is free"
                Exit Sub
            End If


            ' The combo text is stored untrimmed. The name is cleared, so
            ' SetRecordingParamsOnOutBound falls back to the form's client fields.
            varPDPhoneClientCallingNow(LineNo) = cmbNumberToDial.Text
            varPDNameClientCallingNow(LineNo) = ""


            If Not VB.Left(cmbNumberToDial.Text.Trim(), 1) = "*" And Not cmbNumberToDial.Text.Trim() = vstrMessagesPickupString.Trim() Then
                ' The client lookup is skipped while any line is busy, so the client fields on the
                ' form stay as they are during another call.
                If FindAnyLineBusy() = False Then
                    FindClientDataFields(cmbNumberToDial.Text.Trim())
                End If
            End If

            lblDisplayLine.Text = "Line " & LineNo + 1
            ModuloVariables.m_gvintLineOpenDefaulValueSel = LineNo + 1

            vboolCheckStartConference = False

            vintLineInUseOutBound = LineNo

            lblDisplayInfo.Text = "Opening line: #" & LineNo
            lblDisplayInfo.Text = "Preparing to dial: " & cmbNumberToDial.Text

            SetRecordingParamsOnOutBound(LineNo)

            Dim res
            ' This path passes the dial string to DialCall as it is. DialPhone and DialDirectSend
            ' build a sip: URI and use Connect instead.
            res = vsuao.DialCall(LineNo, newphonenumbertodial, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)

            If res = False Then
                lblDisplayInfo.Text = "ERROR "
                Exit Sub
            End If


            ' The call start time is set only after DialCall has accepted the call.
            varCallStartTime = Now

        Catch ex As Exception
            CCDExVariables.gmboolvarDialerDialingCall = False
            CCDExVariables.gmboolvarDialerOnOutBoundCall = False
            lblDisplayInfo.Text = "ERROR "
            WriteLogFilesACD("logCall.log", "Direct dial error: " & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Works in steps. The first press arms transfer mode and clears the number. When
    ''' vboolTransferCallDone is True, a press acts on the current lines. With two busy lines, one
    ''' of them held, the held line is joined to the selected line and the selected line is hung up.
    ''' With one busy line not held, the selected line is blind-transferred. With one busy line that
    ''' is held, the number is dialed on a new line.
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
            ' When dial-to mode is already armed but vboolTransferCallDone is False, none of the
            ' branches run, and the press only clears m_gboolDialerDialToActivated.
            If vboolEnabledDialTo = False Then
                lblScrDisplay.Text = "Transfer to"
                vboolTransferConferenceCallActivate = 1
                vboolTransferCallDone = False
                Me.cmbNumberToDial.Text = ""
                vboolEnabledDialTo = True
                CCDExVariables.m_gboolDialerDialToActivated = True
                Me.cmbNumberToDial.Focus()

            ElseIf vboolTransferCallDone = True Then
                ' Counting stops at two, so vLineCounter ends as 0, 1 or 2.
                For v = 0 To Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineBusy(v) = True Then
                        vLineCounter = vLineCounter + 1
                        If vLineCounter >= 2 Then
                            vboolCountLine = True
                            Exit For
                        End If
                    End If
                Next v

                ' vLinePositionHold is the lowest-numbered line that is both busy and held.
                For v = 0 To Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then

                        vLinePositionHold = v

                        vOtherLineHolded = True
                        Exit For
                    End If
                Next v

                If vLineCounter > 1 Then
                    If vOtherLineHolded = True Then

                        ' The line selected in the combo is the one joined to the held line and
                        ' then hung up.
                        LineNo = Me.cboLineSel.SelectedIndex

                        For v = 0 To Int(vintVoIpSipTotalLine) - 1
                            If vsuao.IsLineBusy(v) = True And vsuao.IsLineHold(v) = True Then
                                If vLinePositionHold <> v Then

                                    Exit For

                                Else
                                    'Otherwise unhold the other line
                                    vsuao.UnHoldLine(v)
                                    ' This loop scans in the same order as the one above, so the
                                    ' first busy held line it meets is vLinePositionHold. That
                                    ' line is taken off hold before the join.
                                    Exit For
                                End If

                            End If

                        Next v

                        vResult = vsuao.JoinTwoLine(vLinePositionHold, LineNo)
                        If vResult = False Then ErrorMessages()

                        System.Threading.Thread.Sleep(225)

                        vResult = vsuao.Disconnect(LineNo)
                        If vResult = False Then ErrorMessages()

                        ' The open-line count drops by one but never below 0, and the picture of
                        ' the last line is turned off.
                        m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
                        If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0

                        fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)

                        CCDExVariables.varStrStatusUserAccionFromDialerAuto = "TRANSFERED"
                        If vBoolOnRecordingCall(LineNo) = True Then
                            ' Recording stops under the name fmTAPIExRecord stored for the line.
                            fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(LineNo), LineNo)
                        End If
                        vboolTransferConferenceCallActivate = 0
                        RefreshSelectedLine()
                        ' After RefreshSelectedLine, the combo shows the phone of the line now
                        ' selected, taken from the outbound or inbound slot according to its call
                        ' type.
                        If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then
                            Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)
                        Else
                            Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)
                        End If

                        lblScrDisplay.Text = "Dial to"
                        vintLineNo2ToTrnasferFrom = -1
                        vboolEnabledDialTo = False

                    End If

                ElseIf vLineCounter = 1 Then

                    If vOtherLineHolded = False Then

                        'Transfer normal
                        If Me.cmbNumberToDial.Text.Trim <> "" Then

                            vstrNumberToTransfer = vfullDialString(Me.cmbNumberToDial.Text.Trim)

                            System.Threading.Thread.Sleep(50)

                            If Me.cmbNumberToDial.Text.Trim = "" Then
                                Exit Sub
                            End If

                            ' For example, a full dial string "915551234" with proxy P gives
                            ' "sip:915551234@P".
                            vSipAddress = "sip:" + vstrNumberToTransfer + "@" + vstrVoIpSIPProxyServer

                            LineNo = Me.cboLineSel.SelectedIndex
                            ' In a blind transfer the selected line is handed over to the new
                            ' address, then hung up after a short pause.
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

                            ' The consultation call takes a new free line. vboolEnabledDialTo
                            ' stays True, so a later press, with two busy lines and one held,
                            ' joins them.
                            LineNo = FindLine()

                            If LineNo = -1 Then
                                MsgBox("No line is free")
                                Exit Sub
                            End If

                            varPDPhoneClientCallingNow(LineNo) = Me.cmbNumberToDial.Text
                            varPDNameClientCallingNow(LineNo) = ""
                            SetRecordingParamsOnOutBound(LineNo)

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

            UpdateLog("Error 310107 " + ex.Message, CurDir.Trim() + "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the recording folder and file name for an outbound call on a line before it is
    ''' dialed, in the same way as the inbound version but under OutBoundCall. An empty
    ''' vStrPathToRecordCall is first set to the working directory and saved back. Failures to
    ''' create folders are ignored.
    ''' </summary>
    Public Sub SetRecordingParamsOnOutBound(ByVal srpoOLine As Long)
        Dim y As Integer = 0
        Dim varPath As String = ""
        Dim varDrive As String = ""
        Dim VarExist As Boolean = False

        Try
            y = 1
            If lblStation.Text <> "" Then
                varStation(srpoOLine) = lblStation.Text
            Else
                varStation(srpoOLine) = "NOSTATION"
            End If
            y = 2
            If lblUserid.Text <> "" Then
                varAgentName(srpoOLine) = lblUserid.Text
            Else
                varAgentName(srpoOLine) = "NOAGENT"
            End If
            y = 3
            If vStrPathToRecordCall.Trim() = "" Then
                vStrPathToRecordCall = Directory.GetCurrentDirectory()
            End If
            Try
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
                If VarExist = False And vStrPathToRecordCall.Trim() <> "" Then
                    Try
                        Dim ds As DirectoryInfo = Directory.CreateDirectory(vStrPathToRecordCall.Trim())
                    Catch ex As Exception
                    End Try
                End If
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
            Catch ex As Exception
            End Try
            If VarExist = False Then
                varPath = Directory.GetCurrentDirectory()
                varPathDir(srpoOLine) = varPath & "\" & varStation(srpoOLine).Trim() & "\" & varAgentName(srpoOLine).Trim() & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
            Else
                varPathDir(srpoOLine) = vStrPathToRecordCall & "\" & varStation(srpoOLine).Trim() & "\" & varAgentName(srpoOLine).Trim() & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
            End If
            y = 4
            If Directory.Exists(varPathDir(srpoOLine)) = False Then
                Try
                    Dim ds As DirectoryInfo = Directory.CreateDirectory(varPathDir(srpoOLine))
                Catch ex As Exception
                End Try
            End If
            y = 5
            varPDNameClientCallingNow(srpoOLine) = ClearInvalidCharFromName(varPDNameClientCallingNow(srpoOLine))
            y = 6
            ' The name is the stored outbound name unless it is blank or "NONAME". The phone is
            ' the stored phone unless it is blank or "NOPHONE", then the form's phone only when it
            ' equals the number being dialed, then the combo, then "NOPHONE".
            If varPDNameClientCallingNow(srpoOLine).Trim() <> "" And varPDNameClientCallingNow(srpoOLine).Trim() <> "NONAME" Then
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then 'From Search Button
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & varPDNameClientCallingNow(srpoOLine).Trim()
                Else
                    If (txtPhoneClient.Text.Trim() = cmbNumberToDial.Text.Trim() And cmbNumberToDial.Text.Trim() <> "") And txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = txtPhoneClient.Text.Trim() & varPDNameClientCallingNow(srpoOLine).Trim() 'From Submit Button
                    ElseIf cmbNumberToDial.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = cmbNumberToDial.Text.Trim() & varPDNameClientCallingNow(srpoOLine).Trim()
                    Else
                        varClientToRecord(srpoOLine) = "NOPHONE" & varPDNameClientCallingNow(srpoOLine).Trim()
                    End If
                End If
            ElseIf txtClientName.Text.Trim() <> "" And txtPhoneClient.Text.Trim() = cmbNumberToDial.Text.Trim() Then
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & txtClientName.Text.Trim()
                Else
                    varClientToRecord(srpoOLine) = txtPhoneClient.Text.Trim() & txtClientName.Text.Trim()
                End If
            Else
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & "NONAME"
                Else
                    If cmbNumberToDial.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = cmbNumberToDial.Text.Trim() & "NONAME"
                    Else
                        varClientToRecord(srpoOLine) = "NOPHONE" & "NONAME"
                    End If
                End If
            End If


            ' The file name is <folder>\<phone><name><HHmmss>. With phone 555, no name and the
            ' time 09:15:00, it ends "555NONAME091500".
            y = 7
            'Following line to set file name for recording.
            vStrEdFileNameRecordwaveOnOutBoundCall(srpoOLine) = varPathDir(srpoOLine) & "\" & varClientToRecord(srpoOLine).Trim() & Now.ToString("HHmmss")
        Catch ex As Exception
            UpdateLog("Error 650002 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
    End Sub

    Private Sub FillComboBox()
        Dim i As Integer = 0

        cboLineSel.Items.Clear()

        For i = 0 To m_nTotalLine - 1
            ' Str$ adds a leading space to a number that is not negative, so the first item reads
            ' "Line- 1". Item i stands for line i, which is why code elsewhere uses SelectedIndex
            ' as the line number.
            cboLineSel.Items.Add("Line-" & Str$(i + 1))

        Next
        cboLineSel.SelectedIndex = 0
    End Sub

    Private Function InitVaxVoIPObject(ByVal MyIP As String) As Boolean
        Dim nSipPort As Short
        Dim strSipUserForRegister As String
        Dim bReturn As Boolean
        bReturn = False

        Try
            If vintAppSIPPortVoIP.ToString.Trim <> "" Then
                nSipPort = vintAppSIPPortVoIP
            Else
                nSipPort = 5060
            End If
        Catch ex As Exception
            nSipPort = 5060
        End Try

        ' A blank authorized user defaults to the login id, and a blank domain defaults to the
        ' proxy.
        If vstrVoIpSipAuthorizedUserId.Trim = "" Then
            vstrVoIpSipAuthorizedUserId = vstrVoIpSipLoginUserId
        End If
        vboolVoIpSipCaptureSoundDevice = True
        strSipUserForRegister = vstrVoIpSipLoginUserId & " <sip:" & vstrVoIpSipLoginUserId & _
            "@" & vstrVoIpSIPProxyServer & ">"
        If vstrVoIpSIPDomainServer.Trim = "" Then
            vstrVoIpSIPDomainServer = vstrVoIpSIPProxyServer.Trim
        End If
        '  If the SIP port is not available it will try the next ports in the order of 5061, 5062, .... up to 7000.
        Do While nSipPort < 7000
            ' Only error 11, which ErrorMessages describes as the local port being unavailable,
            ' moves on to the next port. Any other error is shown and stops the search with
            ' bReturn False.
            bReturn = vsuao.InitializeEx(False, MyIP, nSipPort, vstrVoIpSipLoginUserId, _
                vstrVoIpSipAuthorizedUserId, vstrVoIpSipPassword, vstrVoIpSipDisplayName, _
                vstrVoIpSIPDomainServer, vstrVoIpSIPProxyServer, _
                vstrVoIpSipOutBoundProxyServer, _
                vboolVoIpSipCaptureSoundDevice, m_nTotalLine)
            If bReturn Then Exit Do
            If vsuao.GetVaxObjectError <> 11 Then
                ErrorMessages()
                Exit Do
            End If
            nSipPort = nSipPort + 1
        Loop
        ' Reaching 7000 means every port up to 6999 failed with error 11. This also applies when
        ' the starting port is 7000 or more, because then no attempt is made at all.
        If nSipPort >= 7000 Then
            MsgBox("Cann't open SIP communication port.")
            bReturn = False
        End If

        Return bReturn
    End Function

    Private Function OpenLines(ByVal MyIP As String, ByVal TotalNoOfLine As Short) As Boolean
        Dim nLine As Integer
        Dim nCount As Integer
        nLine = 0
        nCount = 0
        Dim bReturn As Boolean
        Dim nRtpPort As Short
        bReturn = False

        ' For a numeric variable, Nothing means 0, so an RTP port of 0 starts at 7000.
        If vintAppSIPRptPortVoipSelected = Nothing Then
            nRtpPort = 7000
        Else
            nRtpPort = vintAppSIPRptPortVoipSelected
        End If

        nCount = 0
        For nLine = 0 To TotalNoOfLine - 1
            'Rtp Port
            bReturn = vsuao.OpenLine(nLine, False, MyIP, nRtpPort)
            ' On error 11 the same line is tried again: nLine is decreased and the loop's Next
            ' increases it. Any other error stops the loop with bReturn False.
            If bReturn = False Then
                If vsuao.GetVaxObjectError <> 11 Then
                    ErrorMessages()
                    Exit For
                Else
                    nCount = nCount + 1
                    nLine = nLine - 1
                End If
            End If
            nRtpPort = nRtpPort + 2
            ' After TotalNoOfLine + 1000 failed attempts the loop gives up.
            If nCount >= TotalNoOfLine + 1000 Then
                MsgBox("Unable to open RTP communication port.")
                bReturn = False
                Exit For
            End If
        Next
        Return bReturn
    End Function

    Public Sub fnUnInitilize()
        ' An exception in any step skips the remaining ones, and nothing is logged.
        Try
            ModuloVariables.m_gvboolHostAgentRegisteredOnline = False
            UpdateStatusCallStationMon2("Uninitialize")
            TimerTick.Enabled = False
            ProgressTimer.Enabled = False
            SpkProgBar.Value = 0
            MicProgBar.Value = 0
            vsuao.UnInitialize()
            ' fnInitialize checks this flag: while it is True, fnInitialize calls fnUnInitilize
            ' before starting.
            vboolVoIpSipBtnOnline = True
            ListViewLineStatus.Items.Clear()
            DialDirect.Enabled = False
            cmdHangupCall.Enabled = False
            cmdHold.Enabled = False
            BnTransferDial.Enabled = False
            BnThreeWay.Enabled = False
            cmbNumberToDial.Enabled = False
            vboolExtensionHostOnLine = False
            CCDExVariables.vgboolDialerRegisterOnline = False
            cmdOnOffLine.Text = "Go On"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fnInitialize()
        Dim bReturn As Boolean
        Dim MyIP As String
        Dim nLine As Integer

        bReturn = False
        MyIP = ""

        If vboolVoIpSipBtnOnline = True Then
            Call fnUnInitilize()
        End If

        If vstrVoIpSipLoginUserId = "" Then
            MsgBox("Please enter the SIP proxy Login Id.")
        Else
            If vstrVoIpSIPProxyServer = "" Then
                MsgBox("Please enter the SIP proxy address or URI.")
            Else
                m_nTotalLine = vintVoIpSipTotalLine
                ' A numeric variable equal to Nothing is 0, so a count of 0 becomes 10 lines, and
                ' the check below only catches negative counts.
                If (m_nTotalLine = Nothing) Then
                    m_nTotalLine = 10
                End If

                If m_nTotalLine <= 0 Then
                    MsgBox("Number of lines must be greater than 0.")
                Else
                    vsuao.SetLicenceKey("YOUR-VAXVOIP-LICENCE-KEY")
                    MyIP = vsuao.GetMyIP

                    ' Each step must succeed before the next one: port search, then opening the
                    ' lines, then optional registration. A failure returns before the timers start
                    ' and before the per-line arrays are resized.
                    bReturn = InitVaxVoIPObject(MyIP)
                    If (Not bReturn) Then
                        Exit Sub
                    End If

                    bReturn = OpenLines(MyIP, m_nTotalLine)
                    If bReturn = False Then
                        Exit Sub
                    End If

                    If vboolVoIpSipRegisterToSipProxy = True Then
                        bReturn = vsuao.RegisterToProxy(3600)
                        If bReturn = False Then
                            ErrorMessages()
                            Exit Sub
                        End If
                        AddToStatusLog("Registering to SIP Proxy.")
                        lblDisplayInfo.Text = "Registering to SIP Proxy."
                    End If

                    vsuao.EnableKeepAlive(10)
                    CheckEchoCancel.Checked = True
                    CheckG711U.Checked = True
                    CheckG729.Checked = False
                    CheckG711A.Checked = False
                    CheckGSM610.Checked = False
                    CheckiLBC.Checked = False

                    vboolVoIpSipBtnOnline = False
                    TimerTick.Enabled = True
                    ProgressTimer.Enabled = True
                    m_bPlayDialTone = vboolVoIpSipCheckPlayDialTone

                    ' The arrays get indexes 0 to m_nTotalLine - 1; 10 lines give 0 to 9. Preserve
                    ' keeps old values, but the loop below resets every entry.
                    ReDim Preserve m_arrayMuteLineSPK(0 To m_nTotalLine - 1)
                    ReDim Preserve m_arrayMuteLineMIC(0 To m_nTotalLine - 1)
                    ReDim Preserve m_arrayListenLeftSpk(0 To m_nTotalLine - 1)
                    ReDim Preserve m_arrayListenRightSpk(0 To m_nTotalLine - 1)
                    ReDim Preserve m_arrayAllowListenConf(0 To m_nTotalLine - 1)
                    ReDim Preserve m_arrayAllowSpeakConf(0 To m_nTotalLine - 1)

                    For nLine = 0 To m_nTotalLine - 1
                        m_arrayMuteLineSPK(nLine) = False
                        m_arrayMuteLineMIC(nLine) = False
                        m_arrayListenLeftSpk(nLine) = True
                        m_arrayListenRightSpk(nLine) = True
                        m_arrayAllowListenConf(nLine) = True
                        m_arrayAllowSpeakConf(nLine) = True
                    Next

                    vboolVoIpSipCheckLeftSpkListen = True
                    vboolVoIpCheckRightSpkListen = True
                    vboolVoIpSipCheckAllowListenConf = True
                    vboolVoIpSipCheckAllowSpeakConf = True
                    vboolVoIpSipCheckMuteLineSPK = False
                    vboolVoIpSipCheckMuteLineMIC = False
                    Call FillComboBox()
                    ' Fill the status combobox with user settings (if ONLY 1 line mode)
                    Call UpdateStatusCombo()
                    Call UpdateAudioIn()
                    Call UpdateAudioOut()

                End If

            End If
        End If


    End Sub

    Private Sub UpdateAudioIn()
        Dim nDev As Integer
        nDev = 0
        Try
            ' Index 0 is always "Default Device" and device n is at index n + 1, which is why the
            ' dial paths pass SelectedIndex - 1.
            ListAudioIn.Items.Clear()
            ListAudioIn.Items.Add("Default Device")
            For nDev = 0 To vsuao.GetAudioInDevTotal() - 1
                ListAudioIn.Items.Add(vsuao.GetAudioInDevName(nDev))
            Next
            ListAudioIn.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    Private Sub UpdateAudioOut()
        Dim nDev As Integer
        nDev = 0
        ' Unlike UpdateAudioIn, this has no handler, so an error reaches the caller.
        ListAudioOut.Items.Clear()
        ListAudioOut.Items.Add("Default Device")
        For nDev = 0 To vsuao.GetAudioOutDevTotal() - 1
            ListAudioOut.Items.Add(vsuao.GetAudioOutDevName(nDev))
        Next
        ListAudioOut.SelectedIndex = 0
    End Sub

    Public Function GetStationHostName() As String
        Dim varHostName As String = ""
        Dim hostname As String = System.Net.Dns.GetHostName()
        varHostName = hostname
        Return varHostName.Trim
    End Function

    ''' <summary>
    ''' Strips NUL characters from the machine's host name and stores the result as the station name
    ''' for monitoring. It then returns the dsc column of that host's row in dtCfcabn35115, or ""
    ''' when there is no such row or the lookup fails.
    ''' </summary>
    Public Function FindStationHostName() As String
        Dim varSQL As String = ""
        Dim strhst As String = ""
        Dim leeragnt As OdbcDataReader
        Dim leeragntOle As OleDbDataReader
        Dim cmd As OdbcCommand
        Dim parm As OdbcParameter
        Dim intSuccessTransaction As Integer = 0

        Dim strhst1 As String = ""
        Dim varStrInst As String = ""
        Dim strinst_tmp1 As String = ""
        Dim varStrNewNmeHst As String = ""
        Dim varStrNewNme As String = ""
        Dim i As Integer = 0
        Dim varHostName As String = ""

        Dim varHstnm As String = ""
        Dim varStationHostName As String = ""

        varStationHostName = GetStationHostName()
        i = 1

        For i = 1 To varStationHostName.Length
            strinst_tmp1 = Mid(varStationHostName, i, 1)
            If Asc(strinst_tmp1) <> 0 Then
                ' The text built so far is trimmed before each character is added, so spaces are
                ' dropped as well: "A B" gives "A", then "A ", then "AB".
                varStrNewNmeHst = varStrNewNmeHst.Trim & strinst_tmp1
            End If
        Next i
        ' The station name is stored before the query, so it is set even when the lookup fails.
        CCDExVariables.varStrStationHostNameMonitoring = varStrNewNmeHst.Trim

        Try
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                varSQL = "{call spGetSttonhstnamedtCfcabn35115 (?)}"
                cmd = New OdbcCommand(varSQL, sqlConncnConCCDExStatus)

                cmd.CommandType = CommandType.StoredProcedure
                Try
                    parm = cmd.Parameters.Add("@hstnm", OdbcType.NVarChar, 60)
                    parm.Value = varStrNewNmeHst.Trim
                Catch ex As Exception

                End Try

                Try
                    sqlConncnConCCDExStatus.Open()

                    leeragnt = cmd.ExecuteReader()
                    intSuccessTransaction = 4
                    If leeragnt.HasRows Then
                        intSuccessTransaction = 9
                        ' When several rows match, the last row's dsc is kept.
                        Do While leeragnt.Read

                            If Not String.IsNullOrEmpty(leeragnt("dsc").ToString) Then
                                varHostName = leeragnt("dsc").ToString.Trim
                            Else
                                varHostName = ""
                            End If

                        Loop

                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatus.Close()
                End Try
                FindStationHostName = varHostName.Trim
            Else
                intSuccessTransaction = 7

                varSQL = "select * from dtCfcabn35115 where hstnm = ?"

                Try
                    ' A new connection on gStrConnectionStringDB1 replaces the shared
                    ' OledbConnCCDEx4.
                    OledbConnCCDEx4 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ext As Exception

                End Try

                Dim OledbCmdGrdAllDialogScrpt4 As New OleDbCommand(varSQL, OledbConnCCDEx4)
                OledbCmdGrdAllDialogScrpt4.CommandType = CommandType.Text
                OledbCmdGrdAllDialogScrpt4.Parameters.AddWithValue("@hstnm", varStrNewNmeHst.Trim)
                Try
                    OledbConnCCDEx4.Open()
                    leeragntOle = OledbCmdGrdAllDialogScrpt4.ExecuteReader()

                    intSuccessTransaction = 4
                    If leeragntOle.HasRows Then
                        intSuccessTransaction = 9
                        Do While leeragntOle.Read
                            If Not String.IsNullOrEmpty(leeragntOle("dsc").ToString) Then
                                varHostName = leeragntOle("dsc").ToString.Trim
                            Else
                                varHostName = ""
                            End If
                        Loop

                    End If
                    OledbConnCCDEx4.Close()
                    leeragntOle.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    OledbConnCCDEx4.Close()
                End Try


            End If
        Catch ex As Exception
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        FindStationHostName = varHostName.Trim

    End Function

    Private Sub UpdateStatusCombo()
        'Only needed in single line mode
    End Sub

    Public Sub fnFindDefaultSipServerAccount()
        Try
            ' The default account is read from SpAccntDef only while the shared value is blank, so
            ' it is read once per session.
            If vstrSipServerAccountSelectedDefault.Trim() = "" Then
                vstrSipServerAccountSelectedDefault = Modgrl.FindIdFieldValue("SpAccntDef")
            End If
            ' A campaign account wins over a group account, and either one falls back to the
            ' default when it is blank or "DEFAULT SIP SERVER ACCOUNT". For example, campaign
            ' blank and group "G1" selects "G1".
            If vstrSipServerAccountSelectedCampaign.Trim() = "" Then

                If vstrSipServerAccountSelectedGroup.Trim() = "" Then
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
                ElseIf vstrSipServerAccountSelectedGroup.Trim() = "DEFAULT SIP SERVER ACCOUNT" Then
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
                Else
                    vstrSipServerAccountSelected = vstrSipServerAccountSelectedGroup.Trim()
                End If
            ElseIf vstrSipServerAccountSelectedCampaign.Trim() = "DEFAULT SIP SERVER ACCOUNT" Then
                vstrSipServerAccountSelected = vstrSipServerAccountSelectedDefault
            Else
                vstrSipServerAccountSelected = vstrSipServerAccountSelectedCampaign.Trim()

            End If
            Modgrl.WriteLogFilesCallCenter("Setting Sip Server Acoount")
            SetConfigurationSipServerSettings(vstrSipServerAccountSelected.Trim())
        Catch ex As Exception
        End Try
    End Sub

    Private Function DialPhone(ByVal Number As String)
        Try
            ' The function declares no return type and assigns no value, so every exit returns
            ' Nothing. It stops when the number is blank, when a predictive campaign runs, or when
            ' any line is busy.
            If Number = "" Then Exit Function

            If CCDExVariables.vgBoolPredictiveDialerCampaignStarted Then Exit Function ' inicialment no l' utilitzarem

            If FindAnyLineBusy() = True Then
                Exit Function
            End If

            System.Threading.Thread.Sleep(20)

            CCDExVariables.varTimeCountForLogoffTimer = 0

            vintRingCountOutBoundCall = 0

            vintRingCountOutBoundCallStart = 0

            vintRingCountOutBoundCallRinging = 0

            vboolDialerDialingOutboundCallConecting = False

            UpdateStatusCallStationMon("Dialing")

            If Not VB.Left(Number.Trim(), 1) = "*" And Not Number.Trim() = vstrMessagesPickupString.Trim() Then
                ' As in DialDirect_Click, "*" codes and the pickup string are left as typed.
                Number = ClearCallerPhoneNumber(Number.Trim())
            End If

            Dim newphonenumbertodial As String
            Dim vstrPhoneNumber As String

            Try


                If Not VB.Left(Number.Trim(), 1) = "*" And Not Number.Trim() = vstrMessagesPickupString.Trim() Then
                    Call SetDialPlanParameters(Number.Trim()) 'daplan
                    vstrPhoneNumber = Number.Trim()
                    newphonenumbertodial = vstrDialPlanTrunkToDial.Trim() & strDialPlanPrefixToDial.Trim() & vstrPhoneNumber.Trim()

                    newphonenumbertodial = newphonenumbertodial
                Else
                    newphonenumbertodial = Number.Trim()
                End If

            Catch ex As Exception
                ' Unlike DialDirect_Click, an error while applying the dial plan falls back to
                ' dialing the cleaned number with no trunk or prefix.
                newphonenumbertodial = Number.Trim()
            End Try

            System.Threading.Thread.Sleep(20)

            ' The search criterion decides which argument gets cmbSearchParams: the group in the
            ' second, the disposition in the third, the state in the fifth. Any other criterion
            ' saves none.
            Select Case cmbSearchBy.Text.Trim().ToLower()
                Case "group"

                    SaveLastNumberDialed(lblStation.Text.Trim(), cmbSearchParams.Text.Trim(),
                                           "",
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)

                Case "disposition"

                    SaveLastNumberDialed(lblStation.Text.Trim(),
                                           "",
                                           cmbSearchParams.Text.Trim(),
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)


                Case "state"

                    SaveLastNumberDialed(lblStation.Text.Trim(),
                                        "",
                                        "",
                                        CCDExVariables.varSalesmanId.Trim(), cmbSearchParams.Text.Trim(), CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                        CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                        vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)


                Case Else
                    SaveLastNumberDialed(lblStation.Text.Trim(),
                                           "",
                                           "",
                                           CCDExVariables.varSalesmanId.Trim(), "", CCDExVariables.gvarDialerCampaignSelected.Trim(),
                                           CCDExVariables.varDialedNumbers, vstrtxtNumbersToDial.Trim(), vstrtxtNumbersDialed.Trim(),
                                           vstrtxtPendingNumbers.Trim(), CCDExVariables.varSalesmanName.Trim(), vdblTotalPaginationNumbersUploaded)
            End Select

            State = STATE_DIALING
            AnswerType = ANSWERTYPE_NONE

            ' A preview campaign marks the call as manual. Both branches set the dialing and
            ' outbound flags.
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

            ' For example, "915551234" with proxy P gives "sip:915551234@P".
            Dim strNumberToDial As String = "sip:" & newphonenumbertodial & "@" & vstrVoIpSIPProxyServer

            'Then ask the line to place the call
            Dim res
            'Find a free line
            LineNo = FindLine()
            ' FindLine returns -1 when every line is busy.
            If LineNo = -1 Then
                MsgBox("No line is free")
                Exit Function
            End If

            ' This runs before Connect so the line's recording folder and file name are set when
            ' the call is placed.
            SetRecordingParamsOnOutBound(LineNo)


            'Compute time for being here in this Agent
            m_vdteIncomingCallAgentStartTime(cboLineSel.SelectedIndex) = Now
            vboolCheckStartConference = False
            lblDisplayLine.Text = "Line " & LineNo + 1
            ModuloVariables.m_gvintLineOpenDefaulValueSel = LineNo + 1
            lblDisplayInfo.Text = "Opening line: #" & LineNo

            lblDisplayInfo.Text = "Preparing to dial: " & Number

            System.Threading.Thread.Sleep(100)

            res = vsuao.Connect(LineNo, strNumberToDial, ListAudioIn.SelectedIndex - 1, ListAudioOut.SelectedIndex - 1)
            ' A failed connect returns without a message and leaves the dialing flags set above as
            ' they are.
            If res = False Then
                Exit Function
            End If

            ' The client lookup uses txtPhoneClient, not the number just dialed, and runs only
            ' after the call has been placed.
            Call FindClientDataFields(txtPhoneClient.Text.Trim())

            lblCallerInfo.Text = "Caller " & txtPhoneClient.Text.Trim() & " " & txtClientName.Text.Trim()


            varCallStartTime = Now

        Catch ex As Exception
            'Grabamos en nuestro log del sistema.
            WriteLogFilesACD("logCall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString())
        End Try
    End Function

End Class
