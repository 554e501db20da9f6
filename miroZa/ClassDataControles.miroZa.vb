Imports System.Data.Odbc
Imports System.Data.OleDb

''' <summary>
''' The rest of ClassDataControles (AlvaNor) that the agent desktop calls: captions of the field
''' dictionary filtered by language, renaming a caption, and one key of ccdextde.ini.
''' </summary>
Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Sets each control named in ddstrFldCol to the ddstrFldData text, for the rows of the table
    ''' whose ddStrFldFilter column equals ddStrFilterValue. True when any row was shown.
    ''' </summary>
    Public Function DisplayLabelDataTableOdbc(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                              ByVal ddStrCampos As String, ByVal ddstrFldCol As String,
                                              ByVal ddstrFldData As String, ByVal ddStrFldFilter As String,
                                              ByVal ddStrFilterValue As String, ByVal ddStrConexion As OdbcConnection) As Boolean
        ' The single "?" marker in the WHERE text is filled by the shared method with
        ' ddStrFilterValue, so the filter value travels as a parameter. ddStrCampos must include
        ' both ddstrFldCol and ddstrFldData, or the row lookups in the loop throw and are caught
        ' there.
        Return DisplayLabelDataTableFiltered(ddformulario, ddStrTabla, ddstrFldCol, ddstrFldData, ddStrFilterValue,
                                             New OdbcDataAdapter("SELECT " & ddStrCampos & " FROM " & ddStrTabla & " WHERE " & ddStrFldFilter & " = ?", ddStrConexion))
    End Function

    Public Function DisplayLabelDataTableOledb(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                               ByVal ddStrCampos As String, ByVal ddstrFldCol As String,
                                               ByVal ddstrFldData As String, ByVal ddStrFldFilter As String,
                                               ByVal ddStrFilterValue As String, ByVal ddStrConexion As OleDbConnection) As Boolean
        ' Same flow as the ODBC overload; only the adapter type differs, and the shared method
        ' reaches SelectCommand, Parameters and Fill on it through late binding on Object.
        Return DisplayLabelDataTableFiltered(ddformulario, ddStrTabla, ddstrFldCol, ddstrFldData, ddStrFilterValue,
                                             New OleDbDataAdapter("SELECT " & ddStrCampos & " FROM " & ddStrTabla & " WHERE " & ddStrFldFilter & " = ?", ddStrConexion))
    End Function

    Private Function DisplayLabelDataTableFiltered(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                                   ByVal ddstrFldCol As String, ByVal ddstrFldData As String,
                                                   ByVal ddStrFilterValue As String, ByVal lobjDataAdapter As Object) As Boolean
        Dim lBlnProcessed As Boolean = False
        Dim lobjDataTable As New DataTable(ddStrTabla)
        Try
            ' ODBC and OLE DB bind "?" markers by position, so the name "@filter" is only a label;
            ' the value fills the one marker in the SELECT.
            lobjDataAdapter.SelectCommand.Parameters.AddWithValue("@filter", ddStrFilterValue)
            ' Fill opens and closes the connection itself when it finds it closed.
            lobjDataAdapter.Fill(lobjDataTable)
            For Each lobjDataRowTMP As DataRow In lobjDataTable.Rows
                ' A DBNull cell turns into "" through ToString, so rows with a missing name or
                ' text are skipped. And evaluates both sides, so both columns are always looked
                ' up.
                If lobjDataRowTMP(ddstrFldCol).ToString <> "" And lobjDataRowTMP(ddstrFldData).ToString <> "" Then
                    fnFillControlsRecursive(ddformulario, ddStrTabla, lobjDataRowTMP(ddstrFldCol).ToString, lobjDataRowTMP(ddstrFldData))
                    ' The flag becomes True on the first row passed to fnFillControlsRecursive. If
                    ' a later row throws, the message box shows and the function still returns
                    ' True.
                    lBlnProcessed = True
                End If
            Next
        Catch errExec As Exception
            MessageBox.Show(errExec.Message)
        End Try
        Return lBlnProcessed
    End Function

    ''' <summary>
    ''' Saves a new caption (dsc) for one field of the dictionary table in one language.
    ''' </summary>
    Public Function UpdateTableDictionaryOdbc(ByVal udFieldName As String, ByVal udNewLabel As String, ByVal udIdLanguage As String,
                                              ByVal udTableName As String, ByVal udConexion As OdbcConnection) As Boolean
        ' Parameters are added in the order dsc, fldnm, IdLngge, matching the three markers from
        ' left to right in this text.
        Return UpdateTableDictionary(udFieldName, udNewLabel, udIdLanguage, udConexion,
                                     New OdbcCommand("UPDATE " & udTableName & " SET dsc = ? WHERE fldnm = ? AND IdLngge = ?", udConexion))
    End Function

    Public Function UpdateTableDictionaryOledb(ByVal udFieldName As String, ByVal udNewLabel As String, ByVal udIdLanguage As String,
                                               ByVal udTableName As String, ByVal udConexion As OleDbConnection) As Boolean
        Return UpdateTableDictionary(udFieldName, udNewLabel, udIdLanguage, udConexion,
                                     New OleDbCommand("UPDATE " & udTableName & " SET dsc = ? WHERE fldnm = ? AND IdLngge = ?", udConexion))
    End Function

    Private Function UpdateTableDictionary(ByVal udFieldName As String, ByVal udNewLabel As String, ByVal udIdLanguage As String,
                                           ByVal udConexion As Object, ByVal udCommand As Object) As Boolean
        ' The caller's connection must be closed on entry, because Open on an already open
        ' connection throws and lands in the Catch.
        Try
            udCommand.Parameters.AddWithValue("@dsc", udNewLabel)
            udCommand.Parameters.AddWithValue("@fldnm", udFieldName)
            udCommand.Parameters.AddWithValue("@IdLngge", udIdLanguage)
            udConexion.Open()
            udCommand.ExecuteNonQuery()
            udConexion.Close()
            ' True means the command ran, not that a row matched. The count from ExecuteNonQuery
            ' is discarded, so an unknown field name or language still returns True.
            Return True
        Catch errExec As Exception
            udConexion.Close()
            MessageBox.Show(errExec.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The value of one key=value line of an ini file, or "" when the key is missing.
    ''' </summary>
    Public Function GetSeccionINICCDX(ByVal gsKey As String, ByVal gsIniPath As String) As String
        ' ReadAllLines is outside any Try, so a missing or unreadable file throws to the caller.
        ' Section headers are not tracked, so the key is matched in whichever section it appears,
        ' and the first match wins.
        For Each lStrLine As String In System.IO.File.ReadAllLines(gsIniPath)
            If lStrLine.Contains("=") AndAlso lStrLine.Split("="c)(0).Trim().ToUpper() = gsKey.Trim().ToUpper() Then
                ' Only the first "=" splits key from value, so the line "Path = a=b " read for key
                ' "path" returns "a=b".
                Return lStrLine.Substring(lStrLine.IndexOf("="c) + 1).Trim()
            End If
        Next
        Return ""
    End Function

End Class
