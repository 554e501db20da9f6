' Writes label-printer command files and a fixed-width product master file to network folders, and
' builds WinForms tab pages and form fields from SQL Server tables. Both label methods follow one
' pattern: build a pseudo-random file name, open it for append, write a fixed block of layout
' lines, then the data lines and a quantity line, and close it. The master-file method walks a
' DataSet table and writes one padded record per qualifying row. AgregarTabPages and
' DesplegarDatos open the passed SqlConnection themselves and close it before returning, so it
' must arrive closed.
Imports System.Data.SqlClient
Imports System.IO

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Writes one location label to F:\MOSTRAD\IMPTICKE\ and returns an empty string on every path,
    ''' so callers get no barcode back.
    ''' </summary>
    Public Function GeneraCodigoBarraTickUbicaciones(ByVal gcbItem As String _
        , ByVal gcbDescripcion As String _
        , ByVal gcbCodigoBarra As String _
        , ByVal gcbPrecio As String _
        , ByVal gcbCantidad As String _
        , ByVal gcbTotal As String _
        , ByVal gcbCodigoEmpleado As String _
        , ByVal gcbCodigoDepto As String) As String

        '<STX><ESC>C<ETX>     Borra la etiqueta
        '<STX><ESC>P<ETX>     Inicio de etiqueta 

        Dim sr As StreamWriter

        Dim rcCodigoBarra As String
        rcCodigoBarra = ""

        Dim ValorRandom As New Random
        Dim ExisteArchivo As Boolean = False
        Dim Archivo As String
        Dim Valor As Double = 0
        Dim DirectorioArchivo As String = ""


        Archivo = ""
        Dim ArchivoHistorico As String = ""

        Dim cantidad As Long = 0
        ' Val reads only the leading number, and the resulting Double is rounded into the Long.
        ' For example, "3 cajas" gives 3, "" or "abc" gives 0, and "2.5" gives 2 because the
        ' conversion rounds half to even.
        cantidad = Val(gcbCantidad)

        If Dir("c:\7422.CEN", vbNormal) <> "" Then
            ExisteArchivo = True
        Else
            ExisteArchivo = False
        End If

        ' Random.Next returns a non-negative Int32, so its text has 1 to 10 digits.
        Valor = ValorRandom.Next


        ' The name is the first 8 digits plus the first two characters of the department code. A
        ' draw of 1234567890 with " 05 " gives "12345678.05", and a short draw such as 42 gives
        ' "42.05". A Nothing department code throws here.
        ArchivoHistorico = Left(Valor.ToString.Trim, 8) & "." & Left(gcbCodigoDepto.Trim, 2)


        DirectorioArchivo = "F:\MOSTRAD\IMPTICKE\"
        ArchivoHistorico = DirectorioArchivo & ArchivoHistorico.Trim


        ' The file is opened in append mode. StreamWriter creates the file if it is absent, but
        ' the folder must exist. If the random name already exists, this label is added after the
        ' earlier content.
        sr = New StreamWriter(ArchivoHistorico, True)


        'Agrega el Comando para Desplegarlo en el procesador  PPLB

        sr.WriteLine("<STX><ESC>C<ETX>")
        ' Everything up to the R line is fixed text; only the lines after it carry caller data.
        sr.WriteLine("<STX><ESC>P<ETX>")

        sr.WriteLine("<STX>E5;F5;<ETX>")
        sr.WriteLine("<STX>L39;D0;<ETX>")
        sr.WriteLine("<STX>D39;<ETX>")


        sr.WriteLine("<STX>B0,Bar0;o110,26;f3;c6,0;h90;w3;r1;i2;d0,13;<ETX>")

        sr.WriteLine("<STX>H1,Text1;o100,25;f3;r0;c0;h1;w1;b0;d0,35;<ETX>")
        sr.WriteLine("<STX>H2,Text2;o140,26;f3;r0;c2;h2;w1;b0;d0,40;<ETX>")

        sr.WriteLine("<STX>H3,Text3;o180,390;f2;r0;c0;h5;w3;b0;d0,35;<ETX>")

        sr.WriteLine("<STX>R<ETX>")
        If Not ExisteArchivo Then

        End If

        sr.WriteLine("<STX><ESC>E5<CAN><ETX>")
        ' gcbItem is sent twice, before and after the two description slices, so four data lines
        ' precede the quantity line.
        sr.WriteLine("<STX>" & gcbItem.Trim & "<CR><ETX>")

        ' The description is cut into two 20-character slices. A 50-character text prints
        ' characters 1–20 and 21–40 and drops 41–50. A text of 20 or fewer characters leaves the
        ' second slice empty, because Mid returns "" when the start is past the end.
        sr.WriteLine("<STX>" & Mid(gcbDescripcion.Trim, 1, 20) & "<CR><ETX>")
        sr.WriteLine("<STX>" & Mid(gcbDescripcion.Trim, 21, 20) & "<CR><ETX>")

        sr.WriteLine("<STX>" & gcbItem.Trim & "<CR><ETX>")


        ' The quantity comes from Val above, so non-numeric input writes 0.
        sr.WriteLine("<STX><US>" & cantidad.ToString.Trim & "<ETX>")
        sr.WriteLine("<STX><ETB><ETX>")
        sr.Flush()
        sr.Close()

        Return rcCodigoBarra

    End Function


    ''' <summary>
    ''' Writes one small price label with description, item code, employee code, price and an
    ''' optional tax line. It uses the same folder and naming as the location label and also returns
    ''' "".
    ''' </summary>
    Public Function GeneraCodigoBarraTickPequeno(ByVal gcbItem As String _
        , ByVal gcbDescripcion As String _
        , ByVal gcbCodigoBarra As String _
        , ByVal gcbPrecio As String _
        , ByVal gcbCantidad As String _
        , ByVal gcbTotal As String _
        , ByVal gcbCodigoEmpleado As String _
        , ByVal gcbCodigoDepto As String) As String

        'gcbTotal indica si se perfora ITBIS INCLUIDO  1 = si despliega ,0 = No despliega

        '<STX><ESC>C<ETX>     Borra la etiqueta
        '<STX><ESC>P<ETX>     Inicio de etiqueta 

        Dim sr As StreamWriter

        Dim rcCodigoBarra As String
        rcCodigoBarra = ""

        Dim ValorRandom As New Random
        Dim ExisteArchivo As Boolean = False
        Dim Archivo As String
        Dim Valor As Double = 0
        Dim DirectorioArchivo As String = ""


        Archivo = ""
        Dim ArchivoHistorico As String = ""

        Dim cantidad As Long = 0
        cantidad = Val(gcbCantidad)

        If Dir("c:\7422.CEN", vbNormal) <> "" Then
            ExisteArchivo = True
        Else
            ExisteArchivo = False
        End If

        Valor = ValorRandom.Next


        ' Same name rule as the location label: the first 8 digits of the draw, a dot, then the
        ' first two characters of the department code.
        ArchivoHistorico = Left(Valor.ToString.Trim, 8) & "." & Left(gcbCodigoDepto.Trim, 2)


        DirectorioArchivo = "F:\MOSTRAD\IMPTICKE\"
        ArchivoHistorico = DirectorioArchivo & ArchivoHistorico.Trim


        sr = New StreamWriter(ArchivoHistorico, True)


        'Agrega el Comando para Desplegarlo en el procesador  PPLB

        sr.WriteLine("<STX><ESC>C<ETX>")
        sr.WriteLine("<STX><ESC>P<ETX>")

        sr.WriteLine("<STX>E5;F5;<ETX>")

        If Not ExisteArchivo Then
            sr.WriteLine("<STX>H0;o180,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H1;o150,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H2;o150,230;f3;r0;c25;h15;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H3;o120,230;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H4;o100,15;f3;r0;c25;h33;w28;d0,35;<ETX>")
            sr.WriteLine("<STX>H5;o30,12;f3;r0;c25;h15;w15;d0,35;<ETX>")
        Else
            sr.WriteLine("<STX>H0;o180,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H1;o150,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H2;o150,230;f3;r0;c25;h15;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H3;o120,230;f3;r0;c25;h13;w13;d0,35;<ETX>")
            sr.WriteLine("<STX>H4;o100,15;f3;r0;c25;h33;w28;d0,35;<ETX>")
            sr.WriteLine("<STX>H5;o30,12;f3;r0;c25;h15;w15;d0,35;<ETX>")
        End If

        sr.WriteLine("<STX>R;<ETX>")

        sr.WriteLine("<STX><ESC>E5<CAN><ETX>")
        ' The description is split 24 + 15, so characters beyond 39 are dropped; a 45-character
        ' text loses its last 6.
        sr.WriteLine("<STX>" & Mid(gcbDescripcion.Trim, 1, 24) & "<CR><ETX>")
        sr.WriteLine("<STX>" & Mid(gcbDescripcion.Trim, 25, 15) & "<CR><ETX>")

        ' The fixed prefixes "Cod:", "Emp:" and "$" are added here. gcbCodigoEmpleado and
        ' gcbPrecio are trimmed, so they throw if Nothing.
        sr.WriteLine("<STX>" & "Cod:" & gcbItem.Trim & "<CR><ETX>")
        sr.WriteLine("<STX>" & "Emp:" & gcbCodigoEmpleado.Trim & "<CR><ETX>")

        sr.WriteLine("<STX>" & "$" & gcbPrecio.Trim & "<CR><ETX>")
        ' gcbTotal is a String compared with a number, so it is converted numerically: "1" matches
        ' the first branch and "0" the second. Any other number writes no line, leaving one data
        ' line fewer, and non-numeric text throws InvalidCastException.
        If gcbTotal = 1 Then
            sr.WriteLine("<STX>" & "ITBIS INCLUIDO" & "<CR><ETX>")
        ElseIf gcbTotal = 0 Then
            sr.WriteLine("<STX>" & "<CR><ETX>")
        End If

        sr.WriteLine("<STX><US>" & cantidad.ToString.Trim & "<ETX>")
        sr.WriteLine("<STX><ETB><ETX>")
        sr.Flush()
        sr.Close()

        Return rcCodigoBarra

    End Function


    ''' <summary>
    ''' Exports rows of table "A" in dsMaestro to a new .seq file under F:\ASCJRD\. It writes one
    ''' fixed-width line per row whose CODIGO is exactly 5 characters, then shows the file path and
    ''' returns "".
    ''' </summary>
    Public Function GeneraMaestroProductos(ByVal gcbItem As String _
        , ByVal gcbDescripcion As String _
        , ByVal gcbCodigoBarra As String _
        , ByVal gcbPrecio As String _
        , ByVal gcbCantidad As String _
        , ByVal gcbTotal As String _
        , ByVal gcbCodigoEmpleado As String _
        , ByVal gcbCodigoDepto As String _
        , ByVal dsMaestro As DataSet) As String


        Dim sr As StreamWriter

        Dim rcCodigoBarra As String
        rcCodigoBarra = ""

        Dim ValorRandom As New Random
        Dim ExisteArchivo As Boolean = False
        Dim Archivo As String
        Dim Valor As Double = 0
        Dim DirectorioArchivo As String = ""


        Archivo = ""
        Dim ArchivoHistorico As String = ""

        Dim cantidad As Long = 0
        cantidad = Val(gcbCantidad)

        Valor = ValorRandom.Next


        ' The file name is the first 8 digits of a random draw plus ".seq", opened for append like
        ' the label files.
        ArchivoHistorico = Left(Valor.ToString.Trim, 8) & ".seq"


        DirectorioArchivo = "F:\ASCJRD\"
        ArchivoHistorico = DirectorioArchivo & ArchivoHistorico.Trim


        sr = New StreamWriter(ArchivoHistorico, True)


        Dim DscProd As String = ""
        Dim DscProd2 As String = ""
        Dim CPro As String = ""
        ' VND stays one space, and SUPCD_COD and SUPPL_ID stay eight spaces each, so those record
        ' columns are always blank.
        Dim VND As String = " "
        Dim PER As String = ""
        Dim FD As String = ""
        Dim FH As String = ""
        Dim PrecioEspecial As String = ""

        Dim SUPCD_COD As String = Space(8)
        Dim SUPPL_ID As String = Space(8)

        Dim PrecioEspecialSN As String = ""
        Dim costoActual As String = ""
        Dim contado As String = ""


        Dim FDC As Date
        Dim FHC As Date

        '       dsMaestro es un dataset, solo se sacan los registros

        Try
        ' Each row must have every column read below. A missing column, or a missing table "A",
        ' throws; the Finally closes the file and the exception leaves the method before the
        ' message box.
        For Each dtr As DataRow In dsMaestro.Tables("A").Rows

            CPro = dtr("CostoPromedio").ToString.Trim
            costoActual = dtr("CostoActual").ToString.Trim
            contado = dtr("contado").ToString.Trim
            PrecioEspecial = dtr("PrecioEspecial").ToString.Trim
            ' Descriptions are capped at 40 characters here and padded back to 40 in the record.
            DscProd = Left(dtr("DESCRIPCION").ToString.Trim, 40)

            DscProd2 = Left(dtr("DESCRIPCION2").ToString.Trim, 40)

            ' Both date columns must be non-empty. DBNull converts to "" and so also lands in the
            ' blank branch, and And evaluates both sides.
            If Not String.IsNullOrEmpty(dtr("fechadesde").ToString.Trim) And _
                Not String.IsNullOrEmpty(dtr("fechahasta").ToString.Trim) Then

                ' Converting through ToShortDateString back into a Date drops the time part, so
                ' only calendar days are compared below.
                FDC = DateTime.Parse(dtr("fechadesde")).ToShortDateString
                FHC = DateTime.Parse(dtr("fechahasta")).ToShortDateString

                ' yyyy/MM/dd strings sort like dates, so this is a date comparison. The special
                ' price is flagged when its end is today or later, whether it is running or upcoming.
                If Format(FHC, "yyyy/MM/dd") >= Format(Now.Date, "yyyy/MM/dd") Then

                    PrecioEspecialSN = "S"

                    FD = dtr("fechadesde")
                    FH = dtr("fechahasta")

                    ' Reorders day-first text "dd/MM/yyyy" into "yyyyMMdd" by position: last 4
                    ' characters, characters 4–5, then the first 2. The positions assume exactly
                    ' that layout in the column's text.
                    FD = Right(FD.Trim, 4) & Mid(FD.Trim, 4, 2) & Left(FD.Trim, 2)
                    FH = Right(FH.Trim, 4) & Mid(FH.Trim, 4, 2) & Left(FH.Trim, 2)

                    ' Seven "S" flags when a special price applies and seven spaces otherwise,
                    ' keeping this field 7 wide.
                    PER = "SSSSSSS"

                Else
                    ' Blank values keep the flag 1 wide and both dates 8 wide so the record stays
                    ' aligned.
                    PrecioEspecialSN = " "
                    PER = Space(7)
                    FD = Space(8)
                    FH = Space(8)
                End If

            Else

                PrecioEspecialSN = " "
                PER = Space(7)
                FD = Space(8)
                FH = Space(8)

            End If

            ' Rows whose trimmed CODIGO is not exactly 5 characters are skipped without notice.
            If Len(dtr("CODIGO").ToString.Trim) = 5 Then


                ' The record runs: code, 10 spaces, code again, 10 spaces, two 40-wide
                ' descriptions, five right-aligned 15-wide amounts (contado three times), flag,
                ' blank, a 15-wide special price, two 8-wide dates, two 8-wide blanks and 7 flags,
                ' for 241 characters in all. For example, CostoPromedio "12.50" becomes 10 spaces
                ' then "12.50". A numeric text longer than 15 characters gives Space a negative
                ' count, which throws.
                sr.WriteLine(dtr("CODIGO").ToString.Trim _
                             & Space(10) _
                             & dtr("CODIGO").ToString.Trim _
                             & Space(10) _
                             & DscProd _
                             & Space(40 - Len(DscProd.Trim)) _
                             & DscProd2 _
                             & Space(40 - Len(DscProd2.Trim)) _
                             & Space(15 - Len(CPro.Trim)) _
                             & CPro _
                             & Space(15 - Len(costoActual.Trim)) _
                             & costoActual _
                             & Space(15 - Len(contado.Trim)) _
                             & contado _
                             & Space(15 - Len(contado.Trim)) _
                             & contado _
                             & Space(15 - Len(contado.Trim)) _
                             & contado _
                             & PrecioEspecialSN _
                             & VND _
                             & Space(15 - Len(PrecioEspecial.Trim)) _
                             & PrecioEspecial _
                             & FD _
                             & FH _
                             & SUPCD_COD _
                             & SUPPL_ID _
                             & PER)
            End If


        Next
        ' Flush runs only on the normal path, while the Finally closes the writer in both cases.
        sr.Flush()
        Finally
        sr.Close()
        End Try
        ' Reached only after a complete write.
        MsgBox(ArchivoHistorico)


        Return rcCodigoBarra

    End Function


    ''' <summary>
    ''' Adds one TabPage holding a read-only DataGrid to atpTabControl for each row of rcSTRTabla.
    ''' rcstrNombreCampo names the key column, and every row also needs a "Dsc" column.
    ''' rcintTipoTabControl picks the naming scheme; any value other than 1, 2 or 3 adds pages with
    ''' default name and text. Returns "".
    ''' </summary>
    Public Function AgregarTabPages(ByVal atpTabControl As TabControl _
    , ByVal rcSTRTabla As String _
    , ByVal rcstrNombreCampo As String _
    , ByVal rcStrConexion As SqlConnection _
    , ByVal rcintTipoTabControl As Integer _
    ) As String

        'Agrega TabPages al TabControlque se le pasa por la primera ves cargue con los datos almacenado en la 
        'tabla que indica el parametro de entrada 

        Dim rcResultado As String = ""
        Dim rcdgrdDetalle As DataGrid
        Dim rctbpDetalle As TabPage
        Dim rcStrComando As SqlCommand
        Dim rcStrlector As SqlDataReader
        Dim rcStrSqlSelect As String

        Dim horacontador As New Integer

        ' The second of the minute (0–59) is read once, so every page of one call shares it.
        ' Second 7 and key "ab" give the case-3 names "tbp7AB" and "dgrd7AB".
        horacontador = DateTime.Now.Second

        'Llenar los tabpages del formulario

        rcStrSqlSelect = "SELECT * FROM " & rcSTRTabla

        rcStrComando = New SqlCommand(rcStrSqlSelect, rcStrConexion)

        Try
            ' Open throws if the connection is already open; the Catch then closes it and shows
            ' the message.
            rcStrConexion.Open()

            rcStrlector = rcStrComando.ExecuteReader()

            While rcStrlector.Read()

                rctbpDetalle = New TabPage
                rcdgrdDetalle = New DataGrid

                ' The page is 10 pixels narrower than the control. The grid copies this width, and
                ' in case 3 also the height.
                rctbpDetalle.Width = atpTabControl.Width - 10


                Select Case rcintTipoTabControl

                    Case 1
                        'Crear tbpCantidad  sys,cant

                        rctbpDetalle.Name = "tbpCantidades" & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        ' The key value is trimmed and upper-cased for the name, text and Tag. A
                        ' DBNull key or Dsc cannot convert to String and throws, ending the loop
                        ' with the pages already added left in place.
                        rctbpDetalle.Text = "FP " & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rctbpDetalle.ToolTipText = UCase(Trim(rcStrlector("Dsc")))
                        rctbpDetalle.BorderStyle = BorderStyle.Fixed3D
                        rctbpDetalle.Tag = UCase(Trim(rcStrlector(rcstrNombreCampo)))

                        rcdgrdDetalle.Name = "dgrdCantidades" & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rcdgrdDetalle.Width = rctbpDetalle.Width
                        ' Dsc appears upper-case in the tooltip and lower-case as the grid
                        ' caption.
                        rcdgrdDetalle.CaptionText = LCase(Trim(rcStrlector("Dsc")))

                        rcdgrdDetalle.ReadOnly = True

                    Case 2
                        'Crear tbpPrecios sys,cod
                        rctbpDetalle.Name = "tbpPrecios" & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rctbpDetalle.Text = "FP " & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rctbpDetalle.ToolTipText = UCase(Trim(rcStrlector("Dsc")))
                        rctbpDetalle.BorderStyle = BorderStyle.Fixed3D
                        rctbpDetalle.Tag = UCase(Trim(rcStrlector(rcstrNombreCampo)))

                        rcdgrdDetalle.Name = "dgrdPrecios" & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rcdgrdDetalle.Width = rctbpDetalle.Width
                        rcdgrdDetalle.CaptionText = LCase(Trim(rcStrlector("Dsc")))

                        rcdgrdDetalle.ReadOnly = True

                    Case 3
                        'Cargar esta Parte sys,cant,cod
                        rctbpDetalle.Height = atpTabControl.Height - 10
                        ' Case 3 prefixes the name with the captured second instead of a fixed
                        ' word. Calls made in different seconds therefore name the pages for the
                        ' same key differently.
                        rctbpDetalle.Name = "tbp" & horacontador & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rctbpDetalle.Text = "FP " & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rctbpDetalle.ToolTipText = UCase(Trim(rcStrlector("Dsc")))
                        rctbpDetalle.BorderStyle = BorderStyle.Fixed3D
                        rctbpDetalle.Tag = UCase(Trim(rcStrlector(rcstrNombreCampo)))

                        rcdgrdDetalle.Name = "dgrd" & horacontador & UCase(Trim(rcStrlector(rcstrNombreCampo)))
                        rcdgrdDetalle.Width = rctbpDetalle.Width
                        rcdgrdDetalle.Height = rctbpDetalle.Height
                        rcdgrdDetalle.CaptionText = LCase(Trim(rcStrlector("Dsc")))

                        rcdgrdDetalle.ReadOnly = True


                End Select

                rcdgrdDetalle.ReadOnly = True

                ' Visualizar en formularios
                rctbpDetalle.Controls.Add(rcdgrdDetalle)
                ' Pages are appended in reader order after any pages the control already holds.
                ' Nothing is removed first, so a second call adds the tabs again.
                atpTabControl.TabPages.Add(rctbpDetalle)

            End While

            ' The reader is closed before the connection on the normal path.
            rcStrlector.Close()
            rcStrConexion.Close()

        Catch excep As Exception

            rcStrConexion.Close()

            MessageBox.Show(excep.Message)

        End Try

        Return rcResultado

    End Function

    ''' <summary>
    ''' Loads the rows of ddStrTabla matching the given key columns and values, and passes every
    ''' non-empty cell to the form through ModuloControl.LLenarControles. A trailing comma in
    ''' ddstrIndiceParametro selects multi-column mode with comma-separated lists; otherwise it is
    ''' one column and one value. An empty ddStrCampos selects all columns, and a non-empty
    ''' ddStrLocalidad adds a loc filter.
    ''' </summary>
    Public Sub DesplegarDatos(ByVal ddformulario As Form _
                              , ByVal ddStrTabla As String _
                              , ByVal ddStrCampos As String _
                              , ByVal ddstrIndiceParametro As String _
                              , ByVal ddstrParametro As String _
                              , ByVal ddStrLocalidad As String _
                              , ByVal ddStrConexion As SqlConnection)

        Dim ddrcSQLAdapter As SqlDataAdapter
        Dim ddrcDataSet As DataSet
        Dim ddrcStrSql As String
        ' Each array has 101 slots (0–100). More than 101 comma-terminated entries throws
        ' IndexOutOfRangeException outside any Try.
        Dim AuxiliarSelect(100) As String
        Dim AuxiliarParametro(100) As String

        Dim ddrcChr As Char
        Dim ddrcPos As Integer = 0
        Dim ddrcAuxiliar As String = ""

        Dim ddrcAuxiliarIndice As String = ""
        Dim ddColumna As DataColumn
        Dim ddColumnaNombre As String

        Dim ddRowAuxiliar As DataRow
        Dim ddAuxcampo As Object

        Dim ErrorDetectado As Exception

        Dim ddParametros As New List(Of SqlParameter)

        'Cargar los parámetros de Búsqueda

        ddrcStrSql = ""

        ' ddstrIndiceParametro must not be Nothing, because calling ToString on it throws.
        If Right(ddstrIndiceParametro.ToString.Trim, 1) = "," Then

            If ddStrCampos <> "" Then

                ' Both branches build the same text; the loc condition is appended after the key
                ' conditions further down.
                If ddStrLocalidad <> "" Then

                    ddrcStrSql = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where "

                Else

                    ddrcStrSql = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where "

                End If

            Else

                If ddStrLocalidad <> "" Then

                    ddrcStrSql = "SELECT * FROM " & ddStrTabla & " where "


                Else

                    ddrcStrSql = "SELECT * FROM " & ddStrTabla & " where "


                End If

            End If

            ddrcPos = 0

            ' Each comma closes one column name. When the string ends exactly in a comma, the last
            ' name is stored and the buffer is left empty for the value loop, which reuses it.
            For Each ddrcChr In ddstrIndiceParametro.ToString
                If ddrcChr.ToString = "," Then


                    AuxiliarSelect(ddrcPos) = ddrcAuxiliar
                    ddrcPos += 1
                    ddrcAuxiliar = ""

                Else
                    ddrcAuxiliar = ddrcAuxiliar & ddrcChr

                End If

            Next

            ddrcPos = 0

            'Array para paramatros
            For Each ddrcChr In ddstrParametro.ToString

                If ddrcChr.ToString = "," Then

                    AuxiliarParametro(ddrcPos) = ddrcAuxiliar

                    ' Value N pairs with column N as "col = @pN and ", bound as a parameter. Only
                    ' comma-terminated values count, so "01,A5" yields just @p0 = "01". Columns
                    ' "suc,cod," with values "01,A5," give "where suc = @p0 and cod = @p1 and ".
                    ddrcStrSql = ddrcStrSql & AuxiliarSelect(ddrcPos) & " = @p" & ddrcPos & " and "
                    ddParametros.Add(New SqlParameter("@p" & ddrcPos, AuxiliarParametro(ddrcPos)))

                    ddrcPos += 1
                    ddrcAuxiliar = ""

                Else

                    ddrcAuxiliar = ddrcAuxiliar & ddrcChr


                End If

            Next

            ' Removes the final "and", leaving "... cod = @p1" in that example.
            If Right(ddrcStrSql.Trim, 3) = "and" Then

                ddrcStrSql = Left(ddrcStrSql.Trim, Len(ddrcStrSql.Trim) - 3)

            End If

            If Right(ddstrIndiceParametro.ToString.Trim, 1) = "," Then

                ' The ORDER BY list is the column list without its trailing comma, e.g. "suc,cod".
                ddrcAuxiliarIndice = Left(ddstrIndiceParametro.ToString.Trim, Len(ddstrIndiceParametro.ToString.Trim) - 1)

            End If

            If ddStrLocalidad <> "" Then

                ' The loc condition goes after the key conditions and before ORDER BY, bound as
                ' @loc.
                ddrcStrSql = ddrcStrSql.Trim & " and loc = @loc order by  " & ddrcAuxiliarIndice
                ddParametros.Add(New SqlParameter("@loc", ddStrLocalidad))

            Else

                ddrcStrSql = ddrcStrSql.Trim & " order by  " & ddrcAuxiliarIndice

            End If

        Else

            If ddStrCampos <> "" Then

                If ddStrLocalidad <> "" Then

                    ddrcStrSql = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = @p0 and loc = @loc order by " & ddstrIndiceParametro
                    ' A Nothing value is sent as an empty string.
                    ddParametros.Add(New SqlParameter("@p0", If(ddstrParametro, "")))
                    ddParametros.Add(New SqlParameter("@loc", ddStrLocalidad))

                Else

                    ddrcStrSql = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = @p0 order by " & ddstrIndiceParametro
                    ddParametros.Add(New SqlParameter("@p0", If(ddstrParametro, "")))

                End If

            Else

                If ddStrLocalidad <> "" Then


                    ddrcStrSql = "SELECT * FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = @p0 and loc = @loc order by  " & ddstrIndiceParametro
                    ddParametros.Add(New SqlParameter("@p0", If(ddstrParametro, "")))
                    ddParametros.Add(New SqlParameter("@loc", ddStrLocalidad))

                Else

                    ddrcStrSql = "SELECT * FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = @p0 order by  " & ddstrIndiceParametro
                    ddParametros.Add(New SqlParameter("@p0", If(ddstrParametro, "")))

                End If

            End If

        End If

        ' The parameters are attached only after the whole text is built, with names matching the
        ' @p indexes used above.
        ddrcSQLAdapter = New SqlDataAdapter(ddrcStrSql, ddStrConexion)
        ddrcSQLAdapter.SelectCommand.Parameters.AddRange(ddParametros.ToArray())

        ddrcDataSet = New DataSet

        Try
            ddStrConexion.Open()

            ' Rows go into a table named after ddStrTabla. If Fill fails before creating that
            ' table, its message is shown and the loop below then throws and shows a second
            ' message.
            ddrcSQLAdapter.Fill(ddrcDataSet, ddStrTabla)

            ddStrConexion.Close()

        Catch ErrorDetectado

            ddStrConexion.Close()

            MessageBox.Show(ErrorDetectado.Message)


        End Try


        Try
            ' Walks column by column, then row by row, skipping DBNull and empty values. With
            ' several rows, LLenarControles is called once per non-empty cell under the same
            ' column name, and the last row's call comes last.
            For Each ddColumna In ddrcDataSet.Tables(ddStrTabla).Columns

                ddColumnaNombre = ddColumna.ToString

                For Each ddRowAuxiliar In ddrcDataSet.Tables(ddStrTabla).Rows
                    If Not String.IsNullOrEmpty(ddRowAuxiliar(ddColumna.ToString).ToString) Then
                        ddAuxcampo = ddRowAuxiliar(ddColumna.ToString)

                        Call ModuloControl.LLenarControles(ddformulario, ddStrTabla, ddColumnaNombre, ddAuxcampo)


                    End If
                Next


            Next

        Catch ErrorDetectado

            MessageBox.Show(ErrorDetectado.Message)

        End Try


        'Cargar el Form con el arreglo

    End Sub

End Class
