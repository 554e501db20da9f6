' Builds and runs a parameterized INSERT or UPDATE for one table over OLE DB, taking each column's
' value from the controls of a form. Each method refreshes the connection string and opens a new
' connection. It then loads the table into the DataSet only to learn its columns and their types,
' and walks those columns twice: once to write the SQL text and once to add parameters. Both
' passes must pick the same columns in the same order, because OLE DB text commands bind
' parameters by position rather than by name. The statement runs in a read-committed transaction,
' which is committed on success and rolled back on failure.
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Friend Class ClassDataControles

    Public Sub InsertDataTableOledbThird(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As OleDbConnection)

        Dim dcColumnDataType As DataColumn
        Dim strSqlInsertInitialString As String = ""
        Dim strSqlInsertInitialFields As String = ""
        Dim strSqlInsertInitialValues As String = ""
        Dim intNumRowsAffected As Integer = 0
        Dim strTableColumnName As String = ""
        Dim intRowCount As Integer
        intRowCount = 0
        Dim _column_data_type As Object
        Dim _column_data_type_name As String

        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ConnModule.SetConnectionString()
        Try
            ' The connection passed in is replaced by a new one built from the refreshed
            ' gStrConnectionStringDB1; because the argument is ByVal, the caller's variable still
            ' holds its own connection. A failure here is swallowed and leaves the variable
            ' unchanged.
            idtSqlConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception

        End Try
        strSqlInsertInitialString = "Insert into " & idtTabla.Trim & " ("
        'Se llenan los dataset
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim, idtSqlConexion)

        Try
            intRowCount = 0
            ' First pass over the columns: builds the field list and the placeholder list side by
            ' side, so entry n of one always matches entry n of the other.
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                strTableColumnName = dcColumnDataType.ToString()
                Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & strTableColumnName)
                If Not _column_assigned_data Is Nothing Then
                    If Not String.IsNullOrEmpty(_column_assigned_data.ToString) Then
                        strSqlInsertInitialFields = strSqlInsertInitialFields & strTableColumnName
                        strSqlInsertInitialValues = strSqlInsertInitialValues + "@" + strTableColumnName

                        ' intRowCount runs from 0 to Count - 1 inside the loop, so this test
                        ' always passes and a comma follows every included column; the trailing
                        ' comma is stripped after the loop.
                        If intRowCount < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            strSqlInsertInitialFields = strSqlInsertInitialFields & ","
                            strSqlInsertInitialValues = strSqlInsertInitialValues & ","
                        End If
                    End If
                End If
                intRowCount = intRowCount + 1
            Next
            ' Remove the last comma from both the source field and destination field list.
            If Right(strSqlInsertInitialFields, 1) = "," Then
                ' Left with length - 1 drops the single trailing comma, so "id,price," becomes
                ' "id,price". If no column was included, both lists stay empty and the statement
                ' ends up as "Insert into T ( ) Values (  )".
                strSqlInsertInitialFields = Left(strSqlInsertInitialFields, Len(strSqlInsertInitialFields) - 1)
            End If

            If Right(strSqlInsertInitialValues, 1) = "," Then
                strSqlInsertInitialValues = Left(strSqlInsertInitialValues, Len(strSqlInsertInitialValues) - 1)
            End If

            strSqlInsertInitialFields = strSqlInsertInitialFields + " )"
            strSqlInsertInitialValues = strSqlInsertInitialValues + " )"
            'Notice the statement insert vales ( values
            '  it should only contain though the number of columns available
            'So if there were 2 columns, it would just be values(val1, val2)
            strSqlInsertInitialString = strSqlInsertInitialString & strSqlInsertInitialFields & " Values ( " & strSqlInsertInitialValues

        Catch ex As Exception
            ' A failure while building the text is only shown; execution still goes on to the
            ' database step with whatever text was built so far.
            MessageBox.Show(ex.Message)

        End Try
        MsgBox(strSqlInsertInitialString)

        Try
            ' Opening inside the Try sends a connection failure to the outer Catch, and Finally
            ' still runs.
            idtSqlConexion.Open()
            Dim sqlUpdateTran As OleDbTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim cmdOledbConnectionCommand As New OleDbCommand(strSqlInsertInitialString, idtSqlConexion, sqlUpdateTran)
            'Sets the command type to CommandType.Text 
            cmdOledbConnectionCommand.CommandType = CommandType.Text

            ' Second pass: reads each column's form value again under the same "@column" name and
            ' adds a parameter only under the same test as the first pass, so the parameter order
            ' equals the placeholder order.
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                Try
                    strTableColumnName = dcColumnDataType.ToString()
                    strTableColumnName = "@" & strTableColumnName
                    _column_data_type = dcColumnDataType.DataType
                    _column_data_type_name = dcColumnDataType.DataType.ToString
                    Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, strTableColumnName)
                    If Not _column_assigned_data Is Nothing Then
                        If Not String.IsNullOrEmpty(_column_assigned_data.ToString) Then
                            MsgBox(_column_data_type.ToString & " " & strTableColumnName)
                            ' The parameter is created with the column's System.Type as its second
                            ' argument; the Value assigned on the next line is what gets sent.
                            cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                            'Assign the value
                            cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                        End If
                    End If
                Catch ex As Exception
                    ' A failure on one column is shown, and the loop carries on with the next
                    ' column.
                    MessageBox.Show(ex.Message & ". While creating parameters. Please contact your system manager.")
                End Try
            Next

            MsgBox("Going to update ")
            Try
                intNumRowsAffected = cmdOledbConnectionCommand.ExecuteNonQuery
                ' Commit is reached only after ExecuteNonQuery returns; an exception from the
                ' command skips it and goes to the rollback below.
                sqlUpdateTran.Commit()
                MsgBox("UPD " & intNumRowsAffected)
            Catch e As Exception
                Try
                    MsgBox(Err.Description)
                    sqlUpdateTran.Rollback()
                Catch ex As SqlException
                    If sqlUpdateTran.Connection IsNot Nothing Then
                        Console.WriteLine("An exception of type " + ex.GetType().ToString() & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try

                Console.WriteLine("An exception of type " + e.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
        Catch exOledbError As Exception
            MsgBox("Error updating")
        Finally
            ' Closes the connection on every path, including when Open itself failed.
            If idtSqlConexion IsNot Nothing Then idtSqlConexion.Close()
        End Try

    End Sub


    Public Sub InsertDataTableOledb(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As OleDbConnection)

        Dim dcColumnDataType As DataColumn
        Dim strSqlInsertInitialString As String = ""
        Dim strSqlInsertInitialFields As String = ""
        Dim strSqlInsertInitialValues As String = ""
        Dim intNumRowsAffected As Integer = 0
        Dim strTableColumnName As String = ""
        Dim intRowCount As Integer
        intRowCount = 0
        Dim _column_data_type As Object
        Dim _column_data_type_name As String

        Dim _DateTimeValue As DateTime
        ' Holds the 1 or 0 sent for a boolean column; it is shared by all columns and reassigned
        ' before each use.
        Dim _BooleanAsInteger As Integer = -1
        _DateTimeValue = Now

        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ConnModule.SetConnectionString()
        Try
            idtSqlConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception

        End Try
        strSqlInsertInitialString = "Insert into " & idtTabla.Trim & " ("
        'Se llenan los dataset
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim & " where id <= 10", idtSqlConexion)

        Try
            intRowCount = 0
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                strTableColumnName = dcColumnDataType.ToString()
                'ver data type
                _column_data_type = dcColumnDataType.DataType
                Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & strTableColumnName)

                If Not _column_assigned_data Is Nothing Then
                    ' The type name of a DataColumn's DataType is never empty, so the extra test
                    ' does not change which columns are chosen; selection still matches the
                    ' parameter pass below.
                    If Not String.IsNullOrEmpty(_column_assigned_data.ToString) AndAlso _column_data_type.ToString.Trim.ToLower <> "" Then
                        strSqlInsertInitialFields = strSqlInsertInitialFields & strTableColumnName
                        strSqlInsertInitialValues = strSqlInsertInitialValues + "?"

                        ' As in the first insert method, this test always passes inside the loop,
                        ' and the trailing comma is removed afterwards.
                        If intRowCount < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            strSqlInsertInitialFields = strSqlInsertInitialFields & ","
                            strSqlInsertInitialValues = strSqlInsertInitialValues & ","
                        End If
                    End If
                End If
                intRowCount = intRowCount + 1
            Next
            ' Remove the last comma from both the source field and destination field list.
            If Right(strSqlInsertInitialFields, 1) = "," Then
                strSqlInsertInitialFields = Left(strSqlInsertInitialFields, Len(strSqlInsertInitialFields) - 1)
            End If

            If Right(strSqlInsertInitialValues, 1) = "," Then
                strSqlInsertInitialValues = Left(strSqlInsertInitialValues, Len(strSqlInsertInitialValues) - 1)
            End If

            strSqlInsertInitialFields = strSqlInsertInitialFields + " )"
            strSqlInsertInitialValues = strSqlInsertInitialValues + " )"
            'Notice the statement insert vales ( values
            '  it should only contain though the number of columns available
            'So if there were 2 columns, it would just be values(val1, val2)
            strSqlInsertInitialString = strSqlInsertInitialString & strSqlInsertInitialFields & " Values ( " & strSqlInsertInitialValues

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

        Try
            idtSqlConexion.Open()
            Dim sqlUpdateTran As OleDbTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim cmdOledbConnectionCommand As New OleDbCommand(strSqlInsertInitialString, idtSqlConexion, sqlUpdateTran)
            'Sets the command type to CommandType.Text 
            cmdOledbConnectionCommand.CommandType = CommandType.Text

            ' Parameters are added in DataSet column order, under the same value test as the first
            ' pass. The Select Case on the lower-cased full type name decides how the value is
            ' converted; for example, an Int32 column gives "system.int32".
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                Try
                    strTableColumnName = dcColumnDataType.ToString()
                    strTableColumnName = "@" & strTableColumnName
                    _column_data_type = dcColumnDataType.DataType
                    _column_data_type_name = dcColumnDataType.DataType.ToString
                    Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, strTableColumnName)
                    If Not _column_assigned_data Is Nothing Then
                        If Not String.IsNullOrEmpty(_column_assigned_data.ToString) Then
                            Select Case _column_data_type.ToString.Trim.ToLower
                                Case "system.string"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    'Assign the value
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.boolean"
                                    ' The comparison with True is made on an Object, so the form
                                    ' value is converted for it. A value equal to True is sent as
                                    ' 1, and anything else that converts is sent as 0.
                                    If _column_assigned_data = True Then
                                        _BooleanAsInteger = 1
                                    Else
                                        _BooleanAsInteger = 0
                                    End If
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _BooleanAsInteger
                                Case "system.integer", "system.int32", "system.int64"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.double", "system.float"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.datetime"
                                    ' The date is sent as its OLE Automation value, a Double whose
                                    ' whole part counts days and whose fraction is the time of
                                    ' day, so noon adds 0.5; AddWithValue takes the parameter type
                                    ' from that Double. CType throws if the form value cannot be
                                    ' converted to a date, and the Catch below shows the error.
                                    _DateTimeValue = CType(_column_assigned_data, DateTime)
                                    cmdOledbConnectionCommand.Parameters.AddWithValue(strTableColumnName, _DateTimeValue.ToOADate)
                                ' Every other type, Decimal included, is sent as the raw form
                                ' value with the column's type passed to the constructor.
                                Case Else
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                            End Select
                        End If
                    End If

                Catch ex As Exception
                    ' The error is shown, and parameter building continues with the next column.
                    MessageBox.Show(ex.Message & ". While creating parameters. Please contact your system manager.")
                End Try
            Next

            Try
                intNumRowsAffected = cmdOledbConnectionCommand.ExecuteNonQuery

                ' Commit follows only a successful ExecuteNonQuery; it also runs when zero rows
                ' were affected.
                sqlUpdateTran.Commit()
            Catch e As Exception
                Try
                    ' Rolls back the open transaction. A failure of the rollback itself is written
                    ' to the console only when the transaction still has a connection.
                    sqlUpdateTran.Rollback()
                Catch ex As Exception
                    If sqlUpdateTran.Connection IsNot Nothing Then
                        Console.WriteLine("An exception of type " + ex.GetType().ToString() & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try
                ' A failed insert is reported only on the console; the method then returns
                ' normally, so the caller is not told.
                Console.WriteLine("An exception of type " + e.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
            ' Reached on both the commit path and the rollback path, because the inner Try handles
            ' statement failures.
            idtSqlConexion.Close()
        Catch exOledbError As Exception
            MessageBox.Show(exOledbError.Message)
        End Try

    End Sub
    Public Sub UpdateDataTableOledb(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As OleDbConnection)

        Dim dcColumnDataType As DataColumn
        Dim strSqlUpdateInitialString As String = ""
        Dim strSqlUpdateFields As String = ""
        Dim strSqlUpdateValues As String = ""
        Dim intNumRowsAffected As Integer = 0

        'parametros de variables para el manejo de las llaves
        Dim strTableKeyColumnName(100) As String
        ' These arrays have indices 0 to 100, so at most 101 key names fit; one more raises an
        ' exception, which the Catch after the text-building block shows.
        Dim strTableKeyColumnValue(100) As String
        Dim chrKeyDelimiter As Char
        Dim intKeyCount As Integer
        Dim strKeyField As String

        Dim strTableColumnName As String = ""
        Dim intRowCount As Integer = 0

        Dim _key_field_assigned_data, _string_column As String
        Dim _param_string_for_Key_Field_from_update_string As String
        Dim _key_table_field_value As String


        'parametros para buscar tipo de datos
        Dim _column_data_type As Object
        Dim _column_data_type_name As String

        Dim _DateTimeValue As DateTime
        Dim _BooleanAsInteger As Integer = -1
        _DateTimeValue = Now

        intKeyCount = 0
        strKeyField = ""
        chrKeyDelimiter = Nothing
        _param_string_for_Key_Field_from_update_string = ""
        _key_field_assigned_data = ""
        _key_table_field_value = ""
        _string_column = ""

        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ConnModule.SetConnectionString()
        Try
            idtSqlConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception
        End Try
        'sql para update
        strSqlUpdateInitialString = " Update " & idtTabla & " Set "
        'Se llenan los dataset
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim & " where id <= 10", idtSqlConexion)

        Try
            intRowCount = 0
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                strTableColumnName = dcColumnDataType.ToString()
                _column_data_type = dcColumnDataType.DataType
                _string_column = dcColumnDataType.ToString()
                _string_column = "@" & _string_column.Trim
                Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & strTableColumnName)

                If Not _column_assigned_data Is Nothing Then
                    If Not String.IsNullOrEmpty(_column_assigned_data.ToString) AndAlso _column_data_type.ToString.Trim.ToLower <> "" Then
                        _param_string_for_Key_Field_from_update_string = strTableColumnName & " = @" & strTableColumnName
                        strSqlUpdateFields = strSqlUpdateFields & _param_string_for_Key_Field_from_update_string
                        ' This test always passes here as well, so a comma follows every "column =
                        ' @column" pair and the trailing one is removed below.
                        If intRowCount < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            strSqlUpdateFields = strSqlUpdateFields & ","
                            strSqlUpdateValues = strSqlUpdateValues & ","
                        End If
                    End If
                End If
                intRowCount = intRowCount + 1
            Next
            ' Remove the last comma from both the source field and destination field list.
            If Right(strSqlUpdateFields, 1) = "," Then
                strSqlUpdateFields = Left(strSqlUpdateFields, Len(strSqlUpdateFields) - 1)
            End If

            intKeyCount = 0
            strKeyField = ""
            ' A trailing comma selects the composite-key form, in which each comma closes one key
            ' name. Characters after the last comma are never stored, so the list must end with a
            ' comma.
            If Right(idtKeyTabla.ToString.Trim, 1) = "," Then
                strSqlUpdateInitialString = strSqlUpdateInitialString & strSqlUpdateFields & " Where "
                For Each chrKeyDelimiter In idtKeyTabla.ToString
                    If chrKeyDelimiter.ToString = "," Then
                        strTableKeyColumnName(intKeyCount) = strKeyField
                        strTableKeyColumnValue(intKeyCount) = fnAssignKeyTableRecursive(idtFormulario, strTableKeyColumnName(intKeyCount))
                        ' Appends "K = @K and " using the returned name. So "a,b," returned as Ka
                        ' and Kb gives "Where Ka = @Ka and Kb = @Kb and " before the trim below.
                        strSqlUpdateInitialString = strSqlUpdateInitialString & strTableKeyColumnValue(intKeyCount) & " = @" & strTableKeyColumnValue(intKeyCount) & " and "
                        intKeyCount = intKeyCount + 1
                        strKeyField = ""
                    Else
                        strKeyField = strKeyField & chrKeyDelimiter
                    End If
                Next
                ' Trimming first makes the text end in "and", which is cut off; then ";" is added,
                ' giving "... Where Ka = @Ka and Kb = @Kb;".
                If Right(strSqlUpdateInitialString.Trim, 3) = "and" Then
                    strSqlUpdateInitialString = Left(strSqlUpdateInitialString.Trim, Len(strSqlUpdateInitialString.Trim) - 3)
                End If
                strSqlUpdateInitialString = strSqlUpdateInitialString.Trim & ";"
            Else
                ' Single key: the returned name serves as both the WHERE column and the parameter
                ' name, and no ";" is added in this form.
                _key_field_assigned_data = fnAssignKeyTableRecursive(idtFormulario, idtKeyTabla)
                strSqlUpdateInitialString = strSqlUpdateInitialString & strSqlUpdateFields & " Where " & _key_field_assigned_data & " = @" & _key_field_assigned_data
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Any failure in this block, including opening the connection, is caught and shown in a message.
        ' The method returns normally whether or not the row was written.
        Try
            idtSqlConexion.Open()
            Dim sqlUpdateTran As OleDbTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim cmdOledbConnectionCommand As New OleDbCommand(strSqlUpdateInitialString, idtSqlConexion, sqlUpdateTran)
            'Sets the command type to CommandType.Text 
            cmdOledbConnectionCommand.CommandType = CommandType.Text

            ' Parameters are added only for filled columns, in DataSet column order. The WHERE key
            ' parameters are added after them, in key order.
            For Each dcColumnDataType In idtdsDataSet.Tables(idtTabla).Columns
                Try
                    strTableColumnName = dcColumnDataType.ToString()
                    strTableColumnName = "@" & strTableColumnName
                    _column_data_type = dcColumnDataType.DataType
                    _column_data_type_name = dcColumnDataType.DataType.ToString
                    Dim _column_assigned_data As Object = fnAssignDataControlRecursive(idtFormulario, idtTabla, strTableColumnName)
                    If Not _column_assigned_data Is Nothing Then
                        If Not String.IsNullOrEmpty(_column_assigned_data.ToString) Then
                            ' Uses the same conversions as InsertDataTableOledb: booleans become 1
                            ' or 0, and dates become their OLE Automation Double.
                            Select Case _column_data_type.ToString.Trim.ToLower
                                Case "system.string"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    'Assign the value
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.boolean"
                                    If _column_assigned_data = True Then
                                        _BooleanAsInteger = 1
                                    Else
                                        _BooleanAsInteger = 0
                                    End If
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _BooleanAsInteger
                                Case "system.integer", "system.int32", "system.int64"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.double", "system.float"
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                                Case "system.datetime"
                                    _DateTimeValue = CType(_column_assigned_data, DateTime)
                                    cmdOledbConnectionCommand.Parameters.AddWithValue(strTableColumnName, _DateTimeValue.ToOADate)
                                Case Else
                                    cmdOledbConnectionCommand.Parameters.Add(New OleDbParameter(strTableColumnName, _column_data_type))
                                    cmdOledbConnectionCommand.Parameters(strTableColumnName).Value = _column_assigned_data
                            End Select
                        End If
                    End If

                Catch ex As Exception
                    ' Unlike the insert methods, a failure on any column stops parameter building.
                    ' The exception reaches the outer Catch, which shows it, and the statement is
                    ' not executed.
                    Throw
                End Try
            Next

            ' Key parameters are added last because the WHERE clause follows SET in the text and
            ' binding is by position. Each key value is read from the form under "@" plus the
            ' returned name, and AddWithValue takes its type from that value.
            If intKeyCount > 0 Then
                For intKeyIndex As Integer = 0 To intKeyCount - 1
                    cmdOledbConnectionCommand.Parameters.AddWithValue("@" & strTableKeyColumnValue(intKeyIndex), fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & strTableKeyColumnValue(intKeyIndex)))
                Next
            Else
                ' Single key: intKeyCount stayed 0, so the one returned key name binds the last
                ' placeholder.
                cmdOledbConnectionCommand.Parameters.AddWithValue("@" & _key_field_assigned_data, fnAssignDataControlRecursive(idtFormulario, idtTabla, "@" & _key_field_assigned_data))
            End If

            Try
                intNumRowsAffected = cmdOledbConnectionCommand.ExecuteNonQuery

                ' The transaction is committed even when no row matches the key, in which case
                ' intNumRowsAffected is 0.
                sqlUpdateTran.Commit()
            Catch e As Exception
                Try
                    sqlUpdateTran.Rollback()
                Catch ex As SqlException
                    If sqlUpdateTran.Connection IsNot Nothing Then
                        Console.WriteLine("An exception of type " + ex.GetType().ToString() & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try
                Console.WriteLine("An exception of type " + e.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
            idtSqlConexion.Close()
        Catch exOledbError As Exception
            MessageBox.Show(exOledbError.Message)
        Finally
            ' Closing an OleDbConnection that is already closed does not raise, so this repeat
            ' after the Close above has no effect on a successful run.
            If idtSqlConexion IsNot Nothing Then idtSqlConexion.Close()
        End Try

    End Sub

End Class
