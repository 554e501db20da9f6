' Binds Windows Forms DataGrid controls to rows from SQL Server, to a DataSet the caller already
' holds, or to a DataView, and can swap the grid's default layout for a read-only table style.
' Every method shares one style-building pattern: titles and widths are split on commas, formats
' on semicolons, and the field list on commas, and the Nth entry of each list describes the Nth
' column. RellenarGrids and RellenarGridsBusqueda open the connection they are given, fill a new
' DataSet, close the connection and bind the grid. The other methods only bind data the caller
' supplies. Exceptions are caught and shown in a message box, not passed back to the caller.
Option Explicit On 
Imports System.Data.SqlClient
Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Fills rgGrids with a fresh query of rgSTRTabla, sorted by rgstrIndiceParametro. When
    ''' rgBoolEstilo is True, it also builds a read-only table style from the field, header, width
    ''' and format lists. Those four lists are matched by position: the Nth field gets the Nth
    ''' header, width and format.
    ''' </summary>
    Public Sub RellenarGrids(ByVal rgGrids As System.Windows.Forms.DataGrid, _
    ByVal rgSTRTabla As String, ByVal rgStrCampos As String, ByVal rgStrTituloCampos As String, _
    ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
    ByVal rgstrIndiceParametro As String, ByVal rgBoolEstilo As Boolean, _
    ByVal rgStrConexion As System.Data.SqlClient.SqlConnection)

        ' Each array has slots 0 to 100, so each list can hold at most 101 entries; any more
        ' raises an exception, which the Catch below reports.
        Dim rgStrCampo(100) As String
        Dim rgStrSize(100) As String
        Dim rgStrFormato(100) As String
        Dim rgstrSql As String
        Dim rgStrDesde() As String
        ReDim rgStrDesde(100)

        ' The field list must end with a comma, because Left drops its last character:
        ' "codigo,nombre," becomes "SELECT codigo,nombre FROM t order by codigo". The column loop
        ' further down also emits a field only when it reaches a comma.
        If rgStrCampos <> "" Then
            rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla & _
                       " order by " & rgstrIndiceParametro
        Else
            ' With an empty field list every column is selected; if a style is requested it gets
            ' no column styles, since the column loop has nothing to read.
            rgstrSql = "SELECT * FROM " & rgSTRTabla & _
                       " order by  " & rgstrIndiceParametro
        End If

        ' The connection must be closed when passed in, because SqlConnection.Open on an open
        ' connection throws and the Catch then reports it instead of filling.
        Dim rgSDATabla As New SqlDataAdapter(rgstrSql, rgStrConexion)
        Dim rgDSTablas As New DataSet
        Try
            rgStrConexion.Open()

            ' Fill names the DataTable after rgSTRTabla, which is why DataMember and the style's
            ' MappingName below use that same string.
            rgSDATabla.Fill(rgDSTablas, rgSTRTabla)
            ' The connection is closed as soon as the rows are loaded; from here on the grid reads
            ' only the in-memory DataSet.
            rgStrConexion.Close()

            ' A new DataSet is built on every call, so rows from an earlier fill are replaced, not
            ' merged.
            rgGrids.DataSource = rgDSTablas
            rgGrids.DataMember = rgSTRTabla

            ' With rgBoolEstilo False, the grid keeps its default columns and headers, and the four
            ' lists are ignored.
            If rgBoolEstilo = True Then
                Dim tablaGrid As New DataGridTableStyle()
                ' The grid applies a table style only to the list whose name equals MappingName,
                ' here the table name given to Fill.
                tablaGrid.MappingName = rgSTRTabla
                Dim rgstrCaracter As Char
                Dim rgStrTexto As String
                Dim rgIntIteraciones As Integer
                Dim rgIntIteraciones2 As Integer
                Dim rgIntTamanoCarrera As Integer
                rgIntIteraciones = 0
                rgIntIteraciones2 = 0
                rgIntTamanoCarrera = 0
                rgStrTexto = ""
                ' Builds each title one character at a time and stores it when a comma arrives.
                ' "Code,Name," gives rgStrCampo(0) = "Code" and rgStrCampo(1) = "Name". Text after
                ' the last comma is never stored, so "Code,Name" yields only "Code".
                For Each rgstrCaracter In rgStrTituloCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrCampo(rgIntTamanoCarrera) = rgStrTexto
                        rgIntTamanoCarrera += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If


                Next

                rgIntTamanoCarrera = 0
                rgStrTexto = ""
                ' Widths are split the same way and kept as text; each must be an integer string,
                ' because the column loop converts it with CType.
                For Each rgstrCaracter In rgStrSizeCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrSize(rgIntTamanoCarrera) = rgStrTexto
                        rgIntTamanoCarrera += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If


                Next

                rgIntTamanoCarrera = 0
                rgStrTexto = ""
                ' Formats are split on semicolons, so a format such as "#,##0.00" can contain
                ' commas. An empty entry, as in ";dd/MM/yyyy;", leaves the first column without a
                ' format and gives the second one "dd/MM/yyyy".
                For Each rgstrCaracter In rgStrFormatoCampos.ToString
                    If rgstrCaracter.ToString = ";" Then
                        rgStrFormato(rgIntTamanoCarrera) = rgStrTexto
                        rgIntTamanoCarrera += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next

                Dim rgStrTexto2 As String
                rgStrTexto2 = ""
                rgIntTamanoCarrera = 0
                rgStrTexto = ""

                ' Reads the field list again and creates one column each time a comma ends a name;
                ' the counter selects the title, width and format at the same position. With
                ' fields "id,fecha,", titles "Id,Date,", widths "40,90," and formats
                ' ";dd/MM/yyyy;", column id gets header Id and width 40, and fecha gets Date, 90
                ' and that format. Spaces are kept, so "id, fecha," maps to " fecha".
                For Each rgstrCaracter In rgStrCampos.ToString

                    If rgstrCaracter.ToString = "," Then
                        Dim StylediiCol As New System.Windows.Forms.DataGridTextBoxColumn
                        ' Both the disabled and the read-only flag are set on the cell's edit box,
                        ' so a click on a cell cannot start an edit.
                        StylediiCol.TextBox.Enabled = False
                        StylediiCol.MappingName = rgStrTexto
                        StylediiCol.HeaderText = rgStrCampo(rgIntTamanoCarrera)
                        ' A width that is not a number raises an exception here. Because the
                        ' grid's styles are replaced only after this loop, the grid keeps its old
                        ' styles, even though it is already bound to the new data.
                        StylediiCol.Width = CType(rgStrSize(rgIntTamanoCarrera), Integer)
                        StylediiCol.TextBox.ReadOnly = True
                        ' In VB a Nothing string equals "", so a column with no format entry also
                        ' keeps the default display.
                        If rgStrFormato(rgIntTamanoCarrera) <> "" Then
                            StylediiCol.Format = rgStrFormato(rgIntTamanoCarrera)
                        End If

                        tablaGrid.GridColumnStyles.Add(StylediiCol)

                        StylediiCol = Nothing
                        rgIntTamanoCarrera += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter

                    End If

                Next

                ' Clearing first removes any style left by an earlier call, so only the style just
                ' built is in use.
                rgGrids.TableStyles.Clear()
                rgGrids.TableStyles.Add(tablaGrid)
            End If

            rgGrids.Show()
        Catch rgException As Exception
            ' Any error ends here, including one thrown after the connection was already closed;
            ' Close on a closed SqlConnection does nothing. If the failure came after DataSource
            ' was set, the grid still shows the new rows.
            rgStrConexion.Close()
            MessageBox.Show("Error: " & rgException.Message)

        End Try


    End Sub

    ''' <summary>
    ''' Reads nothing from the database: the rows shown are whatever rgDataSet already holds in a
    ''' table named rgSTRTabla.
    ''' </summary>
    Public Sub RellenarGridsDetalle(ByVal rgDataSet As DataSet, ByVal rgGrids As System.Windows.Forms.DataGrid, _
    ByVal rgSTRTabla As String, ByVal rgStrLocalidad As String, ByVal rgStrCampos As String, _
    ByVal rgStrTituloCampos As String, _
    ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
    ByVal rgstrIndiceParametro As String, ByVal rgstrParametro As String, _
    ByVal rgBoolEstilo As Boolean)

        Dim rgStrCampo(100) As String
        Dim rgStrSize(100) As String
        Dim rgStrFormato(100) As String
        Dim rgstrSql As String
        rgstrSql = ""
        Dim rgstrCaracter As Char
        Dim rgintIteraciones As Integer
        Dim rgintIteraciones2 As Integer
        Dim rgintIteraciones3 As Integer


        If rgStrCampos <> "" Then
            If rgStrLocalidad <> "" Then
                rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'" & " and localid = '" & rgStrLocalidad & "'" & " order by " & rgstrIndiceParametro
            Else
                rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'" & " order by " & rgstrIndiceParametro
            End If

        Else
            If rgStrLocalidad <> "" Then
                rgstrSql = "SELECT * FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'" & " and localid = '" & rgStrLocalidad & "'" & " order by  " & rgstrIndiceParametro

            Else
                rgstrSql = "SELECT * FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'" & " order by  " & rgstrIndiceParametro
            End If
        End If


        Try
            ' rgSTRTabla must name a table in rgDataSet; otherwise setting DataMember throws, and
            ' the Catch reports the error.
            rgGrids.DataSource = rgDataSet
            rgGrids.DataMember = rgSTRTabla

            ' The same style rules as RellenarGrids apply: lists end with their delimiter, and
            ' entries are matched by position.
            If rgBoolEstilo = True Then
                Dim tablaGrid As New DataGridTableStyle()
                tablaGrid.MappingName = rgSTRTabla
                rgstrCaracter = Chr(0)
                Dim rgStrTexto As String
                Dim rgStrTexto2 As String
                rgStrTexto = ""
                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgintIteraciones2 = 0
                rgintIteraciones3 = 0
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrTituloCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrCampo(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrSizeCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrSize(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If
                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrFormatoCampos.ToString
                    If rgstrCaracter.ToString = ";" Then
                        rgStrFormato(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter


                    End If
                Next

                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        Dim tablaGridColBits As New DataGridTextBoxColumn
                        tablaGridColBits.TextBox.Enabled = False
                        tablaGridColBits.MappingName = rgStrTexto
                        tablaGridColBits.HeaderText = rgStrCampo(rgintIteraciones)
                        ' A non-numeric width throws here, and the grid's styles are not replaced.
                        tablaGridColBits.Width = CType(rgStrSize(rgintIteraciones), Integer)
                        tablaGridColBits.TextBox.ReadOnly = True
                        If rgStrFormato(rgintIteraciones) <> "" Then
                            tablaGridColBits.Format = rgStrFormato(rgintIteraciones)
                        End If

                        tablaGrid.GridColumnStyles.Add(tablaGridColBits)

                        tablaGridColBits = Nothing
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next

                ' Any earlier style is dropped so that only the new one is used for rgSTRTabla.
                rgGrids.TableStyles.Clear()
                rgGrids.TableStyles.Add(tablaGrid)

            End If


            rgGrids.Show()
        Catch rgException As Exception
            ' Shows two dialogs in turn, a generic one and then the exception text.
            MsgBox("error ")
            MessageBox.Show(rgException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the caller's DataSet to the grid in the same way as RellenarGridsDetalle, and can
    ''' build the same read-only style.
    ''' </summary>
    Public Sub RellenarGridsDataset(ByVal rgDataSet As DataSet, ByVal rgGrids As System.Windows.Forms.DataGrid, _
    ByVal rgSTRTabla As String, ByVal rgStrLocalidad As String, ByVal rgStrCampos As String, _
    ByVal rgStrTituloCampos As String, _
    ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
    ByVal rgstrIndiceParametro As String, ByVal rgstrParametro As String, _
    ByVal rgBoolEstilo As Boolean)

        Dim rgStrCampo(100) As String
        Dim rgStrSize(100) As String
        Dim rgStrFormato(100) As String
        Dim rgstrSql As String

        rgstrSql = ""

        If rgStrCampos <> "" Then
            rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla
        Else
            rgstrSql = "SELECT * FROM " & rgSTRTabla

        End If

        Dim rgstrCaracter As Char
        Dim rgintIteraciones As Integer
        Dim rgintIteraciones2 As Integer
        Dim rgintIteraciones3 As Integer

        If rgstrParametro.Trim <> "" Then
            If rgStrLocalidad <> "" Then
                rgstrSql += " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'" & " and localid = '" & rgStrLocalidad & "'"
            Else
                rgstrSql += " where " & rgstrIndiceParametro & " = '" & rgstrParametro & "'"
            End If

        Else
            If rgStrLocalidad <> "" Then
                rgstrSql += " where localid = '" & rgStrLocalidad & "'"
            End If
        End If

        rgstrSql &= " order by " & rgstrIndiceParametro

        Try
            ' Because the grid is bound to the caller's own DataSet, rows the caller later adds or
            ' changes in that table appear without another call.
            rgGrids.DataSource = rgDataSet
            rgGrids.DataMember = rgSTRTabla

            ' Titles, widths, formats and fields are parsed by the same positional rules used in
            ' the other methods.
            If rgBoolEstilo = True Then
                Dim tablaGrid As New DataGridTableStyle()
                tablaGrid.MappingName = rgSTRTabla
                rgstrCaracter = Chr(0)
                Dim rgStrTexto As String
                Dim rgStrTexto2 As String
                rgStrTexto = ""
                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgintIteraciones2 = 0
                rgintIteraciones3 = 0
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrTituloCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrCampo(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrSizeCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrSize(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If
                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrFormatoCampos.ToString
                    If rgstrCaracter.ToString = ";" Then
                        rgStrFormato(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter

                    End If
                Next

                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        Dim tablaGridColBits As New DataGridTextBoxColumn
                        tablaGridColBits.TextBox.Enabled = False
                        tablaGridColBits.MappingName = rgStrTexto
                        tablaGridColBits.HeaderText = rgStrCampo(rgintIteraciones)
                        ' An entry missing from the width list, or one that is not a number,
                        ' causes an exception or a useless width; keep the lists the same length
                        ' as the field list.
                        tablaGridColBits.Width = CType(rgStrSize(rgintIteraciones), Integer)
                        tablaGridColBits.TextBox.ReadOnly = True
                        If rgStrFormato(rgintIteraciones) <> "" Then
                            tablaGridColBits.Format = rgStrFormato(rgintIteraciones)
                        End If

                        tablaGrid.GridColumnStyles.Add(tablaGridColBits)

                        tablaGridColBits = Nothing
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next

                ' Replaces the grid's styles with the new one only after every column was built
                ' without error.
                rgGrids.TableStyles.Clear()
                rgGrids.TableStyles.Add(tablaGrid)

            End If


            rgGrids.Show()
        Catch rgException As Exception
            ' The connection is not touched here, because this method never opens one.
            MsgBox("error ")
            MessageBox.Show(rgException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Queries one table for rows whose key column equals rgstrParametro, optionally also filtered
    ''' on loc, and binds them like RellenarGrids. The compared values travel as SqlParameters.
    ''' </summary>
    Public Sub RellenarGridsBusqueda(ByVal rgGrids As System.Windows.Forms.DataGrid, _
    ByVal rgSTRTabla As String, _
    ByVal rgStrLocalidad As String, ByVal rgStrCampos As String, ByVal rgStrTituloCampos As String, _
    ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
    ByVal rgstrIndiceParametro As String, _
    ByVal rgstrParametro As String, _
    ByVal rgBoolEstilo As Boolean, _
    ByVal rgStrConexion As System.Data.SqlClient.SqlConnection)
        Dim rgStrCampo(100) As String
        Dim rgStrSize(100) As String
        Dim rgStrFormato(100) As String
        Dim rgstrSql As String = ""
        Dim rgstrCaracter As Char
        Dim rgIntIteraciones As Integer
        Dim rgIntIteraciones2 As Integer
        Dim rgIntIteraciones3 As Integer


        ' Chooses between four query shapes: with or without a field list, and with or without the
        ' loc filter. Table, column and order names cannot be parameters, so they are placed
        ' directly into the text. As elsewhere, a field list must end with a comma.
        If rgStrCampos <> "" Then
            If rgStrLocalidad <> "" Then
                rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = @parametro" & " and loc = @localidad" & " order by " & rgstrIndiceParametro
            Else
                rgstrSql = "SELECT " & Microsoft.VisualBasic.Left(rgStrCampos, Len(rgStrCampos) - 1) & " FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = @parametro" & " order by " & rgstrIndiceParametro
            End If

        Else
            If rgStrLocalidad <> "" Then
                rgstrSql = "SELECT * FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = @parametro" & " and loc = @localidad" & " order by  " & rgstrIndiceParametro

            Else
                rgstrSql = "SELECT * FROM " & rgSTRTabla & _
                " where " & rgstrIndiceParametro & " = @parametro" & " order by  " & rgstrIndiceParametro
            End If
        End If


        Dim rgSDATabla As New SqlDataAdapter(rgstrSql, rgStrConexion)
        ' A Nothing parameter becomes "", so the query then matches rows whose key is an empty
        ' string. A NULL key never compares equal to it.
        rgSDATabla.SelectCommand.Parameters.AddWithValue("@parametro", If(rgstrParametro, ""))
        ' @localidad is added only in the branches whose text refers to it, which keeps the
        ' parameter list in step with the query.
        If rgStrLocalidad <> "" Then
            rgSDATabla.SelectCommand.Parameters.AddWithValue("@localidad", rgStrLocalidad)
        End If
        Dim rgDSTablas As New DataSet
        Try
            ' The connection must be closed on entry, for the same reason as in RellenarGrids.
            rgStrConexion.Open()

            ' The table is named rgSTRTabla again, so DataMember and MappingName below can find
            ' it.
            rgSDATabla.Fill(rgDSTablas, rgSTRTabla)
            rgStrConexion.Close()

            ' A new DataSet on each search replaces the previous results shown in the grid.
            rgGrids.DataSource = rgDSTablas
            rgGrids.DataMember = rgSTRTabla

            If rgBoolEstilo = True Then
                Dim tablaGrid As New DataGridTableStyle()
                tablaGrid.MappingName = rgSTRTabla
                rgstrCaracter = Chr(0)
                Dim rgStrTexto As String
                Dim rgStrTexto2 As String
                rgStrTexto = ""
                rgStrTexto2 = ""
                rgIntIteraciones = 0
                rgIntIteraciones2 = 0
                rgIntIteraciones3 = 0
                rgIntIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrTituloCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrCampo(rgIntIteraciones) = rgStrTexto
                        rgIntIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If


                Next
                rgIntIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrSizeCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrSize(rgIntIteraciones) = rgStrTexto
                        rgIntIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If


                Next
                rgIntIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrFormatoCampos.ToString
                    If rgstrCaracter.ToString = ";" Then
                        rgStrFormato(rgIntIteraciones) = rgStrTexto
                        rgIntIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter

                    End If
                Next

                rgStrTexto2 = ""
                rgIntIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        Dim tablaGridColBits As New DataGridTextBoxColumn
                        tablaGridColBits.TextBox.Enabled = False
                        tablaGridColBits.MappingName = rgStrTexto
                        tablaGridColBits.HeaderText = rgStrCampo(rgIntIteraciones)
                        ' A bad width throws here; the Catch closes the connection, and the grid
                        ' keeps its earlier styles.
                        tablaGridColBits.Width = CType(rgStrSize(rgIntIteraciones), Integer)
                        tablaGridColBits.TextBox.ReadOnly = True
                        If rgStrFormato(rgIntIteraciones) <> "" Then
                            tablaGridColBits.Format = rgStrFormato(rgIntIteraciones)
                        End If

                        tablaGrid.GridColumnStyles.Add(tablaGridColBits)

                        tablaGridColBits = Nothing
                        rgIntIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If


                Next

                ' Only the style built for this search is kept on the grid.
                rgGrids.TableStyles.Clear()
                rgGrids.TableStyles.Add(tablaGrid)

            End If


            rgGrids.Show()
        Catch rgException As Exception
            MsgBox("error ")
            ' Closing in the Catch covers failures during Fill, when the connection may still be
            ' open.
            rgStrConexion.Close()
            MessageBox.Show(rgException.Message)
        End Try


    End Sub

    Public Sub RellenarGridsVistas(ByVal rgvGrids As System.Windows.Forms.DataGrid, _
    ByVal rgvDataView As DataView, _
    ByVal rgvSTRTabla As String, ByVal rgStrCampos As String, _
    ByVal rgStrTituloCampos As String, _
    ByVal rgStrSizeCampos As String, ByVal rgStrFormatoCampos As String, _
    ByVal rgstrIndiceParametro As String, _
    ByVal rgvBoolEstilo As Boolean)

        Dim rgStrCampo(100) As String
        Dim rgStrSize(100) As String
        Dim rgStrFormato(100) As String
        Dim rgstrSql As String = ""
        Dim rgstrCaracter As Char
        Dim rgintIteraciones As Integer
        Dim rgintIteraciones2 As Integer
        Dim rgintIteraciones3 As Integer

        Try

            ' The view is the data source, and no DataMember is set, so the grid shows the view's
            ' current filter and sort order.
            rgvGrids.DataSource = rgvDataView
            ' A style is built only when the grid has none under rgvSTRTabla yet. Later calls with
            ' the same name keep the first style, even if the lists differ. AndAlso skips the
            ' Contains check when no style is requested.
            If rgvBoolEstilo = True AndAlso rgvGrids.TableStyles.Contains(rgvSTRTabla) = False Then
                Dim tablaGrid As New DataGridTableStyle()
                tablaGrid.MappingName = rgvSTRTabla


                rgstrCaracter = Chr(0)

                Dim rgStrTexto As String
                Dim rgStrTexto2 As String
                rgStrTexto = ""
                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgintIteraciones2 = 0
                rgintIteraciones3 = 0
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrTituloCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrCampo(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrSizeCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        rgStrSize(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If
                Next
                rgintIteraciones = 0
                rgStrTexto = ""
                For Each rgstrCaracter In rgStrFormatoCampos.ToString
                    If rgstrCaracter.ToString = ";" Then
                        rgStrFormato(rgintIteraciones) = rgStrTexto
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter

                    End If
                Next

                rgStrTexto2 = ""
                rgintIteraciones = 0
                rgStrTexto = ""
                ' Builds the columns with the same positional pairing as the other methods; the
                ' field list here is never used to query, so it only has to name columns the view
                ' exposes.
                For Each rgstrCaracter In rgStrCampos.ToString
                    If rgstrCaracter.ToString = "," Then
                        Dim tablaGridColBits As New DataGridTextBoxColumn
                        tablaGridColBits.TextBox.Enabled = False
                        tablaGridColBits.MappingName = rgStrTexto
                        tablaGridColBits.HeaderText = rgStrCampo(rgintIteraciones)
                        tablaGridColBits.Width = CType(rgStrSize(rgintIteraciones), Integer)
                        tablaGridColBits.TextBox.ReadOnly = True
                        If rgStrFormato(rgintIteraciones) <> "" Then
                            tablaGridColBits.Format = rgStrFormato(rgintIteraciones)
                        End If

                        tablaGrid.GridColumnStyles.Add(tablaGridColBits)

                        tablaGridColBits = Nothing
                        rgintIteraciones += 1
                        rgStrTexto = ""
                    Else
                        rgStrTexto = rgStrTexto & rgstrCaracter
                    End If

                Next

                ' Since no style matched rgvSTRTabla, clearing here removes only styles held under
                ' other names before the new one is added.
                rgvGrids.TableStyles.Clear()
                rgvGrids.TableStyles.Add(tablaGrid)

            End If


            rgvGrids.Show()
        Catch rgvException As Exception
            ' The error is reported to the user and not rethrown; the grid keeps the new
            ' DataSource if it was already set.
            MessageBox.Show("error en Rellenar grid vista " & rgvException.Message)

        End Try
    End Sub


End Class
