' Brings the form's SIP softphone agent online and offline, and handles per-line call and
' recording actions. fnInitialize checks the login settings, then calls InitVaxVoIPObject to bind
' a SIP port and OpenLines to bind an RTP port for each line. It may then register with the proxy,
' and finally resets the codec choices, per-line audio arrays, line selector and audio device
' lists. fnUnInitilize reverses this and disables the call controls, and fnInitialize calls it
' first whenever vboolVoIpSipBtnOnline is True. Failed vsuao calls are turned into text on the
' form by ErrorMessages, which reads the object's last error code, so it must run right after the
' failing call.
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.IO

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the last error code from vsuao to a message in lblDisplayInfo. The label is always
    ''' overwritten, so an unknown code blanks it. The codes are distinct, so at most one branch
    ''' matches.
    ''' </summary>
    Private Sub ErrorMessages()
        Dim nError As Object
        Dim sMsg As String

        nError = vsuao.GetVaxObjectError()
        sMsg = ""
        If nError = 10 Then
            sMsg = "You are not Online, please click the 'Online' button first."

        End If
        If nError = 11 Then
            sMsg = "Cann't open local communication port. Another softphone (x-Ten, x-lite or skype etc) is already running. Please close it first."
        End If
        ' Code 12 sets no text, so the label is cleared; instead it ends the auto-register attempt
        ' and marks auto-register as active.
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
        lblDisplayInfo.Text = sMsg
    End Sub
    ''' <summary>
    ''' Item i of the selector stands for line i, and fBtnUnHold relies on this when it uses
    ''' SelectedIndex as the line number. Str$ puts a leading space before positive numbers, so the
    ''' text reads "Line- 1". fnInitialize only calls this after checking that the line count is
    ''' positive; with no items, setting index 0 would throw.
    ''' </summary>
    Private Sub FillComboBox()
        Dim i As Integer = 0

        cboLineSel.Items.Clear()

        For i = 0 To m_nTotalLine - 1
            cboLineSel.Items.Add("Line-" & Str$(i + 1))

        Next
        cboLineSel.SelectedIndex = 0
    End Sub
    Private Sub UpdateStatusCombo()
        'Only needed in single line mode
    End Sub
    ''' <summary>
    ''' Initializes vsuao on MyIP, scanning upward from the configured SIP port until one is free.
    ''' Returns True only when InitializeEx succeeds on a port below 7000.
    ''' </summary>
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
            ' Reached when the configured value can't be held in a Short, so the scan starts at
            ' 5060.
            nSipPort = 5060
        End Try

        ' An empty authorization id falls back to the login id, and an empty domain falls back to
        ' the proxy; both write back to the shared settings.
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
            bReturn = vsuao.InitializeEx(False, MyIP, nSipPort, vstrVoIpSipLoginUserId, _
                vstrVoIpSipAuthorizedUserId, vstrVoIpSipPassword, vstrVoIpSipDisplayName, _
                vstrVoIpSIPDomainServer, vstrVoIpSIPProxyServer, _
                vstrVoIpSipOutBoundProxyServer, _
                vboolVoIpSipCaptureSoundDevice, m_nTotalLine)
            If bReturn Then Exit Do
            ' Error 11 means the port is taken (see ErrorMessages), so only that code moves the
            ' scan to the next port; any other error is reported and ends the scan with bReturn
            ' False. Example: if 5060 and 5061 are busy and 5062 is free, InitializeEx succeeds
            ' with nSipPort = 5062.
            If vsuao.GetVaxObjectError <> 11 Then
                ErrorMessages()
                Exit Do
            End If
            nSipPort = nSipPort + 1
        Loop
        ' Catches both an exhausted scan, where every port from 5060 to 6999 was busy, and a
        ' configured start port of 7000 or above, where the loop never runs.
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

        If vintAppSIPRptPortVoipSelected = Nothing Then
            nRtpPort = 7000
        Else
            nRtpPort = vintAppSIPRptPortVoipSelected
        End If

        nCount = 0
        For nLine = 0 To TotalNoOfLine - 1
            'Rtp Port
            bReturn = vsuao.OpenLine(nLine, False, MyIP, nRtpPort)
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
            ' nCount counts only busy-port failures, summed over all lines, so retries are capped
            ' at TotalNoOfLine + 1000 in total before giving up.
            If nCount >= TotalNoOfLine + 1000 Then
                MsgBox("Unable to open RTP communication port.")
                bReturn = False
                Exit For
            End If
        Next
        ' The loop only ends normally after the last line opened, so in that case this is True.
        Return bReturn
    End Function
    ''' <summary>
    ''' Takes the agent offline: clears the online flags, stops both timers, zeroes the level bars,
    ''' releases vsuao, empties the line status list and disables dialing and call buttons. An
    ''' exception at any step is swallowed and skips the remaining steps, so the form can be left
    ''' partly reset.
    ''' </summary>
    Public Sub fnUnInitilize()
        Try
            ModuloVariables.m_gvboolHostAgentRegisteredOnline = False
            UpdateStatusCallStationMon2("Uninitialize")
            TimerTick.Enabled = False
            ProgressTimer.Enabled = False
            SpkProgBar.Value = 0
            MicProgBar.Value = 0
            vsuao.UnInitialize()
            ' Setting this True makes the next fnInitialize call this method again before
            ' starting.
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
    ''' <summary>
    ''' Every early exit (missing login or proxy, a bad line count, or a failed init, line open or
    ''' registration) leaves the timers disabled and vboolVoIpSipBtnOnline unchanged.
    ''' </summary>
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
                ' A setting of 0 equals Nothing here, so it becomes 10 lines; the check below
                ' therefore only rejects negative counts.
                If (m_nTotalLine = Nothing) Then
                    m_nTotalLine = 10
                End If

                If m_nTotalLine <= 0 Then
                    MsgBox("Number of lines must be greater than 0.")
                Else
                    vsuao.SetLicenceKey("YOUR-VAXVOIP-LICENCE-KEY")
                    MyIP = vsuao.GetMyIP

                    ' The same MyIP is used for the SIP port and for every RTP port, so both steps
                    ' bind to one address.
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
                            ' A registration failure is reported, but the lines already opened are
                            ' left as they are.
                            ErrorMessages()
                            Exit Sub
                        End If
                        AddToStatusLog("Registering to SIP Proxy.")
                        lblDisplayInfo.Text = "Registering to SIP Proxy."
                    End If

                    vsuao.EnableKeepAlive(10)
                    ' Each time the agent comes online, echo cancellation is turned on and G.711
                    ' µ-law becomes the only checked codec.
                    CheckEchoCancel.Checked = True
                    CheckG711U.Checked = True
                    CheckG729.Checked = False
                    CheckG711A.Checked = False
                    CheckGSM610.Checked = False
                    CheckiLBC.Checked = False

                    ' Cleared only after all the steps above have succeeded; fnUnInitilize sets it
                    ' back to True.
                    vboolVoIpSipBtnOnline = False
                    TimerTick.Enabled = True
                    ProgressTimer.Enabled = True
                    m_bPlayDialTone = vboolVoIpSipCheckPlayDialTone

                    ' The per-line arrays are sized to the line count. The loop below overwrites
                    ' every element, so no values kept by Preserve survive.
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

                    ' These check box flags match the per-line defaults just set.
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

    ''' <summary>
    ''' Index 0 is a "Default Device" entry, so device n appears at list index n + 1. Any exception
    ''' is shown in a message box using Err.Description.
    ''' </summary>
    Private Sub UpdateAudioIn()
        Dim nDev As Integer
        nDev = 0
        Try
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
    ''' <summary>
    ''' Uses the same layout as UpdateAudioIn but has no Try, so an error from vsuao propagates to
    ''' fnInitialize.
    ''' </summary>
    Private Sub UpdateAudioOut()
        Dim nDev As Integer
        nDev = 0
        ListAudioOut.Items.Clear()
        ListAudioOut.Items.Add("Default Device")
        For nDev = 0 To vsuao.GetAudioOutDevTotal() - 1
            ListAudioOut.Items.Add(vsuao.GetAudioOutDevName(nDev))
        Next
        ListAudioOut.SelectedIndex = 0
    End Sub
    Private Sub fSetBtnClearLog()
    End Sub

    ''' <summary>
    ''' Takes the line number from the line selector's index and reports a failed un-hold through
    ''' ErrorMessages.
    ''' </summary>
    Private Sub fBtnUnHold()
        'Button Un-Hold will be enable only if call is in Hold state.
        Dim nStatus As Boolean
        Dim nLine As Integer
        nLine = 0

        nLine = cboLineSel.SelectedIndex
        nStatus = vsuao.UnHoldLine(nLine)
        If nStatus = False Then
            Call ErrorMessages()
        End If

    End Sub
    ''' <summary>
    ''' Starts or stops recording on the given line according to vboolVoIpSipCheckkStartRecording.
    ''' Only a failed start is reported; the StopRecording result is not checked.
    ''' </summary>
    Private Sub fSetCheckkStartRecording(ByVal scsrLineNo As Integer)
        Dim nStatus As Boolean
        Dim nLine As Integer
        nLine = 0
        nLine = scsrLineNo

        If vboolVoIpSipCheckkStartRecording = True Then
            nStatus = vsuao.StartRecording(nLine, 2, True)
            If nStatus = False Then
                ErrorMessages()
            End If
        Else
            nStatus = vsuao.StopRecording(nLine)
        End If
    End Sub

    ''' <summary>
    ''' Clears the recording buffer of the given line; the result of ResetRecording is ignored.
    ''' </summary>
    Private Sub fBtnResetRecordingBuffer(ByVal rrbLineNo As Integer)
        Dim nLine As Integer
        nLine = 0

        nLine = rrbLineNo
        vsuao.ResetRecording(nLine)

    End Sub
    ''' <summary>
    ''' Writes the line's recorded audio to the given file; a failure goes to ErrorMessages and a
    ''' success shows a message box.
    ''' </summary>
    Private Sub fBtnSaveToWaveFile(ByVal stwfLineNo As Integer, ByVal stwfSaveFileName As String)
        Dim nStatus As Boolean
        Dim nLine As Integer
        nLine = 0

        nLine = stwfLineNo
        nStatus = vsuao.SaveRecordingToWaveFile(nLine, stwfSaveFileName)
        If nStatus = False Then
            ErrorMessages()
        Else
            MsgBox("Saved Successfully")
        End If

    End Sub

End Class
