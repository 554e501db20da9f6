' Fills Windows Forms tree views and combo boxes from query results. Seven methods use ODBC and
' one tree method uses OLE DB. Each method clears the target control and builds a command from
' caller-supplied SQL text, from a named stored procedure wrapped in ODBC call syntax, or from a
' fixed parameterised procedure chosen when the procedure name is blank. It then opens the
' caller's connection, reads every row and closes the connection again. Tree methods hang each
' kept row as a direct child of a single root node keyed "R0", and combo methods add one text item
' per kept row. Rows whose display column is null or empty are skipped, query errors are shown in
' message boxes, and a failure while binding parameters returns silently.
Imports System.Data.Odbc

Partial Friend Class ClassDataControles

    ' *************************************************************************************************************
    ' ************************************  FILL_TREEVIEWS  *******************************************************
    ' *************************************************************************************************************
    '   Propiedades que poseen:
    '       NODES:
    '               * ALL_NODES (Colection of nodes)
    '               * Checked Collection (nodes checked)
    '               * NODES
    '                       - CHECKED
    '                       - EXPANDED
    '                       - FirstNode/LastNode
    '                       - NextNode/PreviousNode
    '                       - NextVisibleNode / PrevVisibleNode
    '                       - ToolTipText
    '                       - Text

    Public Sub FillTreeveiewSqlWithParams(ByVal pTreeview As System.Windows.Forms.TreeView, _
                                          ByVal rcstrNombreCampo As String, _
                                          ByVal pSqlQuery As String, _
                                          ByVal psqlType As Integer, _
                                          ByVal psqlTable As String, _
                                          ByVal rcvFieldParam As String, _
                                          ByVal rcvValueParam As String, _
                                          ByVal pNodeName As String, _
                                          ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                                          Optional ByVal pImgType As Integer = 0)

        ' Builds a one-level tree with a root labelled pNodeName and one child per row, keyed from
        ' the row's "id" column and labelled with the rcstrNombreCampo column. psqlType 1 runs
        ' pSqlQuery as text, and any other value runs it as a stored procedure. In
        ' stored-procedure mode a blank pSqlQuery selects the built-in four-parameter procedure,
        ' fed by psqlTable, rcvFieldParam and rcvValueParam. The connection is opened and closed
        ' inside the method, so it must be closed on entry; opening an already open connection
        ' throws and ends in the error handler.
        Dim ChildNode As System.Windows.Forms.TreeNode
        Dim RootNode As System.Windows.Forms.TreeNode
        Dim sqlCmd As System.Data.Odbc.OdbcCommand

        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim flgEsElPrimerNodo As Boolean = False
        Dim intFlgLvlInic As Integer = 0
        Dim strLvl As String
        Dim L As Integer
        Dim strNodeName As String

        Dim strNodeNameID_Padre As String = ""
        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        L = 0
        strLvl = ""
        Dim strSqlQuery As String = ""

        ' Clearing first means a failed query leaves only the fresh root node, never rows from an
        ' earlier fill.
        pTreeview.Nodes.Clear()
        ' With HideSelection False the selected node stays highlighted after the tree loses focus.
        pTreeview.HideSelection = False
        pTreeview.LabelEdit = False

        ' pImgType is an index into the tree's ImageList; a value of 0 or below adds the root
        ' without an explicit image.
        If pImgType > 0 Then

            ' The root key "R0" is also the key a child gets when its id is empty, so a key search
            ' across the whole tree can match both.
            RootNode = pTreeview.Nodes.Add("R0", pNodeName, pImgType)

        Else

            RootNode = pTreeview.Nodes.Add("R0", pNodeName)


        End If

        sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            sqlCmd.CommandType = CommandType.StoredProcedure
            sqlCmd.CommandText = "{call " & pSqlQuery.Trim & "}"
        End If

        ' This construction is the command that actually runs. Text mode executes pSqlQuery
        ' unchanged, and stored-procedure mode wraps the trimmed name in call syntax, e.g.
        ' "spNodes " becomes "{call spNodes}".
        If (psqlType = 1) Then
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Stored Procedure
            If pSqlQuery.Trim = "" Then
                ' The four ? placeholders are positional: ODBC binds parameters in the order they
                ' are added, not by their @ names, so the Add calls below must keep this order.
                strSqlQuery = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If
            sqlCmd.CommandType = CommandType.StoredProcedure
        End If

        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            ' Parameters are bound only for the built-in procedure, and a named procedure in
            ' pSqlQuery is called with none. If binding throws, for example because psqlTable is
            ' Nothing and Trim fails, the command is disposed and the method returns without a
            ' message, leaving just the root node.
            Try

                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblFieldWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvFieldParam.Trim
                    .Add("@tblValueWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvValueParam.Trim
                    ' The sizes 128, 180 and 100 cap each NVarChar value, and the fourth
                    ' placeholder always receives the literal "id".
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"

                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try

        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader

            While sqlDr.Read
                ' A DBNull column converts to "" through ToString, so null and empty display
                ' values both skip the row. A value made only of spaces passes, because it is not
                ' trimmed for this test.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr("id").ToString()) Then
                        ' Child keys come from the id column, e.g. id " 42" gives "R42" and an
                        ' empty id gives "R0". Keys are not checked for uniqueness, so repeated
                        ' ids produce repeated keys.
                        strNodeName = "R" & sqlDr("id").ToString.Trim
                    Else
                        strNodeName = "R0"
                    End If

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else

                        strNodeNamePadre = ""
                    End If

                    ' The label is the raw column value rather than the trimmed copy, so
                    ' surrounding spaces stay visible. Every child goes directly under the root,
                    ' and no row nests under another.
                    ChildNode = RootNode.Nodes.Add(strNodeName, sqlDr(rcstrNombreCampo.Trim))

                Else

                    strNodeNamePadre = ""

                End If
            End While


            ' ExpandAll runs only after the whole result set has been read, so every child already
            ' exists when the tree expands.
            sqlDr.Close()
            rgStrConexion.Close()

            ' Muestra las consultas Expandidas en el Treeview
            pTreeview.ExpandAll()

        Catch ex As Exception

            ' Any failure while opening, executing or reading closes the connection and reports
            ' the error twice, first through the Visual Basic Err object and then with the
            ' exception text. Nodes added before the failure stay in the tree.
            rgStrConexion.Close()

            MsgBox(Err.Description)
            MessageBox.Show("Error: Filling control :" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the same one-level tree as the parameterised version but binds no parameters.
    ''' psqlType 1 runs pSqlQuery as text, and any other value calls it as a stored procedure
    ''' through "{call name}" syntax. In stored-procedure mode a blank pSqlQuery yields "{call }"
    ''' rather than a default procedure.
    ''' </summary>
    Public Sub FillTreeveiewSql(ByVal pTreeview As System.Windows.Forms.TreeView, _
                                ByVal rcstrNombreCampo As String, _
                                ByVal pSqlQuery As String, _
                                ByVal psqlType As Integer, _
                                ByVal pNodeName As String, _
                                ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                                Optional ByVal pImgType As Integer = 0)

        Dim ChildNode As System.Windows.Forms.TreeNode
        Dim RootNode As System.Windows.Forms.TreeNode
        Dim sqlCmd As System.Data.Odbc.OdbcCommand

        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim flgEsElPrimerNodo As Boolean = False
        Dim intFlgLvlInic As Integer = 0
        Dim strLvl As String
        Dim L As Integer
        Dim strNodeName As String

        Dim strNodeNameID_Padre As String = ""
        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        L = 0
        strLvl = ""

        pTreeview.Nodes.Clear()
        pTreeview.HideSelection = False
        pTreeview.LabelEdit = False

        If pImgType > 0 Then

            RootNode = pTreeview.Nodes.Add("R0", pNodeName, pImgType)

        Else

            RootNode = pTreeview.Nodes.Add("R0", pNodeName)

        End If

        sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            sqlCmd.CommandType = CommandType.StoredProcedure
            ' The trimmed name is wrapped in ODBC escape syntax, e.g. " spMenu" becomes "{call
            ' spMenu}". Any arguments must be written inside pSqlQuery itself, so "spMenu(3)"
            ' becomes "{call spMenu(3)}".
            sqlCmd.CommandText = "{call " & pSqlQuery.Trim & "}"
        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader

            While sqlDr.Read
                ' Rows whose display column is null or empty are skipped, so the tree holds only
                ' rows with a visible label.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr("id").ToString()) Then
                        ' The key is "R" plus the trimmed id, e.g. id 7 gives "R7", with "R0" used
                        ' when the id is empty.
                        strNodeName = "R" & sqlDr("id").ToString.Trim
                    Else
                        strNodeName = "R0"
                    End If

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else

                        strNodeNamePadre = ""
                    End If

                    ' Children are labelled with the untrimmed column value and all attach to the
                    ' single root.
                    ChildNode = RootNode.Nodes.Add(strNodeName, sqlDr(rcstrNombreCampo.Trim))

                Else

                    strNodeNamePadre = ""

                End If
            End While


            sqlDr.Close()
            rgStrConexion.Close()

            ' Muestra las consultas Expandidas en el Treeview
            pTreeview.ExpandAll()

        Catch ex As Exception

            ' The connection is closed and the error is shown twice, through Err.Description and
            ' through the exception message; children added before the failure remain.
            rgStrConexion.Close()

            MsgBox(Err.Description)
            MessageBox.Show("Error: Filling control :" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' OLE DB counterpart of the tree fill. pSqlQuery always runs as plain text, whatever psqlType
    ''' holds. A Nothing connection is replaced by a new one built from gStrConnectionStringDB1.
    ''' Because the parameter is ByVal, a connection created here stays local to the call and the
    ''' caller's variable remains Nothing.
    ''' </summary>
    Public Sub FillTreeveiewOledb(ByVal pTreeview As System.Windows.Forms.TreeView, _
                             ByVal rcstrNombreCampo As String, _
                             ByVal pSqlQuery As String, _
                             ByVal psqlType As Integer, _
                             ByVal pNodeName As String, _
                             ByVal rgStrConexion As System.Data.OleDb.OleDbConnection, _
                             Optional ByVal pImgType As Integer = 0)

        Dim ChildNode As System.Windows.Forms.TreeNode
        Dim RootNode As System.Windows.Forms.TreeNode
        Dim sqlCmd As System.Data.OleDb.OleDbCommand
        Dim sqlDr As System.Data.OleDb.OleDbDataReader
        Dim flgEsElPrimerNodo As Boolean = False
        Dim intFlgLvlInic As Integer = 0
        Dim strLvl As String
        Dim L As Integer
        Dim strNodeName As String

        Dim strNodeNameID_Padre As String = ""
        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        L = 0
        strLvl = ""

        pTreeview.Nodes.Clear()
        pTreeview.HideSelection = False
        pTreeview.LabelEdit = False

        If pImgType > 0 Then

            RootNode = pTreeview.Nodes.Add("R0", pNodeName, pImgType)

        Else

            RootNode = pTreeview.Nodes.Add("R0", pNodeName)

        End If

        Try
            ' When no connection object is passed, one is created here from
            ' gStrConnectionStringDB1; otherwise the caller's connection is used.
            If rgStrConexion Is Nothing Then
                rgStrConexion = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            End If

        Catch ex As System.Exception
            ' A failure while creating the connection is only reported, and execution continues to
            ' the query below.
            MessageBox.Show("Error al crear la conexión:" & vbCrLf & ex.Message)
        End Try

        sqlCmd = New System.Data.OleDb.OleDbCommand(pSqlQuery, rgStrConexion)
        ' Text mode is fixed here, so pSqlQuery must be a complete SQL statement and cannot be a
        ' bare procedure name.
        sqlCmd.CommandType = CommandType.Text

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader

            While sqlDr.Read
                ' The row filter, key scheme and labels match the ODBC tree fills: empty or null
                ' display values are skipped, and each key is "R" plus the trimmed id, or "R0"
                ' when the id is empty.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr("id").ToString()) Then
                        strNodeName = "R" & sqlDr("id").ToString.Trim
                    Else
                        strNodeName = "R0"
                    End If

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else

                        strNodeNamePadre = ""
                    End If

                    ChildNode = RootNode.Nodes.Add(strNodeName, sqlDr(rcstrNombreCampo.Trim))

                Else

                    strNodeNamePadre = ""

                End If
            End While


            sqlDr.Close()
            rgStrConexion.Close()

            ' Muestra las consultas Expandidas en el Treeview
            pTreeview.ExpandAll()

        Catch ex As Exception

            ' Errors close the connection and are reported through both Err.Description and the
            ' exception message.
            rgStrConexion.Close()

            MsgBox(Err.Description)
            MessageBox.Show("Error: Filling control :" & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Fills a tool-strip combo box with one trimmed text item per row from rcstrNombreCampo. When
    ''' psqlType is not 1 and pSqlQuery is blank, it calls a built-in two-parameter procedure with
    ''' psqlTable and the fixed value "id". No id column is read, because the combo stores text
    ''' only.
    ''' </summary>
    Public Sub FilltstComboSqlSp(ByVal pComboFill As System.Windows.Forms.ToolStripComboBox, _
                           ByVal rcstrNombreCampo As String, _
                           ByVal pSqlQuery As String, _
                           ByVal psqlType As Integer, _
                           ByVal psqlTable As String, _
                           ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                           Optional ByVal pImgType As Integer = 0)


        Dim flgEsElPrimerNodo As Boolean = False
        Dim sqlCmd As System.Data.Odbc.OdbcCommand
        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim strNodeName As String
        Dim intFlgLvlInic As Integer = 0

        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        Dim L As Integer = 0
        Dim strLvl As String = ""
        Dim strSqlQuery As String = ""

        ' Clearing first keeps items from an earlier fill out of the list, even when the query
        ' later fails.
        pComboFill.Items.Clear()

        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            If pSqlQuery.Trim = "" Then
                ' The two placeholders are filled by position, table name first and then "id", in
                ' the order of the Add calls below.
                strSqlQuery = "{call spGetSQLTablesDetails (?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If

            sqlCmd.CommandType = CommandType.StoredProcedure
        End If

        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            ' If binding fails, for example because psqlTable is Nothing, the command is disposed
            ' and the method exits silently with an empty list.
            Try
                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"
                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader()

            While sqlDr.Read
                ' A whitespace-only value passes this test and is then added as an empty item
                ' after trimming, e.g. "  " becomes "".
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strNodeNamePadre = ""
                    End If

                    ' Items are added in reader order without de-duplication, so the same text
                    ' from two rows appears twice.
                    pComboFill.Items.Add(strNodeNamePadre)

                Else
                    strNodeNamePadre = ""
                End If
            End While
            sqlDr.Close()
            rgStrConexion.Close()

        Catch ex As Exception
            ' On error the connection is closed and one message box is shown; items read before
            ' the failure stay in the list.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same fill as the tool-strip version, for a standard ComboBox. psqlType 1 runs SQL text, a
    ''' named procedure is called with no parameters, and a blank name calls the built-in
    ''' two-parameter procedure with psqlTable and "id".
    ''' </summary>
    Public Sub FillComboSqlSp(ByVal pComboFill As System.Windows.Forms.ComboBox, _
                               ByVal rcstrNombreCampo As String, _
                               ByVal pSqlQuery As String, _
                               ByVal psqlType As Integer, _
                               ByVal psqlTable As String, _
                               ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                               Optional ByVal pImgType As Integer = 0)


        Dim flgEsElPrimerNodo As Boolean = False
        Dim sqlCmd As System.Data.Odbc.OdbcCommand
        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim strNodeName As String
        Dim intFlgLvlInic As Integer = 0

        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        Dim L As Integer = 0
        Dim strLvl As String = ""
        Dim strSqlQuery As String = ""

        pComboFill.Items.Clear()

        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            If pSqlQuery.Trim = "" Then
                ' The placeholders bind in the order of the Add calls below: table name, then the
                ' literal "id".
                strSqlQuery = "{call spGetSQLTablesDetails (?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If

            sqlCmd.CommandType = CommandType.StoredProcedure
        End If

        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            ' A binding failure disposes the command and returns without a message, leaving the
            ' combo empty.
            Try
                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"
                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader()

            While sqlDr.Read
                ' Null, DBNull and empty values skip the row, and the value added is the trimmed
                ' text.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strNodeNamePadre = ""
                    End If

                    ' List order follows the rows as returned by the query or procedure.
                    pComboFill.Items.Add(strNodeNamePadre)

                Else
                    strNodeNamePadre = ""
                End If
            End While
            sqlDr.Close()
            rgStrConexion.Close()

        Catch ex As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works like FillComboSqlSp but can put a fixed first entry at the top of the list. When the
    ''' built-in procedure is used, it filters through the same four-parameter procedure as the tree
    ''' fill, with the rcvFieldParam and rcvValueParam pair. For example, rcvInitValue "(All)" puts
    ''' "(All)" at index 0, so the first row lands at index 1 and callers mapping SelectedIndex to
    ''' rows must subtract one.
    ''' </summary>
    Public Sub FillComboSqlSpWith1Param(ByVal pComboFill As System.Windows.Forms.ComboBox, _
                                        ByVal rcstrNombreCampo As String, _
                                        ByVal rcvInitValue As String, _
                                        ByVal pSqlQuery As String, _
                                        ByVal psqlType As Integer, _
                                        ByVal psqlTable As String, _
                                        ByVal rcvFieldParam As String, _
                                        ByVal rcvValueParam As String, _
                                        ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                                        Optional ByVal pImgType As Integer = 0)


        Dim flgEsElPrimerNodo As Boolean = False
        Dim sqlCmd As System.Data.Odbc.OdbcCommand
        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim strNodeName As String
        Dim intFlgLvlInic As Integer = 0

        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        Dim L As Integer = 0
        Dim strLvl As String = ""
        Dim strSqlQuery As String = ""

        pComboFill.Items.Clear()

        ' A blank or spaces-only rcvInitValue adds nothing, so the first data row sits at index 0.
        ' rcvInitValue must not be Nothing, because Trim is called on it outside any handler.
        If rcvInitValue.Trim <> "" Then
            pComboFill.Items.Add(rcvInitValue.Trim)
        End If

        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            If pSqlQuery.Trim = "" Then
                ' Four positional placeholders: table, filter field, filter value and "id", bound
                ' in that order below.
                strSqlQuery = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If

            sqlCmd.CommandType = CommandType.StoredProcedure
        End If
        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            ' On a binding failure the combo keeps only the initial value, if one was given, and
            ' the method returns silently.
            Try
                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblFieldWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvFieldParam.Trim
                    .Add("@tblValueWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvValueParam.Trim
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"

                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try

        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader()

            While sqlDr.Read
                ' Rows with a null or empty display value are skipped, and each kept value is
                ' trimmed before it is added.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strNodeNamePadre = ""
                    End If

                    ' Data items follow the initial entry in reader order, and duplicates are
                    ' kept.
                    pComboFill.Items.Add(strNodeNamePadre)

                Else
                    strNodeNamePadre = ""
                End If
            End While
            sqlDr.Close()
            rgStrConexion.Close()

        Catch ex As Exception
            ' On error the connection is closed and one message box is shown.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Extends the one-parameter fill with an optional custom parameter. When pSqlQuery is SQL text
    ''' (psqlType 1) or a named procedure, and rcvCustomParam is 1, one parameter named "@" plus
    ''' rcvFieldParam is bound with the type code, size and value the caller supplies. When psqlType
    ''' is not 1 and pSqlQuery is blank, the built-in four-parameter procedure takes precedence and
    ''' the custom arguments are not used.
    ''' </summary>
    Public Sub FillComboSqlSpWith1ParamCustom(ByVal pComboFill As System.Windows.Forms.ComboBox, _
                                              ByVal rcstrNombreCampo As String, _
                                              ByVal rcvInitValue As String, _
                                              ByVal pSqlQuery As String, _
                                              ByVal psqlType As Integer, _
                                              ByVal psqlTable As String, _
                                              ByVal rcvFieldParam As String, _
                                              ByVal rcvValueParam As Object, _
                                              ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                                              ByVal rcvCustomParam As Integer, _
                                              ByVal rcvParamSyze As Integer, _
                                              ByVal rcvParamType As Integer, _
                                              Optional ByVal pImgType As Integer = 0)


        Dim flgEsElPrimerNodo As Boolean = False
        Dim sqlCmd As System.Data.Odbc.OdbcCommand
        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim strNodeName As String
        Dim intFlgLvlInic As Integer = 0

        Dim strNodeNamePadre As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre = ""
        Dim L As Integer = 0
        Dim strLvl As String = ""
        Dim strSqlQuery As String = ""

        pComboFill.Items.Clear()

        If rcvInitValue.Trim <> "" Then
            pComboFill.Items.Add(rcvInitValue.Trim)
        End If

        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            If pSqlQuery.Trim = "" Then
                strSqlQuery = "{call spGetSQLTablesDetailParam (?,?,?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If

            sqlCmd.CommandType = CommandType.StoredProcedure
        End If
        ' Holds the OdbcType chosen by the Select Case in the custom-parameter branch.
        Dim sqlType As Object
        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            ' Binding here mirrors FillComboSqlSpWith1Param, filtering the built-in procedure by
            ' rcvFieldParam and rcvValueParam.
            Try
                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblFieldWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvFieldParam.Trim
                    .Add("@tblValueWhere", System.Data.Odbc.OdbcType.NVarChar, 180).Value = rcvValueParam.Trim
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"

                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        ElseIf (rcvCustomParam = 1) Then

            ' Reached only when the built-in procedure is not in use. The placeholder must already
            ' appear in the command: as "?" inside the SQL text, or inside the procedure name,
            ' e.g. "spCities(?)" becomes "{call spCities(?)}".
            Try
                ' Codes 1, 2 and any value outside 1 to 8 all fall back to NVarChar, e.g. code 9
                ' binds as NVarChar, while 4 binds Int and 7 binds DateTime.
                Select Case rcvParamType
                    Case 1
                        sqlType = OdbcType.NVarChar
                    Case 2
                        sqlType = OdbcType.NVarChar
                    Case 3
                        sqlType = OdbcType.VarChar
                    Case 4
                        sqlType = OdbcType.Int
                    Case 5
                        sqlType = OdbcType.BigInt
                    Case 6
                        sqlType = OdbcType.Double
                    Case 7
                        sqlType = OdbcType.DateTime
                    Case 8
                        sqlType = OdbcType.Bit
                    Case Else
                        sqlType = OdbcType.NVarChar
                End Select
                With sqlCmd.Parameters
                    ' A String value is trimmed; any other value, such as a number, date or
                    ' boolean, is bound as given.
                    .Add("@" & rcvFieldParam.Trim, sqlType, rcvParamSyze).Value = If(TypeOf rcvValueParam Is String, CObj(CStr(rcvValueParam).Trim), rcvValueParam)
                End With

            Catch ex As Exception
                ' A failure while binding the custom parameter exits silently, like the built-in
                ' branch, leaving at most the initial entry.
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try

        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader()

            While sqlDr.Read
                ' Kept rows are filtered and trimmed as in the other combo fills, and a
                ' whitespace-only value becomes an empty item.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo.Trim).ToString()) Then
                        strNodeNamePadre = sqlDr(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strNodeNamePadre = ""
                    End If

                    pComboFill.Items.Add(strNodeNamePadre)

                Else
                    strNodeNamePadre = ""
                End If
            End While
            sqlDr.Close()
            rgStrConexion.Close()

        Catch ex As Exception
            ' Errors close the connection and show one message; earlier items remain.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills two combo boxes in parallel from the same rows, the first from rcstrNombreCampo1 and
    ''' the second from rcstrNombreCampo2. The item at a given index in one box therefore belongs to
    ''' the same row as the item at that index in the other. A row is kept or skipped only by its
    ''' first column; when the second column is null or empty, an empty string is still added to the
    ''' second box to keep the pairing.
    ''' </summary>
    Public Sub Fill2ComboSqlSp(ByVal pComboFill1 As System.Windows.Forms.ComboBox, _
                              ByVal pComboFill2 As System.Windows.Forms.ComboBox, _
                              ByVal rcstrNombreCampo1 As String, _
                              ByVal rcstrNombreCampo2 As String, _
                              ByVal rcstrInitVal1 As String, _
                              ByVal rcstrInitVal2 As String, _
                              ByVal pSqlQuery As String, _
                              ByVal psqlType As Integer, _
                              ByVal psqlTable As String, _
                              ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, _
                              Optional ByVal pImgType As Integer = 0)


        Dim flgEsElPrimerNodo As Boolean = False
        Dim sqlCmd As System.Data.Odbc.OdbcCommand
        Dim sqlDr As System.Data.Odbc.OdbcDataReader
        Dim strNodeName As String
        Dim intFlgLvlInic As Integer = 0

        Dim strNodeNamePadre1 As String
        Dim strNodeNamePadre2 As String
        Dim strNodeNamePadreAUX As String = ""
        Dim OldNode As Integer

        strNodeName = ""
        strNodeNamePadre1 = ""
        strNodeNamePadre2 = ""
        Dim L As Integer = 0
        Dim strLvl As String = ""
        Dim strSqlQuery As String = ""

        pComboFill1.Items.Clear()
        pComboFill2.Items.Clear()

        ' Initial values are added independently. With rcstrInitVal1 "(All)" and rcstrInitVal2 "",
        ' the first row sits at index 1 in the first box but at index 0 in the second. Neither
        ' initial value may be Nothing, because Trim is called on both.
        If rcstrInitVal1.Trim <> "" Then
            pComboFill1.Items.Add(rcstrInitVal1.Trim)
        End If
        If rcstrInitVal2.Trim <> "" Then
            pComboFill2.Items.Add(rcstrInitVal2.Trim)
        End If

        If psqlType = 1 Then
            ' Sql Text Query
            sqlCmd = New System.Data.Odbc.OdbcCommand(pSqlQuery, rgStrConexion)
            sqlCmd.CommandType = CommandType.Text
        Else
            ' Sql Stored Procedure
            If pSqlQuery.Trim = "" Then
                ' Same two positional placeholders as the single-combo fill: table name first,
                ' then "id".
                strSqlQuery = "{call spGetSQLTablesDetails (?,?)}"
                sqlCmd = New System.Data.Odbc.OdbcCommand(strSqlQuery, rgStrConexion)
            Else
                sqlCmd = New System.Data.Odbc.OdbcCommand("{call " & pSqlQuery.Trim & "}", rgStrConexion)
            End If

            sqlCmd.CommandType = CommandType.StoredProcedure
        End If

        ' ******* Select que se ejecutará dependiendo del tipo de consulta: Text/StoredProcedure
        If (psqlType <> 1) And (pSqlQuery.Trim = "") Then

            Try
                With sqlCmd.Parameters
                    .Add("@tblName", System.Data.Odbc.OdbcType.NVarChar, 128).Value = psqlTable.Trim
                    .Add("@tblOrder", System.Data.Odbc.OdbcType.NVarChar, 100).Value = "id"
                End With

            Catch ex As Exception
                sqlCmd.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try
        End If

        Try
            rgStrConexion.Open()
            sqlDr = sqlCmd.ExecuteReader()

            While sqlDr.Read
                ' Only the first column decides whether a row is kept, so a row with an empty
                ' first column adds nothing to either box.
                If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo1.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo1.Trim).ToString()) Then
                        strNodeNamePadre1 = sqlDr(rcstrNombreCampo1.Trim).ToString.Trim
                    Else
                        strNodeNamePadre1 = ""
                    End If

                    ' An empty or null second column becomes "" rather than skipping the row,
                    ' which keeps both boxes the same length apart from the initial values.
                    If Not String.IsNullOrEmpty(sqlDr(rcstrNombreCampo2.Trim).ToString()) Then
                        strNodeNamePadre2 = sqlDr(rcstrNombreCampo2.Trim).ToString.Trim
                    Else
                        strNodeNamePadre2 = ""
                    End If
                    ' The two Adds run together for each kept row, which is what keeps the index
                    ' pairing between the boxes.
                    pComboFill1.Items.Add(strNodeNamePadre1)
                    pComboFill2.Items.Add(strNodeNamePadre2)
                Else
                    strNodeNamePadre1 = ""
                    strNodeNamePadre2 = ""
                End If
            End While
            sqlDr.Close()
            rgStrConexion.Close()

        Catch ex As Exception
            ' On error the connection is closed and one message is shown; pairs added before the
            ' failure stay in both boxes.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
    End Sub

End Class
