' Builds and runs database commands from runtime metadata. One method looks up a stored
' procedure's parameter list and binds each parameter from parallel name and value arrays. The
' other builds an INSERT from a table's columns, using the values the form's controls yield. Both
' use positional ? placeholders, so parameters must be added in the same order as the ? marks in
' the command text. The procedure path uses two connections: the one passed in, opened only around
' the parameter lookup, and the shared module connection, which stays open for the returned
' reader. Errors caught here are reported through message boxes, a log file or the console, not
' rethrown.
Partial Friend Class ClassDataControles
    ''' <summary>
    ''' Reads the procedure's parameter list from the database, binds each parameter from the
    ''' matching name in idtArrayFields (or a per-type default), and runs the procedure. It returns
    ''' an open reader, or Nothing when there are no placeholders, no parameter found a value, a
    ''' value could not be bound, or the call failed. The caller must close the reader, which also
    ''' closes the module connection.
    ''' </summary>
    Public Function GetDatareaderDataTableSp(ByVal idtArrayFields() As String, _
                           ByVal idtArrayValue() As Object, _
                           ByVal idtStoredProc As String, _
                           ByVal idtSqlConexion As System.Data.Odbc.OdbcConnection) As System.Data.Odbc.OdbcDataReader

        Dim lReader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim lDefaultValue As Object = Nothing
        Dim lintStep As Integer
        Dim lCommand As System.Data.Odbc.OdbcCommand
        Dim lstrSqlParams As String
        Dim lParamsReader As System.Data.Odbc.OdbcDataReader
        Dim lParameter As System.Data.Odbc.OdbcParameter
        Dim lstrSqlCall As String = ""
        Dim lstrParamWork As String = ""
        Dim lblnReaderOk As Boolean
        Dim lblnParamsFound As Boolean
        Dim lblnWork As Boolean
        Dim lintIdx As Integer
        Dim lValue As Object
        Dim lParamType As Object
        Dim lstrFieldName As String
        Dim lstrParamName As String
        Dim lstrParamDataType As String
        ' The placeholder text for the call comes from Getparamssigns, run for the trimmed name on
        ' the passed connection. It is fetched before any other setup, so an empty result ends the
        ' method before any command is built.
        Dim lstrSigns As String = Getparamssigns(idtStoredProc.Trim(), idtSqlConexion)
        lblnWork = False
        lintStep = 0
        lstrSqlParams = ""
        lstrParamName = ""
        lstrParamDataType = ""
        lintIdx = 0
        lblnParamsFound = False
        lstrFieldName = ""
        lblnReaderOk = False
        Dim lParamsCommand As System.Data.Odbc.OdbcCommand
        Dim lParamsParameter As System.Data.Odbc.OdbcParameter

        If lstrSigns.Trim() <> "" Then
            ' For example, procedure "spClientes" with signs "?,?" gives {call spClientes(?,?)},
            ' the ODBC call escape syntax.
            lstrSqlCall = "{call " & idtStoredProc.Trim() & "(" & lstrSigns.Trim() & ")}"
        Else
            Return Nothing
        End If

        ' The procedure itself runs on the shared module connection, not on idtSqlConexion, which
        ' serves only the parameter lookup below.
        lCommand = New System.Data.Odbc.OdbcCommand(lstrSqlCall, ModuloConexion.sqlConncnConCallCenterDEx)
        lCommand.CommandType = CommandType.StoredProcedure

        Try
            ' spGetStoredProcParams takes the procedure name and returns rows describing its
            ' parameters: column 0 is read as the parameter name and column 1 as its SQL type
            ' name.
            lstrSqlParams = "{call spGetStoredProcParams (?)}"
            lParamsCommand = New System.Data.Odbc.OdbcCommand(lstrSqlParams, idtSqlConexion)
            lParamsCommand.CommandType = CommandType.StoredProcedure
            Try
                ' If adding the lookup parameter fails, the error is swallowed and execution still
                ' goes on to the lookup.
                lParamsParameter = lParamsCommand.Parameters.Add("@spnm", System.Data.Odbc.OdbcType.NVarChar, 254)
                lParamsParameter.Value = idtStoredProc.Trim()
            Catch ex As Exception

            End Try

            Try
                ' idtSqlConexion is opened and closed only within this block; any failure here,
                ' such as a value that does not convert to its parameter's type, closes it, is
                ' shown, and keeps the procedure from running.
                idtSqlConexion.Open()
                lParamsReader = lParamsCommand.ExecuteReader()
                lintStep = 4
                If lParamsReader.HasRows Then
                    lintStep = 9
                    lstrSigns = ""
                    ' Parameters are added to lCommand in the order these rows arrive. ODBC binds
                    ' by position, not by name, so that order must match the ? marks in
                    ' lstrSqlCall.
                    While lParamsReader.Read()
                        ' A row with an empty name adds no parameter and only clears
                        ' lstrParamName.
                        If Not String.IsNullOrEmpty(lParamsReader(0).ToString()) Then
                            lstrParamName = lParamsReader(0).ToString().Trim()
                            If Not String.IsNullOrEmpty(lParamsReader(1).ToString()) Then
                                lstrParamDataType = lParamsReader(1).ToString()
                            Else
                                lstrParamDataType = ""
                            End If
                            ' A sysname-typed parameter is skipped entirely: it gets no binding
                            ' and no search for a supplied value.
                            If lstrParamDataType.Trim().ToLower() <> "sysname" Then
                                ' Default used when no supplied field matches this parameter. A
                                ' type not listed here is bound untyped, as NULL when no value matches.
                                Select Case lstrParamDataType.ToLower().Trim()
                                    Case "nvarchar"
                                        lParamType = System.Data.Odbc.OdbcType.NVarChar
                                        lDefaultValue = ""
                                    Case "varchar"
                                        lParamType = System.Data.Odbc.OdbcType.VarChar
                                        lDefaultValue = ""
                                    Case "nchar"
                                        lParamType = System.Data.Odbc.OdbcType.NVarChar
                                        lDefaultValue = ""
                                    Case "text"
                                        lParamType = System.Data.Odbc.OdbcType.Text
                                        lDefaultValue = ""
                                    Case "int"
                                        lParamType = System.Data.Odbc.OdbcType.Int
                                        lDefaultValue = 0
                                    Case "bigint"
                                        lParamType = System.Data.Odbc.OdbcType.BigInt
                                        lDefaultValue = 0
                                    Case "float"
                                        lParamType = System.Data.Odbc.OdbcType.Double
                                        lDefaultValue = 0
                                    Case "bit"
                                        lParamType = System.Data.Odbc.OdbcType.Bit
                                        lDefaultValue = 0
                                    Case "smallint"
                                        lParamType = System.Data.Odbc.OdbcType.SmallInt
                                        lDefaultValue = 0
                                    Case "char"
                                        lParamType = System.Data.Odbc.OdbcType.Char
                                        lDefaultValue = ""
                                    Case "datetime"
                                        lParamType = System.Data.Odbc.OdbcType.DateTime
                                        lDefaultValue = Now
                                End Select

                                ' Drops the first character of the name, taken as the @ prefix,
                                ' then puts @ back for the parameter name. For example,
                                ' "@IdCliente" gives field name "IdCliente" and parameter
                                ' "@IdCliente".
                                lstrParamWork = Right(lstrParamName.Trim(), lstrParamName.Trim().Length - 1)
                                lstrFieldName = lstrParamWork.Trim()
                                lstrParamWork = "@" & lstrParamWork

                                lValue = Nothing
                                ' Matching is exact after trimming both sides, so letter case must
                                ' agree, and with duplicate field names the first one wins.
                                ' idtArrayValue is read at the same index, so the two arrays must
                                ' be parallel.
                                For lintIdx = 0 To UBound(idtArrayFields, 1)
                                    If idtArrayFields(lintIdx).Trim() = lstrFieldName.Trim() Then
                                        lValue = idtArrayValue(lintIdx)
                                        Exit For
                                    End If
                                Next

                                ' Only a supplied match sets lblnParamsFound. Parameters filled
                                ' only from defaults never let the procedure run, even when every
                                ' parameter has a default.
                                If Not (lValue Is Nothing) Then
                                    Select Case lstrParamDataType.ToLower().Trim()
                                        Case "nvarchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.NVarChar)
                                            lParameter.Value = CStr(lValue)
                                        Case "varchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.VarChar)
                                            lParameter.Value = CStr(lValue)
                                        Case "nchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.NVarChar)
                                            lParameter.Value = CStr(lValue)
                                        Case "text"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Text)
                                            lParameter.Value = CStr(lValue)
                                        Case "int"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Int)
                                            lParameter.Value = CInt(lValue)
                                        Case "bigint"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.BigInt)
                                            lParameter.Value = CLng(lValue)
                                        Case "float"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Double)
                                            lParameter.Value = CDbl(lValue)
                                        Case "bit"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Bit)
                                            lParameter.Value = CInt(lValue)
                                        Case "smallint"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.SmallInt)
                                            lParameter.Value = CShort(lValue)
                                        Case "char"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Char)
                                            lParameter.Value = CStr(lValue)
                                        Case "datetime"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.DateTime)
                                            lParameter.Value = CDate(lValue)
                                        Case Else
                                            ' Types not listed above are bound with AddWithValue,
                                            ' which infers the ODBC type from the value's .NET
                                            ' type.
                                            lParameter = lCommand.Parameters.AddWithValue(lstrParamWork, lValue)
                                    End Select
                                    lblnParamsFound = True
                                Else
                                    ' Without a match, the parameter still gets bound, so each
                                    ' placeholder keeps its position. The defaults are an empty
                                    ' string for text types, 0 for numeric and bit types, and the
                                    ' current time for datetime.
                                    Select Case lstrParamDataType.ToLower().Trim()
                                        Case "nvarchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.NVarChar)
                                            lParameter.Value = CStr(lDefaultValue)
                                        Case "varchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.VarChar)
                                            lParameter.Value = CStr(lDefaultValue)
                                        Case "nchar"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.NVarChar)
                                            lParameter.Value = CStr(lDefaultValue)
                                        Case "text"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Text)
                                            lParameter.Value = CStr(lDefaultValue)
                                        Case "int"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Int)
                                            lParameter.Value = CInt(lDefaultValue)
                                        Case "bigint"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.BigInt)
                                            lParameter.Value = CLng(lDefaultValue)
                                        Case "float"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Double)
                                            lParameter.Value = CDbl(lDefaultValue)
                                        Case "bit"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Bit)
                                            lParameter.Value = CBool(lDefaultValue)
                                        Case "smallint"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.SmallInt)
                                            lParameter.Value = CShort(lDefaultValue)
                                        Case "char"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.Char)
                                            lParameter.Value = CChar(lDefaultValue)
                                        Case "datetime"
                                            lParameter = lCommand.Parameters.Add(lstrParamWork, System.Data.Odbc.OdbcType.DateTime)
                                            lParameter.Value = CDate(lDefaultValue)
                                        Case Else
                                            lParameter = lCommand.Parameters.AddWithValue(lstrParamWork, DBNull.Value)
                                    End Select
                                End If
                            End If
                        Else
                            lstrParamName = ""
                        End If
                    End While
                End If
                ' The lookup connection is closed on success, so it is not held while the
                ' procedure runs on the module connection.
                idtSqlConexion.Close()
            Catch ex2 As Exception
                idtSqlConexion.Close()
                MessageBox.Show(ex2.Message)
                lblnParamsFound = False
            End Try

        Catch ex3 As Exception
            ' Failures not handled by the inner blocks are appended to Logfile.txt in the current
            ' directory with code 92116. The method then still goes on to the execution step
            ' below.
            Modgrl.UpdateLog("Error 92116 " & ex3.Message, CurDir().Trim() & "\Logfile.txt")
        End Try

        lblnReaderOk = False
        Try
            If lblnParamsFound Then
                ' The module connection is opened right before ExecuteReader, and the open
                ' connection then belongs to the returned reader.
                ModuloConexion.sqlConncnConCallCenterDEx.Open()
                lReader = lCommand.ExecuteReader(CommandBehavior.CloseConnection)
                lblnReaderOk = True
            Else
                lblnWork = False
                ' With no supplied match, the module connection is closed and the method returns
                ' Nothing.
                ModuloConexion.sqlConncnConCallCenterDEx.Close()
            End If
        Catch ex4 As Exception
            ' Execution errors are shown and the module connection is closed; lblnReaderOk stays
            ' False, so the method returns Nothing.
            MessageBox.Show(ex4.Message & " Errores")
            ModuloConexion.sqlConncnConCallCenterDEx.Close()
        End Try

        ' lReader is returned only when ExecuteReader succeeded in this call.
        If lblnReaderOk Then
            Return lReader
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Inserts one row into idtTabla. Each column of the table whose form-derived value is
    ''' non-empty becomes a field and a ? placeholder, bound positionally inside a transaction.
    ''' Columns whose value is Nothing or empty are left out of the statement, so the database
    ''' applies its own default or NULL to them.
    ''' </summary>
    Public Sub InsertDataTableOledb1(ByVal idtFormulario As System.Windows.Forms.Form, _
                           ByVal idtTabla As String, _
                           ByVal idtdsDataSet As System.Data.DataSet, _
                           ByVal idtSqlConexion As System.Data.OleDb.OleDbConnection)

        Dim lCommand As System.Data.OleDb.OleDbCommand
        Dim lTransaction As System.Data.OleDb.OleDbTransaction
        Dim lCol As System.Data.DataColumn

        Dim lstrSqlFields As String = ""
        Dim lstrSqlFieldList As String = ""
        Dim lstrSqlValuesParameters As String = ""

        Dim lintRowsInserted As Integer = 0

        Dim lintCont2 As Integer
        Dim lstrStringWork As String = ""
        lintCont2 = 0

        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ' Called after the shared database-type flag is set to 0, and before
        ' gStrConnectionStringDB1 is read on the next statement.
        SetConnectionString()

        '''/*Construir Conexion de mdb *****/
        Try
            ' The connection passed in is replaced by a new one built from
            ' gStrConnectionStringDB1. If construction fails, the error is swallowed and the
            ' argument's original value stays in use.
            idtSqlConexion = New OleDb.OleDbConnection(gStrConnectionStringDB1)
        Catch ex As Exception

        End Try

        '''/*Create the insert statement   */
        lstrSqlFields = "Insert into " & idtTabla.Trim() & " ("

        'TRAE Y LIMPIA LOS DATOS DE LA TABLA DESAGREGADOS
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim(), idtSqlConexion)

        Try
            lintCont2 = 0
            ' The first pass builds the field list. It reads idtdsDataSet.Tables(idtTabla), so
            ' that table must exist after the fill call above.
            For Each lCol In idtdsDataSet.Tables(idtTabla).Columns
                lstrStringWork = lCol.ToString

                ' A column is included only when the form yields a value that is neither Nothing
                ' nor an empty string. The second pass repeats this same test for the same
                ' "@column" keys, which keeps the field list and the ? list in step.
                Dim lResult = ModuloControl.fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & lstrStringWork)
                If Not (lResult Is Nothing) Then
                    If Not String.IsNullOrEmpty(lResult.ToString()) Then
                        lstrSqlFieldList = lstrSqlFieldList & lstrStringWork
                        ' lintCont2 runs from 0 to Columns.Count - 1 here, so a comma follows each
                        ' included column and the last one is trimmed after the loop.
                        If lintCont2 < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            lstrSqlFieldList = lstrSqlFieldList & ","
                        End If
                    End If
                End If

                lintCont2 = lintCont2 + 1
            Next
            'fix the last comma
            If Microsoft.VisualBasic.Right(lstrSqlFieldList, 1) = "," Then
                lstrSqlFieldList = Microsoft.VisualBasic.Left(lstrSqlFieldList, Len(lstrSqlFieldList) - 1)
            End If
            ' For example, with values only for Nombre and Fecha, the list becomes "Nombre,Fecha
            ' )".
            lstrSqlFieldList = lstrSqlFieldList & " )"
            MsgBox("STR1 " & lstrSqlFieldList)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        MsgBox(lstrSqlFields)

        Try
            idtSqlConexion.Open()
            ' Every command on this connection must carry lTransaction while the transaction is
            ' open, as lCommand does below.
            lTransaction = idtSqlConexion.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)

            ' At this point lstrSqlFields holds only "Insert into T (". CommandText is replaced
            ' with the finished statement after the loop.
            lCommand = New System.Data.OleDb.OleDbCommand(lstrSqlFields, idtSqlConexion, lTransaction)
            lCommand.CommandType = CommandType.Text

            lintCont2 = 0
            For Each lCol In idtdsDataSet.Tables(idtTabla).Columns
                Try

                    lstrStringWork = lCol.ToString
                    lstrStringWork = "@" & lstrStringWork

                    Dim lLoControlDataType As Object = lCol.DataType
                    Dim lLoControlDataTypeStr As String = lCol.DataType.ToString
                    ' The value is fetched again with the same "@column" key used in the first
                    ' pass.
                    Dim lLoValue = ModuloControl.fnAssignDataControlRecursive(idtFormulario, idtTabla, lstrStringWork)
                    If Not (lLoValue Is Nothing) Then
                        If Not String.IsNullOrEmpty(lLoValue.ToString()) Then
                            Select Case lLoControlDataType.ToString.Trim.ToLower
                                Case "system.string"
                                    lCommand.Parameters.AddWithValue(lstrStringWork, CStr(lLoValue))
                                Case "system.boolean"
                                    ' Booleans are sent as 1 or 0 rather than as True or False.
                                    If lLoValue = True Then
                                        lCommand.Parameters.AddWithValue(lstrStringWork, 1)
                                    Else
                                        lCommand.Parameters.AddWithValue(lstrStringWork, 0)
                                    End If
                                Case "system.integer", "system.int32", "system.int64"
                                    lCommand.Parameters.AddWithValue(lstrStringWork, lLoValue)
                                Case "system.double", "system.float"
                                    lCommand.Parameters.AddWithValue(lstrStringWork, lLoValue)
                                Case "system.datetime"
                                    lCommand.Parameters.AddWithValue(lstrStringWork, lLoValue)
                                Case Else
                                    lCommand.Parameters.AddWithValue(lstrStringWork, lLoValue)
                            End Select
                            ' Each bound parameter adds one ?. OleDb binds in the order parameters
                            ' are added, and both passes walk the columns in the same order, so
                            ' values line up with the field list.
                            lstrSqlValuesParameters = lstrSqlValuesParameters & "?"
                            If lintCont2 < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                                lstrSqlValuesParameters = lstrSqlValuesParameters & ","
                            End If

                        End If
                    End If
                Catch ex As Exception
                    ' A failure on one column is shown, and the loop moves on to the next column.
                    MessageBox.Show(ex.Message & ". While creating parameters. Please contact your system manager.")
                End Try
                lintCont2 = lintCont2 + 1
            Next
            'fix the last comma
            If Microsoft.VisualBasic.Right(lstrSqlValuesParameters, 1) = "," Then
                lstrSqlValuesParameters = Microsoft.VisualBasic.Left(lstrSqlValuesParameters, Len(lstrSqlValuesParameters) - 1)
            End If
            lstrSqlValuesParameters = lstrSqlValuesParameters & " )"

            ' For example, table Clientes with columns Id, Nombre and Fecha, where only Nombre and
            ' Fecha have values, gives "Insert into Clientes (Nombre,Fecha ) Values ( ?,? )".
            lstrSqlFields = lstrSqlFields & lstrSqlFieldList & " Values ( " & lstrSqlValuesParameters
            lCommand.CommandText = lstrSqlFields
            MsgBox(lstrSqlFields)

            MsgBox("Going to update ")
            Try
                ' Commit runs only if ExecuteNonQuery did not throw. The row count is shown after
                ' the commit.
                lintRowsInserted = lCommand.ExecuteNonQuery()
                ''/*Attempt to commit the trans changes.
                lTransaction.Commit()
                MsgBox("UPD " & lintRowsInserted)

            Catch ex As Exception
                '/* Attempt to roll back the transaction.
                Try
                    MsgBox(Err.Description)
                    ' On failure the transaction is rolled back, so no row is written. A
                    ' SqlException from the rollback is written to the console only while the
                    ' transaction still has a connection.
                    lTransaction.Rollback()
                    '/*Throws if the connection is lost or the transaction has completed, */
                    '/*in which case this exception is ignored.
                Catch ex2 As Data.SqlClient.SqlException
                    If Not lTransaction.Connection Is Nothing Then
                        Console.WriteLine("An exception of type " & ex2.GetType().ToString() _
                            & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try
                Console.WriteLine("An exception of type " & ex.GetType().ToString() & _
                                  "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
            ' Reached both after a commit and after a handled insert failure.
            idtSqlConexion.Close()

        Catch ex As Exception
            ' Failures not handled inside, such as opening the connection or starting the
            ' transaction, end the Sub with this message.
            MsgBox("Error updating")
            Exit Sub
        End Try

    End Sub


End Class
