' Four procedures load query rows into a DataGrid by the same path: build a command, fill a new
' DataSet under the table name, fill the caller's DataTable from that same command, point the
' caller's DataView at the DataSet table, then hand grid, view and column settings to
' RellenarGridsVistas. The two ODBC procedures call a stored procedure chosen by whether a search
' value or a procedure name was given, and log failures to Logfile.txt in the current directory.
' The two OleDb procedures assemble SELECT text from table, field and filter strings, bind filter
' values as positional ? parameters, and run it on a fresh connection built from
' gStrConnectionStringDB1. The DataSet argument is passed ByVal and replaced inside, so callers
' see results only through the DataTable, the DataView and the grid.
Imports System.data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms.DataGrid
Imports System.Windows.Forms
Imports System.xml
Imports System.Security.Cryptography


Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Picks one of three ODBC calls: with a non-blank search value, a six-argument compare
    ''' procedure that also receives rcvCompare; with no search value and no procedure name, a
    ''' three-argument field listing; otherwise the named procedure with no arguments. The
    ''' search-field and search-value pairs, the comparison string and the where flag are not read
    ''' by the query built here.
    ''' </summary>
    Public Sub RellenarVistaConsultaContactWithCompare(ByVal rvcStrTabla As String, _
ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, _
ByVal rvcStrArgumentoBusquedaTabla As String, ByVal rvcStrComparacionBusquedaTabla As String, _
ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, _
ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, _
ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As DataSet, _
ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, _
ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, _
ByVal rvcSearchValue As String, ByVal rvcSearchField As String, ByVal rvcStoredProcName As String, _
ByVal rcvCompare As String, _
ByVal rcvStrConexion As OdbcConnection)

        Dim rvcSqlcmd As OdbcCommand
        Dim rvcDadp As OdbcDataAdapter
        Dim rvcDescripcion As String = ""
        Dim rvcArregloIndiceArgumentoTabla() As String
        Dim rvcArregloArgumentoBusquedaTabla() As String
        Dim rvcArregloSelectIndice() As String
        Dim rvcChrCarcater As Char
        Dim rvcIntIndiceStoredProcCC As Integer
        Dim rvcStrStringArmado, rvcStrNombreCampo As String
        Dim strGuidSipUser As String = ""
        rvcChrCarcater = ""

        ReDim rvcArregloArgumentoBusquedaTabla(100)
        ReDim rvcArregloSelectIndice(100)
        ReDim rvcArregloIndiceArgumentoTabla(100)

        rvcIntIndiceStoredProcCC = 0
        rvcStrNombreCampo = ""
        rvcStrStringArmado = ""

        ' The search value alone decides the branch, so a non-blank value with a blank
        ' rvcSearchField still goes to the compare procedure and sends an empty field name.
        If rvcSearchValue.Trim <> "" Then
            rvcDescripcion = "{call spGetSQLTablesDetailFieldsParamCompare(?,?,?,?,?,?)}"
        Else
            If rvcStoredProcName.Trim = "" Then
                rvcDescripcion = "{call spGetSQLTablesDetailsFields(?,?,?)}"
            Else
                ' The caller's procedure name is placed into the ODBC call escape as given,
                ' without a parameter list, so it must already contain any arguments it needs, for
                ' example "spMyProc" or "spMyProc('x')".
                rvcDescripcion = "{call " & rvcStoredProcName.Trim & "}"
            End If
        End If

        rvcSqlcmd = New OdbcCommand(rvcDescripcion, rcvStrConexion)

        rvcSqlcmd.CommandType = CommandType.StoredProcedure

        ' ODBC binds parameters by position, not by name, so the order of these Add calls must
        ' match the order of the ? markers in the call text: table, select fields, where field,
        ' where value, comparison, order.
        If rvcSearchValue.Trim <> "" Then
            Try
                Dim parmPThread As OdbcParameter
                parmPThread = rvcSqlcmd.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                parmPThread.Value = rvcStrTabla.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblFieldSelect", OdbcType.NVarChar, 1280)
                parmPThread.Value = rvcStrCamposTablaSelect.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblFieldWhere1", OdbcType.NVarChar, 128)
                parmPThread.Value = rvcSearchField.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblValueWhere1", OdbcType.NVarChar, 160)
                parmPThread.Value = rvcSearchValue
                parmPThread = rvcSqlcmd.Parameters.Add("@tblCompareWhere1", OdbcType.NVarChar, 160)
                parmPThread.Value = rcvCompare
                parmPThread = rvcSqlcmd.Parameters.Add("@tblOrder", OdbcType.NVarChar, 128)
                ' The sort column sent to the procedure is always "id", whatever rvcStrIndiceTabla
                ' holds.
                parmPThread.Value = "id"
            Catch exx As Exception
                ' A failure while binding parameters leaves without logging and without touching
                ' the grid, so the grid keeps whatever it showed before.
                rvcSqlcmd.Dispose()
                rcvStrConexion.Close()
                Exit Sub
            End Try
        Else
            ' With a blank search value and a named procedure, no parameters are added, which
            ' matches the bare call text built above.
            If rvcStoredProcName.Trim = "" Then
                Try
                    Dim parmPThread As OdbcParameter
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                    parmPThread.Value = rvcStrTabla.Trim
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblfields", OdbcType.NVarChar, 1280)
                    parmPThread.Value = rvcStrCamposTablaSelect.Trim
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblOrder", OdbcType.NVarChar, 128)
                    parmPThread.Value = "id"
                Catch exx As Exception
                    rvcSqlcmd.Dispose()
                    rcvStrConexion.Close()
                    Exit Sub
                End Try
            End If
        End If

        rvcDadp = New OdbcDataAdapter

        rvcDadp.SelectCommand = rvcSqlcmd
        ' Assigning a new DataSet to the ByVal argument does not reach the caller's variable; only
        ' this method sees it.
        rcvDs = New DataSet
        Try
            ' The connection is opened explicitly so both Fill calls below run on the same open
            ' connection; Fill leaves an already-open connection open, which is why Close follows
            ' them.
            rcvStrConexion.Open()
            ' Each Fill runs the stored procedure again, so the database is queried twice: once
            ' into the DataSet table named rvcStrTabla, once into the caller's DataTable.
            rvcDadp.Fill(rcvDs, rvcStrTabla)
            rvcDadp.Fill(rcvDtb)
            rcvStrConexion.Close()

            ' Setting the view's Table is how the caller's DataView receives the rows, since the
            ' DataSet itself is local.
            rcvDv.Table = rcvDs.Tables(rvcStrTabla)

            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, _
                                      rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, _
                                      rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)
        Catch exOdbc As Exception
            rcvStrConexion.Close()
            ' Any failure while opening, filling or styling the grid is logged with code 1500010
            ' and the exception message; nothing is rethrown, so the caller cannot tell that the
            ' load failed.
            Call UpdateLog("Error 1500010 " & exOdbc.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the compare variant, except the search branch calls a five-argument procedure
    ''' that takes no comparison string, leaving the comparison to the procedure itself.
    ''' </summary>
    Public Sub RellenarVistaConsultaContact(ByVal rvcStrTabla As String, _
ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, _
ByVal rvcStrArgumentoBusquedaTabla As String, ByVal rvcStrComparacionBusquedaTabla As String, _
ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, _
ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, _
ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As DataSet, _
ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, _
ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, _
ByVal rvcSearchValue As String, ByVal rvcSearchField As String, ByVal rvcStoredProcName As String, _
ByVal rcvStrConexion As OdbcConnection)

        Dim rvcSqlcmd As OdbcCommand
        Dim rvcDadp As OdbcDataAdapter
        Dim rvcDescripcion As String = ""
        Dim rvcArregloIndiceArgumentoTabla() As String
        Dim rvcArregloArgumentoBusquedaTabla() As String
        Dim rvcArregloSelectIndice() As String
        Dim rvcChrCarcater As Char
        Dim rvcIntIndiceStoredProcCC As Integer
        Dim rvcStrStringArmado, rvcStrNombreCampo As String
        Dim strGuidSipUser As String = ""
        rvcChrCarcater = ""

        ReDim rvcArregloArgumentoBusquedaTabla(100)
        ReDim rvcArregloSelectIndice(100)
        ReDim rvcArregloIndiceArgumentoTabla(100)

        rvcIntIndiceStoredProcCC = 0
        rvcStrNombreCampo = ""
        rvcStrStringArmado = ""

        If rvcSearchValue.Trim <> "" Then
            rvcDescripcion = "{call spGetSQLTablesDetailFieldsParam(?,?,?,?,?)}"
        Else
            If rvcStoredProcName.Trim = "" Then
                rvcDescripcion = "{call spGetSQLTablesDetailsFields(?,?,?)}"
            Else
                rvcDescripcion = "{call " & rvcStoredProcName.Trim & "}"
            End If
        End If

        rvcSqlcmd = New OdbcCommand(rvcDescripcion, rcvStrConexion)

        rvcSqlcmd.CommandType = CommandType.StoredProcedure

        ' Five positional parameters here: table, select fields, where field, where value, order;
        ' there is no comparison argument in this variant.
        If rvcSearchValue.Trim <> "" Then
            Try
                Dim parmPThread As OdbcParameter
                parmPThread = rvcSqlcmd.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                parmPThread.Value = rvcStrTabla.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblFieldSelect", OdbcType.NVarChar, 1280)
                parmPThread.Value = rvcStrCamposTablaSelect.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 128)
                parmPThread.Value = rvcSearchField.Trim
                parmPThread = rvcSqlcmd.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 160)
                parmPThread.Value = rvcSearchValue
                parmPThread = rvcSqlcmd.Parameters.Add("@tblOrder", OdbcType.NVarChar, 128)
                parmPThread.Value = "id"
            Catch exx As Exception
                rvcSqlcmd.Dispose()
                rcvStrConexion.Close()
                Exit Sub
            End Try
        Else
            If rvcStoredProcName.Trim = "" Then
                Try
                    Dim parmPThread As OdbcParameter
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                    parmPThread.Value = rvcStrTabla.Trim
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblfields", OdbcType.NVarChar, 1280)
                    parmPThread.Value = rvcStrCamposTablaSelect.Trim
                    parmPThread = rvcSqlcmd.Parameters.Add("@tblOrder", OdbcType.NVarChar, 128)
                    parmPThread.Value = "id"
                Catch exx As Exception
                    rvcSqlcmd.Dispose()
                    rcvStrConexion.Close()
                    Exit Sub
                End Try
            End If
        End If

        rvcDadp = New OdbcDataAdapter

        rvcDadp.SelectCommand = rvcSqlcmd
        rcvDs = New DataSet
        Try
            ' Open, two Fill calls and Close run in this order for the same reason as in the
            ' compare variant; each Fill executes the procedure once.
            rcvStrConexion.Open()
            rvcDadp.Fill(rcvDs, rvcStrTabla)
            rvcDadp.Fill(rcvDtb)
            rcvStrConexion.Close()

            rcvDv.Table = rcvDs.Tables(rvcStrTabla)

            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, _
                                      rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, _
                                      rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)
        Catch exOdbc As Exception
            rcvStrConexion.Close()
            Call UpdateLog("Error 1500010 " & exOdbc.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Builds OleDb SELECT text in three shapes: an equality filter on several comma-listed fields,
    ''' a single-field range start optionally combined with a date filter, or no filter at all when
    ''' rcvBoolUsarWhereConsulta is False.
    ''' </summary>
    Public Sub FillQueryViewOledbWithDate(ByVal rvcStrTabla As String, _
                                    ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, _
                                    ByVal rvcStrArgumentoBusquedaTabla As String, _
                                    ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, _
                                    ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, _
                                    ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As DataSet, _
                                    ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, _
                                    ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, _
                                    ByVal rcvUseDate As Boolean, ByVal rcvDateLastOrderField As String, _
                                    ByVal rcvDateLastOrderValue As Date, ByVal rcvDateCompare As String, _
                                    ByVal rcvStrConexion As OleDbConnection)

        Dim rvcSqlcmd As OleDbCommand
        Dim rvcDadp As OleDbDataAdapter
        Dim rvcDescripcion As String = ""
        Dim rvcArregloIndiceArgumentoTabla() As String
        Dim rvcArregloArgumentoBusquedaTabla() As String
        Dim rvcArregloSelectIndice() As String
        Dim rvcChrCarcater As Char
        Dim rvcIntIndiceStoredProcCC As Integer
        Dim rvcStrStringArmado, rvcStrRegistro As String
        Dim strGuidSipUser As String = ""
        ' Collects filter values in the same order their ? markers are written into the SQL,
        ' because OleDb binds parameters by position.
        Dim rvcValoresParametros As New List(Of String)
        rvcChrCarcater = ""

        ReDim rvcArregloArgumentoBusquedaTabla(100)
        ReDim rvcArregloSelectIndice(100)
        ReDim rvcArregloIndiceArgumentoTabla(100)

        rvcIntIndiceStoredProcCC = 0
        rvcStrRegistro = ""
        rvcStrStringArmado = ""

        If rcvBoolUsarWhereConsulta Then
            ' A trailing comma on the field list selects the multi-field equality form; a single
            ' field name without a comma selects the range form further down.
            If Microsoft.VisualBasic.Right(rvcStrIndiceArgumentoTabla.ToString.Trim, 1) = "," Then
                rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & " where "
                rvcIntIndiceStoredProcCC = 0
                ' Splits the field list on commas into rvcArregloSelectIndice, which holds at most
                ' 101 entries (indexes 0 to 100). Only comma-terminated segments are stored, so
                ' "Nombre,Ciudad," yields Nombre and Ciudad, and the trailing comma leaves
                ' rvcStrRegistro empty for the next loop.
                For Each rvcChrCarcater In rvcStrIndiceArgumentoTabla.ToString
                    If rvcChrCarcater.ToString <> "," Then
                        rvcStrRegistro = rvcStrRegistro & rvcChrCarcater
                    Else
                        rvcArregloSelectIndice(rvcIntIndiceStoredProcCC) = rvcStrRegistro
                        rvcIntIndiceStoredProcCC = rvcIntIndiceStoredProcCC + 1
                        rvcStrRegistro = ""
                    End If
                Next
                rvcIntIndiceStoredProcCC = 0
                ' Splits the value list the same way and pairs the n-th value with the n-th field;
                ' a last value without a trailing comma is never used. For fields "Nombre,Ciudad,"
                ' and values "Ana,Lima," the text becomes "... where Nombre = ? and Ciudad = ? and
                ' " with parameters Ana, Lima.
                For Each rvcChrCarcater In rvcStrArgumentoBusquedaTabla.ToString
                    If rvcChrCarcater.ToString <> "," Then
                        rvcStrRegistro = rvcStrRegistro & rvcChrCarcater
                    Else
                        rvcArregloArgumentoBusquedaTabla(rvcIntIndiceStoredProcCC) = rvcStrRegistro
                        rvcDescripcion = rvcDescripcion & rvcArregloSelectIndice(rvcIntIndiceStoredProcCC) & " = ? and "
                        rvcValoresParametros.Add(rvcArregloArgumentoBusquedaTabla(rvcIntIndiceStoredProcCC))
                        rvcIntIndiceStoredProcCC = rvcIntIndiceStoredProcCC + 1
                        rvcStrRegistro = ""
                    End If
                Next

                ' Removes the dangling "and" left by the loop, so the example above ends as "where
                ' Nombre = ? and Ciudad = ?".
                If Microsoft.VisualBasic.Right(rvcDescripcion.Trim, 3) = "and" Then
                    rvcDescripcion = Microsoft.VisualBasic.Left(rvcDescripcion.Trim, Len(rvcDescripcion.Trim) - 3)
                End If

                ' Jet/Access date literals are wrapped in # and read month first, so day 5 of
                ' month 3 is written #03/05/yyyy#. The invariant culture keeps the "/" whatever
                ' the machine's date separator is.
                If rcvUseDate Then
                    ' The date condition is appended as literal text rather than as a parameter,
                    ' so it adds no entry to rvcValoresParametros and the positional order of the
                    ' ? values is unchanged.
                    rvcDescripcion = rvcDescripcion & " and " & rcvDateLastOrderField.Trim & " " & _
                    rcvDateCompare.Trim & " #" & rcvDateLastOrderValue.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If

                ' Drops the trailing comma so the field list can serve as the sort list, for
                ' example "Nombre,Ciudad," becomes "order by  Nombre,Ciudad".
                If Microsoft.VisualBasic.Right(rvcStrIndiceArgumentoTabla.ToString.Trim, 1) = "," Then
                    rvcStrStringArmado = Microsoft.VisualBasic.Left(rvcStrIndiceArgumentoTabla.ToString.Trim, Len(rvcStrIndiceArgumentoTabla.ToString.Trim) - 1)
                End If
                rvcDescripcion = rvcDescripcion.Trim & " order by  " & rvcStrStringArmado
            Else
                If rcvUseDate Then
                    ' With a start value, rows are filtered from that value upward on the index
                    ' field and also by date; with a blank start value only the date condition
                    ' applies.
                    If rvcStrArgumentoBusquedaTabla.Trim <> "" Then
                        rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & _
                        " where " & rvcStrIndiceArgumentoTabla & " >= ? and " & _
                        rcvDateLastOrderField.Trim & " " & rcvDateCompare.Trim & " #" & _
                        rcvDateLastOrderValue.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# order by " & rvcStrIndiceArgumentoTabla
                        ' This is the only ? in the text, since the date is written as a literal
                        ' after it.
                        rvcValoresParametros.Add(rvcStrArgumentoBusquedaTabla.Trim)
                    Else
                        rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & _
                        " where " & rcvDateLastOrderField.Trim & " " & rcvDateCompare.Trim & " #" & _
                        rcvDateLastOrderValue.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# order by " & rvcStrIndiceArgumentoTabla
                    End If
                Else
                    ' Without a date, the range filter is always written, so a blank start value
                    ' still becomes "field >= ?" bound to a blank string.
                    rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & _
                    " where " & rvcStrIndiceArgumentoTabla & " >= ? order by " & rvcStrIndiceArgumentoTabla
                    ' Concatenating with "" turns a Nothing argument into an empty string before
                    ' it is stored as the parameter value.
                    rvcValoresParametros.Add(rvcStrArgumentoBusquedaTabla & "")
                End If
            End If
        Else
            rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla
        End If

        Try

            ' The command always runs on a new connection from gStrConnectionStringDB1; the
            ' connection argument is only overwritten here, so its own connection string is never
            ' used.
            rcvStrConexion = New OleDbConnection(gStrConnectionStringDB1)

        Catch exSql As Exception
            Exit Sub
        End Try

        rvcSqlcmd = New OleDbCommand(rvcDescripcion, rcvStrConexion)

        rvcSqlcmd.CommandType = CommandType.Text

        ' Each value is bound in list order; the "?" name has no effect because OleDb matches
        ' parameters to markers by position.
        For Each rvcValorParametro As String In rvcValoresParametros
            rvcSqlcmd.Parameters.AddWithValue("?", rvcValorParametro)
        Next

        rvcDadp = New OleDbDataAdapter

        rvcDadp.SelectCommand = rvcSqlcmd
        rcvDs = New DataSet
        Try
            ' Both Fill calls execute the SELECT, one into the DataSet table named rvcStrTabla and
            ' one into the caller's DataTable, on the connection opened here.
            rcvStrConexion.Open()
            rvcDadp.Fill(rcvDs, rvcStrTabla)
            rvcDadp.Fill(rcvDtb)
            rcvStrConexion.Close()

            rcvDv.Table = rcvDs.Tables(rvcStrTabla)

            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, _
                                      rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, _
                                      rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)

        Catch exSql As Exception
            ' Failures here are swallowed without logging, unlike the ODBC variants, so the grid
            ' and view keep their previous contents.
            rcvStrConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same as the date variant but without a date condition: the single-field form compares the
    ''' index field to the start value with the operator passed in rcvCompare, such as "=" or
    ''' "&lt;=".
    ''' </summary>
    Public Sub FillQueryViewOledbWithCompare(ByVal rvcStrTabla As String, _
                                    ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, _
                                    ByVal rvcStrArgumentoBusquedaTabla As String, _
                                    ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, _
                                    ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, _
                                    ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As DataSet, _
                                    ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, _
                                    ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, _
                                    ByVal rcvCompare As String, ByVal rcvStrConexion As OleDbConnection)

        Dim rvcSqlcmd As OleDbCommand
        Dim rvcDadp As OleDbDataAdapter
        Dim rvcDescripcion As String = ""
        Dim rvcArregloIndiceArgumentoTabla() As String
        Dim rvcArregloArgumentoBusquedaTabla() As String
        Dim rvcArregloSelectIndice() As String
        Dim rvcChrCarcater As Char
        Dim rvcIntIndiceStoredProcCC As Integer
        Dim rvcStrStringArmado, rvcStrRegistro As String
        Dim strGuidSipUser As String = ""
        Dim rvcValoresParametros As New List(Of String)
        rvcChrCarcater = ""

        ReDim rvcArregloArgumentoBusquedaTabla(100)
        ReDim rvcArregloSelectIndice(100)
        ReDim rvcArregloIndiceArgumentoTabla(100)

        rvcIntIndiceStoredProcCC = 0
        rvcStrRegistro = ""
        rvcStrStringArmado = ""

        If rcvBoolUsarWhereConsulta Then
            ' As in the date variant, a trailing comma selects the multi-field equality form and
            ' always uses "=", ignoring rcvCompare.
            If Microsoft.VisualBasic.Right(rvcStrIndiceArgumentoTabla.ToString.Trim, 1) = "," Then
                rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & " where "
                rvcIntIndiceStoredProcCC = 0
                For Each rvcChrCarcater In rvcStrIndiceArgumentoTabla.ToString
                    If rvcChrCarcater.ToString <> "," Then
                        rvcStrRegistro = rvcStrRegistro & rvcChrCarcater
                    Else
                        rvcArregloSelectIndice(rvcIntIndiceStoredProcCC) = rvcStrRegistro
                        rvcIntIndiceStoredProcCC = rvcIntIndiceStoredProcCC + 1
                        rvcStrRegistro = ""
                    End If
                Next
                rvcIntIndiceStoredProcCC = 0
                ' Pairs each comma-terminated value with the field at the same position, building
                ' "field = ? and " per pair and queuing the value as the next positional
                ' parameter.
                For Each rvcChrCarcater In rvcStrArgumentoBusquedaTabla.ToString
                    If rvcChrCarcater.ToString <> "," Then
                        rvcStrRegistro = rvcStrRegistro & rvcChrCarcater
                    Else
                        rvcArregloArgumentoBusquedaTabla(rvcIntIndiceStoredProcCC) = rvcStrRegistro
                        rvcDescripcion = rvcDescripcion & rvcArregloSelectIndice(rvcIntIndiceStoredProcCC) & " = ? and "
                        rvcValoresParametros.Add(rvcArregloArgumentoBusquedaTabla(rvcIntIndiceStoredProcCC))
                        rvcIntIndiceStoredProcCC = rvcIntIndiceStoredProcCC + 1
                        rvcStrRegistro = ""
                    End If
                Next

                If Microsoft.VisualBasic.Right(rvcDescripcion.Trim, 3) = "and" Then
                    rvcDescripcion = Microsoft.VisualBasic.Left(rvcDescripcion.Trim, Len(rvcDescripcion.Trim) - 3)
                End If

                If Microsoft.VisualBasic.Right(rvcStrIndiceArgumentoTabla.ToString.Trim, 1) = "," Then
                    rvcStrStringArmado = Microsoft.VisualBasic.Left(rvcStrIndiceArgumentoTabla.ToString.Trim, Len(rvcStrIndiceArgumentoTabla.ToString.Trim) - 1)
                End If
                rvcDescripcion = rvcDescripcion.Trim & " order by  " & rvcStrStringArmado
            Else
                ' A blank start value drops the filter entirely and the query has no order by,
                ' unlike the date variant where the range filter is always written.
                If rvcStrArgumentoBusquedaTabla.Trim <> "" Then
                    ' The comparison operator is inserted into the SQL text, not bound; only the
                    ' start value is a parameter. For index "Codigo", compare "<=" and value "500"
                    ' the text is "... where Codigo <= ? order by Codigo".
                    rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & " where " & rvcStrIndiceArgumentoTabla & " " & rcvCompare.Trim & " ? order by " & rvcStrIndiceArgumentoTabla
                    rvcValoresParametros.Add(rvcStrArgumentoBusquedaTabla)
                Else
                    rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla
                End If
            End If
        Else
            rvcDescripcion = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla
        End If

        Try

            ' As in the date variant, the supplied connection is replaced by a new one from
            ' gStrConnectionStringDB1 before the command is built.
            rcvStrConexion = New OleDbConnection(gStrConnectionStringDB1)

        Catch exSql As Exception
            Exit Sub
        End Try

        rvcSqlcmd = New OleDbCommand(rvcDescripcion, rcvStrConexion)

        rvcSqlcmd.CommandType = CommandType.Text

        For Each rvcValorParametro As String In rvcValoresParametros
            rvcSqlcmd.Parameters.AddWithValue("?", rvcValorParametro)
        Next

        rvcDadp = New OleDbDataAdapter

        rvcDadp.SelectCommand = rvcSqlcmd
        rcvDs = New DataSet
        Try
            ' Open, the two Fill calls and Close run in this order so both fills share one open
            ' connection that is closed again afterwards.
            rcvStrConexion.Open()
            rvcDadp.Fill(rcvDs, rvcStrTabla)
            rvcDadp.Fill(rcvDtb)
            rcvStrConexion.Close()

            rcvDv.Table = rcvDs.Tables(rvcStrTabla)

            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, _
                                      rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, _
                                      rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)

        Catch exSql As Exception
            ' Errors are swallowed silently; only the connection is closed.
            rcvStrConexion.Close()
        End Try
    End Sub

End Class
