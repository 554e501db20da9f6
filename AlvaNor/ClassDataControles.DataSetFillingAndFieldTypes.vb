' Loads query results into DataSets through SQL Server, OLE DB and ODBC adapters, then reads
' column types, first-row values and schema sizes from the loaded tables or straight from the
' database. Each fill method opens the connection it is given, fills one table named after the
' trimmed table name, and closes the connection. On any exception the fill methods close the
' connection and show a message box instead of rethrowing, so the caller gets back whatever was
' loaded before the error. The column lookups match names after trimming and case folding. The
' first-row readers expect an earlier fill to have loaded at least one row.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.IO

Partial Friend Class ClassDataControles
    ''' <summary>
    ''' Propiedad que recibe la funcion Llenar. 
    ''' </summary>
    ''' <param name="ldsDataSets">DataSet que se enviara vacio </param>
    ''' <param name="ldsTabla"> tear el dataset con los datos necesarios de la tabla indicada </param>
    ''' <param name="ldsSelectQuery"> pasar una consulta personalizada para que la funcion la pueda llenar  </param>
    ''' <param name="ldsSqlConexion"> informacion de conexion </param>
    Public Sub LlenarDataSets(ByVal ldsDataSets As DataSet, ByVal ldsTabla As String, ByVal ldsSelectQuery As String, ByVal ldsSqlConexion As SqlConnection)
        Dim vrStrConsulta As String
        Dim vrSqlDataAaptador As SqlDataAdapter

        ' In Visual Basic a Nothing string compares equal to "", so both an empty query and a
        ' missing query fall back to SELECT * on the table.
        If ldsSelectQuery <> "" Then
            vrStrConsulta = ldsSelectQuery
        Else
            vrStrConsulta = "SELECT * FROM " & ldsTabla.Trim
        End If

        vrSqlDataAaptador = New SqlDataAdapter(vrStrConsulta, ldsSqlConexion)

        Try
            ' Open throws if the connection is already open; the Catch then closes it, even though
            ' the caller opened it.
            ldsSqlConexion.Open()
            ' The table name given to Fill is the name the DataTable gets inside the DataSet. If
            ' that table already exists, the rows are added to it, and rows with a matching
            ' primary key are updated instead.
            vrSqlDataAaptador.Fill(ldsDataSets, ldsTabla.Trim)
            ldsSqlConexion.Close()
        Catch ex As Exception
            If Not ldsSqlConexion Is Nothing Then ldsSqlConexion.Close()
            MessageBox.Show(" En rellenar datasets  " & ex.Message)
        End Try

    End Sub

    Public Sub LlenarDataSetsOledb(ByVal ldsDataSets As DataSet, ByVal ldsTabla As String, ByVal ldsSelectQuery As String, ByVal ldsSqlConexion As System.Data.OleDb.OleDbConnection)
        Dim vrStrConsulta As String
        Dim vrSqlDataAaptador As System.Data.OleDb.OleDbDataAdapter


        If ldsSelectQuery <> "" Then
            vrStrConsulta = ldsSelectQuery
        Else
            vrStrConsulta = "SELECT * FROM " & ldsTabla.Trim
        End If

        Try
            ' The parameter is ByVal, so a connection created here from gStrConnectionStringDB1
            ' exists only for this call and is never handed back to the caller.
            If ldsSqlConexion Is Nothing Then ldsSqlConexion = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
        Catch ex As Exception

        End Try

        vrSqlDataAaptador = New System.Data.OleDb.OleDbDataAdapter(vrStrConsulta, ldsSqlConexion)

        Try
            ldsSqlConexion.Open()
            vrSqlDataAaptador.Fill(ldsDataSets, ldsTabla.Trim)
            ldsSqlConexion.Close()


        Catch ex As Exception
            If Not ldsSqlConexion Is Nothing Then ldsSqlConexion.Close()
            MessageBox.Show(" En rellenar datasets  " & ex.Message)
        End Try

    End Sub

    Public Sub LlenarDataSetsOdbc(ByVal ldsDataSets As DataSet, ByVal ldsTabla As String, ByVal ldsSelectQuery As String, ByVal ldsSqlConexion As System.Data.Odbc.OdbcConnection)
        Dim vrStrConsulta As String
        Dim vrSqlDataAaptador As System.Data.Odbc.OdbcDataAdapter

        If ldsSelectQuery <> "" Then
            vrStrConsulta = ldsSelectQuery
        Else
            vrStrConsulta = "SELECT * FROM " & ldsTabla.Trim
        End If

        ' Unlike the OLE DB version, this method does not build a connection when the one passed
        ' in is Nothing, so a Nothing connection fails at Open and goes to the message box.
        vrSqlDataAaptador = New System.Data.Odbc.OdbcDataAdapter(vrStrConsulta, ldsSqlConexion)

        Try
            ldsSqlConexion.Open()
            vrSqlDataAaptador.Fill(ldsDataSets, ldsTabla.Trim)
            ldsSqlConexion.Close()
        Catch ex As Exception
            If Not ldsSqlConexion Is Nothing Then ldsSqlConexion.Close()
            MessageBox.Show(" En rellenar datasets  " & ex.Message)
        End Try

    End Sub


    Public Sub LlenarMultiplesDataSets(ByVal ldsDataSets() As DataSet, _
                                       ByVal ldsTabla() As String, _
                                       ByVal ldsSelectQuery() As String, _
                                       ByVal ldsTipoRelleno() As Integer, _
                                       ByVal ldsSqlConexion As SqlConnection)
        ' The working arrays run from 0 to 20, so at most 21 DataSets can be processed. This loop
        ' runs outside the Try, so an index error here reaches the caller instead of the message
        ' box.
        Dim vrStrConsulta(20) As String
        Dim vrSqlDataAaptador(20) As SqlDataAdapter
        Dim vri As Integer
        vri = 0

        ' Every index 0 through UBound(ldsDataSets) is processed. With ldsDataSets(0 To 3), entries
        ' 0 to 3 are filled. ldsTabla, ldsSelectQuery and ldsTipoRelleno need at least that many
        ' entries.
        For vri = 0 To UBound(ldsDataSets)
            If ldsSelectQuery(vri) <> "" Then
                vrStrConsulta(vri) = ldsSelectQuery(vri)
            Else
                vrStrConsulta(vri) = "SELECT * FROM " & ldsTabla(vri).Trim
            End If
            vrSqlDataAaptador(vri) = New SqlDataAdapter(vrStrConsulta(vri), ldsSqlConexion)
        Next

        Try
            ldsSqlConexion.Open()
            ' All adapters share one open connection. If one fill fails, the rest are skipped,
            ' while the DataSets filled earlier keep their rows.
            For vri = 0 To UBound(ldsDataSets)
                ' The Integer flag is read as a Boolean: any nonzero value loads every row, and
                ' zero loads only the first record. For example, flags {1, 0} fill table 0
                ' completely and give table 1 a single row, which is still enough for its column
                ' schema.
                If ldsTipoRelleno(vri) Then
                    vrSqlDataAaptador(vri).Fill(ldsDataSets(vri), ldsTabla(vri).Trim)
                Else
                    ' The overload Fill(DataSet, startRecord, maxRecords, table) is called with 0
                    ' and 1, which skips no records and keeps one.
                    vrSqlDataAaptador(vri).Fill(ldsDataSets(vri), 0, 1, ldsTabla(vri).Trim)
                End If
            Next
            ldsSqlConexion.Close()
        Catch ex As Exception
            If Not ldsSqlConexion Is Nothing Then ldsSqlConexion.Close()
            MessageBox.Show(" En rellenar datasets  " & ex.Message)
        End Try

    End Sub


    Public Sub LlenarDataSetImpresion(ByVal ldsDataSets As DataSet, _
                                      ByVal ldsSelectQuery As String, _
                                       ByVal ldsSqlConexion As SqlConnection)

        Dim vrSqlDataAaptador As SqlDataAdapter

        vrSqlDataAaptador = New SqlDataAdapter(ldsSelectQuery, ldsSqlConexion)

        Try
            ldsSqlConexion.Open()
            ' Without a table name, Fill names the result tables Table, Table1 and so on, one for
            ' each result set the query returns.
            vrSqlDataAaptador.Fill(ldsDataSets)
            ldsSqlConexion.Close()


        Catch ex As Exception
            If Not ldsSqlConexion Is Nothing Then ldsSqlConexion.Close()
            ' An error shows two dialogs in turn, first the legacy Err description and then the
            ' exception message.
            MsgBox(Err.Description)
            MessageBox.Show(" En rellenar datasets  " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Funcion que retorna el tipo de datos segun el nombre del campo porpocionado entre un dataset y una tabla
    ''' </summary>
    ''' <param name="btcDataSets">Nombre del DtataSet, a mostrar</param>
    ''' <param name="btcTabla">Nombre de la tabla que contiene el campo</param>
    ''' <param name="btcCampo">Campo del que se quiere obtener el tipo</param>
    ''' <returns>Tipo de datos.</returns>
    Public Function BuscarTiposdeCampos(ByVal btcDataSets As DataSet, ByVal btcTabla As String, ByVal btcCampo As String) As String
        Dim btcDataCol As New DataColumn

        BuscarTiposdeCampos = ""
        Try
            ' If the named table is not in the DataSet, Tables returns Nothing. Reading Columns
            ' then throws, and the function shows the message and returns "".
            For Each btcDataCol In btcDataSets.Tables(btcTabla).Columns
                If btcDataCol.ToString.Trim.ToUpper = btcCampo.Trim.ToUpper Then
                    ' The result is the full .NET type name. An integer column gives
                    ' "System.Int32", so callers compare against names of that form.
                    BuscarTiposdeCampos = btcDataCol.DataType.ToString
                    Exit For
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try

    End Function

    Public Function BuscarCamposDataSet(ByVal btcDataSet As DataSet, ByVal btcNombreTabla As String, ByVal btcCampo As String) As Boolean
        Dim btcDataCol As New DataColumn
        Try
            For Each btcDataCol In btcDataSet.Tables(btcNombreTabla.Trim).Columns
                If btcDataCol.ToString.Trim.ToUpper = btcCampo.Trim.ToUpper Then
                    Return True
                End If
            Next
            ' If an exception is caught, the code falls off the end of the function, and the
            ' Boolean default False is returned, just as when the column is not found.
            Return False
        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try
    End Function

    Public Function BuscarTiposCampos(ByVal btcDataTable As DataTable, ByVal btcCampo As String) As String
        Dim btcDataCol As New DataColumn

        Try
            ' Works like BuscarTiposdeCampos but takes the DataTable itself, and returns "" when
            ' no column matches.
            For Each btcDataCol In btcDataTable.Columns
                If btcDataCol.ToString.Trim.ToUpper = btcCampo.Trim.ToUpper Then
                    Return btcDataCol.DataType.ToString
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Buscar el tipo de dato de un campo a traves de una Tabla
    ''' </summary>
    ''' <param name="btcDataTable">Tabla que contiene el dato</param>
    ''' <param name="btcCampo">nombre del campo del que se busca el dato</param>
    ''' <returns>retorna el datatype del campo, puesto que el datatype de los campos difiere de acuerdo al motor de la BD</returns>
    Public Function BuscarTipoDatosCampos(ByVal btcDataTable As DataTable, ByVal btcCampo As String)
        Dim btcDataCol As New DataColumn

        Try
            For Each btcDataCol In btcDataTable.Columns
                If btcDataCol.ToString.Trim.ToLower = btcCampo.Trim.ToLower Then
                    ' This returns the System.Type object rather than its name. The function has
                    ' no As clause, so callers receive either a Type or the string "" when the
                    ' column is not found.
                    Return btcDataCol.DataType
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Buscar el tipo de dato de un campo a traves de una Tabla
    ''' </summary>
    ''' <param name="btcDataTable">Tabla que contiene el dato</param>
    ''' <param name="btcCampo">nombre del campo del que se busca el dato</param>
    ''' <returns>retorna el datatype del campo, puesto que el datatype de los campos difiere de acuerdo al motor de la BD</returns>
    Public Function FindFieldDataTypeFromTable(ByVal btcDataTable As DataTable, ByVal btcCampo As String)
        Dim btcDataCol As New DataColumn

        Try
            For Each btcDataCol In btcDataTable.Columns
                If btcDataCol.ToString.Trim.ToLower = btcCampo.Trim.ToLower Then
                    ' Same lookup as BuscarTipoDatosCampos; only the message text differs.
                    Return btcDataCol.DataType
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(" finding field type.  " & ex.Message)
        End Try

        Return ""
    End Function

    Public Function BuscarLongitudCampos(ByVal btcDataSets As DataSet, ByVal btcTabla As String, ByVal btcCampo As String) As Integer
        Try
            ' Only row 0 is read. An empty table raises an index error, which is caught. A DBNull
            ' value turns into "", which skips the Return. In both cases the Integer function
            ' gives 0.
            If btcDataSets.Tables(btcTabla).Rows(0)(btcCampo.Trim).ToString.ToUpper <> "" Then
                ' The stored value is converted to Integer on return. A stored value of "12" gives
                ' 12, while text that cannot be converted raises an error, which is caught, and
                ' the function gives 0.
                Return btcDataSets.Tables(btcTabla).Rows(0)(btcCampo.Trim)
            End If

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try

    End Function

    Public Function BuscarLongitudCamposDt(ByVal btcDataTable As DataTable, ByVal btcCampo As String) As Integer
        Try
            If btcDataTable.Rows(0)(btcCampo.Trim).ToString.ToUpper <> "" Then
                Return btcDataTable.Rows(0)(btcCampo.Trim)
            End If

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try

    End Function

    Public Function BuscarCampoDataRowDirect(ByVal btcTabla As String, ByVal btcCampo As String, ByVal rgStrConexion As SqlConnection)
        'retorna un dato de la tabla y campo indicados.
        Dim rrStr_ExpConsulta As String = ""
        ' The field and table names are joined directly into the query text, so they must be valid
        ' SQL identifiers as passed in.
        rrStr_ExpConsulta = "SELECT " & btcCampo.Trim & " FROM " & btcTabla

        Dim rrSqlComando As New SqlCommand(rrStr_ExpConsulta, rgStrConexion)

        Dim rrSqlLector As SqlDataReader
        BuscarCampoDataRowDirect = ""
        Try
            rgStrConexion.Open()
            rrSqlLector = rrSqlComando.ExecuteReader
            ' Rows are read until the first one whose value is neither empty nor NULL. That value
            ' is returned, and "" is returned when no row qualifies.
            While rrSqlLector.Read
                If rrSqlLector(btcCampo.Trim).ToString.ToUpper <> "" Then
                    BuscarCampoDataRowDirect = rrSqlLector(btcCampo.Trim)
                    Exit While
                End If
            End While

            rrSqlLector.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            ' Closing a connection that is already closed does nothing, so this works whether the
            ' error came before or after Open.
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" & ex.Message)
        End Try
        Return BuscarCampoDataRowDirect

    End Function

    Public Function BuscarCampoDataRow(ByVal btcDataSets As DataSet, _
                                       ByVal btcTabla As String, _
                                       ByVal btcCampo As String) As Object

        Try
            ' Returns the raw object from the first row. An empty value, DBNull, a missing table
            ' or column, or an empty table all end in "", the last two after a message.
            If btcDataSets.Tables(btcTabla).Rows(0)(btcCampo.Trim).ToString.ToUpper <> "" Then
                Return btcDataSets.Tables(btcTabla).Rows(0)(btcCampo.Trim)
            End If

        Catch ex As Exception
            MessageBox.Show(" En Buscar tipo campos  " & ex.Message)
        End Try
        Return ""
    End Function

    Public Function BuscarCampoDataTable(ByVal btcDataTable As DataTable, _
                                       ByVal btcCampo As String)

        Try
            ' Same first-row read as BuscarCampoDataRow, but it works on the DataTable directly.
            ' The function has no As clause, so it returns Object.
            If btcDataTable.Rows(0)(btcCampo.Trim).ToString.ToUpper <> "" Then
                Return btcDataTable.Rows(0)(btcCampo.Trim)
            End If

        Catch ex As Exception
            MessageBox.Show(" En Buscar campo Datatable  " & ex.Message)
        End Try

        Return ""
    End Function

    Public Function FindFieldSizeFromTable(ByVal fftFieldName As String, _
                                           ByVal fftTableName As String, _
                                           ByVal fftSqlConection As SqlConnection)

        ' The SELECT * query is run only to get the reader's schema, in which each result column
        ' becomes one row with ColumnName, DataTypeName, NumericPrecision, NumericScale and
        ' ColumnSize.
        Dim SqlComand As New SqlCommand("select * from " & fftTableName, fftSqlConection)
        Dim vrLector As SqlDataReader = Nothing
        Dim vrTableSchema As DataTable
        Dim vrResultado As Object = 0

        Try
            fftSqlConection.Open()
            vrLector = SqlComand.ExecuteReader

            vrTableSchema = vrLector.GetSchemaTable

            ' The filter matches the column name exactly as trimmed. If no column matches, the
            ' array is empty and vrDataRows(0) throws, so the function returns 0 after the message
            ' box.
            Dim vrDataRows() As DataRow = vrTableSchema.Select("ColumnName='" & fftFieldName.Trim & "'")

            If vrDataRows(0)("DataTypeName").ToString.ToUpper.Trim = "DECIMAL" Then
                ' For a DECIMAL column declared as decimal(18,2), this returns the string "18,2",
                ' which is precision and scale joined by a comma.
                Return vrDataRows(0)("NumericPrecision").ToString & "," & vrDataRows(0)("NumericScale").ToString

            ElseIf vrDataRows(0)("DataTypeName").ToString.ToUpper.Trim = "STRING" Then
                Return vrDataRows(0)("ColumnSize").ToString

            Else
                ' Every other type returns ColumnSize unconverted as an Object, while the STRING
                ' branch above returns it as text.
                Return vrDataRows(0)("ColumnSize")

            End If

        Catch ex As Exception
            MsgBox(Err.Description & " here ")
        Finally
            ' Finally runs even after the Return statements inside Try, so the reader and the
            ' connection are closed on every path.
            If Not vrLector Is Nothing AndAlso Not vrLector.IsClosed Then
                vrLector.Close()
            End If
            If fftSqlConection.State = ConnectionState.Open Then
                fftSqlConection.Close()
            End If
        End Try

        Return vrResultado
    End Function

    ''' <summary>
    ''' Delegate type for callbacks that take a file name and a FileMode.
    ''' </summary>
    Public Delegate Sub SetFileStreamCallBack(ByVal vfilename As String, ByVal vFileMode As FileMode)

End Class
