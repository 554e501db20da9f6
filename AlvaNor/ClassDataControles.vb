' Helper routines for a Windows Forms data application: opening a file stream, building a
' read-only DataGrid table style from delimited lists, listing an item's locations from a SQL
' table, setting price and cost permission flags for the current user, finding an exact key row in
' a DataView, and copying rows between DataSets. The grid and search routines take lists packed
' into single strings, where every entry must be followed by its separator so that positions line
' up across the lists. The SQL routines open and close the connection they are given, so it must
' be closed when they are called. The grid, location, search and copy routines show caught errors
' in message boxes rather than rethrowing them.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.Common

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' The stream is handed back through fs and is never closed here, so the caller owns it and
    ''' must dispose of it. No message is shown on failure, so passing fs in as Nothing is the way
    ''' to tell a failed open from a successful one.
    ''' </summary>
    Public Sub SetFileStream(ByVal vfilename As String, ByVal vFileMode As System.IO.FileMode, ByRef fs As FileStream)
        Try
            ' The file is opened with the FileMode the caller passes.
            ' On failure, fs keeps the value it came in with.
            fs = New FileStream(vfilename, vFileMode)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Builds a DataGridTableStyle for rgvSTRTabla only when the grid has none with that mapping
    ''' name. The lists are matched by position: the n-th field in rgStrCampos takes the n-th title,
    ''' width and format. Every entry must be followed by its separator. For example, fields
    ''' "Codigo,Nombre," with sizes "80,200," give two columns, 80 and 200 wide, while fields
    ''' "Codigo,Nombre" would produce only Codigo.
    ''' </summary>
    Public Sub FormatearGrids(ByVal rgvGrids As DataGrid, _
                             ByVal rgvSTRTabla As String, _
                             ByVal rgStrCampos As String, _
                             ByVal rgStrTituloCampos As String, _
                             ByVal rgStrSizeCampos As String, _
                             ByVal rgStrFormatoCampos As String _
                             )

        Dim cad As String
        Dim sepComas As Char
        ' Each token array has slots 0 to 100, so a list with more than 101 entries throws
        ' IndexOutOfRangeException, and the Catch below reports it.
        Dim vlocProperty() As String = New String(100) {}
        Dim vlocFormatos() As String = New String(100) {}
        Dim vlocSizes() As String = New String(100) {}
        Dim vlocTitulos() As String = New String(100) {}
        Dim vlocColumnas As DataGridTextBoxColumn
        Dim vrgStrStamaño As Integer
        Dim vgrt As DataGridTableStyle

        Dim rgStrColumns As String
        Try

            ' An existing style for this table is kept as it is, so new titles or widths for a
            ' table that already has a style take effect only after the styles are cleared.
            If rgvGrids.TableStyles.Contains(rgvSTRTabla) Then
            Else
                vgrt = New DataGridTableStyle
                vgrt.MappingName = rgvSTRTabla

                vrgStrStamaño = 0
                cad = ""
                ' Characters build up in cad until a comma arrives; any text after the last comma
                ' is never stored.
                For Each sepComas In rgStrTituloCampos.ToString
                    If sepComas.ToString = "," Then
                        vlocProperty(vrgStrStamaño) = cad
                        vrgStrStamaño += 1
                        cad = ""
                    Else
                        cad = cad & sepComas
                    End If
                Next

                vrgStrStamaño = 0
                cad = ""
                For Each sepComas In rgStrSizeCampos.ToString
                    If sepComas.ToString = "," Then
                        vlocSizes(vrgStrStamaño) = cad
                        vrgStrStamaño += 1
                        cad = ""
                    Else
                        cad = cad & sepComas
                    End If
                Next

                vrgStrStamaño = 0
                cad = ""
                ' Formats are split on semicolons rather than commas, so a format may contain
                ' commas; "#,##0.00;dd/MM/yyyy;" yields the two formats "#,##0.00" and
                ' "dd/MM/yyyy".
                For Each sepComas In rgStrFormatoCampos.ToString
                    If sepComas.ToString = ";" Then
                        vlocFormatos(vrgStrStamaño) = cad
                        vrgStrStamaño += 1
                        cad = ""
                    Else
                        cad = cad & sepComas
                    End If
                Next

                rgStrColumns = ""
                vrgStrStamaño = 0
                cad = ""

                For Each sepComas In rgStrCampos.ToString
                    If sepComas.ToString = "," Then
                        ' Each column is read-only and its edit TextBox is disabled, so the grid
                        ' only displays the data.
                        vlocColumnas = New DataGridTextBoxColumn
                        vlocColumnas.TextBox.Enabled = False
                        vlocColumnas.MappingName = cad
                        vlocColumnas.HeaderText = vlocProperty(vrgStrStamaño)
                        ' The size token is a string assigned to an Integer property, so it is
                        ' converted implicitly; a non-numeric size throws, which aborts the whole
                        ' style and is reported by the Catch.
                        vlocColumnas.Width = vlocSizes(vrgStrStamaño)
                        vlocColumnas.TextBox.ReadOnly = True

                        ' Missing format slots hold Nothing, which VB compares as equal to "", so
                        ' a field without a format keeps the column's default formatting.
                        If vlocFormatos(vrgStrStamaño) <> "" Then
                            vlocColumnas.Format = vlocFormatos(vrgStrStamaño)
                        End If

                        vgrt.GridColumnStyles.Add(vlocColumnas)
                        vlocColumnas = Nothing
                        vrgStrStamaño += 1
                        cad = ""
                    Else
                        cad = cad & sepComas
                    End If

                Next

                ' All earlier styles are removed before this one is added, so the grid carries one
                ' style at a time. After styling Clientes and then Articulos, a later call for
                ' Clientes builds its style again.
                rgvGrids.TableStyles.Clear()
                rgvGrids.TableStyles.Add(vgrt)

            End If

            rgvGrids.Show()


        Catch ex As Exception
            MessageBox.Show("error en Rellenar grid vista " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the non-empty ubica values of every row whose itm equals idrItem, in ubica order,
    ''' each trimmed and preceded by a space. For example, rows "A1 " and "B2" give " A1 B2". Both
    ''' no rows and any error give an empty string.
    ''' </summary>
    Public Function BuscarUbicacionesArticulo(ByVal idrItem As String, ByVal idrTabla As String, ByVal idrSqlConexion As SqlConnection) As String


        Dim vldUbicaciones As String = ""

        Dim vlocProperty() As String = New String(100) {}
        Dim vlocValores() As String = New String(100) {}

        Dim Cmd As SqlCommand
        Dim ldReader As SqlDataReader

        ' The table name is placed directly into the SQL text, so it must be a plain table name;
        ' only the item value is sent as a parameter.
        Dim sql As String = "Select * " & _
                            "from " & idrTabla.Trim & _
                            " where itm = @itm" & _
                            " order by ubica,itm"

        Cmd = New SqlCommand(sql, idrSqlConexion)
        ' A Nothing item is sent as an empty string, so it matches only rows whose itm is empty.
        Cmd.Parameters.AddWithValue("@itm", If(idrItem, ""))
        Try
            ' The connection must be closed on entry: Open on an already open connection throws,
            ' and the Catch then closes the caller's connection.
            idrSqlConexion.Open()

            ldReader = Cmd.ExecuteReader
            If ldReader.HasRows Then
                Do While ldReader.Read
                    ' A null ubica becomes an empty string through ToString and is skipped, as is
                    ' an empty one; ToUpper does not change the outcome of this test.
                    If Not String.IsNullOrEmpty(ldReader.Item("ubica").ToString.ToUpper) Then
                        vldUbicaciones = vldUbicaciones & " " & Trim(ldReader.Item("ubica"))
                    End If

                Loop
            End If

            ldReader.Close()
            idrSqlConexion.Close()

            Return vldUbicaciones


        Catch myerror As Exception
            ' The failure path also closes the connection, so it is left closed on every exit.
            idrSqlConexion.Close()
            MessageBox.Show(" El error es en buscar ubicaciones del articulo " & myerror.Message)
            GoTo salir1
        End Try

salir1:
        Return ""
    End Function
    ''' <summary>
    ''' Recomputes the permission flags for the user and password held in mvarUserIdEmpleadoGeneral
    ''' and mvarPassWordEmpleadoGeneral by looking up action names in OpcionesUsuarios. Each flag is
    ''' set True only when the lookup for its action returns True. The method leaves
    ''' mvarStrFormularioAutorizacion set to the last action checked and always returns an empty
    ''' string.
    ''' </summary>
    Public Function SetearAutorizaVerPrecios() As String
        Dim vlocValores As Object

        ' Every flag is reset first, so grants from an earlier user do not survive this call.
        ' Viewing the list price is granted to everyone and has no lookup.
        mvarVerPrecioLista = True
        mvarVerPrecioMayor = False
        mvarVerPrecioMinimo = False
        mvarVerPrecioContado = False
        mvarVerUltimoCosto = False
        mvarVerCostoFob = False

        mvarModPrecioLista = False
        mvarModPrecioMayor = False
        mvarModPrecioMinimo = False
        mvarModPrecioContado = False
        mvarModUltimoCosto = False
        mvarModCostoFob = False
        mvarModDescrip = False


        mvarStrFormularioAutorizacion = "ModPrecioLista"
        ' Each lookup passes comma-terminated field names and the matching comma-terminated values
        ' in the same order: user, password, action.
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        ' The Object result is compared late-bound with True, so only a result that converts to
        ' True grants the permission.
        If vlocValores = True Then
            mvarModPrecioLista = True
        End If

        mvarStrFormularioAutorizacion = "VerPrecioMayor"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarVerPrecioMayor = True
        End If

        mvarStrFormularioAutorizacion = "ModPrecioMayor"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModPrecioMayor = True
        End If

        mvarStrFormularioAutorizacion = "VerPrecioMinimo"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarVerPrecioMinimo = True
        End If

        mvarStrFormularioAutorizacion = "ModPrecioMinimo"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModPrecioMinimo = True
        End If

        mvarStrFormularioAutorizacion = "VerPrecioContado"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarVerPrecioContado = True
        End If

        mvarStrFormularioAutorizacion = "ModPrecioContado"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModPrecioContado = True
        End If

        ' The action names VerCosto and ModCosto drive the mvarVerUltimoCosto and
        ' mvarModUltimoCosto flags. Each action string is paired with its field by hand, so a new
        ' permission needs both written out.
        mvarStrFormularioAutorizacion = "VerCosto"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarVerUltimoCosto = True
        End If

        mvarStrFormularioAutorizacion = "ModCosto"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModUltimoCosto = True
        End If

        mvarStrFormularioAutorizacion = "VerCostoFob"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarVerCostoFob = True
        End If

        mvarStrFormularioAutorizacion = "ModCostoFob"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModCostoFob = True
        End If


        ' ModDescrip has only a modify action, with no matching view flag.
        mvarStrFormularioAutorizacion = "ModDescrip"
        vlocValores = Me.BuscarRegistroConected("usuario,password,Accion," _
                                    , Trim(mvarUserIdEmpleadoGeneral) & "," _
                                    & Trim(mvarPassWordEmpleadoGeneral) & "," _
                                    & Trim(mvarStrFormularioAutorizacion) & "," _
                                    , "" _
                                    , "OpcionesUsuarios" _
                                    , 2 _
                                    , sqlConnDefault _
                                    )
        If vlocValores = True Then
            mvarModDescrip = True
        End If


        Return ""
    End Function

    ''' <summary>
    ''' Finds the DataView position of the row whose sort key exactly equals the search values. A
    ''' comma-terminated bdvStrIndice means a composite key whose values come from a
    ''' comma-terminated bdvArgumentoBusqueda; otherwise bdvStrIndice is a single column name. A
    ''' DataTable.Select with &gt;= filters first checks that some row lies at or after the key, and
    ''' only then does DataView.Find look for the exact key. The result is 0 for no match, for an
    ''' error and for a match at position 0 alike.
    ''' </summary>
    Function BuscarRowsDsExacto(ByVal bdvStrIndice As String, ByVal bdvArgumentoBusqueda As String, _
                                 ByVal bdvDataView As DataView, ByVal bdvDataTable As DataTable) As Integer

        Dim ine As Integer
        Dim ld As Integer
        Dim ldrFilold As Integer
        Dim ldrCiclo As Integer
        Dim dtr As DataRow

        For Each dtr In bdvDataView.Table.Rows
            ldrCiclo = ldrCiclo + 1
            If ldrCiclo >= 10 Then Exit For
        Next

        Dim ldrRowsTabla As Integer
        Dim vlocvalores() As Object

        Dim carac1 As Char

        Dim vlcStrCampos As String = ""
        Dim vlcColsIndex As Integer = 0


        Dim vlcValores() As String = New String(100) {}
        Dim vlcCampos() As String = New String(100) {}
        Dim vlcTipoCampos() As String = New String(100) {}
        Dim vlcStrArgumentosSelect As String
        Dim vlcStrIndice As String
        Dim vlcSTRValor As String = ""
        Dim drows() As Data.DataRow
        Dim i As Integer
        Dim LRow As DataRow
        ' Composite branch: index "Codigo,Sucursal," with arguments "A10,02," gives the sort
        ' "Codigo,Sucursal" and the filter "Codigo>='A10' AND Sucursal>='02'".
        If Right(bdvStrIndice.ToString.Trim, 1) = "," Then

            ldrRowsTabla = 0
            For Each carac1 In bdvStrIndice.ToString.Trim

                If carac1.ToString = "," Then
                    vlcCampos(ldrRowsTabla) = vlcSTRValor
                    vlcStrCampos = vlcStrCampos & vlcSTRValor & ","


                    ldrRowsTabla = ldrRowsTabla + 1
                    vlcSTRValor = ""
                Else
                    vlcSTRValor = vlcSTRValor + carac1
                End If


            Next
            ' The trailing comma is dropped so the list can serve as a Sort expression.
            If Right(vlcStrCampos.ToString.Trim, 1) = "," Then vlcStrCampos = Left(vlcStrCampos.ToString.Trim, Len(vlcStrCampos.ToString.Trim) - 1)
            vlcStrArgumentosSelect = ""

            ldrRowsTabla = 0
            vlcSTRValor = ""
            For Each carac1 In bdvArgumentoBusqueda.ToString.Trim
                If carac1.ToString = "," Then
                    vlcValores(ldrRowsTabla) = vlcSTRValor

                    ' Single quotes in a value are doubled so the value stays inside the filter
                    ' literal; each value is paired with the field at the same position.
                    vlcStrArgumentosSelect = vlcStrArgumentosSelect & vlcCampos(ldrRowsTabla) & ">='" & vlcValores(ldrRowsTabla).Replace("'", "''") & "' AND "

                    ldrRowsTabla = ldrRowsTabla + 1
                    vlcSTRValor = ""
                Else
                    vlcSTRValor = vlcSTRValor + carac1
                End If

            Next
            ' Trim removes the final space of " AND ", and then the last three characters are cut;
            ' the space left behind is trimmed when the filter is used.
            If Right(vlcStrArgumentosSelect.Trim, 3) = "AND" Then vlcStrArgumentosSelect = Left(vlcStrArgumentosSelect.Trim, Len(vlcStrArgumentosSelect.Trim) - 3)
            If Right(bdvStrIndice.ToString.Trim, 1) = "," Then vlcStrIndice = Left(bdvStrIndice.ToString.Trim, Len(bdvStrIndice.ToString.Trim) - 1)
            ' i is the highest index of the key array, giving one slot per parsed value.
            i = ldrRowsTabla - 1


        Else


            ' Single-column branch: the filter compares against the upper-cased argument, while
            ' the Find key further down uses the argument trimmed but in its original case.
            vlcStrArgumentosSelect = "" & bdvStrIndice.ToString.Trim + " >= '" & bdvArgumentoBusqueda.ToString.Trim.ToUpper.Replace("'", "''") & "'"
            vlcStrCampos = bdvStrIndice.ToString.Trim
            i = 0

        End If

        ' DataView.Find needs exactly one key value per sort column, so the number of values must
        ' match the number of index fields; otherwise Find throws and the Catch reports it.
        ReDim vlocvalores(i)
        Try

            ' Find searches on the view's Sort columns, and this Sort stays on the caller's
            ' DataView after the method returns.
            bdvDataView.Sort = vlcStrCampos

            ' The Select runs on bdvDataTable, not on the view, and acts only as a gate: its rows
            ' are used just to check that at least one exists.
            drows = bdvDataTable.Select(vlcStrArgumentosSelect.Trim _
                        , vlcStrCampos.Trim _
                        , DataViewRowState.CurrentRows)

            If drows.Length > 0 Then
                If ldrRowsTabla > 0 Then
                    For ldrFilold = 0 To ldrRowsTabla - 1
                        vlocvalores(ldrFilold) = vlcValores(ldrFilold)
                    Next
                Else

                    vlocvalores(0) = bdvArgumentoBusqueda.ToString.Trim

                End If

                ld = bdvDataView.Find(vlocvalores)

                ' Find returns -1 when no row has exactly these key values, and that case falls
                ' through to the default result of 0.
                If ld < 0 Or ld > bdvDataView.Count Then
                    ine = 0
                    GoTo salir1
                End If
                LRow = bdvDataView.Item(ld).Row

                Return (ld)
            End If

        Catch myerror As Exception

            ' The legacy Err text and the exception message are both shown before the method
            ' returns 0.
            MsgBox(Err.Description)
            MessageBox.Show(myerror.Message)
            GoTo salir1
        End Try

salir1:
        Return (ine)
    End Function


    ''' <summary>
    ''' Copies rows from the first table of ccddsOrigen into the first table of ccddsDestino,
    ''' matching columns by name. With ccdUsarSql set, the origin is first filled from ccdSqlString
    ''' over ccdSqlConexion; otherwise the origin must already hold the rows. The method always
    ''' returns an empty string.
    ''' </summary>
    Function CopiarContenidoDatasetsLocal(ByVal ccddsOrigen As DataSet, _
                                      ByVal ccddsDestino As DataSet, _
                                      ByVal ccdSqlString As String, _
                                      ByVal ccdUsarSql As Boolean, _
                                      ByVal ccdSqlConexion As SqlClient.SqlConnection) As String

        Dim sdaOrigen As SqlClient.SqlDataAdapter
        Dim drx As DataRow
        Dim dcx As DataColumn
        Dim ccdCamposinsert(1) As String
        Dim ccdCamposValues(1) As Object
        Dim ccdTotalItm As Integer

        ' The destination is passed to LimpiarDataSet before anything else, even when an empty SQL
        ' text makes the method return early.
        LimpiarDataSet(ccddsDestino)

        'Primero copia el contenido del sql hacia el dataset2
        If ccdUsarSql Then
            ' An empty SQL text with ccdUsarSql set returns before any copying takes place.
            If ccdSqlString <> "" Then
                sdaOrigen = New SqlClient.SqlDataAdapter(ccdSqlString, ccdSqlConexion)

                ' Errors here reach the caller, after the connection is closed. The connection must be
                ' closed on entry.
                ccdSqlConexion.Open()
                Try
                    sdaOrigen.Fill(ccddsOrigen)
                Finally
                    ccdSqlConexion.Close()
                End Try

            Else
                Return ""
            End If
        End If

        Try


            ' Only Tables(0) of each DataSet is used, and each origin row leads to one insert
            ' call.
            For Each drx In ccddsOrigen.Tables(0).Rows

                ccdTotalItm = 0

                For Each dcx In ccddsOrigen.Tables(0).Columns

                    ' The name and value arrays are resized for each column, so slots 0 to
                    ' ccdTotalItm-1 hold matching pairs in column order.
                    ReDim Preserve ccdCamposinsert(ccdTotalItm)
                    ReDim Preserve ccdCamposValues(ccdTotalItm)

                    ' A column is copied only when its value is not null or empty, its name is not
                    ' ID in any casing, and BuscarCamposDataSet accepts it for the destination
                    ' table. And and AndAlso share precedence, so BuscarCamposDataSet runs only
                    ' after both earlier tests pass.
                    If Not String.IsNullOrEmpty(drx(dcx.ToString).ToString.ToUpper) And _
                       dcx.ToString.Trim.ToUpper <> "ID" AndAlso _
                       BuscarCamposDataSet(ccddsDestino, _
                                            ccddsDestino.Tables(0).TableName.Trim, _
                                            dcx.ToString) Then


                        ccdCamposinsert(ccdTotalItm) = dcx.ToString.Trim
                        ccdCamposValues(ccdTotalItm) = drx(dcx.ToString)
                        ccdTotalItm += 1

                    End If

                Next

                ' The names and values are passed as arrays paired by index, in one
                ' InsertarDataSetDirect call per origin row.
                InsertarDataSetDirect(ccdCamposinsert, _
                                    ccdCamposValues, _
                                    ccddsDestino.Tables(0).TableName.Trim, _
                                    ccddsDestino)

                ccdCamposinsert.Initialize()
                ccdCamposValues.Initialize()

            Next

        Catch ex As Exception
            ' An exception stops the loop, so rows copied before it stay in the destination and
            ' later rows are skipped; the caller still receives an empty string.
            MsgBox(" El error fue copiando de un dataset a otro.")
            MsgBox("Error, Copiando dataset Origen al Destino." & Err.Description, MsgBoxStyle.Critical)
        End Try

        Return ""
    End Function

End Class
