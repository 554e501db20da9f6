' Inserts one row into a named SQL Server table, taking the values either from a Windows Form's
' controls or from two comma-separated strings of field names and values. Each path first builds
' parameterized INSERT text. It then opens the passed connection, adds one SqlParameter per
' included field, and executes and commits the insert under a ReadCommitted transaction, rolling
' back on failure and closing the connection afterwards. The form-based methods take their column
' list from the DataSet table and skip any column for which ModuloControl.AsignarDatosControles
' returns Nothing, so both passes over the columns must get the same answers. The connection must
' be closed on entry, since each method opens it itself.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Inserts one row into idtTabla from the form's controls. Columns come from the DataSet table,
    ''' and values come from ModuloControl.AsignarDatosControles. No exception leaves this method:
    ''' errors are shown in a message box.
    ''' </summary>
    Public Sub InsertDataToTablesFromForm(ByVal idtFormulario As System.Windows.Forms.Form, ByVal idtTabla As String, ByVal idtdsDataSet As System.Data.DataSet, ByVal idtSqlConexion As SqlClient.SqlConnection)
        Dim idtdcColumnas As System.Data.DataColumn
        Dim idtstrInsertLinea As String = ""
        Dim idtstrCampos As String = ""
        Dim idtstrValoresCampos As String = ""
        Dim idtintFilasTAfectadas As Integer = 0
        Dim idtstrNombreCamposDT As String = ""
        Dim idtintCounterCamposDT As Integer = 0

        ' The table name is trimmed and placed into the text as is, without brackets, and column
        ' names are likewise written unquoted.
        idtstrInsertLinea = "Insert into " & idtTabla.Trim & " ("

        Try
            idtintCounterCamposDT = 0
            ' Columns are walked in the DataSet table's order, which fixes the order of names and
            ' placeholders; e.g. columns Id, Name, Date with Nothing for Id give "Insert into T
            ' (Name,Date ) Values ( @Name,@Date )".
            For Each idtdcColumnas In idtdsDataSet.Tables(idtTabla).Columns
                idtstrNombreCamposDT = idtdcColumnas.ToString

                ' The lookup key is the @-prefixed column name, the same key used when parameters
                ' are added below; a column appears in the SQL only when this returns something,
                ' and the parameter loop repeats the test so placeholders and parameters line up.
                If ModuloControl.AsignarDatosControles(idtFormulario, idtTabla, "@" & idtstrNombreCamposDT) Is Nothing Then
                    'Si es nulo no hago nada no le doy valor
                Else
                    idtstrCampos += idtstrNombreCamposDT
                    idtstrValoresCampos &= "@" & idtstrNombreCamposDT
                    ' Inside the loop the counter is always below Columns.Count, so a comma
                    ' follows every included name and placeholder; the single trailing one is
                    ' stripped after the loop.
                    If idtintCounterCamposDT < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        idtstrCampos += ","
                        idtstrValoresCampos &= ","
                    End If
                End If
                idtintCounterCamposDT = idtintCounterCamposDT + 1
            Next

            ' If no column was included both lists stay empty and the text becomes "Insert into T
            ' ( ) Values (  )", which the server rejects when executed, leading to the rollback
            ' path.
            If Right(idtstrCampos, 1) = "," Then
                idtstrCampos = Left(idtstrCampos, Len(idtstrCampos) - 1)
            End If
            If Right(idtstrValoresCampos, 1) = "," Then
                idtstrValoresCampos = Left(idtstrValoresCampos, Len(idtstrValoresCampos) - 1)
            End If

            idtstrCampos &= " )"
            idtstrValoresCampos &= " )"

            idtstrInsertLinea &= idtstrCampos & " Values ( " & idtstrValoresCampos

        Catch exc As Exception
            ' A failure while building the text is only shown; the method still goes on to open
            ' the connection and run whatever text was built.
            MessageBox.Show(exc.Message)
        End Try

        Try
            ' Open throws if the connection is already open; the outer Catch then closes it and
            ' shows the message.
            idtSqlConexion.Open()
            Dim idtParameterDataType As Object
            Dim idtTypeString As String
            Dim idtnamepar As String
            '----------------------------
            Dim idtSqlTransaction As SqlClient.SqlTransaction
            Dim idtCmdSQLServerCommand As SqlClient.SqlCommand

            ' The command is created with both the connection and this transaction, as SqlClient
            ' requires for a command on a connection that has a pending local transaction.
            idtSqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)
            idtCmdSQLServerCommand = New SqlClient.SqlCommand(idtstrInsertLinea, idtSqlConexion, idtSqlTransaction)
            idtCmdSQLServerCommand.CommandType = CommandType.Text
            '-----------------------------
            For Each idtdcColumnas In idtdsDataSet.Tables(idtTabla).Columns
                ' Each column gets its own Try, so a column whose parameter cannot be created is
                ' reported and left out while the rest are still added.
                Dim idtDatoControl As Object
                Try
                    idtstrNombreCamposDT = idtdcColumnas.ToString
                    idtnamepar = idtstrNombreCamposDT
                    idtnamepar = "@" & idtnamepar 'Parameter name
                    '-----------------------------
                    idtParameterDataType = idtdcColumnas.DataType
                    idtTypeString = idtdcColumnas.DataType.ToString
                    '----------------------------
                    idtDatoControl = ModuloControl.AsignarDatosControles(idtFormulario, idtTabla, idtnamepar)
                    If idtDatoControl Is Nothing Then
                    Else
                        ' The parameter name equals the @Column placeholder written into the text,
                        ' and the value is then set by that name.
                        idtCmdSQLServerCommand.Parameters.Add(New SqlParameter(idtnamepar, idtParameterDataType))
                        idtCmdSQLServerCommand.Parameters(idtnamepar).Value = idtDatoControl
                    End If
                    '------------------------------
                Catch exc As Exception
                    MessageBox.Show(exc.Message & ". While creating parameters. ")
                End Try
            Next
            '-----------------------------
            Try
                ' The single insert and the commit run under one ReadCommitted transaction. Any
                ' failure rolls it back and is shown.
                idtintFilasTAfectadas = idtCmdSQLServerCommand.ExecuteNonQuery
                idtSqlTransaction.Commit()
            Catch ex2 As Exception
                Try
                    ' Only a SqlException from Rollback is caught here; any other exception goes
                    ' to the outer Catch, which closes the connection and shows the message.
                    idtSqlTransaction.Rollback()
                Catch ex As SqlException
                    If idtSqlTransaction.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " & ex.GetType.ToString &
                            " was encountered while attempting to roll back the transaction."))
                    End If
                End Try
                Console.WriteLine(("An exception of type " & ex2.GetType.ToString &
                                                    "was encountered while inserting the data."))
                Console.WriteLine("Neither record was written to database.")
                ' Insert failures reach the user through this message box; the console lines above
                ' go only to standard output.
                MessageBox.Show(ex2.Message)
            End Try
            '-----------------------------
            idtSqlConexion.Close()
        Catch exc As Exception
            ' The connection is closed on this path as well as after the insert, so the caller
            ' gets it back closed either way.
            idtSqlConexion.Close()
            MessageBox.Show(exc.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds CREATE procedure text for an insert into idtTabla over the columns whose form value
    ''' is not Nothing, then inserts the form row with the same text building, parameters,
    ''' transaction and message-box error handling as InsertDataToTablesFromForm.
    ''' </summary>
    Public Sub InsertDataToTablesFromFormCreateSp(ByVal idtFormulario As System.Windows.Forms.Form, ByVal idtTabla As String, ByVal idtdsDataSet As System.Data.DataSet, ByVal idtSqlConexion As SqlClient.SqlConnection)
        Dim idtdcColumnas As System.Data.DataColumn
        Dim idtstrInsertLinea As String = ""
        Dim idtstrCampos As String = ""
        Dim idtstrValoresCampos As String = ""
        Dim idtintFilasTAfectadas As Integer = 0
        Dim idtstrNombreCamposDT As String = ""
        Dim idtintCounterCamposDT As Integer = 0

        Dim idtSpCreate As String = ""
        Dim idtSpCreateFinal As String = ""
        Dim idtstrSpNombredeCampos As String = ""
        Dim idtstrSpnombredeValores As String = ""

        Dim idtnamepar As String

        Dim idtParameterDataType As Object
        Dim idtTypeString As String
        Dim idtnamepar1 As String
        Dim idtSizeField As Object


        ' The procedure header, the Insert column list and the values list grow in three separate
        ' strings and are joined at the end into idtSpCreateFinal.
        idtSpCreate = "CREATE procedure " & idtSpCreateFinal & "("
        idtstrSpNombredeCampos = "Begin Insert Into " & idtTabla.Trim & "("
        idtstrSpnombredeValores = "values ("

        Try
            idtintCounterCamposDT = 0
            For Each idtdcColumnas In idtdsDataSet.Tables(idtTabla).Columns
                idtstrNombreCamposDT = idtdcColumnas.ToString
                '-----------------------------
                idtParameterDataType = idtdcColumnas.DataType
                idtTypeString = idtdcColumnas.DataType.ToString.Trim
                '-----------------------------------
                idtnamepar1 = idtstrNombreCamposDT
                ' FindFieldSizeFromTable is called for every column, including ones skipped below;
                ' its result is pasted as text into the varchar and Numeric declarations.
                idtSizeField = FindFieldSizeFromTable(idtnamepar1, idtTabla, idtSqlConexion)
                Dim idtDatoControl As Object
                ' Unlike the other lookups in this file, this one passes the bare column name
                ' without the @ prefix.
                idtDatoControl = ModuloControl.AsignarDatosControles(idtFormulario, idtTabla, idtnamepar1)
                If idtDatoControl Is Nothing Then
                Else
                    idtstrSpNombredeCampos += idtstrNombreCamposDT
                    idtstrSpnombredeValores &= "@" & idtstrNombreCamposDT
                    '-----------------------------
                    Select Case idtTypeString.ToUpper
                        ' These labels are upper-case, and idtTypeString is upper-cased for
                        ' this Select. A type with no matching Case adds only the separator.
                        Case "SYSTEM.DATETIME"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " datetime"
                        Case "SYSTEM.STRING"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " varchar (" & idtSizeField & ")"
                        Case "SYSTEM.DECIMAL"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " Numeric (" & idtSizeField & ")"
                        Case "SYSTEM.INT16"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " smallint"
                        Case "SYSTEM.INT32"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " int"
                        Case "SYSTEM.INT64"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " bigint"
                        Case "SYSTEM.BYTE"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " tinyint"
                        Case "SYSTEM.DOUBLE"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " float"
                        Case "SYSTEM.SINGLE"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " real"
                        Case "SYSTEM.BOOLEAN"
                            idtSpCreate &= "@" & idtstrNombreCamposDT & " bit"
                    End Select
                    '-----------------------------
                    If idtintCounterCamposDT < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        idtSpCreate &= ","
                        idtstrSpNombredeCampos += ","
                        idtstrSpnombredeValores &= ","
                    End If
                End If
                idtintCounterCamposDT = idtintCounterCamposDT + 1
            Next
            '------------------------------------------

            If Right(idtSpCreate, 1) = "," Then
                idtSpCreate = Left(idtSpCreate, Len(idtSpCreate) - 1)
            End If
            If Right(idtstrSpNombredeCampos, 1) = "," Then
                idtstrSpNombredeCampos = Left(idtstrSpNombredeCampos, Len(idtstrSpNombredeCampos) - 1)
            End If
            If Right(idtstrSpnombredeValores, 1) = "," Then
                idtstrSpnombredeValores = Left(idtstrSpnombredeValores, Len(idtstrSpnombredeValores) - 1)
            End If

            ' The header is closed and followed by an "as" line; the values list ends with ")
            ' end;" to close the Begin opened in the column list.
            idtSpCreate &= " )" & vbCrLf & "as " & vbCrLf
            idtstrSpNombredeCampos &= " )" & vbCrLf
            idtstrSpnombredeValores &= ") end;"

            '---------
            idtSpCreateFinal = idtSpCreate & idtstrSpNombredeCampos & idtstrSpnombredeValores
            '-------------------------------

        Catch exc As Exception
            ' A failure while building the procedure text is shown and does not stop the insert
            ' that follows.
            MessageBox.Show(exc.Message)
        End Try

        ' From here the method repeats the form insert: text from the non-Nothing columns, one
        ' parameter per column, and one transaction.
        idtstrInsertLinea = "Insert into " & idtTabla.Trim & " ("
        Try
            idtintCounterCamposDT = 0
            For Each idtdcColumnas In idtdsDataSet.Tables(idtTabla).Columns
                idtstrNombreCamposDT = idtdcColumnas.ToString

                If ModuloControl.AsignarDatosControles(idtFormulario, idtTabla, "@" & idtstrNombreCamposDT) Is Nothing Then
                    'Si es nulo no hago nada no le doy valor
                Else
                    idtstrCampos += idtstrNombreCamposDT
                    idtstrValoresCampos &= "@" & idtstrNombreCamposDT
                    If idtintCounterCamposDT < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        idtstrCampos += ","
                        idtstrValoresCampos &= ","
                    End If
                End If
                idtintCounterCamposDT = idtintCounterCamposDT + 1
            Next

            If Right(idtstrCampos, 1) = "," Then
                idtstrCampos = Left(idtstrCampos, Len(idtstrCampos) - 1)
            End If
            If Right(idtstrValoresCampos, 1) = "," Then
                idtstrValoresCampos = Left(idtstrValoresCampos, Len(idtstrValoresCampos) - 1)
            End If

            idtstrCampos &= " )"
            idtstrValoresCampos &= " )"

            idtstrInsertLinea &= idtstrCampos & " Values ( " & idtstrValoresCampos

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try

        Try
            idtSqlConexion.Open()
            '----------------------------
            Dim idtSqlTransaction As SqlClient.SqlTransaction
            Dim idtCmdSQLServerCommand As SqlClient.SqlCommand

            idtSqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)
            ' The command carries the transaction for the same reason as in
            ' InsertDataToTablesFromForm.
            idtCmdSQLServerCommand = New SqlClient.SqlCommand(idtstrInsertLinea, idtSqlConexion, idtSqlTransaction)
            idtCmdSQLServerCommand.CommandType = CommandType.Text
            '-----------------------------
            For Each idtdcColumnas In idtdsDataSet.Tables(idtTabla).Columns
                Dim idtDatoControl As Object
                Try
                    idtstrNombreCamposDT = idtdcColumnas.ToString
                    idtnamepar = idtstrNombreCamposDT
                    idtnamepar = "@" & idtnamepar 'Parameter name
                    '-----------------------------
                    idtParameterDataType = idtdcColumnas.DataType
                    idtTypeString = idtdcColumnas.DataType.ToString
                    '----------------------------
                    idtDatoControl = ModuloControl.AsignarDatosControles(idtFormulario, idtTabla, idtnamepar)
                    If idtDatoControl Is Nothing Then
                    Else
                        idtCmdSQLServerCommand.Parameters.Add(New SqlParameter(idtnamepar, idtParameterDataType))
                        idtCmdSQLServerCommand.Parameters(idtnamepar).Value = idtDatoControl
                    End If
                    '------------------------------
                Catch exc As Exception
                    MessageBox.Show(exc.Message & ". While creating parameters. ")
                End Try
            Next
            '-----------------------------
            Try
                idtintFilasTAfectadas = idtCmdSQLServerCommand.ExecuteNonQuery
                idtSqlTransaction.Commit()
            Catch ex2 As Exception
                Try
                    ' As above, only a SqlException from Rollback is caught; anything else falls
                    ' to the outer Catch, which closes the connection.
                    idtSqlTransaction.Rollback()
                Catch ex As SqlException
                    If idtSqlTransaction.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " & ex.GetType.ToString &
                            " was encountered while attempting to roll back the transaction."))
                    End If
                End Try
                Console.WriteLine(("An exception of type " & ex2.GetType.ToString &
                                                    "was encountered while inserting the data."))
                Console.WriteLine("Neither record was written to database.")
                MessageBox.Show(ex2.Message)
            End Try
            '-----------------------------
            idtSqlConexion.Close()
        Catch exc As Exception
            idtSqlConexion.Close()
            MessageBox.Show(exc.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one row from two comma-separated strings whose names and values are paired by
    ''' position. The result is a Boolean boxed as Object, True only when ExecuteNonQuery and Commit
    ''' both succeed. Parameter types come from the matching columns of the DataSet table
    ''' bdrNombreTabla.
    ''' </summary>
    Public Function InsertDataToTablesFromStringDirect(ByVal bdrStrCamposInsertar As String, ByVal bdrDatosInsertar As String, ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As DataSet, ByVal bdrSqlConexion As SqlClient.SqlConnection) As Object
        Dim bdrFound As Boolean = False

        Dim bdrLinea As String = ""
        Dim bdrDato As String = ""
        Dim bdrCaracter As Char = ""

        ' The arrays index 0 to 100, so at most 101 fields fit; a 102nd raises
        ' IndexOutOfRangeException in the name loop, which runs outside any Try and so leaves the
        ' function.
        Dim bdrArrayDatosRec(100) As String
        Dim bdrArrayCamposRec(100) As String

        Dim bdrArrayDatosNamePar(100) As String '@NAME

        Dim bdrCounter As Integer = 0

        Dim bdrStrComando1 As String = ""
        Dim bdrStrComando2 As String = ""

        Dim bdrstrSpNombredeCampos As String = ""
        Dim bdrstrSpValoresCampos As String = ""
        Dim bdrstrNombreCamposDT As String = ""

        Dim bdrISqlCmd As Object = New Object
        Dim bdrTotalFilasTAfectadas As Integer = 0

        Dim bdrTypeString As String = ""

        Dim bdrParameterDataType As New Object

        Try
            'NO EMPEZAMOS CON EL PROCESO DE IMPORTACION
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
        '-----------
        bdrLinea = "Insert into " & bdrNombreTabla.Trim & " ("

        bdrCounter = 0

        ' A name is stored only when a comma follows it, so every name, the last included, must
        ' end with a comma; e.g. "Id,Name," with values "5,Ann," gives "Insert into T ([Id],[Name]
        ' ) Values ( @p0,@p1 )".
        For Each bdrCaracter In bdrStrCamposInsertar.ToString.Trim

            '---------
            If bdrCaracter.ToString = "," Then
                bdrArrayCamposRec(bdrCounter) = bdrDato
                ' The SQL gets the bracket-quoted name, while the raw text is kept in
                ' bdrArrayCamposRec for the type lookup; placeholders are positional, so names
                ' need not be valid parameter names.
                bdrstrSpNombredeCampos += QuoteColumnName(bdrDato) & ","
                bdrstrSpValoresCampos += "@p" & bdrCounter & ","
                bdrCounter = bdrCounter + 1
                bdrDato = ""
            Else
                bdrDato += bdrCaracter
            End If

        Next
        ' The trailing comma left by the last field is removed from both lists before they are
        ' closed with " )".
        If Right(bdrstrSpNombredeCampos, 1) = "," Then
            bdrstrSpNombredeCampos = Left(bdrstrSpNombredeCampos, Len(bdrstrSpNombredeCampos) - 1)
        End If
        If Right(bdrstrSpValoresCampos, 1) = "," Then
            bdrstrSpValoresCampos = Left(bdrstrSpValoresCampos, Len(bdrstrSpValoresCampos) - 1)
        End If

        bdrstrSpNombredeCampos &= " )"
        bdrstrSpValoresCampos &= " )"

        bdrLinea &= bdrstrSpNombredeCampos & " Values ( " & bdrstrSpValoresCampos

        '------------------------
        Try

            ' Open throws if the connection is already open; the outer Catch then returns False
            ' and closes it.
            bdrSqlConexion.Open()
            Dim bdrSqlTransaction As SqlClient.SqlTransaction
            Dim bdrtCmdSql As SqlClient.SqlCommand
            bdrSqlTransaction = bdrSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)
            bdrtCmdSql = New SqlClient.SqlCommand(bdrLinea, bdrSqlConexion, bdrSqlTransaction)

            Dim bdrDs As New DataSet
            bdrDs = bdrdsDataSet
            Dim dc As New DataColumn

            bdrCounter = 0
            ' Values are split the same way, and the nth value goes to @pn with the type of the
            ' nth name's column; a value cannot hold a literal comma, since every comma ends a
            ' value.
            For Each bdrCaracter In bdrDatosInsertar.ToString.Trim
                If bdrCaracter.ToString = "," Then
                    bdrArrayDatosRec(bdrCounter) = bdrDato
                    bdrstrNombreCamposDT = bdrArrayCamposRec(bdrCounter)
                    ' Type information is reset for each value, so a type found for the previous
                    ' field is not reused when this name matches no column.
                    bdrParameterDataType = New Object
                    bdrTypeString = ""

                    Try
                        For Each dc In bdrDs.Tables(bdrNombreTabla.Trim).Columns
                            ' The match is trimmed and case-insensitive. If no column matches, no
                            ' type is set and the raw string is passed.
                            If dc.ToString.Trim.ToUpper = bdrstrNombreCamposDT.Trim.ToUpper Then
                                ' If several columns match after trimming and upper-casing, the
                                ' last one in column order sets the type.
                                bdrParameterDataType = dc.DataType
                                bdrTypeString = dc.DataType.ToString
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrstrNombreCamposDT & " " & bdrParameterDataType)
                    End Try
                    Try
                        ' The parameter is named by position, matching the @pn placeholder written
                        ' for the same index in the name loop.
                        bdrstrNombreCamposDT = "@p" & bdrCounter
                        bdrtCmdSql.Parameters.Add(New SqlParameter(bdrstrNombreCamposDT, bdrParameterDataType))
                    Catch ex As Exception
                        MsgBox("Creando Parametros. " & Err.Description & " " & bdrstrNombreCamposDT & " " & bdrParameterDataType)
                    End Try

                    Try
                        'Si es string entonces revisamos si tiene coma en los valores
                        Select Case bdrTypeString.ToUpper
                            Case "SYSTEM.DATETIME"
                                ' A blank date is sent as NULL.
                                If bdrArrayDatosRec(bdrCounter).Trim = "" Then
                                    bdrtCmdSql.Parameters(bdrstrNombreCamposDT).Value = DBNull.Value
                                Else
                                    ' CDate parses the text using the current culture's date
                                    ' settings, so the accepted date format depends on the
                                    ' machine.
                                    bdrtCmdSql.Parameters(bdrstrNombreCamposDT).Value = CDate(bdrArrayDatosRec(bdrCounter))
                                End If

                            Case "SYSTEM.STRING"
                                ' String values that contain « go through RetornarComaDatosCampos
                                ' before being stored; other strings are stored unchanged.
                                If InStr(bdrArrayDatosRec(bdrCounter), "«", CompareMethod.Text) > 0 Then
                                    bdrtCmdSql.Parameters(bdrstrNombreCamposDT).Value = RetornarComaDatosCampos(bdrArrayDatosRec(bdrCounter))
                                Else
                                    bdrtCmdSql.Parameters(bdrstrNombreCamposDT).Value = bdrArrayDatosRec(bdrCounter)
                                End If
                            ' Every other type, including a name that matched no column, gets the
                            ' raw text as its value.
                            Case Else
                                bdrtCmdSql.Parameters(bdrstrNombreCamposDT).Value = bdrArrayDatosRec(bdrCounter)
                        End Select
                    Catch ex As Exception
                        ' A failure setting the value is shown, and the loop moves on to the next
                        ' value.
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrstrNombreCamposDT)
                    End Try
                    '----------------
                    bdrCounter = bdrCounter + 1
                    bdrDato = ""

                Else
                    bdrDato += bdrCaracter
                End If
            Next

            Try
                ' bdrFound is set before the insert and cleared on any failure, so True means both
                ' ExecuteNonQuery and Commit returned without error; the affected-row count is
                ' stored but not checked.
                bdrFound = True
                bdrTotalFilasTAfectadas = bdrtCmdSql.ExecuteNonQuery   'Insertando registros
                bdrSqlTransaction.Commit()

            Catch ex2 As Exception
                ' An insert failure is written only to the console, not shown to the user, so the
                ' caller learns of it only from the returned False.
                bdrFound = False
                Try
                    bdrSqlTransaction.Rollback()
                Catch ex As SqlException
                    If bdrSqlTransaction.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " & ex.GetType.ToString &
                            " was encountered while attempting to roll back the transaction."))
                    End If
                End Try
                Console.WriteLine(("An exception of type " & ex2.GetType.ToString &
                                    "was encountered while inserting the data."))
                Console.WriteLine("Neither record was written to database.")
            End Try

            bdrSqlConexion.Close()

        Catch exp As Exception
            ' A failure opening the connection or building the command also returns False, after
            ' closing the connection and showing the message and the INSERT text.
            bdrFound = False
            bdrSqlConexion.Close()
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrLinea)
        End Try
        Return bdrFound
    End Function

    ''' <summary>
    ''' Trims the name, doubles any closing bracket and wraps it in square brackets, so "a]b"
    ''' becomes "[a]]b]" and names with spaces or reserved words can be used as columns.
    ''' </summary>
    Private Shared Function QuoteColumnName(ByVal name As String) As String
        Return "[" & name.Trim.Replace("]", "]]") & "]"
    End Function


End Class
