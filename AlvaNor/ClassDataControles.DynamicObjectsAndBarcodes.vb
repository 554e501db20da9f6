Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

Partial Friend Class ClassDataControles

    ''************************************************************************************************
    'Sub que llena un controlListBox directamente de una tabla SQL dada  / dbaccess
    'Parámetros:
    'pListFill				ListBox A llenar
    'rcstrNombreCampo		Nombre del campo a llenar en el ListBox
    'pSqlQuery 				Sentencia SQL con que se hará el SELECT en la Tabla SQL
    ''************************************************************************************************
    Public Sub FillListSqlOledb(ByVal pListFill As System.Windows.Forms.ListBox, ByVal rcstrNombreCampo As String, _
                   ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal rgStrConexion As OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim lError As Boolean
        lError = False
        Dim iRde As OleDbCommand
        Dim dtrDatos As OleDbDataReader
        Dim rsSoloDescripcion As String
        Dim iRow As Integer = 0, irStatus As Integer
        Dim sqlQueryRs As String
        Dim rcslNombreFimaSopr As String = ""
        Dim rsCodigoBarras As String
        Dim rcslRutaFimasSopr As String = ""
        rsSoloDescripcion = ""
        rsCodigoBarras = ""
        irStatus = 0
        sqlQueryRs = ""

        'Crear Conexión
        Try
            ' The query always runs on a new connection built from
            ' CCDExVariables.gStrConnectionStringDB1. Because the parameter is ByVal, the
            ' caller's connection object is not replaced. If building the new one fails, the error
            ' is ignored and the passed connection is used instead.
            rgStrConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception

        End Try
        ' If the query fails, the Catch shows the message and the list keeps any items added
        ' before the error.
        iRde = New OleDbCommand(pSqlQuery, rgStrConexion)
        iRde.CommandType = CommandType.Text
        'Ejecutar Lectura de Datos
        Try
            rgStrConexion.Open()
            dtrDatos = iRde.ExecuteReader

            Do While dtrDatos.Read
                ' Rows whose field is null or empty are skipped, since DBNull turns into an empty
                ' string here. A value made only of spaces passes this test and is added as an
                ' empty item after trimming.
                If Not (String.IsNullOrEmpty(dtrDatos(rcstrNombreCampo.Trim()).ToString)) Then
                    If Not (String.IsNullOrEmpty(dtrDatos(rcstrNombreCampo.Trim()).ToString)) Then
                        sqlQueryRs = dtrDatos(rcstrNombreCampo.Trim()).ToString.Trim
                    Else
                        sqlQueryRs = ""
                    End If

                    pListFill.Items.Add(sqlQueryRs)
                Else
                    sqlQueryRs = ""
                End If
            Loop
            dtrDatos.Close()
            rgStrConexion.Close()
            '*********************************************************
        Catch ex As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

    End Sub        'cierre FillListSqlOledb
    Public Function RellenarCombosSql(ByVal rcCombo As System.Windows.Forms.ComboBox, ByVal rcSTRTabla As String, ByVal rcstrNombreCampo As String, ByVal rcSelectQuery As String, ByVal rgStrConexion As SqlConnection) As String
        Dim rcSSQL As String = "", lError As Boolean
        Dim sComand As SqlClient.SqlCommand
        Dim sReader As SqlClient.SqlDataReader
        Dim rspValor As Object
        ' The combo is cleared before the query, so after an error it holds only the items read so
        ' far.
        rcCombo.Items.Clear()
        rcCombo.Text = ""

        'Poblar Combo
        '************************************************************************
        '--------------- definir datos de conexiÓn ------------
        '------------------------------------------------------

        sComand = New SqlCommand(rcSelectQuery, rgStrConexion)

        Try
            rgStrConexion.Open()
            sReader = sComand.ExecuteReader
            Do While sReader.Read
                If Not (String.IsNullOrEmpty(sReader(rcstrNombreCampo.Trim()).ToString)) Then
                    rspValor = sReader(rcstrNombreCampo.Trim())
                    ' The raw field value is added untrimmed, unlike FillListSqlOledb, which adds
                    ' trimmed strings.
                    rcCombo.Items.Add(rspValor)
                End If
            Loop
            sReader.Close()
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            ' An error shows two dialogs: one with Err.Description and one with the exception
            ' message.
            MsgBox(Err.Description)
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

        Return rcSSQL
    End Function
    Public Function RellenarMultiplesCombosSql(ByVal rcCombo() As System.Windows.Forms.ComboBox, ByVal rcSTRTabla() As String, _
                ByVal rcstrNombreCampo() As String, ByVal rcstrIndiceCampo() As String, ByVal rgStrConexion As SqlConnection) As String
        Dim rcSSQL As String = "", rcSelectQuery As String
        ' The command array has slots 0 to 100, so at most 101 combos can be filled in one call.
        Dim sComand(100) As SqlClient.SqlCommand
        Dim sReader As SqlClient.SqlDataReader
        Dim rspValor As Object
        Dim nadCmb As Integer, rcSqlError As String

        nadCmb = 0
        For nadCmb = 0 To UBound(rcCombo)
            rcCombo(nadCmb).Items.Clear()
            rcCombo(nadCmb).Text = ""

            'Crear Comandos para rellenar los combos
            rcSelectQuery = "SELECT " + rcstrNombreCampo(nadCmb).Trim() + " FROM " + rcSTRTabla(nadCmb) + " order by " + rcstrIndiceCampo(nadCmb)
            ' Commands are only built here; the connection is opened once, after the loop.
            sComand(nadCmb) = New SqlCommand(rcSelectQuery, rgStrConexion)

        Next
        '************************************************************************
        '--------------- definir datos de conexiÓn ------------
        '------------------------------------------------------

        Try
            rgStrConexion.Open()
            'Llenar Todos los combos
            For nadCmb = 0 To UBound(rcCombo)

                ' All readers share the one connection opened above, and a SqlConnection serves
                ' one open reader at a time by default, so each reader is closed before the next
                ' command runs.
                sReader = sComand(nadCmb).ExecuteReader
                Do While sReader.Read
                    If Not (String.IsNullOrEmpty(sReader(rcstrNombreCampo(nadCmb).Trim()).ToString)) Then
                        rspValor = sReader(rcstrNombreCampo(nadCmb).Trim())
                        rcCombo(nadCmb).Items.Add(rspValor)
                    End If
                Loop
                sReader.Close()
            Next
            rgStrConexion.Close()
        Catch ex As Exception
            rgStrConexion.Close()
            MsgBox(Err.Description)
            MessageBox.Show("Error: Filling control :" + ex.Message)
        End Try

        Return rcSSQL
    End Function
    Public Function InstanciarObjetosDinamicos(ByVal iodNombreControl As String, ByVal iodSTRTabla As String, ByVal iodstrNombreCampo As String, _
                ByVal iodDs As DataSet, ByVal iodDt As DataTable, ByVal iodNumeroControlObjetos As Integer, _
                ByVal iodStrConexion As SqlConnection) As Integer
        'Funcion que recoje de la tabla especificada en el parametros "iodstrtabla"
        'el listado de objetos a poner como posible saltos/barrido de datos
        'Parametros recibidos:
        'iodNombreControl		Nombre del Objeto padre para determinar que conjunto
        '                       de objetos llenar en tabla
        'iodSTRTabla			De donde recoje los objetos
        'iodstrNombreCampo		El campo/objeto a llenar
        'iodDs					Dataset del programa
        'iodDt					Nombre de la tabla a llenar y donde se almacenan
        '                       los objetos de esta rutina
        '                       Los relativos del empleado se almacenan en la 
        '                       tabla "ObjetosDinamicos"
        'iodNumeroControlObjetos						Número de objetos totales para el barrido dinámico
        Dim rInt32Primario As Integer = 0
        Dim sComand As SqlClient.SqlCommand
        Dim sReader As SqlClient.SqlDataReader
        Dim rcSTRSelectQuery As String
        Dim rcStrValorCmp As String = ""

        rcSTRSelectQuery = "SELECT * FROM " + iodSTRTabla

        sComand = New SqlCommand(rcSTRSelectQuery, iodStrConexion)

        Dim icdValue() As String
        Dim icdDatatableValues() As Object
        Try
            iodStrConexion.Open()
            sReader = sComand.ExecuteReader
            Do While sReader.Read

                ' The arrays hold indexes 0 to 4, and only 0 to 3 are set for each row.
                ReDim Preserve icdValue(4)
                ReDim Preserve icdDatatableValues(4)

                ' Indice continues from the count passed in, so callers pass the running total to
                ' keep numbering unique across calls, while RegNum restarts at 0 each call.
                ' Example: passing 3 with two rows gives Indice 4 and 5 and returns 5.
                iodNumeroControlObjetos += 1
                ' A null field value fails the string conversion; the Catch reports it and the
                ' function returns 0.
                rcStrValorCmp = UCase(Trim(sReader(iodstrNombreCampo.Trim())))

                icdValue(0) = "RegNum"
                icdDatatableValues(0) = rInt32Primario

                icdValue(1) = "Localid"
                icdDatatableValues(1) = rcStrValorCmp.Trim

                icdValue(2) = "NomControl"
                icdDatatableValues(2) = iodNombreControl.Trim
                icdValue(3) = "Indice"
                icdDatatableValues(3) = iodNumeroControlObjetos

                InsertarDataTableDirect(icdValue, icdDatatableValues, "ObjetosDinamicos", iodDt)

                rInt32Primario += 1

            Loop
            sReader.Close()
            iodStrConexion.Close()
            ' Returned only on success; after an error the result is 0, and rows inserted before
            ' the error stay in iodDt.
            InstanciarObjetosDinamicos = iodNumeroControlObjetos
        Catch ex As Exception
            iodStrConexion.Close()
            MsgBox(Err.Description)
            MessageBox.Show("Error: Llenando Objetos Dinamicos :" + ex.Message)
        End Try

    End Function
    Public Function InstanciarConexionesDinamicas(ByVal icdNombreControl As String, ByVal icdSTRTabla As String, _
              ByVal icdDt As DataTable, ByVal icdNumeroControlConexiones As Integer, _
              ByVal icdStrConexion As SqlConnection) As Integer
        'Funcion que recoje de la tabla especificada en el parametros "icdSTRTabla", 
        'los campos de Conexión por aparte para luego hacer una conexión única mas tarde
        'Parametros recibidos:
        'icdNombreControl		Nombre del Objeto padre para determinar que conjunto
        '                       de objetos llenar en tabla
        'icdSTRTabla			De donde recoje los campos de Conexión TBLconexiones
        'icdDt		            Nombre de la tabla a llenar y donde se almacenan
        '                       los objetos de esta rutina
        '                       Los relativos de las conexions se almacenan en la 
        '                       tabla "ConexionesDinamicas"
        'icdNumeroControlConexiones				Número de objetos totales para el barrido dinámico
        '
        Dim rInt32Primario As Integer = 0
        Dim rcSTRSelectQuery As String
        Dim sComand As SqlClient.SqlCommand
        Dim sReader As SqlClient.SqlDataReader
        Dim rcStrValorCmp As String = ""
        Dim rcStrValorCmp1 As String = ""

        rcSTRSelectQuery = "SELECT * FROM " + icdSTRTabla

        sComand = New SqlCommand(rcSTRSelectQuery, icdStrConexion)

        Dim icdValue() As String
        Dim icdDatatableValues() As Object
        Try
            icdStrConexion.Open()
            sReader = sComand.ExecuteReader
            Do While sReader.Read
                'Coneccion primario
                ReDim Preserve icdValue(6)
                ReDim Preserve icdDatatableValues(6)
                ' Each source row yields two entries, primary (Tp 1, svr1) then secondary (Tp 2,
                ' svr2), so RegNum and Indice both advance by two per row. Example: a start count
                ' of 4 and one row give Indice 5 and 6, RegNum 0 and 1, and a return value of 6.
                icdNumeroControlConexiones += 1
                ' Columns "cod", "svr1" and "svr2" must exist. A missing column or a null value
                ' raises an exception that the Catch reports, and the function then returns 0.
                rcStrValorCmp = UCase(Trim(sReader("cod"))) 'CÓDIGO LOCAL
                rcStrValorCmp1 = UCase(Trim(sReader("svr1"))) 'SERVIDOR PRIMARIO

                icdValue(0) = "RegNum"
                icdDatatableValues(0) = rInt32Primario

                icdValue(1) = "Localid"
                icdDatatableValues(1) = rcStrValorCmp.Trim

                icdValue(2) = "NomControl"
                icdDatatableValues(2) = icdNombreControl.Trim
                icdValue(3) = "Indice"
                icdDatatableValues(3) = icdNumeroControlConexiones

                icdValue(4) = "svr"
                icdDatatableValues(4) = rcStrValorCmp1.Trim

                icdValue(5) = "Tp"  'Tipo 1 para primaria
                icdDatatableValues(5) = 1

                InsertarDataTableDirect(icdValue, icdDatatableValues, "ConexionesDinamicas", icdDt)
                rInt32Primario += 1
                'Conexión secundaria
                ReDim Preserve icdValue(6)
                ReDim Preserve icdDatatableValues(6)
                icdNumeroControlConexiones += 1
                rcStrValorCmp = UCase(Trim(sReader("cod"))) 'CÓDIGO LOCAL
                rcStrValorCmp1 = UCase(Trim(sReader("svr2"))) 'SERVIDOR SECUNDARIO
                icdValue(0) = "RegNum"
                icdDatatableValues(0) = rInt32Primario

                icdValue(1) = "Localid"
                icdDatatableValues(1) = rcStrValorCmp
                icdValue(2) = "NomControl"
                icdDatatableValues(2) = icdNombreControl
                icdValue(3) = "Indice"
                icdDatatableValues(3) = icdNumeroControlConexiones

                icdValue(4) = "svr"
                icdDatatableValues(4) = rcStrValorCmp1.Trim

                icdValue(5) = "Tp"  'Tipo 2 para secundaria
                icdDatatableValues(5) = 2

                InsertarDataTableDirect(icdValue, icdDatatableValues, "ConexionesDinamicas", icdDt)
                rInt32Primario += 1
            Loop
            sReader.Close()
            icdStrConexion.Close()
            ' The count is returned only on success. After an error the result stays at its
            ' default of 0, but rows already inserted remain in icdDt.
            InstanciarConexionesDinamicas = icdNumeroControlConexiones
        Catch ex As Exception
            MsgBox(Err.Description & " EN INSTANCIAR CONN")
            icdStrConexion.Close()
            MsgBox(Err.Description)
            MessageBox.Show("Error: Llenando Conexiones  Dinamicas :" + ex.Message)
        End Try
    End Function
    '**********************************************************************************
    'Fin Funciones avanzadas
    '**********************************************************************************
    '******************************Producción
    Public Function GeneraCodigoBarra(ByVal gcbItem As String, ByVal gcbDescripcion As String, ByVal gcbCodigoBarra As String, _
        ByVal gcbPrecio As String, ByVal gcbCantidad As String, ByVal gcbTotal As String, ByVal gcbCodigoEmpleado As String, _
        ByVal gcbCodigoDepto As String) As String

        Dim gCreaArchivo As IO.StreamWriter
        Dim lError As String = ""
        Dim rcRandom As New Random
        Dim rcBoolImpresoraFlash As Boolean = False
        Dim rcStrTickerName As String
        Dim Ticketnumber As Double = 0
        Dim rcStrTtNomFile As String = ""
        rcStrTickerName = ""
        Dim rcStrTickName As String = ""


        ' The file c:\7422.CEN selects the alternate layout; when it exists the fields start at x
        ' 10 instead of 226. Dir returns an empty string when no file matches.
        If (Dir("c:\7422.CEN", FileAttribute.Normal) <> "") Then
            rcBoolImpresoraFlash = True
        Else
            rcBoolImpresoraFlash = False
        End If

        ' A new Random on each call is seeded from the clock, so calls close together can draw the
        ' same number. The writer opens in append mode, so a repeated name adds the new label to
        ' the existing file instead of replacing it.
        Ticketnumber = rcRandom.Next()

        ' The file name is the first eight digits of the random number plus the first two
        ' characters of the department code. Example: 1234567890 and "0512" give "12345678.05". A
        ' number below 10000000 gives a shorter name, and an empty department code gives a name
        ' ending in ".".
        rcStrTickerName = Strings.Left(Ticketnumber.ToString.Trim, 8) + "." + Strings.Left(gcbCodigoDepto.Trim, 2)

        ' There is no Try here, so if the folder F:\MOSTRAD\IMPTICKE\ cannot be written, the
        ' exception goes to the caller.
        rcStrTtNomFile = "F:\MOSTRAD\IMPTICKE\"
        rcStrTickerName = rcStrTtNomFile + rcStrTickerName.Trim

        'Determinar que etiquetadora de la rutina de etiquetas se va a utilizar      
        rcStrTickName = "Almacen Ejemplo [" + gcbCodigoEmpleado.Trim + "]"

        'Codigo para la Gestec C1
        gCreaArchivo = New System.IO.StreamWriter(rcStrTickerName, True)
        gCreaArchivo.WriteLine("N") 'cabezal
        gCreaArchivo.WriteLine("N") 'limpia la impresora
        '
        'Definir formato de salida del archivo de impresion dependiendo
        'del tipo de impresora
        If rcBoolImpresoraFlash = False Then
            'Codigo Postal
            gCreaArchivo.WriteLine("A226,10,0,4,1,1,N,""" + rcStrTickName.Trim + """") 'Codigo postal
            'Espacio de descripcion de producto
            gCreaArchivo.WriteLine("A226,40,0,4,1,1,N,""" + Mid(gcbDescripcion.Trim, 1, 24) + """")
            'CODIGO DE BARRA
            'PRODUCTO EN FOID ID: 074602379
            If Len(gcbCodigoBarra.Trim) <= 5 Or Strings.Left(gcbCodigoBarra.Trim, 8) = "74602379" Then
                ' The barcode command is used only for codes of five characters or fewer, or codes
                ' starting with "74602379". Any other code prints item and quantity as plain text.
                ' Example: "12345" and "7460237900011" print a barcode, while "123456789" prints
                ' text.
                gCreaArchivo.WriteLine("B226,80,0,1,2,30,50,B,""" + gcbItem.Trim + "+" + gcbCantidad.Trim + """")
            Else
                gCreaArchivo.WriteLine("A226,80,0,1,2,1,N,""" + gcbItem.Trim + "+" + gcbCantidad.Trim + """")
            End If
            'Codigo de Precio El Precio print
            gCreaArchivo.WriteLine("A226,160,0,3,1,1,N,""Pre: " + gcbPrecio.Trim + " Tot: " + gcbTotal.Trim + """")
        Else
            ' Same content as the branch above, shifted to x 10.
            gCreaArchivo.WriteLine("A10,10,0,4,1,1,N,""" + rcStrTickName.Trim + """") 'Codigo postal
            'Espacio de descripcion de producto
            gCreaArchivo.WriteLine("A10,40,0,4,1,1,N,""" + Mid(gcbDescripcion.Trim, 1, 24) + """")
            'CODIGO DE BARRA
            'PRODUCTO EN FOID ID: 074602379
            If Len(gcbCodigoBarra.Trim) <= 5 Or Strings.Left(gcbCodigoBarra.Trim, 8) = "74602379" Then
                gCreaArchivo.WriteLine("B10,80,0,1,2,30,50,B,""" + gcbItem.Trim + "+" + gcbCantidad.Trim + """")
            Else
                gCreaArchivo.WriteLine("A10,80,0,1,2,1,N,""" + gcbItem.Trim + "+" + gcbCantidad.Trim + """")
            End If
            'Codigo de Precio El Precio print
            gCreaArchivo.WriteLine("A10,160,0,3,1,1,N,"" Pre: " + gcbPrecio.ToString.Trim + " Tot: " + gcbTotal.Trim + """")
        End If
        'Fin de codigo
        'Impresion de codigo
        gCreaArchivo.WriteLine("P1")  'Cantidad
        'Finnalizar Página
        gCreaArchivo.WriteLine("N")

        gCreaArchivo.Flush()
        gCreaArchivo.Close()
        '
        Return lError
    End Function
    Public Function GeneraCodigoBarraII(ByVal gcbItem As String, ByVal gcbDescripcion As String, ByVal gcbCodigoBarra As String, _
        ByVal gcbPrecio As String, ByVal gcbCantidad As String, ByVal gcbTotal As String, ByVal gcbCodigoEmpleado As String, _
        ByVal gcbCodigoDepto As String) As String

        Dim gCreaArchivo As IO.StreamWriter
        Dim lError As String = ""
        Dim rcRandom As New Random
        Dim rcBoolImpresoraFlash As Boolean = False
        Dim rcStrTickerName As String
        Dim Ticketnumber As Double = 0
        Dim rcStrTtNomFile As String = ""
        rcStrTickerName = ""
        Dim rcStrTickName As String = ""


        If (Dir("c:\7422.CEN", FileAttribute.Normal) <> "") Then
            rcBoolImpresoraFlash = True
        Else
            rcBoolImpresoraFlash = False
        End If

        ' Same naming as GeneraCodigoBarra: the first eight digits of a random number plus two
        ' department characters, appended to if the file already exists.
        Ticketnumber = rcRandom.Next()

        rcStrTickerName = Strings.Left(Ticketnumber.ToString.Trim, 8) + "." + Strings.Left(gcbCodigoDepto.Trim, 2)

        rcStrTtNomFile = "F:\MOSTRAD\IMPTICKE\"
        rcStrTickerName = rcStrTtNomFile + rcStrTickerName.Trim

        'Determinar que etiquetadora de la rutina de etiquetas se va a utilizar      
        rcStrTickName = "Almacen Ejemplo [" + gcbCodigoEmpleado.Trim + "]"

        'Codigo para la Gestec P5
        gCreaArchivo = New System.IO.StreamWriter(rcStrTickerName, True)
        ' The control codes are written as literal text such as "<STX>", not as control bytes.
        gCreaArchivo.WriteLine("<STX><ESC>C<ETX>") 'Cabeza
        gCreaArchivo.WriteLine("<STX><ESC>P<ETX>") 'Limpia la impresora
        gCreaArchivo.WriteLine("<STX>E5;F5;<ETX>") 'Define distacia inicial
        gCreaArchivo.WriteLine("<STX>L39;D0;<ETX>") 'Define densidad de impresion 
        ' The field definitions and the data lines after the "<ESC>E5<CAN>" line follow the same
        ' order: store name, description, code, price. Keep the two lists in step.
        gCreaArchivo.WriteLine("<STX>H1,Text1;o170,25;f3;r0;c25;h13;w13;b0;d0,35;<ETX>") 'cod postal
        gCreaArchivo.WriteLine("<STX>H2,Text1;o150,25;f3;r0;c25;h13;w13;b0;d0,35;<ETX>") 'Descripcion
        gCreaArchivo.WriteLine("<STX>B3,Bar0;o120,25;f3;c6,0;h60;w2;r1;i2;d0,20;<ETX>") 'Codigo
        gCreaArchivo.WriteLine("<STX>D39;<ETX>") 'competar le numero en la linea de babajo del codigo
        gCreaArchivo.WriteLine("<STX>H4,Text1;o30,25;f3;r0;c25;h13;w13;b0;d0,35;<ETX>") 'preico total
        'Impresion de codigo
        gCreaArchivo.WriteLine("<STX>R<ETX>") 'inprimir
        'ESTABLECIMIENTO/ESTACION
        gCreaArchivo.WriteLine("<STX><ESC>E5<CAN><ETX>")

        'Definir formato de salida del archivo de impresion dependiendo
        'del tipo de impresora
        If rcBoolImpresoraFlash = False Then
            'Codigo Postal
            gCreaArchivo.WriteLine("<STX>" + rcStrTickName.Trim + "<CR><ETX>") 'Codigo postal
            'Espacio de descripcion de producto
            gCreaArchivo.WriteLine("<STX>" + Mid(gcbDescripcion.Trim, 1, 24) + "<CR><ETX>")
            'CODIGO DE BARRA
            'PRODUCTO EN FOID ID: 074602379
            If Len(gcbCodigoBarra.Trim) <= 5 Or Strings.Left(gcbCodigoBarra.Trim, 8) = "74602379" Then
                gCreaArchivo.WriteLine("<STX>" + gcbItem.Trim + "+" + gcbCantidad.Trim + "<CR><ETX>")
            Else
                gCreaArchivo.WriteLine("<STX>" + gcbItem.Trim + "+" + gcbCantidad.Trim + "<CR><ETX>")
            End If
            'Codigo de Precio El Precio print
            gCreaArchivo.WriteLine("<STX>Pre: " + gcbPrecio.Trim + " Tot: " + gcbTotal.Trim + "<CR><ETX>")
        Else
            gCreaArchivo.WriteLine("<STX>" + rcStrTickName.Trim + "<CR><ETX>") 'Codigo postal
            'Espacio de descripcion de producto
            gCreaArchivo.WriteLine("<STX>" + Mid(gcbDescripcion.Trim, 1, 24) + "<CR><ETX>")
            'CODIGO DE BARRA
            'PRODUCTO EN FOID ID: 074602379
            If Len(gcbCodigoBarra.Trim) <= 5 Or Strings.Left(gcbCodigoBarra.Trim, 8) = "74602379" Then
                gCreaArchivo.WriteLine("<STX>" + gcbItem.Trim + "+" + gcbCantidad.Trim + "<CR><ETX>")
            Else
                gCreaArchivo.WriteLine("<STX>" + gcbItem.Trim + "+" + gcbCantidad.Trim + "<CR><ETX>")
            End If
            'Codigo de Precio El Precio print
            gCreaArchivo.WriteLine("<STX> Pre: " + gcbPrecio.ToString.Trim + " Tot: " + gcbTotal.Trim + "<CR><ETX>")
        End If
        'Fin de codigo
        gCreaArchivo.WriteLine("<STX><US> 1 <ETX>")
        gCreaArchivo.WriteLine("<STX><ETB><ETX>")

        gCreaArchivo.Flush()
        gCreaArchivo.Close()
        '
        Return lError
    End Function
    Public Function GeneraCodigoBarraTickPrecio(ByVal gcbItem As String, ByVal gcbDescripcion As String, ByVal gcbCodigoBarra As String, _
        ByVal gcbPrecio As String, ByVal gcbCantidad As String, ByVal gcbTotal As String, ByVal gcbCodigoEmpleado As String, _
        ByVal gcbCodigoDepto As String) As String

        Dim gCreaArchivo As IO.StreamWriter
        Dim lError As String = ""
        Dim rcRandom As New Random
        Dim rcBoolImpresoraFlash As Boolean = False
        Dim rcStrTickerName As String
        Dim Ticketnumber As Double = 0
        Dim rcStrTtNomFile As String = ""
        rcStrTickerName = ""
        Dim rcStrTickName As String = ""
        Dim rcCantidadProducto As Long = 0


        ' Val reads the leading number and gives 0 for text, and CLng rounds halves to the even
        ' number. Example: "3 uds" gives 3, "2.5" gives 2 and "3.5" gives 4.
        rcCantidadProducto = CLng(Val(gcbCantidad))
        If (Dir("c:\7422.CEN", FileAttribute.Normal) <> "") Then
            rcBoolImpresoraFlash = True
        Else
            rcBoolImpresoraFlash = False
        End If

        Ticketnumber = rcRandom.Next()

        rcStrTickerName = Strings.Left(Ticketnumber.ToString.Trim, 8) + "." + Strings.Left(gcbCodigoDepto.Trim, 2)

        rcStrTtNomFile = "F:\MOSTRAD\IMPTICKE\"
        rcStrTickerName = rcStrTtNomFile + rcStrTickerName.Trim

        'Codigo para la Gestec P5
        gCreaArchivo = New System.IO.StreamWriter(rcStrTickerName, True)
        gCreaArchivo.WriteLine("<STX><ESC>C<ETX>") 'Cabeza
        gCreaArchivo.WriteLine("<STX><ESC>P<ETX>") 'Limpia la impresora
        gCreaArchivo.WriteLine("<STX>E5;F5;<ETX>") 'Define distacia inicial

        'Definir formato de salida del archivo de impresion dependiendo
        'del tipo de impresora
        If rcBoolImpresoraFlash = False Then
            'Escribir Linea 0 en codigo 39 Campo2
            gCreaArchivo.WriteLine("<STX>H0;o180,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Escribir Linea 1
            gCreaArchivo.WriteLine("<STX>H1;o150,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Linea 2
            gCreaArchivo.WriteLine("<STX>H2;o150,230;f3;r0;c25;h15;w13;d0,35;<ETX>")
            'Linea 3
            gCreaArchivo.WriteLine("<STX>H3;o120,230;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Linea 4
            gCreaArchivo.WriteLine("<STX>H4;o100,15;f3;r0;c25;h33;w28;d0,35;<ETX>")
            'Linea 5
            gCreaArchivo.WriteLine("<STX>H5;o30,12;f3;r0;c25;h15;w15;d0,35;<ETX>")
        Else
            'Escribir Linea 0 en codigo 39 Campo2
            gCreaArchivo.WriteLine("<STX>H0;o180,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Escribir Linea 1
            gCreaArchivo.WriteLine("<STX>H1;o150,12;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Linea 2
            gCreaArchivo.WriteLine("<STX>H2;o150,230;f3;r0;c25;h15;w13;d0,35;<ETX>")
            'Linea 3
            gCreaArchivo.WriteLine("<STX>H3;o120,230;f3;r0;c25;h13;w13;d0,35;<ETX>")
            'Linea 4
            gCreaArchivo.WriteLine("<STX>H4;o100,15;f3;r0;c25;h33;w28;d0,35;<ETX>")
            'Linea 5
            gCreaArchivo.WriteLine("<STX>H5;o30,12;f3;r0;c25;h15;w15;d0,35;<ETX>")
        End If
        gCreaArchivo.WriteLine("<STX>R;<ETX>") 'inprimir
        'ESTABLECIMIENTO/ESTACION
        gCreaArchivo.WriteLine("<STX><ESC>E5<CAN><ETX>")
        ''Comun
        'NombreProducto
        gCreaArchivo.WriteLine("<STX>" + Mid(gcbDescripcion.Trim, 1, 24) + "<CR><ETX>")
        'Resto del nombre del producto
        gCreaArchivo.WriteLine("<STX>" + Mid(gcbDescripcion.Trim, 25, 15) + "<CR><ETX>")
        'Codigo Interno de Productos
        gCreaArchivo.WriteLine("<STX>Cod:" + gcbItem.Trim + "<CR><ETX>")
        'Codigo de Empleado
        gCreaArchivo.WriteLine("<STX>Emp:" + gcbCodigoEmpleado.Trim + "<CR><ETX>")
        'precio
        gCreaArchivo.WriteLine("<STX>$" + gcbPrecio.Trim + "<CR><ETX>")
        ' Here gcbTotal acts as a flag: 1 writes the "ITBIS INCLUIDO" line, 0 writes an empty
        ' line, and any other value writes no line. CDbl raises an exception for non-numeric text,
        ' and nothing here catches it.
        If CDbl(gcbTotal) = 1 Then
            gCreaArchivo.WriteLine("<STX>ITBIS INCLUIDO<CR><ETX>")
        ElseIf CDbl(gcbTotal) = 0 Then
            gCreaArchivo.WriteLine("<STX><CR><ETX>")
        End If
        'Cantidad
        gCreaArchivo.WriteLine("<STX><US>" + rcCantidadProducto.ToString.Trim + "<ETX>")
        'Fin de codigo
        gCreaArchivo.WriteLine("<STX><ETB><ETX>")

        gCreaArchivo.Flush()
        gCreaArchivo.Close()
        '
        Return lError
    End Function
    '
    '***REIMPRESION DE PRODUCTOS TICKET***
    '
    Public Function GeneraCodigoBarraTickProductos(ByVal gcbItem As String, ByVal gcbDescripcion As String, ByVal gcbCodigoBarra As String, _
            ByVal gcbPrecio As String, ByVal gcbCantidad As String, ByVal gcbTotal As String, ByVal gcbCodigoEmpleado As String, _
            ByVal gcbCodigoDepto As String) As String

        Dim gCreaArchivo As IO.StreamWriter
        Dim lError As String = ""
        Dim rcRandom As New Random
        Dim rcBoolImpresoraFlash As Boolean = False
        Dim rcStrTickerName As String
        Dim Ticketnumber As Double = 0
        Dim rcStrTtNomFile As String = ""
        rcStrTickerName = ""
        Dim rcStrTickName As String = ""
        Dim rcCantidadProducto As Long = 0



        ' Same conversion as in GeneraCodigoBarraTickPrecio: "3 uds" gives 3 and plain text gives
        ' 0.
        rcCantidadProducto = CLng(Val(gcbCantidad))
        If (Dir("c:\7422.CEN", FileAttribute.Normal) <> "") Then
            rcBoolImpresoraFlash = True
        Else
            rcBoolImpresoraFlash = False
        End If

        Ticketnumber = rcRandom.Next()

        rcStrTickerName = Strings.Left(Ticketnumber.ToString.Trim, 8) + "." + Strings.Left(gcbCodigoDepto.Trim, 2)


        rcStrTtNomFile = "F:\MOSTRAD\IMPTICKE\"
        rcStrTickerName = rcStrTtNomFile + rcStrTickerName.Trim

        'Codigo para la Gestec P5
        gCreaArchivo = New System.IO.StreamWriter(rcStrTickerName, True)
        gCreaArchivo.WriteLine("<STX><ESC>C<ETX>") 'Cabeza
        gCreaArchivo.WriteLine("<STX><ESC>P<ETX>") 'Limpia la impresora
        gCreaArchivo.WriteLine("<STX>E5;F5;<ETX>") 'Define distacia inicial
        gCreaArchivo.WriteLine("<STX>L39;D0;<ETX>") 'Define densidad de impresion 
        'code39(Campo1)
        gCreaArchivo.WriteLine("<STX>B0,Bar0;o70,25;f3;c6,0;h40;w2;r1;i2;d0,13;<ETX>")
        gCreaArchivo.WriteLine("<STX>D39;<ETX>")
        'Descripcion del producto
        gCreaArchivo.WriteLine("<STX>H1,Text1;o100,25;f3;r0;c0;h1;w1;b0;d0,35;<ETX>")
        'Cantidad y numero de ticket
        gCreaArchivo.WriteLine("<STX>H2,Text1;o24,200;f3;r0;c0;h1;w1;b0;d0,35;<ETX>")
        gCreaArchivo.WriteLine("<STX>U3;o78,23;f3;c0;h1;w1;<ETX>")
        gCreaArchivo.WriteLine("<STX>R<ETX>")

        gCreaArchivo.WriteLine("<STX><ESC>E5<CAN><ETX>")
        ''Comun
        'Codigo de Barra
        gCreaArchivo.WriteLine("<STX>" + gcbItem.Trim + "<CR><ETX>")
        'NombreProducto
        gCreaArchivo.WriteLine("<STX>" + Mid(gcbDescripcion.Trim, 1, 35) + "<CR><ETX>")
        'Codigo de Empleado
        gCreaArchivo.WriteLine("<STX>Emp:" + gcbCodigoEmpleado.Trim + "<CR><ETX>")
        'Cantidad
        gCreaArchivo.WriteLine("<STX><US>" + rcCantidadProducto.ToString.Trim + "<ETX>")
        'Fin de codigo
        gCreaArchivo.WriteLine("<STX><ETB><ETX>")

        ' When gcbTotal equals 1, a second data block is appended after the first one, using the
        ' same format with empty text lines. CDbl raises an exception for non-numeric text.
        If CDbl(gcbTotal) = 1 Then
            gCreaArchivo.WriteLine("<STX><ESC>E5<CAN><ETX>")
            gCreaArchivo.WriteLine("<STX><CR><ETX>")
            gCreaArchivo.WriteLine("<STX><CR><ETX>")
            gCreaArchivo.WriteLine("<STX><US>1<ETX>")
            gCreaArchivo.WriteLine("<STX><ETB><ETX>")
        End If




        gCreaArchivo.Flush()
        gCreaArchivo.Close()
        '
        Return lError
    End Function

    '
End Class
