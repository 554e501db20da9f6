Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' The field at position pIndex (from 0) of a comma-separated line, or "" past the end.
    ''' </summary>
    Public Function BuscarContenidoCampos(ByVal pLinea As String, ByVal pIndex As Integer) As String
        Dim lCampos() As String = Split(pLinea, ",")
        If pIndex < lCampos.Length Then Return lCampos(pIndex)
        Return ""
    End Function

    ''' <summary>
    ''' Values of pRetorno in the rows of pTabla whose fields (comma list, one trailing comma) equal
    ''' the values (comma list in the same order). The first match's value, or 0 when none.
    ''' </summary>
    Public Function BuscarDataRows(ByVal pCampos As String, ByVal pValores As String, ByVal pRetorno As String, ByVal pTabla As DataTable, ByVal pTipo As Integer) As Object
        Dim lRows() As DataRow = pTabla.Select(FiltroCampos(pCampos, pValores))
        If lRows.Length = 0 Then Return 0
        Return lRows(0)(pRetorno)
    End Function

    ''' <summary>
    ''' The first row of pTabla whose pCampo equals pValor, or Nothing.
    ''' </summary>
    Public Function BuscarDataRecNo(ByVal pCampo As String, ByVal pValor As String, ByVal pRetorno As String, ByVal pTabla As DataTable, ByVal pTipo As Integer) As DataRow
        Dim lRows() As DataRow = pTabla.Select(FiltroCampos(pCampo & ",", pValor & ","))
        If lRows.Length = 0 Then Return Nothing
        Return lRows(0)
    End Function

    Private Function FiltroCampos(ByVal pCampos As String, ByVal pValores As String) As String
        Dim lCampos() As String = pCampos.TrimEnd(","c).Split(","c)
        Dim lValores() As String = pValores.TrimEnd(","c).Split(","c)
        Dim lFiltro As String = ""
        For i As Integer = 0 To lCampos.Length - 1
            If lFiltro <> "" Then lFiltro &= " AND "
            lFiltro &= lCampos(i).Trim & " = '" & lValores(i).Trim.Replace("'", "''") & "'"
        Next
        Return lFiltro
    End Function

    ''' <summary>
    ''' True when pTabla holds a row whose fields (comma list) equal the values (comma list).
    ''' </summary>
    Public Function BuscarRegistroConected(ByVal pCampos As String, ByVal pValores As String, ByVal pRetorno As String, ByVal pTabla As String, ByVal pTipo As Integer, ByVal pConexion As SqlConnection) As Boolean
        Dim lCampos() As String = pCampos.TrimEnd(","c).Split(","c)
        Dim lValores() As String = pValores.TrimEnd(","c).Split(","c)
        Dim lCmd As New SqlCommand("", pConexion)
        Dim lWhere As String = ""
        For i As Integer = 0 To lCampos.Length - 1
            If lWhere <> "" Then lWhere &= " AND "
            lWhere &= lCampos(i).Trim & " = @p" & i
            lCmd.Parameters.AddWithValue("@p" & i, lValores(i).Trim)
        Next
        lCmd.CommandText = "SELECT * FROM " & pTabla & " WHERE " & lWhere
        Try
            pConexion.Open()
            Using lReader As SqlDataReader = lCmd.ExecuteReader()
                Return lReader.HasRows
            End Using
        Catch ex As Exception
            Return False
        Finally
            pConexion.Close()
        End Try
    End Function

    Public Sub LimpiarDataSet(ByVal pDataSet As DataSet)
        pDataSet.Clear()
    End Sub

    ''' <summary>
    ''' Fills pDataTable with every row of the table pTabla.
    ''' </summary>
    Public Sub LlenarDataTables(ByVal pDataTable As DataTable, ByVal pTabla As String, ByVal pConexion As SqlConnection)
        Try
            Dim lAdapter As New SqlDataAdapter("SELECT * FROM " & pTabla.Trim, pConexion)
            lAdapter.Fill(pDataTable)
        Catch ex As Exception
            MessageBox.Show(" En rellenar tablas  " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The "?" placeholders of a stored procedure, one per parameter that spGetStoredProcParams
    ''' lists (sysname rows excepted), e.g. "?,?"; "" when it has none or the lookup fails.
    ''' </summary>
    Public Function Getparamssigns(ByVal pStoredProc As String, ByVal pConexion As OdbcConnection) As String
        Dim lSigns As String = ""
        Dim lCmd As New OdbcCommand("{call spGetStoredProcParams (?)}", pConexion)
        lCmd.CommandType = CommandType.StoredProcedure
        lCmd.Parameters.Add("@spnm", OdbcType.NVarChar, 254).Value = pStoredProc.Trim
        Try
            pConexion.Open()
            Using lReader As OdbcDataReader = lCmd.ExecuteReader()
                While lReader.Read()
                    If Not String.IsNullOrEmpty(lReader(0).ToString) And lReader(1).ToString.Trim.ToLower <> "sysname" Then
                        If lSigns <> "" Then lSigns &= ","
                        lSigns &= "?"
                    End If
                End While
            End Using
        Catch ex As Exception
            Modgrl.UpdateLog("Error 92117 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
        Finally
            pConexion.Close()
        End Try
        Return lSigns
    End Function

    ''' <summary>
    ''' Runs the lookup procedure with the key values of the form (as UpdateInsertDataTableSp
    ''' binds them) and returns True when it finds the record: the save then updates, else inserts.
    ''' </summary>
    Public Function GetIfUpdateOrInsertDataTableSp(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtStoredProc As String, ByVal idtSqlConexion As OdbcConnection) As Boolean
        Dim lFields As New List(Of String)
        Dim lValues As New List(Of Object)
        Dim lCmd As New OdbcCommand("{call spGetStoredProcParams (?)}", idtSqlConexion)
        lCmd.CommandType = CommandType.StoredProcedure
        lCmd.Parameters.Add("@spnm", OdbcType.NVarChar, 254).Value = idtStoredProc.Trim
        Try
            idtSqlConexion.Open()
            Using lReader As OdbcDataReader = lCmd.ExecuteReader()
                While lReader.Read()
                    If Not String.IsNullOrEmpty(lReader(0).ToString) And lReader(1).ToString.Trim.ToLower <> "sysname" Then
                        Dim lName As String = "@" & Mid(lReader(0).ToString.Trim, 2)
                        lFields.Add(lName)
                        lValues.Add(fnAssignDataControlRecursive(idtFormulario, idtTabla, lName))
                    End If
                End While
            End Using
            If lFields.Count = 0 Then Return False
            Dim lSigns As String = String.Join(",", lFields.ConvertAll(Function(x) "?").ToArray())
            Dim lCall As New OdbcCommand("{call " & idtStoredProc.Trim & "(" & lSigns & ")}", idtSqlConexion)
            lCall.CommandType = CommandType.StoredProcedure
            For i As Integer = 0 To lFields.Count - 1
                lCall.Parameters.AddWithValue(lFields(i), If(lValues(i) Is Nothing, "", lValues(i)))
            Next
            Using lReader As OdbcDataReader = lCall.ExecuteReader()
                Return lReader.HasRows
            End Using
        Catch ex As Exception
            Modgrl.UpdateLog("Error 92118 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
            Return False
        Finally
            idtSqlConexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs the delete procedure with the form's values, bound as a save binds them.
    ''' </summary>
    Public Sub DeleteCtrlDataTableSp(ByVal idtFormulario As Form, ByVal idtTabla As String, ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet, ByVal idtStoredProc As String, ByVal idtSqlConexion As OdbcConnection)
        UpdateInsertDataTableSp(idtFormulario, idtTabla, idtKeyTabla, idtdsDataSet, idtStoredProc, idtSqlConexion)
    End Sub

    ''' <summary>
    ''' True when pTabla has a row whose pKeyField equals pKeyValue.
    ''' </summary>
    Public Function GetIfUpdateOrInsertDataTableOledb(ByVal pTabla As String, ByVal pCampos As String, ByVal pKeyField As String, ByVal pKeyValue As String, ByVal pConexion As OleDbConnection) As Boolean
        pConexion = New OleDbConnection(gStrConnectionStringDB1)
        Dim lCmd As New OleDbCommand("SELECT " & pCampos & " FROM " & pTabla & " WHERE " & pKeyField & " = ?", pConexion)
        lCmd.Parameters.AddWithValue("@" & pKeyField, pKeyValue)
        Try
            pConexion.Open()
            Dim lReader As OleDbDataReader = lCmd.ExecuteReader()
            GetIfUpdateOrInsertDataTableOledb = lReader.HasRows
            lReader.Close()
        Catch ex As Exception
            Modgrl.UpdateLog("Error 92119 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
            Return False
        Finally
            pConexion.Close()
        End Try
    End Function

    ''' <summary>
    ''' Deletes the rows of pTabla whose pKeyField equals pKeyValue.
    ''' </summary>
    Public Sub DeleteCtrlDataTableOledb(ByVal pTabla As String, ByVal pKeyField As String, ByVal pKeyValue As String, ByVal pConexion As OleDbConnection)
        pConexion = New OleDbConnection(gStrConnectionStringDB1)
        Dim lCmd As New OleDbCommand("DELETE FROM " & pTabla & " WHERE " & pKeyField & " = ?", pConexion)
        lCmd.Parameters.AddWithValue("@" & pKeyField, pKeyValue)
        Try
            pConexion.Open()
            lCmd.ExecuteNonQuery()
        Catch ex As Exception
            Modgrl.UpdateLog("Error 92120 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
        Finally
            pConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' True when the procedure, called with the given fields' values, returns any row.
    ''' </summary>
    Public Function FindIfExistFieldDataTableSp(ByVal idtArrayFields() As String, ByVal idtArrayValue() As Object, ByVal idtStoredProc As String, ByVal idtSqlConexion As OdbcConnection) As Boolean
        Dim lReader As OdbcDataReader = GetDatareaderDataTableSp(idtArrayFields, idtArrayValue, idtStoredProc, idtSqlConexion)
        If lReader Is Nothing Then Return False
        FindIfExistFieldDataTableSp = lReader.HasRows
        lReader.Close()
    End Function

    ''' <summary>
    ''' Moves the grid to the first row of the view whose pCampo equals pValor; True when found.
    ''' </summary>
    Public Function BuscarDataView(ByVal pCampo As String, ByVal pValor As String, ByVal pDataView As DataView, ByVal pDataTable As DataTable, ByVal pGrid As DataGrid) As Boolean
        Try
            pDataView.Sort = pCampo
            Dim lIndex As Integer = pDataView.Find(pValor)
            If lIndex < 0 Then Return False
            pGrid.CurrentRowIndex = lIndex
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
