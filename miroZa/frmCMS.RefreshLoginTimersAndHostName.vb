' Form-side startup and polling logic for the agent console. InitChargesVariables copies charge
' settings from a configuration table and queue settings from an ini file into shared fields. Two
' timers drive the work after that: TimerLogin runs login and the one-time load, and TimerRefresh
' replays button handlers whose request flags are raised in CCDExVariables or ModuloVariables and
' counts ticks toward automatic re-registration. The SIP control's diagnostic events are logged,
' minimizing moves the window to the tray, and FindStationHostName maps this machine's DNS name to
' a station description from the database.
Imports System
Imports Microsoft.Win32
Imports System.Media
Imports System.Threading
Imports System.IO.Ports
Imports System.Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Net.Dns

Imports System.Runtime.Serialization.Formatters.Binary

Imports System.Data.Sql

Imports System.Data.OleDb
Imports System.Data.Odbc 'ver3XX
Imports System.String

Imports Microsoft.DirectX.AudioVideoPlayback

Imports Microsoft.VisualBasic
Imports Microsoft.Win32.Registry
Imports System.ServiceProcess.ServiceController
Imports System.Xml '2013

Imports System.Runtime.InteropServices.Marshal


Imports System.Security.Cryptography.RSACryptoServiceProvider
Imports System.Security.Cryptography.X509Certificates

Imports System.Security.Cryptography
Imports System.Data.DataTable
Imports System.Data.DataSet
Imports System.Data.SqlClient


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads twelve values from table dtCfCfGr35002, in three groups of four (amount, enabled flag,
    ''' charge type, operation type), and then the queue options from ccdex.ini. The last argument
    ''' to FindIdFieldValueVariantAnyTableCfg is 3 for amounts, 4 for enabled flags and 1 for the
    ''' two type settings.
    ''' </summary>
    Public Sub InitChargesVariables()
        ' The path is joined by plain concatenation, so varRutaDatos must already end with a
        ' directory separator.
        Dim LcmPathIni As String = varRutaDatos & "ccdex.ini"
        Dim ArchIni As New IniFile(LcmPathIni)

        vdblAmountChargebyCod = Modgrl.FindIdFieldValueVariantAnyTableCfg("mtoCod", "dtCfCfGr35002", 3)
        vboolEnabledAmountChargebyCod = Modgrl.FindIdFieldValueVariantAnyTableCfg("OnmtoCod", "dtCfCfGr35002", 4)
        vintTypeAmountChargebyCod = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpChrgeCod", "dtCfCfGr35002", 1)
        vintTypeOperationChargebyCod = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpOprtnCod", "dtCfCfGr35002", 1)
        vdblAmountChargebyCrdt = Modgrl.FindIdFieldValueVariantAnyTableCfg("mtoCrdt", "dtCfCfGr35002", 3)
        vboolEnabledAmountChargebyCrdt = Modgrl.FindIdFieldValueVariantAnyTableCfg("OnmtoCrdt", "dtCfCfGr35002", 4)
        vintTypeAmountChargebyCrdt = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpChrgeCrdt", "dtCfCfGr35002", 1)
        vintTypeOperationChargebyCrdt = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpOprtnCrdt", "dtCfCfGr35002", 1)

        vdblAmountChargebyeChk = Modgrl.FindIdFieldValueVariantAnyTableCfg("mtoeChk", "dtCfCfGr35002", 3)
        vboolEnabledAmountChargebyeChk = Modgrl.FindIdFieldValueVariantAnyTableCfg("OnmtoeChk", "dtCfCfGr35002", 4)
        vintTypeAmountChargebyeChk = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpChrgeeChk", "dtCfCfGr35002", 1)
        vintTypeOperationChargebyeChk = Modgrl.FindIdFieldValueVariantAnyTableCfg("TpOprtneChk", "dtCfCfGr35002", 1)

        ' Each GetString call falls back to its third argument when the key is absent, so a
        ' missing ini file leaves switches at "False", timer counts at "1" and the start wave
        ' empty.
        gmboolvarEnabledPlayMessagesOnRoutingCall = ArchIni.GetString("Queue", "EnabledPlayWaveOnStart", "False")
        vStrVoiceMessagesRingStart = ArchIni.GetString("Queue", "MesssagesWaveStart", "")

        gmboolvarEnabledPlayMessagesOnHold = ArchIni.GetString("Queue", "EnabledPlayMessagesOnHold", "False")

        CCDExVariables.m_gvlongTimerForCallTransfer = ArchIni.GetString("Queue", "TimerCounterInboundTransfer", "1")  '2Ene2013
        CCDExVariables.m_gvlongTimerForCallTransferOnQueue = ArchIni.GetString("Queue", "TimerCounterQueueCallTransfer", "1") '2Ene2013
        CCDExVariables.m_gvlongTimerForCallQueueRefresh = ArchIni.GetString("Queue", "TimerCounterQueueStatusRefresh", "1") '2Ene2013
        CCDExVariables.m_gvboolEnabledShowTrnasferCallScreenLog = ArchIni.GetString("Queue", "EnabledShowTransferCallLog", "False") '7Agz2013
        CCDExVariables.m_vlongTimeInSecondsForStatusShow = ArchIni.GetString("Queue", "TimerCounterToShowAgentStatus", "1") '8Agz2013
        gmboolvarEnabledRedirectCallWhenCallerHasOrderToday = ArchIni.GetString("Queue", "EnabledRedirectIfCallerHasOrderToday", "False") '2Oct2013
        ' When the key is missing, the redirect extension defaults to "=".
        gmstrvarExtensionToRedirectCallWhenCallerHasOrderToday = ArchIni.GetString("Queue", "ExtToRedirectIfCallerHasOrderToday", "=") '2Out2013

        gmboolvarEnabledRedirectCallToQueue = ArchIni.GetString("Queue", "EnabledRedirectToPriorityQueue", "False") '22Nov2013
        gmboolEnabledRedirectExtensionToQueue = ArchIni.GetString("Queue", "EnabledRedirectCallerAssignedToExt", "False") '22Nov2013

        ' Resets the charged-amount state each time settings are reloaded: the three on-flags go
        ' off, the amount goes to 0 and the type goes to -1.
        vboolAmounChargedBycodOn = False
        vboolAmounChargedByCrdtOn = False
        vboolAmounChargedByeChkOn = False
        vdblAmountChargedBy = 0
        vintAmountChargedTp = -1
    End Sub
    ''' <summary>
    ''' Returns True if any item's text equals slsToSearch once both are trimmed and lower-cased. It
    ''' compares by selecting each index in turn and reading ListBox.Text, so the selection moves as
    ''' a side effect. On a match it stays on that item; otherwise it ends on the last item. An
    ''' empty list returns False. For example, searching " SUPPORT" in {"Sales ", "support"} selects
    ''' index 1 and returns True.
    ''' </summary>
    Public Function SearchListElement(ByVal sleList As ListBox, ByVal slsToSearch As String) As Boolean
        Dim lsi As Integer = 0

        SearchListElement = False

        Try
            For lsi = 0 To sleList.Items.Count - 1
                ' Setting SelectedIndex is what makes sleList.Text show this item. It also raises
                ' the list's selection-changed event once per item visited.
                sleList.SelectedIndex() = lsi
                If slsToSearch.Trim.ToLower = sleList.Text.Trim.ToLower Then
                    SearchListElement = True
                    Exit Function
                End If
            Next lsi
        Catch exj As Exception
            ' Any failure is logged and the result stays False.
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ".[srclstelmnt]")
        End Try

    End Function

    ''' <summary>
    ''' Polls request flags on every tick and runs the matching handler. The timer is switched off
    ''' for the whole pass and back on at the end, so a slow handler or a modal dialog cannot start
    ''' a second overlapping pass.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        TimerRefresh.Enabled = False


        ' Each flag is cleared before its handler runs, so one request produces one call. A
        ' handler that raises the flag again is picked up on the next tick.
        If CCDExVariables.vboolPDDialcallNumberFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDDialcallNumberFromWebBrowserLoadDialogBox = False
            ' A blank number is ignored, but the request flag is still consumed.
            If CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox.Trim <> "" Then
                DialFromWebBrowser()
            End If

        End If

        If CCDExVariables.vboolPDHangupCallFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDHangupCallFromWebBrowserLoadDialogBox = False
            cmdHangupCall_Click(sender, e)
        End If

        If CCDExVariables.vboolPDRestartPausedFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDRestartPausedFromWebBrowserLoadDialogBox = False
            btnRestartQOff_Click(sender, e)
        End If

        If CCDExVariables.vboolPDRestartBreakFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDRestartBreakFromWebBrowserLoadDialogBox = False
            btnRestarBreakTime_Click(sender, e)
        End If

        If CCDExVariables.vboolPDRestartWrapUpFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDRestartWrapUpFromWebBrowserLoadDialogBox = False
            btnRestartWrap_Click(sender, e)
        End If

        If CCDExVariables.vboolPDGoOnlineFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDGoOnlineFromWebBrowserLoadDialogBox = False
            cmdOnOffLine_Click(sender, e)
        End If

        If CCDExVariables.vboolPDHoldLineRemoteFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDHoldLineRemoteFromWebBrowserLoadDialogBox = False
            cmdHold_Click(sender, e)
        End If

        If CCDExVariables.vboolPDPausedRemoteFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDPausedRemoteFromWebBrowserLoadDialogBox = False
            BnForwardTo_Click(sender, e)
        End If

        If CCDExVariables.vboolPDRestartRemoteFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDRestartRemoteFromWebBrowserLoadDialogBox = False
            btnRestartQOff_Click(sender, e)
        End If

        If CCDExVariables.vboolPDExitProgramRemoteFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDExitProgramRemoteFromWebBrowserLoadDialogBox = False
            tstBtnExit_Click(sender, e)
        End If

        If CCDExVariables.vgboolPDTransferToRemoteConsultFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vgboolPDTransferToRemoteConsultFromWebBrowserLoadDialogBox = False
            ' The consult transfer passes the transfer type held in the shared field. The
            ' completed transfer below always passes 1 and then clears the number.
            RemoteTransferFromWeb(CCDExVariables.vgstrPDNumberToTransferFromWebBrowserLoadDialogBox, CCDExVariables.vgboolPDTransferToRemoteTypeFromWebBrowserLoadDialogBox)
        End If

        If CCDExVariables.vgboolPDTransferToRemoteCompletedFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vgboolPDTransferToRemoteCompletedFromWebBrowserLoadDialogBox = False
            RemoteTransferFromWeb(CCDExVariables.vgstrPDNumberToTransferFromWebBrowserLoadDialogBox, 1)
            CCDExVariables.vgstrPDNumberToTransferFromWebBrowserLoadDialogBox = ""
        End If

        If CCDExVariables.vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox = True Then
            CCDExVariables.vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox = False
            ' The dial-pad text is consumed and cleared after use, so a stale number is not
            ' applied again.
            SetBtnDialPad(CCDExVariables.vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox)
            CCDExVariables.vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox = ""
        End If

        ' The auto-register counter is measured in ticks of this timer, not seconds. It only
        ' advances while registration is active and no attempt is flagged as trying. With
        ' m_gvintTimeToAutoRegister = 30, the 30th qualifying tick starts an attempt and the count
        ' restarts at 0.
        If ModuloVariables.m_gvintEnabledAutoRegister = 1 Then
            If m_gboolAutoRegisterIsActive = True And m_gboolAutoRegisterIsTrying = False Then
                m_gintTimerCountAutoRegister = m_gintTimerCountAutoRegister + 1
                If m_gintTimerCountAutoRegister >= ModuloVariables.m_gvintTimeToAutoRegister Then
                    ' Once set, this stops further counting, so a second attempt cannot start
                    ' until m_gboolAutoRegisterIsTrying is cleared again.
                    m_gboolAutoRegisterIsTrying = True
                    m_gintTimerCountAutoRegister = 0
                    '311Ago
                    If CCDExVariables.m_gvintEnabledRegisterFailOver = True Then
                        ' Alternates between accounts when failover is on. Attempt 1 raises the
                        ' counter to 1 and uses the selected account. Attempt 2 raises it to 2,
                        ' resets it to 0 and uses the backup account, and so on.
                        vintCounterRegisterFailOver = vintCounterRegisterFailOver + 1
                        If vintCounterRegisterFailOver = 2 Then
                            vintCounterRegisterFailOver = 0
                            SetConfigurationSipServerSettings(CCDExVariables.m_gvstrSipServerAccountSelectedBackupFailOver.Trim)
                            ' The SIP user account is looked up by host name only when the general
                            ' login parameters are off or no user id is configured.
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
                    ' The line reset runs on every attempt, whether or not failover is enabled.
                    mnuResetLine()
                End If
            End If
        End If

        ' Eight per-line request flags, each set to 1 to ask for that line image's click handler.
        ' They are checked in order 1 to 8, so several requests raised together all run in the
        ' same tick.
        If ModuloVariables.m_gvintPictLineOpenRemoteSel1 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel1 = 0
            pictImgLine1_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel2 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel2 = 0
            pictImgLine2_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel3 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel3 = 0
            pictImgLine3_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel4 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel4 = 0
            pictImgLine4_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel5 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel5 = 0
            pictImgLine5_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel6 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel6 = 0
            pictImgLine6_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel7 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel7 = 0
            pictImgLine7_Click(sender, e)
        End If
        If ModuloVariables.m_gvintPictLineOpenRemoteSel8 = 1 Then
            ModuloVariables.m_gvintPictLineOpenRemoteSel8 = 0
            pictImgLine8_Click(sender, e)
        End If


        TimerRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' The timer disables itself and nothing here turns it back on, so each enable produces a
    ''' single pass.
    ''' </summary>
    Private Sub TimerLogin_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLogin.Tick
        TimerLogin.Enabled = False
        CCDExVariables.vstrActiveFormOnDialer = Me.Name
        CCDExVariables.vstrGeneralActiveForm = Me.Name

        ' Work is done only while m_vintCallCenterDExProgramInitialized is True. That flag is
        ' cleared at the end of the first full pass, so later passes do nothing.
        If CCDExVariables.m_vintCallCenterDExProgramInitialized = True Then
            If CCDExVariables.boolLoginUser = False Then
                CCDExVariables.boolVarLoginNivel = 1
                CCDExVariables.boolVarLoginGarantizado = False
                ' The login form is shown modally and this method waits for it to close. The user
                ' is then marked as logged in regardless of how the dialog was closed.
                Dim decLoginCCDEx As New frmLoginCMS
                decLoginCCDEx.ShowDialog()
                CCDExVariables.boolLoginUser = True
            End If

            If CCDExVariables.boolLoginUser = True Then
                Modgrl.WriteLogFilesCallCenter("Login successfull ")
                Modgrl.WriteLogFilesCallCenter("Reset Statistic. ")
                ' vboolStartLoadSectionDone guarantees that StartLoadSection runs at most once,
                ' even if this block is reached again.
                If vboolStartLoadSectionDone = False Then
                    StartLoadSection()
                    vboolStartLoadSectionDone = True
                End If
            End If

            If CCDExVariables.boolLoginUserShowMenu = False And CCDExVariables.boolLoginUser = True Then
                CCDExVariables.boolLoginUserShowMenu = True
                CCDExVariables.vstrGeneralUserLoggedInternalMail = CCDExVariables.gvstrGralUserLoggedInEnployeeName.Trim

                If CCDExVariables.boolLoginUser = True And CCDExVariables.boolUploadedTempList = False Then
                    CCDExVariables.boolUploadedTempList = True
                    Modgrl.WriteLogFilesCallCenter("Loading temporal files.")
                    ' The station id is taken from the assigned station, not from the DNS lookup
                    ' in FindStationHostName.
                    CCDExVariables.varStrStationIdHostName = CCDExVariables.varAgentStationAssigned
                    CCDExVariables.m_vintCallCenterDExProgramInitialized = False
                End If

            End If
        End If
    End Sub

    Private Sub Panel10_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Keeps the latest incoming SIP diagnostic in a shared field and appends it to the diagnostic
    ''' log. Strings.Replace with start 1, count -1 and CompareMethod.Text replaces every occurrence
    ''' of the control's name token, ignoring case, before the text is written. The two handlers
    ''' that follow do the same for outgoing messages and NOTIFY messages, using their own prefixes.
    ''' </summary>
    Private Sub vsuao_OnIncomingDiagnostic(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEvent) Handles vsuao.OnIncomingDiagnostic
        gvstrTextIncomingMsgDiagnostic = e.msgSIP
        gvstrTextIncomingMsgDiagnostic = Strings.Replace(gvstrTextIncomingMsgDiagnostic.Trim, "VaxSIPUserAgent", "ccdexAgent", 1, -1, CompareMethod.Text)
        Modgrl.WriteLogFilesACD(gvstrTextMsgDiagnosticFileName, "Incoming: " & vbCrLf & gvstrTextIncomingMsgDiagnostic)
    End Sub

    Private Sub vsuao_OnOutgoingDiagnostic(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEvent) Handles vsuao.OnOutgoingDiagnostic
        gvstrTextOutgoingMsgDiagnostic = e.msgSIP
        gvstrTextOutgoingMsgDiagnostic = Strings.Replace(gvstrTextOutgoingMsgDiagnostic.Trim, "VaxSIPUserAgent", "ccdexAgent", 1, -1, CompareMethod.Text)
        Modgrl.WriteLogFilesACD(gvstrTextMsgDiagnosticFileName, "Outgoing: " & vbCrLf & gvstrTextOutgoingMsgDiagnostic)
    End Sub

    Private Sub vsuao_OnMsgNOTIFY(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEvent) Handles vsuao.OnMsgNOTIFY
        gvstrTextOutgoingMsgDiagnosticMSG = e.msg
        gvstrTextOutgoingMsgDiagnosticMSG = Strings.Replace(gvstrTextOutgoingMsgDiagnosticMSG.Trim, "VaxSIPUserAgent", "ccdexAgent", 1, -1, CompareMethod.Text)
        Modgrl.WriteLogFilesACD(gvstrTextMsgDiagnosticFileName, "MSG Notify: " & vbCrLf & gvstrTextOutgoingMsgDiagnosticMSG)
    End Sub


    ''' <summary>
    ''' Restores the window from the tray. This reverses what frmCMS_Resize does on minimize, so the
    ''' tray icon and the taskbar entry are never shown at the same time.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show() 'show the form
        WindowState = FormWindowState.Normal
        ShowInTaskbar = True 'You can enable/disable this to your pleasure  
        NotifyIcon1.Visible = False  'Hide the notifyicon
    End Sub

    ''' <summary>
    ''' Minimizing hides the form and its taskbar entry and shows the tray icon instead.
    ''' Double-clicking the icon brings the form back.
    ''' </summary>
    Private Sub frmCMS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then  'If the window was minimized
            ShowInTaskbar = False   'Hide the taskbar
            Me.Hide()  'hide the program
            NotifyIcon1.Visible = True  'Make the notifyicon visible
        End If
    End Sub


    ''' <summary>
    ''' Starts a window drag by recording the cursor's screen offset from the form's top-left
    ''' corner. For example, Left = 100 with the cursor at X = 150 stores mousex = 50.
    ''' </summary>
    Private Sub Panel30_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Keeps the recorded offset constant as the mouse moves. Continuing the example, the cursor at
    ''' X = 300 sets Left = 250.
    ''' </summary>
    Private Sub Panel30_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub


    Private Sub Panel30_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag = False
    End Sub


    Private Sub Panel30_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Returns the DNS host name of this machine, trimmed.
    ''' </summary>
    Public Function GetStationHostName() As String
        Dim varHostName As String = ""
        Dim hostname As String = System.Net.Dns.GetHostName()
        varHostName = hostname
        Return varHostName.Trim
    End Function

    ''' <summary>
    ''' Looks up this machine's station description by host name and returns the dsc column. The
    ''' result is empty when no row matches or when the query fails.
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

        ' Rebuilds the host name without NUL characters. Because the accumulated text is trimmed
        ' before each append, interior spaces are also dropped: "PC 1" becomes "PC1".
        For i = 1 To varStationHostName.Length
            strinst_tmp1 = Mid(varStationHostName, i, 1)
            If Asc(strinst_tmp1) <> 0 Then
                varStrNewNmeHst = varStrNewNmeHst.Trim & strinst_tmp1
            End If
        Next i
        ' The cleaned name is published for monitoring before any database work, so it is set even
        ' if the lookup below fails.
        CCDExVariables.varStrStationHostNameMonitoring = varStrNewNmeHst.Trim

        Try
            ' The stored procedure is used only when both switches are 1. Any other combination
            ' falls through to a plain text query over OleDb.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                ' ODBC call syntax with one positional placeholder, filled by the single
                ' NVarChar(60) parameter below.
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
                        ' Every returned row overwrites varHostName, so with several matches the
                        ' last row wins. A null or empty dsc yields "".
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
                    ' Errors go to Logfile.txt in the current working directory, which is not
                    ' necessarily the program's folder.
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatus.Close()
                End Try
                FindStationHostName = varHostName.Trim
            Else
                intSuccessTransaction = 7

                ' OleDb binds parameters by position, so the name "@hstnm" given to AddWithValue
                ' has no effect. Only the order of the added parameters matters.
                varSQL = "select * from dtCfcabn35115 where hstnm = ?"

                Try
                    ' A new connection is built from gStrConnectionStringDB1 on each call and
                    ' stored in the form field OledbConnCCDEx4.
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
                        ' Same rule as the ODBC branch: the last matching row's dsc is kept, and
                        ' an empty value gives "".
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
        ' Both branches end here with the trimmed description, or "" if nothing was read.
        FindStationHostName = varHostName.Trim

    End Function
End Class
