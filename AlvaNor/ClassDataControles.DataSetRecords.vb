Partial Friend Class ClassDataControles

    ''' <summary>
    ''' Passes each non-empty cell to LLenarControles, column by column and then row by row, so a
    ''' field is passed once for every row that has a value. DBNull gives "" from ToString and is
    ''' skipped. As in the other members here, errors are shown in a message box and not rethrown,
    ''' so the caller cannot tell that the work stopped early.
    ''' </summary>
    Public Sub DesplegarDatosDataset(ByVal ddformulario As Form, ByVal ddStrTabla As String, ByVal ddSDataSet As DataSet)
        Dim StrFecha As String = ""
        Dim varNumeros() As String
        Dim varLetras() As String
        Dim charC As Char = Nothing
        Dim byteCont As Integer = 0
        Dim StrCatenar As String
        Dim StrKeyTabla As String = ""
        Dim StrParametro As String = ""

        Dim varDataSetTemp As New DataSet

        varNumeros = New String(100) {} 'Datos
        varLetras = New String(100) {}

        Try
            Dim columna As DataColumn
            Dim row As DataRow
            Dim StrNombreCampo As String
            Dim ObjTipoCampo As Object


            For Each columna In ddSDataSet.Tables(ddStrTabla).Columns
                StrNombreCampo = columna.ToString

                For Each row In ddSDataSet.Tables(ddStrTabla).Rows
                    If Not String.IsNullOrEmpty(row.Item(columna.ToString).ToString) Then
                        ObjTipoCampo = row.Item(columna.ToString)
                        LLenarControles(ddformulario, ddStrTabla, StrNombreCampo, ObjTipoCampo)
                    End If
                Next row
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Public Sub LimpiarTablaControles(ByVal ddformulario As Form, _
                                     ByVal ddStrTabla As String, _
                                     ByVal ddDataSet As DataSet)
        Dim StrNombreCampo As String
        Dim columna As DataColumn

        Try

            ' Runs once per column, even when the table has no rows.
            For Each columna In ddDataSet.Tables(ddStrTabla).Columns
                StrNombreCampo = columna.ToString

                LimpiarControlesCampo(ddformulario, ddStrTabla, StrNombreCampo)

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Function CreateXmlFileFromDataset(ByVal cfddsDataSet As DataSet, _
                                             ByVal cfdOutputFileName As String) As Object

    End Function

    Public Sub InsertarDatosRecordSet(ByVal idrFormulario As Form, _
                        ByVal idrTabla As String, _
                        ByVal idrStrIndiceTabla As String, _
                        ByVal idrdsDataSet As DataSet, _
                        ByVal idrDv As DataView, _
                        ByVal dgrdGrid As DataGrid, _
                        ByVal idrSetearGrid As Boolean)

        Dim StrParametro As String = ""
        Dim intIndice As Integer = 0
        Dim varStrCatenar As String

        Dim IntValorCampo As Integer = 0
        Dim varstrParametro As String = ""

        varStrCatenar = ""

        Dim varStrCampo As String = ""

        Try
            Dim columna As DataColumn
            Dim row As DataRow

            ' NewRow takes the table's schema, but the row joins the table only at Rows.Add. A
            ' column that fails is reported, left at its default, and the row is still added.
            row = idrdsDataSet.Tables(idrTabla).NewRow()

            For Each columna In idrdsDataSet.Tables(idrTabla).Columns

                Try
                    varStrCampo = columna.ToString.Trim

                    ' The lookup key is "@" plus the upper-cased column name, along with the
                    ' upper-cased table name. The value is trimmed and stored as text. The
                    ' column's type converts it, and text that does not convert throws into the
                    ' Catch below.
                    If Not (AsignarDatosControles(idrFormulario, idrTabla.Trim.ToUpper, "@" & varStrCampo.Trim.ToUpper) Is Nothing) Then
                        varstrParametro = Trim(AsignarDatosControles(idrFormulario, idrTabla.Trim.ToUpper, "@" & varStrCampo.Trim.ToUpper))
                        row.Item(varStrCampo) = Trim(AsignarDatosControles(idrFormulario, idrTabla.Trim.ToUpper, "@" & varStrCampo.Trim.ToUpper))
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message & " Error creando los parametros " & varStrCampo & " " & _
                                    m_lvStrNombreControlErrorCtrl & " " & varstrParametro)
                End Try
            Next

            ' Rows.Add can fail on the table's constraints. The outer Catch then reports it, and
            ' the row is not added.
            idrdsDataSet.Tables(idrTabla).Rows.Add(row)

            If idrSetearGrid Then
                dgrdGrid.DataSource = idrdsDataSet
                dgrdGrid.Refresh()
            End If

        Catch ex As Exception
            MsgBox(varStrCampo.Trim.ToUpper & idrTabla)
            MessageBox.Show("Error Insertando datos en el Dataset. Legenda : " & ex.Message & " Errores ")
        End Try

    End Sub

    Public Sub ActualizarDatosRecordSet(ByVal idrFormulario As Form, _
                                        ByVal idrTabla As String, _
                                        ByVal idrStrIndiceTabla As String, _
                                        ByVal idrIntNumeroRenglon As Integer, _
                                        ByVal idrKeyTabla As String, _
                                        ByVal idrdsDataSet As DataSet, _
                                        ByVal idrDv As DataView, _
                                        ByVal dgrdGrid As DataGrid, _
                                        ByVal idrSetearGrid As Boolean)

        Dim StrParametro As String = ""
        Dim intIndice As Integer = 0
        Dim varStrCatenar As String
        Dim varStrCampo As String = ""

        Dim IntValorCampo As Integer = 0

        Dim varNumeros() As String
        Dim charC As Char = Nothing
        Dim byteCont As Integer = 0
        Dim varRowIndex As Integer = 0

        Dim varStrKey As String = ""
        Dim varBooleanTemp As Boolean = False
        Dim varIntIndex As Integer = 0
        Dim varStrTempId As String = ""


        Dim varstrParametro As String = ""
        Dim varBooleanCampo As Boolean = False

        varStrCatenar = ""
        varNumeros = New String(100) {} 'Datos

        varIntIndex = 0
        varStrTempId = ""

        ' The key list is split only when it ends with a comma. "ID,LINEA," yields two names, each
        ' passed to AsignarKeyTabla, while "ID,LINEA" is passed whole as one name. varNumeros
        ' holds 101 entries, so more than 101 names throws here, outside the Try, and the
        ' exception reaches the caller.
        If Right(idrKeyTabla.Trim, 1) = "," Then
            For Each charC In idrKeyTabla.Trim
                If charC.ToString = "," Then
                    varNumeros(byteCont) = AsignarKeyTabla(idrFormulario, varStrTempId)
                    byteCont = byteCont + 1
                    varStrTempId = ""
                Else
                    varStrTempId = varStrTempId & charC
                End If
            Next
        Else
            varNumeros(byteCont) = AsignarKeyTabla(idrFormulario, idrKeyTabla)
        End If

        Try
            Dim columna As DataColumn
            Dim row As DataRow



            ' Rows(n) counts Deleted rows too. Writing to a Deleted row throws, and the outer
            ' Catch then ends the whole update.
            row = idrdsDataSet.Tables(idrTabla).Rows(idrIntNumeroRenglon)

            For Each columna In idrdsDataSet.Tables(idrTabla).Columns
                Try
                    varStrCampo = columna.ToString

                    ' Columns whose name equals a value returned by AsignarKeyTabla are skipped
                    ' and keep their current content. The match is exact, with no trimming or case
                    ' folding of the column name.
                    varRowIndex = Array.IndexOf(varNumeros, varStrCampo)

                    If varRowIndex = -1 Then
                        If Not (AsignarDatosControles(idrFormulario, idrTabla.Trim.ToUpper, "@" & varStrCampo.Trim.ToUpper) Is Nothing) Then
                            ' Unlike InsertarDatosRecordSet, the value is stored without Trim.
                            row.Item(varStrCampo) = AsignarDatosControles(idrFormulario, idrTabla.Trim.ToUpper, "@" & varStrCampo.Trim.ToUpper)
                        End If
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message & " Error creando los parametros " & varStrCampo)
                End Try
            Next

            If idrSetearGrid Then
                dgrdGrid.DataSource = idrdsDataSet
                dgrdGrid.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    Public Sub DesplegarDatosRecordSet(ByVal idrFormulario As Form, _
                                       ByVal idrTabla As String, _
                                       ByVal idrIntNumeroRenglon As Integer, _
                                       ByVal idrdsDataSet As DataSet)
        Dim StrNombreCampo As String
        Try
            Dim columna As DataColumn
            Dim row As DataRow
            Dim StrKeyTabla As String = ""
            Dim ObjTipoCampo As Object
            Dim StrParametro As String = ""
            Dim StrCatenar As String

            row = idrdsDataSet.Tables(idrTabla).Rows(idrIntNumeroRenglon)

            For Each columna In idrdsDataSet.Tables(idrTabla).Columns
                StrNombreCampo = columna.ToString

                ' Empty and DBNull cells are skipped, so LLenarControles is not called for those
                ' fields.
                If Not String.IsNullOrEmpty(row.Item(columna.ToString).ToString) Then
                    ObjTipoCampo = row.Item(columna.ToString)
                    LLenarControles(idrFormulario, idrTabla, StrNombreCampo, ObjTipoCampo)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    Public Sub DesplegarDatosRecordSetTodos(ByVal idrFormulario As Form, _
                                            ByVal idrTabla As String, _
                                            ByVal idrIntNumeroRenglon As Integer, _
                                            ByVal idrdsDataSet As DataSet)

        Dim StrNombreCampo As String
        Try
            Dim columna As DataColumn
            Dim row As DataRow
            Dim StrKeyTabla As String = ""
            Dim ObjTipoCampo As Object
            Dim StrParametro As String = ""
            Dim StrCatenar As String

            ' This row is only checked for a valid index. The loop below replaces it and visits
            ' every row, as in DesplegarDatosDataset.
            row = idrdsDataSet.Tables(idrTabla).Rows(idrIntNumeroRenglon)

            For Each columna In idrdsDataSet.Tables(idrTabla).Columns
                StrNombreCampo = columna.ToString
                For Each row In idrdsDataSet.Tables(idrTabla).Rows
                    If Not String.IsNullOrEmpty(row.Item(columna.ToString).ToString) Then
                        ObjTipoCampo = row.Item(columna.ToString)
                        LLenarControles(idrFormulario, idrTabla, StrNombreCampo, ObjTipoCampo)
                    End If
                Next row
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    'Eliminar el registro por el numero de fila
    Public Sub EliminarDatosRecordSet(ByVal idrNombreCampo As String, _
                                      ByVal idrTabla As String, _
                                      ByVal idrIntNumeroRenglon As Integer, _
                                      ByVal idrdsDataSet As DataSet, _
                                      ByVal idrdsDataSetBorrados As DataSet, _
                                      ByVal dgrdGrid As DataGrid, _
                                      ByVal idrSetearGrid As Boolean, _
                                      ByVal idrvarTipoActualizacion As Integer, _
                                      ByVal idrdaDataAdapter As SqlClient.SqlDataAdapter, _
                                      ByVal idtSqlConexion As SqlClient.SqlConnection)

        Dim rowTemp As DataRow
        Dim StrParametro As String = ""
        Dim intIndice As Integer = 0
        Dim varStrCatenar As String = ""
        Dim datatTempTable As DataTable
        Dim IntValorCampo As Integer = 0
        Dim varintBorrar As Integer = 0
        Dim varrowIndex As Integer = 0

        datatTempTable = New DataTable

        Try

            rowTemp = idrdsDataSet.Tables(idrTabla).Rows(idrIntNumeroRenglon)

            ' The copy into idrdsDataSetBorrados is taken before Remove, while the row still
            ' belongs to the table. AgregarDataRows also renumbers idrNombreCampo in that dataset.
            AgregarDataRows(idrNombreCampo, rowTemp, idrTabla, idrdsDataSetBorrados)

            idrdsDataSet.Tables(idrTabla).Rows.Remove(rowTemp)

            'Renumerar el campo en el dataset
            Dim idxrow As Integer
            Dim idxdatasetRenumerar As Integer

            ' Renumbers the rows left after Remove from 0, skipping Deleted ones, so the numbers
            ' stay contiguous. With four rows, removing row 1 leaves 0, 1, 2.
            For index As Integer = 0 To idrdsDataSet.Tables(idrTabla).Rows.Count - 1
                rowTemp = idrdsDataSet.Tables(idrTabla).Rows(index)


                If rowTemp.RowState <> DataRowState.Deleted Then
                    rowTemp.Item(idrNombreCampo.Trim) = varrowIndex
                    varrowIndex = varrowIndex + 1
                End If
            Next

            If idrSetearGrid Then
                dgrdGrid.DataSource = idrdsDataSet
                dgrdGrid.Refresh()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    Public Sub AgregarDataRows(ByVal idrNombreCampo As String, _
                               ByVal idrdataRow As DataRow, _
                               ByVal idrTabla As String, _
                               ByVal idrdsDataSet As DataSet)
        Dim myTempRow As DataRow
        Dim varrowIndex As Integer = 0
        Try
            ' ImportRow keeps the row's values and RowState. The target table needs a column named
            ' idrNombreCampo for the renumbering below.
            idrdsDataSet.Tables(idrTabla).ImportRow(idrdataRow)
            ' Every row in the target table is renumbered from 0, the imported one included, so
            ' its idrNombreCampo becomes its position there. Importing into a table of two rows
            ' gives it 2. Deleted rows are not skipped, and writing to one throws and leaves the
            ' later rows unnumbered.
            For index As Integer = 0 To idrdsDataSet.Tables(idrTabla).Rows.Count - 1
                myTempRow = idrdsDataSet.Tables(idrTabla).Rows(index)
                myTempRow.Item(idrNombreCampo.Trim) = varrowIndex
                varrowIndex = varrowIndex + 1
            Next

        Catch ex As Exception

            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Sub

    Public Function BuscarRegistroDataSet(ByVal idrNombreCampo As String, _
                                          ByVal idrArgumentoBusqueda As String, _
                                          ByVal idrTabla As String, _
                                          ByVal idrdsDataSet As DataSet) As Boolean
        Dim varBooleanTemp As Boolean = False
        Dim rowTemp As DataRow
        Dim datatTempTable As DataTable
        datatTempTable = New DataTable

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                If rowTemp.RowState <> DataRowState.Deleted Then
                    ' DBNull cells are skipped. Both sides are trimmed, so " 12" matches "12".
                    If Not IsDBNull(rowTemp.Item(idrNombreCampo.Trim)) AndAlso Trim(rowTemp.Item(idrNombreCampo.Trim)) = idrArgumentoBusqueda.Trim Then
                        varBooleanTemp = True
                        Exit For
                    End If
                End If
            Next

            Return varBooleanTemp
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Function

    Public Function BuscarRegistroDataSet2Campos(ByVal idrNombreCampo As String, _
                                                 ByVal idrNombre2doCampo As String, _
                                                 ByVal idrArgumentoBusqueda As String, _
                                                 ByVal idrArgumentoBusqueda2 As String, _
                                                 ByVal idrTabla As String, _
                                                 ByVal idrdsDataSet As DataSet) As Boolean
        Dim varBooleanTemp As Boolean = False
        Dim rowTemp As DataRow
        Dim datatTempTable As DataTable

        Dim varBooleanTemp1Campo As Boolean = False
        Dim varBooleanTemp2Campo As Boolean = False

        datatTempTable = New DataTable

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                If rowTemp.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(rowTemp.Item(idrNombreCampo.Trim)) AndAlso Trim(rowTemp.Item(idrNombreCampo.Trim)) = idrArgumentoBusqueda.Trim Then
                    varBooleanTemp1Campo = True
                    Exit For
                End If
            Next

            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                If rowTemp.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(rowTemp.Item(idrNombre2doCampo.Trim)) AndAlso Trim(rowTemp.Item(idrNombre2doCampo.Trim)) = idrArgumentoBusqueda2.Trim _
                    AndAlso Not IsDBNull(rowTemp.Item(idrNombreCampo.Trim)) AndAlso Trim(rowTemp.Item(idrNombreCampo.Trim)) = idrArgumentoBusqueda.Trim Then
                    varBooleanTemp2Campo = True
                    Exit For
                End If
            Next

            ' The second search takes only a row that holds both values, so "A" in row 0 and "B" in
            ' row 3 is not enough. Deleted rows and null cells are skipped.
            If varBooleanTemp1Campo And varBooleanTemp2Campo Then
                varBooleanTemp = True
            End If

            Return varBooleanTemp
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Function

    Public Function BuscarValorUnCampoDs(ByVal idrCampoIndice As String, _
                                         ByVal idrParametroCampo As String, _
                                         ByVal idrNombreCampo As String, _
                                         ByVal idrTabla As String, _
                                         ByVal idrdsDataSet As DataSet) As Object
        Dim rowTemp As DataRow
        Dim datatTempTable As DataTable
        Dim objContenidoCampo As Object = Nothing

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                ' Only the first matching row counts. Returns Nothing when no row matches or a row
                ' throws, and DBNull when the found cell is null. Deleted rows and null keys are skipped.
                If rowTemp.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(rowTemp.Item(idrCampoIndice.Trim)) AndAlso Trim(rowTemp.Item(idrCampoIndice.Trim)) = idrParametroCampo.Trim Then
                    objContenidoCampo = rowTemp.Item(idrNombreCampo.Trim)
                    Exit For
                End If
            Next

            Return objContenidoCampo
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Function

    Public Function SumarValorUnCampoDs(ByVal idrNombreCampo As String, _
                                        ByVal idrTabla As String, _
                                        ByVal idrdsDataSet As DataSet) As Object
        Dim rowTemp As DataRow
        Dim ObjContenidoCampo As Object = Nothing
        Dim sumaCampo As Double = 0

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows

                If rowTemp.RowState <> DataRowState.Deleted Then
                    ' IsNumeric is False for DBNull and for non-numeric text, so those cells are
                    ' skipped rather than failing the sum. Numeric text such as "2.5" is converted
                    ' and added. An empty table returns 0.
                    If IsNumeric(rowTemp.Item(idrNombreCampo.Trim)) Then
                        sumaCampo += rowTemp.Item(idrNombreCampo.Trim)
                    End If
                End If
            Next

            ObjContenidoCampo = sumaCampo

            Return ObjContenidoCampo
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Function

    'Renumerar los datos en el Recorset
    Public Sub RenumerarDatosRecordSet(ByVal idrNombreCampo As String, _
                                       ByVal idrContenidoCampo As String, _
                                       ByVal idrTabla As String, _
                                       ByVal idrdsDataSet As DataSet, _
                                       ByVal dgrdGrid As DataGrid, _
                                       ByVal idrSetearGrid As Boolean)

        Dim varIntIdx As Integer = 0
        Dim rowTemp As DataRow

        Try
            For varIntIdx = 0 To idrdsDataSet.Tables(idrTabla).Rows.Count - 1
                rowTemp = idrdsDataSet.Tables(idrTabla).Rows(varIntIdx)
                ' Every row receives the same trimmed value, and no numbering takes place. A
                ' Deleted row throws and stops the loop.
                rowTemp.Item(idrNombreCampo.Trim) = idrContenidoCampo.Trim
            Next


            If idrSetearGrid Then
                dgrdGrid.DataSource = idrdsDataSet
                dgrdGrid.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    'Renumerar Secuencia
    Public Sub RenumerarSecuencia(ByVal idrNombreCampo As String, _
                                  ByVal idrTabla As String, _
                                  ByVal idrdsDataSet As DataSet)

        Dim varIntIdx As Integer = 0
        Dim secuencia As Integer = 0
        Dim rowTemp As DataRow

        secuencia = 0

        Try
            For varIntIdx = 0 To idrdsDataSet.Tables(idrTabla).Rows.Count - 1
                rowTemp = idrdsDataSet.Tables(idrTabla).Rows(varIntIdx)
                ' Deleted rows keep their value and are not counted, so the live rows run 0 to
                ' n-1.
                If rowTemp.RowState <> DataRowState.Deleted Then
                    rowTemp.Item(idrNombreCampo.Trim) = secuencia
                    secuencia += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    ' Cambiar Contenido Campo DataSet
    Public Sub CambiarContenidoCampoDs(ByVal idrNombreCampo As String, _
                                       ByVal idrContenidoCampo As Object, _
                                       ByVal idrTabla As String, _
                                       ByVal idrdsDataSet As DataSet)
        Dim varIntIdx As Integer = 0
        Dim rowTemp As DataRow

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                ' Every row gets the same value, Deleted rows included, and writing to one of
                ' those ends the loop.
                rowTemp.Item(idrNombreCampo.Trim) = idrContenidoCampo
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    'Cambiar Valor de un Campo en un Dataset
    Public Sub CambiarValorUnCampoDs(ByVal idrCampoIndice As String, _
                                    ByVal idrParametroCampo As String, _
                                    ByVal idrNombreCampo As String, _
                                    ByVal idrContenidoCampo As Object, _
                                    ByVal idrTabla As String, _
                                    ByVal idrdsDataSet As DataSet)

        Dim rowTemp As DataRow

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                ' Every matching row is changed, not only the first.
                If Trim(rowTemp.Item(idrCampoIndice.Trim)) = idrParametroCampo.Trim Then
                    rowTemp.Item(idrNombreCampo.Trim) = idrContenidoCampo
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    'Cambiar Valor Campo en un Datatable
    Public Sub CambiarValorUnCampoDt(ByVal idrCampoIndice As String, _
                                     ByVal idrParametroCampo As String, _
                                     ByVal idrNombreCampo As String, _
                                     ByVal idrContenidoCampo As Object, _
                                    ByVal idrdsDataTable As DataTable)

        Dim rowTemp As DataRow

        Try
            For Each rowTemp In idrdsDataTable.Rows
                ' Unlike CambiarValorUnCampoDs, the match ignores case, so "abc" matches "ABC".
                If UCase(Trim(rowTemp.Item(idrCampoIndice.Trim))) = UCase(Trim(idrParametroCampo)) Then
                    rowTemp.Item(idrNombreCampo.Trim) = idrContenidoCampo
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try

    End Sub

    'Sumar Valor de una Columna en un DataSet
    Public Function SumarColumnaCampoDs(ByVal idrNombreCampo As String, _
                                       ByVal idrTabla As String, _
                                       ByVal idrdsDataSet As DataSet) As Double
        Dim rowTemp As DataRow
        Dim ValorSuma As Double
        Dim ObjContenidoCampo As Object = Nothing
        Dim sumaCampo As Double = 0

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                ' Deleted rows and DBNull cells are skipped. There is no numeric check, so a
                ' non-numeric value throws, and the function then returns 0 and drops the partial sum.
                If rowTemp.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(rowTemp.Item(idrNombreCampo.Trim)) Then
                    sumaCampo = sumaCampo + rowTemp.Item(idrNombreCampo.Trim)
                End If
            Next

            ValorSuma = sumaCampo

            Return ValorSuma

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Function

    Public Sub CambiarSignoCantidadDataSet(ByVal idrNombreCampo As String, _
                                       ByVal idrTabla As String, _
                                       ByVal idrdsDataSet As DataSet)
        Dim rowTemp As DataRow
        Dim varIdx As Integer = 0

        Try
            For Each rowTemp In idrdsDataSet.Tables(idrTabla).Rows
                ' DBNull and empty text are skipped, since their ToString is "". A non-numeric
                ' value throws, which leaves earlier rows negated and later ones unchanged.
                ' Running this twice restores the original signs.
                If Not String.IsNullOrEmpty(rowTemp.Item(idrNombreCampo.Trim).ToString.ToUpper) Then
                    rowTemp.Item(idrNombreCampo.Trim) = rowTemp.Item(idrNombreCampo.Trim) * (-1)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & " Errores ")
        End Try
    End Sub

End Class
