' Writes one row's changes to SQL Server, either as an Update statement built from field-name
' arrays or as a call to a stored procedure, and runs a stored procedure with values read from a
' form. Each routine opens the connection it is given, starts a ReadCommitted transaction, adds
' one "@name" parameter per field, commits after ExecuteNonQuery and rolls back on failure, then
' closes the connection again. The DataSet argument is only read: its table's columns decide
' whether a value is a string. The caller must pass a closed connection, because every routine
' calls Open itself.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Returns True only when both the Update and the commit succeed, and False otherwise. It takes
    ''' no As clause, so under Option Strict Off the Boolean comes back boxed as Object. The field
    ''' and value arrays are read side by side by index, and so are the key-name and key-value
    ''' arrays.
    ''' </summary>
    Public Function UpdateDataToTablesFromArrayDirect(ByVal bdrArrayStrFieldsToUpdate() As String, ByVal bdrArrayObjDataValueToUpdate() As Object, ByVal bdrKeyFieldWhereTable() As String, ByVal bdrKeyValueWhereTable() As Object, ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As System.Data.DataSet, ByVal bdrSqlConexion As SqlConnection)
        ' Stays False through every failure path, because only the final execute block sets it to
        ' True.
        Dim bdrBRetorno As Boolean = False
        Dim bdrStrQUERY As String, bdrStrQUERYWhere As String, bdrStrQUERYSet As String
        Dim bdrIntIteraciones As Integer
        Dim bdrStrSQL As String = ""
        Dim bdrStrMensaje As String = ""
        Dim bdrChar As Char = Chr(0)
        Dim i As Integer = 0
        Dim bdrStrSp As String
        Dim bdrStrFormato As String = ""
        bdrStrSp = ""

        bdrStrQUERY = ""
        bdrStrQUERYSet = ""
        bdrStrQUERYWhere = ""

        Dim bdrCampo, bdrStrCampoPR As String
        Dim bdrStrValor As String = ""
        Dim Y As Object = New Object
        Dim bdrValor As String = ""
        bdrIntIteraciones = 0

        Dim bdrDataTypeCampo As Object = New Object
        Dim bdrStrQUERYParameterDataTypeCampo As String = ""
        Dim bdrStrQUERYParameterWhere As String = ""
        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ''Update tabla set CampoND = @CampoND; // CampoND es un parametro(@CampoND)
        bdrStrQUERY = " Update " & bdrNombreTabla & " Set "
        ' Builds the statement text only; values are bound later as parameters. Example: fields
        ' {"Nombre","Edad"}, key {"Id"} and table "Clientes" give "Update Clientes Set Nombre =
        ' @Nombre,Edad = @Edad Where Id = @Id;".
        Try
            i = 0
            For i = 0 To bdrArrayStrFieldsToUpdate.GetUpperBound(0)

                bdrCampo = bdrArrayStrFieldsToUpdate(i)

                ' Each field name is used both as the column and as the placeholder, so the
                ' parameter added later as "@" & field matches this text.
                bdrStrQUERYParameterWhere = bdrCampo & " = @" & bdrCampo

                bdrStrQUERYSet = bdrStrQUERYSet & bdrStrQUERYParameterWhere

                bdrStrQUERYSet = bdrStrQUERYSet & ","

                bdrStrValor = ""

            Next

            ' Every pass appends a comma, so the last one is cut off here to leave a valid Set
            ' list.
            If Microsoft.VisualBasic.Right(bdrStrQUERYSet, 1) = "," Then
                bdrStrQUERYSet = Microsoft.VisualBasic.Left(bdrStrQUERYSet, Len(bdrStrQUERYSet) - 1)
            End If

            i = 0
            bdrStrValor = ""

            bdrStrQUERY = bdrStrQUERY & bdrStrQUERYSet & " Where "

            For i = 0 To bdrKeyFieldWhereTable.GetUpperBound(0)

                bdrStrCampoPR = bdrKeyFieldWhereTable(i)

                ' Conditions are joined with " and ", so every key column must match for a row to
                ' be updated.
                bdrStrQUERY = bdrStrQUERY & bdrStrCampoPR & " = @" & bdrStrCampoPR & " and "

                bdrStrValor = ""

            Next

            ' Trimming first makes the text end in "and" rather than "and ", so the last three
            ' characters are dropped. In the example, "...Where Id = @Id and" becomes "...Where Id
            ' = @Id ".
            If Microsoft.VisualBasic.Right(bdrStrQUERY.Trim, 3) = "and" Then
                bdrStrQUERY = Microsoft.VisualBasic.Left(bdrStrQUERY.Trim, Len(bdrStrQUERY.Trim) - 3)
            End If

            ' The trailing space left by the cut is trimmed before the semicolon is added.
            bdrStrQUERY = bdrStrQUERY.Trim & ";"

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

        '' Le agregamos ahora los parametros , lo que creemos conveniente
        Dim bdrConexionAbierta As Boolean = False
        ' Any exception from here on, including one from Open, is caught by the outer handler,
        ' which returns False and shows the SQL text built so far.
        Try
            bdrStrSQL = bdrStrQUERY

            bdrSqlConexion.Open()
            ' Set only after Open succeeds, so the outer handler closes a connection only if this
            ' method opened it.
            bdrConexionAbierta = True
            Dim xtrans As SqlTransaction
            ' The command is bound to the transaction, which SqlClient requires once a transaction
            ' is active on the connection.
            xtrans = bdrSqlConexion.BeginTransaction(Data.IsolationLevel.ReadCommitted)
            Dim cmdToExecute As SqlCommand = New SqlCommand(bdrStrSQL, bdrSqlConexion, xtrans)

            Dim ds As New DataSet
            ' The caller's DataSet is used as it is; only the column list of the table named
            ' bdrNombreTabla is read.
            ds = bdrdsDataSet
            Dim dc As New DataColumn
            Dim bdrParmsQuery As String
            i = 0
            ' The loop bound comes from the value array but indexes the field array too, so both
            ' must be the same length. An extra value raises IndexOutOfRange, which the outer
            ' handler catches.
            For i = 0 To bdrArrayObjDataValueToUpdate.GetUpperBound(0)

                bdrParmsQuery = bdrArrayStrFieldsToUpdate(i)

                Try
                    ' Column names are compared trimmed and upper-cased, so "nombre " in the field
                    ' array matches a column named "Nombre".
                    For Each dc In ds.Tables(bdrNombreTabla.Trim).Columns
                        If dc.ToString.Trim.ToUpper = bdrParmsQuery.Trim.ToUpper Then
                            bdrDataTypeCampo = dc.DataType
                            bdrStrQUERYParameterDataTypeCampo = dc.DataType.ToString
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try
                    bdrParmsQuery = "@" & bdrParmsQuery
                    ' One parameter is added per field, named to match its placeholder in the Set
                    ' list.
                    cmdToExecute.Parameters.Add(New SqlParameter(bdrParmsQuery, bdrDataTypeCampo))
                Catch ex As Exception
                    MsgBox("Creando Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try

                    ' Only values bound to string columns are checked for "«". CompareMethod.Text
                    ' makes the search case-insensitive. A match sends the value through
                    ' RetornarComaDatosCampos before binding; every other value is bound
                    ' unchanged.
                    If bdrStrQUERYParameterDataTypeCampo.ToUpper = "SYSTEM.STRING" Then

                        If InStr(bdrArrayObjDataValueToUpdate(i), "«", CompareMethod.Text) > 0 Then
                            cmdToExecute.Parameters(bdrParmsQuery).Value = RetornarComaDatosCampos(bdrArrayObjDataValueToUpdate(i))
                        Else
                            cmdToExecute.Parameters(bdrParmsQuery).Value = bdrArrayObjDataValueToUpdate(i)
                        End If

                    Else
                        cmdToExecute.Parameters(bdrParmsQuery).Value = bdrArrayObjDataValueToUpdate(i)

                    End If

                Catch ex As Exception
                    MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrParmsQuery)

                End Try

                bdrStrValor = ""

            Next i

            ''Seteamos el valor a los parametros de la condicion where
            i = 0
            ' Same steps as the Set loop, for the Where parameters. Key names and key values are
            ' paired by index, and both arrays must be the same length.
            For i = 0 To bdrKeyValueWhereTable.GetUpperBound(0)

                bdrParmsQuery = bdrKeyFieldWhereTable(i)

                Try
                    For Each dc In ds.Tables(bdrNombreTabla.Trim).Columns
                        If dc.ToString.Trim.ToUpper = bdrParmsQuery.Trim.ToUpper Then
                            bdrDataTypeCampo = dc.DataType
                            bdrStrQUERYParameterDataTypeCampo = dc.DataType.ToString
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try
                    bdrParmsQuery = "@" & bdrParmsQuery
                    cmdToExecute.Parameters.Add(New SqlParameter(bdrParmsQuery, bdrDataTypeCampo))
                Catch ex As Exception
                    MsgBox("Creando Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try

                    If bdrStrQUERYParameterDataTypeCampo.ToUpper = "SYSTEM.STRING" Then

                        If InStr(bdrKeyValueWhereTable(i), "«", CompareMethod.Text) > 0 Then
                            cmdToExecute.Parameters(bdrParmsQuery).Value = RetornarComaDatosCampos(bdrKeyValueWhereTable(i))
                        Else
                            cmdToExecute.Parameters(bdrParmsQuery).Value = bdrKeyValueWhereTable(i)
                        End If

                    Else
                        cmdToExecute.Parameters(bdrParmsQuery).Value = bdrKeyValueWhereTable(i)

                    End If

                Catch ex As Exception
                    MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrParmsQuery)

                End Try

            Next i

            Try
                ' Set before the call so that it stays True only when nothing below throws; the
                ' handler resets it.
                bdrBRetorno = True
                ' The affected-row count is stored but not returned, so an update that matches no
                ' rows still reports True.
                bdrIntIteraciones = cmdToExecute.ExecuteNonQuery()

                xtrans.Commit()
            Catch ex As Exception
                bdrBRetorno = False


                Try
                    ' A failed Rollback is caught only as a SqlException. The message is written
                    ' only while the transaction still has a connection.
                    xtrans.Rollback()
                Catch ex2 As SqlException

                    If (xtrans.Connection IsNot Nothing) Then
                        Console.WriteLine("An exception of type " + ex2.GetType().ToString() + " was encountered while attempting to roll back the transaction.")
                    End If
                End Try

                ' Failures here go to the console, not to a message box, so the caller learns of
                ' them only through the False result.
                Console.WriteLine("An exception of type " + ex.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")

            End Try

            ' Reached after both commit and rollback, so the connection is closed either way.
            bdrSqlConexion.Close()

        Catch ex As Exception
            bdrBRetorno = False
            ' Skips Close when Open itself failed, for example because the caller passed a
            ' connection that was already open.
            If bdrConexionAbierta Then bdrSqlConexion.Close()
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrStrSQL)

        End Try

        Return bdrBRetorno
    End Function


    ''' <summary>
    ''' Binds the same field and key parameters as UpdateDataToTablesFromArrayDirect but runs the
    ''' named stored procedure instead of building SQL text. The procedure must declare a parameter
    ''' "@" &amp; name for every field and key. The table name is used only to look up column types
    ''' in the DataSet.
    ''' </summary>
    Public Function UpdateDataToTablesFromArrayDirectSp(ByVal bdrArrayStrFieldsToUpdate() As String, ByVal bdrArrayObjDataValueToUpdate() As Object, ByVal bdrKeyFieldWhereTable() As String, ByVal bdrKeyValueWhereTable() As Object, ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As System.Data.DataSet, ByVal bdrStoreProcName As String, ByVal bdrSqlConexion As SqlConnection)

        Dim bdrBRetorno As Boolean = False
        Dim bdrStrQUERY As String, bdrStrQUERYWhere As String, bdrStrQUERYSet As String
        Dim bdrIntIteraciones As Integer
        Dim bdrStrSQL As String = ""
        Dim bdrStrMensaje As String = ""
        Dim bdrChar As Char = Chr(0)
        Dim i As Integer = 0
        Dim bdrStrSp As String
        Dim bdrStrFormato As String = ""
        bdrStrSp = ""

        bdrStrQUERY = ""
        bdrStrQUERYSet = ""
        bdrStrQUERYWhere = ""

        Dim bdrCampo, bdrStrCampoPR As String
        Dim bdrStrValor As String = ""
        Dim Y As Object = New Object
        Dim bdrValor As String = ""
        bdrIntIteraciones = 0

        Dim bdrDataTypeCampo As Object = New Object
        Dim bdrStrQUERYParameterDataTypeCampo As String = ""
        Dim bdrStrQUERYParameterWhere As String = ""
        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ''Update tabla set CampoND = @CampoND; // CampoND es un parametro(@CampoND)
        ''sp_updateTransaction
        '' Le agregamos ahora los parametros , lo que creemos conveniente
        Dim bdrConexionAbierta As Boolean = False
        Try
            ' The procedure name is kept in bdrStrSQL, so the outer error message shows it in
            ' place of SQL text.
            bdrStrSQL = bdrStoreProcName

            bdrSqlConexion.Open()
            bdrConexionAbierta = True
            Dim xtrans As SqlTransaction
            xtrans = bdrSqlConexion.BeginTransaction(Data.IsolationLevel.ReadCommitted)
            Dim cmdToExecute As SqlCommand = New SqlCommand(bdrStrSQL, bdrSqlConexion, xtrans)

            ' With StoredProcedure, SqlClient passes the parameters by name, so their order in the
            ' arrays does not matter.
            cmdToExecute.CommandType = CommandType.StoredProcedure

            Dim ds As New DataSet
            ds = bdrdsDataSet
            Dim dc As New DataColumn
            Dim bdrParmsQuery As String
            i = 0
            ' Set parameters come first, then the Where parameters below. Both come from parallel
            ' arrays that must have matching lengths.
            For i = 0 To bdrArrayObjDataValueToUpdate.GetUpperBound(0)

                bdrParmsQuery = bdrArrayStrFieldsToUpdate(i)

                Try
                    For Each dc In ds.Tables(bdrNombreTabla.Trim).Columns
                        If dc.ToString.Trim.ToUpper = bdrParmsQuery.Trim.ToUpper Then
                            bdrDataTypeCampo = dc.DataType
                            bdrStrQUERYParameterDataTypeCampo = dc.DataType.ToString
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try
                    bdrParmsQuery = "@" & bdrParmsQuery
                    cmdToExecute.Parameters.Add(New SqlParameter(bdrParmsQuery, bdrDataTypeCampo))
                Catch ex As Exception
                    MsgBox("Creando Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try

                    If bdrStrQUERYParameterDataTypeCampo.ToUpper = "SYSTEM.STRING" Then

                        If InStr(bdrArrayObjDataValueToUpdate(i), "«", CompareMethod.Text) > 0 Then
                            cmdToExecute.Parameters(bdrParmsQuery).Value = RetornarComaDatosCampos(bdrArrayObjDataValueToUpdate(i))
                        Else
                            cmdToExecute.Parameters(bdrParmsQuery).Value = bdrArrayObjDataValueToUpdate(i)
                        End If

                    Else
                        cmdToExecute.Parameters(bdrParmsQuery).Value = bdrArrayObjDataValueToUpdate(i)

                    End If

                Catch ex As Exception
                    MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrParmsQuery)

                End Try

                bdrStrValor = ""

            Next i

            ''Seteamos el valor a los parametros de la condicion where
            i = 0
            ' Key values are added as parameters in the same way as the fields. The procedure
            ' alone decides how they are used.
            For i = 0 To bdrKeyValueWhereTable.GetUpperBound(0)

                bdrParmsQuery = bdrKeyFieldWhereTable(i)

                Try
                    For Each dc In ds.Tables(bdrNombreTabla.Trim).Columns
                        If dc.ToString.Trim.ToUpper = bdrParmsQuery.Trim.ToUpper Then
                            bdrDataTypeCampo = dc.DataType
                            bdrStrQUERYParameterDataTypeCampo = dc.DataType.ToString
                        End If
                    Next
                Catch ex As Exception
                    MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try
                    bdrParmsQuery = "@" & bdrParmsQuery
                    cmdToExecute.Parameters.Add(New SqlParameter(bdrParmsQuery, bdrDataTypeCampo))
                Catch ex As Exception
                    MsgBox("Creando Parametros. " & Err.Description & " " & bdrParmsQuery & " " & bdrDataTypeCampo.ToString)

                End Try

                Try

                    If bdrStrQUERYParameterDataTypeCampo.ToUpper = "SYSTEM.STRING" Then

                        If InStr(bdrKeyValueWhereTable(i), "«", CompareMethod.Text) > 0 Then
                            cmdToExecute.Parameters(bdrParmsQuery).Value = RetornarComaDatosCampos(bdrKeyValueWhereTable(i))
                        Else
                            cmdToExecute.Parameters(bdrParmsQuery).Value = bdrKeyValueWhereTable(i)
                        End If

                    Else
                        cmdToExecute.Parameters(bdrParmsQuery).Value = bdrKeyValueWhereTable(i)

                    End If

                Catch ex As Exception
                    MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrParmsQuery)

                End Try

            Next i

            Try
                bdrBRetorno = True
                ' As in the text-command method, the result is True even when the procedure
                ' affects no rows.
                bdrIntIteraciones = cmdToExecute.ExecuteNonQuery()

                xtrans.Commit()
            Catch ex As Exception
                bdrBRetorno = False


                Try
                    xtrans.Rollback()
                Catch ex2 As SqlException

                    If (xtrans.Connection IsNot Nothing) Then
                        Console.WriteLine("An exception of type " + ex2.GetType().ToString() + " was encountered while attempting to roll back the transaction.")
                    End If
                End Try

                Console.WriteLine("An exception of type " + ex.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")

            End Try

            ' Closed after commit or rollback. The outer handler covers failures that happen
            ' before this point.
            bdrSqlConexion.Close()

        Catch ex As Exception
            bdrBRetorno = False
            If bdrConexionAbierta Then bdrSqlConexion.Close()
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrStrSQL)

        End Try

        Return bdrBRetorno

    End Function
    ''' <summary>
    ''' Runs a stored procedure with one parameter per column of the given DataSet table. Each value
    ''' is taken from the form through AssignControlDataStoreProc. It returns nothing: errors
    ''' surface only in message boxes or on the console.
    ''' </summary>
    Public Sub InsertDataToTablesFromFormSP(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtStoreProcName As String, ByVal idtSqlConexion As SqlConnection)
        Dim sqlqueryC As String, sqlquery As String, sqlqueryP As String, X As DataColumn

        Dim rowsaffected As Integer = 0

        Dim strSql As String = ""
        Dim strNameColumn As String = ""
        Dim strValueColumn As String = ""

        Dim row As Integer = 0

        sqlqueryC = idtStoreProcName
        Dim idtConexionAbierta As Boolean = False

        Try

            Dim xtrans As SqlTransaction

            idtSqlConexion.Open()
            idtConexionAbierta = True

            xtrans = idtSqlConexion.BeginTransaction(Data.IsolationLevel.ReadCommitted)

            ' Enlisted in the transaction and run by name as a stored procedure, so each parameter
            ' must match one the procedure declares.
            Dim cmdToExecute As SqlCommand = New SqlCommand(sqlqueryC, idtSqlConexion, xtrans)
            cmdToExecute.CommandType = CommandType.StoredProcedure

            Dim nDataName As String, nDataType As Object, nDataFormatType As String, nDataValue As Object

            ' The DataSet table sets the candidate parameters: each column name becomes "@" &
            ' name, and its DataType is used when the parameter is created.
            For Each X In idtdsDataSet.Tables(idtTabla).Columns


                Try
                    nDataName = X.ToString
                    nDataName = "@" & nDataName
                    nDataType = X.DataType
                    nDataFormatType = X.DataType.ToString

                    ' Gets the parameter name already prefixed with "@", together with the form,
                    ' table and procedure name. It returns the value to send for that column.
                    nDataValue = AssignControlDataStoreProc(idtFormulario, idtTabla, nDataName, idtStoreProcName)

                    ' Columns with no value are left out of the call entirely. The procedure must
                    ' therefore give those parameters defaults or fail.
                    If nDataValue IsNot Nothing Then

                        cmdToExecute.Parameters.Add(New SqlParameter(nDataName, nDataType))
                        cmdToExecute.Parameters(nDataName).Value = nDataValue
                    End If

                Catch ex As Exception
                    ' A failure on one column is reported and skipped; the loop goes on with the
                    ' rest, and the procedure still runs.
                    MessageBox.Show(ex.Message & ". While creating parameters. ")
                End Try

            Next

            Try
                ' The affected-row count is stored but never reported to the caller.
                rowsaffected = cmdToExecute.ExecuteNonQuery()

                xtrans.Commit()

            Catch ex As Exception


                Try
                    ' Undoes the procedure's work when the execute or the commit fails. A
                    ' SqlException raised by Rollback itself is only logged to the console.
                    xtrans.Rollback()
                Catch ex2 As SqlException

                    If (xtrans.Connection IsNot Nothing) Then
                        Console.WriteLine("An exception of type " + ex2.GetType().ToString() + " was encountered while attempting to roll back the transaction.")
                    End If
                End Try

                Console.WriteLine("An exception of type " + ex.GetType().ToString() + "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")


            End Try

            idtSqlConexion.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Closes only if Open succeeded, so a connection that was open on entry is left as it
            ' was.
            If idtConexionAbierta Then idtSqlConexion.Close()
        End Try

    End Sub


End Class
