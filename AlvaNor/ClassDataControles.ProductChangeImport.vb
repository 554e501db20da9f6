' Applies a text file of product changes to the product master table dtgprdmstr44101 and the
' inventory table dtgivtmstr44100. ProcesaItemChange waits until the file can be opened, then
' reads it line by line, cutting each line into 31 positional fields with BuscarContenidoCampos.
' Mode 0 pushes the fields column by column to every branch server through ActualizarCampo. Mode 1
' edits or adds rows in the two DataSets passed in, then saves both in one batch through
' SqlCommandBuilder-generated commands once the whole file has been read. The class flag
' m_varProcesandoItems is raised while this runs, and the file is deleted unless a mode 1 row
' update or the batch save failed.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend Class ClassDataControles
#Region "ProductosModificados actualizaciones"
    ''' <summary>
    ''' Returns -1 when the file never opens or when the error flag was set; any other result is the
    ''' value of intRecordsAffected. In mode 1 both DataSets must already hold tables named exactly
    ''' "dtgprdmstr44101" and "dtgivtmstr44100", and oblavoSqlConexion must be closed on entry,
    ''' because the save step opens it itself. Errors in either mode are shown in modal message
    ''' boxes, so an import waits for the user at each failure.
    ''' </summary>
    Public Function ProcesaItemChange(ByVal varListView As System.Windows.Forms.ListView, ByVal varstrFileName As String, ByVal varstrFilePath As String, ByVal dsdtgprdmstr44101 As System.Data.DataSet, ByVal dsdtgivtmstr44100 As System.Data.DataSet, ByVal dtConsultaLocalidad As System.Data.DataTable, ByVal stbStatus As System.Windows.Forms.StatusBar, ByVal mvarTipoActualizacion As Integer, ByVal oblavoSqlConexion As System.Data.SqlClient.SqlConnection) As Integer
        ' Writes to the local machine (".") under log "ERPopLog" with source "ERPPop". It is
        ' written to only when the file cannot be opened.
        Dim eventlogCopyAccessToSQL As New System.Diagnostics.EventLog("ERPopLog", ".", "ERPPop")
        Dim sr As System.IO.StreamReader = Nothing
        ' Counts failed open attempts. The value 120 later tells the method that the wait ran out.
        Dim contador As Integer = 0
        ' Retries the open up to 120 times with a one-second pause, about two minutes, while the
        ' file is still held elsewhere.
        Do
            Try
                sr = New IO.StreamReader(varstrFilePath)
                Exit Do
            Catch ex As Exception
                System.Threading.Thread.Sleep(1000)
                contador += 1
            End Try
        Loop While contador < 120
        ' At this point nothing has been read and the flag has not been raised. The file stays on
        ' disk and the failure is logged as an Information entry with event ID 2, tagged with the
        ' user ID and name.
        If contador >= 120 Then
            eventlogCopyAccessToSQL.WriteEntry(mvarUserIDAccion & "," & mvarNombreIDAccion & ",ClassDataControles.ProcesaItemChange FrmItemWatch", EventLogEntryType.Information, 2)
            Return -1
        End If
        ' Cleared at the end of the method, or when reading a line throws. An exception from
        ' Kill leaves it True.
        m_varProcesandoItems = True

        ' These adapters carry only SELECT commands over the two tables. The save step after the
        ' loop rebuilds them with generated insert, update and delete commands, so nothing here
        ' touches the server.
        Dim dtaSQLMySQLPrdMstr As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
        Dim dtaSQLMySQLInvMstr As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
        Dim strConsultaPrdMstr As String = "SELECT * FROM dtgprdmstr44101"
        Dim strConsultaInvMstr As String = "SELECT * FROM dtgivtmstr44100"
        Dim sconPrdMstr As SqlClient.SqlCommand
        Dim sconInvMstr As SqlClient.SqlCommand
        Dim scbPrdMstr As SqlClient.SqlCommandBuilder
        Dim scbInvMstr As SqlClient.SqlCommandBuilder
        sconPrdMstr = New SqlClient.SqlCommand(strConsultaPrdMstr, oblavoSqlConexion)
        dtaSQLMySQLPrdMstr = New SqlClient.SqlDataAdapter(sconPrdMstr)
        dtaSQLMySQLPrdMstr.SelectCommand = sconPrdMstr
        sconInvMstr = New SqlClient.SqlCommand(strConsultaInvMstr, oblavoSqlConexion)
        dtaSQLMySQLInvMstr = New SqlClient.SqlDataAdapter(sconInvMstr)
        dtaSQLMySQLInvMstr.SelectCommand = sconInvMstr


        If mvarTipoActualizacion = 1 Then
        End If
        ' Set by a failed mode 1 row update or a failed batch save, and never reset. Once True,
        ' the file is kept and the method returns -1, even if later lines succeed.
        Dim blnErrorEnLineaImp As Boolean = False

        Dim dbconexion As System.Data.SqlClient.SqlConnection
        Dim intRecordsAffected As Integer
        Dim strlinea As String
        ' This Try guards the reading and parsing only. Errors inside the two mode branches are
        ' caught by their own handlers and do not reach this one.
        Try
        ' Peek returns -1 at end of stream, so the loop ends at the end of the file unless a short
        ' item code stops it first.
        While sr.Peek <> -1
            Dim sTemp As String
            strlinea = sr.ReadLine()
            ' A ';' is appended to every line, and then every double-quote character is removed,
            ' so a quoted value such as "ABC" is parsed as ABC.
            strlinea = strlinea & ";"
                sTemp = Replace(strlinea, Chr(34), "")

                Dim varItem As String
                Dim varDscLga As String
                Dim varCodigoBarras As String
                Dim varFalmilia As String
                Dim varSubFalmilia As String
                Dim varClase As String

                Dim varvalorpromcosto As Double
                Dim varutimocosto As Double
                Dim varcostofob As Double
                Dim varpvp As Double
                Dim varpvpmay As Double
                Dim varpvpmin As Double

                Dim varReferencia As String
                Dim varUnidadMedida As String
                Dim varcantidxcaja As String
                Dim vardato As String
                Dim varPesoEnvio As Double
                Dim varDefProv As String
                Dim varDefProvNom As String
                Dim varVendorPartNo As String

                Dim varComCob As Double
                Dim varComEmp1 As Double
                Dim varComEmp2 As Double
                Dim varComEmp3 As Double
                Dim varcodigodpto As String
                Dim varNomdptosiglas As String
                Dim varMarca As String
                Dim varTaxCod As Boolean
                Dim varQtyOnh As Double
                Dim varQtyOnhTotal As Double
                Dim varPrcCtd As Double
                Dim varSencMercado As Boolean

                ' Field 0 is the item code. It is read here only to test for the stop condition
                ' below; the same value is read again further down.
                varItem = BuscarContenidoCampos(sTemp, 0)
                ' This ends the whole loop, not just the current line. Every line after one whose
                ' item code has fewer than two characters is ignored, and the reader is then
                ' closed normally.
                If varItem.Length < 2 Then Exit While

                ' The status bar shows the item being processed. A failure to update it is
                ' swallowed so it cannot stop the import.
                Try
                    stbStatus.Panels.Item(0).Text = varItem
                Catch ex As Exception

                End Try

                varItem = BuscarContenidoCampos(sTemp, 0)
                ' Field positions: 0 item, 1 long description, 2 alternate code, 3 to 5 family,
                ' group and class, 6 reference, 7 to 13 costs and prices, 14 unit, 15 box
                ' quantity, 16 supplier code, 17 vendor part number, 18 market flag, 19 shipping
                ' weight, 20 to 23 commissions, 24 brand, 25 and 26 department code and name, 27
                ' and 28 quantities, 29 supplier name, 30 tax flag.
                varDscLga = BuscarContenidoCampos(sTemp, 1)
                varCodigoBarras = BuscarContenidoCampos(sTemp, 2)
                varFalmilia = BuscarContenidoCampos(sTemp, 3)
                varSubFalmilia = BuscarContenidoCampos(sTemp, 4)
                varClase = BuscarContenidoCampos(sTemp, 5)
                varReferencia = BuscarContenidoCampos(sTemp, 6)

                Dim strValorNumeric As String
                strValorNumeric = BuscarContenidoCampos(sTemp, 7)
                ' Every numeric field follows this pattern: an empty field becomes 0, otherwise
                ' the field is read again and converted to Double. Text that cannot be converted
                ' throws outside the branch handlers, so it reaches the outer Catch, which stops
                ' the import and keeps the file.
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varvalorpromcosto = 0
                Else
                    varvalorpromcosto = BuscarContenidoCampos(sTemp, 7)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 8)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varutimocosto = 0
                Else
                    varutimocosto = BuscarContenidoCampos(sTemp, 8)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 9)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varcostofob = 0
                Else
                    varcostofob = BuscarContenidoCampos(sTemp, 9)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 10)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varpvp = 0
                Else
                    varpvp = BuscarContenidoCampos(sTemp, 10)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 11)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varpvpmay = 0
                Else
                    varpvpmay = BuscarContenidoCampos(sTemp, 11)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 12)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varpvpmin = 0
                Else
                    varpvpmin = BuscarContenidoCampos(sTemp, 12)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 13)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varPrcCtd = 0
                Else
                    varPrcCtd = BuscarContenidoCampos(sTemp, 13)
                End If
                varUnidadMedida = BuscarContenidoCampos(sTemp, 14)
                varcantidxcaja = BuscarContenidoCampos(sTemp, 15)
                varDefProv = BuscarContenidoCampos(sTemp, 16)
                varVendorPartNo = BuscarContenidoCampos(sTemp, 17)
                ' Field 18 becomes True only when it is exactly "S". An empty field or any other
                ' text gives False.
                strValorNumeric = BuscarContenidoCampos(sTemp, 18)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varSencMercado = False
                Else
                    If strValorNumeric = "S" Then
                        varSencMercado = True
                    Else
                        varSencMercado = False
                    End If
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 19)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varPesoEnvio = 0
                Else
                    varPesoEnvio = BuscarContenidoCampos(sTemp, 19)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 20)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varComCob = 0
                Else
                    varComCob = BuscarContenidoCampos(sTemp, 20)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 21)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varComEmp1 = 0
                Else
                    varComEmp1 = BuscarContenidoCampos(sTemp, 21)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 22)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varComEmp2 = 0
                Else
                    varComEmp2 = BuscarContenidoCampos(sTemp, 22)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 23)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varComEmp3 = 0
                Else
                    varComEmp3 = BuscarContenidoCampos(sTemp, 23)
                End If

                varMarca = BuscarContenidoCampos(sTemp, 24)
                varcodigodpto = BuscarContenidoCampos(sTemp, 25)
                varNomdptosiglas = BuscarContenidoCampos(sTemp, 26)


                ' The two quantity fields are stored only by mode 1, in the inventory table. Mode
                ' 0 sends neither of them to the branches.
                strValorNumeric = BuscarContenidoCampos(sTemp, 27)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varQtyOnh = 0
                Else
                    varQtyOnh = BuscarContenidoCampos(sTemp, 27)
                End If

                strValorNumeric = BuscarContenidoCampos(sTemp, 28)
                If strValorNumeric.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or strValorNumeric = "" Then
                    varQtyOnhTotal = 0
                Else
                    varQtyOnhTotal = BuscarContenidoCampos(sTemp, 28)
                End If

                ' The supplier name is kept as text. It fills NomSup in both tables, while the
                ' supplier code from field 16 fills SupPrim and CodSup.
                varDefProvNom = BuscarContenidoCampos(sTemp, 29)

                vardato = BuscarContenidoCampos(sTemp, 30)
                ' Unlike field 18, an empty tax field defaults to True. For example, "" gives
                ' True, "S" gives True, and "N" gives False.
                If vardato.GetType.ToString.ToUpper = "SYSTEM.DBNULL" Or vardato = "" Then
                    varTaxCod = True
                Else
                    If vardato = "S" Then
                        varTaxCod = True
                    Else
                        varTaxCod = False
                    End If
                End If

                ' A value other than 0 or 1 still parses every line, but writes nothing. The file
                ' is then deleted, because no error flag is set.
                Select Case mvarTipoActualizacion
                    Case 0
                        Try
                            Dim varlocalidadfilliald As String = ""
                            ' Each row of dtConsultaLocalidad names one branch by its "cod"
                            ' column. All the updates for the current item are repeated against
                            ' each branch in turn.
                            For Each row As System.Data.DataRow In dtConsultaLocalidad.Rows
                                varlocalidadfilliald = row("cod")
                                ' Builds a composite key that is matched against the four columns
                                ' listed in the first argument. For cod " 07 ", the key is
                                ' "CONEXION,07,1,1,", that is, a connection control for branch 07
                                ' with Tp 1 and Conected 1. The matching index lands in the class
                                ' field intIndiceConexion.
                                intIndiceConexion = BuscarDataRows("nomControl,Localid,Tp,Conected,", "CONEXION," & varlocalidadfilliald.Trim & "," & 1 & "," & 1 & ",", "Indice", dtConexionesDinamicas, 1)
                                ' Index 0 is treated as no match. The branch is skipped for this
                                ' item after the message, and the loop moves on to the next
                                ' branch.
                                If intIndiceConexion = 0 Then
                                    MsgBox("Error buscando la conexion al Servidor para actualizar Datos Importacion. Sucursal " & varlocalidadfilliald.Trim & ", Notifique al Dpto de Informatica.", MsgBoxStyle.Critical)
                                Else
                                    ' The index selects one of the class's open server
                                    ' connections. Every ActualizarCampo call below for this
                                    ' branch goes through that connection.
                                    dbconexion = sqlConexion(intIndiceConexion)
                                    ' Each call updates one column of the row whose "itm" equals
                                    ' the trimmed item code, so one line costs 29 calls per
                                    ' branch. These calls receive the product DataSet but not the
                                    ' inventory one.
                                    ActualizarCampo("itm", Trim(varItem), "DscLga", varDscLga, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "ItmCodAlt", varCodigoBarras, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "Familia", varFalmilia, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "Grupo", varSubFalmilia, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "Clase", varClase, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "Ref", varReferencia, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "CstPrm", varvalorpromcosto, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "UltCst", varutimocosto, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "CstFob", varcostofob, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "PrcLista", varpvp, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "PrcMay", varpvpmay, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "PrcMin", varpvpmin, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "PrcCtd", varPrcCtd, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "UoM", varUnidadMedida, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "CantCaja", varcantidxcaja, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ' SupPrim and CodSup receive the same supplier code from field
                                    ' 16.
                                    ActualizarCampo("itm", Trim(varItem), "SupPrim", varDefProv, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "CodSup", varDefProv, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "NomSup", varDefProvNom, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "VpartNo", varVendorPartNo, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "SencMercado", varSencMercado, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "PsoEnv", varPesoEnvio, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "TaxCod", varTaxCod, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "ComCob", varComCob, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "ComCob2", varComEmp1, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "ComCob3", varComEmp2, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "ComCob4", varComEmp3, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "Marca", varMarca, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "CodDeptoInv", varcodigodpto, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                    ActualizarCampo("itm", Trim(varItem), "NomDeptoInv", varNomdptosiglas, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, dbconexion)
                                End If

                            Next
                        Catch ex As Exception
                            MsgBox("Error, actualizando los precios y costos en las sucursales " & Err.Description, MsgBoxStyle.Critical)
                        End Try

                    Case 1
                        Try
                            Dim vardatosFilas As DataRow
                            Dim varDatoFilla As DataView = New DataView
                            varDatoFilla.Table = dsdtgprdmstr44101.Tables("dtgprdmstr44101")
                            ' BuscarDataRecNo returns the matching DataRow for the trimmed item
                            ' code, or a value that matches no row, in which case the item is
                            ' added below.
                            vardatosFilas = BuscarDataRecNo("itm", Trim(varItem), "dsclga", dsdtgprdmstr44101.Tables("dtgprdmstr44101"), 1)
                            Dim varRecNoDatoTble As Integer = 0
                            Dim varRecNoDatoTblefind As Integer = -1
                            ' The loop turns the returned row into its position in Rows. DataRow
                            ' does not override Equals, so the comparison is by reference, and a
                            ' row that is not in this table leaves the index at -1.
                            For varRecNoDatoTble = 0 To dsdtgprdmstr44101.Tables("dtgprdmstr44101").Rows.Count - 1
                                If dsdtgprdmstr44101.Tables("dtgprdmstr44101").Rows(varRecNoDatoTble).Equals(vardatosFilas) Then
                                    varRecNoDatoTblefind = varRecNoDatoTble
                                    Exit For
                                End If
                            Next
                            ' An index that is in range means the item already exists, and its
                            ' columns are overwritten in place.
                            If varRecNoDatoTblefind >= 0 And varRecNoDatoTblefind < dsdtgprdmstr44101.Tables("dtgprdmstr44101").Rows.Count Then
                                ' Assigning into an Unchanged row marks it Modified, so the UPDATE
                                ' command built at save time writes it back. Nothing is sent to
                                ' the server during the loop.
                                Dim vardatosUpdate As DataRow = dsdtgprdmstr44101.Tables("dtgprdmstr44101").Rows(varRecNoDatoTblefind)
                                vardatosUpdate.Item("DscLga") = varDscLga
                                vardatosUpdate.Item("ItmCodAlt") = varCodigoBarras
                                vardatosUpdate.Item("Familia") = varFalmilia
                                vardatosUpdate.Item("Grupo") = varSubFalmilia
                                vardatosUpdate.Item("Clase") = varClase
                                vardatosUpdate.Item("Ref") = varReferencia
                                vardatosUpdate.Item("CstPrm") = varvalorpromcosto
                                vardatosUpdate.Item("UltCst") = varutimocosto
                                vardatosUpdate.Item("CstFob") = varcostofob
                                vardatosUpdate.Item("PrcLista") = varpvp
                                vardatosUpdate.Item("PrcMay") = varpvpmay
                                vardatosUpdate.Item("PrcMin") = varpvpmin
                                vardatosUpdate.Item("PrcCtd") = varPrcCtd
                                vardatosUpdate.Item("UoM") = varUnidadMedida
                                vardatosUpdate.Item("CantCaja") = varcantidxcaja
                                vardatosUpdate.Item("SupPrim") = varDefProv
                                vardatosUpdate.Item("CodSup") = varDefProv
                                vardatosUpdate.Item("NomSup") = varDefProvNom
                                vardatosUpdate.Item("VpartNo") = varVendorPartNo
                                vardatosUpdate.Item("SencMercado") = varSencMercado
                                vardatosUpdate.Item("PsoEnv") = varPesoEnvio
                                vardatosUpdate.Item("TaxCod") = varTaxCod
                                vardatosUpdate.Item("ComCob") = varComCob
                                vardatosUpdate.Item("ComCob2") = varComEmp1
                                vardatosUpdate.Item("ComCob3") = varComEmp2
                                vardatosUpdate.Item("ComCob4") = varComEmp3
                                vardatosUpdate.Item("Marca") = varMarca
                                vardatosUpdate.Item("CodDeptoInv") = varcodigodpto
                                vardatosUpdate.Item("NomDeptoInv") = varNomdptosiglas
                            Else
                                ' The new-item path pairs strCampos(i) with varDatosPRd(i) as
                                ' column name and value, filling slots 0 to 30. It sets every
                                ' column the update path sets, plus dsccrta.
                                Dim strCampos() As String
                                Dim varDatosPRd() As Object
                                ReDim Preserve strCampos(31)
                                ReDim Preserve varDatosPRd(31)
                                strCampos(0) = "Itm"
                                varDatosPRd(0) = Trim(varItem)
                                strCampos(1) = "DscLga"
                                varDatosPRd(1) = varDscLga
                                strCampos(2) = "ItmCodAlt"
                                varDatosPRd(2) = varCodigoBarras
                                strCampos(3) = "Familia"
                                varDatosPRd(3) = varFalmilia
                                strCampos(4) = "Grupo"
                                varDatosPRd(4) = varSubFalmilia
                                strCampos(5) = "Clase"
                                varDatosPRd(5) = varClase
                                strCampos(6) = "Ref"
                                varDatosPRd(6) = varReferencia
                                ' Only new items get dsccrta, filled with the long description.
                                ' Existing rows keep whatever dsccrta they already hold.
                                strCampos(7) = "dsccrta"
                                varDatosPRd(7) = varDscLga
                                strCampos(8) = "CstPrm"
                                varDatosPRd(8) = varvalorpromcosto
                                strCampos(9) = "UltCst"
                                varDatosPRd(9) = varutimocosto
                                strCampos(10) = "CstFob"
                                varDatosPRd(10) = varcostofob
                                strCampos(11) = "PrcLista"
                                varDatosPRd(11) = varpvp
                                strCampos(12) = "PrcMay"
                                varDatosPRd(12) = varpvpmay
                                strCampos(13) = "PrcMin"
                                varDatosPRd(13) = varpvpmin
                                strCampos(14) = "UoM"
                                varDatosPRd(14) = varUnidadMedida
                                strCampos(15) = "CantCaja"
                                varDatosPRd(15) = varcantidxcaja
                                strCampos(16) = "SupPrim"
                                varDatosPRd(16) = varDefProv
                                strCampos(17) = "VpartNo"
                                varDatosPRd(17) = varVendorPartNo
                                strCampos(18) = "PsoEnv"
                                varDatosPRd(18) = varPesoEnvio

                                strCampos(19) = "ComCob"
                                varDatosPRd(19) = varComCob
                                strCampos(20) = "ComCob2"
                                varDatosPRd(20) = varComEmp1
                                strCampos(21) = "ComCob3"
                                varDatosPRd(21) = varComEmp2
                                strCampos(22) = "ComCob4"
                                varDatosPRd(22) = varComEmp3
                                strCampos(23) = "Marca"
                                varDatosPRd(23) = varMarca
                                strCampos(24) = "CodDeptoInv"
                                varDatosPRd(24) = varcodigodpto
                                strCampos(25) = "NomDeptoInv"
                                varDatosPRd(25) = varNomdptosiglas
                                strCampos(26) = "PrcCtd"
                                varDatosPRd(26) = varPrcCtd
                                strCampos(27) = "SencMercado"
                                varDatosPRd(27) = varSencMercado
                                strCampos(28) = "NomSup"
                                varDatosPRd(28) = varDefProvNom
                                strCampos(29) = "TaxCod"
                                varDatosPRd(29) = varTaxCod
                                strCampos(30) = "CodSup"
                                varDatosPRd(30) = varDefProv
                                ' The table is named by string and must exist in
                                ' dsdtgprdmstr44101. Rows left there in the Added state are
                                ' written by the generated INSERT command at save time.
                                InsertarDataSetDirect(strCampos, varDatosPRd, "dtgprdmstr44101", dsdtgprdmstr44101)
                            End If

                            Dim vardatosFilasInv As DataRow
                            Dim varDatoFillaInv As DataView = New DataView
                            varDatoFillaInv.Table = dsdtgivtmstr44100.Tables("dtgivtmstr44100")
                            ' The inventory table is searched the same way, by "itm", with "dsc"
                            ' passed where the product lookup passes "dsclga".
                            vardatosFilasInv = BuscarDataRecNo("itm", Trim(varItem), "dsc", dsdtgivtmstr44100.Tables("dtgivtmstr44100"), 1)
                            Dim varRecNoDatoTbleInv As Integer = 0
                            Dim varRecNoDatoTblefindInv As Integer = -1
                            For varRecNoDatoTbleInv = 0 To dsdtgivtmstr44100.Tables("dtgivtmstr44100").Rows.Count - 1
                                If dsdtgivtmstr44100.Tables("dtgivtmstr44100").Rows(varRecNoDatoTbleInv).Equals(vardatosFilasInv) Then
                                    varRecNoDatoTblefindInv = varRecNoDatoTbleInv
                                    Exit For
                                End If
                            Next
                            If varRecNoDatoTblefindInv >= 0 And varRecNoDatoTblefindInv < dsdtgivtmstr44100.Tables("dtgivtmstr44100").Rows.Count Then
                                Dim vardatosUpdate As DataRow = dsdtgivtmstr44100.Tables("dtgivtmstr44100").Rows(varRecNoDatoTblefindInv)
                                vardatosUpdate.Item("Dsc") = varDscLga
                                ' Localid is always set to the default branch held in
                                ' mvarstrSucursalDefault, never to a value from the file.
                                vardatosUpdate.Item("Localid") = mvarstrSucursalDefault
                                vardatosUpdate.Item("UoM") = varUnidadMedida
                                vardatosUpdate.Item("Familia") = varFalmilia
                                vardatosUpdate.Item("Grupo") = varSubFalmilia
                                vardatosUpdate.Item("Clase") = varClase
                                vardatosUpdate.Item("CodSup") = varDefProv
                                vardatosUpdate.Item("NomSup") = varDefProvNom
                                vardatosUpdate.Item("VpartNo") = varVendorPartNo
                                vardatosUpdate.Item("QtyOnh") = varQtyOnh
                                vardatosUpdate.Item("QtyOnhTotal") = varQtyOnhTotal
                            Else
                                ' Inserted inventory rows also get the department code and name.
                                ' Existing rows are not given those two columns on update.
                                Dim strCampos() As String
                                Dim vardatosUpdate() As Object
                                ReDim Preserve strCampos(14)
                                ReDim Preserve vardatosUpdate(14)
                                strCampos(0) = "Itm"
                                vardatosUpdate(0) = Trim(varItem)
                                strCampos(1) = "Dsc"
                                vardatosUpdate(1) = varDscLga
                                strCampos(2) = "Localid"
                                vardatosUpdate(2) = mvarstrSucursalDefault
                                strCampos(3) = "UoM"
                                vardatosUpdate(3) = varUnidadMedida
                                strCampos(4) = "Familia"
                                vardatosUpdate(4) = varFalmilia
                                strCampos(5) = "Grupo"
                                vardatosUpdate(5) = varSubFalmilia
                                strCampos(6) = "Clase"
                                vardatosUpdate(6) = varClase
                                strCampos(7) = "CodSup"
                                vardatosUpdate(7) = varDefProv
                                strCampos(8) = "NomSup"
                                vardatosUpdate(8) = varDefProvNom
                                strCampos(9) = "VpartNo"
                                vardatosUpdate(9) = varVendorPartNo
                                strCampos(10) = "CodDeptoInv"
                                vardatosUpdate(10) = varcodigodpto
                                strCampos(11) = "NomDeptoInv"
                                vardatosUpdate(11) = varNomdptosiglas
                                strCampos(12) = "QtyOnh"
                                vardatosUpdate(12) = varQtyOnh
                                strCampos(13) = "QtyOnhTotal"
                                vardatosUpdate(13) = varQtyOnhTotal
                                InsertarDataSetDirect(strCampos, vardatosUpdate, "dtgivtmstr44100", dsdtgivtmstr44100)
                            End If
                        Catch ex As Exception
                            blnErrorEnLineaImp = True
                            MsgBox("Error, actualizando los precios y costos en las sucursales " & Err.Description, MsgBoxStyle.Critical)
                        End Try

                End Select
            End While
        Catch
            sr.Close()
            m_varProcesandoItems = False
            Throw
        End Try
            ' The reader is closed before the Kill at the end, because the open handle would keep
            ' Windows from deleting the file.
            sr.Close()
        ' Only mode 1 saves here. Mode 0 has already written each value straight to the branches.
        If mvarTipoActualizacion = 1 Then
            Try
                sconPrdMstr = New SqlClient.SqlCommand(strConsultaPrdMstr, oblavoSqlConexion)
                dtaSQLMySQLPrdMstr = New SqlClient.SqlDataAdapter(sconPrdMstr)
                dtaSQLMySQLPrdMstr.SelectCommand = sconPrdMstr
                ' SqlCommandBuilder derives its commands from the SELECT * schema after
                ' RefreshSchema. GetUpdateCommand and GetDeleteCommand throw if the table returns
                ' no primary key or unique column, and that error lands in the Catch below.
                scbPrdMstr = New SqlClient.SqlCommandBuilder(dtaSQLMySQLPrdMstr)
                scbPrdMstr.RefreshSchema()
                'Assign the Insert Command
                dtaSQLMySQLPrdMstr.InsertCommand = scbPrdMstr.GetInsertCommand()
                'Assign the Update Command
                dtaSQLMySQLPrdMstr.UpdateCommand = scbPrdMstr.GetUpdateCommand()
                'Assign the delete command
                dtaSQLMySQLPrdMstr.DeleteCommand = scbPrdMstr.GetDeleteCommand()

                sconInvMstr = New SqlClient.SqlCommand(strConsultaInvMstr, oblavoSqlConexion)
                dtaSQLMySQLInvMstr = New SqlClient.SqlDataAdapter(sconInvMstr)
                dtaSQLMySQLInvMstr.SelectCommand = sconInvMstr
                scbInvMstr = New SqlClient.SqlCommandBuilder(dtaSQLMySQLInvMstr)
                scbInvMstr.RefreshSchema()
                'Assign the Insert Command
                dtaSQLMySQLInvMstr.InsertCommand = scbInvMstr.GetInsertCommand()
                'Assign the Update Command
                dtaSQLMySQLInvMstr.UpdateCommand = scbInvMstr.GetUpdateCommand()
                'Assign the delete command
                dtaSQLMySQLInvMstr.DeleteCommand = scbInvMstr.GetDeleteCommand()

                ' Open throws if the connection is already open. This is why callers must hand it
                ' over closed.
                oblavoSqlConexion.Open()
                ' The two Update calls run without a transaction. If the inventory save fails, the
                ' product rows already written stay on the server.
                dtaSQLMySQLPrdMstr.Update(dsdtgprdmstr44101, "dtgprdmstr44101")
                dtaSQLMySQLInvMstr.Update(dsdtgivtmstr44100, "dtgivtmstr44100")

                oblavoSqlConexion.Close()
            Catch exec As Exception
                blnErrorEnLineaImp = True
                MsgBox("2. Error. Funcion (Update de la clase ClassDataControles)  Descripcion :" & Err.Description & " SQL ", MsgBoxStyle.OkOnly)
                MessageBox.Show(exec.Message & " Errores ")
                oblavoSqlConexion.Close()
            End Try
        End If
        System.Threading.Thread.Sleep(500)
        ' The file is deleted when reading finishes, unless a line update or the save failed. It
        ' is still deleted after a branch with no connection, or an early stop at a short item
        ' code, so those changes are not left on disk for another pass.
        If Not blnErrorEnLineaImp Then Kill(varstrFilePath)
        ' Cleared only after the Kill succeeds.
        m_varProcesandoItems = False
        ' -1 covers both a failed mode 1 row update and a failed batch save.
        If blnErrorEnLineaImp = True Then Return -1
        Return intRecordsAffected
    End Function
#End Region

End Class
