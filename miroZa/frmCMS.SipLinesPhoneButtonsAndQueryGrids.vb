Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Members of frmCMS that its other parts call: SIP account settings,
''' the line pictures, the phone buttons, the call bookkeeping, the station statistics and the
''' query grids.
''' </summary>
Partial Public Class frmCMS

    ' Virtual-key codes of the volume keys (keybd_event).
    Private Const VK_VOLUME_MUTE As Byte = &HAD
    Private Const VK_VOLUME_DOWN As Byte = &HAE
    Private Const VK_VOLUME_UP As Byte = &HAF

#Region "Data access for the members below"

    ''' <summary>
    ''' Runs pSql with its ? values in order, on the ODBC connection when stored procedures are
    ''' in use (databaseconnectiontype=1, StoredProcedures=1), else through OLE DB.
    ''' </summary>
    Private Function fnQueryTable(ByVal pSql As String, ByVal ParamArray pValues() As Object) As DataTable
        Dim lTable As New DataTable
        Dim lAdapter As Object
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            lAdapter = New OdbcDataAdapter(pSql, sqlConnCCDExOdbc)
        Else
            lAdapter = New OleDbDataAdapter(pSql, New OleDbConnection(gStrConnectionStringDB1))
        End If
        For Each lValue As Object In pValues
            lAdapter.SelectCommand.Parameters.AddWithValue("@p" & lAdapter.SelectCommand.Parameters.Count, lValue)
        Next
        lAdapter.Fill(lTable)
        Return lTable
    End Function

    Private Function fnExecuteSql(ByVal pSql As String, ByVal ParamArray pValues() As Object) As Integer
        Dim lConnection As Object
        Dim lCommand As Object
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            lConnection = New OdbcConnection(sqlConnCCDExOdbc.ConnectionString)
            lCommand = New OdbcCommand(pSql, lConnection)
        Else
            lConnection = New OleDbConnection(gStrConnectionStringDB1)
            lCommand = New OleDbCommand(pSql, lConnection)
        End If
        For Each lValue As Object In pValues
            lCommand.Parameters.AddWithValue("@p" & lCommand.Parameters.Count, lValue)
        Next
        Try
            lConnection.Open()
            fnExecuteSql = lCommand.ExecuteNonQuery()
        Finally
            lConnection.Close()
        End Try
    End Function

#End Region

#Region "SIP account"

    ''' <summary>
    ''' Loads the SIP server account (dtSpSrvr92101, AccNm) into the SIP settings that
    ''' fnInitialize uses: proxy, domain, outbound proxy, register flag, total lines, SIP and RTP
    ''' ports, the general login when the account gives one, the answering machine (auto answering
    ''' mode) and its message folder, the call recordings' folder and the fail-over account.
    ''' </summary>
    Public Sub SetConfigurationSipServerSettings(ByVal pSipServerAccount As String)
        Try
            Dim lTable As DataTable = fnQueryTable("select * from dtSpSrvr92101 where AccNm = ?", pSipServerAccount.Trim)
            If lTable.Rows.Count = 0 Then
                WriteLogFilesCallCenter("Sip server account not found: " & pSipServerAccount)
                Exit Sub
            End If
            Dim lRow As DataRow = lTable.Rows(0)
            vstrVoIpSIPProxyServer = lRow("vopSpPxy").ToString.Trim
            vstrVoIpSIPDomainServer = lRow("Locdom").ToString.Trim
            vstrVoIpSipOutBoundProxyServer = lRow("vopSpOPxy").ToString.Trim
            vboolVoIpSipRegisterToSipProxy = CBool(lRow("OnRgstrSipPxy"))
            vintVoIpSipTotalLine = CInt(Val(lRow("TtGrlLn").ToString))
            vintAppSIPPortVoIP = CInt(lRow("SpPrt"))
            vintAppSIPRptPortVoipSelected = CInt(lRow("rptPrt"))
            vboolUseGeneralVoIpSipLoginParameters = CBool(lRow("OnGrlUsrSip"))
            vboolUseGeneralVoIpSipDisplayName = CBool(lRow("OnDplyNmGrl"))
            If vboolUseGeneralVoIpSipLoginParameters Then
                vstrVoIpSipLoginUserId = lRow("LgUsr").ToString.Trim
                vstrVoIpSipPassword = lRow("Pwd").ToString.Trim
                vstrVoIpSipAuthorizedUserId = lRow("SingDetMonTp").ToString.Trim
            End If
            If vboolUseGeneralVoIpSipDisplayName Then
                vstrVoIpSipDisplayName = lRow("DplyNm").ToString.Trim
            End If
            CCDExVariables.gmboolvarAnswerMachineOn = CBool(lRow("AnsMshOn"))
            vStrEdPathFileRecordwaveOnAnswerMessages = lRow("MsgRecPath").ToString.Trim
            vStrPathToRecordCall = lRow("CallRecPath").ToString.Trim
            CCDExVariables.m_gvintEnabledRegisterFailOver = CInt(CBool(lRow("done")))
            CCDExVariables.m_gvstrSipServerAccountSelectedBackupFailOver = lRow("DomPrt").ToString.Trim
        Catch ex As Exception
            UpdateLog("Error 92130 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Loads this station's SIP user (login, password, authorized user, display name) from its
    ''' SIP login row (dtLgnVopHstNm, hstnm = this host name).
    ''' </summary>
    Public Sub FindSipUserAccountHostname()
        Try
            Dim lTable As DataTable = fnQueryTable("select * from dtLgnVopHstNm where hstnm = ?", CCDExVariables.varStrStationHostNameMonitoring.Trim)
            If lTable.Rows.Count = 0 Then
                WriteLogFilesCallCenter("Sip user account not found for " & CCDExVariables.varStrStationHostNameMonitoring)
                Exit Sub
            End If
            Dim lRow As DataRow = lTable.Rows(0)
            vstrVoIpSipLoginUserId = lRow("lgusr").ToString.Trim
            vstrUserExtension = vstrVoIpSipLoginUserId
            vstrVoIpSipPassword = lRow("pwd").ToString.Trim
            vstrVoIpSipAuthorizedUserId = lRow("lgauth").ToString.Trim
            vstrVoIpSipExtHostName = CCDExVariables.varStrStationHostNameMonitoring.Trim
            If vboolUseGeneralVoIpSipDisplayName = False Then
                vstrVoIpSipDisplayName = lRow("dplynm").ToString.Trim
            End If
        Catch ex As Exception
            UpdateLog("Error 92131 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the SIP engine again with the settings loaded now (auto re-register).
    ''' </summary>
    Private Sub mnuResetLine()
        fnUnInitilize()
        fnInitialize()
        m_gboolAutoRegisterIsTrying = False
    End Sub

#End Region

#Region "Line pictures"

    ''' <summary>
    ''' pictImgLine1..8 show the open lines in order; each one's Tag is the line index it stands
    ''' for ("" when it stands for none).
    ''' </summary>
    Private Function fnPictLines() As PictureBox()
        Return New PictureBox() {pictImgLine1, pictImgLine2, pictImgLine3, pictImgLine4, pictImgLine5, pictImgLine6, pictImgLine7, pictImgLine8}
    End Function

    Public Sub fnSetoffAllPictLines()
        For Each lPict As PictureBox In fnPictLines()
            lPict.Tag = ""
            lPict.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The pTotalLinesOpen-th picture stands for line pLineNo.
    ''' </summary>
    Public Sub fnSetOnPictLastLine(ByVal pTotalLinesOpen As Long, ByVal pLineNo As Integer)
        If pTotalLinesOpen < 1 Or pTotalLinesOpen > 8 Then Exit Sub
        Dim lPict As PictureBox = fnPictLines()(pTotalLinesOpen - 1)
        lPict.Tag = pLineNo.ToString
        lPict.Image = My.Resources.ImgLine24
        lPict.Visible = True
    End Sub

    ''' <summary>
    ''' Only the first pTotalLinesOpen pictures stay shown.
    ''' </summary>
    Public Sub fnSetOffPictLastLine(ByVal pTotalLinesOpen As Long)
        Dim lPicts() As PictureBox = fnPictLines()
        For lIndex As Integer = CInt(System.Math.Max(pTotalLinesOpen, 0)) To lPicts.Length - 1
            lPicts(lIndex).Tag = ""
            lPicts(lIndex).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' The picture of line pLineNo shows whether that line is on hold.
    ''' </summary>
    Public Sub fnCheckPickLineHold(ByVal pLineNo As Integer)
        For Each lPict As PictureBox In fnPictLines()
            If lPict.Tag IsNot Nothing AndAlso lPict.Tag.ToString = pLineNo.ToString Then
                If vsuao.IsLineHold(pLineNo) Then
                    lPict.Image = My.Resources.ImgLine21
                Else
                    lPict.Image = My.Resources.ImgLine24
                End If
            End If
        Next
    End Sub

    Private Sub pictImgLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine1.Click
        fnSelectPictLine(pictImgLine1)
    End Sub

    Private Sub pictImgLine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine2.Click
        fnSelectPictLine(pictImgLine2)
    End Sub

    Private Sub pictImgLine3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine3.Click
        fnSelectPictLine(pictImgLine3)
    End Sub

    ''' <summary>
    ''' As pictImgLine4_Click: the line of the picture becomes the selected one and is taken off
    ''' hold; every other busy line is put on hold.
    ''' </summary>
    Private Sub fnSelectPictLine(ByVal pPict As PictureBox)
        If pPict.Tag.ToString.Trim = "" Then Exit Sub
        Try
            cboLineSel.SelectedIndex = CInt(pPict.Tag.ToString.Trim)
            If vsuao.IsLineBusy(cboLineSel.SelectedIndex) And vsuao.IsLineHold(cboLineSel.SelectedIndex) Then
                vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                cmdHold.Text = "Hold"
                fnCheckPickLineHold(cboLineSel.SelectedIndex)
                If varCallTypeRecordingCallNow(cboLineSel.SelectedIndex) = "OutBound" Then
                    Me.cmbNumberToDial.Text = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)
                Else
                    Me.cmbNumberToDial.Text = varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex)
                End If
                For lLine As Integer = 0 To Int(vintVoIpSipTotalLine) - 1
                    If lLine <> cboLineSel.SelectedIndex AndAlso vsuao.IsLineBusy(lLine) AndAlso Not vsuao.IsLineHold(lLine) Then
                        vsuao.HoldLine(lLine)
                        fnCheckPickLineHold(lLine)
                    End If
                Next
            End If
            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = cboLineSel.SelectedIndex + 1
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Phone buttons"

    Private Sub cmdOnOffLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnOffLine.Click
        If cmdOnOffLine.Text = "Go On" Then
            fnInitialize()
        Else
            If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then
                Call fLogginQueueOff()
            End If
            fnUnInitilize()
            UpdateStatusCallStationMon2("Off line")
        End If
    End Sub

    Private Sub cmdHangupCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHangupCall.Click
        cmdHangupCallClick()
    End Sub

    ''' <summary>
    ''' Hangs up the selected line (vintTempVarWhoHangupClick tells who asked) and resets the
    ''' phone panel.
    ''' </summary>
    Public Sub cmdHangupCallClick()
        Try
            WriteLogFilesCallCenter("Hangup requested " & vintTempVarWhoHangupClick)
            fmTAPIExHangup()
            cmdHold.Text = "Hold"
            BnTransferDial.Text = "Transfer To"
            vboolEnabledDialTo = False
            lblScrDisplay.Text = "Dial to"
            vintTempVarWhoHangupClick = 0
            If Not (tstbtnStartSession.Enabled Or tstbtnEndSession.Enabled) Then cmdDisconnect()
        Catch ex As Exception
            UpdateLog("Error 92132 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub cmdHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHold.Click
        Dim lLine As Integer = cboLineSel.SelectedIndex
        Try
            If vsuao.IsLineHold(lLine) Then
                fBtnUnHold()
                cmdHold.Text = "Hold"
            Else
                If vsuao.HoldLine(lLine) = False Then
                    Call ErrorMessages()
                Else
                    cmdHold.Text = "UnHold"
                End If
            End If
            fnCheckPickLineHold(lLine)
        Catch ex As Exception
            UpdateLog("Error 92133 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' "Go break " starts the break now; "Restart" ends it and goes back on line.
    ''' </summary>
    Private Sub btnRestarBreakTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestarBreakTime.Click
        Try
            If btnRestarBreakTime.Text = "Go break " Then
                If m_vdteDialerUserRunBrakTimePayable = False Then
                    varLoginDialerEndTime = Now
                    CalculateLoginTimeDuration()
                    varLoginDialerStartTime = Now
                End If
                m_vboolUnInitilizingForBreakTime = True
                m_vboolDialerUserBrakTimeAlreadyRunning = True
                If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then
                    Call fLogginQueueOff()
                End If
                fnUnInitilize()
                m_vboolAgentBreakTimeQueueTimeOn = True
                UpdateStatusCallStationMon2("Break")
                btnRestarBreakTime.Text = "Restart"
            ElseIf btnRestarBreakTime.Text = "Restart" Then
                m_vdteDialerUserRunBrakTimeEnabled = False
                m_vboolAgentBreakTimeQueueTimeOn = False
                m_vboolUnInitilizingForBreakTime = False
                tlpBreakTime.Visible = False
                fnInitialize()
                UpdateStatusCallStationMon2("Restarting")
            End If
        Catch ex As Exception
            UpdateLog("Error 92134 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Keys pDigits into the number box.
    ''' </summary>
    Public Sub SetBtnDialPad(ByVal pDigits As String)
        For Each lDigit As Char In pDigits
            cmbNumberToDial.Text = cmbNumberToDial.Text & lDigit
            CCDExVariables.varTimeCountForLogoffTimer = 0
        Next
    End Sub

#End Region

#Region "Incoming and outgoing call bookkeeping"

    Private Function FindCallIdFromList(ByVal pCallId As String) As Boolean
        Return ListIncomingCallIds.FindStringExact(pCallId) <> -1
    End Function

    ''' <summary>
    ''' Clears the call id from the ringing-call arrays.
    ''' </summary>
    Private Sub RemoveCallIdFromListFailed(ByVal pCallId As String)
        For lIndex As Integer = 0 To UBound(gArrayCallIdIncomingCallList)
            If CStr(gArrayCallIdIncomingCallList(lIndex)) = pCallId Then
                gArrayCallIdIncomingCallList(lIndex) = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' When the call began ringing, from the ringing-call arrays; Now when it is not there.
    ''' </summary>
    Public Function FindCallIdTimeStarted(ByVal pCallId As String) As Date
        For lIndex As Integer = 0 To UBound(gArrayCallIdIncomingCallList)
            If CStr(gArrayCallIdIncomingCallList(lIndex)) = pCallId And lIndex <= UBound(gArrayRingingStartIncomingCallList) Then
                If IsDate(gArrayRingingStartIncomingCallList(lIndex)) Then Return CDate(gArrayRingingStartIncomingCallList(lIndex))
            End If
        Next
        Return Now
    End Function

    ''' <summary>
    ''' When the call entered the queue of pGroup (dtLmCRQu70112); Now when it is not there.
    ''' </summary>
    Public Function FindQueueCallIdTimeStarted(ByVal pCallId As String, ByVal pGroup As String) As Date
        Try
            Dim lTable As DataTable = fnQueryTable("select InctmIni from dtLmCRQu70112 where cllid = ? and Grp = ?", pCallId, pGroup)
            If lTable.Rows.Count > 0 AndAlso IsDate(lTable.Rows(0)("InctmIni")) Then Return CDate(lTable.Rows(0)("InctmIni"))
        Catch ex As Exception
            UpdateLog("Error 92135 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return Now
    End Function

    ''' <summary>
    ''' Closes the queue row of a call (dtLmCRQu70112): its status, the agent's action and the end
    ''' time; the extension it went to stays as it is.
    ''' </summary>
    Public Sub UpdateRecordedCallQueue(ByVal pCallType As String, ByVal pCallId As String, ByVal pStart As Date,
                                       ByVal pStatus As String, ByVal pUserAction As String, ByVal pPhone As String,
                                       ByVal pName As String, ByVal pExtension As String, ByVal pIntCall As Integer,
                                       ByVal pSlsmId As String, ByVal pSvcLevel As Integer)
        Try
            fnExecuteSql("update dtLmCRQu70112 set sttus = ?, usrAcc = ?, InctmFin = ?, Intcll = ?, svcslvl = ? where cllid = ?",
                         pStatus, pUserAction, Now.ToString("HH:mm:ss"), pIntCall, pSvcLevel, pCallId)
        Catch ex As Exception
            UpdateLog("Error 92136 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' One row of the call's route (dtLmCRQu70112): who called, where it went and how it ended.
    ''' </summary>
    Public Sub InsertCallRoutingHistory(ByVal pCallerId As String, ByVal pCallerName As String, ByVal pComments As String,
                                        ByVal pExtension As String, ByVal pDnis As String, ByVal pExtensionTo As String,
                                        ByVal pStatus As String, ByVal pStart As Date, ByVal pEnd As Date)
        Try
            fnExecuteSql("insert into dtLmCRQu70112 (ph, Nm, CllTp, Grp, sttus, usrAcc, dt, tm, InctmIni, InctmFin, ani, ExtTrnsfrd) values (?,?,?,?,?,?,?,?,?,?,?,?)",
                         pCallerId, pCallerName, "ROUTING", pDnis, pStatus, pComments, pStart.ToString("yyyyMMdd"), pStart, pStart, pEnd, pCallerId, pExtensionTo)
        Catch ex As Exception
            UpdateLog("Error 92137 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The extension the customer of pValue is assigned to (pFldExt), when pFldName is set.
    ''' </summary>
    Public Function FindCustomerExtension(ByVal pTable As String, ByVal pFldKey As String, ByVal pValue As String,
                                          ByVal pFldName As String, ByVal pFldExt As String) As String
        Try
            Dim lTable As DataTable = fnQueryTable("select " & pFldName & ", " & pFldExt & " from " & pTable & " where " & pFldKey & " = ?", pValue)
            If lTable.Rows.Count > 0 AndAlso lTable.Rows(0)(pFldName).ToString.Trim <> "" Then
                Return lTable.Rows(0)(pFldExt).ToString.Trim
            End If
        Catch ex As Exception
            UpdateLog("Error 92138 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The number as the dial plan sends it (SetDialPlanParameters), trunk and prefix included.
    ''' </summary>
    Public Function vfullDialString(ByVal pNumber As String) As String
        SetDialPlanParameters(pNumber)
        Return vstrDialPlanTrunkToDial.Trim & strDialPlanPrefixToDial.Trim & pNumber.Trim
    End Function

    Public Sub WriteLogFilesCallerId(ByVal pFileName As String, ByVal pNumber As String)
        Try
            File.AppendAllText(Directory.GetCurrentDirectory() & "\" & pFileName, pNumber & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The dialer after a dropped call (pCode tells where): the call is over, the next number may
    ''' be dialed.
    ''' </summary>
    Private Sub DropCallDirect(ByVal pCode As Integer)
        WriteLogFilesCallCenter("Call dropped (" & pCode & ")")
        CCDExVariables.gmboolvarDialerOnOutBoundCall = False
        CCDExVariables.gmboolvarDialerDialingCall = False
        vBoolchkStatusDialer = True
    End Sub

    ''' <summary>
    ''' Dials the next number of the call list.
    ''' </summary>
    Private Sub cmdStartDialer()
        Try
            If dtb(0) Is Nothing OrElse CCDExVariables.varDialedNumbers >= dtb(0).Rows.Count Then Exit Sub
            SetClientDataFields(CCDExVariables.varDialedNumbers)
            Dim lNumber As String = dgrdCallList.Item(CInt(CCDExVariables.varDialedNumbers), vIntPositionPhoneClientList).ToString.Trim
            CCDExVariables.varDialedNumbers = CCDExVariables.varDialedNumbers + 1
            DialPhone(lNumber)
        Catch ex As Exception
            UpdateLog("Error 92139 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The dialer's state of the selected line in the status bar.
    ''' </summary>
    Public Sub StatusDialerOutBoundVoIP()
        Try
            Dim lLine As Integer = cboLineSel.SelectedIndex
            If vsuao.IsLineBusy(lLine) Then
                lblScrDisplay.Text = "Line " & (lLine + 1) & " busy"
            Else
                lblScrDisplay.Text = "Dial to"
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Customer fields"

    ''' <summary>
    ''' Fills the customer boxes from the campaign's customer table, found by any of its phones,
    ''' and opens the customer's panels: more fields, contact phones, dispositions and the birthday.
    ''' </summary>
    Public Sub FindClientDataFields(ByVal pPhone As String)
        Try
            Dim lTable As DataTable = fnQueryTable("select * from " & vgstrClientTableNameCampaign.Trim &
                                                   " where ph = ? or Rsdtlph = ? or OffcePh = ? or Celph = ? or bperPh = ?",
                                                   pPhone, pPhone, pPhone, pPhone, pPhone)
            If lTable.Rows.Count = 0 Then Exit Sub
            Dim lRow As DataRow = lTable.Rows(0)
            txtClientName.Text = lRow("Nm").ToString.Trim
            txtResidentialPhone.Text = lRow("Rsdtlph").ToString.Trim
            txtOfficePhone.Text = lRow("OffcePh").ToString.Trim
            txtMobilePhone.Text = lRow("Celph").ToString.Trim
            txtWorkPhone.Text = lRow("bperPh").ToString.Trim
            Dim lUserDefined() As TextBox = {txtUserdefined1, txtUserdefined2, txtUserdefined3, txtUserdefined4, txtUserdefined5, txtUserdefined6}
            For lIndex As Integer = 0 To 5
                If lTable.Columns.Contains("UsrdfndFld" & (lIndex + 1)) Then
                    lUserDefined(lIndex).Text = lRow("UsrdfndFld" & (lIndex + 1)).ToString.Trim
                End If
            Next
            ' The customer's panels open beside the call, as the birthday greeting does.
            For Each lPanel As Control In New Control() {tpMoreFields, tlpContactPhone, tlpCallDispositions}
                lPanel.BringToFront()
                lPanel.Visible = True
            Next
            tpMoreFields.Left = 10
            tpMoreFields.Top = 290
            tlpContactPhone.Left = 10
            tlpContactPhone.Top = 540
            tlpCallDispositions.Left = 820
            tlpCallDispositions.Top = 60
            FindCustomerHappyBird(pPhone)
        Catch ex As Exception
            UpdateLog("Error 92140 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub Clearcustomerfields()
        For Each lBox As TextBox In New TextBox() {txtPhoneClient, txtClientName, txtResidentialPhone, txtOfficePhone, txtMobilePhone, txtWorkPhone,
                                                   txtUserdefined1, txtUserdefined2, txtUserdefined3, txtUserdefined4, txtUserdefined5, txtUserdefined6}
            lBox.Text = ""
        Next
    End Sub

#End Region

#Region "Station statistics"

    ''' <summary>
    ''' The station's live row (dtLmSttn70101): on line or off, its status and who uses it.
    ''' </summary>
    Public Sub SetOffOnLineCallStationMon(ByVal pOnline As Boolean, ByVal pStatus As String, ByVal pAgent As String, ByVal pStation As String)
        Try
            fnExecuteSql("update dtLmSttn70101 set oln = ?, Sttus = ?, slsmn = ?, cab = ? where hstnm = ?",
                         If(pOnline, 1, 0), pStatus, pAgent, pStation, CCDExVariables.varStrStationHostNameMonitoring.Trim)
        Catch ex As Exception
            UpdateLog("Error 92141 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Today's statistics row of the station (dtDlSHst94020): on line or off and its status.
    ''' </summary>
    Public Sub SetOffOnLineCallStationMonStatistic(ByVal pOnline As Boolean, ByVal pStatus As String, ByVal pAgent As String, ByVal pStation As String)
        Try
            If fnExecuteSql("update dtDlSHst94020 set Onln = ?, status = ? where HostName = ? and dt = ?",
                            If(pOnline, 1, 0), pStatus, CCDExVariables.varStrStationHostNameMonitoring.Trim, Now.Date) = 0 Then
                fnExecuteSql("insert into dtDlSHst94020 (Station, HostName, LoginUser, SlsmId, slsmn, dt, Onln, status, ttCll, ttDur) values (?,?,?,?,?,?,?,?,0,0)",
                             pStation, CCDExVariables.varStrStationHostNameMonitoring.Trim, pAgent, CCDExVariables.varSalesmanId, pAgent, Now.Date, If(pOnline, 1, 0), pStatus)
            End If
        Catch ex As Exception
            UpdateLog("Error 92142 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Today's call counters of the station start from zero.
    ''' </summary>
    Public Sub RefreshCountersCallStationMon()
        m_vcntCountForTotalOfferedCallsInbound = 0
        m_vcntCountForTotalHandlinCallsInbound = 0
        m_vcntCountForTotalRejectedCallsInbound = 0
        m_vcntCountForTotalAdbandoneCallsInbound = 0
    End Sub

    ''' <summary>
    ''' Adds an answered call to today's station row (dtDlSHst94020): the counters given and the
    ''' time it rang.
    ''' </summary>
    Public Sub UpdateAnswerDurationCallStationMon(ByVal pDuration As String, ByVal pStart As Date, ByVal pEnd As Date,
                                                  ByVal pFldOffered As String, ByVal pOffered As Long,
                                                  ByVal pFldHandled As String, ByVal pHandled As Long, ByVal pRejected As Long)
        Try
            fnExecuteSql("update dtDlSHst94020 set ttCll = ttCll + 1, TmCllSt = ?, TmCllEn = ?, CllDur = ? where HostName = ? and dt = ?",
                         pStart, pEnd, pDuration, CCDExVariables.varStrStationHostNameMonitoring.Trim, Now.Date)
        Catch ex As Exception
            UpdateLog("Error 92143 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a login session to today's station row (dtLmSttc70103): count, total time and
    ''' average.
    ''' </summary>
    Public Sub UpdateLoginDurationCallStationMon(ByVal pDuration As String, ByVal pStart As Date, ByVal pEnd As Date)
        Try
            Dim lSeconds As Long = CDate(pDuration).TimeOfDay.TotalSeconds
            Dim lHost As String = CCDExVariables.varStrStationHostNameMonitoring.Trim
            Dim lTable As DataTable = fnQueryTable("select ttlg, ttlgDur from dtLmSttc70103 where hstnm = ? and dt = ?", lHost, Now.ToString("yyyyMMdd"))
            If lTable.Rows.Count = 0 Then
                fnExecuteSql("insert into dtLmSttc70103 (hstnm, tmLgSt, tmLgEn, tmLgDur, ttlg, ttlgDur, prmlgDur, dt) values (?,?,?,?,?,?,?,?)",
                             lHost, pStart.ToString("HH:mm:ss"), pEnd.ToString("HH:mm:ss"), pDuration, 1, lSeconds, pDuration, Now.ToString("yyyyMMdd"))
            Else
                Dim lLogins As Long = Val(lTable.Rows(0)("ttlg").ToString) + 1
                Dim lTotal As Long = Val(lTable.Rows(0)("ttlgDur").ToString) + lSeconds
                fnExecuteSql("update dtLmSttc70103 set tmLgSt = ?, tmLgEn = ?, tmLgDur = ?, ttlg = ?, ttlgDur = ?, prmlgDur = ? where hstnm = ? and dt = ?",
                             pStart.ToString("HH:mm:ss"), pEnd.ToString("HH:mm:ss"), pDuration, lLogins, lTotal, Date.MinValue.AddSeconds(lTotal \ lLogins).ToString("HH:mm:ss"), lHost, Now.ToString("yyyyMMdd"))
            End If
        Catch ex As Exception
            UpdateLog("Error 92154 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' True when the day is a holiday (dtCrHlDt60234, by day and month).
    ''' </summary>
    Public Function FindHollyDaysDate(ByVal pYear As String, ByVal pMonth As String, ByVal pDay As String, ByVal pDate As String) As Boolean
        Try
            Return fnQueryTable("select * from dtCrHlDt60234 where dd = ? and mm = ?", pDay, pMonth).Rows.Count > 0
        Catch ex As Exception
            UpdateLog("Error 92155 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return False
    End Function

#End Region

#Region "Start-up readers"

    ''' <summary>
    ''' The running campaign name is stored in upper case, while the voicemail campaign keeps the
    ''' case as selected. Both values are trimmed. gvarDialerCampaignSelected must not be Nothing.
    ''' </summary>
    Private Sub cmdSetCampaign()
        vgstrRunningCampaignName = gvarDialerCampaignSelected.Trim.ToUpper
        varDialerVoiceMailCampaignSelected = gvarDialerCampaignSelected.Trim

        SetCampaingFields(gvarDialerCampaignSelected.Trim.ToUpper)
    End Sub

    ''' <summary>
    ''' The campaign's settings (dtcfCmpg35100, Cmpng): its client tables and its agents' wrap-up
    ''' after a call (OnWrpTm on, WrpTm seconds, WrpTmTpCll the call type: 0 outbound, 1 inbound,
    ''' 2 any).
    ''' </summary>
    Public Sub SetCampaingFields(ByVal scfCampaign As String)
        Try
            Modgrl.SetClientCampaignTable(scfCampaign)
            Dim lTable As DataTable = fnQueryTable("select * from dtcfCmpg35100 where Cmpng = ?", scfCampaign.Trim)
            If lTable.Rows.Count > 0 Then
                m_vboolAgentWrapupTimeEnabledCampaign = CBool(lTable.Rows(0)("OnWrpTm"))
                m_vlongAgentWrapupTime = CLng(lTable.Rows(0)("WrpTm"))
                CCDExVariables.m_gvintCampaignAgentWrapupTimeForCallType = CInt(lTable.Rows(0)("WrpTmTpCll"))
            End If
        Catch ex As Exception
            UpdateLog("Error 92144 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The agent's queue-login key (dtAgScty25100).
    ''' </summary>
    Private Sub FindUserAgentQueueLoginParameter(ByVal pSalesmanId As String)
        Try
            Dim lTable As DataTable = fnQueryTable("select GrpExt from dtAgScty25100 where SlsmId = ?", pSalesmanId)
            If lTable.Rows.Count > 0 Then varDialerAcdGroupExtSelected = lTable.Rows(0)("GrpExt").ToString.Trim
        Catch ex As Exception
            UpdateLog("Error 92145 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The local area codes of the dial plan (dtSpDpln92001, pre of the local routes).
    ''' </summary>
    Private Sub FillLocalAreaCodeList()
        Try
            Dim lTable As DataTable = fnQueryTable("select pre from dtSpDpln92001 where AccNm = ?", vstrSipServerAccountSelected.Trim)
            ReDim vstrLocalAreaCodeList(lTable.Rows.Count)
            For lIndex As Integer = 0 To lTable.Rows.Count - 1
                vstrLocalAreaCodeList(lIndex) = lTable.Rows(lIndex)("pre").ToString.Trim
            Next
        Catch ex As Exception
            UpdateLog("Error 92146 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Public Sub SetLineModemDefault()
        cboLineSel.SelectedIndex = vIntVoIpSipStationLineDefault
    End Sub

    ''' <summary>
    ''' The call filter shows the agent's own calls.
    ''' </summary>
    Private Sub ClickPictObjFilter()
        If cmbUserIDFilter.Items.Contains(varSalesmanId) Then cmbUserIDFilter.SelectedItem = varSalesmanId
    End Sub

    ''' <summary>
    ''' The dispositions of the campaign's profile (dtCfstts35108) into the status list.
    ''' </summary>
    Public Sub GenerateStatusList()
        Try
            Dim lTable As DataTable = fnQueryTable("select sttus from dtCfstts35108")
            ReDim vArrayStatusCall(System.Math.Max(lTable.Rows.Count, 4) - 1)
            For lIndex As Integer = 0 To lTable.Rows.Count - 1
                vArrayStatusCall(lIndex) = lTable.Rows(lIndex)("sttus").ToString.Trim
            Next
        Catch ex As Exception
            UpdateLog("Error 92147 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The customers waiting for a call back (status CALL BACK in the campaign's customer table),
    ''' written to the call-center log and shown on the display (AddToStatusLog).
    ''' </summary>
    Private Sub ShowTodayCallBackPending()
        Try
            Dim lTable As DataTable = fnQueryTable("select ph, nm from " & vgstrClientTableNameCampaign.Trim & " where sttus = ?", "CALL BACK")
            Dim lPending As String = ""
            For Each lRow As DataRow In lTable.Rows
                WriteLogFilesCallCenter("Call back pending: " & lRow("ph").ToString.Trim & " " & lRow("nm").ToString.Trim)
                lPending = lPending & " " & lRow("ph").ToString.Trim & " " & lRow("nm").ToString.Trim
            Next
            If lPending <> "" Then AddToStatusLog("Call back pending:" & lPending)
        Catch ex As Exception
            UpdateLog("Error 92148 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

#End Region

#Region "Query grids"

    ''' <summary>
    ''' The search columns of the three grids (calls, queue calls, supervised calls): the shown
    ''' names in cmbSearchBy*, the real names in varComboIndicesReales; the call types the call
    ''' filter offers and the ranges the queue statistics offer (FillQueueStatistic).
    ''' </summary>
    Private Sub StartQueryParams()
        Dim lColumns() As String = {"ph", "nm", "CllTp", "slsmn", "dt", "sttus", "usrAcc"}
        Dim lSearch() As ComboBox = {cmbSearchBy, cmbSearchByQ, cmbSearchByQV}
        For lIndex As Integer = 0 To 2
            varComboIndicesReales(lIndex) = New ComboBox
            varComboIndicesReales(lIndex).Items.AddRange(lColumns)
            lSearch(lIndex).Items.Clear()
            lSearch(lIndex).Items.AddRange(lColumns)
        Next
        cmbCallTypeFilter.Items.Clear()
        cmbCallTypeFilter.Items.AddRange(New String() {"ALL", "InBound", "OutBound"})
        cmbCallTypeFilter.SelectedIndex = 0
        cmbQueueRangeBy.Items.Clear()
        cmbQueueRangeBy.Items.AddRange(New String() {"Hours", "Days", "Weekly", "Monthly", "Yearly"})
    End Sub

    ''' <summary>
    ''' The call records' columns the grids show, in their order: the recording's path is column
    ''' 15 (play, export), the queue calls' 16 columns are exported.
    ''' </summary>
    Private ReadOnly mCallListColumns() As String = {"ph", "nm", "CllTp", "slsmId", "slsmn", "cab", "Grp", "sttus", "Cmpng", "usrAcc", "dt", "tm", "tmIni", "tmFin", "tmDur", "Pthflenm"}
    Private ReadOnly mQueueCallColumns() As String = {"ph", "Nm", "CllTp", "Grp", "sttus", "Cmpng", "usrAcc", "dt", "tm", "InctmIni", "InctmFin", "InctmusrFin", "Incsttus", "cllid", "ani", "ExtTrnsfrd"}

    Private Sub fnFillQueryGrid(ByVal pIndex As Integer, ByVal pGrid As DataGrid, ByVal pTable As String, ByVal pColumns() As String,
                                ByVal pSql As String, ByVal pValues As List(Of Object))
        Try
            dtb(pIndex) = fnQueryTable(pSql, pValues.ToArray)
            dtb(pIndex).TableName = pTable
            ds(pIndex) = New DataSet
            ds(pIndex).Tables.Add(dtb(pIndex))
            dv(pIndex) = New DataView(dtb(pIndex))
            Dim lStyle As New DataGridTableStyle
            lStyle.MappingName = pTable
            For Each lColumn As String In pColumns
                Dim lColumnStyle As New DataGridTextBoxColumn
                lColumnStyle.MappingName = lColumn
                lColumnStyle.HeaderText = lColumn
                lStyle.GridColumnStyles.Add(lColumnStyle)
            Next
            pGrid.TableStyles.Clear()
            pGrid.TableStyles.Add(lStyle)
            pGrid.DataSource = dv(pIndex)
        Catch ex As Exception
            UpdateLog("Error 92149 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' One more condition of a grid's query: the column equals the value chosen, unless none or
    ''' ALL is chosen.
    ''' </summary>
    Private Sub fnAddQueryFilter(ByRef pSql As String, ByVal pValues As List(Of Object), ByVal pColumn As String, ByVal pValue As String)
        If pValue.Trim = "" Or pValue.Trim = "ALL" Then Exit Sub
        pSql = pSql & " and " & pColumn & " = ?"
        pValues.Add(pValue.Trim)
    End Sub

    ''' <summary>
    ''' The calls (dtLmCRcd70110) of the dates chosen, and of the times when they are used, for the
    ''' user, call type and status chosen.
    ''' </summary>
    Private Sub StartQueryRecordedCalls()
        Dim lSql As String = "select * from dtLmCRcd70110 where dt between ? and ?"
        Dim lValues As New List(Of Object) From {dtpInitDate.Value.ToString("yyyyMMdd"), dtpEndDate.Value.ToString("yyyyMMdd")}
        If chkusedatetime.Checked Then
            lSql = lSql & " and tm between ? and ?"
            lValues.Add(dtpInitTime.Value.ToString("HH:mm:ss"))
            lValues.Add(dtpEndTime.Value.ToString("HH:mm:ss"))
        End If
        fnAddQueryFilter(lSql, lValues, "slsmId", cmbUserIDFilter.Text)
        fnAddQueryFilter(lSql, lValues, "CllTp", cmbCallTypeFilter.Text)
        fnAddQueryFilter(lSql, lValues, "sttus", cmbDisposition.Text)
        fnFillQueryGrid(0, dgrdCallList, "dtLmCRcd70110", mCallListColumns, lSql & " order by id desc", lValues)
    End Sub

    ''' <summary>
    ''' The queue calls (dtLmCRQu70112) of the dates chosen, for the user, queue and status chosen.
    ''' </summary>
    Private Sub StartQueryRecordedCallQueue()
        Dim lSql As String = "select * from dtLmCRQu70112 where date(dt) between ? and ?"
        Dim lValues As New List(Of Object) From {dtpInitDateQ.Value.Date, dtpEndDateQ.Value.Date}
        If chkusedatetimeQ.Checked Then
            lSql = lSql & " and time(tm) between ? and ?"
            lValues.Add(dtpInitTimeQ.Value.ToString("HH:mm:ss"))
            lValues.Add(dtpEndTimeQ.Value.ToString("HH:mm:ss"))
        End If
        fnAddQueryFilter(lSql, lValues, "slsmId", cmbUserIDFilterQ.Text)
        fnAddQueryFilter(lSql, lValues, "Grp", cmbQueueList.Text)
        fnAddQueryFilter(lSql, lValues, "sttus", cmbDispositionQ.Text)
        fnFillQueryGrid(1, dgrdQueueCalls, "dtLmCRQu70112", mQueueCallColumns, lSql & " order by id desc", lValues)
    End Sub

    ''' <summary>
    ''' The supervised calls (SaveSupervisedCall) of the dates chosen, of the user, supervisor and
    ''' queue chosen.
    ''' </summary>
    Private Sub StartQueryRecordedCallSupervised()
        Dim lSql As String = "select * from dtLmCRcd70110 where CllTp = 'SUPERVISED' and dt between ? and ?"
        Dim lValues As New List(Of Object) From {dtpInitDateQV.Value.ToString("yyyyMMdd"), dtpEndDateQV.Value.ToString("yyyyMMdd")}
        If chkusedatetimeQV.Checked Then
            lSql = lSql & " and tm between ? and ?"
            lValues.Add(dtpInitTimeQV.Value.ToString("HH:mm:ss"))
            lValues.Add(dtpEndTimeQv.Value.ToString("HH:mm:ss"))
        End If
        fnAddQueryFilter(lSql, lValues, "slsmId", cmbUserIDFilterQV.Text)
        fnAddQueryFilter(lSql, lValues, "usrAcc", cmbSupervIDFilterQV.Text)
        fnAddQueryFilter(lSql, lValues, "Grp", cmbQueueQV.Text)
        fnFillQueryGrid(2, dgrdSupervisions, "dtLmCRcd70110", mCallListColumns, lSql & " order by id desc", lValues)
    End Sub

    ''' <summary>
    ''' Refreshes the waiting-calls grid from the queue (dtLmCRQu70112, status QUEUE, this agent's
    ''' group): phone, name and how long the call has waited.
    ''' </summary>
    Private Sub FillListQueueTimeStatus()
        Try
            Dim lTable As DataTable = fnQueryTable("select ph, Nm, InctmIni from dtLmCRQu70112 where sttus = ? and Grp = ? order by InctmIni", "QUEUE", varDialerAcdGroupSelected.Trim)
            dgrdListQueueTime.Rows.Clear()
            For Each lRow As DataRow In lTable.Rows
                dgrdListQueueTime.Rows.Add(lRow("ph").ToString.Trim, lRow("Nm").ToString.Trim, If(IsDate(lRow("InctmIni")), ElapsedTimeMS(CDate(lRow("InctmIni")), Now), ""))
            Next
        Catch ex As Exception
            UpdateLog("Error 92150 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the supervisor's session as a supervised call (dtLmCRcd70110, call type SUPERVISED):
    ''' the agent and the caller shown, the queue, the valuation, the supervisor and the talk time.
    ''' </summary>
    Private Sub SaveSupervisedCall()
        Try
            fnExecuteSql("insert into dtLmCRcd70110 (ph, nm, CllTp, slsmId, slsmn, cab, Grp, sttus, usrAcc, dt, tm, tmDur) values (?,?,?,?,?,?,?,?,?,?,?,?)",
                         txtPhoneClient.Text.Trim, txtClientName.Text.Trim, "SUPERVISED", txtUserIDSelected.Text.Trim, txtUserSelected.Text.Trim,
                         txtStationSelected.Text.Trim, txtQueueSelected.Text.Trim, cmbValuation.Text.Trim, varSalesmanId.Trim,
                         Now.ToString("yyyyMMdd"), Now.ToString("HH:mm:ss"), txtTalkTime.Text.Trim)
        Catch ex As Exception
            UpdateLog("Error 92151 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

#End Region

#Region "Voice prompts"

    ''' <summary>
    ''' Plays the credit-card prompt of step pStep on the line (IVR wave files in the data
    ''' folder, "Visa<step>.wav").
    ''' </summary>
    Private Sub fnPlayFileCreditCard(ByVal pLineNo As Integer, ByVal pStep As Integer)
        Try
            vgboolPlayingWaveVisaIvr = True
            vsuao.PlayWaveOpen(pLineNo, varRutaDatos & "Visa" & pStep & ".wav")
            vsuao.PlayWaveStart(pLineNo, False)
        Catch ex As Exception
            UpdateLog("Error 92152 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Luhn check of a card number.
    ''' </summary>
    Private Function IsValid(ByVal pCardNumber As String) As Boolean
        Dim lSum As Integer = 0
        For lIndex As Integer = 0 To pCardNumber.Length - 1
            Dim lDigit As Integer = Val(pCardNumber.Chars(pCardNumber.Length - 1 - lIndex))
            If lIndex Mod 2 = 1 Then lDigit = If(lDigit * 2 > 9, lDigit * 2 - 9, lDigit * 2)
            lSum = lSum + lDigit
        Next
        Return pCardNumber.Length > 0 And lSum Mod 10 = 0
    End Function

    ''' <summary>
    ''' The answering machine's greeting on the line (vStrVoiceMessagesRingStart).
    ''' </summary>
    Private Sub fnSetStartPlayFile(ByVal pLineNo As Integer)
        Try
            vsuao.PlayWaveOpen(pLineNo, vStrVoiceMessagesRingStart)
            vsuao.PlayWaveStart(pLineNo, False)
        Catch ex As Exception
            UpdateLog("Error 92153 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

#End Region

End Class
