' Reads, changes, updates and deletes single rows of SQL Server tables through SQL text assembled
' at run time, and links two filled tables for master/detail grids. Key fields and key values
' arrive as text. A trailing comma marks a comma-separated list of several keys, so
' "Codigo,Bodega," becomes "Codigo = @p0 and Bodega = @p1". Text with no trailing comma is a
' single key. Each method opens and closes the connection it is given. Each method reports its own
' errors with message boxes rather than throwing. Only the two quantity functions run inside a
' transaction, and they return the new stored value.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Friend Class ClassDataControles

#Region " Actualiza  datos de una tabla en una Fila Especifica "

    ''' <summary>
    ''' Adds varCantidadSumar to one numeric field of the first row matching the key. It writes the
    ''' field back through a command builder and returns the new total. Example: stored 10 and
    ''' varCantidadSumar 2.5 store and return 12.5. On any failure in the data phase it shows a
    ''' message and falls off the end, so the caller receives 0.
    ''' </summary>
    Public Function ActualizarCantidades(ByVal idtIndiceBusqueda As String, _
                                         ByVal idtArgumentoBusqueda As String, _
                                         ByVal idtNombreCampo As String, _
                                         ByVal varCantidadSumar As Double, _
                                         ByVal idtIndicePrimary As String, _
                                         ByVal idtTabla As String, _
                                         ByVal idtdsDataSet As DataSet, _
                                         ByVal idtSqlConexion As SqlConnection) As Double

        Dim drdDataRow As DataRow

        Dim arrStrNombreCampos() As String
        Dim starnArgumentos() As String


        Dim Cadena As String

        Dim chr As Char
        Dim Indice As Integer
        Dim StrArgumento As String
        Dim intParametro As Integer

        Dim varCantidad As Double = 0

        ' ReDim to 100 gives indexes 0 to 100, so at most 101 key parts fit before the split loops
        ' overflow the array.
        ReDim arrStrNombreCampos(100)
        ReDim starnArgumentos(100)


        ' The primary key column is selected because SqlCommandBuilder needs a key or unique
        ' column in the select to generate the UPDATE. TrimEnd removes every trailing comma, so
        ' "Codigo,Bodega," lists as "Codigo,Bodega".
        If idtIndicePrimary.Trim <> "" Then
            Cadena = " select " & idtIndicePrimary.Trim _
                               & "," & idtNombreCampo.Trim _
                               & "," & idtIndiceBusqueda.Trim.TrimEnd(","c) _
                               & " from " & idtTabla
        Else
            Cadena = " select " & idtNombreCampo.Trim _
                               & "," & idtIndiceBusqueda.Trim.TrimEnd(","c) _
                               & " from " & idtTabla
        End If
        Try

            'Verificamos si la tabla tiene mas de una llave
            'prepara los nombres de los campos 
            If Right(idtArgumentoBusqueda.ToString.Trim, 1) = "," Then
                ' Each comma closes one value, so "A1,02," yields "A1" and "02". Pieces are not
                ' trimmed, which means a space after a comma stays in the value. If the argument
                ' lacks the trailing comma, this split is skipped and the array slots stay
                ' Nothing.
                Indice = 0
                StrArgumento = ""
                For Each chr In idtArgumentoBusqueda.ToString
                    If chr.ToString = "," Then
                        starnArgumentos(Indice) = StrArgumento
                        Indice = Indice + 1
                        StrArgumento = ""
                    Else
                        StrArgumento = StrArgumento & chr
                    End If
                Next
            End If

            'Creamos sentencia Selec Para realizar Busquedas
            Indice = 0
            StrArgumento = ""
            ' Builds one "field = @pN and " clause per comma-terminated field name. Indice ends
            ' equal to the number of key fields, and the parameter loop below depends on that
            ' count.
            If Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                Cadena = Cadena & " Where "

                For Each chr In idtIndiceBusqueda.ToString
                    If chr.ToString = "," Then
                        arrStrNombreCampos(Indice) = StrArgumento
                        Cadena = Cadena & arrStrNombreCampos(Indice) & " = @p" & Indice & " and "
                        Indice = Indice + 1
                        StrArgumento = ""
                    Else
                        StrArgumento = StrArgumento & chr
                    End If
                Next

                ' The clause list ends in " and ", which is "and" after trimming. Removing three
                ' characters leaves a valid WHERE clause.
                If Right(Cadena.Trim, 3) = "and" Then
                    Cadena = Left(Cadena.Trim, Len(Cadena.Trim) - 3)
                End If
            Else
                ' A single key compares against @p0, which is filled with the trimmed argument
                ' further down.
                Cadena = Cadena & " Where " & idtIndiceBusqueda.Trim & " = @p0"

            End If

        Catch ex As Exception
            ' Errors while building the text are only shown, and execution continues with whatever
            ' Cadena holds so far.
            MessageBox.Show(ex.Message)
        End Try
        Dim cmdCommando As SqlCommand
        Dim dtrTransaccion As SqlTransaction

        Try
            Dim daDataAdater As New SqlDataAdapter
            Dim cmbCommandoBuilder As New SqlCommandBuilder

            ' idtdsDataSet is passed ByVal, so this new DataSet is local and the caller's variable
            ' never sees the loaded row.
            idtdsDataSet = New DataSet
            idtSqlConexion.Open()
            ' A serializable transaction keeps the read and the write-back of the quantity
            ' together, so another session cannot change the row between them until Commit.
            dtrTransaccion = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)
            cmdCommando = New SqlCommand(Cadena, idtSqlConexion, dtrTransaccion)
            If Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                ' Parameter @pN gets the Nth split value. A missing value (Nothing) becomes an
                ' empty string through If(..., "").
                For intParametro = 0 To Indice - 1
                    cmdCommando.Parameters.AddWithValue("@p" & intParametro, If(starnArgumentos(intParametro), ""))
                Next
            Else
                ' For a single key the whole argument is used trimmed, and a Nothing argument
                ' becomes an empty string.
                cmdCommando.Parameters.AddWithValue("@p0", If(idtArgumentoBusqueda, "").Trim)
            End If
            daDataAdater = New SqlDataAdapter(cmdCommando)
            daDataAdater.Fill(idtdsDataSet, idtTabla)
            ' Only the first matching row is changed. When nothing matches, Rows(0) throws, the
            ' catch shows the message, and the function returns 0.
            drdDataRow = idtdsDataSet.Tables(idtTabla).Rows(0)
            ' A DBNull field converts to an empty string here, so a null quantity is treated as 0
            ' before the addition.
            If Not String.IsNullOrEmpty(drdDataRow(idtNombreCampo.Trim).ToString) Then
                varCantidad = drdDataRow(idtNombreCampo.Trim)
            End If

            varCantidad = varCantidad + varCantidadSumar

            idtdsDataSet.Tables(idtTabla).Rows(0)(idtNombreCampo.Trim) = varCantidad

            ' The builder attaches to the adapter and supplies the UPDATE that Update runs for the
            ' one modified row.
            cmbCommandoBuilder = New SqlCommandBuilder(daDataAdater)
            daDataAdater.Update(idtdsDataSet, idtTabla)
            ' Commit comes only after Update succeeds. A failure before it skips the commit, and
            ' the catch closes the connection.
            dtrTransaccion.Commit()
            daDataAdater.Dispose()
            idtSqlConexion.Close()

            Return varCantidad


        Catch ex As Exception
            ' Execution leaves the Function without Return here, so the Double result is its
            ' default, 0.
            MessageBox.Show(ex.Message + " Errores ")
            idtSqlConexion.Close()
        End Try

    End Function

#End Region

#Region " Actualiza  datos de una tabla en una Fila Especifica "

    ''' <summary>
    ''' Replaces an earlier quantity with a new one in a stored total: new = current −
    ''' varCantidadAnterior + varCantidadSumar, each rounded to four decimals. Example: stored 100,
    ''' previous 5 and new 8 store 103. Key handling, the serializable transaction and the
    ''' command-builder write-back follow ActualizarCantidades. Error messages appear only when
    ''' m_varMostrarMSGActualizar is True, and a failure returns 0.
    ''' </summary>
    Public Function ActualizarExistencias(ByVal idtIndiceBusqueda As String, _
                                          ByVal idtArgumentoBusqueda As String, _
                                          ByVal idtNombreCampo As String, _
                                          ByVal varCantidadSumar As Double, _
                                          ByVal varCantidadAnterior As Double, _
                                          ByVal idtIndicePrimary As String, _
                                          ByVal idtTabla As String, _
                                          ByVal idtdsDataSet As DataSet, _
                                          ByVal idtSqlConexion As SqlConnection) As Double
        Dim drdDataRow As DataRow

        Dim arrStrNombreCampos(100) As String
        Dim arrStrArgumentos(100) As String


        Dim StrCadena As String

        Dim chr As Char
        Dim Indice As Integer
        Dim StrArgumento As String
        Dim intParametro As Integer

        Dim varCantidad As Double = 0
        Dim strIndice As String
        ' Strips exactly one trailing comma for the select list, so "Codigo,Bodega," becomes
        ' "Codigo,Bodega". TrimEnd in ActualizarCantidades would strip several.
        If Right(idtIndiceBusqueda.Trim, 1) = "," Then
            strIndice = Left(idtIndiceBusqueda.Trim, Len(idtIndiceBusqueda.Trim) - 1)
        Else
            strIndice = idtIndiceBusqueda.Trim
        End If

        If idtIndicePrimary.Trim <> "" Then
            StrCadena = " select " & idtIndicePrimary.Trim _
                               & "," & idtNombreCampo.Trim _
                               & "," & strIndice _
                               & " from " & idtTabla
        Else
            StrCadena = " select " & idtNombreCampo.Trim _
                               & "," & strIndice _
                               & " from " & idtTabla
        End If
        Try

            'Verificamos si la tabla tiene mas de una llave
            'prepara los nombres de los campos 
            If Right(idtArgumentoBusqueda.ToString.Trim, 1) = "," Then
                ' Splits the comma-terminated key values in order. They pair by position with the
                ' field names split below, so both strings must list their parts in the same
                ' order.
                Indice = 0
                StrArgumento = ""
                For Each chr In idtArgumentoBusqueda.ToString
                    If chr.ToString = "," Then
                        arrStrArgumentos(Indice) = StrArgumento
                        Indice = Indice + 1
                        StrArgumento = ""
                    Else
                        StrArgumento = StrArgumento & chr
                    End If
                Next
            End If

            'Creamos sentencia Selec Para realizar Busquedas
            Indice = 0
            StrArgumento = ""
            ' Produces "Codigo = @p0 and Bodega = @p1" for "Codigo,Bodega,". Indice is left at the
            ' field count for the parameter loop.
            If Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                StrCadena = StrCadena & " Where "

                For Each chr In idtIndiceBusqueda.ToString
                    If chr.ToString = "," Then
                        arrStrNombreCampos(Indice) = StrArgumento
                        StrCadena = StrCadena & arrStrNombreCampos(Indice) _
                                              & " = @p" & Indice & " and "
                        Indice = Indice + 1
                        StrArgumento = ""
                    Else
                        StrArgumento = StrArgumento & chr
                    End If
                Next
                If Right(StrCadena.Trim, 3) = "and" Then
                    StrCadena = Left(StrCadena.Trim, Len(StrCadena.Trim) - 3)
                End If
            Else
                StrCadena = StrCadena & " Where " _
                                      & idtIndiceBusqueda.Trim & " = @p0"
            End If

        Catch ex As Exception
            ' Messages are suppressed unless m_varMostrarMSGActualizar is True, so with it False a
            ' build error passes silently into the data phase.
            If m_varMostrarMSGActualizar = True Then
                MsgBox("1. actualizando Existencias " & Err.Description & ex.Message, MsgBoxStyle.OkOnly)
            End If
        End Try


        Dim cmdCommando As SqlCommand
        Dim dtrTransaccion As SqlTransaction

        Try
            Dim daDataAdater As New SqlDataAdapter
            Dim cmbCommandoBuilder As New SqlCommandBuilder

            idtdsDataSet = New DataSet
            idtSqlConexion.Open()
            ' Serializable isolation holds the selected row until Commit, so the subtract-and-add
            ' below works on a value no other transaction can change meanwhile.
            dtrTransaccion = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)
            cmdCommando = New SqlCommand(StrCadena, idtSqlConexion, dtrTransaccion)
            If Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                ' Indice still holds the number of key fields counted while building the WHERE
                ' clause. Each @pN receives the value in the same position, or "" when none was
                ' split.
                For intParametro = 0 To Indice - 1
                    cmdCommando.Parameters.AddWithValue("@p" & intParametro, If(arrStrArgumentos(intParametro), ""))
                Next
            Else
                cmdCommando.Parameters.AddWithValue("@p0", If(idtArgumentoBusqueda, "").Trim)
            End If
            daDataAdater = New SqlDataAdapter(cmdCommando)
            daDataAdater.Fill(idtdsDataSet, idtTabla)

            drdDataRow = idtdsDataSet.Tables(idtTabla).Rows(0)

            ' An empty or DBNull field counts as 0.
            If Not String.IsNullOrEmpty(drdDataRow(idtNombreCampo.Trim).ToString) Then
                varCantidad = drdDataRow(idtNombreCampo.Trim)
            End If

            ' With stored 100.00004, previous 5 and new 8, the result is 100.0000 − 5 + 8 = 103.
            ' The rounding applies to each term before the arithmetic.
            varCantidad = Round(varCantidad, 4) + (Round(varCantidadAnterior, 4) * -1) + (Round(varCantidadSumar, 4))

            ' The stored value is rounded again to four decimals. The returned varCantidad is the
            ' sum before that final rounding.
            idtdsDataSet.Tables(idtTabla).Rows(0)(idtNombreCampo.Trim) = Round(varCantidad, 4)

            cmbCommandoBuilder = New SqlCommandBuilder(daDataAdater)
            daDataAdater.Update(idtdsDataSet, idtTabla)
            dtrTransaccion.Commit()

            daDataAdater.Dispose()

            idtSqlConexion.Close()

            Return varCantidad

        Catch ex As Exception
            idtSqlConexion.Close()
            ' The connection is closed before the optional message, and the function then returns
            ' 0 by falling off the end.
            If m_varMostrarMSGActualizar = True Then
                MsgBox("2. actualizando Existencias " & Err.Description & ex.Message, MsgBoxStyle.OkOnly)
            End If
        End Try


    End Function

#End Region

#Region "Actualizar datos fuera del Proceso de Transaccion "

    Public Sub ActualizarDatosSucursal(ByVal idtFormulario As Form, _
                                       ByVal idtTabla As String, _
                                       ByVal idtKeyTabla As String, _
                                       ByVal idtKeyCampos As String, _
                                       ByVal idtdsDataSet As DataSet, _
                                       ByVal idtSqlConexion As SqlConnection)

        Dim intAfectado As Integer
        Dim sqlComando As SqlCommand
        Dim varValor As Object
        Dim varKeyValor As Object
        Dim dtcColumn As DataColumn
        Dim strCadena As String = ""
        Dim strCampos As String = ""
        Dim strValores As String = ""
        Dim strSentencia As String
        Dim idtStrTablaTemporal As String
        Dim idtCantidadWhile As Integer = 0
        Dim idtcantidadLista As Integer

        intAfectado = 0
        Dim varCampos, varValores As String


        Dim indice, conta, Nombre, indicekey As Integer
        Dim chr As Char
        Dim StrCadenaDatos As String
        Dim starnArgumentos() As String
        Dim tabNombreCampos() As String


        idtStrTablaTemporal = ""
        Nombre = 0
        varCampos = ""
        varValores = ""
        varKeyValor = ""

        ReDim starnArgumentos(100)
        ReDim tabNombreCampos(100)
        indice = 0
        StrCadenaDatos = ""

        conta = 0
        StrCadenaDatos = ""


        'preparando la Cadena para actualizar los registros
        strCadena = " Update " & idtTabla & " Set "

        Try
            'llenado las matrices
            idtCantidadWhile = 0
            'Armo la cadena con el nombre del los campo y los parametros para Update
            For Each dtcColumn In idtdsDataSet.Tables(idtTabla).Columns
                ' dtcColumn.ToString gives the column name, which is used both as the SET target
                ' and, with "@", as the parameter name.
                varCampos = dtcColumn.ToString
                ' A Nothing result leaves the column out of the SET list. The parameter loop below
                ' applies the same test, so the text and the parameters stay in step.
                If Not AsignarDatosControlesKey(idtFormulario, idtTabla, "@" & varCampos, idtKeyTabla, idtKeyCampos) Is Nothing Then
                    varValores = varCampos & " = " & "@" & varCampos
                    strCampos = strCampos & varValores
                    ' idtCantidadWhile runs from 0 to Count − 1 inside this loop, so the test
                    ' always holds. Every included column gets a comma, and the surplus one is cut
                    ' after the loop.
                    If idtCantidadWhile < idtdsDataSet.Tables(idtTabla).Columns.Count Then
                        strCampos = strCampos & ","
                        strValores = strValores & "," 'seperador de parametros
                    End If
                End If
                idtCantidadWhile += 1
            Next

            ' Removes the one trailing comma, turning "A = @A,B = @B," into "A = @A,B = @B".
            If Right(strCampos, 1) = "," Then
                strCampos = Left(strCampos, Len(strCampos) - 1)
            End If
            'Verificamos si la tabla tiene mas de una llave
            'prepara los nombres de los campos 
            indice = 0
            StrCadenaDatos = ""
            Dim StrIndiceKeyTabla As String

            ' With a trailing comma, each key name is passed through AsignarKeyTabla. The returned
            ' name becomes both the WHERE column and its parameter name.
            If Right(idtKeyTabla.ToString.Trim, 1) = "," Then
                strCadena = strCadena & strCampos & " Where "

                For Each chr In idtKeyTabla.ToString
                    If chr.ToString = "," Then
                        tabNombreCampos(indice) = StrCadenaDatos

                        ' No separate key parameters are created. Each @name here must therefore
                        ' also be a table column that the SET loop gives a non-Nothing value, or
                        ' execution fails for a missing parameter.
                        starnArgumentos(indice) = AsignarKeyTabla(idtFormulario, tabNombreCampos(indice))
                        strCadena = strCadena & starnArgumentos(indice) & " = " _
                                             & "@" & starnArgumentos(indice) & " and "

                        indice = indice + 1
                        StrCadenaDatos = ""
                    Else
                        StrCadenaDatos = StrCadenaDatos & chr
                    End If
                Next
                If Right(strCadena.Trim, 3) = "and" Then
                    strCadena = Left(strCadena.Trim, Len(strCadena.Trim) - 3)
                End If
                ' After the trailing "and" is cut, a semicolon ends the statement.
                strCadena = strCadena.Trim & ";" 'seperador de parametros
            Else

                ' A single key goes through AsignarKeyTabla as well, and its result must match a
                ' column name for the parameter to exist.
                StrIndiceKeyTabla = AsignarKeyTabla(idtFormulario, idtKeyTabla)
                strCadena = strCadena & strCampos & " Where " _
                                      & StrIndiceKeyTabla & " = " _
                                      & "@" & StrIndiceKeyTabla
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' The command is built even if assembling the text failed, using whatever strCadena holds
        ' at that point.
        sqlComando = New SqlCommand(strCadena, idtSqlConexion)
        'Creando Los parametro para el Update
        Try

            ' The parameter loop repeats the inclusion test and calls AsignarDatosControlesKey a
            ' second time for the value. The key columns' parameters come from this same loop.
            For Each dtcColumn In idtdsDataSet.Tables(idtTabla).Columns
                Try
                    varCampos = dtcColumn.ToString
                    varCampos = "@" & varCampos
                    If Not AsignarDatosControlesKey(idtFormulario, idtTabla, varCampos, idtKeyTabla, idtKeyCampos) Is Nothing Then
                        sqlComando.Parameters.Add(New SqlParameter(varCampos, AsignarDatosControlesKey(idtFormulario, idtTabla, varCampos, idtKeyTabla, idtKeyCampos)))
                    End If
                Catch ex As Exception
                    ' A failure on one column is shown and skipped, and the remaining columns
                    ' still get their parameters.
                    MessageBox.Show(ex.Message + " Error creando los parametros ")
                End Try
            Next

            ' The connection stays open only for the single statement. Without a transaction, the
            ' update applies immediately.
            idtSqlConexion.Open()
            intAfectado = sqlComando.ExecuteNonQuery
            idtSqlConexion.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message + " Errores ")
            idtSqlConexion.Close()
        End Try

    End Sub

#End Region

#Region " Eliminar tablas relacionadas sin necesidad de Proceso de transaccion "

    ''' <summary>
    ''' Deletes the rows whose key fields equal the values returned by AsignarDatosControles for the
    ''' form. Key names come from idtKeyTabla in the trailing-comma format and pass through
    ''' AsignarKeyTabla. Each key parameter is typed from dtbTabla through
    ''' FindFieldDataTypeFromTable.
    ''' </summary>
    Public Sub EliminarDatosTabla(ByVal idtFormulario As Form, _
                                  ByVal idtTabla As String, _
                                  ByVal idtKeyTabla As String, _
                                  ByVal idtSqlConexion As SqlConnection)
        Dim cmdComando As SqlCommand
        Dim daAdaptador As SqlDataAdapter
        Dim dtbTabla As DataTable
        Dim intAfectado As Integer
        Dim Cadena, strDeleteCampos, strDeleteValores As String
        Dim strCadena As String = ""
        Dim strCampos As String = ""
        Dim strValores As String = ""
        Dim strSentencia As String
        Dim chr As Char
        Dim indice, conta, Nombre, indicekey As Integer
        Dim varCampos, varValores, varKeyValor, StrIndiceKeyTabla As String

        Dim StrCadenaDatos As String
        Dim idtStrTablaTemporal As String
        Dim starnArgumentos() As String
        Dim tabNombreCampos() As String

        strSentencia = ""
        conta = 0
        StrCadenaDatos = ""
        Cadena = ""

        intAfectado = 0
        strDeleteCampos = ""
        strDeleteValores = ""
        idtStrTablaTemporal = ""

        ReDim starnArgumentos(100)
        ReDim tabNombreCampos(100)

        indice = 0
        varValores = ""

        dtbTabla = New DataTable
        ' dtbTabla is loaded by LlenarDataTables. Later it is consulted for each key column's type
        ' when the parameters are created.
        LlenarDataTables(dtbTabla, idtTabla, idtSqlConexion)

        'Sentencia para eliminar
        strCadena = "Delete From " & idtTabla

        daAdaptador = New SqlDataAdapter(Cadena, idtSqlConexion)

        Dim varParametro As Object
        Dim varDato As Object

        'si hay mas de una llave
        indice = 0
        varValores = ""

        'Verificamos si la tabla tiene mas de una llave
        'prepara los nombres de los campos 
        If Right(idtKeyTabla.ToString.Trim, 1) = "," Then
            ' strDeleteCampos is empty here, so the statement becomes "Delete From table Where ".
            strCadena = strCadena & strDeleteCampos & " Where "

            ' The trimmed key list is walked, so the trailing comma of "A,B," closes the last
            ' name.
            For Each chr In idtKeyTabla.ToString.Trim
                If chr.ToString = "," Then
                    tabNombreCampos(indice) = StrCadenaDatos
                    ' The name that AsignarKeyTabla returns replaces the listed one, both as
                    ' column and as parameter name.
                    starnArgumentos(indice) = AsignarKeyTabla(idtFormulario, tabNombreCampos(indice))
                    strCadena = strCadena & starnArgumentos(indice) & " = " & "@" & starnArgumentos(indice) & " and "
                    indice = indice + 1
                    StrCadenaDatos = ""
                Else
                    StrCadenaDatos = StrCadenaDatos & chr
                End If
            Next
            If Right(strCadena.Trim, 3) = "and" Then
                strCadena = Left(strCadena.Trim, Len(strCadena.Trim) - 3)
            End If
            strCadena = strCadena.Trim & ";" 'seperador de parametros
        Else

            StrIndiceKeyTabla = AsignarKeyTabla(idtFormulario, idtKeyTabla)
            strCadena = strCadena & strDeleteCampos & " Where " _
                                  & StrIndiceKeyTabla & " = " _
                                  & "@" & StrIndiceKeyTabla & ";" 'seperador de parametros
        End If

        ' Only the connection is attached, so the delete runs outside any transaction.
        cmdComando = New SqlCommand(strCadena, idtSqlConexion)

        If Right(idtKeyTabla.ToString.Trim, 1) = "," Then
            ' indice holds the number of key names split above and bounds this loop.
            For Nombre = 0 To indice - 1
                ' se obtiene el tipo de datos del campo existente en la tabla
                ' para crear el parametro correspondiente
                varParametro = FindFieldDataTypeFromTable(dtbTabla, starnArgumentos(Nombre))

                ' se obtiene el dato de la variable
                varDato = AsignarDatosControles(idtFormulario, idtTabla, "@" & starnArgumentos(Nombre))
                ' se crea el parametro con el tipo de datos encontrado
                cmdComando.Parameters.Add(New SqlParameter("@" & starnArgumentos(Nombre), varParametro))

                ' Setting Value after construction makes the form's data the value sent, whatever
                ' the constructor received as its second argument.
                cmdComando.Parameters("@" & starnArgumentos(Nombre)).Value = varDato              ' se asigna el a parametro el valor del dato
            Next
        Else
            ' se obtiene el tipo de datos del campo existente en la tabla
            ' para crear el parametro correspondiente
            varParametro = FindFieldDataTypeFromTable(dtbTabla, StrIndiceKeyTabla)

            ' se obtiene el dato de la variable
            varDato = AsignarDatosControles(idtFormulario, idtTabla, "@" & StrIndiceKeyTabla)
            ' se crea el parametro con el tipo de datos encontrado
            cmdComando.Parameters.Add(New SqlParameter("@" & StrIndiceKeyTabla, varParametro))

            ' The single-key parameter takes its name from AsignarKeyTabla's result and its value
            ' from AsignarDatosControles.
            cmdComando.Parameters("@" & StrIndiceKeyTabla).Value = varDato              ' se asigna el a parametro el valor del dato
        End If

        ' Only the execution is inside Try. A failure while building the statement or parameters
        ' propagates to the caller.
        Try
            'ejecuta el query
            idtSqlConexion.Open()
            intAfectado = cmdComando.ExecuteNonQuery()
            idtSqlConexion.Close() 'se cierra la conexion
        Catch ex As Exception
            MessageBox.Show(ex.Message + " Errores ")
            idtSqlConexion.Close()
        End Try

    End Sub

#End Region

#Region "Eliminar Registros DataSet "

    Public Sub EliminarRegistroTablaDirect(ByVal idtIndiceBusqueda As String, _
                                           ByVal idtArgumentoBusqueda As String, _
                                           ByVal idtTabla As String, _
                                           ByVal idtSqlConexion As SqlConnection)
        Dim cmdComando As SqlCommand
        Dim daAdaptador As SqlDataAdapter
        Dim dtbTabla As DataTable
        Dim intAfectado As Integer
        Dim Cadena, strDeleteCampos, strDeleteValores As String
        Dim strCadena As String = ""
        Dim strCampos As String = ""
        Dim strValores As String = ""
        Dim strSentencia As String
        Dim chr As Char
        Dim indice, conta, Nombre, indicekey As Integer
        Dim varCampos, varValores, varKeyValor As String

        Dim StrCadenaDatos As String
        Dim idtStrTablaTemporal As String
        Dim starnArgumentos() As String
        Dim tabNombreCampos() As String

        strSentencia = ""
        conta = 0
        StrCadenaDatos = ""
        Cadena = ""

        intAfectado = 0
        strDeleteCampos = ""
        strDeleteValores = ""
        idtStrTablaTemporal = ""

        ReDim starnArgumentos(100)
        ReDim tabNombreCampos(100)

        indice = 0
        varValores = ""

        'Cadena para seleccionar datos de la tabla
        dtbTabla = New DataTable
        ' dtbTabla is loaded by LlenarDataTables so that the parameter types can be looked up by
        ' column name below.
        LlenarDataTables(dtbTabla, idtTabla, idtSqlConexion)

        'Sentencia para eliminar
        strCadena = "Delete From " & idtTabla

        daAdaptador = New SqlDataAdapter(Cadena, idtSqlConexion)

        'si hay mas de una llave
        indice = 0
        varValores = ""

        Try
            'Verificamos si la tabla tiene mas de una llave
            If Right(idtArgumentoBusqueda.ToString.Trim, 1) = "," Then
                ' Here tabNombreCampos holds the split key values, not names, and is indexed by
                ' the same position as the field names.
                Nombre = 0
                StrCadenaDatos = ""

                'se preparan los valores de los argumentos
                For Each chr In idtArgumentoBusqueda.ToString
                    If chr.ToString = "," Then
                        tabNombreCampos(Nombre) = StrCadenaDatos
                        Nombre = Nombre + 1
                        StrCadenaDatos = ""
                    Else
                        StrCadenaDatos = StrCadenaDatos & chr
                    End If
                Next

            End If

            'prepara los nombres de los campos 
            Nombre = 0
            StrCadenaDatos = ""

            ' Field names are trimmed, so "Factura, Linea," still produces the parameter @Linea.
            If Right(idtIndiceBusqueda.ToString.Trim, 1) = "," Then
                strCadena = strCadena & strDeleteCampos & " Where "

                For Each chr In idtIndiceBusqueda.ToString
                    If chr.ToString = "," Then
                        ' The trimmed name serves as both the column and the parameter name. That
                        ' keeps the lookup by "@" & name below matching.
                        starnArgumentos(Nombre) = StrCadenaDatos.Trim
                        strCadena = strCadena & starnArgumentos(Nombre) & " = " & "@" & starnArgumentos(Nombre) & " and "
                        Nombre = Nombre + 1
                        StrCadenaDatos = ""
                    Else
                        StrCadenaDatos = StrCadenaDatos & chr
                    End If
                Next
                If Right(strCadena.Trim, 3) = "and" Then
                    strCadena = Left(strCadena.Trim, Len(strCadena.Trim) - 3)
                End If
                ' A semicolon ends the statement after the dangling "and" is removed.
                strCadena = strCadena.Trim & ";" 'seperador de parametros
            Else
                ' A single key is used as given, trimmed, with a parameter named after it.
                strCadena = strCadena & strDeleteCampos & " Where " _
                                      & idtIndiceBusqueda.Trim & " = " _
                                      & "@" & idtIndiceBusqueda.Trim & ";" 'seperador de parametros
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' The command is created even if the text build failed, because the earlier catch only
        ' shows the error.
        cmdComando = New SqlCommand(strCadena, idtSqlConexion)

        'Se establecen los parametros y sus respectivos valores
        If Right(idtIndiceBusqueda.Trim, 1) = "," Then

            Dim varParametro As Object
            varKeyValor = ""
            Dim varDato As Object
            ' por cada elemnto en la matriz de datos se crea un parametro en el comando      
            For indice = 0 To Nombre - 1
                ' se obtiene el tipo de datos del campo existente en la tabla
                ' para crear el parametro correspondiente
                varParametro = BuscarTipoDatosCampos(dtbTabla, starnArgumentos(indice))
                ' se crea el parametro con el tipo de datos encontrado
                cmdComando.Parameters.Add(New SqlParameter("@" & Trim(starnArgumentos(indice)), varParametro))
                ' Nombre still holds the key count from the name split. Each value is assigned
                ' untrimmed, so spaces inside the argument string reach the comparison.
                cmdComando.Parameters("@" & starnArgumentos(indice)).Value = tabNombreCampos(indice)
            Next
        Else
            'Se crea el parametro con el nombre del la llave de la tabla
            Dim varParametro As Object
            varKeyValor = ""
            ' se obtiene el tipo de datos del campo existente en la tabla
            ' para crear el parametro correspondiente
            varParametro = BuscarTipoDatosCampos(dtbTabla, idtIndiceBusqueda.Trim)

            cmdComando.Parameters.Add(New SqlParameter("@" & idtIndiceBusqueda.Trim, varParametro))
            ' For a single key the whole argument, trimmed, is the value.
            cmdComando.Parameters("@" & idtIndiceBusqueda.Trim).Value = idtArgumentoBusqueda.Trim

        End If

        ' The connection opens only around the delete, and the affected row count stays local.
        Try
            'ejecuta el query
            idtSqlConexion.Open()
            intAfectado = cmdComando.ExecuteNonQuery()
            idtSqlConexion.Close() 'se cierra la conexion
        Catch ex As Exception
            MessageBox.Show(ex.Message + " Error eliminando registros directo en sql. ")
            idtSqlConexion.Close()
        End Try

    End Sub


#End Region

#Region "DataGrid Relaciones con DataSets"
    ''' <summary>
    ''' Loads a master and a detail table into one DataSet, either with the column lists given or
    ''' with "*". It relates them on the two index columns and binds two DataGrids, so the detail
    ''' grid shows only the children of the current master row. Errors are shown and the connection
    ''' closed.
    ''' </summary>
    Public Sub RellenarGridsRelacion(ByVal rgGridsMaster As DataGrid, _
                                     ByVal rgGridsDetalle As DataGrid, _
                                     ByVal rgSTRTablaMaster As String, _
                                     ByVal rgSTRTablaDetalle As String, _
                                     ByVal rgStrCampos As String, _
                                     ByVal rgStrCamposDetalle As String, _
                                     ByVal rgstrIndiceMaster As String, _
                                     ByVal rgstrIndiceDetalle As String, _
                                     ByVal rgStrConexion As SqlClient.SqlConnection)
        Dim daAdaptarMaster, daAdaptarDetalle As SqlDataAdapter
        Dim DsGridsMasterDetalles As DataSet
        Dim varSentenciaMaster, varSentenciaDetalle As String

        'leer los datos de la tablaMaster
        If rgStrCampos <> "" Then
            ' A column list must include rgstrIndiceMaster, and the detail list
            ' rgstrIndiceDetalle, or the relation below finds no column.
            varSentenciaMaster = "SELECT " & rgStrCampos & " FROM " & rgSTRTablaMaster
        Else
            varSentenciaMaster = "SELECT * FROM " & rgSTRTablaMaster
        End If
        If rgStrCamposDetalle <> "" Then
            varSentenciaDetalle = "SELECT " & rgStrCamposDetalle & " FROM " & rgSTRTablaDetalle
        Else
            varSentenciaDetalle = "SELECT * FROM " & rgSTRTablaDetalle
        End If

        daAdaptarMaster = New SqlDataAdapter(varSentenciaMaster, rgStrConexion)
        daAdaptarDetalle = New SqlDataAdapter(varSentenciaDetalle, rgStrConexion)

        DsGridsMasterDetalles = New DataSet()
        Try
            'Llenamos los datos
            rgStrConexion.Open()

            ' The connection is opened first, so both Fill calls reuse it and leave it open until
            ' the explicit Close.
            daAdaptarMaster.Fill(DsGridsMasterDetalles, rgSTRTablaMaster)

            daAdaptarDetalle.Fill(DsGridsMasterDetalles, rgSTRTablaDetalle)

            'cerrar objeto de conexión
            rgStrConexion.Close()

            'Relacionamos los DataTables
            DsGridsMasterDetalles.Relations.Add("tbrRelacion", _
            DsGridsMasterDetalles.Tables(rgSTRTablaMaster).Columns(rgstrIndiceMaster), _
            DsGridsMasterDetalles.Tables(rgSTRTablaDetalle).Columns(rgstrIndiceDetalle))

            'Ligar con DataGrid's
            rgGridsMaster.DataSource = DsGridsMasterDetalles
            rgGridsMaster.DataMember = rgSTRTablaMaster
            rgGridsMaster.Show()

            rgGridsDetalle.DataSource = DsGridsMasterDetalles
            ' The "master.relation" path binds the detail grid through the relation. Moving in the
            ' master grid filters the rows shown here.
            rgGridsDetalle.DataMember = rgSTRTablaMaster & ".tbrRelacion"
            rgGridsDetalle.Show()

        Catch ex As Exception
            ' Relations.Add creates unique and foreign-key constraints by default. A duplicate
            ' master key or a detail row without a master therefore throws and arrives here, as
            ' does a missing index column.
            MessageBox.Show(ex.Message)
            rgStrConexion.Close()
        End Try

    End Sub
#End Region

End Class
