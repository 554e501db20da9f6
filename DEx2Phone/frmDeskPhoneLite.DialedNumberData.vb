' Copies one call-list row's client details into variables for the current call, and records the
' last list position dialed, with list totals, for a key built from station, group, status, agent,
' state and campaign. SetClientDataFields reads cells of dgrdCallList at configured column
' positions. It writes each value to a shared CCDExVariables field and also to the slot chosen by
' cboLineSel.SelectedIndex in a matching per-line array. SaveLastNumberDialed uses two
' CCDExVariables flags to choose between ODBC stored procedures and OleDb text SQL, checks whether
' a row exists for the six-part key, and then either updates that row or inserts one. Both methods
' catch their exceptions and write them to logcall.log instead of raising them to callers.
Imports System.IO.FileStream
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Windows.Forms.ListView
Imports AxVAXSIPUSERAGENTOCXLib

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form


    'Save Client Information into a variable during being on call start

    'Campaign Variable

    Public Sub SetClientDataFields(ByVal sdfRowDialedNumbers As Long)
        ' Each value is the cell at the given row and a configured column position, trimmed. Any
        ' exception ends the copy at that point and is logged. Fields assigned before it hold the
        ' new row's values, while later fields keep whatever the previous call left in them.
        Try
            ' Convert.ToString turns a Nothing cell into an empty string, so the name, state, zip,
            ' address and city fields accept empty cells. The later fields call .ToString() on the
            ' cell, which throws on Nothing. CInt throws OverflowException for a row number beyond
            ' the Integer range.
            CCDExVariables.varNameClientCallingNow = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionNameClientList)))
            ' Only the per-line copy of the name goes through ClearInvalidCharFromName; the shared
            ' copy keeps the trimmed cell text. With no line selected, SelectedIndex is -1 and
            ' this first array write throws, so only the shared name has been set when the error
            ' is logged.
            varPDNameClientCallingNow(cboLineSel.SelectedIndex) = ClearInvalidCharFromName(Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionNameClientList))))
            CCDExVariables.varStateClientCallingNow = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionStateClientList)))
            varPDStateClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionStateClientList)))
            CCDExVariables.varZipCodeClientCallingNow = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionZipCodeClientList)))
            varPDZipCodeClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionZipCodeClientList)))
            ' The zip code is kept a third time in this form field, beside the shared and per-line
            ' copies.
            vstrtxtCallingZipCode = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionZipCodeClientList)))
            CCDExVariables.varAddressClientCallingNow = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAddressClientList)))
            varPDAddressClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAddressClientList)))
            CCDExVariables.varCityClientCallingNow = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionCityClientList)))
            varPDCityClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionCityClientList)))
            ' Date and order fields are stored as the cell's text form; nothing here parses or
            ' checks them as dates.
            CCDExVariables.varNextDateToCallClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionNextDateToCallClientList).ToString().Trim()
            varPDNextDateToCallClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionNextDateToCallClientList).ToString().Trim()
            CCDExVariables.varLastDateToCallClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastDateToCallClientList).ToString().Trim()
            varPDLastDateToCallClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastDateToCallClientList).ToString().Trim()
            CCDExVariables.varLastDateOrderClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastDateOrderClientList).ToString().Trim()
            varPDLastDateOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastDateOrderClientList).ToString().Trim()
            CCDExVariables.varLastItemOrderClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastItemOrderClientList).ToString().Trim()
            varPDLastItemOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastItemOrderClientList).ToString().Trim()
            CCDExVariables.varLastRxOrderClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastRxOrderClientList).ToString().Trim()
            varPDLastRxOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastRxOrderClientList).ToString().Trim()
            CCDExVariables.varLastStoreOrderClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastStoreOrderClientList).ToString().Trim()
            varPDLastStoreOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastStoreOrderClientList).ToString().Trim()
            CCDExVariables.varLastTrackIdOrderClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastTrackIdOrderClientList).ToString().Trim()
            varPDLastTrackIdOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionLastTrackIdOrderClientList).ToString().Trim()
            CCDExVariables.varGroupClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionGroupClientList).ToString().Trim()
            varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionGroupClientList).ToString().Trim()
            CCDExVariables.varStatusClientCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionStatusClientList).ToString().Trim()
            varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionStatusClientList).ToString().Trim()
            ' Email, fax and contact go to form fields and their per-line arrays, not to
            ' CCDExVariables.
            vvarClientEmailCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionEmailClientList).ToString().Trim()
            vvarPDClientEmailCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionEmailClientList).ToString().Trim()
            vvarClientFaxCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionFaxClientList).ToString().Trim()
            vvarPDClientFaxCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionFaxClientList).ToString().Trim()
            vvarClientContactCallingNow = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionContactClientList).ToString().Trim()
            vvarPDClientContactCallingNow(cboLineSel.SelectedIndex) = dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionContactClientList).ToString().Trim()
            ' Only this exact profile text loads the amount fields. Other profiles leave the
            ' amounts from the previous call unchanged, and the amounts have no per-line copies.
            If vboolProfileCampaign = "Debt Collection Profile" Then
                ' CDbl parses the trimmed text with the current culture, so "1250.50" gives 1250.5
                ' where "." is the decimal separator. Empty or non-numeric text throws
                ' InvalidCastException, which skips the remaining amounts and is logged.
                vvarClientAmount030CallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmount030ClientList).ToString().Trim())
                vvarClientAmount3160CallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmount3160ClientList).ToString().Trim())
                vvarClientAmount6190CallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmount6190ClientList).ToString().Trim())
                vvarClientAmount91120CallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmount91120ClientList).ToString().Trim())
                vvarClientAmountm120CallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmountm120ClientList).ToString().Trim())
                vvarClientAmountTotalCallingNow = CDbl(dgrdCallList(CInt(sdfRowDialedNumbers), vIntPositionAmountTotalClientList).ToString().Trim())
            End If
        Catch ex As Exception
            ' The exception is logged and not rethrown, so a caller cannot tell that the copy
            ' stopped partway.
            Modgrl.WriteLogFilesACD("logcall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The six key strings are trimmed at every use, so padded and unpadded inputs address the same
    ''' row. The three totals arrive as strings and are converted to numbers only when the statement
    ''' runs. Any failure while opening a connection or executing a command is rethrown to the outer
    ''' handler, which logs it.
    ''' </summary>
    Public Sub SaveLastNumberDialed(ByVal sldStation As String, ByVal sldGroupStation As String, ByVal sldGroupStatus As String, ByVal sldAgentId As String, ByVal sldState As String, ByVal sldCampaign As String, ByVal sldNumberIndex As Long, ByVal sldTotalList As String, ByVal sldTotalCalled As String, ByVal sldTotalPending As String, ByVal sldAgentName As String, ByVal sldTotalPaginationUploaded As Long)
        ' Starts as False and is set only by the existence check of whichever path runs.
        Dim blnExists As Boolean
        Dim strSql As String = ""
        Dim drOdbc As OdbcDataReader
        Dim drOleDb As OleDbDataReader
        Dim strFields As String
        Dim strValues As String
        Dim strSetValues As String
        Dim cmdCheck As OdbcCommand
        Dim prmCheck As OdbcParameter
        Dim cmdUpdate As OdbcCommand
        Dim prmUpdate As OdbcParameter
        Dim cmdInsert As OdbcCommand
        Dim prmInsert As OdbcParameter
        Dim cmdCheckAccess As OleDbCommand
        Dim cmdUpdateAccess As OleDbCommand
        Dim cmdInsertAccess As OleDbCommand
        Try
            ' Both flags must equal 1 for the ODBC stored-procedure path; And evaluates both
            ' sides. For example, flags (1, 0) or (0, 1) fall through to the OleDb text-SQL path.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC call escape syntax with six ? markers. The ODBC provider binds parameters
                ' by position, so the order of the Add calls, not the @names, must match the
                ' procedure's parameter order.
                strSql = "{call spGetLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?)}"
                ' The existence check runs on the sqlConncnConCCDExStatus connection, while the
                ' update and insert below run on sqlConncnConCallCenterDEx. Each shared connection
                ' is opened and closed around its own command.
                cmdCheck = New OdbcCommand(strSql, ModuloConexion.sqlConncnConCCDExStatus)
                cmdCheck.CommandType = CommandType.StoredProcedure
                Try
                    ' This catch is empty, so a failure while adding a parameter is ignored and
                    ' the check still runs with the parameters added so far.
                    prmCheck = cmdCheck.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                    prmCheck.Value = sldStation.Trim()
                    prmCheck = cmdCheck.Parameters.Add("@GrpSt", OdbcType.NVarChar, 80)
                    prmCheck.Value = sldGroupStation.Trim()
                    prmCheck = cmdCheck.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                    prmCheck.Value = sldGroupStatus.Trim()
                    prmCheck = cmdCheck.Parameters.Add("@SlsmId", OdbcType.NVarChar, 6)
                    prmCheck.Value = sldAgentId.Trim()
                    prmCheck = cmdCheck.Parameters.Add("@St", OdbcType.NVarChar, 60)
                    prmCheck.Value = sldState.Trim()
                    prmCheck = cmdCheck.Parameters.Add("@Cmpng", OdbcType.NVarChar, 80)
                    prmCheck.Value = sldCampaign.Trim()
                Catch ex As Exception
                End Try
                Try
                    ModuloConexion.sqlConncnConCCDExStatus.Open()
                    ' Only whether at least one row comes back matters; no column of the result is
                    ' read.
                    drOdbc = cmdCheck.ExecuteReader()
                    If drOdbc.HasRows Then
                        blnExists = True
                    Else
                        blnExists = False
                    End If
                    ' The connection is closed on both success and failure. The rethrow sends the
                    ' error to the outer handler, so no update or insert follows a failed check.
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                    Throw
                End Try
                If blnExists Then
                    ' Twelve markers: the six values (index, date, three totals, pagination)
                    ' first, then the six key fields, which is the order of the Add calls below.
                    strSql = "{call spUpdateSQLLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?,?,?,?,?,?,?)}"
                    cmdUpdate = New OdbcCommand(strSql, ModuloConexion.sqlConncnConCallCenterDEx)
                    cmdUpdate.CommandType = CommandType.StoredProcedure
                    Try
                        prmUpdate = cmdUpdate.Parameters.Add("@lstNo", OdbcType.Int)
                        prmUpdate.Value = sldNumberIndex
                        prmUpdate = cmdUpdate.Parameters.Add("@dt", OdbcType.DateTime)
                        ' Now is the local clock of the machine running the form.
                        prmUpdate.Value = Now
                        prmUpdate = cmdUpdate.Parameters.Add("@ttLst", OdbcType.Double)
                        ' A string is assigned to a Double parameter. Non-numeric text fails only
                        ' at execution, and that failure is rethrown and logged.
                        prmUpdate.Value = sldTotalList
                        prmUpdate = cmdUpdate.Parameters.Add("@ttClled", OdbcType.Double)
                        prmUpdate.Value = sldTotalCalled
                        prmUpdate = cmdUpdate.Parameters.Add("@ttPdte", OdbcType.Double)
                        prmUpdate.Value = sldTotalPending
                        prmUpdate = cmdUpdate.Parameters.Add("@lstPgnTt", OdbcType.Int)
                        prmUpdate.Value = sldTotalPaginationUploaded
                        prmUpdate = cmdUpdate.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                        prmUpdate.Value = sldStation.Trim()
                        prmUpdate = cmdUpdate.Parameters.Add("@GrpSt", OdbcType.NVarChar, 80)
                        prmUpdate.Value = sldGroupStation.Trim()
                        prmUpdate = cmdUpdate.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                        prmUpdate.Value = sldGroupStatus.Trim()
                        prmUpdate = cmdUpdate.Parameters.Add("@SlsmId", OdbcType.NVarChar, 6)
                        prmUpdate.Value = sldAgentId.Trim()
                        prmUpdate = cmdUpdate.Parameters.Add("@St", OdbcType.NVarChar, 60)
                        prmUpdate.Value = sldState.Trim()
                        prmUpdate = cmdUpdate.Parameters.Add("@Cmpng", OdbcType.NVarChar, 80)
                        prmUpdate.Value = sldCampaign.Trim()
                    Catch ex As Exception
                        ' If any parameter cannot be added, the command is disposed and the method
                        ' returns without writing anything or logging.
                        cmdUpdate.Dispose()
                        Return
                    End Try
                    Try
                        ModuloConexion.sqlConncnConCallCenterDEx.Open()
                        cmdUpdate.ExecuteNonQuery()
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try
                Else
                    ' The insert procedure takes the same twelve parameters in the same order as
                    ' the update procedure.
                    strSql = "{call spInsertSQLLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?,?,?,?,?,?,?)}"
                    cmdInsert = New OdbcCommand(strSql, ModuloConexion.sqlConncnConCallCenterDEx)
                    cmdInsert.CommandType = CommandType.StoredProcedure
                    Try
                        prmInsert = cmdInsert.Parameters.Add("@lstNo", OdbcType.Int)
                        prmInsert.Value = sldNumberIndex
                        prmInsert = cmdInsert.Parameters.Add("@dt", OdbcType.DateTime)
                        prmInsert.Value = Now
                        prmInsert = cmdInsert.Parameters.Add("@ttLst", OdbcType.Double)
                        prmInsert.Value = sldTotalList
                        prmInsert = cmdInsert.Parameters.Add("@ttClled", OdbcType.Double)
                        prmInsert.Value = sldTotalCalled
                        prmInsert = cmdInsert.Parameters.Add("@ttPdte", OdbcType.Double)
                        prmInsert.Value = sldTotalPending
                        prmInsert = cmdInsert.Parameters.Add("@lstPgnTt", OdbcType.Int)
                        prmInsert.Value = sldTotalPaginationUploaded
                        prmInsert = cmdInsert.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                        prmInsert.Value = sldStation.Trim()
                        prmInsert = cmdInsert.Parameters.Add("@GrpSt", OdbcType.NVarChar, 80)
                        prmInsert.Value = sldGroupStation.Trim()
                        prmInsert = cmdInsert.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                        prmInsert.Value = sldGroupStatus.Trim()
                        prmInsert = cmdInsert.Parameters.Add("@SlsmId", OdbcType.NVarChar, 6)
                        prmInsert.Value = sldAgentId.Trim()
                        prmInsert = cmdInsert.Parameters.Add("@St", OdbcType.NVarChar, 60)
                        prmInsert.Value = sldState.Trim()
                        prmInsert = cmdInsert.Parameters.Add("@Cmpng", OdbcType.NVarChar, 80)
                        prmInsert.Value = sldCampaign.Trim()
                    Catch ex As Exception
                        cmdInsert.Dispose()
                        Return
                    End Try
                    Try
                        ModuloConexion.sqlConncnConCallCenterDEx.Open()
                        cmdInsert.ExecuteNonQuery()
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try
                End If
            Else
                ' sqlString is a form member, not a local variable; it is reused for the update or
                ' insert text below. OleDb also binds ? markers by position.
                sqlString = "select * from dtDlLstD94001 where cab = ? and GrpSt = ? and sttus = ? and SlsmId = ? and St = ? and Cmpng = ?"
                Try
                    ' A new connection is created on each call from gStrConnectionStringDB1 and
                    ' stored in the module field. The empty catch ignores a constructor failure,
                    ' and the command then uses whatever that field holds.
                    ModuloConexion.OledbConnCCDEx4 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                cmdCheckAccess = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx4)
                cmdCheckAccess.CommandType = CommandType.Text
                ' The six AddWithValue calls must stay in the same order as the six ? markers in
                ' the WHERE clause; the @names are only labels.
                cmdCheckAccess.Parameters.AddWithValue("@cab", sldStation.Trim())
                cmdCheckAccess.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim())
                cmdCheckAccess.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim())
                cmdCheckAccess.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim())
                cmdCheckAccess.Parameters.AddWithValue("@St", sldState.Trim())
                cmdCheckAccess.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim())
                Try
                    ModuloConexion.OledbConnCCDEx4.Open()
                    drOleDb = cmdCheckAccess.ExecuteReader()
                    If drOleDb.HasRows Then
                        blnExists = True
                    Else
                        blnExists = False
                    End If
                    ' The connection is closed before the reader.
                    ModuloConexion.OledbConnCCDEx4.Close()
                    drOleDb.Close()
                Catch ex As Exception
                    ModuloConexion.OledbConnCCDEx4.Close()
                    Throw
                End Try
                If blnExists Then
                    strSetValues = ""
                    ' Each SET item is prefixed with ", ", and the leading comma is stripped
                    ' afterwards. lstNo and lstPgnTt are written into the SQL as number text from
                    ' CStr, not as parameters.
                    strSetValues = strSetValues & ", lstNo = " & CStr(sldNumberIndex)
                    ' The date text from FormatDateInUse is inserted into the SQL literally, so
                    ' any delimiters must come from that function. As a side effect, the shared
                    ' m_gvstrTodayDate is updated here.
                    CCDExVariables.m_gvstrTodayDate = ConnModule.FormatDateInUse(Now)
                    strSetValues = strSetValues & ", dt = " & CCDExVariables.m_gvstrTodayDate
                    strSetValues = strSetValues & ", ttLst = ?"
                    strSetValues = strSetValues & ", ttClled = ?"
                    strSetValues = strSetValues & ", ttPdte = ?"
                    strSetValues = strSetValues & ", lstPgnTt = " & CStr(sldTotalPaginationUploaded)
                    ' Trace: the list starts ", lstNo = 7, dt = ...". Its first character is a
                    ' comma, so Right with Length - 1 drops it and leaves " lstNo = 7, dt = ...".
                    If Strings.Left(strSetValues.Trim(), 1) = "," Then
                        strSetValues = Strings.Right(strSetValues.Trim(), strSetValues.Length - 1)
                    End If
                    ' Three markers in SET plus six in WHERE give nine, matching the nine
                    ' AddWithValue calls below in order.
                    sqlString = "Update dtDlLstD94001 set " & strSetValues & " where cab = ? and GrpSt = ? and sttus = ? and SlsmId = ? and St = ? and Cmpng = ?"
                    Try
                        ' If this connection cannot be created, the method returns without
                        ' updating and without logging.
                        ModuloConexion.OledbConnCCDEx3 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        Return
                    End Try
                    cmdUpdateAccess = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx3)
                    cmdUpdateAccess.CommandType = CommandType.Text
                    ' The totals are passed as trimmed strings, and the provider converts them to
                    ' the column types when the statement executes.
                    cmdUpdateAccess.Parameters.AddWithValue("@ttLst", sldTotalList.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@ttClled", sldTotalCalled.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@ttPdte", sldTotalPending.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@cab", sldStation.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@St", sldState.Trim())
                    cmdUpdateAccess.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim())
                    Try
                        ModuloConexion.OledbConnCCDEx3.Open()
                        cmdUpdateAccess.ExecuteNonQuery()
                        ModuloConexion.OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        ModuloConexion.OledbConnCCDEx3.Close()
                        Throw
                    End Try
                Else
                    ' The column list and the value list are built in step. Every column added
                    ' here needs exactly one value entry at the same position.
                    strFields = "cab"
                    strValues = "?"
                    strFields = strFields & ",GrpSt"
                    strValues = strValues & ",?"
                    strFields = strFields & ",sttus"
                    strValues = strValues & ",?"
                    strFields = strFields & ",SlsmId"
                    strValues = strValues & ",?"
                    ' slsmn is written only on this insert path, from sldAgentName. The Access
                    ' update path leaves that column unchanged.
                    strFields = strFields & ",slsmn"
                    strValues = strValues & ",?"
                    strFields = strFields & ",St"
                    strValues = strValues & ",?"
                    strFields = strFields & ",Cmpng"
                    strValues = strValues & ",?"
                    strFields = strFields & ",lstNo"
                    ' Example: with index 42 and pagination 3, the value list becomes
                    ' "?,?,?,?,?,?,?,42,<date>,?,?,?,3".
                    strValues = strValues & "," & CStr(sldNumberIndex)
                    CCDExVariables.m_gvstrTodayDate = ConnModule.FormatDateInUse(Now)
                    strFields = strFields & ",dt"
                    strValues = strValues & "," & CCDExVariables.m_gvstrTodayDate
                    strFields = strFields & ",ttLst"
                    strValues = strValues & ",?"
                    strFields = strFields & ",ttClled"
                    strValues = strValues & ",?"
                    strFields = strFields & ",ttPdte"
                    strValues = strValues & ",?"
                    strFields = strFields & ",lstPgnTt"
                    strValues = strValues & "," & CStr(sldTotalPaginationUploaded)
                    If Strings.Left(strFields.Trim(), 1) = "," Then
                        strFields = Strings.Right(strFields.Trim(), strFields.Length - 1)
                    End If
                    If Strings.Left(strValues.Trim(), 1) = "," Then
                        strValues = Strings.Right(strValues.Trim(), CInt(CDbl(strValues.Trim()) - 1))
                    End If
                    ' The statement has ten ? markers: seven for the key fields and the agent
                    ' name, and three for the totals.
                    sqlString = "Insert into dtDlLstD94001 ( " & strFields & " )  values (" & strValues & ")"
                    Try
                        ModuloConexion.OledbConnCCDEx3 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception
                        Return
                    End Try
                    cmdInsertAccess = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx3)
                    cmdInsertAccess.CommandType = CommandType.Text
                    ' These ten values must follow the marker order exactly. The agent name is the
                    ' fifth, between SlsmId and St.
                    cmdInsertAccess.Parameters.AddWithValue("@cab", sldStation.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@slsmn", sldAgentName.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@St", sldState.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@ttLst", sldTotalList.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@ttClled", sldTotalCalled.Trim())
                    cmdInsertAccess.Parameters.AddWithValue("@ttPdte", sldTotalPending.Trim())
                    Try
                        ModuloConexion.OledbConnCCDEx3.Open()
                        cmdInsertAccess.ExecuteNonQuery()
                        ModuloConexion.OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        ModuloConexion.OledbConnCCDEx3.Close()
                        Throw
                    End Try
                End If
            End If
            ' This does not run after an early Return, or after a failed lookup, update or insert,
            ' which is passed to the outer handler.
            vstrtxtLastNumberDialed = CStr(sldNumberIndex)
        Catch ex As Exception
            ' Every rethrown database error from either path ends up here. It is written to
            ' logcall.log and not raised to the caller.
            Modgrl.WriteLogFilesACD("logcall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString())
        End Try
    End Sub

End Class
