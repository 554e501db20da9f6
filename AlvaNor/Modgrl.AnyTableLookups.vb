Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module Modgrl

    ''' <summary>
    ''' Returns the value of column bpnCampo from table bpnTable, with no row filter. Every row is
    ''' read and each one overwrites the result, so when there are several rows the value comes from
    ''' the last row returned. bpnType only chooses the fallback value: 0 or any unlisted number
    ''' gives "", 1 and 2 give -1, 3 gives 0 and 4 gives False.
    ''' </summary>
    Function FindIdFieldValueVariantAnyTableCfg(ByVal bpnCampo As String, _
                                                    ByVal bpnTable As String, _
                                                    Optional ByVal bpnType As Integer = 0) As Object

        Dim lintErrorProcedure As Integer
        Dim strSQLSelect As String = ""
        Dim rsOdbcRecordsetDB2 As System.Data.Odbc.OdbcDataReader
        Dim rsRecordsetDB2 As System.Data.OleDb.OleDbDataReader
        Dim strSQLSelectAccess As String = ""

        Dim retValue As Object

        ' The fallback is set first, so a failed connection, a missing table or an empty result
        ' still leaves a value of the kind the caller asked for.
        Select Case bpnType
            Case 0
                retValue = ""
            Case 1
                retValue = -1
            Case 2
                retValue = -1
            Case 3
                retValue = 0
            Case 4
                retValue = False
            Case Else
                retValue = ""
        End Select

        lintErrorProcedure = 0
        Try

            ' The stored procedure over ODBC is used only when both module flags equal 1. Any
            ' other combination uses the OLE DB text query. VB's And evaluates both flags here.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then     'With Store Proc SQL Server


                ' ODBC binds parameters by position, so the two markers are filled in the order
                ' the parameters are added below, not by their names.
                strSQLSelect = "{call spGetSQLTablesDetails (?,?)}"


                Dim cmdInsert As New System.Data.Odbc.OdbcCommand(strSQLSelect, sqlConncnConCCDEx)

                Dim paramInsert2 As System.Data.Odbc.OdbcParameter

                cmdInsert.CommandType = CommandType.StoredProcedure


                Try


                    ' Both arguments are sent as NVarChar with size 100, and the table name is
                    ' trimmed first.
                    paramInsert2 = cmdInsert.Parameters.Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bpnTable.Trim


                    paramInsert2 = cmdInsert.Parameters.Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100)
                    ' The second argument is always the literal "id" in this lookup.
                    paramInsert2.Value = "id"

                Catch ex As Exception
                    ' If a parameter cannot be built, the function returns "" at once and skips
                    ' the typed reset at the end, so the caller gets "" whatever bpnType is.
                    cmdInsert.Dispose()
                    Return ""
                End Try
                Try

                    ' The shared ODBC connection is opened for each call and closed on both the
                    ' success and the failure path, so each lookup leaves it closed for the next
                    ' one.
                    sqlConncnConCCDEx.Open()

                    rsOdbcRecordsetDB2 = cmdInsert.ExecuteReader
                    lintErrorProcedure = 4

                    If rsOdbcRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9
                        Do While rsOdbcRecordsetDB2.Read
                            ' DBNull.ToString yields an empty string, so a NULL column and an
                            ' empty text both store "" here. A column name that is not in the
                            ' result raises an exception, which the catch below absorbs.
                            If Not String.IsNullOrEmpty(rsOdbcRecordsetDB2(bpnCampo).ToString) Then
                                retValue = rsOdbcRecordsetDB2(bpnCampo)
                            Else
                                retValue = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    ' Nothing is logged on this path, and the result keeps whatever value was set
                    ' before the failure.
                    sqlConncnConCCDEx.Close()
                End Try


            Else
                ' Without the stored procedure the whole table is selected. The table name is
                ' concatenated into the SQL text, so it must be a valid table name exactly as
                ' written.
                strSQLSelectAccess = "Select * from " & bpnTable.Trim

                Try
                    ' A new OleDbConnection, built from gStrConnectionStringDB1, is assigned to
                    ' the module-level field on every call. If the constructor throws, the failure
                    ' is logged through the VB Err object and the field keeps its previous
                    ' connection.
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim cmdoleDbExpacd As New OleDbCommand(strSQLSelectAccess, OledbConnCCDEx1)
                cmdoleDbExpacd.CommandType = CommandType.Text
                Try

                    OledbConnCCDEx1.Open()

                    rsRecordsetDB2 = cmdoleDbExpacd.ExecuteReader
                    lintErrorProcedure = 4

                    If rsRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9

                        Do While rsRecordsetDB2.Read
                            ' The same rule as the ODBC branch applies: NULL or empty maps to "",
                            ' and the last row read wins.
                            If Not String.IsNullOrEmpty(rsRecordsetDB2(bpnCampo).ToString) Then
                                retValue = rsRecordsetDB2(bpnCampo)
                            Else
                                retValue = ""
                            End If
                        Loop

                    End If

                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    ' The connection is closed before the error text is appended to logAcd.log.
                    OledbConnCCDEx1.Close()
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try


            End If

        Catch ex As Exception
            Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try

        ' Blank results are mapped back to the typed default because the read loops store "" for
        ' NULL columns. For example, with bpnType 1 and a NULL in the last row, the loop gives ""
        ' and this block turns it into -1. False and -1 are not blank as strings, so they pass
        ' through unchanged.
        If retValue.ToString().Trim() = "" Then
            Select Case bpnType
                Case 0
                    retValue = ""
                Case 1
                    retValue = -1
                Case 2
                    retValue = -1
                Case 3
                    retValue = 0
                Case 4
                    retValue = False
                Case Else
                    retValue = ""
            End Select

        End If
        ' The result is either the raw column value with its database type or one of the preset
        ' defaults.
        FindIdFieldValueVariantAnyTableCfg = retValue
    End Function


    ''' <summary>
    ''' Reports whether table bpnTable has at least one row whose column bnpIndexField equals
    ''' bnpIndexValue. Field and value are both trimmed. A failure in either branch leaves the
    ''' result False.
    ''' </summary>
    Function FindIdFieldValueVariantAnyTableIfExist(ByVal bnpIndexField As String, ByVal bnpIndexValue As String, _
                                                    ByVal bpnTable As String) As Boolean

        Dim lintErrorProcedure As Integer
        Dim strSQLSelect As String = ""
        Dim rsOdbcRecordsetDB2 As System.Data.Odbc.OdbcDataReader
        Dim rsRecordsetDB2 As System.Data.OleDb.OleDbDataReader
        Dim strSQLSelectAccess As String = ""

        Dim retValue As Boolean = False
        lintErrorProcedure = 0
        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then     'With Store Proc SQL Server


                ' Four positional markers, filled in this order: table, field, value, and the
                ' fixed order argument "id".
                strSQLSelect = "{call spGetSQLTablesDetailParam (?,?,?,?)}"


                Dim cmdInsert As New System.Data.Odbc.OdbcCommand(strSQLSelect, sqlConncnConCCDEx)

                Dim paramInsert2 As System.Data.Odbc.OdbcParameter

                cmdInsert.CommandType = CommandType.StoredProcedure


                Try

                    paramInsert2 = cmdInsert.Parameters.Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bpnTable.Trim

                    paramInsert2 = cmdInsert.Parameters.Add("@tblField", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bnpIndexField.Trim

                    ' The value is sent as NVarChar with size 100, whatever type the column has.
                    paramInsert2 = cmdInsert.Parameters.Add("@tblValue", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bnpIndexValue.Trim

                    paramInsert2 = cmdInsert.Parameters.Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = "id"

                Catch ex As Exception
                    cmdInsert.Dispose()
                    Return ""
                End Try
                Try

                    sqlConncnConCCDEx.Open()

                    rsOdbcRecordsetDB2 = cmdInsert.ExecuteReader
                    lintErrorProcedure = 4

                    ' Only HasRows is checked and no row is read, so the answer is True as soon as
                    ' one match exists.
                    If rsOdbcRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9

                        retValue = True

                    Else
                        retValue = False
                    End If
                    sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    ' A failure here is not logged, and the result stays False.
                    sqlConncnConCCDEx.Close()
                End Try


            Else
                ' Table and field names are concatenated into the SQL, while the value goes
                ' through a positional "?" parameter. For example, table "T1", field "F1" and
                ' value " 55 " give "Select * from T1 Where F1 = ?" with "55" bound.
                strSQLSelectAccess = "Select * from " & bpnTable.Trim & " Where " & bnpIndexField.Trim & " = ?"

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim cmdoleDbExpacd As New OleDbCommand(strSQLSelectAccess, OledbConnCCDEx1)
                cmdoleDbExpacd.CommandType = CommandType.Text
                ' OLE DB matches "?" markers by position, so the name "?" given here plays no part
                ' in binding.
                cmdoleDbExpacd.Parameters.AddWithValue("?", bnpIndexValue.Trim)
                Try

                    OledbConnCCDEx1.Open()

                    rsRecordsetDB2 = cmdoleDbExpacd.ExecuteReader
                    lintErrorProcedure = 4

                    ' As in the ODBC branch, existence depends on HasRows alone.
                    If rsRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9

                        retValue = True
                    Else
                        retValue = False
                    End If

                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try


            End If

        Catch ex As Exception
            Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try

        FindIdFieldValueVariantAnyTableIfExist = retValue
    End Function

    ''' <summary>
    ''' Filtered form of the unfiltered lookup above. It selects the rows of bpnTable where
    ''' bnpIndexField equals bnpIndexValue and returns column bpnCampo, with the last row winning
    ''' when several match. There is no final reset here, so a matching row whose column is NULL
    ''' returns "" even when bpnType is numeric.
    ''' </summary>
    Function FindIdFieldValueVariantAnyTable(ByVal bnpIndexField As String, ByVal bnpIndexValue As String, ByVal bpnCampo As String, _
                                                    ByVal bpnTable As String, Optional ByVal bpnType As Integer = 0) As Object

        Dim lintErrorProcedure As Integer
        Dim strSQLSelect As String = ""
        Dim rsOdbcRecordsetDB2 As System.Data.Odbc.OdbcDataReader
        Dim rsRecordsetDB2 As System.Data.OleDb.OleDbDataReader
        Dim strSQLSelectAccess As String = ""

        Dim retValue As Object

        ' The preset survives only when no row is read or an error occurs first. For example,
        ' bpnType 3 with no matching row returns 0.
        Select Case bpnType
            Case 0
                retValue = ""
            Case 1
                retValue = -1
            Case 2
                retValue = -1
            Case 3
                retValue = 0
            Case 4
                retValue = False
            Case Else
                retValue = ""
        End Select

        lintErrorProcedure = 0
        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then     'With Store Proc SQL Server


                ' Uses the same procedure and argument order as the existence check, so both see
                ' the same matching rows; this lookup also reads them.
                strSQLSelect = "{call spGetSQLTablesDetailParam (?,?,?,?)}"


                Dim cmdInsert As New System.Data.Odbc.OdbcCommand(strSQLSelect, sqlConncnConCCDEx)

                Dim paramInsert2 As System.Data.Odbc.OdbcParameter

                cmdInsert.CommandType = CommandType.StoredProcedure


                Try

                    paramInsert2 = cmdInsert.Parameters.Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bpnTable.Trim

                    paramInsert2 = cmdInsert.Parameters.Add("@tblField", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bnpIndexField.Trim

                    paramInsert2 = cmdInsert.Parameters.Add("@tblValue", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = bnpIndexValue.Trim

                    paramInsert2 = cmdInsert.Parameters.Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100)
                    paramInsert2.Value = "id"

                Catch ex As Exception
                    cmdInsert.Dispose()
                    ' Returns "" at once, whatever bpnType is.
                    Return ""
                End Try
                Try

                    sqlConncnConCCDEx.Open()

                    rsOdbcRecordsetDB2 = cmdInsert.ExecuteReader
                    lintErrorProcedure = 4

                    If rsOdbcRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9

                        Do While rsOdbcRecordsetDB2.Read
                            ' NULL or empty maps to "" and replaces the typed preset, since no
                            ' reset follows.
                            If Not String.IsNullOrEmpty(rsOdbcRecordsetDB2(bpnCampo).ToString) Then
                                retValue = rsOdbcRecordsetDB2(bpnCampo)
                            Else
                                retValue = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try


            Else
                ' This uses the VB Trim function, which returns "" for Nothing, where the .Trim
                ' method used elsewhere would throw.
                strSQLSelectAccess = "Select * from " & Trim(bpnTable) & " Where " & Trim(bnpIndexField) & " = ?"

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim cmdoleDbExpacd As New OleDbCommand(strSQLSelectAccess, OledbConnCCDEx1)
                cmdoleDbExpacd.CommandType = CommandType.Text
                ' Only the value is bound as a parameter; table and field are part of the SQL
                ' text.
                cmdoleDbExpacd.Parameters.AddWithValue("?", Trim(bnpIndexValue))
                Try

                    OledbConnCCDEx1.Open()

                    rsRecordsetDB2 = cmdoleDbExpacd.ExecuteReader
                    lintErrorProcedure = 4

                    If rsRecordsetDB2.HasRows Then
                        lintErrorProcedure = 9

                        Do While rsRecordsetDB2.Read
                            If Not String.IsNullOrEmpty(rsRecordsetDB2(bpnCampo).ToString) Then
                                retValue = rsRecordsetDB2(bpnCampo)
                            Else
                                retValue = ""
                            End If
                        Loop

                    End If

                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try


            End If

        Catch ex As Exception
            Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try

        ' With no matching row the preset default is returned. Otherwise the result is the raw
        ' column value or "".
        FindIdFieldValueVariantAnyTable = retValue
    End Function

    ''' <summary>
    ''' Sets the status column for the client rows with the given phone number and returns the
    ''' affected-row count as an Object. The count stays 0 when the update fails, but the
    ''' parameter-building failure path returns "" instead.
    ''' </summary>
    Function SettingStatusClients(ByVal fcsPhone As String, fcsStatus As String) As Object

        Dim lintErrorProcedure As Integer
        Dim strSQL As String = ""
        Dim IntAffected As Integer = 0

        Dim strSQLSelectAccess As String = ""


        lintErrorProcedure = 0
        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then     'With Store Proc SQL Server


                ' ODBC binds by position, so the phone must be added before the status to match
                ' the procedure's two markers.
                strSQL = "{call SpUpdateCtMstrStatusinf (?,?)}"


                Dim cmdInsertCs As New System.Data.Odbc.OdbcCommand(strSQL, sqlConncnConCCDEx)

                Dim paramInsertCs As System.Data.Odbc.OdbcParameter

                cmdInsertCs.CommandType = CommandType.StoredProcedure


                Try


                    ' The phone is sent as NVarChar with size 30 and the status with size 60, both
                    ' trimmed.
                    paramInsertCs = cmdInsertCs.Parameters.Add("@Ph", System.Data.Odbc.OdbcType.NVarChar, 30)
                    paramInsertCs.Value = fcsPhone.Trim

                    paramInsertCs = cmdInsertCs.Parameters.Add("@sttus", System.Data.Odbc.OdbcType.NVarChar, 60)
                    paramInsertCs.Value = fcsStatus.Trim



                Catch ex As Exception
                    cmdInsertCs.Dispose()
                    Return ""
                End Try

                Try


                    sqlConncnConCCDEx.Open()

                    IntAffected = cmdInsertCs.ExecuteNonQuery

                    sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    ' This failure is not logged, and IntAffected stays 0 unless the execute had
                    ' already returned.
                    sqlConncnConCCDEx.Close()
                End Try


            Else
                ' The "?" markers are bound by position, so the status must be added before the
                ' phone. This is the reverse of the ODBC parameter order above.
                strSQLSelectAccess = "UPDATE dtCtMstr10101 set sttus = ? Where ph = ?"

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim cmdoleDbExpacd As New OleDbCommand(strSQLSelectAccess, OledbConnCCDEx1)
                cmdoleDbExpacd.CommandType = CommandType.Text
                cmdoleDbExpacd.Parameters.AddWithValue("?", fcsStatus.Trim)
                cmdoleDbExpacd.Parameters.AddWithValue("?", fcsPhone.Trim)
                Try

                    OledbConnCCDEx1.Open()

                    ' ExecuteNonQuery returns the number of rows updated. Every row with a
                    ' matching ph is changed, so the count can be above 1, and 0 means no row had
                    ' that phone.
                    IntAffected = cmdoleDbExpacd.ExecuteNonQuery
                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try


            End If

        Catch ex As Exception
            Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try


        SettingStatusClients = IntAffected
    End Function
    ''' <summary>
    ''' Reads column fspField from the row in dtAgScty25100 whose SlsmId matches fspIdAgent and
    ''' returns it as a Double. If several rows match, the last one wins. No match, a NULL value or
    ''' a caught failure gives 0.
    ''' </summary>
    Public Function FindSalesmanPrices(ByVal fspIdAgent As String, ByVal fspField As String) As Double

        Dim lintErrorProcedure As Integer
        Dim strSQLSelect As String = ""
        Dim rsOdbcRecordsetDB2 As System.Data.Odbc.OdbcDataReader
        Dim rsRecordsetDB2 As System.Data.OleDb.OleDbDataReader
        Dim strSQLSelectAccess As String = ""
        Dim retValue As Double = 0.0
        ' Builds the select list; for example, fspField "Price2" gives "SlsmId,Price2". fspField
        ' is concatenated as written, so it must name a real column.
        Dim lstrQueryFieldOutPut As String = "SlsmId," & fspField
        Dim lstrQueryFilter As String = ""

        Try
            ' The filter is passed as text to the stored procedure, so single quotes are doubled.
            ' An id of " O'B " is trimmed to "O'B" and yields " where SlsmId = 'O''B'". The OLE DB
            ' branch does not use this string and binds the id as a parameter instead.
            lstrQueryFilter = " where SlsmId = '" & fspIdAgent.Trim.Replace("'", "''") & "'"
            lintErrorProcedure = 0
            Try

                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then     'With Store Proc SQL Server


                    ' The positional markers take the select list first and the filter second.
                    strSQLSelect = "{call spGetSQLTablesAgntAgSctyFldsdtAgScty25100 (?,?)}"

                    Dim cmdInsert As New System.Data.Odbc.OdbcCommand(strSQLSelect, sqlConncnConCCDEx)

                    Dim paramInsert2 As System.Data.Odbc.OdbcParameter

                    cmdInsert.CommandType = CommandType.StoredProcedure


                    Try

                        paramInsert2 = cmdInsert.Parameters.Add("@tblFieldSelect", System.Data.Odbc.OdbcType.NVarChar, 100)
                        paramInsert2.Value = lstrQueryFieldOutPut.Trim

                        ' The filter parameter is declared with a size of 1280 characters.
                        paramInsert2 = cmdInsert.Parameters.Add("@tblValueWhere", System.Data.Odbc.OdbcType.NVarChar, 1280)
                        paramInsert2.Value = lstrQueryFilter.Trim

                    Catch ex As Exception
                        cmdInsert.Dispose()
                        Return ""
                    End Try
                    Try

                        sqlConncnConCCDEx.Open()

                        rsOdbcRecordsetDB2 = cmdInsert.ExecuteReader
                        lintErrorProcedure = 4

                        If rsOdbcRecordsetDB2.HasRows Then
                            lintErrorProcedure = 9

                            Do While rsOdbcRecordsetDB2.Read
                                ' Under Option Strict Off the column value is converted to Double
                                ' implicitly. A value that cannot be converted raises an
                                ' exception, which the catch below absorbs, leaving retValue
                                ' unchanged.
                                If Not String.IsNullOrEmpty(rsOdbcRecordsetDB2(fspField).ToString) Then
                                    retValue = rsOdbcRecordsetDB2(fspField)
                                Else
                                    retValue = 0.0
                                End If
                            Loop
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                    End Try


                Else
                    ' The select list is concatenated into the SQL, while the agent id is bound
                    ' through the positional "?".
                    strSQLSelectAccess = "select " & lstrQueryFieldOutPut & " from dtAgScty25100 where SlsmId = ?"

                    Try
                        OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                    End Try

                    Dim cmdoleDbExpacd As New OleDbCommand(strSQLSelectAccess, OledbConnCCDEx1)
                    cmdoleDbExpacd.CommandType = CommandType.Text
                    cmdoleDbExpacd.Parameters.AddWithValue("?", fspIdAgent.Trim)
                    Try

                        OledbConnCCDEx1.Open()

                        rsRecordsetDB2 = cmdoleDbExpacd.ExecuteReader
                        lintErrorProcedure = 4

                        If rsRecordsetDB2.HasRows Then
                            lintErrorProcedure = 9

                            Do While rsRecordsetDB2.Read
                                If Not String.IsNullOrEmpty(rsRecordsetDB2(fspField).ToString) Then
                                    ' Same implicit conversion and last-row rule as the ODBC
                                    ' branch.
                                    retValue = rsRecordsetDB2(fspField)
                                Else
                                    retValue = 0.0
                                End If
                            Loop

                        End If

                        OledbConnCCDEx1.Close()
                    Catch ex As Exception
                        OledbConnCCDEx1.Close()
                        Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                    End Try


                End If

            Catch ex As Exception
                Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
            End Try

            ' This line is reached after either branch, since both absorb their own errors. Only a
            ' failure while building the filter, such as a Nothing agent id, skips it and leaves
            ' the Double default of 0.
            FindSalesmanPrices = retValue
        Catch ex As Exception
            Call WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try

    End Function




End Module
