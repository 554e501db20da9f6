' Records each finished call's duration and running per-host totals in the dtDlSHst94020 table,
' and runs the agent wrap-up countdown. The duration write goes through ODBC stored procedures
' when both SQL Server flags equal 1, and through text SQL over OLE DB otherwise; either way a
' lookup by host name picks update or insert. Wrap-up is driven by TimerWrapup ticks, and the
' Restart button ends it early with the same steps: either a dial string built from a parameter is
' sent, or a status is pushed. The form fields shared across these members include the
' connected-call counters, the wrap-up flags and the VoIP SIP identity strings.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

#Region "Dialer Variables"
#End Region

    ''' <summary>
    ''' The running total of connected seconds grows by this call's elapsed time, and the average is
    ''' that total divided by the connected-call counter, which this method reads but never
    ''' increments. Because "/" yields a Double, assigning it to a Long rounds to the nearest even
    ''' value on ties: a total of 450 seconds over 4 calls gives 112.5, stored as 112; 450 over 3
    ''' gives 150.
    ''' </summary>
    Public Sub UpdateDurationCallStation(ByVal udcDuration As String, ByVal udcTimeStart As DateTime, ByVal udcTimeEnd As DateTime)
        Dim vboolFoundRecord As Boolean
        Dim vlongCallDuration As Long
        vboolUpdateStatusCallStationRunning = True
        Dim vcfgstr, vcinstr, vcupstr, vcnst As String, vco2Rdr As OleDb.OleDbDataReader
        Dim vintDebugCode As Integer = 0
        Dim vmySQLcmd01, vmySQLcmd02 As String, vmyODBCCmd01, vmyODBCCmd02 As Odbc.OdbcCommand, vmyODBCrdr01 As Odbc.OdbcDataReader, vmyODBCPrm01 As Odbc.OdbcParameter, vmyOLEDBCmd01, vmyOLEDBCmd02 As OleDb.OleDbCommand
        Dim vlstInsertValues As New List(Of Object), vlstUpdateValues As New List(Of Object)
        vcfgstr = "" : vmySQLcmd01 = "" : vmySQLcmd02 = ""
        vlongCallDuration = getElapsedTimeInSeconds(udcTimeStart, udcTimeEnd)
        vcntPredictiveDialerTotalDurationCallConnected = vcntPredictiveDialerTotalDurationCallConnected + vlongCallDuration
        Dim vlongAverageCallPerSeconds As Long = vcntPredictiveDialerTotalDurationCallConnected / vcntPredictiveDialerTotalCallConnected
        ' These fourteen columns are read only by the OLE DB existence check. The insert built
        ' further down writes the same fourteen columns in the same order.
        Dim vcolumnsDtDlSHst As String = "HostName,Station,DplyNm,LoginUser,ExtNmTo,SlsmId,slsmn,Onln,TmCllSt,TmCllEn,CllDur,ttCll,ttDur,prmDur"
        Try
            Try
                ' Both settings must equal 1 to take the stored-procedure path. Any other
                ' combination falls through to the OLE DB text-SQL code after this block.
                If (CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                    vintDebugCode = 443
                    vmySQLcmd01 = "{call spGetDurCllSttndtDlSHst94020 (?)}"
                    vmyODBCCmd01 = New Odbc.OdbcCommand(vmySQLcmd01, sqlConncnConCCDEx)
                    vmyODBCCmd01.CommandType = CommandType.StoredProcedure
                    Try
                        ' ODBC binds parameters by position against the "?" in the call text, so
                        ' the name given here does not bind anything. If setting the value throws,
                        ' the command is disposed, and the following Open/ExecuteReader then fails
                        ' inside its own Try.
                        vmyODBCPrm01 = vmyODBCCmd01.Parameters.Add("@HostName", Odbc.OdbcType.NVarChar, 80)
                        vmyODBCPrm01.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                    Catch ex As Exception
                        vmyODBCCmd01.Dispose()
                    End Try
                    Try
                        ' The existence check runs on sqlConncnConCCDEx, while the later write
                        ' runs on sqlConncnConCallCenterDEx. If Open or ExecuteReader throws,
                        ' vboolFoundRecord keeps its default False and the insert procedure is
                        ' chosen.
                        sqlConncnConCCDEx.Open()
                        vmyODBCrdr01 = vmyODBCCmd01.ExecuteReader
                        vintDebugCode = 4
                        ' Only whether any row exists matters here; no column values are read from
                        ' the reader.
                        If vmyODBCrdr01.HasRows Then
                            vboolFoundRecord = True
                        Else
                            vboolFoundRecord = False
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                    If vboolFoundRecord = True Then
                        ' The fifteen placeholders are bound positionally in the order the Add
                        ' calls run: station first, then host name, and so on. That order must
                        ' match the procedure's parameter list, and the insert block below uses
                        ' the identical order.
                        vmySQLcmd02 = "{call spSQLUpdateDurCllSttndtDlSHst94020 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"

                        vmyODBCCmd02 = New Odbc.OdbcCommand(vmySQLcmd02, sqlConncnConCallCenterDEx)
                        vmyODBCCmd02.CommandType = CommandType.StoredProcedure
                        Try
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@Station", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = lblStation.Text.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@hostname", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@dplynm", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipDisplayName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@loginuser", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipLoginUserId.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@extnmto", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipExtHostName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                            ' @dt is the moment of writing, separate from the call's own start and
                            ' end times passed in @tmcllst and @tmcllen.
                            vmyODBCPrm01.Value = Now()
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@onln", Odbc.OdbcType.Bit)
                            vmyODBCPrm01.Value = vboolExtensionHostOnLine
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@status", Odbc.OdbcType.NVarChar, 120)
                            ' The status sent with a duration record is always an empty string.
                            vmyODBCPrm01.Value = ""
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@tmcllst", Odbc.OdbcType.DateTime)
                            vmyODBCPrm01.Value = udcTimeStart
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@tmcllen", Odbc.OdbcType.DateTime)
                            vmyODBCPrm01.Value = udcTimeEnd
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@clldur", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = udcDuration.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@slsmid", Odbc.OdbcType.NVarChar, 6)
                            vmyODBCPrm01.Value = CCDExVariables.varSalesmanId.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = CCDExVariables.varSalesmanName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@ttdur", Odbc.OdbcType.Int)
                            ' The Long running total is passed as an Int parameter. The average
                            ' goes into the NVarChar @prmdur parameter as a number.
                            vmyODBCPrm01.Value = vcntPredictiveDialerTotalDurationCallConnected
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@prmdur", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = vlongAverageCallPerSeconds
                        Catch ex As Exception
                            ' A failure while building parameters disposes the command and leaves
                            ' the method without writing anything.
                            vmyODBCCmd02.Dispose()
                            Exit Sub
                        End Try
                        Try
                            sqlConncnConCallCenterDEx.Open()
                            vmyODBCCmd02.ExecuteNonQuery()
                            sqlConncnConCallCenterDEx.Close()

                        Catch ex As Exception
                            sqlConncnConCallCenterDEx.Close()

                        End Try
                    Else
                        ' The insert procedure receives exactly the same fifteen values in the
                        ' same order as the update procedure, so a change to one parameter block
                        ' has to be mirrored in the other.
                        vmySQLcmd02 = "{call spSQLInsertDurCllSttndtDlSHst94020 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                        vmyODBCCmd02 = New Odbc.OdbcCommand(vmySQLcmd02, sqlConncnConCallCenterDEx)
                        vmyODBCCmd02.CommandType = CommandType.StoredProcedure
                        Try
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@Station", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = lblStation.Text.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@hostname", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@dplynm", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipDisplayName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@loginuser", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipLoginUserId.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@extnmto", Odbc.OdbcType.NVarChar, 160)
                            vmyODBCPrm01.Value = vstrVoIpSipExtHostName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                            vmyODBCPrm01.Value = Now()
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@onln", Odbc.OdbcType.Bit)
                            vmyODBCPrm01.Value = vboolExtensionHostOnLine
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@status", Odbc.OdbcType.NVarChar, 120)
                            vmyODBCPrm01.Value = ""
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@tmcllst", Odbc.OdbcType.DateTime)
                            vmyODBCPrm01.Value = udcTimeStart
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@tmcllen", Odbc.OdbcType.DateTime)
                            vmyODBCPrm01.Value = udcTimeEnd
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@clldur", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = udcDuration.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@slsmid", Odbc.OdbcType.NVarChar, 6)
                            vmyODBCPrm01.Value = CCDExVariables.varSalesmanId.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = CCDExVariables.varSalesmanName.Trim
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@ttdur", Odbc.OdbcType.Int)
                            vmyODBCPrm01.Value = vcntPredictiveDialerTotalDurationCallConnected
                            vmyODBCPrm01 = vmyODBCCmd02.Parameters.Add("@prmdur", Odbc.OdbcType.NVarChar, 80)
                            vmyODBCPrm01.Value = vlongAverageCallPerSeconds
                        Catch ex As Exception
                            vmyODBCCmd02.Dispose()
                            Exit Sub
                        End Try
                        Try
                            sqlConncnConCallCenterDEx.Open()
                            vmyODBCCmd02.ExecuteNonQuery()
                            sqlConncnConCallCenterDEx.Close()
                        Catch ex As Exception
                            sqlConncnConCallCenterDEx.Close()
                        End Try
                    End If
                    ' Leaving here keeps the SQL Server path from falling through into the OLE DB
                    ' statements that follow.
                    vintDebugCode = 450
                    Exit Sub
                End If

                ' OLE DB text commands also bind "?" placeholders by position. The single
                ' host-name value added next fills the one placeholder in the WHERE clause.
                vcfgstr = "select " & vcolumnsDtDlSHst & " from dtDlSHst94020 Where HostName = ?"
                Try
                    ' A new connection object is assigned to the form field on every call. If
                    ' construction throws, the previous value of the field is used by the command
                    ' below.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception

                End Try
                vmyOLEDBCmd01 = New OleDb.OleDbCommand(vcfgstr, OledbConnCCDEx1)
                vmyOLEDBCmd01.CommandType = CommandType.Text
                vmyOLEDBCmd01.Parameters.AddWithValue("@HostName", CCDExVariables.varStrStationHostNameMonitoring.Trim)
                Try
                    OledbConnCCDEx1.Open()
                    vco2Rdr = vmyOLEDBCmd01.ExecuteReader
                    vintDebugCode = 4
                    ' As on the ODBC path, if Open or ExecuteReader throws, the flag stays False
                    ' and an insert is built.
                    If vco2Rdr.HasRows Then
                        vboolFoundRecord = True
                    Else
                        vboolFoundRecord = False
                    End If
                    OledbConnCCDEx1.Close()
                    vco2Rdr.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try

                ' vcinstr collects the column names, vcnst the matching "?" marks and vcupstr the
                ' SET clause. Every fragment starts with a comma that is stripped later, and each
                ' value list must be appended in exactly the order its placeholders appear.
                vcinstr = "" : vcnst = "" : vcupstr = ""
                ' Identity columns (host, station, SIP names, salesman) are written only when a
                ' new row is inserted; an update never changes them. Only this path upper-cases
                ' the salesman name.
                If vboolFoundRecord = False Then
                    vcinstr = vcinstr & ",HostName"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(CCDExVariables.varStrStationHostNameMonitoring.Trim)
                    vcinstr = vcinstr & ",Station"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(lblStation.Text.Trim)
                    vcinstr = vcinstr & ",DplyNm"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(vstrVoIpSipDisplayName.Trim)
                    vcinstr = vcinstr & ",LoginUser"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(vstrVoIpSipLoginUserId.Trim)
                    vcinstr = vcinstr & ",ExtNmTo"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(vstrVoIpSipExtHostName.Trim)
                    vcinstr = vcinstr & ",SlsmId"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(CCDExVariables.varSalesmanId.Trim)
                    vcinstr = vcinstr & ",slsmn"
                    vcnst = vcnst & ",?"
                    vlstInsertValues.Add(CCDExVariables.varSalesmanName.Trim.ToUpper)
                End If
                ' The seven per-call columns are appended to both the insert and the update lists.
                ' The times and totals are turned into text with CStr, which formats according to
                ' the current culture.
                vcinstr = vcinstr & ",Onln"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(vboolExtensionHostOnLine)
                vcupstr = vcupstr & ", Onln = ?"
                vlstUpdateValues.Add(vboolExtensionHostOnLine)
                vcinstr = vcinstr & ",TmCllSt"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(CStr(udcTimeStart))
                vcupstr = vcupstr & ", TmCllSt = ?"
                vlstUpdateValues.Add(CStr(udcTimeStart))
                vcinstr = vcinstr & ",TmCllEn"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(CStr(udcTimeEnd))
                vcupstr = vcupstr & ", TmCllEn = ?"
                vlstUpdateValues.Add(CStr(udcTimeEnd))
                vcinstr = vcinstr & ",CllDur"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(udcDuration.Trim)
                vcupstr = vcupstr & ", CllDur = ?"
                vlstUpdateValues.Add(udcDuration.Trim)
                vcinstr = vcinstr & ",ttCll"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(CStr(vcntPredictiveDialerTotalCallConnected))
                vcupstr = vcupstr & ", ttCll = ?"
                vlstUpdateValues.Add(CStr(vcntPredictiveDialerTotalCallConnected))
                vcinstr = vcinstr & ",ttDur"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(CStr(vcntPredictiveDialerTotalDurationCallConnected))
                vcupstr = vcupstr & ", ttDur = ?"
                vlstUpdateValues.Add(CStr(vcntPredictiveDialerTotalDurationCallConnected))
                vcinstr = vcinstr & ",prmDur"
                vcnst = vcnst & ",?"
                vlstInsertValues.Add(CStr(vlongAverageCallPerSeconds))
                vcupstr = vcupstr & ", prmDur = ?"
                vlstUpdateValues.Add(CStr(vlongAverageCallPerSeconds))
                If vboolFoundRecord = True Then
                    ' This drops the leading comma. For example, ", Onln = ?, TmCllSt = ?" becomes
                    ' " Onln = ?, TmCllSt = ?"; the leftover leading space is harmless in SQL.
                    If Strings.Left(vcupstr.Trim, 1) = "," Then
                        vcupstr = Strings.Right(vcupstr.Trim, vcupstr.Length - 1)
                    End If
                    ' The WHERE placeholder comes last, so the host-name value must be added after
                    ' all seven SET values.
                    vcfgstr = "Update dtDlSHst94020 set " & vcupstr & " where HostName = ?"
                    Try
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        Exit Sub
                    End Try
                    vmyOLEDBCmd02 = New OleDb.OleDbCommand(vcfgstr, OledbConnCCDEx3)
                    vmyOLEDBCmd02.CommandType = CommandType.Text
                    ' Seven SET values are added here, followed by the host name, giving eight
                    ' positional parameters for eight "?" marks.
                    For Each vobjValue As Object In vlstUpdateValues
                        vmyOLEDBCmd02.Parameters.AddWithValue("?", vobjValue)
                    Next
                    vmyOLEDBCmd02.Parameters.AddWithValue("@HostName", CCDExVariables.varStrStationHostNameMonitoring.Trim)
                    Try
                        OledbConnCCDEx3.Open()
                        vmyOLEDBCmd02.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                    End Try
                Else

                    ' For example, ",HostName,Station" (17 characters) becomes Right(…, 16) =
                    ' "HostName,Station". The insert ends up with fourteen columns and fourteen
                    ' "?" marks.
                    If Strings.Left(vcinstr.Trim, 1) = "," Then
                        vcinstr = Strings.Right(vcinstr.Trim, vcinstr.Length - 1)
                    End If
                    If Strings.Left(vcnst.Trim, 1) = "," Then
                        vcnst = Strings.Right(vcnst.Trim, vcnst.Length - 1)
                    End If
                    vcfgstr = "Insert into dtDlSHst94020 ( " & vcinstr & " )  values (" & vcnst & ")"

                    Try
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        ' If the connection cannot be created, the method returns silently and
                        ' nothing is written.
                        Exit Sub
                    End Try
                    vmyOLEDBCmd01 = New OleDb.OleDbCommand(vcfgstr, OledbConnCCDEx3)
                    vmyOLEDBCmd01.CommandType = CommandType.Text
                    For Each vobjValue As Object In vlstInsertValues
                        vmyOLEDBCmd01.Parameters.AddWithValue("?", vobjValue)
                    Next
                    Try
                        OledbConnCCDEx3.Open()
                        vmyOLEDBCmd01.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                    End Try
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception
            UpdateLog("Error " & CStr(650005) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Selects, and makes current (the answer and the reject take the current row), the row whose
    ''' call id (cell 2) is the call at ascSelectedIndex of the incoming-call lists. A call not in
    ''' the grid selects the first row. Returns False only when the grid has no rows or selection
    ''' fails.
    ''' </summary>
    Public Function AssignSelectedIncomingCallRemote(ByVal ascSelectedIndex As Integer) As Boolean
        Dim vintindex As Integer = 0
        Dim vboolRecordFound As Boolean = False
        Try
            vboolRecordFound = False
            If dgrdGrdIncomingCall.Rows.Count > 0 Then
                For vintindex = 0 To dgrdGrdIncomingCall.Rows.Count - 1
                    ' The cell value is compared untrimmed against the trimmed id at
                    ' ascSelectedIndex. An index outside that array throws, and the catch below
                    ' logs the error.
                    If CStr(dgrdGrdIncomingCall.Rows(vintindex).Cells(2).Value) = gArrayCallIdIncomingCallList(ascSelectedIndex).Trim Then
                        dgrdGrdIncomingCall.Rows(vintindex).Selected = True
                        dgrdGrdIncomingCall.CurrentCell = dgrdGrdIncomingCall.Rows(vintindex).Cells(0)
                        vboolRecordFound = True
                        Exit For
                    End If
                Next
                ' The fallback selects row 0 but, unlike a matched row, does not move CurrentCell.
                If vboolRecordFound = False Then
                    dgrdGrdIncomingCall.Rows(0).Selected = True
                    vboolRecordFound = True
                End If
            End If
        Catch ex As Exception
            UpdateLog("Error " & CStr(650005) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
        Return vboolRecordFound
    End Function
    ''' <summary>
    ''' Each tick refreshes lblTalkTime and, while wrap-up is on, compares the elapsed wrap-up
    ''' seconds with m_vlongAgentWrapupTime. It either ends wrap-up or updates the blinking
    ''' elapsed-time label.
    ''' </summary>
    Private Sub TimerWrapup_Tick(sender As Object, e As EventArgs) Handles TimerWrapup.Tick
        Try
            ' This returns before the timer is switched off, so ticks keep arriving while the
            ' campaign has wrap-up disabled.
            If m_vboolAgentWrapupTimeEnabledCampaign = False Then Exit Sub
            If vboolStartClockTalkTime = True Then
                ' The label shows the current clock time in 12-hour form, not a talk duration.
                lblTalkTime.Text = Now.ToString("hh:mm:ss")
            Else
                lblTalkTime.Text = ""
            End If
            ' The timer is off while the tick works and is turned back on at the end. If anything
            ' throws in between, the catch only logs, and the timer stays off.
            TimerWrapup.Enabled = False
            If m_vboolAgentWrapupTimeOn = True Then
                m_vstrDurationForWrapupTimeStart = ElapsedTimeMS(m_vdteWrapupTimeStart, Now)
                ' The text from ElapsedTimeMS is read as a time of day and reduced to seconds. For
                ' example, "00:01:05" gives 0*3600 + 1*60 + 5 = 65.
                m_vlongTimeForWrapupTimeStart = Math.Abs((Hour(m_vstrDurationForWrapupTimeStart) * 3600) + (Minute(m_vstrDurationForWrapupTimeStart) * 60) + (Second(m_vstrDurationForWrapupTimeStart)))
                ' With a limit of 30, wrap-up ends on the first tick at which 30 or more seconds
                ' have elapsed.
                If m_vlongTimeForWrapupTimeStart >= m_vlongAgentWrapupTime Then
                    m_vboolAgentWrapupTimeOn = False : tlpWrapTime.Visible = False
                    If m_vboolAgentWrapupTimeEnabledParams = True Then
                        If m_vlongAgentWrapupTimeParam2.Trim <> "" Then
                            ' In parameter mode, ending wrap-up means sending the second parameter
                            ' as a dial string. Otherwise the offline-wrap-up flag is cleared and
                            ' the status becomes "Offline Queue" or "Restarting".
                            fSetWrapupTimeOnOffParams(m_vlongAgentWrapupTimeParam2)
                        End If
                    Else
                        m_vboolAgentOffLineWrapupTimeOn = False
                        If m_vboolAgentOffLineQueueTimeOn = True Then
                            UpdateStatusCallStationMon2("Offline Queue")
                        Else
                            UpdateStatusCallStationMon2("Restarting")
                        End If
                    End If
                    ' Clearing this flag lets a later call start a fresh wrap-up period.
                    m_vboolAgentWrapupTimeAllreadyStarted = False
                Else
                    ' On the first tick of a wrap-up, the panel is brought to the front at a fixed
                    ' position, 10 from the left and 235 from the top.
                    If tlpWrapTime.Visible = False Then tlpWrapTime.BringToFront() : tlpWrapTime.Top = 235 : tlpWrapTime.Left = 10 : tlpWrapTime.Visible = True
                    lblWrapTime.Text = "Wrap-up Elapsed Time : " & CStr(m_vlongTimeForWrapupTimeStart)
                    ' Alternating between black and red on each tick makes the label blink. A
                    ' colour that is neither black nor red is left unchanged.
                    If lblWrapTime.ForeColor = Color.Black Then
                        lblWrapTime.ForeColor = Color.Red
                    ElseIf lblWrapTime.ForeColor = Color.Red Then
                        lblWrapTime.ForeColor = Color.Black
                    End If
                End If
            End If
            TimerWrapup.Enabled = True
        Catch ex As Exception
            UpdateLog("Error " & CStr(210005) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    Private Sub btnRestartWrap_Click(sender As Object, e As EventArgs) Handles btnRestartWrap.Click
        Try
            ' The button acts only when its trimmed text is exactly "Restart". The steps match the
            ' expiry branch of TimerWrapup_Tick.
            If btnRestartWrap.Text.Trim = "Restart" Then
                ' This clears the same flags as the timer's expiry branch, without checking
                ' whether wrap-up is actually running.
                m_vboolAgentWrapupTimeOn = False : m_vboolAgentWrapupTimeAllreadyStarted = False : tlpWrapTime.Visible = False
                If m_vboolAgentWrapupTimeEnabledParams = True Then
                    If m_vlongAgentWrapupTimeParam2.Trim <> "" Then
                        fSetWrapupTimeOnOffParams(m_vlongAgentWrapupTimeParam2)
                    End If
                Else
                    m_vboolAgentOffLineWrapupTimeOn = False
                    If m_vboolAgentOffLineQueueTimeOn = True Then
                        UpdateStatusCallStationMon2("Offline Queue")
                    Else
                        UpdateStatusCallStationMon2("Restarting")
                    End If
                End If
            End If
        Catch ex As Exception
            UpdateLog("Error " & CStr(210005) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Builds "parameter,,login user id", for example "X" with user "200" gives "X,,200", and hands
    ''' it to DialDirectSend. The 1.5-second sleep blocks the calling thread, which is the UI thread
    ''' when called from the timer tick or the Restart button.
    ''' </summary>
    Private Sub fSetWrapupTimeOnOffParams(ByVal swtParam As String)
        Dim vcDialCmd As String = ""
        ' An empty or blank parameter sends nothing and skips the pause.
        If swtParam.Trim = "" Then Exit Sub
        Try
            vcDialCmd = swtParam.Trim & ",," & vstrVoIpSipLoginUserId.Trim
            DialDirectSend(vcDialCmd)
            Thread.Sleep(1500)
        Catch ex As Exception
            UpdateLog("Error " & CStr(210005) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' The selected line's index picks matching entries from the parallel varPD… arrays, which must
    ''' all hold at least that many items. The caller's number, name, state, status and group are
    ''' copied into the xv… fields, and today's date is stored as the client's last-called date,
    ''' keyed by the number.
    ''' </summary>
    Public Sub UpdateDataPhoneCalled()
        Try
            If cboLineSel.SelectedIndex = -1 Then Exit Sub
            ' This does nothing when no line is selected, when the number on that line is shorter
            ' than vglobalPhoneLenghtToDial (for example 6 characters against a required 10), or
            ' when the dialer is not dialing.
            If varPDPhoneClientCallingNow(cboLineSel.SelectedIndex).Trim.Length < vglobalPhoneLenghtToDial Or gmboolvarDialerDialingCall = False Then Exit Sub

            xvcallingNumber = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingname = varPDNameClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingstate = varPDStateClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingStatusClient = varPDStatusClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingGroupClient = varPDGroupClientCallingNow(cboLineSel.SelectedIndex)
            ' The invariant culture keeps the "/" of the format, so the stored text is the same
            ' on every machine.
            SetClientDataField(xvcallingNumber.Trim, "ph", "lstdtcll", Now.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            ' The automatic-dialer user-action status is cleared once the called data has been
            ' stored.
            varStrStatusUserAccionFromDialerAuto = ""
        Catch ex As Exception
            UpdateLog("Error " & CStr(340006) & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub

End Class
