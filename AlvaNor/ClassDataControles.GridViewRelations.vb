Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Binds the grid to one member of the data set. When rgvBoolEstilo is True, it also replaces
    ''' the grid's table styles with one built from the lists. Titles, sizes and fields are split on
    ''' commas, formats on semicolons, and the i-th entry of each list belongs to the i-th field. An
    ''' entry counts only when a separator follows it, so every list must end with its separator:
    ''' "Id,Nombre," gives two fields, "Id,Nombre" gives one.
    ''' </summary>
    Public Sub RellenarGridsVistaRelation(ByVal rgvGrids As DataGrid, ByVal rgvDataSet As DataSet, ByVal rgvDataMember As String, ByVal rgvSTRTabla As String, ByVal rgStrCampos As String, ByVal rgStrTituloCampos As String, ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
     ByVal rgstrIndiceParametro As String, ByVal rgvBoolEstilo As Boolean)

        Dim resp As String
        'Variable para guardar el numero de campos
        Dim arrTitulos(100) As String
        Dim arrSize(100) As String
        Dim arrFormat(100) As String
        Dim arrPos(100) As String
        resp = ""
        'Variable para ir leyendo cada caracter del campo
        Dim cont, cont2 As Integer
        Dim caracter As Char
        'Se declara una variable para los estilos del grid
        Dim gridStyle As DataGridTableStyle
        Dim i As Integer
        Dim dgc As DataGridTextBoxColumn
        Dim aTit As String
        Dim sCampo As String



        Try
            ' The data source is set before the style is built. If building the style fails, the
            ' grid stays bound and keeps its earlier table styles.
            rgvGrids.DataSource = rgvDataSet
            rgvGrids.DataMember = rgvDataMember
            If rgvBoolEstilo = True Then

                'Se crea un nuevo estilo
                gridStyle = New DataGridTableStyle
                ' The style is applied only to a list whose name equals this mapping name.
                gridStyle.MappingName = rgvSTRTabla
                caracter = ""
                aTit = ""
                sCampo = ""
                i = 0
                cont = 0
                cont2 = 0
                i = 0
                aTit = ""

                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrTituloCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        ' The arrays hold 101 entries (0 to 100). A 102nd entry throws, and the
                        ' catch below reports it.
                        arrTitulos(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrSizeCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        arrSize(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrFormatoCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = ";" Then
                        arrFormat(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                sCampo = ""
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        dgc = New DataGridTextBoxColumn
                        dgc.TextBox.Enabled = False
                        dgc.MappingName = aTit
                        dgc.HeaderText = arrTitulos(i)
                        ' The size text is converted to Integer here, so a non-numeric entry
                        ' throws and aborts the whole style. A field with no matching size entry
                        ' gets Nothing, which converts to 0.
                        dgc.Width = arrSize(i)
                        dgc.TextBox.ReadOnly = True

                        ' A missing format entry is Nothing, which VB compares equal to "", so the
                        ' column keeps its default format.
                        If arrFormat(i) <> "" Then
                            dgc.Format = arrFormat(i)
                        End If
                        gridStyle.GridColumnStyles.Add(dgc)
                        dgc = Nothing
                        i = i + 1
                        aTit = ""
                    Else

                        aTit = aTit & caracter
                    End If

                Next
                'se asigna el estilo al grid
                rgvGrids.TableStyles.Clear()
                rgvGrids.TableStyles.Add(gridStyle)

            End If

            rgvGrids.Show()
        Catch ex As Exception

            MessageBox.Show("error en Rellenar grid vista " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as RellenarGridsVistaRelation, but the style's mapping name is fixed as "A". The
    ''' style is therefore applied only when the bound list has that name.
    ''' </summary>
    Public Sub RellenarGridsVistaRelationGP(ByVal rgvGrids As DataGrid, ByVal rgvDataSet As DataSet, ByVal rgvDataMember As String, ByVal rgStrCampos As String, ByVal rgStrTituloCampos As String, ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, ByVal rgvBoolEstilo As Boolean)


        Dim resp As String
        'Variable para guardar el numero de campos
        Dim arrTitulos(100) As String
        Dim arrSize(100) As String
        Dim arrFormat(100) As String
        Dim arrPos(100) As String
        resp = ""
        'Variable para ir leyendo cada caracter del campo
        Dim cont, cont2 As Integer
        Dim caracter As Char
        'Se declara una variable para los estilos del grid
        Dim gridStyle As DataGridTableStyle
        Dim i As Integer
        Dim dgc As DataGridTextBoxColumn
        Dim aTit As String
        Dim sCampo As String

        Try
            rgvGrids.DataSource = rgvDataSet
            rgvGrids.DataMember = rgvDataMember
            If rgvBoolEstilo = True Then

                'Se crea un nuevo estilo
                gridStyle = New DataGridTableStyle
                gridStyle.MappingName = "A"
                caracter = ""
                aTit = ""
                sCampo = ""
                i = 0
                cont = 0
                cont2 = 0
                i = 0
                aTit = ""

                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrTituloCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        arrTitulos(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrSizeCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        arrSize(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrFormatoCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = ";" Then
                        arrFormat(i) = aTit
                        i = i + 1
                        aTit = ""
                    Else 'Sino concatenamos el caracter al nombre del campo
                        aTit = aTit & caracter
                    End If
                Next
                sCampo = ""
                i = 0
                aTit = ""
                'recorremos la cadena para ir extrayendo los caracteres
                For Each caracter In rgStrCampos.ToString()
                    'Alcontrar el caracter separador asignamos el campo 
                    'al array y aumentamos el contador
                    If caracter.ToString() = "," Then
                        dgc = New DataGridTextBoxColumn
                        dgc.TextBox.Enabled = False
                        dgc.MappingName = aTit
                        dgc.HeaderText = arrTitulos(i)
                        dgc.Width = arrSize(i)
                        dgc.TextBox.ReadOnly = True

                        If arrFormat(i) <> "" Then
                            dgc.Format = arrFormat(i)
                        End If
                        gridStyle.GridColumnStyles.Add(dgc)
                        dgc = Nothing
                        i = i + 1
                        aTit = ""
                    Else

                        aTit = aTit & caracter
                    End If

                Next
                'se asigna el estilo al grid
                rgvGrids.TableStyles.Clear()
                rgvGrids.TableStyles.Add(gridStyle)

            End If

            rgvGrids.Show()
        Catch ex As Exception


            MessageBox.Show("error en Rellenar grid vista " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Builds a SELECT for rvcStrTabla, fills rcvDataSetLlenar (table named rvcStrTabla) and rcvDtb
    ''' with it, then shows the rows through rcvDv. Only argument values travel as parameters; the
    ''' table, field names, select list and comparison operators are pasted into the SQL text as
    ''' given. Argument types are looked up in rcvDs by BuscarTiposdeCampos.
    ''' </summary>
    Public Sub RellenarGridDataSetSql(ByVal rvcStrTabla As String, ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, ByVal rvcStrArgumentoBusquedaTabla As String, ByVal rvcStrComparacionBusquedaTabla As String, ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDataSetLlenar As DataSet, ByVal rcvDs As DataSet, ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, ByVal rcvStrConexion As SqlConnection)
        'Grupo: funcion 38, Enviar a servidor SQL 


        Dim dap As SqlDataAdapter
        Dim parametrosConsulta As New System.Collections.Generic.List(Of SqlParameter)
        Dim ResultString As String = ""
        Dim arrArgumentoBusquedaTabla(), arrIndiceArgumentoTabla(), arrComparacionBusquedaTabla() As String
        Dim caracter As Char
        Dim cont As Integer
        Dim aTit, rvcStrStrTiposOk, tipodearg, aTitNoBol, rvcavalue As String
        rvcStrStrTiposOk = ""
        caracter = ""
        arrIndiceArgumentoTabla = New String(100) {}
        arrArgumentoBusquedaTabla = New String(100) {}
        arrComparacionBusquedaTabla = New String(100) {}
        cont = 0
        aTit = ""
        rvcavalue = ""
        Try
            If rcvBoolUsarWhereConsulta = True Then
                'Si Utilizamos una consulta con where

                ResultString = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla


                ResultString = ResultString.Trim & " where "
                'Verificamos si es uno o mas los Argumentos con los uqe se hace la consulta
                If VB.Right(rvcStrIndiceArgumentoTabla.ToString().Trim, 1) = "," Then
                    cont = 0
                    'recorremos la cadena para ir extrayendo los caracteres
                    For Each caracter In rvcStrIndiceArgumentoTabla.ToString()
                        'Alcontrar el caracter separador asignamos el campo 
                        'al array y aumentamos el contador
                        If caracter.ToString() = "," Then
                            arrIndiceArgumentoTabla(cont) = Trim(aTit)
                            cont = cont + 1
                            aTit = ""

                        Else 'Sino concatenamos el caracter al nombre del campo
                            aTit = aTit & caracter
                        End If
                    Next
                    'Comparachones para usar en los argumentos
                    cont = 0
                    aTit = ""
                    'recorremos la cadena para ir extrayendo los caracteres
                    For Each caracter In rvcStrComparacionBusquedaTabla.ToString().Trim()
                        'Alcontrar el caracter separador asignamos el campo 
                        'al array y aumentamos el contador
                        If caracter.ToString() = "," Then
                            arrComparacionBusquedaTabla(cont) = Trim(aTit)
                            cont = cont + 1
                            aTit = ""

                        Else 'Sino concatenamos el caracter al nombre el argumento a usar en la busqueda
                            aTit = aTit & caracter
                        End If
                    Next
                    'Argumentos a usar en la largumentos de busquedaos con los uqe se hace la consulta
                    cont = 0
                    For Each caracter In rvcStrArgumentoBusquedaTabla.ToString()
                        'Alcontrar el caracter separador asignamos el campo 
                        'al array y aumentamos el contador
                        If caracter.ToString() = "," Then
                            arrArgumentoBusquedaTabla(cont) = aTit
                            'Obtenemos el tipo de dato correspondiente al argumento
                            rvcStrStrTiposOk = BuscarTiposdeCampos(rcvDs, rvcStrTabla, arrIndiceArgumentoTabla(cont).Trim)

                            ' A type outside the six handled names adds no condition for that
                            ' field.
                            tipodearg = rvcStrStrTiposOk.Trim().ToUpper
                            If tipodearg = "SYSTEM.STRING" Then
                                ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + AgregarParametroConsulta(parametrosConsulta, arrArgumentoBusquedaTabla(cont).Trim) + " and "
                            ElseIf tipodearg = "SYSTEM.DOUBLE" Then
                                ' Bad number text throws here, as does an Int16 outside -32768 to
                                ' 32767, and control goes to the catch below.
                                ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + AgregarParametroConsulta(parametrosConsulta, Double.Parse(arrArgumentoBusquedaTabla(cont).Trim, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture)) + " and "
                            ElseIf tipodearg = "SYSTEM.INT32" Then
                                ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + AgregarParametroConsulta(parametrosConsulta, Integer.Parse(arrArgumentoBusquedaTabla(cont).Trim, System.Globalization.CultureInfo.InvariantCulture)) + " and "
                            ElseIf tipodearg = "SYSTEM.INT16" Then
                                ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + AgregarParametroConsulta(parametrosConsulta, Short.Parse(arrArgumentoBusquedaTabla(cont).Trim, System.Globalization.CultureInfo.InvariantCulture)) + " and "
                            ElseIf tipodearg = "SYSTEM.BOOLEAN" Then
                                If arrArgumentoBusquedaTabla(cont).Trim.ToUpper() = "FALSE" Then
                                    ' Boolean values are written as the literal 0 or 1, not as a
                                    ' parameter, so only these four fixed spellings reach the SQL
                                    ' text. Any other Boolean value adds no condition.
                                    ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + "0" + " and "

                                ElseIf arrArgumentoBusquedaTabla(cont).Trim.ToUpper() = "TRUE" Then
                                    ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + "1" + " and "

                                ElseIf arrArgumentoBusquedaTabla(cont).Trim.ToUpper() = "0" Then
                                    ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + "0" + " and "
                                ElseIf arrArgumentoBusquedaTabla(cont).Trim.ToUpper() = "1" Then
                                    ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + "1" + " and "

                                End If

                            ElseIf tipodearg = "SYSTEM.DATETIME" Then
                                ' Convert.ToDateTime reads the text with the current culture.
                                ' .Date drops the time part before the value is sent.
                                ResultString = ResultString + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + arrComparacionBusquedaTabla(cont).ToString().Trim + AgregarParametroConsulta(parametrosConsulta, Convert.ToDateTime(arrArgumentoBusquedaTabla(cont).Trim).Date) + " and "
                            End If
                            ' Fields of Boolean type are left out of this list.
                            If rvcStrStrTiposOk.Trim.ToUpper <> "SYSTEM.BOOLEAN" Then
                                'Campos que se usaron en los argumentos para no repetirlos en el order by 
                                rvcavalue = rvcavalue + rvcStrTabla + "." + arrIndiceArgumentoTabla(cont).ToString().Trim + ","
                            End If

                            cont = cont + 1
                            aTit = ""



                        Else 'Sino concatenamos el caracter al nombre del campo
                            aTit = aTit & caracter
                        End If
                    Next
                    ' Every condition ends in " and ", and after Trim the last one ends in "and",
                    ' which is cut off. For example "... where T.Id=@p0 and" becomes "... where
                    ' T.Id=@p0 ".
                    If VB.Right(ResultString.Trim, 3) = "and" Then
                        ResultString = VB.Left(ResultString.Trim, Len(ResultString.Trim) - 3)

                    End If
                    'Verificamos que no sean campos que ya pusimos en algun Argumento
                    'Para que no lo ordene dos veces
                    If rvcavalue.Trim <> "" Then
                        If VB.Right(rvcavalue.Trim, 1) = "," Then

                            rvcavalue = VB.Left(rvcavalue.Trim, Len(rvcavalue.Trim) - 1)
                        End If
                        ResultString = ResultString.Trim & " order by  " + rvcStrIndiceTabla
                    Else
                        ResultString = ResultString.Trim & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla
                    End If

                Else  'diferente de cero
                    ' In the single-argument form the whole field, comparison and value strings
                    ' are used as one. The comparison is not trimmed, so its spacing goes into the
                    ' SQL as given.
                    aTitNoBol = BuscarTiposdeCampos(rcvDs, rvcStrTabla, rvcStrIndiceArgumentoTabla)
                    rvcStrStrTiposOk = aTitNoBol.Trim().ToUpper
                    'creamos la condicion para en sql server
                    If rvcStrStrTiposOk = "SYSTEM.STRING" Then
                        ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + AgregarParametroConsulta(parametrosConsulta, Trim(rvcStrArgumentoBusquedaTabla))
                    ElseIf rvcStrStrTiposOk = "SYSTEM.DOUBLE" Then
                        ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + AgregarParametroConsulta(parametrosConsulta, Double.Parse(Trim(rvcStrArgumentoBusquedaTabla), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture))
                    ElseIf rvcStrStrTiposOk = "SYSTEM.INT32" Then
                        ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + AgregarParametroConsulta(parametrosConsulta, Integer.Parse(Trim(rvcStrArgumentoBusquedaTabla), System.Globalization.CultureInfo.InvariantCulture))
                    ElseIf rvcStrStrTiposOk = "SYSTEM.INT16" Then
                        ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + AgregarParametroConsulta(parametrosConsulta, Short.Parse(Trim(rvcStrArgumentoBusquedaTabla), System.Globalization.CultureInfo.InvariantCulture))
                    ElseIf rvcStrStrTiposOk = "SYSTEM.BOOLEAN" Then
                        If rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "FALSE" Then
                            ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + "0"
                        ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "TRUE" Then
                            ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + "1"
                        ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "0" Then
                            ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + "0"
                        ElseIf rvcStrArgumentoBusquedaTabla.Trim.ToUpper = "1" Then
                            ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + "1"
                        End If
                    ElseIf rvcStrStrTiposOk = "SYSTEM.DATETIME" Then
                        ResultString = ResultString + rvcStrTabla + "." + rvcStrIndiceArgumentoTabla + rvcStrComparacionBusquedaTabla + AgregarParametroConsulta(parametrosConsulta, Convert.ToDateTime(rvcStrArgumentoBusquedaTabla.Trim).Date)
                    End If
                    If aTitNoBol.Trim.ToUpper <> "SYSTEM.BOOLEAN" Then

                        ResultString = ResultString & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla

                    Else
                        ResultString = ResultString & " order by " & rvcStrTabla & "." & rvcStrIndiceTabla
                    End If

                End If
            Else
                ' Si Utilizamos una consulta sin where
                ResultString = "SELECT " & rvcStrCamposTablaSelect & " FROM " & rvcStrTabla & " order by " & rvcStrIndiceTabla


            End If

            If rvcStrTabla.ToString.ToUpper.Trim = "ARTPEDCOMP" Then


            End If


        Catch ex As Exception
            MsgBox("ERROR FORMANDO EL SQL " & Err.Description)
            rcvStrConexion.Close()
            MessageBox.Show(" En Rellenar vista Consulta  " + ex.Message)
            Return

        End Try

        ' Parameters are attached after the text is complete; their @p names match the
        ' placeholders already written into it.
        dap = New SqlDataAdapter(ResultString, rcvStrConexion)
        For Each parametro As SqlParameter In parametrosConsulta
            dap.SelectCommand.Parameters.Add(parametro)
        Next
        Try
            ' The connection is opened once so both Fill calls share it. Fill leaves a connection
            ' that was already open still open, hence the explicit Close. Each Fill runs the query
            ' again.
            rcvStrConexion.Open()
            ' Fill adds rows to an existing table of that name instead of replacing it. Repeated
            ' calls pile up rows unless the caller clears the table.
            dap.Fill(rcvDataSetLlenar, rvcStrTabla)
            dap.Fill(rcvDtb)
            rcvStrConexion.Close()
            rcvDv.Table = rcvDataSetLlenar.Tables(rvcStrTabla)
            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)
        Catch ex As Exception
            MsgBox("ERROR RELLENANDO EL GRID " & Err.Description)
            rcvStrConexion.Close()
            MessageBox.Show(" En Rellenar vista Consulta  " + ex.Message)

        End Try
    End Sub

    Private Function AgregarParametroConsulta(ByVal lista As System.Collections.Generic.List(Of SqlParameter), ByVal valor As Object) As String
        Dim nombre As String = "@p" & lista.Count.ToString()
        lista.Add(New SqlParameter(nombre, valor))
        Return nombre
    End Function

#Region "RellenarVistaConsultaStations"

    ''' <summary>
    ''' Fills the grid from an ODBC procedure call. A non-blank rvcSearchValue runs the
    ''' five-argument search procedure; a blank one runs the list procedure with no arguments.
    ''' rvcSearchValue must not be Nothing, because the Trim below runs outside any Try.
    ''' </summary>
    Public Sub RellenarVistaConsultaStations(ByVal rvcStrTabla As String, ByVal rvcStrIndiceTabla As String, ByVal rvcStrIndiceArgumentoTabla As String, ByVal rvcStrArgumentoBusquedaTabla As String, ByVal rvcStrComparacionBusquedaTabla As String, ByVal rvcStrCamposTabla As String, ByVal rvcStrCamposTablaSelect As String, ByVal rvcStrTitulosColumnasTabla As String, ByVal rvcStrSizeColumnasTabla As String, ByVal rvcStrFormatoColumnasTabla As String, ByVal rcvDs As DataSet, ByVal rcvDtb As DataTable, ByVal rcvDv As DataView, ByVal dgrdGrid As DataGrid, ByVal rcvSetearStilo As Boolean, ByVal rcvBoolUsarWhereConsulta As Boolean, ByVal rvcSearchValue As String, ByVal rvcSearchField As String, ByVal rcvStrConexion As Odbc.OdbcConnection)

        Dim SipUsers As Odbc.OdbcCommand
        Dim SipUsersAdapter As Odbc.OdbcDataAdapter
        Dim ResultString As String = ""
        Dim arrArgumentoBusquedaTabla(), arrIndiceArgumentoTabla(), arrComparacionBusquedaTabla() As String
        Dim caracter As Char
        Dim cont As Integer
        Dim aTit, aTitNoBol As String
        Dim rvcStrStrTiposOk As String = ""

        caracter = ""
        arrIndiceArgumentoTabla = New String(100) {}
        arrArgumentoBusquedaTabla = New String(100) {}
        arrComparacionBusquedaTabla = New String(100) {}
        cont = 0
        aTitNoBol = ""
        aTit = ""
        'Antes que nada formamos el Sql de consulta
        If rvcSearchValue.Trim <> "" Then
            ResultString = "{call spGetSQLTablesDetailFieldsParam(?,?,?,?,?)}"

        Else
            ResultString = "{call spGetSQLdtCfcabn35115lst}"
        End If


        ' With the ODBC call escape, each ? is bound by position, not by name. The Add calls below
        ' must stay in the order of the procedure's arguments.
        SipUsers = New Odbc.OdbcCommand(ResultString, rcvStrConexion)
        SipUsers.CommandType = CommandType.StoredProcedure
        If rvcSearchValue.Trim <> "" Then
            Try
                'Confirmaciones de Tablas 
                Dim tblName As Odbc.OdbcParameter = SipUsers.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 128)
                tblName.Value = rvcStrTabla.Trim()
                Dim tblFieldSelect As Odbc.OdbcParameter = SipUsers.Parameters.Add("@tblFieldSelect", Odbc.OdbcType.NVarChar, 1280)
                tblFieldSelect.Value = "*"
                Dim tblFieldWhere As Odbc.OdbcParameter = SipUsers.Parameters.Add("@tblFieldWhere", Odbc.OdbcType.NVarChar, 128)
                tblFieldWhere.Value = rvcSearchField.Trim()
                Dim tblValueWhere As Odbc.OdbcParameter = SipUsers.Parameters.Add("@tblValueWhere", Odbc.OdbcType.NVarChar, 160)
                ' The search value goes in untrimmed, unlike the table and field names.
                tblValueWhere.Value = rvcSearchValue
                Dim tblOrder As Odbc.OdbcParameter = SipUsers.Parameters.Add("@tblOrder", Odbc.OdbcType.NVarChar, 128)
                tblOrder.Value = "id"

            Catch ex As Exception
                SipUsers.Dispose()
                rcvStrConexion.Close()
                Return
            End Try

        End If
        SipUsersAdapter = New Odbc.OdbcDataAdapter
        SipUsersAdapter.SelectCommand = SipUsers
        ' rcvDs is passed ByVal, so this new DataSet never reaches the caller. The results come
        ' back only through rcvDtb and rcvDv.
        rcvDs = New DataSet
        Try
            rcvStrConexion.Open()
            SipUsersAdapter.Fill(rcvDs, rvcStrTabla)
            SipUsersAdapter.Fill(rcvDtb)
            rcvStrConexion.Close()
            rcvDv.Table = rcvDs.Tables(rvcStrTabla)
            RellenarGridsVistas(dgrdGrid, rcvDv, rvcStrTabla, rvcStrCamposTabla, rvcStrTitulosColumnasTabla, rvcStrSizeColumnasTabla, rvcStrFormatoColumnasTabla, rvcStrIndiceTabla, rcvSetearStilo)
        Catch ex As Exception
            rcvStrConexion.Close()
            ' The log file sits in the process's current directory, which can change while the
            ' program runs. Errors in this step are logged, not shown.
            UpdateLog("Error 1500010 " + ex.Message, VB.FileSystem.CurDir().Trim + "\" + "Logfile.txt")
        End Try

    End Sub

#End Region

End Class
