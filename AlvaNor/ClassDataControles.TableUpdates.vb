' Builds and runs a parameterized UPDATE for one table from the values shown on a Windows form.
' Two variants go through OLE DB: they rebuild their connection from a global connection string
' and load the table to learn its columns. The other two go through SqlClient and use the
' connection and DataSet they are given. Each variant makes two passes: the first writes "col =
' @col" pairs for the columns whose form value is present, and the second adds one parameter per
' pair using the same lookup, so the two passes must keep the same filter and order. The WHERE
' clause comes from a key label that is either one name or a comma-terminated list, and a form
' lookup turns each label into a column name.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Friend Class ClassDataControles


    ''' <summary>
    ''' Updates one row through OLE DB, showing message boxes with the built SET list, the full
    ''' statement, each accepted parameter and the affected row count. Column types from the loaded
    ''' DataTable decide how each value is sent. Booleans are sent as 1 or 0, and dates as OLE
    ''' Automation doubles.
    ''' </summary>
    Public Sub UpdateDataTableOledb3(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As OleDb.OleDbConnection)
        Dim mSqlComando As OleDb.OleDbCommand

        Dim wintCount As Integer = 0
        Dim wstrSqlStr1 As String = ""
        Dim wstrSqlStr2 As String = ""
        Dim wstrSqlStr2a As String = ""
        Dim wintAddData As Integer = 0

        Dim widtDataColumn As DataColumn

        Dim warrKeyTabla() As String
        Dim warrKeyTablaParam() As String
        Dim wchrFill As Char
        Dim wintKeyField As Integer
        Dim wstrKeyTablaLine As String
        Dim i As Integer
        Dim wstrFieldValue As String
        Dim wstrFieldName As String
        Dim wstrFieldNameValue As String = ""
        Dim wdtmDataValue As Date = Now
        Dim warrKeyTablaLabel() As String
        Dim wstrKeyFormat As String
        Dim boolAddData As Boolean
        Dim wstrParameterName As String
        Dim wstrParameterValue As String
        Dim wstrParameterType As String
        Dim wobjParameterValue As Object
        Dim wboolParamExists As Boolean

        ' Slots 0 to 100 hold the key labels and resolved key columns, so a key list can have at
        ' most 101 entries before the index goes out of range.
        ReDim warrKeyTablaLabel(100)
        ReDim warrKeyTablaParam(100)

        wintKeyField = 0
        wstrKeyTablaLine = ""
        wchrFill = Chr(0)
        wstrKeyFormat = ""
        Dim mintBooleanAsInteger As Integer = 0

        ' This global is set to 0 before the connection string is prepared;
        ' gStrConnectionStringDB1 is read on the next step.
        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ConnModule.SetConnectionString()


        Try
            ' The connection passed in is replaced by a new one built from the global string.
            ' Because the parameter is ByVal, the caller's connection object is never opened or
            ' changed. If construction throws, the error is swallowed and the caller's connection
            ' stays in use.
            idtSqlConexion = New OleDb.OleDbConnection(gStrConnectionStringDB1)

        Catch ex As Exception

        End Try


        wstrSqlStr1 = " Update " & idtTabla & " Set "
        ' Loads at most the rows with id up to 10, which requires an id column. Only the resulting
        ' Columns collection is used below, to drive both passes.
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim() & " where id <= 10", idtSqlConexion)
        Try

            wintAddData = 0
            ' First pass. A column joins the SET list only when the form lookup for "@column"
            ' returns a value whose text is not empty. Columns without a value keep their stored
            ' data.
            For Each widtDataColumn In idtdsDataSet.Tables(idtTabla).Columns

                wstrFieldName = widtDataColumn.ToString

                wstrParameterName = widtDataColumn.ToString
                wstrParameterName = "@" & wstrParameterName.Trim
                wobjParameterValue = fnAssignDataControlRecursive(idtFormulario, idtTabla, wstrParameterName)

                If Not wobjParameterValue Is Nothing Then

                    If Not String.IsNullOrEmpty(wobjParameterValue.ToString) Then


                        wstrFieldNameValue = wstrFieldName & " = @" & wstrFieldName
                        wstrSqlStr2 &= wstrFieldNameValue

                        ' wintAddData counts every column, so it is always below Columns.Count
                        ' inside the loop. Each accepted pair therefore gets a comma, and the
                        ' extra one is removed after the loop.
                        If wintAddData < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            wstrSqlStr2 &= ","
                            wstrSqlStr2a &= ","

                        End If

                    End If


                End If
                wintAddData = wintAddData + 1

            Next
            ' Example: if only Nombre and Fecha have values, the list is "Nombre = @Nombre,Fecha =
            ' @Fecha," before this trim. If no column has a value, the list stays empty and the
            ' statement has nothing after Set, which fails at ExecuteNonQuery.
            If Strings.Right(wstrSqlStr2, 1) = "," Then

                wstrSqlStr2 = Strings.Left(wstrSqlStr2, Strings.Len(wstrSqlStr2) - 1)

            End If

            MsgBox("sqlString1 " & wstrSqlStr2)
            wintKeyField = 0
            wstrKeyTablaLine = ""
            ' A key ending in a comma is read as a list of labels, each closed by a comma.
            ' Characters after the last comma are never used.
            If Strings.Right(idtKeyTabla.ToString.Trim(), 1) = "," Then
                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where "

                For Each wchrFill In idtKeyTabla.ToString()

                    If wchrFill.ToString = "," Then

                        warrKeyTablaLabel(wintKeyField) = wstrKeyTablaLine
                        ' Each label is handed to the form lookup, and the returned name is used
                        ' both as the column and as the parameter name.
                        warrKeyTablaParam(wintKeyField) = fnAssignKeyTableRecursive(idtFormulario, warrKeyTablaLabel(wintKeyField))

                        wstrSqlStr1 &= warrKeyTablaParam(wintKeyField) & " = @" & warrKeyTablaParam(wintKeyField) & " and "
                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

                ' Example: for keys "IdEmpresa,IdCliente," whose lookups return IdEmpresa and
                ' IdCliente, the text ends "IdEmpresa = @IdEmpresa and IdCliente = @IdCliente and
                ' ". Trimming exposes the final "and", which is cut off, and the later Trim and
                ' ";" give "... = @IdCliente;".
                If Strings.Right(wstrSqlStr1.Trim, 3) = "and" Then

                    wstrSqlStr1 = Strings.Left(wstrSqlStr1.Trim, Strings.Len(wstrSqlStr1.Trim) - 3)

                End If

                wstrSqlStr1 = wstrSqlStr1.Trim() & ";"

                ' Exit Try jumps past the single-key branch below, so a list key never also gets a
                ' second Where clause.
                Exit Try
            End If

            ' A key without a trailing comma is one label, resolved the same way. This branch
            ' appends no semicolon.
            wstrKeyFormat = fnAssignKeyTableRecursive(idtFormulario, idtKeyTabla)
            wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where " & wstrKeyFormat & " = @" & wstrKeyFormat
        Catch ex As Exception
        End Try
        MsgBox(wstrSqlStr1)
        ' The command is built even if statement assembly threw, because that Catch is empty. It
        ' then carries whatever text was assembled before the error.
        mSqlComando = New OleDb.OleDbCommand(wstrSqlStr1, idtSqlConexion)


        Try

            ' Second pass. It repeats the same lookup and non-empty test in the same column order
            ' as the first pass. OleDbCommand binds parameters by position rather than by name, so
            ' this order has to match the order of the @ placeholders in the SET list.
            For Each widtDataColumn In idtdsDataSet.Tables(idtTabla).Columns
                ' Each column has its own handler, so a value that fails conversion adds no
                ' parameter for that column and the loop continues.
                Try

                    wstrFieldName = widtDataColumn.ToString
                    wstrFieldName = "@" & wstrFieldName
                    Dim gtype As Object = widtDataColumn.DataType
                    wobjParameterValue = fnAssignDataControlRecursive(idtFormulario, idtTabla, wstrFieldName)
                    If Not wobjParameterValue Is Nothing Then
                        If Not String.IsNullOrEmpty(wobjParameterValue.ToString) Then
                            'a joined field turns up with null
                            MsgBox("Parameter valid " & wstrFieldName & " value " & wobjParameterValue.ToString)

                            ' The DataColumn type name is compared in lower case. For example, an
                            ' Int32 column gives "system.int32".
                            Dim ProgrammingType As String = gtype.ToString().Trim().ToLower()

                            Select Case ProgrammingType

                                Case "system.string"

                                    ' The value assigned on the following line is what gets sent,
                                    ' whatever the constructor stored.
                                    mSqlComando.Parameters.Add(New OleDb.OleDbParameter(wstrFieldName, gtype))
                                    mSqlComando.Parameters(wstrFieldName).Value = wobjParameterValue

                                Case "system.boolean"

                                    ' The untyped value is compared with True through late
                                    ' binding. A Boolean or text such as "True" yields 1, and
                                    ' anything that converts to False yields 0.
                                    If wobjParameterValue = True Then
                                        mintBooleanAsInteger = 1
                                    Else
                                        mintBooleanAsInteger = 0
                                    End If
                                    mSqlComando.Parameters.Add(New OleDb.OleDbParameter(wstrFieldName, gtype))
                                    mSqlComando.Parameters(wstrFieldName).Value = mintBooleanAsInteger

                                Case "system.integer", "system.int32", "system.int64"

                                    mSqlComando.Parameters.Add(New OleDb.OleDbParameter(wstrFieldName, gtype))
                                    mSqlComando.Parameters(wstrFieldName).Value = wobjParameterValue

                                Case "system.double", "system.float"

                                    mSqlComando.Parameters.Add(New OleDb.OleDbParameter(wstrFieldName, gtype))
                                    mSqlComando.Parameters(wstrFieldName).Value = wobjParameterValue

                                Case "system.datetime"

                                    ' Assigning to a Date converts the value and throws for text
                                    ' that is not a date, which the per-column handler absorbs.
                                    wdtmDataValue = wobjParameterValue
                                    ' ToOADate gives days as a Double with the time of day as the
                                    ' fraction, so noon adds 0.5. The parameter is therefore
                                    ' numeric, not a date type.
                                    mSqlComando.Parameters.AddWithValue(wstrFieldName, wdtmDataValue.ToOADate)

                                Case Else

                                    mSqlComando.Parameters.Add(New OleDb.OleDbParameter(wstrFieldName, gtype))
                                    mSqlComando.Parameters(wstrFieldName).Value = wobjParameterValue

                            End Select

                        End If
                    End If


                Catch ex As Exception

                End Try

            Next

            MsgBox("going to update now ")
            ' The connection is open only around ExecuteNonQuery, whose return value is the number
            ' of rows changed.
            idtSqlConexion.Open()
            wintCount = mSqlComando.ExecuteNonQuery()
            idtSqlConexion.Close()
            MsgBox("Guardo " & wintCount & " registros ")
        Catch ex As Exception
            ' Any failure in parameter setup outside the per-column handlers, in opening, or in
            ' executing lands here. The error is shown and the connection is closed.
            MessageBox.Show(ex.Message + " Error #445567, " & Err.Description + ". Please notify your system manager.")
            idtSqlConexion.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Same statement build as UpdateDataTableOledb3, with no message boxes but for a failed
    ''' update. Screen values are passed as untyped parameters.
    ''' </summary>
    Public Sub UpdateDataTableOledbThird(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As OleDb.OleDbConnection)
        Dim mobjCommand As OleDb.OleDbCommand

        Dim wintRecord As Integer = 0
        Dim wstrSqlStr1 As String = ""
        Dim wstrSqlStr2 As String = ""
        Dim wstrSqlStr2a As String = ""
        Dim wintAddData As Integer = 0

        Dim objDataColumn As DataColumn


        Dim warrKeyTabla() As String
        Dim warrKeyTablaParam() As String
        Dim wchrFill As Char
        Dim wintKeyField As Integer
        Dim wstrKeyTablaLine As String
        Dim i As Integer
        Dim wstrFieldValue As String
        Dim wstrFieldName As String
        Dim wstrFieldNameValue As String = ""
        Dim wdtmDataValue As Date
        Dim warrKeyTablaLabel() As String
        Dim wstrKeyFormat As String
        Dim boolAddData As Boolean
        Dim wvarParamValue As Object

        ReDim warrKeyTablaLabel(100)
        ReDim warrKeyTablaParam(100)

        wintKeyField = 0
        wstrKeyTablaLine = ""
        wchrFill = Chr(0)
        wstrKeyFormat = ""

        ' Same global setting and connection rebuild as in UpdateDataTableOledb3, with failures in
        ' building the connection swallowed the same way.
        CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0

        ConnModule.SetConnectionString()


        Try
            idtSqlConexion = New OleDb.OleDbConnection(gStrConnectionStringDB1)

        Catch ex As Exception

        End Try


        wstrSqlStr1 = " Update " & idtTabla & " Set "
        ' Loads the whole table without a row filter. Only its column list is used in this method.
        LlenarDataSetsOledb(idtdsDataSet, idtTabla, "select * from " & idtTabla.Trim(), idtSqlConexion)
        Try

            wintAddData = 0
            For Each objDataColumn In idtdsDataSet.Tables(idtTabla).Columns

                wstrFieldName = objDataColumn.ToString

                wstrFieldValue = objDataColumn.ToString
                wstrFieldValue = "@" & wstrFieldValue.Trim
                ' The lookup result is kept as an object, and only a value that is not Nothing
                ' with non-empty text adds a SET pair.
                wvarParamValue = fnAssignDataControlRecursive(idtFormulario, idtTabla, wstrFieldValue)

                If Not wvarParamValue Is Nothing Then

                    If Not String.IsNullOrEmpty(wvarParamValue.ToString) Then


                        wstrFieldNameValue = wstrFieldName & " = @" & wstrFieldName
                        wstrSqlStr2 &= wstrFieldNameValue

                        If wintAddData < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                            wstrSqlStr2 &= ","
                            wstrSqlStr2a &= ","

                        End If

                    End If

                End If
                wintAddData = wintAddData + 1

            Next
            If Strings.Right(wstrSqlStr2, 1) = "," Then

                wstrSqlStr2 = Strings.Left(wstrSqlStr2, Strings.Len(wstrSqlStr2) - 1)

            End If

            wintKeyField = 0
            wstrKeyTablaLine = ""
            ' Same key handling as UpdateDataTableOledb3: a comma-terminated list becomes "a = @a
            ' and b = @b;". A single label becomes "k = @k" with no semicolon.
            If Strings.Right(idtKeyTabla.ToString.Trim(), 1) = "," Then
                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where "

                For Each wchrFill In idtKeyTabla.ToString()

                    If wchrFill.ToString = "," Then

                        warrKeyTablaLabel(wintKeyField) = wstrKeyTablaLine
                        warrKeyTablaParam(wintKeyField) = fnAssignKeyTableRecursive(idtFormulario, warrKeyTablaLabel(wintKeyField))

                        wstrSqlStr1 &= warrKeyTablaParam(wintKeyField) & " = @" & warrKeyTablaParam(wintKeyField) & " and "
                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

                If Strings.Right(wstrSqlStr1.Trim, 3) = "and" Then

                    wstrSqlStr1 = Strings.Left(wstrSqlStr1.Trim, Strings.Len(wstrSqlStr1.Trim) - 3)

                End If

                wstrSqlStr1 = wstrSqlStr1.Trim() & ";"

                ' Leaves the Try here so the single-key branch is skipped for list keys.
                Exit Try
            End If

            wstrKeyFormat = fnAssignKeyTableRecursive(idtFormulario, idtKeyTabla)
            wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where " & wstrKeyFormat & " = @" & wstrKeyFormat
        Catch ex As Exception
        End Try
        ' Built regardless of whether assembly succeeded, since that Catch is empty.
        mobjCommand = New OleDb.OleDbCommand(wstrSqlStr1, idtSqlConexion)


        Try

            ' The filter and column order match the first pass, which keeps parameter positions
            ' aligned with the SET placeholders for OLE DB.
            For Each objDataColumn In idtdsDataSet.Tables(idtTabla).Columns
                Try

                    wstrFieldValue = objDataColumn.ToString
                    wstrFieldValue = "@" & wstrFieldValue


                    wvarParamValue = fnAssignDataControlRecursive(idtFormulario, idtTabla, wstrFieldValue)

                    If Not wvarParamValue Is Nothing Then

                        ' The parameter takes the raw lookup value, and its database type is
                        ' inferred from that value's .NET type, not from the column.
                        If Not String.IsNullOrEmpty(wvarParamValue.ToString) Then
                            'a joined field turns up with null

                            mobjCommand.Parameters.Add(New OleDb.OleDbParameter(wstrFieldValue, wvarParamValue))

                        End If
                    End If


                Catch ex As Exception

                End Try

            Next

            ' wintRecord receives the affected row count. On failure the catch closes the
            ' connection and shows the error.
            idtSqlConexion.Open()
            wintRecord = mobjCommand.ExecuteNonQuery()
            idtSqlConexion.Close()
        Catch ex As Exception
            idtSqlConexion.Close()
            MessageBox.Show(ex.Message)
        End Try

    End Sub



    ''' <summary>
    ''' Updates one row through SqlClient using the connection and DataSet supplied. The DataSet
    ''' must already hold a table named idtTabla, because its columns are not loaded here. SqlClient
    ''' binds parameters by name, so their order does not matter. A column is included whenever
    ''' AsignarDatosControles returns something other than Nothing, even an empty string.
    ''' </summary>
    Public Sub ActualizarDatosTabla(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As SqlClient.SqlConnection)
        Dim mSqlComando As SqlClient.SqlCommand

        Dim wintCount As Integer = 0
        Dim wstrSqlStr1 As String = ""
        Dim wstrSqlStr2 As String = ""
        Dim wstrSqlStr2a As String = ""
        Dim wintAddData As Integer = 0

        Dim widtDataColumn As DataColumn

        Dim warrKeyTabla() As String
        Dim warrKeyTablaParam() As String
        Dim wchrFill As Char
        Dim wintKeyField As Integer
        Dim wstrKeyTablaLine As String
        Dim i As Integer
        Dim wstrFieldValue As String
        Dim wstrFieldName As String
        Dim wstrFieldNameValue As String = ""
        Dim wdtmDataValue As String = ""
        Dim warrKeyTablaLabel() As String
        Dim wstrKeyFormat As String
        Dim boolAddData As Boolean

        ReDim warrKeyTablaLabel(100)
        ReDim warrKeyTablaParam(100)

        wintKeyField = 0
        wstrKeyTablaLine = ""
        wchrFill = Chr(0)
        wstrKeyFormat = ""
        ' No connection rebuild or schema load happens here, unlike the OLE DB variants.
        wstrSqlStr1 = " Update " & idtTabla & " Set "
        Try


            wintAddData = 0
            For Each widtDataColumn In idtdsDataSet.Tables(idtTabla).Columns

                wstrFieldName = widtDataColumn.ToString

                ' Here only Nothing excludes a column, so an empty value is still written to the
                ' row.
                If Not AsignarDatosControles(idtFormulario, idtTabla, "@" & wstrFieldName) Is Nothing Then

                    wstrFieldNameValue = wstrFieldName & " = @" & wstrFieldName
                    wstrSqlStr2 &= wstrFieldNameValue

                    ' Always true inside the loop, so each pair gets a comma and the last one is
                    ' trimmed below.
                    If wintAddData < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        wstrSqlStr2 &= ","
                        wstrSqlStr2a &= ","

                    End If


                End If
                wintAddData = wintAddData + 1

            Next
            If Strings.Right(wstrSqlStr2, 1) = "," Then

                wstrSqlStr2 = Strings.Left(wstrSqlStr2, Strings.Len(wstrSqlStr2) - 1)

            End If

            wintKeyField = 0
            wstrKeyTablaLine = ""
            ' Key parsing matches the OLE DB variants, but AsignarKeyTabla resolves the labels.
            ' The If and Else keep the list and single-key forms apart without Exit Try.
            If Strings.Right(idtKeyTabla.ToString.Trim(), 1) = "," Then
                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where "


                For Each wchrFill In idtKeyTabla.ToString()
                    If wchrFill.ToString = "," Then

                        warrKeyTablaLabel(wintKeyField) = wstrKeyTablaLine
                        warrKeyTablaParam(wintKeyField) = AsignarKeyTabla(idtFormulario, warrKeyTablaLabel(wintKeyField))

                        wstrSqlStr1 &= warrKeyTablaParam(wintKeyField) & " = @" & warrKeyTablaParam(wintKeyField) & " and "
                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

                If Strings.Right(wstrSqlStr1.Trim, 3) = "and" Then

                    wstrSqlStr1 = Strings.Left(wstrSqlStr1.Trim, Strings.Len(wstrSqlStr1.Trim) - 3)

                End If

                wstrSqlStr1 = wstrSqlStr1.Trim() & ";"

            Else
                wstrKeyFormat = AsignarKeyTabla(idtFormulario, idtKeyTabla)
                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where " & wstrKeyFormat & " = @" & wstrKeyFormat
            End If

        Catch ex As Exception
            ' Assembly errors are shown, but execution continues and the command is still built
            ' from the partial text.
            MessageBox.Show(ex.Message)
        End Try

        mSqlComando = New SqlClient.SqlCommand(wstrSqlStr1, idtSqlConexion)


        Try

            For Each widtDataColumn In idtdsDataSet.Tables(idtTabla).Columns
                Try

                    wstrFieldName = widtDataColumn.ToString

                    wstrFieldName = "@" & wstrFieldName
                    ' The lookup runs twice per column: once to test for Nothing and once to
                    ' supply the parameter value.
                    If Not AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName) Is Nothing Then
                        'a joined field turns up with null

                        mSqlComando.Parameters.Add(New SqlClient.SqlParameter(wstrFieldName, AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName)))

                    End If

                Catch ex As Exception
                    ' A failed parameter is reported and skipped, and the loop moves on to the
                    ' next column.
                    MessageBox.Show(ex.Message + " Error creando los parametros ")

                End Try

            Next
            ' Opened only for the execute; the handler below closes it on failure.
            idtSqlConexion.Open()
            wintCount = mSqlComando.ExecuteNonQuery()
            idtSqlConexion.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message + " Errores ")
            idtSqlConexion.Close()

        End Try

    End Sub

    Public Sub ActualizarCamposTabla(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtCamposActualizar As String, ByVal idtdsDataSet As DataSet, ByVal idtSqlConexion As SqlClient.SqlConnection)
        Dim mSqlComando As SqlClient.SqlCommand

        Dim wintCount As Integer = 0
        Dim wstrSqlStr1 As String = ""
        Dim wstrSqlStr2 As String = ""
        Dim wstrSqlStr2a As String = ""
        Dim wintAddData As Integer = 0

        Dim widtDataColumn As New DataColumn

        Dim warrKeyTabla() As String
        Dim warrKeyTablaParam() As String
        Dim wchrFill As Char
        Dim wintKeyField As Integer
        Dim wstrKeyTablaLine As String
        Dim i As Integer
        Dim wstrFieldValue As String
        Dim wstrFieldName As String = ""
        Dim wstrFieldNameValue As String = ""
        Dim wdtmDataValue As String = ""
        Dim warrKeyTablaLabel() As String
        Dim warrFieldLabel() As String
        Dim wstrKeyFormat As String
        Dim boolAddData As Boolean

        ReDim warrKeyTablaLabel(100)
        ReDim warrKeyTablaParam(100)
        ' The field list shares the 0 to 100 slot limit of the key arrays.
        ReDim warrFieldLabel(100)

        wintKeyField = 0
        wstrKeyTablaLine = ""
        wchrFill = Chr(0)
        wstrSqlStr1 = " Update " & idtTabla & " Set "
        Try

            'We can use this code in case it's one field or various fields.....
            If Strings.Right(idtCamposActualizar.ToString.Trim(), 1) = "," Then
                wintKeyField = 0

                For Each wchrFill In idtCamposActualizar.ToString()
                    If wchrFill.ToString = "," Then

                        warrFieldLabel(wintKeyField) = wstrKeyTablaLine
                        wstrFieldName = warrFieldLabel(wintKeyField)

                        ' A field whose lookup returns Nothing is left out of the SET list, and it
                        ' is also skipped in the parameter pass below.
                        If Not AsignarDatosControles(idtFormulario, idtTabla, "@" & wstrFieldName) Is Nothing Then

                            wstrFieldNameValue = wstrFieldName & " = @" & wstrFieldName
                            wstrSqlStr2 &= wstrFieldNameValue & ","

                        End If

                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

                ' Removes the comma left after the last accepted field. If no field had a value,
                ' the list stays empty and the statement fails when executed.
                If Strings.Right(wstrSqlStr2.Trim, 1) = "," Then

                    wstrSqlStr2 = Strings.Left(wstrSqlStr2.Trim, Strings.Len(wstrSqlStr2.Trim) - 1)

                End If

                wstrSqlStr2 = wstrSqlStr2.Trim()

            Else
                ' A single name is trimmed before use, unlike the items of a list.
                wstrFieldName = idtCamposActualizar.ToString.Trim
                If Not AsignarDatosControles(idtFormulario, idtTabla, "@" & wstrFieldName) Is Nothing Then

                    wstrFieldNameValue = wstrFieldName & " = @" & wstrFieldName
                    wstrSqlStr2 &= wstrFieldNameValue

                End If

            End If

            wintKeyField = 0
            wstrKeyTablaLine = ""
            ' Key parsing is identical to ActualizarDatosTabla and produces "a = @a and b = @b;"
            ' for lists, or "k = @k" for one label.
            If Strings.Right(idtKeyTabla.ToString.Trim(), 1) = "," Then
                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where "

                For Each wchrFill In idtKeyTabla.ToString()
                    If wchrFill.ToString = "," Then

                        warrKeyTablaLabel(wintKeyField) = wstrKeyTablaLine
                        warrKeyTablaParam(wintKeyField) = AsignarKeyTabla(idtFormulario, warrKeyTablaLabel(wintKeyField))

                        wstrSqlStr1 &= warrKeyTablaParam(wintKeyField) & " = @" & warrKeyTablaParam(wintKeyField) & " and "
                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

                If Strings.Right(wstrSqlStr1.Trim, 3) = "and" Then

                    wstrSqlStr1 = Strings.Left(wstrSqlStr1.Trim, Strings.Len(wstrSqlStr1.Trim) - 3)

                End If

                wstrSqlStr1 = wstrSqlStr1.Trim() & ";"

            Else
                wstrKeyFormat = AsignarKeyTabla(idtFormulario, idtKeyTabla)

                wstrSqlStr1 = wstrSqlStr1 & wstrSqlStr2 & " Where " & wstrKeyFormat & " = @" & wstrKeyFormat
            End If

        Catch ex As Exception

            ' Errors are shown, and the command is still built from whatever text exists.
            MessageBox.Show(ex.Message)

        End Try

        mSqlComando = New SqlClient.SqlCommand(wstrSqlStr1, idtSqlConexion)


        Try

            ' The field list is walked again with the same split, so exactly the fields accepted
            ' in the SET list receive parameters. wstrKeyTablaLine was cleared after the key loop,
            ' so each item starts fresh.
            If Strings.Right(idtCamposActualizar.ToString.Trim(), 1) = "," Then
                wintKeyField = 0
                For Each wchrFill In idtCamposActualizar.ToString()
                    If wchrFill.ToString = "," Then

                        warrFieldLabel(wintKeyField) = wstrKeyTablaLine
                        wstrFieldName = "@" & warrFieldLabel(wintKeyField)

                        If Not AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName) Is Nothing Then
                            'a joined field turns up with null

                            mSqlComando.Parameters.Add(New SqlClient.SqlParameter(wstrFieldName, AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName)))

                        End If

                        wintKeyField += 1
                        wstrKeyTablaLine = ""

                    Else
                        wstrKeyTablaLine &= wchrFill
                    End If

                Next

            Else
                ' The single-field case adds the @ prefix to the trimmed name, matching the
                ' placeholder written above.
                wstrFieldName = "@" & idtCamposActualizar.ToString.Trim

                If Not AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName) Is Nothing Then
                    'a joined field turns up with null

                    mSqlComando.Parameters.Add(New SqlClient.SqlParameter(wstrFieldName, AsignarDatosControles(idtFormulario, idtTabla, wstrFieldName)))

                End If

            End If
            ' wintCount receives the number of rows changed. Any failure in building parameters or
            ' executing is shown, and the connection is closed in the handler.
            idtSqlConexion.Open()
            wintCount = mSqlComando.ExecuteNonQuery()
            idtSqlConexion.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message + " Errores ")
            idtSqlConexion.Close()

        End Try

    End Sub

End Class
