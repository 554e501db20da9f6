' Prepares the main call-center form: it reads the current volume of the speakers, headphones and
' microphone endpoints into two track bars, then runs the form's start-up sequence. On load,
' fnCountSoundDevices runs first and subscribes the three volume handlers. Those handlers move to
' the UI thread and pass new levels on through shared flags and pending values, without touching
' the track bars themselves. The load then reads CCDEx.ini, opens the database connections, checks
' the server key file and the MAC-based activation, fills the filter combos from the database and
' finally starts TimerLogin. Two steps end the process outright: an empty data path, and an
' activation dialog that closes without activating.
Imports miroZa.Modgrl
Imports miroZa.ConnModule
Imports miroZa.ModuloVariables
Imports NAudio
Imports NAudio.CoreAudioApi
Imports miroZa.CCDExVariables

Imports System.ComponentModel
Imports miroZa.ModuloConexion
Imports System.Net
Imports System.Text
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks DevCol only to see whether it can be enumerated; the running count is discarded, so
    ''' the visible effect is on lblimgspk, which is cleared first and set to "x" when enumeration
    ''' throws.
    ''' </summary>
    Public Sub fnCheckSoundDevices()

        Dim intgDeviceType As Integer = -1
        Dim intCountSounds As Integer = 0

        lblimgspk.Text = ""
        Try

            For Each dev In DevCol
                intCountSounds = intCountSounds + 1
            Next
        Catch ex As Exception
            lblimgspk.Text = "x"
        End Try

    End Sub
    ''' <summary>
    ''' Sets up both track bars, then walks DevCol matching each endpoint's friendly name, ignoring
    ''' case, against exactly "speakers", "headphones" or "microphone"; a name with any extra text
    ''' matches none of them. Returns the number of endpoints enumerated, including ones whose
    ''' handling threw.
    ''' </summary>
    Public Function fnCountSoundDevices() As Integer

        Dim intgDeviceType As Integer = -1
        Dim intCountSounds As Integer = 0
        'Init sound track speaker bar 
        Try
            ' Both bars span 0 to 65535 with ticks hidden. The level set later is a percentage
            ' scaled by vTbSoundTotal or vTbMicSoundTotal, so a result above 65535 makes the Value
            ' assignment throw, and the device's inner Catch swallows it.
            tbSpeaker.Maximum = 65535
            tbSpeaker.Minimum = 0
            tbSpeaker.LargeChange = 10000
            tbSpeaker.SmallChange = 6553
            tbSpeaker.TickFrequency = 6553
            tbSpeaker.TickStyle = TickStyle.None
            tbSpeaker.Tag = "Speakers"
            tbMicphone.Maximum = 65535
            tbMicphone.Minimum = 0
            tbMicphone.LargeChange = 10000
            tbMicphone.SmallChange = 6553
            tbMicphone.TickFrequency = 6553
            tbMicphone.TickStyle = TickStyle.None
            tbMicphone.Tag = "Speakers"

        Catch ex As Exception

        End Try


        Try

            ' intCountSounds is raised before the per-device Try, so an endpoint that throws while
            ' being read is still counted.
            For Each dev In DevCol
                intCountSounds = intCountSounds + 1
                Try
                    If dev.FriendlyName.ToString().ToLower() = "speakers" Then

                        vboolSettingInitSoundA = True
                        vboolSettingInitSoundT = True
                        ' The handler is attached each time this function runs and is not removed
                        ' here, so a second call attaches a second copy that also runs on every
                        ' volume change.
                        AddHandler dev.AudioEndpointVolume.OnVolumeNotification, AddressOf AudioEndpointVolumeSpk_OnVolumeNotification

                        ' MasterVolumeLevel is in decibels; a level equal to -74 or above -6 is
                        ' reset to a scalar of 0.65. Flag A stays True so the handler skips one
                        ' notification and clears it. Worked: 0.65 gives vSnSoundPercent 65 and a
                        ' bar level of 65 × vTbSoundTotal / 100.
                        If dev.AudioEndpointVolume.MasterVolumeLevel = -74 Or dev.AudioEndpointVolume.MasterVolumeLevel > -6 Then
                            vboolSettingInitSoundA = True
                            vboolSettingInitSoundT = True
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = 0.65
                            vSnSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100

                            vTbSoundPercent = vSnSoundPercent
                            vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                            tbSpeaker.Value = vTbSoundLevel
                        Else
                            ' The level is left untouched, so A is cleared and the very next
                            ' notification is applied; only the bar is aligned with the current
                            ' scalar.
                            vboolSettingInitSoundA = False
                            vboolSettingInitSoundT = True
                            vSnSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100
                            vTbSoundPercent = vSnSoundPercent
                            vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                            tbSpeaker.Value = vTbSoundLevel
                        End If
                    ElseIf dev.FriendlyName.ToString().ToLower() = "headphones" Then
                        vboolSettingInitSoundH = True
                        vboolSettingInitSoundT = True
                        AddHandler dev.AudioEndpointVolume.OnVolumeNotification, AddressOf AudioEndpointVolumeHdp_OnVolumeNotification

                        ' Same rule as for speakers, using flag H. Headphones share the speaker
                        ' bar and the vTbSound values, so whichever of the two endpoints comes
                        ' later in DevCol decides tbSpeaker.Value.
                        If dev.AudioEndpointVolume.MasterVolumeLevel = -74 Or dev.AudioEndpointVolume.MasterVolumeLevel > -6 Then
                            vboolSettingInitSoundH = True
                            vboolSettingInitSoundT = True
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = 0.65
                            vHPSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100

                            vTbSoundPercent = vHPSoundPercent
                            vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                            tbSpeaker.Value = vTbSoundLevel
                        Else
                            vboolSettingInitSoundH = False
                            vboolSettingInitSoundT = True
                            vHPSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100
                            vTbSoundPercent = vHPSoundPercent
                            vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                            tbSpeaker.Value = vTbSoundLevel
                        End If
                    ElseIf dev.FriendlyName.ToString().ToLower() = "microphone" Then
                        vboolSettingInitSoundM = True
                        vboolSettingInitSoundMicT = True

                        AddHandler dev.AudioEndpointVolume.OnVolumeNotification, AddressOf AudioEndpointVolumeMic_OnVolumeNotification

                        ' The microphone resets to 0.6 instead of 0.65 and uses the separate
                        ' vTbMic values and tbMicphone; flag M gives the same one-notification
                        ' skip.
                        If dev.AudioEndpointVolume.MasterVolumeLevel = -74 Or dev.AudioEndpointVolume.MasterVolumeLevel > -6 Then
                            vboolSettingInitSoundM = True
                            vboolSettingInitSoundMicT = True
                            dev.AudioEndpointVolume.MasterVolumeLevelScalar = 0.6
                            vMCSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100
                            vTbMicSoundPercent = vMCSoundPercent
                            vTbMicSoundLevel = vTbMicSoundPercent * vTbMicSoundTotal / 100
                            tbMicphone.Value = vTbMicSoundLevel
                        Else
                            vboolSettingInitSoundM = False
                            vboolSettingInitSoundMicT = True
                            vMCSoundPercent = dev.AudioEndpointVolume.MasterVolumeLevelScalar * 100
                            vTbMicSoundPercent = vMCSoundPercent
                            vTbMicSoundLevel = vTbMicSoundPercent * vTbMicSoundTotal / 100
                            tbMicphone.Value = vTbMicSoundLevel
                        End If

                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            ' A failure of the enumeration itself marks lblimgspk with "x"; the returned count
            ' then covers only the endpoints reached before the failure.
            lblimgspk.Text = "x"

        End Try

        Return intCountSounds

    End Function

    ''' <summary>
    ''' Can be called on a non-UI thread. BeginInvoke reposts the same call with the same data to
    ''' the form's thread and returns at once, so everything below runs on the UI thread.
    ''' </summary>
    Private Sub AudioEndpointVolumeSpk_OnVolumeNotification(ByVal Data As AudioVolumeNotificationData)
        Try
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of AudioVolumeNotificationData)(AddressOf AudioEndpointVolumeSpk_OnVolumeNotification), Data)
                Return
            End If

            ' Any notification shows the endpoint is reachable, so an "x" left by a failed
            ' enumeration is cleared.
            If lblimgspk.Text = "x" Then
                lblimgspk.Text = ""
            End If
            ' While A is still True from start-up, the notification is consumed by clearing A, and
            ' no level is taken from it.
            If vboolSettingInitSoundA = False Then
                vboolSettingInitSoundT = True
                ' MasterVolume is the 0-to-1 scalar; a negative value is taken as its absolute
                ' value. For example, 0.4 gives 40 percent.
                If Data.MasterVolume < 0 Then
                    vSnSoundPercent = Data.MasterVolume * -1 * 100
                Else
                    vSnSoundPercent = Data.MasterVolume * 100
                End If

                vTbSoundPercent = vSnSoundPercent
                vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                ' The bar is not written here. The level is parked in vlngTbLevelValueToSet, and
                ' vboolSetTBLevelValue is raised for whatever code reads that flag to apply it.
                vlngTbLevelValueToSet = vTbSoundLevel
                vboolSetTBLevelValue = True
            Else
                vboolSettingInitSoundA = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the speaker handler but gated by flag H and writing vHPSoundPercent. It fills
    ''' the same pending speaker-bar value and flag, so speaker and headphone changes overwrite each
    ''' other.
    ''' </summary>
    Private Sub AudioEndpointVolumeHdp_OnVolumeNotification(ByVal Data As AudioVolumeNotificationData)
        Try
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of AudioVolumeNotificationData)(AddressOf AudioEndpointVolumeHdp_OnVolumeNotification), Data)
                Return
            End If

            If lblimgspk.Text = "x" Then
                lblimgspk.Text = ""
            End If
            If vboolSettingInitSoundH = False Then
                vboolSettingInitSoundT = True
                If Data.MasterVolume < 0 Then
                    vHPSoundPercent = Data.MasterVolume * -1 * 100
                Else
                    vHPSoundPercent = Data.MasterVolume * 100
                End If
                vTbSoundPercent = vHPSoundPercent
                vTbSoundLevel = vTbSoundPercent * vTbSoundTotal / 100
                vlngTbLevelValueToSet = vTbSoundLevel
                vboolSetTBLevelValue = True
            Else
                vboolSettingInitSoundH = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Microphone counterpart, gated by flag M, writing vMCSoundPercent and the separate pending
    ''' value vlngMicTbLevelValueToSet with vboolMicSetTBLevelValue.
    ''' </summary>
    Private Sub AudioEndpointVolumeMic_OnVolumeNotification(ByVal Data As AudioVolumeNotificationData)
        Try
            If Me.InvokeRequired Then
                Me.BeginInvoke(New Action(Of AudioVolumeNotificationData)(AddressOf AudioEndpointVolumeMic_OnVolumeNotification), Data)
                Return
            End If

            If lblimgspk.Text = "x" Then
                lblimgspk.Text = ""
            End If
            If vboolSettingInitSoundM = False Then
                vboolSettingInitSoundMicT = True
                If Data.MasterVolume < 0 Then
                    vMCSoundPercent = Data.MasterVolume * -1 * 100
                Else
                    vMCSoundPercent = Data.MasterVolume * 100
                End If

                vTbMicSoundPercent = vMCSoundPercent
                vTbMicSoundLevel = vTbMicSoundPercent * vTbMicSoundTotal / 100
                vlngMicTbLevelValueToSet = vTbMicSoundLevel
                vboolMicSetTBLevelValue = True
            Else
                vboolSettingInitSoundM = False
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The order matters: sound endpoints, database type, data path and connections, security and
    ''' activation, variable reset, combo filling from the connections just opened, and TimerLogin
    ''' last.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Modgrl.WriteLogFailedRunCallCenter("Load started.")

        Dim objgClassDatControles As ClassDataControles
        ' Runs before anything else so the track bars and volume handlers are in place; the
        ' returned count is not checked.
        Dim intgDevTypes As Integer = fnCountSoundDevices()

        Dim varPositionError As Integer = 0

        Dim vstrMsgGenevaData As String
        Dim vboolGnvMsgAllreadyDetected As Boolean
        Dim vlngLastActionId As Long

        Dim objIniFile As IniFile

        ' CCDEx.ini is resolved against the process's current directory, not the executable's
        ' folder, so starting from another working directory reads a different file or none.
        objIniFile = New IniFile(System.IO.Directory.GetCurrentDirectory() & "\CCDEx.ini")

        Modgrl.WriteLogFailedRunCallCenter("Init file ccdex started.")

        Try
            ' A non-numeric value makes CInt throw; the message box is shown and the database type
            ' keeps its prior value. Further down, type 3 selects the activation check, and type 1
            ' together with stored procedures selects the stored-procedure query path.
            m_gvintWorkingDatabaseType_SQLServer_Access = CInt(objIniFile.GetString("CCDExInit", "databaseconnectiontype", "0"))
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        objgClassDatControles = New ClassDataControles

        Try
            Dim vintStsSecure As Integer
            Dim vboolSecure As Boolean
            Dim varSrvSeg As String

            varPositionError = 1

            Modgrl.WriteLogFailedRunCallCenter("Going to load path.")

            ' The rest of the load builds its paths on varRutaDatos; when it comes back empty, End
            ' stops the whole process on the spot.
            varRutaDatos = ConnModule.vLoadRuta()

            If varRutaDatos = "" Then
                End
            End If

            Modgrl.WriteLogFailedRunCallCenter("Load path done.")

            'Init Database Connection
            ConnModule.SetConnectionString()

            Modgrl.WriteLogFailedRunCallCenter("Set connection string done.")

            ' Both ODBC connections take the DSN name, user and password from the shared globals,
            ' so SetConnectionString has to run before them.
            ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
            ModuloConexion.StartConEvviTixOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)

            ' The TDE connection is optional: only the presence of CCDExtde.ini turns it on, and
            ' its DSN, user and password come from that file rather than from CCDEx.ini.
            If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\CCDExtde.ini") Then
                mstrSQLODBCDSNTDE = objgClassDatControles.GetSeccionINICCDX("CCDEXDSN", CurDir().ToString & "\ccdextde.ini")
                mstrDatabaseUIDTDE = objgClassDatControles.GetSeccionINICCDX("CCDEXDBUID", CurDir().ToString & "\ccdextde.ini")
                mstrDatabasePWDTDE = objgClassDatControles.GetSeccionINICCDX("CCDEXDBPWD", CurDir().ToString & "\ccdextde.ini")

                ModuloConexion.StartConEvviTixTDE()

                mvboolTDEEnabled = True

            Else
                mvboolTDEEnabled = False
            End If

            Modgrl.WriteLogFailedRunCallCenter("Odbc Connection started.")

            ListViewLineStatus.Columns.Add("Line No.", 76)
            ListViewLineStatus.Columns.Add("Status", 140)

            Modgrl.WriteLogFailedRunCallCenter("List view initialized.")

            m_vboolAcdRoutingActive = True

            varPositionError = 8

            ' Each setting falls back to its default when its key is missing. A value that CBool,
            ' CInt or CLng cannot convert throws, and every setting after it in this block keeps
            ' its prior value; the message box is the only sign.
            Try
                m_vboolInitParameterVariableUpdateCustomerAddress = CBool(objIniFile.GetString("MapSettings", "UpdateAddress", "False"))
                m_vboolInitParameterVariableNavigateCustomerAddress = CBool(objIniFile.GetString("MapSettings", "MapCustomerAddress", "False"))
                m_vboolInitParameterVariableNavigateDeliveryZoneAddress = CBool(objIniFile.GetString("MapSettings", "MapDeliveryZoneAddress", "False"))
                m_vboolInitParameterVariableEnabledQueueLogin = CBool(objIniFile.GetString("GlobalSettings", "EnabledQueueLogin", "False"))
                m_gvBoolAlohaPOSSyreRioOnlineInterface = CBool(objIniFile.GetString("GlobalSettings", "EnabledPOSOnlineInterface", "False"))
                m_gvBoolAlohaPOSSyreRioOnlineInterfaceSendByWebservices = CBool(objIniFile.GetString("GlobalSettings", "EnabledPOSWebServicesConnection", "False"))
                m_gvstrAlohaPOSSyreRioOnlineInterfaceUrlWebServices = objIniFile.GetString("GlobalSettings", "APOSWebServicesAddress", "")
                m_gvstrAlohaPOSSyreRioOnlineInterfaceXmlPath = objIniFile.GetString("GlobalSettings", "APOSInterfaceXmlPath", "")
                m_gvstrAlohaPOSSyreRioOnlineInterfaceWsOrderPath = objIniFile.GetString("GlobalSettings", "POSInterfaceWsOrderPath", "")
                m_gvboolEnabledUpdatedAgentStatusLiveMonitoring = CBool(objIniFile.GetString("GlobalSettings", "UpdatedAgentStatusLive", "False"))
                m_vboolInitParameterVariableNavigateLocationAddress = CBool(objIniFile.GetString("GlobalSettings", "MapBranchAddress", "False"))
                m_gvboolEnabledUpdatedAgentIdleStatusLiveMonitoring = CStr(False)
                m_vboolInitParameterVariableNavigateLocationCustomerDisplayAddress = CBool(objIniFile.GetString("GlobalSettings", "MapBranchAddressOnDisplay", "False"))
                m_gvintWorkingStoreProc_SQLServer_Enabled = CInt(objIniFile.GetString("SQLParameters", "StoredProcedures", "0"))
                m_vgApplyTaxExceptionByOrderTypeEnabled = CBool(objIniFile.GetString("GeneralSettings", "ApplyTaxException", "False"))
                m_vgApplyTaxExceptionByOrderType = objIniFile.GetString("GeneralSettings", "TaxExceptionType", "")
                m_gvintSendCreditCardInformationPOSOnline = CInt(objIniFile.GetString("GeneralSettings", "SendTenderInfoToPOS", "0"))
                m_gvintLoadCCDExWsPOSClient = CInt(objIniFile.GetString("GeneralSettings", "LoadCCDExWsPOSClient", "0"))
                m_gvintEnabledTruncateCallerIDinfo = CInt(objIniFile.GetString("GeneralSettings", "EnabledTruncateCallerIDinfo", "0"))
                m_gvintLenghtTruncateCallerIDinfo = CInt(objIniFile.GetString("GeneralSettings", "LengthCallerIDinfoToBeTruncated", "0"))
                m_gvintTruncateTypeCallerIDinfo = CInt(objIniFile.GetString("GeneralSettings", "CallerIDTypeToBeTruncated", "0"))
                m_gvintUpdateAnswerDurationCallStation = CInt(objIniFile.GetString("GeneralSettings", "UpdateAnswerDurationCallStation", "0"))
                m_gvstrItemIntegrationMenuPriceFromListorMenu = CInt(objIniFile.GetString("GeneralSettings", "SelectItemPriceFromMenu", "0"))
                varPositionError = 7
                m_gvstrCategoryTypeItemsToAdd = CInt(objIniFile.GetString("GeneralSettings", "CategoryTypeToBeAdded", "0"))
                m_gvintPOSOnlineInterfaceInUse = CInt(objIniFile.GetString("GeneralSettings", "IDPOSInterfaceInUse", "2"))
                m_gvintPixelPointPOSCashPaymentMethod = CInt(objIniFile.GetString("GeneralSettings", "IDPOSCashPaymentMethod", "0"))
                m_gvintPixelPointPOSAuthorizationTypePreSales = CInt(objIniFile.GetString("GeneralSettings", "IDPOSPreAuthorization", "0"))
                m_gvintPixelPointPOSAuthorizationTypeSales = CInt(objIniFile.GetString("GeneralSettings", "IDPOSSalesAuthorization", "0"))
                m_gvintPixelPointPOSPaymentAuthorizationTimeOut = CInt(objIniFile.GetString("GeneralSettings", "IDPOSAuthorizationTimeOut", "0"))
                ' Both queue counters are read as Long and default to 800 when absent.
                m_gvlngTimerCounterToExpireRegister = CLng(objIniFile.GetString("QueueSettings", "TimerCounterToExpireRegister", "800"))
                m_gvlngTimerCounterToKeepAlive = CLng(objIniFile.GetString("QueueSettings", "TimerCounterToKeepAlive", "800"))
                ' The selected authorization type starts as the sales type just read.
                m_gvintPixelPointPOSSelectedAuthorizationType = m_gvintPixelPointPOSAuthorizationTypeSales
                vgboolPDTransferToRemoteTypeFromWebBrowserLoadDialogBox = 0
                mintposoutgoingTimer = 5

            Catch ex As Exception
                MsgBox(Err.Description)
            End Try

            Modgrl.WriteLogFilesCallCenter("Finding Id Language ")
            vgstrLanguageIdDefault = Modgrl.FindIdFieldValue("IdLngge")

            varPositionError = 6

            Modgrl.WriteLogFilesCallCenter("Validating Authorization")
            varPositionError = 8

            varPositionError = 9

            varPositionError = 10
            ' Keeps the first two characters of the data path, such as "D:" for a path on drive D.
            varDrivePathServer = Strings.Left(varRutaDatos, 2)

            Modgrl.WriteLogFilesCallCenter("Validating Security ")

            vintStsSecure = False
            vboolSecure = False

            varSrvSeg = ""

            varSrvSeg = Modgrl.FindIdFieldValue("srvlse")

            ' The key file path is varRutaDatosKey joined directly to the srvlse field value, so
            ' one of the two must supply the separator. A missing file is only logged, and only
            ' for database type 3.
            varFileSecurityServer3 = varRutaDatosKey.Trim & varSrvSeg.Trim

            If System.IO.File.Exists(varFileSecurityServer3.Trim) = False Then
                vboolSecure = False
            Else
                vboolSecure = True
            End If

            varPositionError = 11

            If m_gvintWorkingDatabaseType_SQLServer_Access = 3 Then
                If vboolSecure = False Then
                    Modgrl.WriteLogFailedRunCallCenter("Security Key Server File not found.")
                End If
            End If

            Dim MAC_ADDRESS As String
            Dim boolValidMacAddress As Boolean

            MAC_ADDRESS = ""
            ' The MAC address is read whatever the database type, but it is used only for type 3.
            MAC_ADDRESS = GetMacAddress()

            ' For database type 3, both VerifyMacAddress and VerifyAuthorizationKey must succeed
            ' for this machine's MAC address; otherwise the activation dialog is shown.
            If m_gvintWorkingDatabaseType_SQLServer_Access = 3 Then
                boolValidMacAddress = Modgrl.VerifyMacAddress(MAC_ADDRESS)

                If boolValidMacAddress = True Then
                    If Modgrl.VerifyAuthorizationKey(MAC_ADDRESS) = True Then
                        vboolShowAuthorizationKeyForm = False
                    Else
                        vboolShowAuthorizationKeyForm = True
                    End If

                Else
                    vboolShowAuthorizationKeyForm = True
                End If

                If vboolShowAuthorizationKeyForm = True Then

                    ' The flag is cleared before the modal dialog; unless the dialog sets it True,
                    ' End terminates the process when the dialog returns.
                    m_gvBoolAutorizationKeyAllreadyActivated = False

                    Modgrl.SetActivationKey(MAC_ADDRESS)

                    m_vgstrActivationKeyMacAddressSelected = MAC_ADDRESS

                    Dim frmActKyactivationkey As New FrmActivationKey
                    frmActKyactivationkey.ShowDialog()
                    If m_gvBoolAutorizationKeyAllreadyActivated = False Then
                        End
                    End If

                End If

                m_lstrActivationKeyMacAddressSelectedPreview = vgstrActivationKeyMacAddressSelected
            End If

        Catch ex As Exception
            ' Any exception in the block above is logged as error 120001 in Logfile.txt in the
            ' current directory, and the load goes on. The block's remaining steps are skipped,
            ' but start-up is not stopped.
            Modgrl.UpdateLog("Error " & "120001" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

        Modgrl.WriteLogFilesCallCenter("Security Validation Done. ")

        ' InitVariables runs after the security block, then the dialog and billing state is reset
        ' explicitly; the billing counter starts at 0 against a total of 120.
        InitVariables()
        vboolPDIncomingcallWebBrowserLoadDialogBox = False
        vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox = ""
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        vintTimerCounterSalesmanBilling = 0
        vintTimerTotalCountSalesmanBilling = 120
        vboolExitAuxPhoneRemoteFromDialogBox = False

        varTimeCountForLogoffTimer = 0
        ' The folder is named after today's date as eight digits (day, month, year). The data path
        ' is joined without a separator, so it needs a trailing backslash; a failure to create the
        ' folder is ignored.
        vstrPathOnDialPhone = varRutaDatos & "CallingNow\" & Now.ToString("ddMMyyyy")
        If Not System.IO.Directory.Exists(vstrPathOnDialPhone) Then
            Try
                System.IO.Directory.CreateDirectory(vstrPathOnDialPhone)
            Catch ex As Exception

            End Try
        End If

        ' Stored procedures are used only when they are enabled (1) and the database type is 1.
        ' Every other combination, type 3 included, runs plain SQL through OledbConnCCDEx3.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            FillComboSqlSpUsersInfLocal("spGetSQLAgentAgSctylst", 2, "", sqlConncnConCCDEx, 0)
            objgClassDatControles.FillComboSqlSp(cmbDisposition, "sttus", "select prfle,sttus from dtCfstts35108", 1, "", sqlConncnConCCDEx, 0)
            FillComboSqlSpQueueInfLocal("spGetSQLAllACDMnu55101", 2, "", sqlConncnConCCDEx, 0)
            objgClassDatControles.FillComboSqlSp(cmbQueueStatistics, "MnuNm", "spGetSQLAllACDMnu55101", 2, "", sqlConncnConCCDEx, 0)
        Else
            FillComboSqlOledbUsersInfLocal("select SlsmId,SlsmN,Nm from dtAgScty25100", 1, OledbConnCCDEx3, 0)
            objgClassDatControles.FillComboSqlOledb(cmbDisposition, "sttus", "select prfle,sttus from dtCfstts35108", 1, OledbConnCCDEx3, 0)
            FillComboSqlOledbQueueInfLocal("select * from dtAcaMnu55101 order by MnuNm", 1, OledbConnCCDEx3, 0)
            objgClassDatControles.FillComboSqlOledb(cmbQueueStatistics, "MnuNm", "select * from dtAcaMnu55101 order by MnuNm", 1, OledbConnCCDEx3, 0)
        End If

        ' "ALL" is appended after any rows loaded from the database, and the selection comes from
        ' BuscarIndiceCombo with that text rather than from a fixed index. The ID combos get "ALL"
        ' but no selection here.
        cmbUserFilter.Items.Add("ALL")
        cmbUserIDFilter.Items.Add("ALL")

        cmbUserFilter.SelectedIndex = BuscarIndiceCombo(cmbUserFilter, "ALL")

        cmbQueueQV.Items.Add("ALL")
        cmbQueueQV.SelectedIndex = BuscarIndiceCombo(cmbQueueQV, "ALL")

        cmbUserIDFilterQV.Items.Add("ALL")
        cmbSupervIDFilterQV.Items.Add("ALL")

        cmbUserFilterQV.Items.Add("ALL")
        cmbSupervFilterQV.Items.Add("ALL")

        cmbUserFilterQV.SelectedIndex = BuscarIndiceCombo(cmbUserFilterQV, "ALL")
        cmbSupervFilterQV.SelectedIndex = BuscarIndiceCombo(cmbSupervFilterQV, "ALL")

        ' These fixed dispositions are added after the rows loaded from dtCfstts35108, so the list
        ' holds both; "ALL" goes last and is then selected.
        cmbDisposition.Items.Add("HANG UP")
        cmbDisposition.Items.Add("CUSTOMER HANG UP")

        cmbDisposition.Items.Add("CONNECTED")
        cmbDisposition.Items.Add("REJECTED")
        cmbDisposition.Items.Add("MISSED CALL")
        cmbDisposition.Items.Add("ALL")
        cmbDisposition.SelectedIndex = BuscarIndiceCombo(cmbDisposition, "ALL")

        ' The statuses the queue records are written with.
        cmbDispositionQ.Items.AddRange(New String() {"ALL", "OFFERED", "QUEUE", "ACCEPTED", "REJECTED", "REJECTED BUSY", "DISCONNECTED"})
        cmbDispositionQ.SelectedIndex = BuscarIndiceCombo(cmbDispositionQ, "ALL")

        cmbQueueList.Items.Add("ALL")
        cmbQueueList.SelectedIndex = BuscarIndiceCombo(cmbQueueList, "ALL")

        cmbUserFilterQ.Items.Add("ALL")
        cmbUserIDFilterQ.Items.Add("ALL")

        cmbUserFilterQ.SelectedIndex = BuscarIndiceCombo(cmbUserFilterQ, "ALL")

        ' The first queue is selected when queue rows were loaded; with none the combo stays empty.
        If cmbQueueStatistics.Items.Count > 0 Then cmbQueueStatistics.SelectedIndex = 0

        ' The diagnostic log name is "logsip" plus year, month and day as eight digits, then
        ' ".log", so it changes each day.
        gvstrTextMsgDiagnosticFileName = "logsip" & Now.ToString("yyyyMMdd") & ".log"

        varPositionError = 14

        vstrMsgGenevaData = ""
        vboolGnvMsgAllreadyDetected = False
        vlngLastActionId = -1

        ' The dialing, hang-up, hold, transfer and three-way controls start disabled; nothing in
        ' this load enables them.
        DialDirect.Enabled = False
        cmdHangupCall.Enabled = False
        cmdHold.Enabled = False
        BnTransferDial.Enabled = False
        BnThreeWay.Enabled = False
        cmbNumberToDial.Enabled = False

        Call fnSetoffAllPictLines()

        ' The initialized flag is set and TimerLogin is started only after every step above, so
        ' nothing the timer triggers runs before the form is fully set up.
        m_vintCallCenterDExProgramInitialized = True

        TimerLogin.Enabled = True

    End Sub

End Class
