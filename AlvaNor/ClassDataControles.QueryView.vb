Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Fills a DataSet and the DataView from one SELECT, then hands the view to RellenarGridsVistas
    ''' to set up the grid. The optional WHERE has two forms. In one form, comma-ended lists of
    ''' fields, comparison operators and arguments are paired by position. In the other, the WHERE
    ''' holds a single field, operator and argument. Each argument is written as the field's .NET
    ''' type requires: that type comes from BuscarTiposdeCampos run against the DataSet passed in,
    ''' before that variable is replaced.
    ''' </summary>
    Public Sub RellenarVistaConsulta(ByVal rvcStrTabla As String, ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, ByVal rvcStrArgumentoBusquedaTabla As String, ByVal rvcStrComparacionBusquedaTabla As String, ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As System.Data.DataSet, ByVal rcvDtb As System.Data.DataTable, ByVal rcvDv As System.Data.DataView, ByVal dgrdGrid As System.Windows.Forms.DataGrid, ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, ByVal rcvStrConexion As SqlConnection)


        Dim rvcStrSQLTransaction As String = ""
        Dim rvcCharCaracterBuscado As Char
        ' Declared with upper bound 100, these arrays hold items 0 to 100, so a 102nd list item
        ' raises an error that the first Catch reports.
        Dim rvcArryStrByArgumento(100) As String
        Dim rvcArryStrByCampo(100) As String
        Dim rvcArryStrByComparacion(100) As String
        Dim rvcIntArrayItem As Integer = 0
        Dim rvcStrTipoDatoCampoIndice As String = ""

        Dim rvcStrArgumentoaComparar As String = ""
        Dim rvcStrCampoaComparar As String = ""
        ' Holds the numeric arguments in the order they are written into the SQL. The adapter
        ' receives them all at once before Fill.
        Dim rvcListaParametros As New System.Collections.Generic.List(Of SqlParameter)

        Try



            If rcvBoolUsarWhereConsulta = True Then

                ' The column list and table name are inserted as given. Only numeric arguments
                ' travel as parameters.
                rvcStrSQLTransaction = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla

                rvcStrSQLTransaction = rvcStrSQLTransaction.Trim + " where "

                ' A trailing comma on the field text selects list mode. For example "Cod,Nom,"
                ' gives two conditions, while "Cod" is handled by the single-field branch below.
                If Right(rvcStrIndiceArgumentoTabla.ToString.Trim, 1) = "," Then
                    rvcIntArrayItem = 0

                    ' Only text before each comma is stored, so "Cod,Nom," fills items 0 and 1.
                    ' Each field name is trimmed.
                    For Each rvcCharCaracterBuscado In rvcStrIndiceArgumentoTabla.ToString

                        If rvcCharCaracterBuscado.ToString = "," Then
                            rvcArryStrByCampo(rvcIntArrayItem) = Trim(rvcStrCampoaComparar)
                            rvcIntArrayItem = rvcIntArrayItem + 1
                            rvcStrCampoaComparar = ""

                        Else
                            rvcStrCampoaComparar = rvcStrCampoaComparar & rvcCharCaracterBuscado
                        End If

                    Next

                    rvcIntArrayItem = 0
                    rvcStrCampoaComparar = ""

                    ' The operator list also needs a trailing comma, because the accumulator is
                    ' not cleared before the argument loop. Any text after the last comma here
                    ' would be prefixed to the first argument.
                    For Each rvcCharCaracterBuscado In rvcStrComparacionBusquedaTabla.ToString.Trim

                        If rvcCharCaracterBuscado.ToString = "," Then
                            rvcArryStrByComparacion(rvcIntArrayItem) = Trim(rvcStrCampoaComparar)
                            rvcIntArrayItem = rvcIntArrayItem + 1
                            rvcStrCampoaComparar = ""

                        Else
                            rvcStrCampoaComparar = rvcStrCampoaComparar & rvcCharCaracterBuscado
                        End If

                    Next

                    rvcIntArrayItem = 0

                    ' Each comma closes one argument, and that argument's position selects the
                    ' matching field and operator.
                    For Each rvcCharCaracterBuscado In rvcStrArgumentoBusquedaTabla.ToString

                        If rvcCharCaracterBuscado.ToString = "," Then
                            rvcArryStrByArgumento(rvcIntArrayItem) = rvcStrCampoaComparar

                            ' The type name decides how the value is written. A type not listed
                            ' below appends no condition for that position.
                            rvcStrTipoDatoCampoIndice = BuscarTiposdeCampos(rcvDs, rvcStrTabla, rvcArryStrByCampo(rvcIntArrayItem).Trim)
                            Select Case rvcStrTipoDatoCampoIndice.Trim.ToUpper
                                Case "SYSTEM.STRING"

                                    ' Text is quoted, and inner apostrophes are doubled. The
                                    ' argument O'Hara becomes 'O''Hara'.
                                    rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "'" & rvcArryStrByArgumento(rvcIntArrayItem).Trim.Replace("'", "''") & "'" & " and "
                                Case "SYSTEM.DOUBLE"

                                    ' Numeric values become parameters. With fields "Cod,Nom,",
                                    ' operators "=,=," and arguments "5,A,", the text becomes
                                    ' "T.Cod=@prvc0 and T.Nom='A' and ".
                                    rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & AgregarParametroVistaConsulta(rvcListaParametros, rvcArryStrByArgumento(rvcIntArrayItem).Trim) & " and "
                                Case "SYSTEM.INT32"

                                    rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & AgregarParametroVistaConsulta(rvcListaParametros, rvcArryStrByArgumento(rvcIntArrayItem).Trim) & " and "
                                Case "SYSTEM.INT16"

                                    rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & AgregarParametroVistaConsulta(rvcListaParametros, rvcArryStrByArgumento(rvcIntArrayItem).Trim) & " and "

                                Case "SYSTEM.BOOLEAN"
                                    ' Only FALSE, TRUE, 0 and 1 are recognised, without regard to
                                    ' case, and they are written as the literals 0 or 1. Any other
                                    ' argument adds nothing for this position.
                                    If rvcArryStrByArgumento(rvcIntArrayItem).Trim.ToUpper = "FALSE" Then

                                        rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "0" & " and "
                                    ElseIf rvcArryStrByArgumento(rvcIntArrayItem).Trim.ToUpper = "TRUE" Then

                                        rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "1" & " and "
                                    ElseIf rvcArryStrByArgumento(rvcIntArrayItem).Trim.ToUpper = "0" Then

                                        rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "0" & " and "
                                    ElseIf rvcArryStrByArgumento(rvcIntArrayItem).Trim.ToUpper = "1" Then

                                        rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "1" & " and "

                                    End If

                                Case "SYSTEM.DATETIME"
                                    ' The argument is parsed with Convert.ToDateTime and written
                                    ' as a quoted yyyy-MM-dd date, so the time part is dropped.
                                    ' Text that cannot be parsed raises an error, and the Catch
                                    ' below reports it.
                                    rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & rvcArryStrByComparacion(rvcIntArrayItem).ToString.Trim & "'" & Format(Convert.ToDateTime(rvcArryStrByArgumento(rvcIntArrayItem).Trim), "yyyy-MM-dd") & "'" & " and "

                            End Select
                            ' Boolean fields are left out of this name list. The list is only
                            ' tested for being empty when the ORDER BY is chosen.
                            If rvcStrTipoDatoCampoIndice.Trim.ToUpper <> "SYSTEM.BOOLEAN" Then
                                rvcStrArgumentoaComparar = rvcStrArgumentoaComparar & rvcStrTabla & "." & rvcArryStrByCampo(rvcIntArrayItem).ToString.Trim & ","
                            End If

                            rvcIntArrayItem = rvcIntArrayItem + 1
                            rvcStrCampoaComparar = ""
                        Else
                            rvcStrCampoaComparar = rvcStrCampoaComparar & rvcCharCaracterBuscado
                        End If

                    Next

                    ' After Trim, the closing " and " ends in "and", and these three characters
                    ' are cut off.
                    If Right(rvcStrSQLTransaction.Trim, 3) = "and" Then
                        rvcStrSQLTransaction = Left(rvcStrSQLTransaction.Trim, Len(rvcStrSQLTransaction.Trim) - 3)
                    End If

                    ' When any non-boolean condition was added, the index is used unqualified.
                    ' When none was added, it is prefixed with the table name.
                    If rvcStrArgumentoaComparar.Trim <> "" Then
                        If Right(rvcStrArgumentoaComparar.Trim, 1) = "," Then
                            rvcStrArgumentoaComparar = Left(rvcStrArgumentoaComparar.Trim, Len(rvcStrArgumentoaComparar.Trim) - 1)

                        End If
                        rvcStrSQLTransaction = rvcStrSQLTransaction.Trim + " order by  " + rvcStrIndiceTabla
                    Else
                        rvcStrSQLTransaction = rvcStrSQLTransaction.Trim & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla
                    End If

                Else
                    ' In single mode the field, operator and argument are used whole. The operator
                    ' is not trimmed, so any spaces it holds stay in the SQL.
                    rvcStrTipoDatoCampoIndice = BuscarTiposdeCampos(rcvDs, rvcStrTabla, rvcStrIndiceArgumentoTabla)
                    Select Case rvcStrTipoDatoCampoIndice.Trim.ToUpper
                        Case "SYSTEM.STRING"
                            ' The quoting rules are the same as in list mode.
                            rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "'" & Trim(rvcStrArgumentoBusquedaTabla).Replace("'", "''") & "'"
                        Case "SYSTEM.DOUBLE"
                            rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & AgregarParametroVistaConsulta(rvcListaParametros, Trim(rvcStrArgumentoBusquedaTabla))
                        Case "SYSTEM.INT32"
                            rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & AgregarParametroVistaConsulta(rvcListaParametros, Trim(rvcStrArgumentoBusquedaTabla))
                        Case "SYSTEM.INT16"
                            rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & AgregarParametroVistaConsulta(rvcListaParametros, Trim(rvcStrArgumentoBusquedaTabla))
                        Case "SYSTEM.BOOLEAN"
                            If rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "FALSE" Then
                                rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "0"
                            ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "TRUE" Then
                                rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "1"
                            ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "0" Then
                                rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "0"
                            ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "1" Then
                                rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "1"
                            Else
                                ' For an unrecognised boolean argument, the last five characters
                                ' of the trimmed SQL are removed, which is exactly "where". For
                                ' example "SELECT a FROM T where" becomes "SELECT a FROM T ", so
                                ' every row is read.
                                rvcStrSQLTransaction = Left(rvcStrSQLTransaction.Trim, Len(rvcStrSQLTransaction.Trim) - 5)
                            End If
                        Case "SYSTEM.DATETIME"
                            rvcStrSQLTransaction = rvcStrSQLTransaction & rvcStrTabla & "." & rvcStrIndiceArgumentoTabla & rvcStrComparacionBusquedaTabla & "'" & Format(Convert.ToDateTime(rvcStrArgumentoBusquedaTabla.Trim), "yyyy-MM-dd") & "'"
                    End Select

                    ' Both branches append the same ORDER BY on the index qualified by the table
                    ' name.
                    If rvcStrTipoDatoCampoIndice.Trim.ToUpper <> "SYSTEM.BOOLEAN" Then
                        rvcStrSQLTransaction = rvcStrSQLTransaction & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla
                    Else
                        rvcStrSQLTransaction = rvcStrSQLTransaction & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla
                    End If

                End If


            Else

                ' Without a WHERE every row is read, and the index is used exactly as passed.
                rvcStrSQLTransaction = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & " order by " & rvcStrIndiceTabla
            End If

        Catch ex As Exception
            ' Any error while building the SQL shows two messages, closes the connection and
            ' leaves, so no query is run.
            MsgBox("ERROR FORMANDO EL SQL " & Err.Description)
            rcvStrConexion.Close()
            MessageBox.Show(" En Rellenar vista Consulta  " & ex.Message)
            Exit Sub
        End Try

        ''Fin Try
        Dim rvcSqlConsultaSelect As New SqlDataAdapter(rvcStrSQLTransaction, rcvStrConexion)
        ' The parameter names match the @prvcN markers in the text, because both were produced by
        ' the same calls in the same order.
        rvcSqlConsultaSelect.SelectCommand.Parameters.AddRange(rvcListaParametros.ToArray())
        ' rcvDs is ByVal, so this new DataSet never reaches the caller. The results reach the
        ' caller only through rcvDv and rcvDtb.
        rcvDs = New System.Data.DataSet
        Try
            ' The connection must be closed on entry. Open on an open connection throws, and the
            ' Catch then closes it.
            rcvStrConexion.Open()

            ' The query runs twice. The first fill loads the new DataSet under the table name, and
            ' the second loads the caller's DataTable.
            rvcSqlConsultaSelect.Fill(rcvDs, rvcStrTabla)
            rvcSqlConsultaSelect.Fill(rcvDtb)

            rcvStrConexion.Close()

            ' The view is pointed at the freshly filled table before the grid is configured from
            ' it.
            rcvDv.Table = rcvDs.Tables(rvcStrTabla)
            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)
        Catch objetoExcepcion As Exception
            ' A failure while filling or setting up the grid is reported and the connection is
            ' closed. A view bound before the failure stays bound.
            MsgBox("ERROR RELLENANDO EL GRID " & Err.Description)
            rcvStrConexion.Close()
            MessageBox.Show(" En Rellenar vista Consulta  " & objetoExcepcion.Message)
        End Try

    End Sub

    Private Function AgregarParametroVistaConsulta(ByVal lista As System.Collections.Generic.List(Of SqlParameter), ByVal valor As String) As String
        Dim nombre As String = "@prvc" & lista.Count.ToString()
        lista.Add(New SqlParameter(nombre, valor))
        Return nombre
    End Function




End Class
