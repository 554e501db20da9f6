' Records each finished call's duration and running totals per station host name, selects the
' incoming-call grid row for a given call, and runs the agent's wrap-up period.
' UpdateDurationCallStation first adds the call to the form's running counters, then either
' updates or inserts one dtDlSHst94020 row for this host name. It uses ODBC stored procedures when
' both SQL Server settings equal 1, and OleDb SQL text otherwise. TimerWrapup_Tick counts the
' wrap-up seconds and ends the wrap-up when the limit is reached; btnRestartWrap_Click ends it at
' once through the same steps. Both of these report the end either as a command sent through
' fSetWrapupTimeOnOffParams or as a station status.
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
#End Region
#Region "Data of calling numbers"
#End Region
#Region "Trunks details"
#End Region

    ''' <summary>
    ''' Existence is checked first with a lookup by host name. A host that is found gets an update
    ''' and one that is not gets an insert. Errors are swallowed at each step, so a failed write
    ''' ends quietly and the counters keep the new call.
    ''' </summary>
    Public Sub UpdateDurationCallStation(ByVal udcDuration As String, ByVal udcTimeStart As Date, ByVal udcTimeEnd As Date)
        Dim voledbRdAux As OleDb.OleDbDataReader
        Dim voledbAux As OleDb.OleDbCommand
        Dim varSQLstat As String
        Dim varCadCampos1, varCadCampos2, varupddtCllQue1 As String
        Dim vslongParamTimeWaitingCall As Long
        Dim vsintLastStepUsed As Integer
        Dim vboolExistHostName As Boolean
        Dim vcntPredictiveDialerTotalDurationCallPrm As Long
        Dim vcmdODBCGetCurrentValues As System.Data.Odbc.OdbcCommand
        Dim varRdAuxOdbc As System.Data.Odbc.OdbcDataReader
        Dim varSQLstatOdbc As String
        Dim varSQLstatOdbcDml As String
        Dim vlstInsertParams As New List(Of String)
        Dim vlstUpdateParams As New List(Of String)
        vboolUpdateStatusCallStationRunning = True
        vsintLastStepUsed = 0
        varSQLstat = ""
        varSQLstatOdbc = ""
        varSQLstatOdbcDml = ""
        ' The seconds are taken from the two times, not from udcDuration. udcDuration is only
        ' stored as text in CllDur.
        vslongParamTimeWaitingCall = getElapsedTimeInSeconds(udcTimeStart, udcTimeEnd)
        ' This is a form-level running total, so each call of this method adds the call again.
        vcntPredictiveDialerTotalDurationCallConnected = vcntPredictiveDialerTotalDurationCallConnected + vslongParamTimeWaitingCall
        ' The average uses a floating division and is stored rounded into a Long. For example, 250
        ' seconds over 3 connected calls gives 83.33, which is kept as 83.
        vcntPredictiveDialerTotalDurationCallPrm = (vcntPredictiveDialerTotalDurationCallConnected / vcntPredictiveDialerTotalCallConnected)
        ' This column list is used only by the OleDb lookup query. It is cleared before the insert
        ' and update lists are built.
        varCadCampos1 = "HostName,Station,DplyNm,LoginUser,ExtNmTo,SlsmId,slsmn,Onln,TmCllSt,TmCllEn,CllDur,ttCll,ttDur,prmDur"
        Try
            Try
                ' Both settings must equal 1 to take the stored-procedure path. The branch ends
                ' with Exit Sub, so the OleDb code below runs only when either setting differs.
                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    'prc 94020dur using mode odbc only 
                    'Create and open the connection
                    'Verify if exists HOst name Call Station 
                    vsintLastStepUsed = 443
                    ' This is the ODBC call escape with one "?" marker. ODBC binds markers by
                    ' position, so the "@HostName" name is only a label.
                    varSQLstatOdbc = "{call spGetDurCllSttndtDlSHst94020 (?)}"
                    vcmdODBCGetCurrentValues = New System.Data.Odbc.OdbcCommand(varSQLstatOdbc, ModuloConexion.sqlConncnConCCDEx)
                    vcmdODBCGetCurrentValues.CommandType = System.Data.CommandType.StoredProcedure
                    Try
                        With vcmdODBCGetCurrentValues.Parameters.Add("@HostName", Odbc.OdbcType.NVarChar, 80)
                            .Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                        End With
                    Catch ex As Exception
                        vcmdODBCGetCurrentValues.Dispose()
                    End Try
                    Try
                        sqlConncnConCCDEx.Open()
                        ' The lookup procedure's rows are not read; only whether any row came back
                        ' decides update or insert.
                        varRdAuxOdbc = vcmdODBCGetCurrentValues.ExecuteReader
                        vsintLastStepUsed = 4
                        If varRdAuxOdbc.HasRows Then
                            vboolExistHostName = True
                        Else
                            vboolExistHostName = False
                        End If
                        ' If the open or the execute throws, vboolExistHostName keeps its default
                        ' False, so the code goes on to insert a row.
                        sqlConncnConCCDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                    'Update or insert values if not exists HOst name
                    If vboolExistHostName Then
                        'Update values
                        varSQLstatOdbcDml = "{call spSQLUpdateDurCllSttndtDlSHst94020 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                        ' Writes go through sqlConncnConCallCenterDEx, while the lookup used
                        ' sqlConncnConCCDEx.
                        vcmdODBCGetCurrentValues = New System.Data.Odbc.OdbcCommand(varSQLstatOdbcDml, ModuloConexion.sqlConncnConCallCenterDEx)
                        vcmdODBCGetCurrentValues.CommandType = System.Data.CommandType.StoredProcedure
                        Try
                            ' Fifteen parameters fill the fifteen markers strictly in the order
                            ' they are added here. This order must match the procedure's parameter
                            ' order; the names are not used for binding.
                            With vcmdODBCGetCurrentValues.Parameters.Add("@Station", Odbc.OdbcType.NVarChar, 80)
                                .Value = lblStationInf.Text.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@hostname", Odbc.OdbcType.NVarChar, 80)
                                .Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@dplynm", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipDisplayName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@loginuser", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipLoginUserId.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@extnmto", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipExtHostName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                                ' The row's timestamp is the moment of writing, not the call's
                                ' start or end.
                                .Value = Now
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@onln", Odbc.OdbcType.Bit)
                                .Value = vboolExtensionHostOnLine
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@status", Odbc.OdbcType.NVarChar, 120)
                                ' The status is always sent empty by this method.
                                .Value = ""
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@tmcllst", Odbc.OdbcType.DateTime)
                                .Value = udcTimeStart
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@tmcllen", Odbc.OdbcType.DateTime)
                                .Value = udcTimeEnd
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@clldur", Odbc.OdbcType.NVarChar, 80)
                                .Value = udcDuration.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@slsmid", Odbc.OdbcType.NVarChar, 6)
                                .Value = CCDExVariables.varSalesmanId.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                                .Value = CCDExVariables.varSalesmanName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@ttdur", Odbc.OdbcType.Int)
                                ' ttdur is the running total in seconds, sent as an Int.
                                .Value = vcntPredictiveDialerTotalDurationCallConnected
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@prmdur", Odbc.OdbcType.NVarChar, 80)
                                ' The rounded Long average is sent in a text parameter.
                                .Value = vcntPredictiveDialerTotalDurationCallPrm
                            End With
                        Catch ex As Exception
                            ' If building any parameter fails, nothing is written and the method
                            ' ends.
                            vcmdODBCGetCurrentValues.Dispose()
                            Exit Sub
                        End Try
                        Try
                            ' A failed execute is swallowed. The connection is closed on both the
                            ' success and the failure path.
                            sqlConncnConCallCenterDEx.Open()
                            vcmdODBCGetCurrentValues.ExecuteNonQuery()
                            sqlConncnConCallCenterDEx.Close()
                        Catch ex As Exception
                            sqlConncnConCallCenterDEx.Close()
                        End Try
                    Else
                        'Insert values
                        varSQLstatOdbcDml = "{call spSQLInsertDurCllSttndtDlSHst94020 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                        ' The insert sends the same fifteen values in the same order as the
                        ' update; only the procedure name differs.
                        vcmdODBCGetCurrentValues = New System.Data.Odbc.OdbcCommand(varSQLstatOdbcDml, ModuloConexion.sqlConncnConCallCenterDEx)
                        vcmdODBCGetCurrentValues.CommandType = System.Data.CommandType.StoredProcedure
                        Try
                            With vcmdODBCGetCurrentValues.Parameters.Add("@Station", Odbc.OdbcType.NVarChar, 80)
                                .Value = lblStationInf.Text.Trim
                            End With

                            With vcmdODBCGetCurrentValues.Parameters.Add("@hostname", Odbc.OdbcType.NVarChar, 80)
                                .Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@dplynm", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipDisplayName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@loginuser", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipLoginUserId.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@extnmto", Odbc.OdbcType.NVarChar, 160)
                                .Value = vstrVoIpSipExtHostName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                                .Value = Now
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@onln", Odbc.OdbcType.Bit)
                                .Value = vboolExtensionHostOnLine
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@status", Odbc.OdbcType.NVarChar, 120)
                                .Value = ""
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@tmcllst", Odbc.OdbcType.DateTime)
                                .Value = udcTimeStart
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@tmcllen", Odbc.OdbcType.DateTime)
                                .Value = udcTimeEnd
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@clldur", Odbc.OdbcType.NVarChar, 80)
                                .Value = udcDuration.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@slsmid", Odbc.OdbcType.NVarChar, 6)
                                .Value = CCDExVariables.varSalesmanId.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                                .Value = CCDExVariables.varSalesmanName.Trim
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@ttdur", Odbc.OdbcType.Int)
                                .Value = vcntPredictiveDialerTotalDurationCallConnected
                            End With
                            With vcmdODBCGetCurrentValues.Parameters.Add("@prmdur", Odbc.OdbcType.NVarChar, 80)
                                .Value = vcntPredictiveDialerTotalDurationCallPrm
                            End With
                        Catch ex As Exception
                            vcmdODBCGetCurrentValues.Dispose()
                            Exit Sub
                        End Try
                        Try
                            sqlConncnConCallCenterDEx.Open()
                            vcmdODBCGetCurrentValues.ExecuteNonQuery()
                            sqlConncnConCallCenterDEx.Close()
                        Catch ex As Exception
                            sqlConncnConCallCenterDEx.Close()
                        End Try
                    End If
                    'prc 94020dur using mode odbc only 
                    vsintLastStepUsed = 450
                    Exit Sub
                End If
                'Create and open the connection
                'Verify if exists HOst name Call Station 
                varSQLstat = "select " & varCadCampos1 & " from dtDlSHst94020 Where HostName = ?"
                Try
                    ' A new connection is placed in the form field on every call. If the
                    ' constructor throws, the connection already in the field is used.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                voledbAux = New OleDb.OleDbCommand(varSQLstat, OledbConnCCDEx1)
                voledbAux.CommandType = System.Data.CommandType.Text
                ' OleDb also binds "?" by position; this single parameter is the host name in the
                ' WHERE clause.
                voledbAux.Parameters.AddWithValue("?", CCDExVariables.varStrStationHostNameMonitoring.Trim)
                Try
                    OledbConnCCDEx1.Open()
                    voledbRdAux = voledbAux.ExecuteReader
                    vsintLastStepUsed = 4
                    If voledbRdAux.HasRows Then
                        vboolExistHostName = True
                    Else
                        vboolExistHostName = False
                    End If
                    OledbConnCCDEx1.Close()
                    voledbRdAux.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try
                ' All three strings are rebuilt from empty. Every fragment starts with a comma,
                ' and that leading comma is stripped before the SQL is built.
                varCadCampos1 = ""
                varCadCampos2 = ""
                varupddtCllQue1 = ""
                ' The seven identity columns go only into an insert. Each is bound as a "?"
                ' parameter, in the same order it is appended to vlstInsertParams.
                If Not vboolExistHostName Then
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",HostName"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(CCDExVariables.varStrStationHostNameMonitoring.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",Station"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(lblStationInf.Text.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",DplyNm"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(vstrVoIpSipDisplayName.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",LoginUser"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(vstrVoIpSipLoginUserId.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",ExtNmTo"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(vstrVoIpSipExtHostName.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",SlsmId"
                    varCadCampos2 = varCadCampos2 & ",?"
                    vlstInsertParams.Add(CCDExVariables.varSalesmanId.Trim)
                    'add values for insert
                    varCadCampos1 = varCadCampos1 & ",slsmn"
                    varCadCampos2 = varCadCampos2 & ",?"
                    ' Only this path upper-cases the salesman name; the stored-procedure path
                    ' sends it as trimmed.
                    vlstInsertParams.Add(CCDExVariables.varSalesmanName.Trim.ToUpper)
                End If
                'add values for insert
                'add values for update
                varCadCampos1 = varCadCampos1 & ",Onln"
                ' The Boolean is concatenated as the text True or False, straight into both the
                ' values list and the SET list.
                varCadCampos2 = varCadCampos2 & "," & vboolExtensionHostOnLine
                varupddtCllQue1 = varupddtCllQue1 & ", Onln = " & vboolExtensionHostOnLine
                'add values for update
                'add values for update
                varCadCampos1 = varCadCampos1 & ",TmCllSt"
                ' The dates are written into the SQL as quoted text in the current culture's
                ' format, so the database must be able to read that format.
                varCadCampos2 = varCadCampos2 & ",'" & udcTimeStart & "'"
                varupddtCllQue1 = varupddtCllQue1 & ", TmCllSt = '" & udcTimeStart & "'"
                varCadCampos1 = varCadCampos1 & ",TmCllEn"
                varCadCampos2 = varCadCampos2 & ",'" & udcTimeEnd & "'"
                varupddtCllQue1 = varupddtCllQue1 & ", TmCllEn = '" & udcTimeEnd & "'"
                varCadCampos1 = varCadCampos1 & ",CllDur"
                ' CllDur is the only field below that is bound as a parameter. Its value is
                ' appended to both lists so each "?" has a value in the matching position.
                varCadCampos2 = varCadCampos2 & ",?"
                vlstInsertParams.Add(udcDuration.Trim)
                varupddtCllQue1 = varupddtCllQue1 & ", CllDur = ?"
                vlstUpdateParams.Add(udcDuration.Trim)
                varCadCampos1 = varCadCampos1 & ",ttCll"
                ' The counters and the average are concatenated as plain digits, with no
                ' parameters.
                varCadCampos2 = varCadCampos2 & "," & vcntPredictiveDialerTotalCallConnected
                varupddtCllQue1 = varupddtCllQue1 & ", ttCll = " & vcntPredictiveDialerTotalCallConnected
                varCadCampos1 = varCadCampos1 & ",ttDur"
                varCadCampos2 = varCadCampos2 & "," & vcntPredictiveDialerTotalDurationCallConnected
                varupddtCllQue1 = varupddtCllQue1 & ", ttDur = " & vcntPredictiveDialerTotalDurationCallConnected
                varCadCampos1 = varCadCampos1 & ",prmDur"
                varCadCampos2 = varCadCampos2 & "," & vcntPredictiveDialerTotalDurationCallPrm
                varupddtCllQue1 = varupddtCllQue1 & ", prmDur = " & vcntPredictiveDialerTotalDurationCallPrm
                'add values for update
                If vboolExistHostName Then
                    ' The first character is always the comma. For example, ", Onln = True,
                    ' TmCllSt = '…'" becomes " Onln = True, TmCllSt = '…'".
                    If Strings.Left(varupddtCllQue1.Trim, 1) = "," Then
                        varupddtCllQue1 = Strings.Right(varupddtCllQue1.Trim, varupddtCllQue1.Length - 1)
                    End If
                    varSQLstat = "Update dtDlSHst94020 set " & varupddtCllQue1 & " where HostName = ?"
                    ' The host name is added after CllDur because its "?" in the WHERE clause
                    ' comes after CllDur's "?" in the SET clause.
                    vlstUpdateParams.Add(CCDExVariables.varStrStationHostNameMonitoring.Trim)
                    Try
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        ' If the write connection cannot be created, the method ends without
                        ' writing.
                        Exit Sub
                    End Try
                    voledbAux = New OleDb.OleDbCommand(varSQLstat, OledbConnCCDEx3)
                    voledbAux.CommandType = System.Data.CommandType.Text
                    ' The update has exactly two parameters, CllDur then HostName, in text order.
                    For Each vstrParamValue As String In vlstUpdateParams
                        voledbAux.Parameters.AddWithValue("?", vstrParamValue)
                    Next
                    'Insert status inside command object.
                    Try
                        OledbConnCCDEx3.Open()
                        voledbAux.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                        ' After a successful update the method ends. A failed update falls through
                        ' to the end with nothing logged.
                        Exit Sub
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                    End Try
                Else
                    'Insert cmd object with our values.
                    If Strings.Left(varCadCampos1.Trim, 1) = "," Then
                        ' After stripping, the insert lists 14 columns. Eight of them are "?"
                        ' markers (seven identity fields plus CllDur), which match the eight
                        ' entries of vlstInsertParams in order.
                        varCadCampos1 = Strings.Right(varCadCampos1.Trim, varCadCampos1.Length - 1)
                    End If
                    If Strings.Left(varCadCampos2.Trim, 1) = "," Then
                        varCadCampos2 = Strings.Right(varCadCampos2.Trim, varCadCampos2.Length - 1)
                    End If
                    ' The values are, in order, seven markers, the Onln text, the two quoted
                    ' dates, the CllDur marker, and three numbers.
                    varSQLstat = "Insert into dtDlSHst94020 ( " & varCadCampos1 & " )  values (" & varCadCampos2 & ")"
                    Try
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        Exit Sub
                    End Try
                    voledbAux = New OleDb.OleDbCommand(varSQLstat, OledbConnCCDEx3)
                    voledbAux.CommandType = System.Data.CommandType.Text
                    ' Every value is bound as text; the provider converts it to each column's
                    ' type.
                    For Each vstrParamValue As String In vlstInsertParams
                        voledbAux.Parameters.AddWithValue("?", vstrParamValue)
                    Next
                    'Insert status inside command object.
                    Try
                        OledbConnCCDEx3.Open()
                        voledbAux.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                    End Try
                End If
            Catch ex As Exception
                ' Any exception from the inner block ends the method here without writing to the
                ' log.
                Exit Sub
            End Try
        Catch ex As Exception
            Modgrl.UpdateLog("Error 650005 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True whenever the grid has at least one row and no exception occurs, whether or not
    ''' the call was found. It returns False for an empty grid or after a logged exception. An index
    ''' outside gArrayCallIdIncomingCallList throws on the first comparison, so the error is logged
    ''' and False is returned.
    ''' </summary>
    Public Function AssignSelectedIncomingCallRemote(ByVal ascSelectedIndex As Integer) As Boolean
        Dim vintRowIndex As Integer
        Dim vboolRowSelected As Boolean
        vintRowIndex = 0
        Try
            vboolRowSelected = False
            If Me.dgrdGrdIncomingCall.Rows.Count > 0 Then
                'Selection row command in datagrid
                For vintRowIndex = 0 To Me.dgrdGrdIncomingCall.Rows.Count - 1
                    ' ascSelectedIndex is the call's index in the incoming-call lists, not its grid
                    ' row: the row is the one holding that call id (cell 2).
                    If CStr(Me.dgrdGrdIncomingCall.Rows(vintRowIndex).Cells(2).Value) = gArrayCallIdIncomingCallList(ascSelectedIndex).Trim Then
                        'flag that contact Found and Selected
                        Me.dgrdGrdIncomingCall.Rows(vintRowIndex).Selected = True
                        ' The current cell is moved to the first column of the matched row, which
                        ' also scrolls that row into view.
                        Me.dgrdGrdIncomingCall.CurrentCell = Me.dgrdGrdIncomingCall.Rows(vintRowIndex).Cells(0)
                        vboolRowSelected = True
                        ' Only the first row with a matching call id is selected.
                        Exit For
                    End If
                Next
                ' A call not in the grid selects row 0 instead. An empty grid selects nothing and
                ' the function returns False.
                If Not vboolRowSelected Then
                    'flag that contact Found and Selected
                    Me.dgrdGrdIncomingCall.Rows(0).Selected = True
                    ' This fallback runs only when the grid has rows but none holds the call id.
                    Me.dgrdGrdIncomingCall.CurrentCell = Me.dgrdGrdIncomingCall.Rows(0).Cells(0)
                    vboolRowSelected = True
                End If
            End If
        Catch ex As Exception
            Modgrl.UpdateLog("Error 650005 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        ' The result tells the caller whether a row was selected, not whether the call was found.
        AssignSelectedIncomingCallRemote = vboolRowSelected
    End Function
    ''' <summary>
    ''' Each tick refreshes the talk-time label and, while wrap-up is on, compares the elapsed
    ''' wrap-up seconds with m_vlongAgentWrapupTime. When the limit is reached it ends the wrap-up;
    ''' otherwise it shows the count on a blinking label.
    ''' </summary>
    Private Sub TimerWrapup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWrapup.Tick
        Try
            'Eval flag set from campaign parameters
            If Not m_vboolAgentWrapupTimeEnabledCampaign Then Exit Sub
            'Eval flag set from campaign parameters
            If vboolStartClockTalkTime Then
                ' "hh" is the 12-hour clock without AM or PM, and the label shows the current
                ' clock time, not an elapsed time.
                lblTalkTime.Text = Now.ToString("hh:mm:ss")
            Else
                lblTalkTime.Text = ""
            End If
            ' The timer is stopped while this tick works, which matters because
            ' fSetWrapupTimeOnOffParams sleeps for 1.5 seconds. If an exception occurs, the
            ' Enabled = True at the end is skipped, so the timer stays off.
            TimerWrapup.Enabled = False
            'verify if the wrap up time is on
            If m_vboolAgentWrapupTimeOn Then
                ' The two dates themselves are compared, date and all, so a wrap-up that runs
                ' past one o'clock or midnight counts its seconds as at any other hour.
                m_vstrDurationForWrapupTimeStart = ConnModule.ElapsedTimeMS(m_vdteWrapupTimeStart, Now)
                ' The elapsed text is parsed with CDate, and only its hour, minute and second
                ' parts are summed into seconds. For example, 00:01:30 gives 90.
                m_vlongTimeForWrapupTimeStart = Abs(Hour(CDate(m_vstrDurationForWrapupTimeStart)) * 3600 + Minute(CDate(m_vstrDurationForWrapupTimeStart)) * 60 + Second(CDate(m_vstrDurationForWrapupTimeStart)))
                ' When the seconds reach the limit, wrap-up ends. For example, with a limit of 60,
                ' a count of 60 ends it while 59 keeps the panel showing.
                If m_vlongTimeForWrapupTimeStart >= m_vlongAgentWrapupTime Then
                    m_vboolAgentWrapupTimeOn = False
                    tlpWrapTime.Visible = False
                    'Verify if the wrap up time was set by parameters
                    If m_vboolAgentWrapupTimeEnabledParams Then
                        'Verify if the wrap up time was conigured on
                        If m_vlongAgentWrapupTimeParam2.Trim <> "" Then
                            'Set filed n the Call Center/CRM db on or off
                            fSetWrapupTimeOnOffParams(m_vlongAgentWrapupTimeParam2)
                        End If
                    Else
                        ' Without a parameter-driven setting, the end of wrap-up is reported as a
                        ' station status instead.
                        m_vboolAgentOffLineWrapupTimeOn = False
                        'Verify if the queue time was on
                        If m_vboolAgentOffLineQueueTimeOn Then
                            ' An agent still in the offline queue is reported as "Offline Queue";
                            ' otherwise the status is "Restarting".
                            UpdateStatusCallStationMon2("Offline Queue")
                        Else
                            UpdateStatusCallStationMon2("Restarting")
                        End If
                    End If
                    ' Clearing this flag lets a new wrap-up be started for the next call.
                    m_vboolAgentWrapupTimeAllreadyStarted = False
                Else
                    ' The panel is positioned and brought to the front only on the first tick that
                    ' finds it hidden.
                    If Not tlpWrapTime.Visible Then
                        tlpWrapTime.BringToFront()
                        tlpWrapTime.Top = 235
                        tlpWrapTime.Left = 10
                        tlpWrapTime.Visible = True
                    End If
                    ' The label shows whole seconds, for example "Wrap-up Elapsed Time : 42".
                    lblWrapTime.Text = "Wrap-up Elapsed Time : " & m_vlongTimeForWrapupTimeStart
                    ' The colour alternates between black and red on each tick. Any other colour
                    ' is left unchanged and does not blink.
                    If lblWrapTime.ForeColor = Color.Black Then
                        lblWrapTime.ForeColor = Color.Red
                    Else
                        If lblWrapTime.ForeColor = Color.Red Then
                            lblWrapTime.ForeColor = Color.Black
                        End If
                    End If
                End If
            End If
            ' The timer is restarted on every path that reaches this line, including after wrap-up
            ' has ended.
            TimerWrapup.Enabled = True
        Catch ex As Exception
            Modgrl.UpdateLog("Error 210005 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Ends wrap-up at once with the same flag changes and the same reporting as the timer uses
    ''' when the limit is reached.
    ''' </summary>
    Private Sub btnRestartWrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestartWrap.Click
        Try
            ' Acts only when the button text is "Restart".
            If btnRestartWrap.Text.Trim = "Restart" Then
                ' Turning this flag off makes later ticks skip the elapsed-time check.
                m_vboolAgentWrapupTimeOn = False
                m_vboolAgentWrapupTimeAllreadyStarted = False
                tlpWrapTime.Visible = False
                'Verify if the wrap up time was set by parameters
                If m_vboolAgentWrapupTimeEnabledParams Then
                    'Verify if the wrap up time was conigured on
                    If m_vlongAgentWrapupTimeParam2.Trim <> "" Then
                        'Set filed n the Call Center/CRM db on or off
                        fSetWrapupTimeOnOffParams(m_vlongAgentWrapupTimeParam2)
                    End If
                Else
                    m_vboolAgentOffLineWrapupTimeOn = False
                    'Verify if the queue time was on
                    If m_vboolAgentOffLineQueueTimeOn Then
                        UpdateStatusCallStationMon2("Offline Queue")
                    Else
                        UpdateStatusCallStationMon2("Restarting")
                    End If
                End If
            End If
        Catch ex As Exception
            Modgrl.UpdateLog("Error 210005 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Sends the configured wrap-up command through DialDirectSend. It does nothing when given
    ''' blank text.
    ''' </summary>
    Private Sub fSetWrapupTimeOnOffParams(ByVal swtParam As String)
        Dim varSQLCmdDmlParams As String
        varSQLCmdDmlParams = ""
        If swtParam.Trim = "" Then Exit Sub
        Try
            ' The command is the parameter, two commas and the SIP login user. For example, "P"
            ' and "U" give "P,,U".
            varSQLCmdDmlParams = swtParam.Trim & ",," & vstrVoIpSipLoginUserId.Trim
            DialDirectSend(varSQLCmdDmlParams)
            ' This sleep blocks the calling thread for 1.5 seconds. Both callers in this file are
            ' form event handlers, so the form stops responding for that time.
            System.Threading.Thread.Sleep(1500)
        Catch ex As Exception
            Modgrl.UpdateLog("Error 210005 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected line's client data into the xv fields and records today as the last-call
    ''' date for that phone number. It does this only while the dialer is dialing and the number is
    ''' long enough to dial.
    ''' </summary>
    Public Sub UpdateDataPhoneCalled()
        Try
            'Verify if the phone cell phone has all numbers needed
            If varPDPhoneClientCallingNow(cboLineSel.SelectedIndex).Trim.Length < CCDExVariables.vglobalPhoneLenghtToDial Or Not CCDExVariables.gmboolvarDialerDialingCall Then
                Exit Sub
            End If
            'Verify if the combo Lineas is not empty
            If cboLineSel.SelectedIndex = -1 Then Exit Sub
            'Take values for call
            xvcallingNumber = varPDPhoneClientCallingNow(cboLineSel.SelectedIndex)
            ' All the client arrays are read with the same index, so they must be filled in
            ' parallel for each line.
            xvcallingname = varPDNameClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingstate = varPDStateClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingStatusClient = varPDStatusClientCallingNow(cboLineSel.SelectedIndex)
            xvcallingGroupClient = varPDGroupClientCallingNow(cboLineSel.SelectedIndex)
            ' The invariant culture keeps the "/" of the format, so the stored text is the same
            ' on every machine.
            Me.SetClientDataField(xvcallingNumber.Trim, "ph", "lstdtcll", Now.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
            'Update Call Center/CRM database for field lastdatecall
            CCDExVariables.varStrStatusUserAccionFromDialerAuto = ""
        Catch ex As Exception
            ' After an exception the xv fields may hold a mix of old and new values, because they
            ' are assigned one by one.
            Modgrl.UpdateLog("Error 340006 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
End Class
