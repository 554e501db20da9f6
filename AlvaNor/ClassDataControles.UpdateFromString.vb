' Builds and runs an UPDATE for any table from comma-separated strings of column names, new
' values, key names and key values, either as parameterized SQL text or as a call to a named
' stored procedure. Each public function first splits the name and key strings into fixed arrays.
' It then opens the caller's connection, starts a ReadCommitted transaction, and walks the value
' strings again to add one parameter per value, typed from the matching column of the caller's
' DataSet. Update parameters are added before key parameters, and the n-th value is paired with
' the n-th name. The command runs once, is committed or rolled back, and the connection is closed
' before True or False is returned.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Windows.Forms.Button


Partial Friend Class ClassDataControles


    Public Function UpdateDataToTablesFromStringDirect(ByVal bdrStrCamposToUpdate As String, ByVal bdrStrDataValueToUpdate As String, ByVal bdrKeyTabla As String, ByVal bdrValueKeyTabla As String, ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As DataSet, ByVal bdrSqlConexion As SqlClient.SqlConnection)

        'Function fx. para Actualizar Cualquier Registro en Cualquier 
        'Tabla dentro de la Base de Datos.
        'el bdrStrCamposToUpdate EncarCadena los Campos a Actualizar ej. "campo1, campo2....campo n,"
        'el bdrKeyTabla EncarCadena el Campo Key de la tabla a actualizar
        'el bdrStrDataValueToUpdate En el String los Valores al Actualizar ej. "val(bdrKeyTabla),'dat1',"dat2"...."dat n"
        'bdrNombreTabla, 
        'bdrdsDataSet,
        'bdrSqlConexion

        Dim sbCadendaData As String = ""
        Dim sbTituloSelect As String
        Dim sbTituloSelect2 As String
        Dim sqlComando As String = ""
        Dim bdrSqlComando As String = ""
        Dim sqlQuery As String = ""
        Dim bdrStrChar As Char = ""
        ' Shared accumulator for every split loop: characters are appended until a comma, then the
        ' text is stored and this is cleared, so whatever remains after one loop is where the next
        ' loop starts.
        Dim bdrStrKeyAtoincremnetAValorTablaCamposInsertar As String = ""
        ' The split arrays hold indices 0 to 100, so a list can have at most 101 entries; a longer
        ' list raises IndexOutOfRangeException, which the surrounding Catch reports in a message
        ' box.
        Dim bdrArrCamposToUpdate(100) As String
        Dim bdrArrCamposToUpdateFields(100) As String
        Dim bdrArrDataValueToUpdate(100) As String
        Dim bdrArrDataValueFieldsToUpdate(100) As String
        Dim bdrArrDataValueKeyTableValues(100) As String

        ' Reused as the position counter in every split loop and reset to 0 before each one, so
        ' entry n of each array lines up with entry n of the others.
        Dim intNumMaxDatosInserHistorial As Integer = 0

        Dim bdrDatosUpdateModifiPedidoSql As Boolean = False
        Dim bdrCampoDbSp As String = ""

        Dim bdrCampoModificado As String = ""

        Dim bdrRowCountAfectedModify As Integer = 0

        Dim bdrCampoToUpdateDb As String = ""

        ' Holds the type of the column last matched in the DataSet. It is not reset between
        ' fields, so a name with no matching column reuses the type found for the previous one.
        Dim bdrTipoDato As Object = New Object
        Dim bdrStrTipoDato As String = ""
        Dim bdrCampoToUpdateDbName As String = ""

        Dim ex As Exception
        Try
        Catch ex
            MsgBox(ex.Message)
        End Try

        'Desmembrando Cadenas
        'Preparando la instruccion SqlUpdate.... """Update TablaAModificar Set campo1 = @campo1,...,campoN = @campoN Where CampoKeyTabla = @CampoKeyTabla"""
        sqlComando = " Update " & bdrNombreTabla & " Set "
        Try
            intNumMaxDatosInserHistorial = 0
            ' Names are not trimmed individually, only the whole string, so a space after a comma
            ' becomes part of both the column name in the SET clause and the parameter name.
            For Each bdrStrChar In bdrStrCamposToUpdate.ToString.Trim
                If bdrStrChar.ToString = "," Then
                    bdrArrCamposToUpdate(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoToUpdateDb = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoToUpdateDbName = bdrCampoToUpdateDb
                    ' Each field contributes "campo = @campo". The parameter name is the column
                    ' name with "@" in front, which the parameter loop below reproduces by
                    ' prefixing "@" to the same array entry.
                    sbTituloSelect2 = bdrCampoToUpdateDbName & " = @" & bdrCampoToUpdateDbName
                    sbCadendaData = sbCadendaData & sbTituloSelect2
                    sbCadendaData = sbCadendaData & ","
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next
            ' Drops the comma after the last assignment, e.g. "Nombre = @Nombre,Precio = @Precio,"
            ' becomes "Nombre = @Nombre,Precio = @Precio".
            If Microsoft.VisualBasic.Right(sbCadendaData, 1) = "," Then
                sbCadendaData = Microsoft.VisualBasic.Left(sbCadendaData, Microsoft.VisualBasic.Len(sbCadendaData) - 1)
            End If
            'Desmembrando los Key de Tabla...
            intNumMaxDatosInserHistorial = 0
            bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
            ' A trailing comma selects the composite-key form. Without one, the whole bdrKeyTabla
            ' string is treated as a single key name.
            If Microsoft.VisualBasic.Right(bdrKeyTabla.ToString.Trim, 1) = "," Then
                'Update NameTabla Set campo1 = @campo1, campo2 = @campo3 Where campo4 = @campo4
                sqlComando = sqlComando & sbCadendaData & " Where "
                For Each bdrStrChar In bdrKeyTabla.ToString
                    If bdrStrChar.ToString = "," Then
                        bdrCampoDbSp = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                        ' Each key adds "key = @key and "; for keys "Id,Linea," the clause becomes
                        ' " Where Id = @Id and Linea = @Linea and " until the trailing "and" is
                        ' cut below.
                        sbTituloSelect = bdrCampoDbSp & " = @" & bdrCampoDbSp & " and "
                        sqlComando = sqlComando & sbTituloSelect
                        ' Key names are kept in order so the key parameter loop can name parameter
                        ' n after key n.
                        bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial) = bdrCampoDbSp
                        intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                    Else
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                    End If
                Next
                ' After trimming, the clause ends in "and", which is removed so the statement
                ' closes as "... Linea = @Linea;".
                If Microsoft.VisualBasic.Right(sqlComando.Trim, 3) = "and" Then sqlComando = Microsoft.VisualBasic.Left(sqlComando.Trim, Microsoft.VisualBasic.Len(sqlComando.Trim) - 3)
                sqlComando = sqlComando.Trim & ";"
            Else
                'Update NameTabla Set campo1 = @campo1, campo2 = @campo3 Where campo4 = @campo4
                bdrCampoDbSp = bdrKeyTabla
                ' In this single-key branch the key name is stored in
                ' bdrArrCamposToUpdateFields too. Key parameters below take their names from that
                ' array.
                bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial) = bdrCampoDbSp
                ' Single-key form, e.g. key "Id" yields "Update T Set ... Where Id = @Id;".
                sqlComando = sqlComando & sbCadendaData & " Where " & bdrCampoDbSp & " = @" & bdrCampoDbSp & ";"
            End If
            'Desmembrando los Valores Key de Tabla...
            intNumMaxDatosInserHistorial = 0
            bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
            ' Key values are split by the same comma rule, or kept whole when there is no trailing
            ' comma. The key parameter loop below splits the string again and overwrites these
            ' entries with the same values.
            If Microsoft.VisualBasic.Right(bdrValueKeyTabla.ToString.Trim, 1) = "," Then
                For Each bdrStrChar In bdrValueKeyTabla.ToString
                    If bdrStrChar.ToString = "," Then
                        bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                        intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                    Else
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                    End If
                Next
            Else
                bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrValueKeyTabla
            End If
        Catch ex
            ' A parsing failure only shows its message. Execution still goes on to the command
            ' stage with whatever text and arrays were built so far.
            MessageBox.Show(ex.Message)
        End Try

        Try
            ' The connection is opened here, so the caller must pass it closed. If it is already
            ' open, Open throws, and the outer Catch closes it and returns False.
            bdrSqlComando = sqlComando
            'Opening SqlConn...
            bdrSqlConexion.Open()
            'Creando SaveDataPedidosCmdSQL SqlComm
            Dim SaveDataChangePedidoCom As SqlCommand
            Dim transModifyPedido As SqlTransaction

            ' The command is created with this transaction. SqlClient requires that for any
            ' command run on a connection that has an open local transaction, otherwise
            ' ExecuteNonQuery would throw.
            transModifyPedido = bdrSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)
            SaveDataChangePedidoCom = New SqlCommand(bdrSqlComando, bdrSqlConexion, transModifyPedido)

            Dim objDSDataset As DataSet
            objDSDataset = New DataSet()
            ' Column types come from the caller's DataSet. It must contain a table named
            ' bdrNombreTabla (trimmed) with columns named like the fields and keys. A missing
            ' table makes each column loop throw, which is reported in its Catch without stopping
            ' the parameter loop.
            objDSDataset = CType(bdrdsDataSet, DataSet)

            Dim objDSDatacol As DataColumn
            objDSDatacol = New DataColumn()


            'Creando Parametros del SaveDataPedidosCmdSQL SqlComm
            'Params de Update
            intNumMaxDatosInserHistorial = 0
            ' Values are split in step with the field names: the n-th value completed by a comma
            ' becomes parameter "@" plus the n-th name from bdrArrCamposToUpdate. Text after the
            ' last comma is not bound and stays in the shared accumulator that the key loop
            ' continues from, so the value list must end with a comma.
            For Each bdrStrChar In bdrStrDataValueToUpdate.ToString.Trim
                If bdrStrChar.ToString = "," Then
                    bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoModificado = bdrArrCamposToUpdate(intNumMaxDatosInserHistorial)
                    Try
                        For Each objDSDatacol In objDSDataset.Tables(bdrNombreTabla.Trim).Columns
                            ' Matching compares trimmed, upper-cased names, so "precio" finds
                            ' column "Precio". DataColumn.ToString gives the column name for a
                            ' column without an expression.
                            If objDSDatacol.ToString.Trim.ToUpper = bdrCampoModificado.Trim.ToUpper Then
                                bdrTipoDato = objDSDatacol.DataType
                                bdrStrTipoDato = objDSDatacol.DataType.ToString
                            End If
                        Next
                    Catch ex
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        bdrCampoModificado = "@" & bdrCampoModificado
                        SaveDataChangePedidoCom.Parameters.Add(New SqlParameter(bdrCampoModificado, bdrTipoDato))
                    Catch ex
                        MsgBox("Creando Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        ' The value is chosen by the column's .NET type name. CType parses a date
                        ' text using the current culture, so the accepted date format follows the
                        ' machine's regional settings. Types other than dates and strings receive
                        ' the raw text, and SqlClient converts it when the command runs.
                        If bdrStrTipoDato.ToUpper = "SYSTEM.DATETIME" Then
                            ' A blank date is stored as NULL.
                            If bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial).Trim = "" Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = DBNull.Value
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = CType(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial), Date)
                            End If
                        ElseIf bdrStrTipoDato.ToUpper = "SYSTEM.STRING" Then
                            ' A string value containing "«" is passed through
                            ' RetornarComaDatosCampos and its result is bound. Other strings are
                            ' bound exactly as given, including any surrounding spaces.
                            If InStr(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial), "«", CompareMethod.Text) > 0 Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = RetornarComaDatosCampos(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial))
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial)
                            End If
                        Else
                            SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial)
                        End If
                    Catch ex
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrCampoModificado)
                    End Try
                    ' Advancing after each comma keeps value n paired with field n. An extra or
                    ' missing value shifts every later pairing.
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next

            'Params de Comparacion Key de Tabla
            intNumMaxDatosInserHistorial = 0
            ' Key parameters are built for each value, the last one with or without a comma. Each one takes its
            ' name from bdrArrCamposToUpdateFields at the same position, so key values must be
            ' listed in the same order as key names.
            For Each bdrStrChar In bdrValueKeyTabla.ToString.Trim & If(Microsoft.VisualBasic.Right(bdrValueKeyTabla.ToString.Trim, 1) = ",", "", ",")
                ' The loop header appends a comma when none ends the list, so key value "7"
                ' becomes "7," and yields one parameter, while "7,2" yields two.
                If bdrStrChar.ToString = "," Then
                    bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoModificado = bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial)
                    Try
                        For Each objDSDatacol In objDSDataset.Tables(bdrNombreTabla.Trim).Columns
                            If objDSDatacol.ToString.Trim.ToUpper = bdrCampoModificado.Trim.ToUpper Then
                                bdrTipoDato = objDSDatacol.DataType
                                bdrStrTipoDato = objDSDatacol.DataType.ToString
                            End If
                        Next
                    Catch ex
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        bdrCampoModificado = "@" & bdrCampoModificado
                        SaveDataChangePedidoCom.Parameters.Add(New SqlParameter(bdrCampoModificado, bdrTipoDato))
                    Catch ex
                        MsgBox("Creando Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        ' Key values follow the same type dispatch as update values. A blank date
                        ' key value skips the assignment, leaving the value set when the parameter
                        ' was constructed.
                        If bdrStrTipoDato.ToUpper = "SYSTEM.DATETIME" Then
                            If bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial).Trim = "" Then
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = CType(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial), Date)
                            End If
                        ElseIf bdrStrTipoDato.ToUpper = "SYSTEM.STRING" Then
                            If InStr(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial), "«", CompareMethod.Text) > 0 Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = RetornarComaDatosCampos(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial))
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial)
                            End If
                        Else
                            SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial)
                        End If
                    Catch ex
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrCampoModificado)
                    End Try
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next

            'Modifiyng Pedido in sql Db...
            Try
                ' The flag is raised before execution and cleared in the Catch, so it ends True
                ' only if ExecuteNonQuery and Commit both return without throwing.
                bdrDatosUpdateModifiPedidoSql = True
                ' ExecuteNonQuery returns the number of rows the UPDATE touched. The count is
                ' stored, but the result flag does not depend on it, so an update that matches no
                ' row still returns True.
                bdrRowCountAfectedModify = SaveDataChangePedidoCom.ExecuteNonQuery()
                transModifyPedido.Commit()
            Catch ex
                bdrDatosUpdateModifiPedidoSql = False
                Try
                    ' Rollback can itself throw a SqlException. It is caught here, so the method
                    ' still closes the connection and returns False.
                    transModifyPedido.Rollback()
                Catch ex2 As SqlException
                    ' The rollback failure is written to the console only while the transaction
                    ' still reports a connection.
                    If transModifyPedido.Connection IsNot Nothing Then
                        Console.WriteLine("An exception of type " & ex2.GetType().ToString() & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try
                ' These failures go to the console rather than a message box, so the caller learns
                ' of a failed update only through the False result.
                Console.WriteLine("An exception of type " & ex.GetType().ToString() & "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
            'Closing SqlConn...
            bdrSqlConexion.Close()
        Catch ex
            ' Reached when opening the connection, beginning the transaction or creating the
            ' command throws. The flag is cleared, the caller's connection is closed, and the
            ' command text is shown with the error.
            bdrDatosUpdateModifiPedidoSql = False
            bdrSqlConexion.Close()
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrSqlComando)
        End Try
        'Return...
        Return bdrDatosUpdateModifiPedidoSql
    End Function


    ''' <summary>
    ''' Follows the same splitting, typing and transaction flow as
    ''' UpdateDataToTablesFromStringDirect, but runs the stored procedure named by bdrStoreProcName
    ''' instead of generated SQL, so no statement text is built from the names. Parameters are still
    ''' named "@" plus each field name, then each key name, so these names must match the
    ''' procedure's parameter names. Returns True only when ExecuteNonQuery and Commit both succeed.
    ''' </summary>
    Public Function UpdateDataToTablesFromStringDirectSp(ByVal bdrStrCamposToUpdate As String, ByVal bdrStrDataValueToUpdate As String, ByVal bdrKeyTabla As String, ByVal bdrValueKeyTabla As String, ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As DataSet, ByVal bdrStoreProcName As String, ByVal bdrSqlConexion As SqlClient.SqlConnection)

        'Function fx. para Actualizar Cualquier Registro en Cualquier 
        'Tabla dentro de la Base de Datos.
        'el bdrStrCamposToUpdate EncarCadena los Campos a Actualizar ej. "campo1, campo2....campo n,"
        'el bdrKeyTabla EncarCadena el Campo Key de la tabla a actualizar
        'el bdrStrDataValueToUpdate En el String los Valores al Actualizar ej. "val(bdrKeyTabla),'dat1',"dat2"...."dat n"
        'bdrNombreTabla, 
        'bdrdsDataSet,
        'bdrStoreProcName 
        'bdrSqlConexion

        Dim sbCadendaData As String = ""
        Dim sbTituloSelect As String
        Dim sbTituloSelect2 As String
        Dim sqlComando As String = ""
        Dim bdrSqlComando As String = ""
        Dim sqlQuery As String = ""
        Dim bdrStrChar As Char = ""
        Dim bdrStrKeyAtoincremnetAValorTablaCamposInsertar As String = ""
        Dim bdrArrCamposToUpdate(100) As String
        Dim bdrArrCamposToUpdateFields(100) As String
        Dim bdrArrDataValueToUpdate(100) As String
        Dim bdrArrDataValueFieldsToUpdate(100) As String
        Dim bdrArrDataValueKeyTableValues(100) As String

        ' Position counter shared by every split loop and reset to 0 before each, so array entries
        ' with the same index belong together.
        Dim intNumMaxDatosInserHistorial As Integer = 0

        Dim bdrDatosUpdateModifiPedidoSql As Boolean = False
        Dim bdrCampoDbSp As String = ""

        Dim bdrCampoModificado As String = ""

        Dim bdrRowCountAfectedModify As Integer = 0

        Dim bdrCampoToUpdateDb As String = ""

        Dim bdrTipoDato As Object = New Object
        Dim bdrStrTipoDato As String = ""
        Dim bdrCampoToUpdateDbName As String = ""

        Dim ex As Exception
        Try
        Catch ex
            MsgBox(ex.Message)
        End Try
        Try
            intNumMaxDatosInserHistorial = 0
            ' Only the name list is stored here. The n-th name later names the parameter for the
            ' n-th value, and a name is kept only when a comma follows it.
            For Each bdrStrChar In bdrStrCamposToUpdate.ToString.Trim
                If bdrStrChar.ToString = "," Then
                    bdrArrCamposToUpdate(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next
            If Microsoft.VisualBasic.Right(sbCadendaData, 1) = "," Then
                sbCadendaData = Microsoft.VisualBasic.Left(sbCadendaData, Microsoft.VisualBasic.Len(sbCadendaData) - 1)
            End If
            'Desmembrando los Key de Tabla...
            intNumMaxDatosInserHistorial = 0
            bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
            ' A trailing comma means several key names. Each is kept in bdrArrCamposToUpdateFields
            ' in order, to name the key parameters.
            If Microsoft.VisualBasic.Right(bdrKeyTabla.ToString.Trim, 1) = "," Then
                For Each bdrStrChar In bdrKeyTabla.ToString
                    If bdrStrChar.ToString = "," Then
                        bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                        intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                    Else
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                    End If
                Next
            Else
                ' As in the direct version, a single key without a trailing comma is stored here.
                ' It becomes the parameter name of the first value in bdrValueKeyTabla, with or
                ' without a trailing comma.
                bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial) = bdrKeyTabla
            End If
            'Desmembrando los Valores Key de Tabla...
            intNumMaxDatosInserHistorial = 0
            bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
            ' Key values are split here as in the direct version. The key parameter loop re-splits
            ' the string and overwrites these entries.
            If Microsoft.VisualBasic.Right(bdrValueKeyTabla.ToString.Trim, 1) = "," Then
                For Each bdrStrChar In bdrValueKeyTabla.ToString
                    If bdrStrChar.ToString = "," Then
                        bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                        intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                    Else
                        bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                    End If
                Next
            Else
                bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrValueKeyTabla
            End If
        Catch ex
            ' Parsing errors only show their message, and the procedure call still proceeds.
            MessageBox.Show(ex.Message)
        End Try

        Try
            ' The procedure name is the command text. As a stored procedure call, SqlClient sends
            ' the parameters by name, so their names must match the procedure's, not just their
            ' order.
            bdrSqlComando = bdrStoreProcName
            'Opening SqlConn...
            bdrSqlConexion.Open()
            'Creando objGuardarPedido... SqlComm
            Dim SaveDataChangePedidoCom As SqlCommand
            Dim transModifyPedido As SqlTransaction
            ' Start a local transaction.
            transModifyPedido = bdrSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)
            ' Enlist a command in the current transaction.
            SaveDataChangePedidoCom = New SqlCommand(bdrSqlComando, bdrSqlConexion, transModifyPedido)
            ' Must be set before execution. Otherwise the name would be sent as plain SQL text and
            ' the added parameters would not be passed to the procedure's arguments.
            SaveDataChangePedidoCom.CommandType = CommandType.StoredProcedure
            Dim objDSDataset As DataSet
            objDSDataset = New DataSet()
            ' As in the direct version, the caller's DataSet must hold a table named
            ' bdrNombreTabla with columns matching the field and key names. Column types are taken
            ' only from there.
            objDSDataset = CType(bdrdsDataSet, DataSet)

            Dim objDSDatacol As DataColumn
            objDSDatacol = New DataColumn()


            'Creando Parametros del SaveDataPedidosCmdSQL SqlComm
            'Params de Update
            intNumMaxDatosInserHistorial = 0
            ' Values pair with names by position, the n-th value with the n-th name from
            ' bdrArrCamposToUpdate. The list must end with a comma, so the last value is bound and
            ' no text is left in the accumulator the key loop reuses.
            For Each bdrStrChar In bdrStrDataValueToUpdate.ToString.Trim
                If bdrStrChar.ToString = "," Then
                    bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoModificado = bdrArrCamposToUpdate(intNumMaxDatosInserHistorial)
                    Try
                        For Each objDSDatacol In objDSDataset.Tables(bdrNombreTabla.Trim).Columns
                            ' Case-insensitive name match. When no column matches, the type from
                            ' the previous field is kept for this parameter.
                            If objDSDatacol.ToString.Trim.ToUpper = bdrCampoModificado.Trim.ToUpper Then
                                bdrTipoDato = objDSDatacol.DataType
                                bdrStrTipoDato = objDSDatacol.DataType.ToString
                            End If
                        Next
                    Catch ex
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        bdrCampoModificado = "@" & bdrCampoModificado
                        ' As in the direct version, this constructor sets the parameter's value to
                        ' the Type object. The value is replaced below; a blank date becomes NULL.
                        SaveDataChangePedidoCom.Parameters.Add(New SqlParameter(bdrCampoModificado, bdrTipoDato))
                    Catch ex
                        MsgBox("Creando Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        ' Dates are parsed with the current culture. Strings containing "«" are
                        ' passed through RetornarComaDatosCampos, and other types receive the raw
                        ' text for SqlClient to convert.
                        If bdrStrTipoDato.ToUpper = "SYSTEM.DATETIME" Then
                            If bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial).Trim = "" Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = DBNull.Value
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = CType(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial), Date)
                            End If
                        ElseIf bdrStrTipoDato.ToUpper = "SYSTEM.STRING" Then
                            If InStr(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial), "«", CompareMethod.Text) > 0 Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = RetornarComaDatosCampos(bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial))
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial)
                            End If
                        Else
                            SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueToUpdate(intNumMaxDatosInserHistorial)
                        End If
                    Catch ex
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrCampoModificado)
                    End Try
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next

            'Params de Comparacion Key de Tabla
            intNumMaxDatosInserHistorial = 0
            ' Key parameters are added after the update parameters, one for each key value, the
            ' last one with or without a comma. Each is named from bdrArrCamposToUpdateFields at the same index.
            For Each bdrStrChar In bdrValueKeyTabla.ToString.Trim & If(Microsoft.VisualBasic.Right(bdrValueKeyTabla.ToString.Trim, 1) = ",", "", ",")
                ' The header appends a missing final comma, so a single key value such as "7"
                ' still produces one parameter, named from bdrArrCamposToUpdateFields(0).
                If bdrStrChar.ToString = "," Then
                    bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial) = bdrStrKeyAtoincremnetAValorTablaCamposInsertar
                    bdrCampoModificado = bdrArrCamposToUpdateFields(intNumMaxDatosInserHistorial)
                    Try
                        For Each objDSDatacol In objDSDataset.Tables(bdrNombreTabla.Trim).Columns
                            If objDSDatacol.ToString.Trim.ToUpper = bdrCampoModificado.Trim.ToUpper Then
                                bdrTipoDato = objDSDatacol.DataType
                                bdrStrTipoDato = objDSDatacol.DataType.ToString
                            End If
                        Next
                    Catch ex
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        bdrCampoModificado = "@" & bdrCampoModificado
                        SaveDataChangePedidoCom.Parameters.Add(New SqlParameter(bdrCampoModificado, bdrTipoDato))
                    Catch ex
                        MsgBox("Creando Parametros. " & Err.Description & " " & bdrCampoModificado & " " & bdrStrTipoDato)
                    End Try
                    Try
                        If bdrStrTipoDato.ToUpper = "SYSTEM.DATETIME" Then
                            ' A blank date key value is not assigned, leaving whatever value the
                            ' parameter received when it was created.
                            If bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial).Trim = "" Then
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = CType(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial), Date)
                            End If
                        ElseIf bdrStrTipoDato.ToUpper = "SYSTEM.STRING" Then
                            If InStr(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial), "«", CompareMethod.Text) > 0 Then
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = RetornarComaDatosCampos(bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial))
                            Else
                                SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial)
                            End If
                        Else
                            SaveDataChangePedidoCom.Parameters(bdrCampoModificado).Value = bdrArrDataValueKeyTableValues(intNumMaxDatosInserHistorial)
                        End If
                    Catch ex
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & bdrCampoModificado)
                    End Try
                    intNumMaxDatosInserHistorial = intNumMaxDatosInserHistorial + 1
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = ""
                Else
                    bdrStrKeyAtoincremnetAValorTablaCamposInsertar = bdrStrKeyAtoincremnetAValorTablaCamposInsertar & bdrStrChar
                End If
            Next

            'Modifiyng Pedido in sql Db...
            Try
                ' The flag ends True only if ExecuteNonQuery and Commit both return without
                ' throwing. The affected-row count is kept but not checked.
                bdrDatosUpdateModifiPedidoSql = True
                bdrRowCountAfectedModify = SaveDataChangePedidoCom.ExecuteNonQuery()
                transModifyPedido.Commit()
            Catch ex
                bdrDatosUpdateModifiPedidoSql = False
                Try
                    ' A SqlException from Rollback is caught, so the connection is still closed
                    ' and False is returned.
                    transModifyPedido.Rollback()
                Catch ex2 As SqlException
                    If transModifyPedido.Connection IsNot Nothing Then
                        Console.WriteLine("An exception of type " & ex2.GetType().ToString() & " was encountered while attempting to roll back the transaction.")
                    End If
                End Try
                Console.WriteLine("An exception of type " & ex.GetType().ToString() & "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
            'Closing SqlConn...
            bdrSqlConexion.Close()
        Catch ex
            ' Reached when opening the connection, beginning the transaction or creating the
            ' command throws. The flag is cleared, the connection is closed, and the procedure
            ' name is shown with the error.
            bdrDatosUpdateModifiPedidoSql = False
            bdrSqlConexion.Close()
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrSqlComando)
        End Try
        'Return...
        Return bdrDatosUpdateModifiPedidoSql

    End Function

End Class
