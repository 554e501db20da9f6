' Fills WinForms combo boxes, tool-strip combo boxes and list boxes with the text of one or two
' named columns, read row by row from a data reader. Two families share one pattern. The ODBC
' methods run on the connection the caller passes in and can call a stored procedure. The OleDb
' methods build their own connection from gStrConnectionStringDB1 and run plain SQL text. Each
' method clears the target control (except FillListSqlSp), adds an optional leading value, opens
' the connection, adds every row whose first column is non-empty, then closes the connection; any
' error shows a message box and leaves whatever was loaded so far.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb


Partial Friend Class ClassDataControles

#Region " Carga de Datasets  "

    ''' <summary>
    ''' Loads two combo boxes in lockstep from one ODBC result set, taking the text of
    ''' rcstrNombreCampo1 for pComboFill1 and rcstrNombreCampo2 for pComboFill2. psqlType selects
    ''' the command: 1 runs pSqlQuery as SQL text. Any other value calls a stored procedure, either
    ''' the named one or, when pSqlQuery is blank, spGetSQLTablesDetailParam with table, filter
    ''' field and filter value. rgStrConexion must be closed on entry, because the method opens it
    ''' itself and closes it again on both success and error.
    ''' </summary>
    Public Sub Fill2ComboSqlSpWith1Param(ByVal pComboFill1 As ComboBox, ByVal pComboFill2 As ComboBox, ByVal rcstrNombreCampo1 As String, ByVal rcstrNombreCampo2 As String, ByVal rcstrInitVal1 As String, ByVal rcstrInitVal2 As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal psqlTable As String, ByVal rcvFieldParam As String, ByVal rcvValueParam As String, ByVal rgStrConexion As OdbcConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlDataReader As OdbcDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        Dim rcCommand As String
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        ' Both lists are emptied before anything is added, so repeated calls replace the contents
        ' rather than append. An initial value is added only when it is non-blank after trimming,
        ' so a blank value adds nothing.
        pComboFill1.Items.Clear()
        pComboFill2.Items.Clear()
        'Añade valores iniciales
        If rcstrInitVal1.Trim <> "" Then
            pComboFill1.Items.Add(rcstrInitVal1.Trim)
        End If
        If rcstrInitVal2.Trim <> "" Then
            pComboFill2.Items.Add(rcstrInitVal2.Trim)
        End If
        'validar type de consulta
        If psqlType = 1 Then
            ' With psqlType = 1 the caller's SQL runs unchanged, and no parameters are bound
            ' later, because the parameter block below requires psqlType <> 1.
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            ' A blank procedure name falls back to the generic lookup procedure, and only this
            ' case gets the four parameters added below.
            If pSqlQuery.Trim = "" Then
                ' ODBC call escape syntax: the four ? markers are bound by position, not by the @
                ' names, so the Parameters.Add calls below must stay in the order table,
                ' where-field, where-value, order.
                rcCommand = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlComm = New OdbcCommand(rcCommand, rgStrConexion)
            Else
                ' A named procedure is wrapped as "{call name}" with no markers and no parameters
                ' bound, so the named procedure has to run without arguments here.
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If
            sqlComm.CommandType = CommandType.StoredProcedure
        End If
        'definir Parametros StoreProcedure
        If psqlType <> 1 And pSqlQuery.Trim = "" Then
            Try
                'tabla de donde se obtiene el información
                Dim paramtabla As OdbcParameter
                ' First positional argument: the table name, trimmed and declared NVarChar of
                ' length 128.
                paramtabla = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                paramtabla.Value = psqlTable.Trim
                'Campo que se utiliza como parametro en el commando sql Where CampoX = VariableX
                'Campo 1
                paramtabla = sqlComm.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvFieldParam.Trim
                'Valor
                paramtabla = sqlComm.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvValueParam.Trim
                'Campo 2
                paramtabla = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                ' The fourth argument is always the literal "id", so callers cannot change the
                ' ordering through this method.
                paramtabla.Value = "id"

            Catch ex As Exception
                ' If binding fails, the command is disposed and the method returns silently,
                ' leaving only the initial values in the combos and showing no message.
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If
        ' Open throws if the connection is already open; that error goes to the Catch below, which
        ' closes the caller's connection and reports it.
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            ' Each row is kept only when its first column converts to non-empty text.
            ' DBNull.ToString gives "", so null and empty values in that column both skip the
            ' whole row for both combos.
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo1.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If
                    ' The second column may be empty: DBNull becomes "". Example: a row holding "
                    ' Lima " and DBNull adds "Lima" to the first combo and "" to the second, so
                    ' the pair still stays together.
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo2.Trim).ToString) Then
                        rcTextCampo2 = sqlDataReader(rcstrNombreCampo2.Trim).ToString.Trim
                    Else
                        rcTextCampo2 = ""
                    End If

                    'cargar registro en combo box
                    pComboFill1.Items.Add(rcTextCampo)
                    ' Adding both items for every kept row keeps index i of one combo matched with
                    ' index i of the other. If only one initial value is non-blank, that combo is
                    ' shifted by one: with init1 "Select" and init2 "", item 3 of the first pairs
                    ' with item 2 of the second.
                    pComboFill2.Items.Add(rcTextCampo2)
                Else
                    rcTextCampo = ""
                    rcTextCampo2 = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            ' Read errors, including a column name missing from the result set, land here. Rows
            ' already added stay in the combos.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Fills one combo box from the column rcstrNombreCampo of an OleDb query given as SQL text. No
    ''' leading value is added, so the combo holds only non-empty, trimmed values from the result.
    ''' </summary>
    Public Sub FillComboSqlOledb(ByVal pComboFill As ComboBox, ByVal rcstrNombreCampo As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlDataReader As OleDbDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        ' Clearing first means a failure further down leaves the combo empty rather than holding
        ' stale items.
        pComboFill.Items.Clear()
        'establecer conexion
        Try
            ' The connection argument is replaced by a new OleDbConnection built from
            ' gStrConnectionStringDB1, so the object the caller passed is neither opened nor
            ' closed here. If construction throws, the empty Catch keeps the caller's object
            ' instead.
            rgStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch lcError As Exception
        End Try
        'preparar comando
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        ' The query always runs as plain SQL text; OleDb receives pSqlQuery exactly as passed.
        sqlComm.CommandType = CommandType.Text
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            ' Rows whose column is null or empty are skipped; other values are trimmed, so "  A  "
            ' is listed as "A".
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en combo box
                    pComboFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' The error text is shown to the user and the method returns, with items read before
            ' the failure left in place.
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same as FillComboSqlOledb, except that a non-blank rcvInitValue is placed first, ahead of
    ''' the query rows.
    ''' </summary>
    Public Sub FillComboSqlOledbWithParam(ByVal pComboFill As ComboBox, ByVal rcstrNombreCampo As String, ByVal rcvInitValue As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlDataReader As OleDbDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pComboFill.Items.Clear()
        'Añade valores iniciales
        If rcvInitValue.Trim <> "" Then
            ' The trimmed initial value goes in before the query runs, so it stays at index 0 even
            ' when the query fails or returns no rows.
            pComboFill.Items.Add(rcvInitValue.Trim)
        End If
        'establecer conexion
        Try
            ' A new connection from gStrConnectionStringDB1 replaces the argument here as well;
            ' the caller's connection is not used unless this constructor throws.
            rgStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch lcError As Exception
        End Try
        'preparar comando
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en combo box
                    pComboFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' With no Exit Sub, control reaches End Sub right after the message, which has the
            ' same effect as in the other methods.
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' OleDb counterpart of Fill2ComboSqlSpWith1Param: two combos are filled side by side from one
    ''' SQL text query on a connection built from gStrConnectionStringDB1, with an optional leading
    ''' value for each.
    ''' </summary>
    Public Sub Fill2ComboSqlOledb(ByVal pComboFill1 As ComboBox, ByVal pComboFill2 As ComboBox, ByVal rcstrNombreCampo1 As String, ByVal rcstrNombreCampo2 As String, ByVal rcstrInitVal1 As String, ByVal rcstrInitVal2 As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlDataReader As OleDbDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pComboFill1.Items.Clear()
        pComboFill2.Items.Clear()
        'Añade valores iniciales
        If rcstrInitVal1.Trim <> "" Then
            pComboFill1.Items.Add(rcstrInitVal1.Trim)
        End If
        If rcstrInitVal2.Trim <> "" Then
            ' Each initial value is checked on its own, so the two combos can start with different
            ' numbers of leading items.
            pComboFill2.Items.Add(rcstrInitVal2.Trim)
        End If
        'establecer conexion
        Try
            ' Replacing rgStrConexion here means later Open and Close calls act on the new
            ' connection, not on the caller's object.
            rgStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch lcError As Exception

        End Try
        'preparar comando
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo1.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo2.Trim).ToString) Then
                        rcTextCampo2 = sqlDataReader(rcstrNombreCampo2.Trim).ToString.Trim
                    Else
                        rcTextCampo2 = ""
                    End If

                    'cargar registro en combo box
                    pComboFill1.Items.Add(rcTextCampo)
                    ' The second combo gets "" when its column is null, so the two lists grow
                    ' together row by row for every row kept.
                    pComboFill2.Items.Add(rcTextCampo2)
                Else
                    rcTextCampo = ""
                    rcTextCampo2 = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as FillComboSqlOledb, but the target is a ToolStripComboBox, whose Items
    ''' collection is cleared and filled the same way.
    ''' </summary>
    Public Sub FilltstComboSqlOledb(ByVal pComboFill As ToolStripComboBox, ByVal rcstrNombreCampo As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlDataReader As OleDbDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pComboFill.Items.Clear()
        'establecer conexion
        Try
            ' A fresh connection from gStrConnectionStringDB1 is opened for this fill and closed
            ' at the end.
            rgStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch lcError As Exception
        End Try
        'preparar comando
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        ' Values are trimmed before they are added, so the tool-strip combo never
                        ' shows leading or trailing blanks from the data.
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en combo box
                    pComboFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Single-list ODBC counterpart of Fill2ComboSqlSpWith1Param. It fills pListFill from
    ''' rcstrNombreCampo, chooses between SQL text, a named procedure or the generic filtered lookup
    ''' in the same way, and uses the caller's connection, which must be closed on entry.
    ''' </summary>
    Public Sub FillListSqlWith1Param(ByVal pListFill As ListBox, ByVal rcstrNombreCampo As String, ByVal rcvInitValue As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal psqlTable As String, ByVal rcvFieldParam As String, ByVal rcvValueParam As String, ByVal rgStrConexion As OdbcConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlDataReader As OdbcDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        Dim rcCommand As String
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pListFill.Items.Clear()
        'Añade valores iniciales
        If rcvInitValue.Trim <> "" Then
            ' The trimmed initial value takes index 0, ahead of every data row.
            pListFill.Items.Add(rcvInitValue.Trim)
        End If
        'validar type de consulta
        If psqlType = 1 Then
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            If pSqlQuery.Trim = "" Then
                rcCommand = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlComm = New OdbcCommand(rcCommand, rgStrConexion)
            Else
                ' A named procedure runs with no parameters; psqlTable, rcvFieldParam and
                ' rcvValueParam are used only in the blank-name case.
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If
            sqlComm.CommandType = CommandType.StoredProcedure
        End If
        'definir Parametros StoreProcedure
        If psqlType <> 1 And pSqlQuery.Trim = "" Then
            Try
                'tabla de donde se obtiene el información
                Dim paramtabla As OdbcParameter
                ' Positional binding: the order of these four Add calls matches the four ? markers
                ' of the generic call.
                paramtabla = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                paramtabla.Value = psqlTable.Trim
                'Campo que se utiliza como parametro en el commando sql Where CampoX = VariableX
                'Campo 1
                paramtabla = sqlComm.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvFieldParam.Trim
                'Valor
                paramtabla = sqlComm.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvValueParam.Trim
                'Campo 2
                paramtabla = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                ' Sort column passed to the procedure is always the literal "id".
                paramtabla.Value = "id"

            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        ' Only non-empty values reach the list, trimmed. Example: rows "A",
                        ' DBNull, " B " give the items A and B after the initial value.
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If


                    'cargar registro en list box
                    pListFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' Any open or read error is shown and the method returns, after the Catch has closed
            ' the caller's connection.
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Fills a list box from one column of the caller's ODBC connection, running pSqlQuery as SQL
    ''' text when psqlType is 1 and as the name of a stored procedure otherwise. The list is not
    ''' cleared and gets no initial value, so each call appends to what the list already holds.
    ''' </summary>
    Public Sub FillListSqlSp(ByVal pListFill As ListBox, ByVal rcstrNombreCampo As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OdbcConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlDataReader As OdbcDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        'preparar comando
        sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
        ' The command is first built with the raw text; for a procedure, CommandText is then
        ' replaced with the ODBC call escape around the trimmed name, with no parameters.
        If psqlType = 1 Then
            sqlComm.CommandType = CommandType.Text
        Else
            sqlComm.CommandType = CommandType.StoredProcedure
            sqlComm.CommandText = "{call " & pSqlQuery.Trim & "}"
        End If

        ' Open fails if the caller left the connection open; the Catch then closes it and shows
        ' the message.
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            ' Null and empty values are skipped, so the number of items added can be smaller than
            ' the number of rows.
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en list box
                    pListFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' OleDb list-box version of FillComboSqlOledbWithParam: it clears the list, adds an optional
    ''' leading value, then adds each non-empty trimmed value of rcstrNombreCampo from the SQL text
    ''' query.
    ''' </summary>
    Public Sub FillListSqlOledbWithParam(ByVal pListFill As ListBox, ByVal rcstrNombreCampo As String, ByVal rcvInitValue As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlDataReader As OleDbDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pListFill.Items.Clear()
        'Añade valores iniciales
        If rcvInitValue.Trim <> "" Then
            pListFill.Items.Add(rcvInitValue.Trim)
        End If
        'establecer conexion
        Try
            ' The list is filled through a new connection from gStrConnectionStringDB1, not
            ' through the object passed in, unless this constructor throws.
            rgStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch lcError As Exception
        End Try
        'preparar comando
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en list box
                    pListFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' The message is the only signal of failure; the method returns normally, and the list
            ' keeps the initial value and any rows read before the error.
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Extends FillListSqlWith1Param with one caller-defined parameter. When the generic lookup is
    ''' not used and rcvCustomParam is 1, a single parameter named after rcvFieldParam is bound with
    ''' a type chosen by rcvParamType and a size of rcvParamSyze. rcvValueParam is an Object, so the
    ''' value is trimmed through a call resolved at run time.
    ''' </summary>
    Public Sub FillListSqlSpWith1ParamCustom(ByVal pListFill As ListBox, ByVal rcstrNombreCampo As String, ByVal rcvInitValue As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal psqlTable As String, ByVal rcvFieldParam As String, ByVal rcvValueParam As Object, ByVal rgStrConexion As OdbcConnection, ByVal rcvCustomParam As Integer, ByVal rcvParamSyze As Integer, ByVal rcvParamType As Integer, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlDataReader As OdbcDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        Dim rcCommand As String
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pListFill.Items.Clear()
        'Añade valores iniciales
        If rcvInitValue.Trim <> "" Then
            pListFill.Items.Add(rcvInitValue.Trim)
        End If
        'validar type de consulta
        If psqlType = 1 Then
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            ' A blank pSqlQuery with psqlType other than 1 selects the generic four-argument
            ' lookup, and that case takes precedence over the custom parameter below.
            If pSqlQuery.Trim = "" Then
                rcCommand = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlComm = New OdbcCommand(rcCommand, rgStrConexion)
            Else
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If
            sqlComm.CommandType = CommandType.StoredProcedure
        End If
        'definir Parametros StoreProcedure
        If psqlType <> 1 And pSqlQuery.Trim = "" Then
            ' Same positional binding as the other ODBC methods: table, where-field, where-value,
            ' then the fixed order column.
            Try
                'tabla de donde se obtiene el información
                Dim paramtabla As OdbcParameter
                paramtabla = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                paramtabla.Value = psqlTable.Trim
                'Campo que se utiliza como parametro en el commando sql Where CampoX = VariableX
                'Campo 1
                paramtabla = sqlComm.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvFieldParam.Trim
                'Valor
                paramtabla = sqlComm.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 180)
                ' Trim is resolved at run time on the Object value. If that call or any Add
                ' throws, the Catch disposes the command, closes the connection and returns
                ' without a message.
                paramtabla.Value = rcvValueParam.Trim
                'Campo 2
                paramtabla = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                paramtabla.Value = "id"

            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        ElseIf rcvCustomParam = 1 Then
            ' This branch runs only when the generic lookup was not chosen, that is, for SQL text
            ' or a named procedure, and only when rcvCustomParam is 1; any other value binds no
            ' parameter.
            Try
                Dim paramtabla As OdbcParameter
                Dim rcTypo As Object
                ' Maps the caller's type code to an OdbcType. Example: rcvParamType 4 binds an
                ' Int, 7 a DateTime, and an unknown code such as 9 falls back to NVarChar.
                Select Case rcvParamType
                    Case 1
                        rcTypo = OdbcType.NVarChar 'ODBC_TYPE_STRING
                    Case 2
                        rcTypo = OdbcType.NVarChar  'ODBC_TYPE_TEXTO
                    Case 3    'Numerico en Caracter
                        rcTypo = OdbcType.VarChar 'ODBC_TYPE_STRING
                    Case 4    'Numerico Entero
                        rcTypo = OdbcType.Int 'ODBC_TYPE_NUMERIC_INT
                    Case 5    'Numerico Entero en Big
                        rcTypo = OdbcType.BigInt 'ODBC_TYPE_NUMERIC_BIG_INT
                    Case 6    'Numerico Decimal
                        rcTypo = OdbcType.Double 'ODBC_TYPE_NUMERIC_DOUBLE
                    Case 7   'FECHA Date
                        rcTypo = OdbcType.DateTime 'ODBC_TYPE_DATE
                    Case 8   'Lógico bit
                        rcTypo = OdbcType.Bit 'ODBC_TYPE_BIT
                    Case Else
                        rcTypo = OdbcType.NVarChar
                End Select
                ' The parameter name is "@" plus the trimmed field name, so a field "codigo"
                ' yields "@codigo". ODBC binds by position, so this single parameter goes to the
                ' first marker in the command text.
                paramtabla = sqlComm.Parameters.Add("@" + rcvFieldParam.Trim, rcTypo, rcvParamSyze)
                paramtabla.Value = rcvValueParam.Trim
            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If

                    'cargar registro en list box
                    pListFill.Items.Add(rcTextCampo)
                Else
                    rcTextCampo = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' Errors while opening or reading are shown in a message box, and the list keeps
            ' whatever was added before the failure.
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' List-box version of Fill2ComboSqlSpWith1Param: two list boxes filled in lockstep from two
    ''' columns of one ODBC result, with the same three-way choice of SQL text, named procedure or
    ''' generic filtered lookup, on the caller's connection, which must be closed on entry.
    ''' </summary>
    Public Sub Fill2ListSqlSpWith1Param(ByVal pListFill1 As ListBox, ByVal pListFill2 As ListBox, ByVal rcstrNombreCampo1 As String, ByVal rcstrNombreCampo2 As String, ByVal rcstrInitVal1 As String, ByVal rcstrInitVal2 As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal psqlTable As String, ByVal rcvFieldParam As String, ByVal rcvValueParam As String, ByVal rgStrConexion As OdbcConnection, Optional ByVal pImgType As Integer = 0)
        Dim rbMoveWasCancelled As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlDataReader As OdbcDataReader
        Dim LcErrormsg As String
        Dim nuLinea As Integer = 0
        Dim LnCodigoError As Integer
        Dim LcdesError As String
        Dim rcTextCampo As String = ""
        Dim rcTextCampo2 As String = ""
        Dim rcTextCampo3 As String = ""
        Dim rcCommand As String
        LcErrormsg = ""
        LcdesError = ""
        LnCodigoError = 0
        rcTextCampo = ""
        rcTextCampo = ""
        rcTextCampo3 = ""
        pListFill1.Items.Clear()
        pListFill2.Items.Clear()
        'Añade valores iniciales
        If rcstrInitVal1.Trim <> "" Then
            pListFill1.Items.Add(rcstrInitVal1.Trim)
        End If
        If rcstrInitVal2.Trim <> "" Then
            ' Leading values are checked separately, so the row alignment between the two lists
            ' shifts by one when only one of them is non-blank.
            pListFill2.Items.Add(rcstrInitVal2.Trim)
        End If
        'validar type de consulta
        If psqlType = 1 Then
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            If pSqlQuery.Trim = "" Then
                rcCommand = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlComm = New OdbcCommand(rcCommand, rgStrConexion)
            Else
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If
            ' Both procedure forms run with CommandType.StoredProcedure; only the generic form
            ' receives parameters.
            sqlComm.CommandType = CommandType.StoredProcedure
        End If
        'definir Parametros StoreProcedure
        If psqlType <> 1 And pSqlQuery.Trim = "" Then
            Try
                'tabla de donde se obtiene el información
                Dim paramtabla As OdbcParameter
                paramtabla = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                paramtabla.Value = psqlTable.Trim
                'Campo que se utiliza como parametro en el commando sql Where CampoX = VariableX
                'Campo 1
                paramtabla = sqlComm.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 180)
                paramtabla.Value = rcvFieldParam.Trim
                'Valor
                paramtabla = sqlComm.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 180)
                ' The filter value is sent trimmed as NVarChar of length 180; a longer value is
                ' limited by that declared size.
                paramtabla.Value = rcvValueParam.Trim
                'Campo 2
                paramtabla = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                paramtabla.Value = "id"

            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If
        Try
            'abrir conecxion
            rgStrConexion.Open()
            'ejecutar comando
            sqlDataReader = sqlComm.ExecuteReader()
            Do While sqlDataReader.Read
                'validar que el rercord no este vacio
                If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                    'cargar datos en variables
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo1.Trim).ToString) Then
                        rcTextCampo = sqlDataReader(rcstrNombreCampo1.Trim).ToString.Trim
                    Else
                        rcTextCampo = ""
                    End If
                    If Not String.IsNullOrEmpty(sqlDataReader(rcstrNombreCampo2.Trim).ToString) Then
                        ' A null second column becomes "", so a row is never dropped from the
                        ' second list while it is kept in the first.
                        rcTextCampo2 = sqlDataReader(rcstrNombreCampo2.Trim).ToString.Trim
                    Else
                        rcTextCampo2 = ""
                    End If

                    'cargar registro en list box
                    pListFill1.Items.Add(rcTextCampo)
                    ' Adding to both lists in the same step keeps item i of the first list paired
                    ' with item i of the second for every kept row.
                    pListFill2.Items.Add(rcTextCampo2)
                Else
                    rcTextCampo = ""
                    rcTextCampo2 = ""
                End If
            Loop
            sqlDataReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' On error, both lists keep the rows added so far, so they stay aligned even after a
            ' partial load.
            MessageBox.Show("Error: Filling control :" + ex.Message)
            Exit Sub
        End Try

    End Sub

#End Region


End Class
