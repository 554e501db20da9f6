' Adds single rows to in-memory tables, and saves form data through a stored procedure. The two
' Insertar functions build one new DataRow from parallel arrays of column names and values, then
' add it to a table of a DataSet or to a DataTable; no database is touched there.
' UpdateInsertDataTableSp reads a procedure's parameter list over idtSqlConexion and binds each
' parameter either to a value taken from the form or to a typed default. It then runs the
' procedure once over sqlConncnConCallCenterDEx. Failures inside its main blocks are shown in
' message boxes or passed to Modgrl.UpdateLog rather than raised.
Partial Friend Class ClassDataControles

    'Funcion de Insertamiento recibe Los campos Array , Los Datos Array, el nombre de la tabla y el Dataset
    Public Function InsertarDataSetDirect(ByVal idrStrCamposInsertar() As String, ByVal idrDatosInsertar() As Object, ByVal idrNombreTabla As String, ByVal idrdsDataSet As DataSet) As Object

        ' Adds one row to the named table of idrdsDataSet, pairing each field name with the value
        ' at the same index. Names are trimmed and blank or unset names are skipped, so a spare
        ' last slot left empty by the caller adds nothing. With three names (UBound 2), the loop
        ' visits indexes 0, 1 and 2. The function always returns Nothing,
        ' and errors are shown in message boxes rather than raised.
        Dim idrdsGrupoLocal As DataSet
        Dim idrResultadoTotal As Object
        Dim idrNewRow As DataRow
        Dim idrIndex As Integer
        Dim idrdscTablaNuevaColumna As DataColumn
        Dim idrstrDatoParaInsertarEnCampo As String

        Dim idrDatosEnCampo As Object

        Dim idrstrNombreCampoQueSeInsertaraDato As String

        Dim idrlngNuevoMaximoCodigoCamposM As Integer
        Dim idrTempTabla As String
        Dim idrTempTabla2 As String
        Dim idrTempNombreTabla As Char
        Dim idrTempComparador As Integer

        Dim idrUltimaFechaActualizacion2 As Object

        Dim idrStrTemCadena As String

        idrTempTabla = ""
        idrTempTabla2 = ""
        idrTempNombreTabla = ""
        idrTempComparador = 0

        idrstrDatoParaInsertarEnCampo = ""
        idrstrNombreCampoQueSeInsertaraDato = ""
        idrDatosEnCampo = ""

        idrlngNuevoMaximoCodigoCamposM = 0

        idrUltimaFechaActualizacion2 = ""

        idrStrTemCadena = ""

        idrResultadoTotal = Nothing

        idrdsGrupoLocal = New DataSet

        ' DataSet is a reference type, so idrdsGrupoLocal now points at the caller's own DataSet,
        ' and the empty DataSet made above is dropped.
        idrdsGrupoLocal = idrdsDataSet

        idrdscTablaNuevaColumna = New DataColumn


        ' If idrNombreTabla names no table in idrdsDataSet, the Tables indexer returns Nothing, so
        ' NewRow throws a NullReferenceException that lands in the Catch below.
        Try

            'Agrega el Nuevo Row al Dataset 

            idrNewRow = idrdsDataSet.Tables(idrNombreTabla).NewRow()

            'Hace la Insercion
            For idrIndex = 0 To UBound(idrStrCamposInsertar)


                ' The names array alone sets the loop bound. If idrDatosInsertar is shorter,
                ' reading it throws IndexOutOfRangeException and no row is added. If it is longer,
                ' the extra values are ignored.
                idrstrNombreCampoQueSeInsertaraDato = idrStrCamposInsertar(idrIndex)
                idrDatosEnCampo = idrDatosInsertar(idrIndex)

                If Not Trim(idrstrNombreCampoQueSeInsertaraDato) = "" Then
                    ' The name is trimmed before lookup, so " Codigo " writes column "Codigo". An
                    ' unknown column raises ArgumentException, and a value the column's DataType
                    ' cannot take also throws. Columns that are not named keep the defaults NewRow
                    ' gave them.
                    idrNewRow.Item(idrstrNombreCampoQueSeInsertaraDato.Trim) = idrDatosEnCampo

                End If

            Next

            ' Only this step changes the table, so any failure in the loop leaves it unchanged.
            ' Rows.Add also checks the table's constraints, so a duplicate primary key or a null
            ' in a non-null column throws here. A row that is added gets RowState Added.
            idrdsDataSet.Tables(idrNombreTabla).Rows.Add(idrNewRow)

        Catch EXd As Exception


            ' Err.Description carries the same exception's message as the third box. The second
            ' box shows the name and value from the last loop pass. When the failure comes from
            ' Rows.Add, that is the final pair, not necessarily the cause.
            MsgBox(Err.Description)
            MsgBox("nombre campo  " & idrstrNombreCampoQueSeInsertaraDato & "  Valor  " & idrDatosEnCampo)
            MessageBox.Show(EXd.Message)

        End Try

        ' Success and failure both return Nothing, so a caller can only tell them apart by
        ' inspecting the table.
        Return idrResultadoTotal

    End Function




    'Funcion de Insertamiento recibe Los campos Array , Los Datos Array, el nombre de la tabla y el DataTable
    Public Function InsertarDataTableDirect(ByVal idrStrCamposInsertar() As String, ByVal idrDatosInsertar() As Object, ByVal idrNombreTabla As String, ByVal idrdsDataTable As DataTable) As Object

        ' Works like InsertarDataSetDirect, but adds the row straight to idrdsDataTable;
        ' idrNombreTabla is not read. With three names (UBound 2), indexes 0, 1 and 2 are
        ' written. The function always returns Nothing.
        Dim idrdtGrupoLocal As DataTable
        Dim idrResultadoTotal As Object
        Dim idrNewRow As DataRow
        Dim idrIndex As Integer
        Dim idrdscTablaNuevaColumna As DataColumn
        Dim idrstrDatoParaInsertarEnCampo As String

        Dim idrDatosEnCampo As Object

        Dim idrstrNombreCampoQueSeInsertaraDato As String

        Dim idrlngNuevoMaximoCodigoCamposM As Integer
        Dim idrTempTabla As String
        Dim idrTempTabla2 As String
        Dim idrTempNombreTabla As Char
        Dim idrTempComparador As Integer

        Dim idrStrTemCadena As String

        idrTempTabla = ""
        idrTempTabla2 = ""
        idrTempNombreTabla = ""
        idrTempComparador = 0

        idrstrDatoParaInsertarEnCampo = ""
        idrstrNombreCampoQueSeInsertaraDato = ""
        idrDatosEnCampo = New Object

        idrlngNuevoMaximoCodigoCamposM = 0

        Dim Valor As New Object

        idrStrTemCadena = ""

        idrResultadoTotal = Nothing

        idrdtGrupoLocal = New DataTable

        ' idrdtGrupoLocal ends up as a second reference to the caller's table, not a copy.
        idrdtGrupoLocal = idrdsDataTable

        idrdscTablaNuevaColumna = New DataColumn


        ' This follows the same all-or-nothing pattern as the DataSet version. A bad column name,
        ' a missing value or an unconvertible value stops the loop before the row is added.
        Try

            'Agrega el Nuevo Row al DataTable 

            idrNewRow = idrdsDataTable.NewRow()

            'Hace la Insercion
            For idrIndex = 0 To UBound(idrStrCamposInsertar)


                idrstrNombreCampoQueSeInsertaraDato = idrStrCamposInsertar(idrIndex)
                idrDatosEnCampo = idrDatosInsertar(idrIndex)

                If Not Trim(idrstrNombreCampoQueSeInsertaraDato) = "" Then
                    idrNewRow.Item(idrstrNombreCampoQueSeInsertaraDato.Trim) = idrDatosEnCampo

                End If

            Next

            ' Constraints defined on idrdsDataTable, such as its primary key, are enforced at this
            ' call. A violation is reported through the message boxes below.
            idrdsDataTable.Rows.Add(idrNewRow)

        Catch EXd As Exception


            MsgBox(Err.Description)
            MsgBox("nombre campo  " & idrstrNombreCampoQueSeInsertaraDato & "  Valor  " & idrDatosEnCampo)
            MessageBox.Show(EXd.Message)

        End Try

        ' Success and failure both return Nothing.
        Return idrResultadoTotal

    End Function

    ''' <summary>
    ''' Saves the controls of idtFormulario through the procedure idtStoredProc. Parameters are
    ''' discovered at run time, each bound to a form value or a default, and the procedure runs
    ''' once. It runs only if at least one parameter found a form value; otherwise nothing is sent.
    ''' </summary>
    Public Sub UpdateInsertDataTableSp(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtStoredProc As String, ByVal idtSqlConexion As Odbc.OdbcConnection)

        Dim idtDatosEnCampoObjet As Object
        Dim idtdefault As Object
        Dim Idtresultado As Integer = 0
        Dim idtcmdCommand As Odbc.OdbcCommand
        Dim idtCn As Integer
        Dim idtCadSQL As String
        Dim idtcsReader As Odbc.OdbcDataReader
        Dim idtprmParametroGeneric As Odbc.OdbcParameter

        Dim idtCadena As String = ""
        Dim idtCadena2 As String = ""
        Dim idtCadena3 As String = ""
        Dim idtCaracter As Char = ""
        Dim idtCadena4 As String = ""
        Dim idtI As Integer = 0
        Dim idtOtherI As Integer = 0
        Dim idtCadena5 As String = ""
        Dim idtCadena6 As String = ""
        Dim idtnombreCampo(100) As String
        Dim idttipoCampo(100) As String
        Dim idtstrTipoCampoLocal As String
        Dim idtstrNombreCampoLocal As String
        Dim idtHayCampos As Boolean
        Dim idtparamssigns As String
        Dim idtReturnValue As Object
        Dim idtStoredProcParam As String = ""
        Dim idtStoredProcParamName As String = ""
        Dim idtReturnParamName As String
        Dim idtCountParameters As Integer


        ' The trimmed text returned here is placed between the parentheses of the ODBC call
        ' escape. It therefore has to hold the placeholder list for the procedure.
        idtparamssigns = Getparamssigns(idtStoredProc.Trim, idtSqlConexion)


        ' A blank placeholder list skips everything below, so no connection is opened and nothing
        ' is saved.
        If Not idtparamssigns.Trim = "" Then

            ' If the procedure is spGuardar and the list is "?,?,?", the command text becomes
            ' "{call spGuardar(?,?,?)}".
            idtStoredProcParamName = "{call " & idtStoredProc.Trim & "(" & idtparamssigns.Trim & ")}"
            ' The command runs on sqlConncnConCallCenterDEx, while the parameter lookup below uses
            ' idtSqlConexion. The two connections are opened and closed separately.
            idtcmdCommand = New Odbc.OdbcCommand(idtStoredProcParamName, sqlConncnConCallCenterDEx)
            idtcmdCommand.CommandType = CommandType.StoredProcedure

            ' idtCn records progress: 0 before the lookup runs, 4 once the reader is open, and 9
            ' once the reader has rows. The final error message includes it.
            idtCn = 0

            idtCadSQL = ""
            idtstrNombreCampoLocal = ""
            idtstrTipoCampoLocal = ""
            idtHayCampos = False
            idtReturnParamName = ""

            Try

                ' spGetStoredProcParams is called with the procedure name. Each row it returns is
                ' read as parameter name in column 0 and type name in column 1.
                idtCadSQL = "{call spGetStoredProcParams (?)}"
                Dim cmdRegistrosProductoComputadora As New Odbc.OdbcCommand(idtCadSQL, idtSqlConexion)
                cmdRegistrosProductoComputadora.CommandType = CommandType.StoredProcedure


                Try
                    ' Any failure to bind @spnm is swallowed, and the lookup still runs.
                    idtprmParametroGeneric = cmdRegistrosProductoComputadora.Parameters.Add("@spnm", Odbc.OdbcType.NVarChar, 254)
                    idtprmParametroGeneric.Value = idtStoredProc.Trim
                Catch ex As Exception

                End Try

                idtCountParameters = 0
                idtCn = 0


                Try


                    ' idtSqlConexion must be closed on entry. If Open throws, the inner Catch
                    ' closes the connection and rethrows, and the error is logged as 92116.
                    ' Execution then continues with idtHayCampos still False, so nothing is
                    ' executed.
                    idtSqlConexion.Open()


                    idtcsReader = cmdRegistrosProductoComputadora.ExecuteReader()

                    idtCn = 4

                    If idtcsReader.HasRows Then

                        idtCn = 9

                        ' OdbcCommand binds parameters by position, not by name. The parameters
                        ' are therefore rebuilt in the order the lookup rows arrive, and that
                        ' order has to match the placeholders.
                        idtcmdCommand.Parameters.Clear()
                        idtparamssigns = ""

                        Try

                            Do While idtcsReader.Read

                                Try

                                    ' A DBNull name gives "" from ToString, so such a row adds no
                                    ' parameter.
                                    If Not String.IsNullOrEmpty(idtcsReader.Item(0).ToString) Then

                                        Try


                                            idtstrNombreCampoLocal = idtcsReader.Item(0).ToString.Trim

                                            ' A missing type name leaves the type blank. Both
                                            ' Select blocks then reach Case Else.
                                            If Not String.IsNullOrEmpty(idtcsReader.Item(1).ToString) Then
                                                idtstrTipoCampoLocal = idtcsReader.Item(1).ToString
                                            Else
                                                idtstrTipoCampoLocal = ""
                                            End If


                                            ' Parameters whose type is sysname are skipped
                                            ' entirely and get no binding.
                                            If Not idtstrTipoCampoLocal.Trim.ToLower = "sysname" Then

                                                Try
                                                    ' Only the eleven listed types are recognized. Any
                                                    ' other type is bound by value without an explicit
                                                    ' type, the count rises, and when a form value exists
                                                    ' idtHayCampos is still set.
                                                    Select Case idtstrTipoCampoLocal.ToLower.Trim

                                                        Case "nvarchar"

                                                            idtReturnValue = CType(Odbc.OdbcType.NVarChar, Object)
                                                            idtdefault = ""

                                                        Case "varchar"
                                                            idtReturnValue = CType(Odbc.OdbcType.VarChar, Object)
                                                            idtdefault = ""

                                                        Case "nchar"

                                                            idtReturnValue = CType(Odbc.OdbcType.NVarChar, Object)
                                                            idtdefault = ""

                                                        Case "text"
                                                            idtReturnValue = CType(Odbc.OdbcType.Text, Object)
                                                            idtdefault = ""

                                                        Case "int"
                                                            idtReturnValue = CType(Odbc.OdbcType.Int, Object)
                                                            idtdefault = 0

                                                        Case "bigint"
                                                            idtReturnValue = CType(Odbc.OdbcType.BigInt, Object)
                                                            idtdefault = 0

                                                        Case "float"
                                                            idtReturnValue = CType(Odbc.OdbcType.Double, Object)
                                                            idtdefault = 0

                                                        Case "bit"
                                                            idtReturnValue = CType(Odbc.OdbcType.Bit, Object)
                                                            idtdefault = 0

                                                        Case "smallint"
                                                            idtReturnValue = CType(Odbc.OdbcType.SmallInt, Object)
                                                            idtdefault = 0

                                                        Case "char"
                                                            idtReturnValue = CType(Odbc.OdbcType.Char, Object)
                                                            idtdefault = ""

                                                        Case "datetime"
                                                            idtReturnValue = CType(Odbc.OdbcType.DateTime, Object)
                                                            idtdefault = Now


                                                    End Select
                                                Catch ex As Exception

                                                End Try

                                                Try
                                                    ' The first character is dropped and "@" is put in
                                                    ' front, so "@Cliente" stays "@Cliente" and
                                                    ' "pCliente" becomes "@Cliente".
                                                    idtStoredProcParam = Right(idtstrNombreCampoLocal.Trim, idtstrNombreCampoLocal.Trim.Length - 1)
                                                    idtStoredProcParam = "@" & idtStoredProcParam
                                                    idtReturnParamName = idtStoredProcParam
                                                Catch ex As Exception

                                                End Try


                                                Try
                                                    ' The form, the table name and the parameter name
                                                    ' are passed on. A result other than Nothing becomes
                                                    ' this parameter's value.
                                                    idtDatosEnCampoObjet = fnAssignDataControlRecursive(idtFormulario, idtTabla, idtStoredProcParam)

                                                Catch ex As Exception

                                                End Try


                                                ' A value from the form gives a typed parameter and
                                                ' marks that there is something to save. Nothing
                                                ' falls back to the default set by the first Select.
                                                If Not idtDatosEnCampoObjet Is Nothing Then

                                                    Try

                                                        ' A value that cannot be converted, such as "abc"
                                                        ' for an int parameter, throws inside this Select.
                                                        ' The error is then shown and nothing is saved.
                                                        Select Case idtstrTipoCampoLocal.ToLower.Trim

                                                            Case "nvarchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.NVarChar)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, String)

                                                            Case "varchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.VarChar)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, String)

                                                            Case "nchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.NVarChar)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, String)

                                                            Case "text"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Text)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, String)

                                                            Case "int"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Int)
                                                                ' CType follows VB conversion rules, so "42" becomes
                                                                ' 42. "12.5" becomes 12, because halves round to the
                                                                ' even number.
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Integer)

                                                            Case "bigint"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.BigInt)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Long)

                                                            Case "float"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Double)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Double)

                                                            Case "bit"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Bit)
                                                                ' CType to Boolean turns 0 into False and any other
                                                                ' number into True. The strings "True" and "False"
                                                                ' also convert.
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Boolean)

                                                            Case "smallint"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.SmallInt)
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Short)

                                                            Case "char"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Char)
                                                                ' The value is sent as a String, so every
                                                                ' character is kept.
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, String)

                                                            Case "datetime"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.DateTime)
                                                                ' A string date is parsed with the current culture's
                                                                ' settings.
                                                                idtprmParametroGeneric.Value = CType(idtDatosEnCampoObjet, Date)

                                                            Case Else
                                                                ' AddWithValue lets the provider infer the type from
                                                                ' the value's .NET type.
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.AddWithValue(idtStoredProcParam, idtDatosEnCampoObjet)

                                                        End Select

                                                        idtCountParameters = idtCountParameters + 1

                                                    Catch ex As Exception
                                                        ' Exit Sub here also skips the final execute, so
                                                        ' parameters bound earlier in the loop are never
                                                        ' sent.
                                                        idtSqlConexion.Close()
                                                        MessageBox.Show(ex.Message)
                                                        Exit Sub
                                                    End Try

                                                    idtHayCampos = True

                                                Else

                                                    idtReturnParamName = idtStoredProcParam

                                                    Try
                                                        Select Case idtstrTipoCampoLocal.ToLower.Trim

                                                            Case "nvarchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.NVarChar)
                                                                ' The defaults come from the first Select: "" for
                                                                ' text types, 0 for numbers and bit, and Now for
                                                                ' datetime. A datetime parameter with no form value
                                                                ' therefore receives the current time.
                                                                idtprmParametroGeneric.Value = CType(idtdefault, String)
                                                                ' Every branch leaves with Exit Try, so the count
                                                                ' below runs next either way. A conversion failure
                                                                ' in this block is silently ignored.
                                                                Exit Try

                                                            Case "varchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.VarChar)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, String)
                                                                Exit Try

                                                            Case "nchar"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.NVarChar)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, String)
                                                                Exit Try

                                                            Case "text"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Text)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, String)
                                                                Exit Try

                                                            Case "int"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Int)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Integer)
                                                                Exit Try

                                                            Case "bigint"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.BigInt)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Long)
                                                                Exit Try

                                                            Case "float"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Double)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Double)
                                                                Exit Try

                                                            Case "bit"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Bit)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Boolean)
                                                                Exit Try

                                                            Case "smallint"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.SmallInt)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Short)
                                                                Exit Try

                                                            Case "char"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.Char)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Char)
                                                                Exit Try

                                                            Case "datetime"
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.Add(idtStoredProcParam, Odbc.OdbcType.DateTime)
                                                                idtprmParametroGeneric.Value = CType(idtdefault, Date)
                                                                Exit Try

                                                            Case Else
                                                                ' An unrecognized type with no form value is sent as
                                                                ' DBNull.
                                                                idtprmParametroGeneric = idtcmdCommand.Parameters.AddWithValue(idtStoredProcParam, DBNull.Value)
                                                                Exit Try


                                                        End Select
                                                    Catch ex As Exception
                                                    End Try

                                                    ' Defaulted parameters are counted but do not set
                                                    ' idtHayCampos. A form that supplies no values
                                                    ' therefore never runs the procedure.
                                                    idtCountParameters = idtCountParameters + 1
                                                End If

                                            End If
                                        Catch ex As Exception

                                        End Try

                                    Else

                                        ' An empty name adds no parameter, and the row is skipped.
                                        idtstrNombreCampoLocal = ""

                                    End If

                                Catch ex As Exception

                                End Try

                            Loop

                        Catch ex As Exception

                        End Try

                    End If

                    ' The lookup connection is released before the save, which uses the other
                    ' connection.
                    idtSqlConexion.Close()

                Catch ex As Exception
                    idtSqlConexion.Close()
                    Throw
                End Try


            Catch ex As Exception
                ' After logging, execution falls through to the save step. That step runs only if
                ' some parameter received a form value before the error.
                Modgrl.UpdateLog("Error " & "92116" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try


            Try

                ' This is True only when at least one parameter took its value from the form.
                If idtHayCampos = True Then

                    Try
                        sqlConncnConCallCenterDEx.Open()
                        ' ExecuteNonQuery's affected-row count is stored in Idtresultado.
                        Idtresultado = idtcmdCommand.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch ex As Exception

                        sqlConncnConCallCenterDEx.Close()
                        ' idtHayCampos is set only after the reader had rows, so idtCn is always 9
                        ' by the time this message appears.
                        MsgBox("Updating/Inserting Error: " & Err.Description & ". Please contact your system manager. " & idtCn)
                        Modgrl.UpdateLog("Error " & "92118" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")

                    End Try

                End If

            Catch ex As Exception

                ' Both failure paths close sqlConncnConCallCenterDEx, so the next call can open it
                ' again.
                sqlConncnConCallCenterDEx.Close()
                Modgrl.UpdateLog("Error " & "92119" & " " & ex.Message, CurDir.Trim & "\Logfile.txt")

            End Try

        End If

    End Sub

End Class
