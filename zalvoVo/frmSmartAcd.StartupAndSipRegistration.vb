Imports System.Data.Odbc

''' <summary>
''' The start of the call distributor (Load, on the agent desktop's model) and the members its
''' procedures call that the form did not have.
''' </summary>
Partial Public Class frmSmartAcd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings and connections first (CCDEx.ini, data folder, connection string, ODBC
    ''' connections), then the form's own procedures: status list, skill menu with its SIP
    ''' registration, routing path and DNIS lists, default line, campaign, and the agent-status
    ''' refresh on TimerRefresh.
    ''' </summary>
    Private Sub frmSmartAcd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ArchIni As IniFile

        varRutaDatos = ConnModule.vLoadRuta()
        ' As in the agent desktop, the program stops when there is no data folder.
        If varRutaDatos = "" Then
            End
        End If
        ConnModule.SetConnectionString()
        ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        ModuloConexion.StartConEvviTixOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)

        ArchIni = New IniFile(varRutaDatos & "ccdex.ini")
        m_vlongTimeInSecondsForStatusShow = ArchIni.GetString("Queue", "TimerCounterToShowAgentStatus", "1")

        GenerateStatusList()
        FindSkillMenuSipRegister(ArchIni.GetString("Queue", "MenuName", ""))
        ' The line list is filled when the lines open, so the default line follows the registration.
        SetLineModemDefault()
        gvarDialerCampaignSelected = Modgrl.FindIdFieldValueVariant("CmpngDef", 0)
        cmdSetCampaign()
        RefreshCalculatedVariablesAndStatus()
        TimerRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Refreshes the agents' status every m_vlongTimeInSecondsForStatusShow + 1 ticks, and not
    ''' while a refresh is running.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        If vboolShowStatusCallStationRunning Then Exit Sub
        m_vlongCounterForStatusShow += 1
        If m_vlongCounterForStatusShow <= m_vlongTimeInSecondsForStatusShow Then Exit Sub
        m_vlongCounterForStatusShow = 0
        RefreshCalculatedVariablesAndStatus()
    End Sub

    ''' <summary>
    ''' Starts the SIP engine with the menu's account (the next free port from the configured one,
    ''' 5060 when none, up to 7000), opens the lines (RTP ports from the configured one, 7000 when
    ''' none) into the line list and registers to the proxy.
    ''' </summary>
    Private Sub fnInitialize()
        Dim MyIP As String = vsuao.GetMyIP
        Dim nSipPort As Integer = IIf(vintAppSIPPortVoIP > 0, vintAppSIPPortVoIP, 5060)
        Dim nLine As Integer

        m_nTotalLine = vintVoIpSipTotalLine
        Do Until vsuao.InitializeEx(False, MyIP, nSipPort, vstrVoIpSipLoginUserId, vstrVoIpSipAuthorizedUserId, vstrVoIpSipPassword,
                                     vstrVoIpSipDisplayName, vstrVoIpSIPDomainServer, vstrVoIpSIPProxyServer,
                                     vstrVoIpSipOutBoundProxyServer, vboolVoIpSipCaptureSoundDevice, m_nTotalLine)
            If vsuao.GetVaxObjectError <> 11 Or nSipPort >= 7000 Then Exit Sub
            nSipPort += 1
        Loop
        cboLineSel.Items.Clear()
        For nLine = 0 To m_nTotalLine - 1
            vsuao.OpenLine(nLine, False, MyIP, IIf(vintAppSIPRptPortVoipSelected > 0, vintAppSIPRptPortVoipSelected, 7000) + nLine * 2)
            cboLineSel.Items.Add("Line-" & Str$(nLine + 1))
        Next
        If vboolVoIpSipRegisterToSipProxy Then
            vsuao.RegisterToProxy(3600)
        End If
    End Sub

    ''' <summary>
    ''' Loads the SIP server account (dtSpSrvr92101, AccNm) into the SIP settings fnInitialize uses:
    ''' proxy, domain, outbound proxy, SIP and RTP ports, total lines and the register flag.
    ''' </summary>
    Public Sub SetConfigurationSipServerSettings(ByVal pSipServerAccount As String)
        Dim lTable As New DataTable
        Dim lAdapter As New OdbcDataAdapter("select * from dtSpSrvr92101 where AccNm = ?", sqlConncnConEvviTixStatus)
        lAdapter.SelectCommand.Parameters.AddWithValue("@AccNm", pSipServerAccount.Trim)
        Try
            lAdapter.Fill(lTable)
            If lTable.Rows.Count = 0 Then Exit Sub
            With lTable.Rows(0)
                vstrVoIpSIPProxyServer = .Item("vopSpPxy").ToString.Trim
                vstrVoIpSIPDomainServer = .Item("Locdom").ToString.Trim
                vstrVoIpSipOutBoundProxyServer = .Item("vopSpOPxy").ToString.Trim
                vintAppSIPPortVoIP = .Item("SpPrt")
                vintAppSIPRptPortVoipSelected = .Item("rptPrt")
                vintVoIpSipTotalLine = Val(.Item("TtGrlLn").ToString)
                vboolVoIpSipRegisterToSipProxy = .Item("OnRgstrSipPxy")
            End With
        Catch ex As Exception
            UpdateLog("Error 92130 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub vsuao_OnSuccessToRegister(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsuao.OnSuccessToRegister
        tstLabelProgress.Text = "Registered successfully."
    End Sub

    Private Sub vsuao_OnFailToRegisterEx(ByVal sender As System.Object, ByVal e As AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent) Handles vsuao.OnFailToRegisterEx
        tstLabelProgress.Text = "Fail to register: " & e.reasonPhrase
    End Sub

    ''' <summary>
    ''' The status the agents' table holds for the station (extension, group and host name), or ""
    ''' when it has no row or the read fails.
    ''' </summary>
    Public Function FindExtensionStatusACD(ByVal pExtension As String, ByVal pGroup As String, ByVal pHostName As String) As String
        Dim cmd As New OdbcCommand("select sttus from dtLmSttn70101 where usrExt = ? and GrpNm = ? and hstnm = ?", sqlConncnConEvviTixStatus)
        cmd.Parameters.AddWithValue("@usrExt", pExtension)
        cmd.Parameters.AddWithValue("@GrpNm", pGroup)
        cmd.Parameters.AddWithValue("@hstnm", pHostName)
        Try
            sqlConncnConEvviTixStatus.Open()
            Return cmd.ExecuteScalar() & ""
        Catch ex As Exception
            WriteLogFilesACD("logacderr.log", "Message: " & ex.Message & ".[fndextsttsacd]")
            Return ""
        Finally
            sqlConncnConEvviTixStatus.Close()
        End Try
    End Function

    ''' <summary>
    ''' True when the extension stands in the agents' status list (the Ext. column).
    ''' </summary>
    Public Function FindUserExtFromAgentStatusList(ByVal pExtension As String) As Boolean
        For Each vRow As DataGridViewRow In dgrdListCallStatus.Rows
            If (vRow.Cells(4).Value & "").Trim.ToLower = pExtension.Trim.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when the list holds the text, ignoring case and surrounding spaces.
    ''' </summary>
    Public Function SearchListElement(ByVal sleList As ListBox, ByVal slsToSearch As String) As Boolean
        Return sleList.Items.Cast(Of Object).Any(Function(vItem) vItem.ToString.Trim.ToLower = slsToSearch.Trim.ToLower)
    End Function

    Public Function getElapsedTimeInSeconds(ByVal pdate1 As Date, ByVal pdate2 As Date) As Long
        Return pdate2.Subtract(pdate1).TotalSeconds
    End Function

    ''' <summary>
    ''' Whole hours (pType 1) or whole minutes (any other pType) in a number of seconds.
    ''' </summary>
    Public Function SecondToMinuteHour(ByVal pSeconds As Long, ByVal pType As Integer) As Long
        If pType = 1 Then Return pSeconds \ 3600
        Return pSeconds \ 60
    End Function

    ''' <summary>
    ''' The running campaign starts now: its duration and hours in the statistics count from here.
    ''' </summary>
    Public Sub SetCampaingFields(ByVal pCampaign As String)
        vdtStartCampaign = Now
    End Sub

End Class
