' Deletes and inserts table rows in two styles: from comma-separated lists of field names and
' values passed as strings, or from form controls looked up by field name through
' AsignarDatosControles and AsignarKeyTabla. Each method first gets column types, from a DataTable
' filled by LlenarDataTables or from a supplied DataSet, and uses them to build SqlParameter
' objects named "@" plus the field name. Deletes run inside a ReadCommitted transaction that is
' committed on success and rolled back on failure, while inserts run as a single command. Each
' method opens the caller's SqlConnection itself and closes it in a Finally block, so the
' connection must be closed on entry. Most errors are written to the console or shown in message
' boxes rather than passed to the caller.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic


Partial Friend Class ClassDataControles


    ''' <summary>
    ''' Deletes a record through the stored procedure idtStoreProcName, whose parameters are the key
    ''' fields, with each value read from the form's controls. idtKeyTabla is either one key name or
    ''' a list in which every name ends in a comma, for example "Id,Linea," giving two parameters.
    ''' Each key name passes through AsignarKeyTabla, and the result names both the parameter and
    ''' the column whose type is looked up in dtTabla.
    ''' </summary>
    Public Sub DeleteTableRecordFromFormSp(ByVal idtFormulario As System.Windows.Forms.Form, ByVal idtTabla As String, _
                                        ByVal idtKeyTabla As String, _
                                        ByVal idtStoreProcName As String, _
                                        ByVal idtSqlConexion As SqlConnection)
        Dim lSqlInsertComand As SqlDataAdapter
        Dim dtTabla As DataTable
        Dim lFilasAfectadas As Integer
        Dim strEjecutarSql As String
        Dim lSqlInsert, lSqlSelect, lSqlInsertCampos As String
        lSqlInsert = ""
        lSqlInsertCampos = ""
        lSqlSelect = ""
        lFilasAfectadas = 0
        Dim lDatosCampos() As String
        Dim lCamposTabla() As String
        Dim ltComaPresente As Char
        Dim lCtrCampos As Integer
        Dim lLlenarCampos As String
        Dim lFila As Integer
        Dim lCampos, lDatosCamp, lMayCampos, lMayDatosCamp, lMayTabla As String
        Dim lcsqlCnt As String = ""
        lFila = 0
        Dim lContadr As Integer
        Dim lKeyTabla As String
        lCampos = ""
        lDatosCamp = ""
        lMayCampos = ""
        lMayDatosCamp = ""
        lMayTabla = ""
        lKeyTabla = ""
        strEjecutarSql = ""
        ' Both arrays have indexes 0 to 100, which caps a key list at 101 names.
        ReDim lDatosCampos(100)
        ReDim lCamposTabla(100)
        lCtrCampos = 0
        lLlenarCampos = ""
        ltComaPresente = ""
        ' LlenarDataTables fills dtTabla for idtTabla; the type lookups that build the parameters
        ' read from it.
        dtTabla = New DataTable()
        '****************************************************************
        '******************Llenar la Tabla de Datos ************
        Call LlenarDataTables(dtTabla, idtTabla, idtSqlConexion)
        '****************************************************************
        lSqlInsertComand = New SqlDataAdapter(strEjecutarSql, idtSqlConexion)

        lCtrCampos = 0
        lLlenarCampos = ""
        ' A trailing comma marks a list of keys. Characters build up the current name until a
        ' comma ends it, then the name is stored and mapped. With "Id,Linea," this sets
        ' lCamposTabla(0) and lCamposTabla(1) and leaves lCtrCampos = 2. This parsing runs before
        ' the Try, so a list with more than 101 names raises IndexOutOfRangeException to the
        ' caller before the connection is opened.
        If VB.Right(idtKeyTabla.ToString.Trim, 1) = "," Then
            lSqlInsert = lSqlInsert & lSqlInsertCampos & " Where "
            For Each ltComaPresente In idtKeyTabla.ToString.Trim
                If ltComaPresente.ToString = "," Then
                    lDatosCampos(lCtrCampos) = lLlenarCampos
                    lCamposTabla(lCtrCampos) = AsignarKeyTabla(idtFormulario, lDatosCampos(lCtrCampos))
                    lCtrCampos = lCtrCampos + 1
                    lLlenarCampos = ""
                Else
                    lLlenarCampos = lLlenarCampos & ltComaPresente
                End If
            Next
        Else
            ' A single key has no trailing comma and is mapped as a whole.
            lMayTabla = AsignarKeyTabla(idtFormulario, idtKeyTabla)
        End If
        Try
            Dim lTypeDataTypeCampos, lTypeDataTypeValor
            lSqlInsert = idtStoreProcName
            ' Open fails if the connection is already open. The command created below is bound to
            ' this transaction, which it needs in order to run while the transaction is active.
            idtSqlConexion.Open()
            Dim tTransac As SqlTransaction
            tTransac = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim sqlInsertCommand1 As SqlCommand = New SqlCommand(lSqlInsert, idtSqlConexion, tTransac)
            sqlInsertCommand1.CommandType = CommandType.StoredProcedure

            ' The same trailing-comma test as above picks the branch, so the parameters follow the
            ' keys exactly as they were parsed. For each key the type comes from dtTabla and the
            ' value from the control that AsignarDatosControles finds for the "@" name.
            If VB.Right(idtKeyTabla.ToString.Trim, 1) = "," Then
                For lContadr = 0 To lCtrCampos - 1
                    lTypeDataTypeCampos = FindFieldDataTypeFromTable(dtTabla, lCamposTabla(lContadr))
                    lTypeDataTypeValor = AsignarDatosControles(idtFormulario, idtTabla, "@" & lCamposTabla(lContadr))
                    sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & lCamposTabla(lContadr), lTypeDataTypeCampos))
                    sqlInsertCommand1.Parameters(("@" & lCamposTabla(lContadr))).Value = lTypeDataTypeValor
                Next
            Else
                lTypeDataTypeCampos = FindFieldDataTypeFromTable(dtTabla, lMayTabla)
                lTypeDataTypeValor = AsignarDatosControles(idtFormulario, idtTabla, "@" & lMayTabla)
                sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & lMayTabla, lTypeDataTypeCampos))
                sqlInsertCommand1.Parameters(("@" & lMayTabla)).Value = lTypeDataTypeValor
            End If
            Try
                ' ExecuteNonQuery and Commit share one Try, so a failure in either one leads to
                ' Rollback.
                lFilasAfectadas = sqlInsertCommand1.ExecuteNonQuery()
                tTransac.Commit()
            Catch ex As Exception
                Try
                    tTransac.Rollback()
                    ' Responde a una Reversión de la Transacción y los Irrores de Manejo.
                Catch excep As SqlException
                    ' A transaction whose Connection is Nothing is no longer attached to a
                    ' connection, so the rollback failure is written only while it is still
                    ' attached.
                    If tTransac.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " _
                                        & (excep.GetType.ToString() & " was encountered while attempting to roll back the transaction.")))
                    End If
                End Try
                Console.WriteLine("An exception of type " & ex.GetType.ToString() _
                    & "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try
        Catch excsql As Exception
            ' Failures in Open, BeginTransaction or parameter creation land here and are only
            ' written to the console.
            Console.WriteLine(("An exception of type " _
                        & (excsql.GetType.ToString() & " was encountered while attempting to create parameters for the transaction.")))
        Finally
            ' The connection is closed on every path, so the next Open on it can succeed.
            idtSqlConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes rows with a Delete statement built from the field names in idtIndiceBusqueda and
    ''' their values in idtArgumentoBusqueda. Both lists are comma-terminated and paired by
    ''' position, so "Id,Linea," with "7,2," compares Id with "7" and Linea with "2". A name with no
    ''' trailing comma selects the single-field form. Values go in as parameters, while the table
    ''' and field names are written into the SQL text.
    ''' </summary>
    Public Sub DeleteTableRecordStringDirect(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                                        ByVal idtTabla As String, _
                                        ByVal idtSqlConexion As SqlConnection)
        Dim lSqlInsertComand As SqlDataAdapter
        Dim dtTabla As DataTable
        Dim lFilasAfectadas As Integer
        Dim strEjecutarSql, strWhere As String
        Dim lSqlInsert, lSqlSelect As String
        lSqlInsert = ""
        strWhere = ""
        lSqlSelect = ""
        lFilasAfectadas = 0
        Dim lDatosCampos(), lCamposTabla() As String
        Dim ltComaPresente As Char
        Dim lCtrCampos As Integer
        Dim lLlenarCampos As String
        Dim lFila, lCampos As Integer
        Dim lCampPos As String = ""
        lCampos = 0
        strEjecutarSql = ""
        ReDim lDatosCampos(100)
        ReDim lCamposTabla(100)
        lCtrCampos = 0
        lLlenarCampos = ""
        ltComaPresente = ""
        dtTabla = New DataTable()
        '****************************************************************
        '******************Llenar la Tabla de Datos ************
        Call LlenarDataTables(dtTabla, idtTabla, idtSqlConexion)
        '****************************************************************
        strEjecutarSql = "select * from " & idtTabla
        lSqlInsert = "Delete From " & idtTabla
        lSqlInsertComand = New SqlDataAdapter(strEjecutarSql, idtSqlConexion)
        Try
            ' Values are split only when the argument list ends in a comma. The loop walks the
            ' untrimmed string, so a value keeps any spaces around it ("7, 2," gives " 2"), and
            ' characters after the last comma are never stored.
            If VB.Right(idtArgumentoBusqueda.ToString.Trim, 1) = "," Then
                lCtrCampos = 0
                lLlenarCampos = ""
                For Each ltComaPresente In idtArgumentoBusqueda.ToString
                    If ltComaPresente.ToString = "," Then
                        lDatosCampos(lCtrCampos) = lLlenarCampos
                        lCtrCampos = lCtrCampos + 1
                        lLlenarCampos = ""
                    Else
                        lLlenarCampos = lLlenarCampos & ltComaPresente
                    End If
                Next
            End If
            lCtrCampos = 0
            lLlenarCampos = ""
            ' Each name is trimmed, stored and appended as "Name = @Name and ". For "Id,Linea," on
            ' table T the text becomes "Delete From T Where Id = @Id and Linea = @Linea and ".
            If VB.Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                lSqlInsert = lSqlInsert & " Where "
                For Each ltComaPresente In idtIndiceBusqueda.ToString
                    If ltComaPresente.ToString = "," Then
                        lCamposTabla(lCtrCampos) = Trim(lLlenarCampos)
                        lSqlInsert = lSqlInsert & lCamposTabla(lCtrCampos) & " = @" & lCamposTabla(lCtrCampos) & " and "
                        lCtrCampos = lCtrCampos + 1
                        lLlenarCampos = ""
                    Else
                        lLlenarCampos = lLlenarCampos & ltComaPresente
                    End If
                Next
                ' After trimming, the text ends in "and", which is cut off. The rest is trimmed
                ' again and closed with ";", giving "Delete From T Where Id = @Id and Linea =
                ' @Linea;".
                If VB.Right(lSqlInsert.Trim, 3) = "and" Then
                    lSqlInsert = VB.Left(lSqlInsert.Trim, Len(lSqlInsert.Trim) - 3)
                End If
                lSqlInsert = lSqlInsert.Trim & ";"
            Else
                ' Single field: "Delete From T Where Id = @Id;", using the trimmed name.
                lSqlInsert = lSqlInsert & " Where " & idtIndiceBusqueda.Trim & " = @" & idtIndiceBusqueda.Trim & ";"
            End If
        Catch ex1 As Exception
            ' A parsing error only shows a message, and execution goes on with whatever SQL text
            ' was built so far.
            MessageBox.Show(ex1.Message)
        End Try

        ' The outer handler below only writes to the console, so a failure to open the connection,
        ' begin the transaction or add parameters is not passed to the caller.
        Try
            Dim lTypeDataTypeCampos As Object
            idtSqlConexion.Open()
            Dim tTransac As SqlTransaction
            tTransac = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim sqlInsertCommand1 As SqlCommand = New SqlCommand(lSqlInsert, idtSqlConexion, tTransac)
            If VB.Right(idtIndiceBusqueda.Trim, 1) = "," Then
                ' Parameter i gets the type that BuscarTipoDatosCampos finds for field i and the
                ' i-th value split above, so both lists must have the same order and count.
                For lFila = 0 To lCtrCampos - 1
                    lTypeDataTypeCampos = BuscarTipoDatosCampos(dtTabla, lCamposTabla(lFila))
                    sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & Trim(lCamposTabla(lFila)), lTypeDataTypeCampos))
                    sqlInsertCommand1.Parameters(("@" & lCamposTabla(lFila))).Value = lDatosCampos(lFila)
                Next
            Else
                lTypeDataTypeCampos = BuscarTipoDatosCampos(dtTabla, idtIndiceBusqueda.Trim)
                sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & idtIndiceBusqueda.Trim, lTypeDataTypeCampos))
                ' A single value is trimmed, while values taken from a list are not.
                sqlInsertCommand1.Parameters("@" & idtIndiceBusqueda.Trim).Value = idtArgumentoBusqueda.Trim
            End If

            Try
                ' As in the stored-procedure version, a failure in either execute or commit
                ' triggers Rollback.
                lFilasAfectadas = sqlInsertCommand1.ExecuteNonQuery()
                tTransac.Commit()
            Catch ex As Exception
                Try
                    tTransac.Rollback()
                    ' Responde a una Reversión de la Transacción y los Irrores de Manejo.
                Catch excep As SqlException
                    If tTransac.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " _
                                        & (excep.GetType.ToString() & " was encountered while attempting to roll back the transaction.")))
                    End If
                End Try
                Console.WriteLine("An exception of type " & ex.GetType.ToString() _
                    & "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try

        Catch excsql As Exception
            Console.WriteLine(("An exception of type " _
                        & (excsql.GetType.ToString() & " was encountered while attempting to create parameters for the transaction.")))
        Finally
            idtSqlConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Parses the same two lists as DeleteTableRecordStringDirect, but the delete is done by the
    ''' stored procedure idtStoreProcName. It receives one parameter per field, named "@" plus the
    ''' trimmed field name. No SQL text is built, and the table name is used only to fill dtTabla
    ''' for the type lookups.
    ''' </summary>
    Public Sub DeleteTableRecordStringDirectSp(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                                        ByVal idtTabla As String, ByVal idtStoreProcName As String, _
                                        ByVal idtSqlConexion As SqlConnection)
        Dim lSqlInsertComand As SqlDataAdapter
        Dim dtTabla As DataTable
        Dim lFilasAfectadas As Integer
        Dim strEjecutarSql, strWhere As String
        Dim lSqlInsert, lSqlSelect As String
        lSqlInsert = ""
        strWhere = ""
        lSqlSelect = ""
        lFilasAfectadas = 0
        Dim lDatosCampos(), lCamposTabla() As String
        Dim ltComaPresente As Char
        Dim lCtrCampos As Integer
        Dim lLlenarCampos As String
        Dim lFila, lCampos As Integer
        Dim lCampPos As String = ""
        lCampos = 0
        strEjecutarSql = ""
        ReDim lDatosCampos(100)
        ReDim lCamposTabla(100)
        lCtrCampos = 0
        lLlenarCampos = ""
        ltComaPresente = ""
        dtTabla = New DataTable()
        '****************************************************************
        '******************Llenar la Tabla de Datos ************
        Call LlenarDataTables(dtTabla, idtTabla, idtSqlConexion)
        '****************************************************************
        strEjecutarSql = "select * from " & idtTabla
        lSqlInsertComand = New SqlDataAdapter(strEjecutarSql, idtSqlConexion)
        Try
            If VB.Right(idtArgumentoBusqueda.ToString.Trim, 1) = "," Then
                lCtrCampos = 0
                lLlenarCampos = ""
                For Each ltComaPresente In idtArgumentoBusqueda.ToString
                    If ltComaPresente.ToString = "," Then
                        lDatosCampos(lCtrCampos) = lLlenarCampos
                        lCtrCampos = lCtrCampos + 1
                        lLlenarCampos = ""
                    Else
                        lLlenarCampos = lLlenarCampos & ltComaPresente
                    End If
                Next
            End If
            lCtrCampos = 0
            lLlenarCampos = ""
            ' Names are only collected here, with no Where clause. lCtrCampos ends as the number
            ' of names and bounds the parameter loop below.
            If VB.Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                For Each ltComaPresente In idtIndiceBusqueda.ToString
                    If ltComaPresente.ToString = "," Then
                        lCamposTabla(lCtrCampos) = Trim(lLlenarCampos)
                        lCtrCampos = lCtrCampos + 1
                        lLlenarCampos = ""
                    Else
                        lLlenarCampos = lLlenarCampos & ltComaPresente
                    End If
                Next
            End If
        Catch ex1 As Exception
            MessageBox.Show(ex1.Message)
        End Try


        Try
            lSqlInsert = idtStoreProcName
            Dim lTypeDataTypeCampos As Object
            idtSqlConexion.Open()
            Dim tTransac As SqlTransaction
            tTransac = idtSqlConexion.BeginTransaction(IsolationLevel.ReadCommitted)

            Dim sqlInsertCommand1 As SqlCommand = New SqlCommand(lSqlInsert, idtSqlConexion, tTransac)
            sqlInsertCommand1.CommandType = CommandType.StoredProcedure
            ' Values pair with names by position, exactly as in the direct Delete.
            If VB.Right(idtIndiceBusqueda.Trim, 1) = "," Then
                For lFila = 0 To lCtrCampos - 1
                    lTypeDataTypeCampos = BuscarTipoDatosCampos(dtTabla, lCamposTabla(lFila))
                    sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & Trim(lCamposTabla(lFila)), lTypeDataTypeCampos))
                    sqlInsertCommand1.Parameters(("@" & lCamposTabla(lFila))).Value = lDatosCampos(lFila)
                Next
            Else
                lTypeDataTypeCampos = BuscarTipoDatosCampos(dtTabla, idtIndiceBusqueda.Trim)
                sqlInsertCommand1.Parameters.Add(New SqlParameter("@" & idtIndiceBusqueda.Trim, lTypeDataTypeCampos))
                sqlInsertCommand1.Parameters("@" & idtIndiceBusqueda.Trim).Value = idtArgumentoBusqueda.Trim
            End If

            Try
                lFilasAfectadas = sqlInsertCommand1.ExecuteNonQuery()
                tTransac.Commit()
            Catch ex As Exception
                Try
                    tTransac.Rollback()
                    ' Responde a una Reversión de la Transacción y los Irrores de Manejo.
                Catch excep As SqlException
                    If tTransac.Connection IsNot Nothing Then
                        Console.WriteLine(("An exception of type " _
                                        & (excep.GetType.ToString() & " was encountered while attempting to roll back the transaction.")))
                    End If
                End Try
                Console.WriteLine("An exception of type " & ex.GetType.ToString() _
                    & "was encountered while inserting the data.")
                Console.WriteLine("Neither record was written to database.")
            End Try

        Catch excsql As Exception
            Console.WriteLine(("An exception of type " _
                        & (excsql.GetType.ToString() & " was encountered while attempting to create parameters for the transaction.")))
        Finally
            idtSqlConexion.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Column names come from idtdsDataSet.Tables(idtTabla), so that table must exist in the
    ''' DataSet under the same name. A column is included when AsignarDatosControles returns a value
    ''' for "@" plus its name.
    ''' </summary>
    Public Sub InsertTableRecordControles(ByVal idtFormulario As System.Windows.Forms.Form, ByVal idtTabla As String, _
                                        ByVal idtdsDataSet As DataSet, _
                                        ByVal idtSqlConexion As SqlConnection)
        '#################################################################
        'Este codigo inserta datos en la Tabla. con base a los nombres de
        'los controles que existen en el formulario para los cuales se
        'quieren insertar informacion en la tabla que se desea. 
        'La insercion se hace solamente con base a los controles existentes
        'entonces si hay un dato en la tabla y no existe un control con su
        'mismo nombre, no se nara la insercion para ese dato. si existen mas
        'controles que la tabla, no se hara la insercion para ese dato.
        '#################################################################
        Dim lSqlInsertComand As SqlCommand
        Dim lFilasAfectadas As Integer
        Dim dcCampoTabla As DataColumn
        Dim lSqlInsert As String = ""
        Dim lSqlInsert2 As String = ""
        Dim lSqlInsert3 As String = ""
        lFilasAfectadas = 0
        Dim lposCampo As Integer
        Dim lNomCampoTabla As String = ""
        lposCampo = 0
        Dim lTypeDataTypeCampos As Object
        Dim lTypeDataTypeNomCampos As String
        Dim lStrValorParametro As Object

        lSqlInsert = "Insert into " & idtTabla.Trim & " ("
        Try
            lposCampo = 0
            For Each dcCampoTabla In idtdsDataSet.Tables(idtTabla).Columns
                lNomCampoTabla = dcCampoTabla.ToString()
                If AsignarDatosControles(idtFormulario, idtTabla, "@" & lNomCampoTabla) IsNot Nothing Then
                    lSqlInsert2 = lSqlInsert2 & lNomCampoTabla
                    lSqlInsert3 = lSqlInsert3 & "@" & lNomCampoTabla
                    ' lposCampo runs from 0 to Count - 1, so this test is always true and every
                    ' included column gets a comma; the last one is removed after the loop.
                    If lposCampo < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        lSqlInsert2 = lSqlInsert2 & ","
                        lSqlInsert3 = lSqlInsert3 & ","
                    End If
                End If
                lposCampo = lposCampo + 1
            Next
            ' Example: columns Id, Nombre and Fecha with controls only for Id and Nombre give
            ' "Insert into T (Id,Nombre ) Values ( @Id,@Nombre )".
            If VB.Right(lSqlInsert2, 1) = "," Then
                lSqlInsert2 = VB.Left(lSqlInsert2, Len(lSqlInsert2) - 1)
            End If
            If VB.Right(lSqlInsert3, 1) = "," Then
                lSqlInsert3 = VB.Left(lSqlInsert3, Len(lSqlInsert3) - 1)
            End If
            lSqlInsert2 = lSqlInsert2 & " )"
            lSqlInsert3 = lSqlInsert3 & " )"
            lSqlInsert = lSqlInsert & lSqlInsert2 & " Values ( " & lSqlInsert3
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The command is not part of a transaction, and the connection is opened only just before
        ' execution.
        lSqlInsertComand = New SqlCommand(lSqlInsert, idtSqlConexion)

        Try
            ' AsignarDatosControles is called again for each column. The same non-Nothing test as
            ' in the first loop keeps the parameters in step with the column list, as long as the
            ' controls give the same values both times.
            For Each dcCampoTabla In idtdsDataSet.Tables(idtTabla).Columns
                Try
                    lNomCampoTabla = dcCampoTabla.ToString()
                    lNomCampoTabla = "@" & lNomCampoTabla
                    lTypeDataTypeCampos = dcCampoTabla.DataType()
                    lTypeDataTypeNomCampos = dcCampoTabla.DataType.ToString
                    lStrValorParametro = AsignarDatosControles(idtFormulario, idtTabla, lNomCampoTabla)
                    If Not lStrValorParametro Is Nothing Then
                        ' The parameter is created with the control value, and then Value is set
                        ' again. For a DateTime column the value is converted with CType, which
                        ' throws for text that is not a date.
                        lSqlInsertComand.Parameters.Add(New SqlParameter((lNomCampoTabla), lStrValorParametro))
                        Select Case lTypeDataTypeNomCampos.ToUpper
                            Case "SYSTEM.DATETIME"
                                lSqlInsertComand.Parameters((lNomCampoTabla)).Value = CType(lStrValorParametro, Date)
                            Case "SYSTEM.STRING"
                                lSqlInsertComand.Parameters((lNomCampoTabla)).Value = lStrValorParametro
                            Case Else
                                lSqlInsertComand.Parameters((lNomCampoTabla)).Value = lStrValorParametro
                        End Select
                    End If
                Catch ex As Exception
                    ' An error on one column shows a message, and the loop goes on to the next
                    ' column.
                    MessageBox.Show(ex.Message & " Error creando los parametros ")
                End Try
            Next
            ' If no column matched, the statement has empty column and value lists, and the server
            ' rejects it; the handler below shows that error.
            idtSqlConexion.Open()
            lFilasAfectadas = lSqlInsertComand.ExecuteNonQuery()
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message & " Errores ")
        Finally
            idtSqlConexion.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Inserts one row from two comma-terminated strings of field names and values, paired by
    ''' position, for example "Id,Nombre," with "7,Ana,". Column types are looked up by name in
    ''' bdrdsDataSet.Tables(bdrNombreTabla). The function has no Return statement, so callers get
    ''' Nothing, and failures are reported in message boxes.
    ''' </summary>
    Public Function InsertarRegistrosDirect(ByVal bdrStrCamposInsertar As String, ByVal bdrDatosInsertar As String, _
                                ByVal bdrNombreTabla As String, ByVal bdrdsDataSet As DataSet, _
                                ByVal bdrSqlConexion As SqlConnection)
        Dim bdrSqlInsert, bdrSqlCampos As String
        Dim bdrCampos(), bdrDatos(), bdrNombresCampos() As String
        Dim bdrComaPresente As Char
        Dim bdrPosDato As Integer
        Dim bdrSqlInsertComand As SqlCommand
        Dim bdrFilasAfectadas As Integer
        Dim strEnvCampos As String
        Dim strEnvDatos As String
        Dim ltDataTypeDatCampos As Object
        Dim lIdfTypeDataCampos As String
        Dim lstrCampos As String
        Dim lstrDatos As String
        Dim lStrDatosCampo As String
        Dim lStrValorParametro As Object
        bdrSqlInsert = ""
        bdrSqlCampos = ""
        bdrComaPresente = ""
        ' Indexes 0 to 100 cap each list at 101 entries.
        ReDim bdrCampos(100)
        ReDim bdrDatos(100)
        ReDim bdrNombresCampos(100)
        bdrPosDato = 0
        strEnvCampos = ""
        strEnvDatos = ""
        lstrCampos = ""
        lstrDatos = ""
        lStrDatosCampo = ""
        lStrValorParametro = New Object
        bdrFilasAfectadas = 0
        ltDataTypeDatCampos = New Object
        lIdfTypeDataCampos = ""

        bdrSqlInsert = "Insert into " & bdrNombreTabla.Trim & " ("
        bdrPosDato = 0
        'Determinar las columnas para insertar.
        For Each bdrComaPresente In bdrStrCamposInsertar.ToString.Trim
            If bdrComaPresente.ToString = "," Then
                bdrNombresCampos(bdrPosDato) = strEnvCampos
                lstrCampos = lstrCampos & strEnvCampos & ","
                lstrDatos = lstrDatos & "@" & strEnvCampos & ","
                bdrPosDato = bdrPosDato + 1
                strEnvCampos = ""
            Else
                strEnvCampos = strEnvCampos & bdrComaPresente
            End If
        Next
        If VB.Right(lstrCampos, 1) = "," Then
            lstrCampos = VB.Left(lstrCampos, Len(lstrCampos) - 1)
        End If
        If VB.Right(lstrDatos, 1) = "," Then
            lstrDatos = VB.Left(lstrDatos, Len(lstrDatos) - 1)
        End If
        lstrCampos = lstrCampos & " )"
        lstrDatos = lstrDatos & " )"
        ' With the example the text is "Insert into T (Id,Nombre ) Values ( @Id,@Nombre )".
        bdrSqlInsert = bdrSqlInsert & lstrCampos & " Values ( " & lstrDatos
        Try
            bdrSqlInsertComand = New SqlCommand(bdrSqlInsert, bdrSqlConexion)
            Dim ldsDataSet As DataSet = New DataSet
            ldsDataSet = bdrdsDataSet
            Dim ledTble As DataColumn = New DataColumn

            bdrPosDato = 0
            ' Values are read in the same order, and the value ended by the n-th comma belongs to
            ' bdrNombresCampos(n).
            For Each bdrComaPresente In bdrDatosInsertar.ToString.Trim
                If bdrComaPresente.ToString = "," Then
                    bdrDatos(bdrPosDato) = strEnvCampos
                    lStrDatosCampo = bdrNombresCampos(bdrPosDato)
                    Try
                        ' Column names are compared after trimming and upper-casing. If none
                        ' matches, ltDataTypeDatCampos and lIdfTypeDataCampos keep what the
                        ' previous field set. For the first field they start as a plain Object and
                        ' an empty string, which falls to Case Else.
                        For Each ledTble In ldsDataSet.Tables(bdrNombreTabla.Trim).Columns
                            If ledTble.ToString.Trim.ToUpper = lStrDatosCampo.Trim.ToUpper Then
                                ltDataTypeDatCampos = ledTble.DataType
                                lIdfTypeDataCampos = ledTble.DataType.ToString()
                            End If
                        Next
                    Catch ex90 As Exception
                        ' Inside a Catch, Err.Description holds the message of the exception just
                        ' caught.
                        MsgBox("Seteando Campos Parametros. " & Err.Description & " " & lStrDatosCampo & " " & ltDataTypeDatCampos)
                    End Try

                    Try
                        lStrDatosCampo = "@" & lStrDatosCampo
                        bdrSqlInsertComand.Parameters.Add(New SqlParameter(lStrDatosCampo, ltDataTypeDatCampos))
                    Catch ex80 As Exception
                        MsgBox("Creando Parametros. " & Err.Description & " " & lStrDatosCampo & " " & ltDataTypeDatCampos)
                    End Try
                    Try
                        ' The branch follows the column's .NET type name: dates are converted,
                        ' strings may be rewritten, and any other type gets the raw text.
                        Select Case lIdfTypeDataCampos.ToUpper
                            Case "SYSTEM.DATETIME"
                                ' A blank date skips the conversion, which would otherwise throw.
                                ' The parameter then gets a null value.
                                If bdrDatos(bdrPosDato).Trim = "" Then bdrSqlInsertComand.Parameters(lStrDatosCampo).Value = DBNull.Value : GoTo SkiPoint
                                bdrSqlInsertComand.Parameters(lStrDatosCampo).Value = CType(bdrDatos(bdrPosDato), Date)
                            Case "SYSTEM.STRING"
                                ' A string containing « is passed through RetornarComaDatosCampos
                                ' before it is stored; other strings are stored as given.
                                If InStr(bdrDatos(bdrPosDato), "«", CompareMethod.Text) > 0 Then
                                    bdrSqlInsertComand.Parameters(lStrDatosCampo).Value = RetornarComaDatosCampos(bdrDatos(bdrPosDato))
                                Else
                                    bdrSqlInsertComand.Parameters(lStrDatosCampo).Value = bdrDatos(bdrPosDato)
                                End If

                            Case Else
                                bdrSqlInsertComand.Parameters(lStrDatosCampo).Value = bdrDatos(bdrPosDato)
                        End Select
' SkiPoint sits inside the Try, so the GoTo from the blank-date case leaves the Select without
' leaving the handler.
SkiPoint:
                    Catch ex70 As Exception
                        MsgBox("Seteando el Valor al Parametro. " & Err.Description & " " & lStrDatosCampo)
                    End Try
                    bdrPosDato = bdrPosDato + 1
                    strEnvCampos = ""
                Else
                    strEnvCampos = strEnvCampos & bdrComaPresente
                End If
            Next
            Try
                bdrSqlConexion.Open()
                bdrFilasAfectadas = bdrSqlInsertComand.ExecuteNonQuery()
                ' Exit Try leaves after a successful insert, and the Finally block still closes
                ' the connection.
                Exit Try
            Catch ex002 As Exception
                MsgBox("Error: " & Err.Description & ". Insertando Registros Directo.", MsgBoxStyle.Critical)
                MessageBox.Show(ex002.Message)
            Finally
                bdrSqlConexion.Close()
            End Try
        Catch ex01 As Exception
            ' Reached when the command cannot be created or a step outside the inner handlers
            ' fails; the built SQL text is shown with the error.
            MsgBox("Creando Comando Insert. " & Err.Description & " " & bdrSqlInsert)
        End Try
    End Function
End Class
