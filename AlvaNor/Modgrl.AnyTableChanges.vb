' Reads and writes single column values in arbitrary tables named by the caller, and reads the
' company name from table dtCfCpny35100. Each method takes one of two routes. When both module
' flags equal 1, it calls a stored procedure over ODBC on the shared connection sqlConncnConCCDEx.
' Otherwise it builds SQL text and runs it through a new OLE DB connection stored in the module
' field OledbConnCCDEx1, made from gStrConnectionStringDB1. Table and column names are placed
' directly into the SQL text, while values travel as positional parameters. No method throws: OLE
' DB failures are written to logAcd.log, and ODBC execution failures end without a log entry.
Partial Module Modgrl

    ''' <summary>
    ''' Returns column bpnCampo from the rows where both field/value pairs match. Each row read
    ''' overwrites the result, so with several matches the last row read wins, and a null or empty
    ''' column gives "". bpnType only chooses what is returned when no row matches or a read fails.
    ''' For example, bpnType 3 with no matching row returns 0.
    ''' </summary>
    Public Function FindId2FieldValueVariantAnyTable(ByVal bnpIndexField1 As String, ByVal bnpIndexField2 As String, ByVal bnpIndexValue1 As String, ByVal bnpIndexValue2 As String, ByVal bpnCampo As String, ByVal bpnTable As String, Optional ByVal bpnType As Integer = 0) As Object
        Dim Fldrta As Object
        Dim mstSQLstmt As String = ""
        Dim mRsOdbc As Odbc.OdbcDataReader
        Dim mRsOledb As OleDb.OleDbDataReader
        Dim strSQL As String = ""
        ' Default result by bpnType: 1 and 2 give -1, 3 gives 0, 4 gives False, and 0 or any other
        ' value gives "".
        Select Case bpnType
            Case 0
                Fldrta = ""
            Case 1
                Fldrta = -1
            Case 2
                Fldrta = -1
            Case 3
                Fldrta = 0
            Case 4
                Fldrta = False
            Case Else
                Fldrta = ""
        End Select
        Dim max As Integer = 0
        Try

            ' Both flags must equal 1 to use the stored procedure route; any other combination
            ' falls through to the OLE DB text query.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC binds the seven placeholders by position, so the parameters must be added
                ' in exactly this order; their names are only labels.
                mstSQLstmt = "{call spGetSQLTablesDetailFields2Param (?,?,?,?,?,?,?)}"
                Dim cmSQLStmt As Odbc.OdbcCommand
                Dim parmX As Odbc.OdbcParameter
                cmSQLStmt = New Odbc.OdbcCommand(mstSQLstmt, sqlConncnConCCDEx)
                cmSQLStmt.CommandType = CommandType.StoredProcedure
                Try
                    parmX = cmSQLStmt.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bpnTable.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldSelect", Odbc.OdbcType.NVarChar, 1280)
                    ' All columns are requested and ordered by "id", so bpnCampo must be one of
                    ' the table's column names.
                    parmX.Value = "*"
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldWhere1", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bnpIndexField1.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblValueWhere1", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bnpIndexValue1.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldWhere2", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bnpIndexField2.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblValueWhere2", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bnpIndexValue2.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblOrder", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = "id"
                Catch exc As Exception
                    cmSQLStmt.Dispose()
                    Return ""
                End Try
                Try
                    ' The shared connection is expected to be closed on entry. Open throws on an
                    ' already open connection, and the catch below then closes it and leaves the
                    ' default result.
                    sqlConncnConCCDEx.Open()
                    mRsOdbc = cmSQLStmt.ExecuteReader()
                    max = 4
                    If mRsOdbc.HasRows Then
                        max = 9
                        Do While mRsOdbc.Read
                            ' A DBNull value converts to an empty string here, so null columns
                            ' yield "". A column name the reader does not have throws, and the
                            ' silent catch keeps the default or an earlier row's value.
                            If Not String.IsNullOrEmpty(mRsOdbc.Item(bpnCampo).ToString) Then
                                ' The raw typed value is kept, so a numeric column comes back as a
                                ' number rather than text.
                                Fldrta = mRsOdbc.Item(bpnCampo)
                            Else
                                Fldrta = ""
                            End If
                        Loop
                    Else

                    End If
                    sqlConncnConCCDEx.Close()
                Catch exc As Exception
                    sqlConncnConCCDEx.Close()
                End Try
            Else
                ' Two "?" placeholders in the WHERE clause are filled by position from the
                ' parameters added below.
                strSQL = "Select * from " & bpnTable.Trim & " Where " & bnpIndexField1.Trim & " = ? And " & bnpIndexField2.Trim & " = ?"
                Try
                    ' A fresh connection replaces the module field on every call. A constructor
                    ' failure is only logged, and the code still goes on to build the command.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch exc As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                Dim cmdOledb As OleDb.OleDbCommand
                cmdOledb = New OleDb.OleDbCommand(strSQL, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                ' The order of AddWithValue calls must match the placeholder order: first value1,
                ' then value2.
                cmdOledb.Parameters.AddWithValue("?", bnpIndexValue1.Trim)
                cmdOledb.Parameters.AddWithValue("?", bnpIndexValue2.Trim)
                Try
                    OledbConnCCDEx1.Open()
                    mRsOledb = cmdOledb.ExecuteReader()
                    max = 4
                    If mRsOledb.HasRows Then

                        max = 9
                        Do While mRsOledb.Read
                            If Not String.IsNullOrEmpty(mRsOledb.Item(bpnCampo).ToString) Then
                                Fldrta = mRsOledb.Item(bpnCampo)
                            Else
                                Fldrta = ""
                            End If
                        Loop
                    Else

                    End If
                    OledbConnCCDEx1.Close()
                Catch exc As Exception
                    ' If the failure happens partway through the loop, the result keeps whatever
                    ' was assigned from rows read before it.
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
                End Try
            End If
        Catch exc As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
        End Try
        Return Fldrta
    End Function

    ''' <summary>
    ''' Sets column bpnCampo to bpnNewValue on every row whose bnpIndexField equals bnpIndexValue.
    ''' No row count or success flag reaches the caller.
    ''' </summary>
    Public Sub ChangeIdFieldValueVariantAnyTable(ByVal bnpIndexField As String, ByVal bnpIndexValue As String, ByVal bpnCampo As String, ByVal bpnNewValue As Object, ByVal bpnTable As String)

        Dim mstSQLstmt As String = ""
        Dim strSQL As String = ""
        Dim max As Integer = 0
        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' Five positional placeholders, bound in the order the parameters are added below.
                mstSQLstmt = "{call spUpdateSQLTablesWith1fldParams (?,?,?,?,?)}"
                Dim cmSQLStmt As Odbc.OdbcCommand
                Dim parmX As Odbc.OdbcParameter
                cmSQLStmt = New Odbc.OdbcCommand(mstSQLstmt, sqlConncnConCCDEx)
                cmSQLStmt.CommandType = CommandType.StoredProcedure
                Try

                    parmX = cmSQLStmt.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bpnTable.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldset1", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bpnCampo.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblValueset1", Odbc.OdbcType.NVarChar, 200)
                    ' The new value is passed as the caller's object into a parameter declared as
                    ' NVarChar of length 200, so the driver converts it.
                    parmX.Value = bpnNewValue
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldWhere", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bnpIndexField
                    parmX = cmSQLStmt.Parameters.Add("@tblValueWhere", Odbc.OdbcType.NVarChar, 160)
                    parmX.Value = bnpIndexValue.Trim
                Catch exc As Exception
                    cmSQLStmt.Dispose()
                    Return
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    ' The affected row count is not used; success and failure both simply return.
                    Dim resultado As Integer = cmSQLStmt.ExecuteNonQuery()
                    sqlConncnConCCDEx.Close()
                    Return
                Catch exc As Exception
                    sqlConncnConCCDEx.Close()
                    Return
                End Try
            Else
                ' The placeholders are the new value and then the key value, matching the order of
                ' the two AddWithValue calls below.
                strSQL = "Update " & bpnTable.Trim & "  set " & bpnCampo & " = ? Where " & bnpIndexField.Trim & " = ?"
                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch exc As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                Dim cmdOledb As OleDb.OleDbCommand
                cmdOledb = New OleDb.OleDbCommand(strSQL, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                ' AddWithValue infers the OLE DB type from the runtime type of bpnNewValue, so
                ' that type decides how the column is written.
                cmdOledb.Parameters.AddWithValue("?", bpnNewValue)
                cmdOledb.Parameters.AddWithValue("?", bnpIndexValue.Trim)
                Try
                    OledbConnCCDEx1.Open()
                    Dim resultado As Integer = cmdOledb.ExecuteNonQuery()
                    max = 4
                    OledbConnCCDEx1.Close()
                Catch exc As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
                End Try
            End If
        Catch exc As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets column bpnCampo to bpnNewValue on every row of bpnTable, since neither route applies a
    ''' row filter. This suits tables holding one configuration row.
    ''' </summary>
    Public Sub ChangeIdFieldValueVariantAnyTableCfg(ByVal bpnCampo As String, ByVal bpnNewValue As Object, ByVal bpnTable As String)

        Dim mstSQLstmt As String = ""
        Dim strSQL As String = ""
        Dim max As Integer = 0
        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' Three positional placeholders: table, column and new value.
                mstSQLstmt = "{call spUpdateSQLTablesWith0fldParams (?,?,?)}"
                Dim cmSQLStmt As Odbc.OdbcCommand
                Dim parmX As Odbc.OdbcParameter
                cmSQLStmt = New Odbc.OdbcCommand(mstSQLstmt, sqlConncnConCCDEx)
                cmSQLStmt.CommandType = CommandType.StoredProcedure
                Try

                    parmX = cmSQLStmt.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bpnTable.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblFieldset1", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = bpnCampo.Trim
                    parmX = cmSQLStmt.Parameters.Add("@tblValueset1", Odbc.OdbcType.NVarChar, 200)
                    ' The value is sent as trimmed text. A Nothing value makes ToString throw, and
                    ' the catch then returns without updating.
                    parmX.Value = bpnNewValue.ToString.Trim
                Catch exc As Exception
                    cmSQLStmt.Dispose()
                    Return
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    Dim resultado As Integer = cmSQLStmt.ExecuteNonQuery()
                    sqlConncnConCCDEx.Close()
                    Return
                Catch exc As Exception
                    sqlConncnConCCDEx.Close()
                    Return
                End Try
            Else
                ' There is no WHERE clause, so the statement updates all rows. Unlike the ODBC
                ' route, this route passes the value with its own type and untrimmed.
                strSQL = "Update " & bpnTable.Trim & "  set " & bpnCampo & " = ?"
                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch exc As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                Dim cmdOledb As OleDb.OleDbCommand
                cmdOledb = New OleDb.OleDbCommand(strSQL, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                cmdOledb.Parameters.AddWithValue("?", bpnNewValue)
                Try
                    OledbConnCCDEx1.Open()
                    Dim resultado As Integer = cmdOledb.ExecuteNonQuery()
                    max = 4
                    OledbConnCCDEx1.Close()
                Catch exc As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
                End Try
            End If
        Catch exc As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the "nm" column of table dtCfCpny35100 as a string, taken from the last row read.
    ''' Returns "" when there is no row, the value is null or empty, or an error occurs.
    ''' </summary>
    Public Function BuscarNombreCompany() As String
        Dim Fldrta As String = ""
        Dim mstSQLstmt As String = ""
        Dim mRsOdbc As Odbc.OdbcDataReader
        Dim mRsOledb As OleDb.OleDbDataReader
        Dim strSQL As String = ""
        Dim max As Integer = 0
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' Two positional placeholders: the table name and the ordering column.
                mstSQLstmt = "{call spGetSQLTablesDetails (?,?)}"
                Dim cmSQLStmt As Odbc.OdbcCommand
                Dim parmX As Odbc.OdbcParameter
                cmSQLStmt = New Odbc.OdbcCommand(mstSQLstmt, sqlConncnConCCDEx)
                cmSQLStmt.CommandType = CommandType.StoredProcedure
                Try
                    parmX = cmSQLStmt.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = "dtCfCpny35100"
                    parmX = cmSQLStmt.Parameters.Add("@tblOrder", Odbc.OdbcType.NVarChar, 100)
                    parmX.Value = "id"
                Catch exc As Exception
                    cmSQLStmt.Dispose()
                    Return ""
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    mRsOdbc = cmSQLStmt.ExecuteReader()
                    max = 4
                    If mRsOdbc.HasRows Then
                        max = 9
                        Do While mRsOdbc.Read
                            If Not String.IsNullOrEmpty(mRsOdbc.Item("nm").ToString) Then
                                ' The Object value is converted implicitly to String, so a numeric
                                ' nm of 5 becomes "5".
                                Fldrta = mRsOdbc.Item("nm")
                            Else
                                Fldrta = ""
                            End If
                        Loop
                    Else

                    End If
                    sqlConncnConCCDEx.Close()
                Catch exc As Exception
                    sqlConncnConCCDEx.Close()
                End Try
            Else
                ' This query has no ORDER BY, unlike the ODBC route's "id" ordering. With several
                ' rows, the row read last, and so the name returned, depends on the provider.
                strSQL = "Select * from dtCfCpny35100"
                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch exc As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                Dim cmdOledb As OleDb.OleDbCommand
                cmdOledb = New OleDb.OleDbCommand(strSQL, OledbConnCCDEx1)
                cmdOledb.CommandType = CommandType.Text
                Try
                    OledbConnCCDEx1.Open()
                    mRsOledb = cmdOledb.ExecuteReader()
                    max = 4
                    If mRsOledb.HasRows Then

                        max = 9
                        Do While mRsOledb.Read
                            If Not String.IsNullOrEmpty(mRsOledb.Item("nm").ToString) Then
                                Fldrta = mRsOledb.Item("nm")
                            Else
                                Fldrta = ""
                            End If
                        Loop
                    Else

                    End If
                    OledbConnCCDEx1.Close()
                Catch exc As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
                End Try
            End If
        Catch exc As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & exc.Message)
        End Try
        ' The result stays "" on every error path, because it is assigned only inside the read
        ' loop.
        Return Fldrta
    End Function


End Module
