' Helpers for the agent's call-centre form, covering database lookups, sound setup, per-line call
' options and SIP user agent events. Database access goes one of two ways: an ODBC stored
' procedure when two configuration flags both equal 1, or otherwise a parameterized OLE DB query.
' Sound setup opens the mixer, finds the speaker and microphone controls and seeds the sliders;
' the volume setters later reuse that mixer handle and those controls. Form-level flags act as
' hand-offs: event handlers and other code set them, and ProgressTimer_Tick or the per-line
' setters apply and clear them. The per-line arrays are indexed by the agent's line number and
' mirror the shared checkbox flags.
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Mail
Imports System.Data.Odbc
Imports System.Collections.Generic
Imports AxVAXSIPUSERAGENTOCXLib

Imports System.Runtime.InteropServices

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets vstrDefaultAcdSkillSetCallRoutingExt to the ExtNo of the row matching the trimmed menu
    ''' name. It clears the value first, so no matching row, a query error or an early exit all
    ''' leave it empty. If several rows match, the last one read wins because each row overwrites
    ''' the value.
    ''' </summary>
    Private Sub FindSkillSetMenuDefault(ByVal skillMenu As String)
        Dim sqlString As String = ""
        Dim OdbcconReader As Odbc.OdbcDataReader
        Dim OledbConReader As OleDb.OleDbDataReader
        Dim strsqlStringOle As String = ""
        vstrDefaultAcdSkillSetCallRoutingExt = ""
        Dim i As Integer = 0
        Try
            ' Both flags must equal 1 to take the ODBC stored-procedure path; any other
            ' combination uses the OLE DB query below.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                sqlString = "{call spGetSQLACDMnu55101 (?)}"
                Dim sqlComm As New Odbc.OdbcCommand(sqlString, sqlConncnConCCDEx)
                sqlComm.CommandType = CommandType.StoredProcedure
                Try
                    ' If binding the parameter throws, the command is disposed and the method
                    ' returns with the extension still empty.
                    Dim myparam1 As Odbc.OdbcParameter = sqlComm.Parameters.Add("@MnuNm", Odbc.OdbcType.NVarChar, 60)
                    myparam1.Value = skillMenu.Trim
                Catch ex As Exception
                    sqlComm.Dispose()
                    Exit Sub
                End Try


                'Making the connection and executing the query
                Try
                    ' The shared connection is opened and closed within this call. If it is
                    ' already open, Open throws, and the catch closes it with nothing assigned.
                    sqlConncnConCCDEx.Open()
                    OdbcconReader = sqlComm.ExecuteReader
                    i = 4
                    If OdbcconReader.HasRows Then
                        i = 9
                        While OdbcconReader.Read
                            'get the extension number
                            If Not String.IsNullOrEmpty(OdbcconReader("ExtNo").ToString) Then
                                vstrDefaultAcdSkillSetCallRoutingExt = OdbcconReader("ExtNo").ToString.Trim
                            Else
                                vstrDefaultAcdSkillSetCallRoutingExt = ""
                            End If
                        End While
                    End If
                    sqlConncnConCCDEx.Close()
                Catch myexc As Exception
                    sqlConncnConCCDEx.Close()
                End Try
            Else
                ' OLE DB binds ? placeholders by position, so the single AddWithValue below fills
                ' the MnuNm filter whatever name it is given.
                strsqlStringOle = "select MnuNm,ExtNo" & _
                                  " from dtAcaMnu55101 where MnuNm = ? " & _
                                  " order by MnuNm"
                Try
                    ' A new connection is built on every call and stored in the shared
                    ' OledbConnCCDEx1 field, which UpdateKeepAliveHostnameAgent also uses. If
                    ' building it throws, the error is logged and the old field value stays in
                    ' use.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                Dim cmdOledb As New OleDb.OleDbCommand(strsqlStringOle, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                cmdOledb.Parameters.AddWithValue("?", skillMenu.Trim)
                'Making the connection and executing the query
                Try
                    OledbConnCCDEx1.Open()
                    OledbConReader = cmdOledb.ExecuteReader
                    i = 4
                    If OledbConReader.HasRows Then
                        i = 9
                        While OledbConReader.Read
                            'get the extension number
                            If Not String.IsNullOrEmpty(OledbConReader("ExtNo").ToString) Then
                                vstrDefaultAcdSkillSetCallRoutingExt = OledbConReader("ExtNo").ToString.Trim
                            Else
                                vstrDefaultAcdSkillSetCallRoutingExt = ""
                            End If
                        End While
                    End If
                    OledbConnCCDEx1.Close()
                Catch ex2 As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex2.Message.ToString)
                End Try
            End If
        Catch ex2 As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex2.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the busy flag for the station row whose hstnm equals the trimmed hostname. The
    ''' updated-row count is not checked, so an unknown hostname changes nothing and reports
    ''' nothing. sqlString is not declared here, so this writes a member shared with the rest of the
    ''' form.
    ''' </summary>
    Public Sub UpdateKeepAliveHostnameAgent(ByVal ukhHostname As String, ByVal ukBusy As Boolean)

        Dim ufkAHostname As Boolean = False
        Dim ufhCallType As String = ""
        Dim ufhNumberCall As String = ""
        Dim ufnTransferId As Integer = 0
        Dim ufcallDaModDt As String = ""
        Dim ufstrCadenaCompara As String = ""
        Dim i As Integer = 0

        Try
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                sqlString = "{call spUpdateSQLAgentsttsSttn70101ForAcdKeepAliveOn (?,?)}"
                Dim sqlComm As New Odbc.OdbcCommand(sqlString, sqlConnCCDExOdbc)


                Try
                    sqlComm.Parameters.Add(New Odbc.OdbcParameter("@hstnm", Odbc.OdbcType.NText, 60))
                    sqlComm.Parameters("@hstnm").Value = ukhHostname.Trim
                    ' A failure while adding parameters is only logged; execution still goes on to
                    ' ExecuteNonQuery.
                    sqlComm.Parameters.Add(New Odbc.OdbcParameter("@bsy", SqlDbType.Bit))
                    sqlComm.Parameters("@bsy").Value = ukBusy

                Catch ex As Exception
                    WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." & ex.Message.ToString)
                End Try

                'Executing the query
                Try
                    sqlConnCCDExOdbc.Open()
                    Dim iupdated As Integer = sqlComm.ExecuteNonQuery()
                    sqlConnCCDExOdbc.Close()
                Catch ex As Exception
                    WriteLogFilesACD("logsec.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                End Try

            Else
                ' Only the hostname is bound as a parameter; the Boolean is written into the SQL
                ' text. For example, ukBusy True and hostname "PC1 " give "Update dtLmSttn70101
                ' set bsy = True where hstnm = ?" bound to "PC1".
                sqlString = "Update dtLmSttn70101 set " + "bsy = " + ukBusy.ToString + " where hstnm = ?"
                ' This path relies on OledbConnCCDEx1 having been created elsewhere, for example
                ' by FindSkillSetMenuDefault; this method never creates it.
                Dim cmdOledb As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                cmdOledb.Parameters.AddWithValue("?", ukhHostname.Trim)
                'Making the connection and executing the query
                Try
                    OledbConnCCDEx1.Open()
                    Dim iupdated As Integer = cmdOledb.ExecuteNonQuery()
                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    WriteLogFilesACD("logerr2.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                    OledbConnCCDEx1.Close()
                    cmdOledb.Dispose()
                End Try
            End If
        Catch myex2 As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Opens the default mixer and looks up its speaker and microphone volume controls. It then
    ''' sets both sliders and pushes their values back through the volume setters, so it must run
    ''' before SetVolumenPlayControl or SetVolumenMicrophone is used.
    ''' </summary>
    Public Sub SetInitValuesforSoundControl()
        Dim ret As Long
        Dim cadena As String
        Try
            'Open Mixer
            vboolMixerOpened = True
            rc = mixerOpen(hmixer, 0, 0, 0, 0)
            If rc <> 0 Then
                vboolMixerOpened = False
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        If vboolMixerOpened Then
            'Get Volume control for the speaker
            ok = GetVolumeControl(hmixer, MIXERLINE_COMPONENTTYPE_DST_SPEAKERS, MIXERCONTROL_CONTROLTYPE_VOLUME, volCtrl)
            'Get Volume control for the microphone
            ok = GetVolumeControl(hmixer, MIXERLINE_COMPONENTTYPE_SRC_MICROPHONE, MIXERCONTROL_CONTROLTYPE_VOLUME, micCtrl)

        End If
        'set sound speaker control

        Dim vlngWaveOutVolume As Long
        cadena = ""
        ret = waveOutGetVolume(0, vlngWaveOutVolume)
        ' waveOutGetVolume keeps the left channel in the low-order word. Keeping the last four hex
        ' digits takes that word, which is then parsed as hex text. For example, 8000C000 becomes
        ' "&hC000".
        cadena = "&h" + Strings.Right(Hex(vlngWaveOutVolume), 4)
        ' A zero vlongVolumenSpeakerDefaul means no stored default. The same variable also decides
        ' the microphone default below.
        If vlongVolumenSpeakerDefaul = 0 Then
            SliderSpkVol.Value = CLng(cadena)
        Else
            SliderSpkVol.Value = vlongVolumenSpeakerDefaul
        End If
        'set sound microphone
        If vlongVolumenSpeakerDefaul = 0 Then
            ' With Maximum 100 this gives 50 + 8 = 58, so the microphone starts a little above
            ' mid-scale.
            SliderMicVol.Value = SliderMicVol.Maximum / 2 + (SliderMicVol.Maximum * 0.08)
        Else
            SliderMicVol.Value = vlongVolumenSpeakerDefaul
        End If

        ' vstrval carries the slider value as text into the setters, which copy it into the shared
        ' vol before calling SetVolumeControl.
        vstrval = SliderMicVol.Value

        SetVolumenMicrophone(vstrval)
        'set microphone
        vstrval = SliderSpkVol.Value

        SetVolumenPlayControl(vstrval)
        'set speaker
    End Sub

    ''' <summary>
    ''' The flags go straight to PlaySound, and its result is not used.
    ''' </summary>
    Public Sub Reproducir_WAV(ByVal Archivo As String, ByVal flags As Long)
        Dim Result As Long
        Result = PlaySound(Archivo, 0, flags)
    End Sub

    ''' <summary>
    ''' Relies on hmixer and volCtrl having been filled by SetInitValuesforSoundControl.
    ''' </summary>
    Public Sub SetVolumenPlayControl(ByVal svpValue As String)
        vol = svpValue
        SetVolumeControl(hmixer, volCtrl, vol)
    End Sub

    ''' <summary>
    ''' Shares hmixer and vol with SetVolumenPlayControl but targets micCtrl, which is also found
    ''' during sound setup.
    ''' </summary>
    Public Sub SetVolumenMicrophone(ByVal svmValue As String)
        vol = svmValue
        SetVolumeControl(hmixer, micCtrl, vol)
    End Sub

    ''' <summary>
    ''' Every tick polls the speaker and microphone levels from the agent into the progress bars. It
    ''' also applies trackbar values that other code has queued through the flag and value pairs.
    ''' </summary>
    Private Sub ProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        Me.SpkProgBar.Value = vsuao.GetSpkSoundLevel()
        Me.MicProgBar.Value = vsuao.GetMicSoundLevel()

        ' The flag is cleared before the value is applied, so each queued value is written once,
        ' on the timer's UI thread.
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

        ' While a predictive campaign runs, the dialer status is refreshed every tick. Otherwise
        ' it refreshes once per vBoolchkStatusDialer request, and only when an outbound dialer
        ' call is flagged, because the request flag is cleared before that check.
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


    Private Sub AddToStatusLog(ByVal StatusLog As String)
        Me.lblDisplayInfo.Text = StatusLog
    End Sub

    Private Sub ListIncomingCallIds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ComboIncomingCall_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Joins two lines through the agent. Equal line numbers are rejected before any agent call,
    ''' and a failed join is reported through ErrorMessages.
    ''' </summary>
    Private Sub fBtnConsultTransfer(ByVal pctLineNoA As Integer, ByVal pctLineNoB As Integer)
        Dim lineNoSelectedA As Integer
        Dim lineNoSelectedB As Integer
        lineNoSelectedA = pctLineNoA
        lineNoSelectedB = pctLineNoB
        If lineNoSelectedA = lineNoSelectedB Then
            MessageBox.Show("Please select two different lines.")
            Exit Sub
        End If
        If vsuao.JoinTwoLine(lineNoSelectedA, lineNoSelectedB) = False Then
            ErrorMessages()
        End If
    End Sub

    Private Sub StartTone()
        Dim FileName As String
        FileName = "ring.wav"
        PlaySound(FileName, 0, &H2000B)
    End Sub

    Private Sub StopTone()
        Dim FileName As String
        ' FileName is never assigned, so Nothing is passed, which PlaySound treats as a request to
        ' stop the sound now playing.
        PlaySound(FileName, 0, 0)
    End Sub

    Private Sub StartDialTone()
        If m_bPlayDialTone = True Then
            StartTone()
        End If
    End Sub

    Private Sub StopDialTone()
        If m_bPlayDialTone = True Then
            StopTone()
        End If
    End Sub

    ''' <summary>
    ''' Stops any tone started under the old setting before recomputing m_bPlayDialTone.
    ''' m_bPlayDialTone ends up as the inverse of vboolVoIpSipCheckPlayDialTone.
    ''' </summary>
    Private Sub fCheckPlayDialTone()
        If m_bPlayDialTone = True Then
            StopTone()
        End If
        m_bPlayDialTone = Not vboolVoIpSipCheckPlayDialTone
    End Sub

    ''' <summary>
    ''' Loads one line's stored options into the shared flags. A value of -1 means no line is chosen
    ''' and leaves the flags as they were. Any other number outside the arrays' bounds throws.
    ''' </summary>
    Private Sub SetComboMuteLine(ByVal scmlLineNo As Integer)
        Select Case scmlLineNo
            Case -1
            Case Else
                vboolVoIpSipCheckMuteLineMIC = m_arrayMuteLineMIC(scmlLineNo)
                vboolVoIpSipCheckMuteLineSPK = m_arrayMuteLineSPK(scmlLineNo)
                vboolVoIpSipCheckAllowListenConf = m_arrayAllowListenConf(scmlLineNo)
                vboolVoIpSipCheckAllowSpeakConf = m_arrayAllowSpeakConf(scmlLineNo)
                vboolVoIpSipCheckLeftSpkListen = m_arrayListenLeftSpk(scmlLineNo)
                vboolVoIpCheckRightSpkListen = m_arrayListenRightSpk(scmlLineNo)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the shared microphone mute flag to the line through the agent. The array is updated
    ''' only when the agent accepts, so it keeps the last state that succeeded.
    ''' </summary>
    Private Sub fSetCheckMuteLineMIC(ByVal smlLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = smlLineNo
        If vsuao.MuteLineMIC(lineNoTodo, vboolVoIpSipCheckMuteLineMIC) = False Then
            ErrorMessages()
            Exit Sub
        End If
        m_arrayMuteLineMIC(lineNoTodo) = vboolVoIpSipCheckMuteLineMIC
    End Sub
    ''' <summary>
    ''' Same pattern as fSetCheckMuteLineMIC, but for the speaker mute flag and array.
    ''' </summary>
    Private Sub fSetCheckMuteLineSPK(ByVal scmlLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = scmlLineNo
        If vsuao.MuteLineSPK(lineNoTodo, vboolVoIpSipCheckMuteLineSPK) = False Then
            ErrorMessages()
            Exit Sub
        End If
        m_arrayMuteLineSPK(lineNoTodo) = vboolVoIpSipCheckMuteLineSPK
    End Sub

    ''' <summary>
    ''' The conference listen and speak options are only recorded in the arrays here; no agent call
    ''' is made.
    ''' </summary>
    Private Sub fSetCheckAllowListenConf(ByVal slcLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = slcLineNo
        m_arrayAllowListenConf(lineNoTodo) = vboolVoIpSipCheckAllowListenConf
    End Sub

    Private Sub fSetCheckAllowSpeakConf(ByVal scscLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = scscLineNo
        m_arrayAllowSpeakConf(lineNoTodo) = vboolVoIpSipCheckAllowSpeakConf
    End Sub

    ''' <summary>
    ''' Returns 0 for left only and 1 for right only. Both channels, or neither, give 2.
    ''' </summary>
    Private Function SpkListenChannel(ByVal ListenLeft As Boolean, ByVal ListenRight As Boolean) As Short
        If (ListenLeft) And (Not ListenRight) Then
            SpkListenChannel = 0
        ElseIf (Not ListenLeft) And (ListenRight) Then
            SpkListenChannel = 1
        Else
            SpkListenChannel = 2
        End If
    End Function

    ''' <summary>
    ''' If both channel flags are false, the right flag is forced on so that one channel stays
    ''' chosen. Only the left array entry is stored here; the right array is not touched.
    ''' </summary>
    Private Sub fSetCheckLeftSpkListen(ByVal srpfLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = srpfLineNo

        If vboolVoIpSipCheckLeftSpkListen = False And _
            vboolVoIpCheckRightSpkListen = False Then
            vboolVoIpCheckRightSpkListen = True
        End If

        m_arrayListenLeftSpk(lineNoTodo) = vboolVoIpSipCheckLeftSpkListen
    End Sub

    ''' <summary>
    ''' The mirror of fSetCheckLeftSpkListen: neither channel chosen forces the left flag on, and
    ''' only the right array entry is stored.
    ''' </summary>
    Private Sub fSetCheckRightSpkListen(ByVal rslLineNo As Integer)
        Dim lineNoTodo As Integer
        lineNoTodo = rslLineNo

        If vboolVoIpSipCheckLeftSpkListen = False And _
            vboolVoIpCheckRightSpkListen = False Then
            vboolVoIpSipCheckLeftSpkListen = True
        End If

        m_arrayListenRightSpk(lineNoTodo) = vboolVoIpCheckRightSpkListen
    End Sub

    Private Sub fSetBtnSendChatMsg(ByVal fbscChatUserName As String, ByVal fbscChatMsg As String)

        ' An empty user name ends the call at once. A Nothing name would throw when Length is
        ' read.
        If fbscChatUserName.Length = 0 Then
            Exit Sub
        End If

        fbscChatMsg = ""
    End Sub

    Private Sub fBtnAddChatContact(ByVal bccChatContact As String)
        bccChatContact = ""
    End Sub

    Private Sub fBtnRemoveChatContact(ByVal rccChatContact As String)

    End Sub

    Private Sub SetComboMyChatStatus()

    End Sub

    ''' <summary>
    ''' Maps status codes 0 to 4 to their labels; any other code returns an empty string.
    ''' </summary>
    Private Function GetStatusText(ByVal StatusId As Integer) As String
        Dim RetVal As String
        RetVal = ""
        Select Case StatusId
            Case 0
                RetVal = "Online"
            Case 1
                RetVal = "Offline"
            Case 2
                RetVal = "Away"
            Case 3
                RetVal = "On the phone"
            Case 4
                RetVal = "Busy"
        End Select
        Return RetVal
    End Function


    Private Sub vsuao_OnCallTransferAccepted(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEvent) Handles vsuao.OnCallTransferAccepted
        'Call for Transfer Accepted
        AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Transfer accepted.")
    End Sub

    ''' <summary>
    ''' When a call starts connecting, this updates the station monitor, sets the predictive dialer
    ''' flags, resets the Hold and Transfer captions and enables the call buttons. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub vsuao_OnConnecting(ByVal sender As Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnConnectingEvent) Handles vsuao.OnConnecting
        Try

            'UPDATE STATUS FOR THE AGENT
            UpdateStatusCallStationMon("Connecting")


            AddToStatusLog("Line-" & Str(e.lineNo + 1) & ": Connecting.")
            Me.lblDisplayInfo.Text = ("Line-" & Str(e.lineNo + 1) & ": Connecting.")
            CCDExVariables.vboolPDDialingcallWebBrowserLoadDialogBox = True 'USED BY THE PREDICTIVE DIALER
            vboolDialerDialingOutboundCallConecting = True
            cmdHold.Text = "Hold"
            BnTransferDial.Text = "Transfer To"
            ' Each new connecting event clears vboolCurrallonTransfertoFromRemote, so a
            ' remote-transfer marker from an earlier call does not carry over.
            vboolCurrallonTransfertoFromRemote = False
            cmdHold.Enabled = True
            BnTransferDial.Enabled = True
            cmdHangupCall.Enabled = True
            BnThreeWay.Enabled = True
        Catch myex As Exception

        End Try
    End Sub

End Class
