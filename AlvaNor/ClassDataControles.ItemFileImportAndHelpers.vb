' Reads a delimited item file and applies its values to the dtgprdmstr44101 item table, either
' field by field on each branch connection that can be found or through an in-memory DataSet saved
' to head office once the file has been read. ProcesaItemLiq waits for the file to open and splits
' each line with BuscarContenidoCampos. Per line, it hands off to ActualizarCampo (type 0) or to
' row edits and InsertarDataSetDirect (type 1); the batch save runs only after the reader is
' closed. BuscarIndiceCombo and FindListIndex find an entry by text by moving a list control's
' selection. RemoverComaDatosCampos and RetornarComaDatosCampos swap commas with ChrW(171) and
' back. EnviarEmailDirecto writes a recipient into a .vml file, and CopiarContenidoDatasets copies
' rows between DataSets, keeping only the columns the destination has.
Imports System.Data.SqlClient
Imports System.IO

Partial Friend Class ClassDataControles

    ''' <summary>
    ''' mvarTipoActualizacion picks the path: 0 writes each field straight to every branch in
    ''' dtConsultaLocalidad, and 1 stages changes in dsdtgprdmstr44101 and saves them over
    ''' ccdSqlConexion after the whole file is read. Any other value reads the file and updates
    ''' nothing. Returns -1 when the file cannot be opened or the save fails; otherwise it returns
    ''' intIndiceCnx, which this method never assigns, so 0.
    ''' </summary>
    Public Function ProcesaItemLiq(ByVal varListView As System.Windows.Forms.ListView, ByVal varstrFileName As String, ByVal varstrFilePath As String, ByVal dsdtgprdmstr44101 As DataSet, ByVal dtConsultaLocalidad As DataTable, ByVal stbStatus As StatusBar, ByVal mvarTipoActualizacion As Integer, ByVal ccdSqlConexion As SqlConnection) As Integer
        Dim ErEv As New System.Diagnostics.EventLog("ERPopLog", ".", "ERPPop")
        Dim strLineaDatos As String
        Dim varCampos() As String
        Dim varDatos() As Object
        Dim strLnDocExt As String
        Dim strWork As String
        Dim dbWork As Double


        ' Nombre Campos a Actualizar
        Dim m_Itm As String, _
        m_DscLga As String, _
        m_ItmCodAlt As String, _
        m_Familia As String, _
        m_Grupo As String, _
        m_Clase As String, _
        m_Ref As String, _
        m_CstPrm As Double, _
        m_UltCst As Double, _
        m_CstFob As Double, _
        m_PrcLista As Double, _
        m_PrcMay As Double, _
        m_PrcMin As Double, _
        m_UoM As String, _
        m_CantCaja As String, _
        m_SupPrim As String, _
        m_VpartNo As String, _
        m_PsoEnv As Double, _
        m_ComCob As Double, _
        m_ComCob2 As Double, _
        m_ComCob3 As Double, _
        m_ComCob4 As Double, _
        m_Marca As String, _
        m_CodDeptoInv As String, _
        m_NomDeptoInv As String

        ' Numeric forms of fields 1, 2, 3, 4 and 7; an empty field gives 0.
        Dim dbCodDeptoInv As Double, _
        dbItmCodAlt As Double, _
        dbMarca As Double, _
        dbNomDeptoInv As Double, _
        dbVpartNo As Double

        Dim strSqlString As String
        Dim adp As SqlDataAdapter
        Dim cmd As SqlCommand
        Dim cmb As SqlCommandBuilder
        Dim mvarCodigoSql As Object

        Dim sqlConnOpen As SqlConnection
        Dim intIndiceCnx As Integer

        Dim m_DprArea As String, _
        m_PrcCtd As Double, _
        m_SencMercado As Boolean, _
        m_CodSup As String
        Dim sReader As StreamReader
        Dim i As Integer = 0

' Opening is retried once a second while the file cannot be opened; the 120th failure leaves i at
' 120 and stops the retries, so the method gives up after about two minutes.
ReIntentoArchivos:

        Try
            sReader = New StreamReader(varstrFilePath)
        Catch ex As Exception
            Threading.Thread.Sleep(1000)
            i = i + 1
            If i < 120 Then
                GoTo ReIntentoArchivos
            End If
        End Try

        ' Reached only when every attempt failed; the entry is written with event ID 2, and the
        ' file is neither read nor deleted.
        If i >= 120 Then
            ErEv.WriteEntry(mvarUserIDAccion + "," + mvarNombreIDAccion + ",ClassDataControles.ProcesaItemLiq FrmItemLiqWatch", EventLogEntryType.Information, 2)
            Return -1
        End If

        adp = New SqlDataAdapter

        ' strSqlString is reused for the batch save below, where SqlCommandBuilder derives its
        ' INSERT, UPDATE and DELETE from this SELECT.
        strSqlString = "SELECT * FROM dtgprdmstr44101"


        cmd = New SqlCommand(strSqlString, ccdSqlConexion)
        adp = New SqlDataAdapter(cmd)
        adp.SelectCommand = cmd

        If mvarTipoActualizacion = 1 Then
        End If


        ' Set only when the head-office save fails; it decides both whether the file is deleted
        ' and what is returned.
        Dim fns_flag1 As Boolean
        fns_flag1 = False


        ' Peek returns -1 at end of stream, so every line is read unless the early exit below
        ' fires.
        While sReader.Peek() <> -1

            strLineaDatos = sReader.ReadLine
            strLineaDatos = strLineaDatos + ";"


            ' Double quotes are removed from the whole line, so a field written as "A1" is read as
            ' A1.
            strLnDocExt = Replace(strLineaDatos, """", "")

            strWork = BuscarContenidoCampos(strLnDocExt, 0)
            ' A first field shorter than two characters, such as on a blank line, ends the whole
            ' import rather than skipping that line; the later lines are never read, yet the steps
            ' after the loop still run.
            If strWork.Length < 2 Then
                Exit While
            End If
            ' Showing the item code on the status bar is best effort; any failure, such as a bar
            ' with no panels, is ignored.
            Try
                stbStatus.Panels(0).Text = strWork
            Catch ex As Exception

            End Try

            m_Itm = BuscarContenidoCampos(strLnDocExt, 0)
            strWork = BuscarContenidoCampos(strLnDocExt, 1)
            ' An empty field gives 0; other text goes through CDbl, which reads it by the current
            ' culture and throws on non-numeric text, and no Try here catches that, so the
            ' exception leaves the method.
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbCodDeptoInv = 0
            Else
                dbCodDeptoInv = CDbl(BuscarContenidoCampos(strLnDocExt, 1))
            End If


            strWork = BuscarContenidoCampos(strLnDocExt, 2)
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbItmCodAlt = 0
            Else
                dbItmCodAlt = CDbl(BuscarContenidoCampos(strLnDocExt, 2))
            End If


            strWork = BuscarContenidoCampos(strLnDocExt, 3)
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbMarca = 0
            Else
                dbMarca = CDbl(BuscarContenidoCampos(strLnDocExt, 3))
            End If


            strWork = BuscarContenidoCampos(strLnDocExt, 4)
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbNomDeptoInv = 0
            Else
                dbNomDeptoInv = CDbl(BuscarContenidoCampos(strLnDocExt, 4))
            End If

            m_CodSup = BuscarContenidoCampos(strLnDocExt, 5)
            m_Familia = BuscarContenidoCampos(strLnDocExt, 6)

            strWork = BuscarContenidoCampos(strLnDocExt, 7)
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbVpartNo = 0
            Else
                dbVpartNo = CDbl(BuscarContenidoCampos(strLnDocExt, 7))
            End If


            m_SupPrim = BuscarContenidoCampos(strLnDocExt, 8)

            m_DprArea = BuscarContenidoCampos(strLnDocExt, 9)
            strWork = BuscarContenidoCampos(strLnDocExt, 10)
            If strWork.GetType().ToString().ToUpper = "SYSTEM.DBNULL" Or strWork = "" Then
                dbWork = 0
            Else
                dbWork = CDbl(BuscarContenidoCampos(strLnDocExt, 10))
            End If

            mvarCodigoSql = BuscarRegistroConected("itm", Trim(m_Itm), "", "dtgprdmstr44101", 2, sqlConnDefault)

            '' inicializamos las variables para los campos del archivo plano a actualizar.
            m_DscLga = ""
            ' Reset on every line so no string value carries over from the previous line.
            m_ItmCodAlt = ""
            m_Familia = "" : m_Grupo = "" : m_Clase = "" : m_Ref = ""
            m_UoM = "" : m_CantCaja = "" : m_VpartNo = "" : m_Marca = ""
            m_CodDeptoInv = "" : m_NomDeptoInv = ""

            Select Case mvarTipoActualizacion
                Case 0    ''Actualizar Codigos
                    Dim mvarQueyPadreLocal As DataRow
                    Dim mvarCodigoSuc As String

                    Try
                        mvarCodigoSuc = ""
                        ' Each branch row's cod selects its connection; a branch with no match
                        ' gets a message box and the loop moves on to the next branch.
                        For Each mvarQueyPadreLocal In dtConsultaLocalidad.Rows
                            mvarCodigoSuc = mvarQueyPadreLocal.Item("cod")

                            ' The key columns and their values are passed as parallel comma lists,
                            ' so cod " 05 " gives "CONEXION,05,1,1,"; a result of 0 is treated as
                            ' no connection found.
                            intIndiceConexion = BuscarDataRows("nomControl,Localid,Tp,Conected,", "CONEXION," + mvarCodigoSuc.Trim + "," + "1" + "," + "1" + ",", "Indice", dtConexionesDinamicas, 1)
                            If intIndiceConexion = 0 Then
                                MsgBox("Error buscando la conexion al Servidor para actualizar Datos Importacion. Sucursal " + mvarCodigoSuc.Trim + ", Notifique al Dpto de Informatica.", MsgBoxStyle.Critical)
                            Else
                                sqlConnOpen = sqlConexion(intIndiceConexion)

                                ' One ActualizarCampo call per column, each keyed on the trimmed
                                ' item code and given the m_ value as it stands at this point, on
                                ' that branch's connection.
                                ActualizarCampo("itm", Trim(m_Itm), "DscLga", m_DscLga, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "ItmCodAlt", m_ItmCodAlt, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "Familia", m_Familia, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "Grupo", m_Grupo, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "Clase", m_Clase, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "Ref", m_Ref, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "CstPrm", m_CstPrm, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "UltCst", m_UltCst, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "CstFob", m_CstFob, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "PrcLista", m_PrcLista, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "PrcMay", m_PrcMay, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "PrcMin", m_PrcMin, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "PrcCtd", m_PrcCtd, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "UoM", m_UoM, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "CantCaja", m_CantCaja, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "SupPrim", m_SupPrim, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "CodSup", m_CodSup, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "VpartNo", m_VpartNo, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "SencMercado", m_SencMercado, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "PsoEnv", m_PsoEnv, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "ComCob", m_ComCob, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "ComCob2", m_ComCob2, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "ComCob3", m_ComCob3, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "ComCob4", m_ComCob4, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "Marca", m_Marca, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "CodDeptoInv", m_CodDeptoInv, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)
                                ActualizarCampo("itm", Trim(m_Itm), "NomDeptoInv", m_NomDeptoInv, "", "dtgprdmstr44101", dsdtgprdmstr44101, False, sqlConnOpen)

                            End If
                        Next
                    Catch ex As Exception
                        ' One exception abandons the remaining branches for this line only; the
                        ' next file line is still processed.
                        MsgBox("Error, actualizando los precios y costos en las sucursales " & Err.Description, MsgBoxStyle.Critical)
                    End Try

                    '' agregada actualizacion en matriz
                Case 1     '' crear registros en casa matriz
                    Try
                        Dim dvPrdMstr As New DataView
                        dvPrdMstr.Table = dsdtgprdmstr44101.Tables(0)
                        Dim intRowFound As Integer
                        ' A result of 0 is taken as no match and leads to an insert; any other
                        ' value is used directly as the row index into Tables(0).
                        intRowFound = BuscarRowsDsExacto("itm", Trim(m_Itm), dvPrdMstr, dsdtgprdmstr44101.Tables(0))
                        If intRowFound <> 0 Then
                            Dim mvarRowx As DataRow
                            mvarRowx = dsdtgprdmstr44101.Tables(0).Rows(intRowFound)

                            ' Editing the DataRow in place marks it Modified, so the batch save
                            ' below sends an UPDATE for it.
                            mvarRowx("DscLga") = m_DscLga
                            mvarRowx("ItmCodAlt") = m_ItmCodAlt
                            mvarRowx("Familia") = m_Familia
                            mvarRowx("Grupo") = m_Grupo
                            mvarRowx("Clase") = m_Clase
                            mvarRowx("Ref") = m_Ref
                            mvarRowx("CstPrm") = m_CstPrm
                            mvarRowx("UltCst") = m_UltCst
                            mvarRowx("CstFob") = m_CstFob
                            mvarRowx("PrcLista") = m_PrcLista
                            mvarRowx("PrcMay") = m_PrcMay
                            mvarRowx("PrcMin") = m_PrcMin
                            mvarRowx("PrcCtd") = m_PrcCtd
                            mvarRowx("UoM") = m_UoM
                            mvarRowx("CantCaja") = m_CantCaja
                            mvarRowx("SupPrim") = m_SupPrim
                            mvarRowx("CodSup") = m_CodSup
                            mvarRowx("VpartNo") = m_VpartNo
                            mvarRowx("SencMercado") = m_SencMercado
                            mvarRowx("PsoEnv") = m_PsoEnv
                            mvarRowx("ComCob") = m_ComCob
                            mvarRowx("ComCob2") = m_ComCob2
                            mvarRowx("ComCob3") = m_ComCob3
                            mvarRowx("ComCob4") = m_ComCob4
                            mvarRowx("Marca") = m_Marca
                            mvarRowx("CodDeptoInv") = m_CodDeptoInv
                            mvarRowx("NomDeptoInv") = m_NomDeptoInv

                        Else
                            ' Upper bound 29 gives 30 slots: 0 to 28 are filled and slot 29 stays
                            ' Nothing; dsccrta receives the same value as DscLga.
                            ReDim Preserve varCampos(29)
                            ReDim Preserve varDatos(29)
                            varCampos(0) = "Itm" : varDatos(0) = Trim(m_Itm)
                            varCampos(1) = "DscLga" : varDatos(1) = m_DscLga
                            varCampos(2) = "ItmCodAlt" : varDatos(2) = m_ItmCodAlt
                            varCampos(3) = "Familia" : varDatos(3) = m_Familia
                            varCampos(4) = "Grupo" : varDatos(4) = m_Grupo
                            varCampos(5) = "Clase" : varDatos(5) = m_Clase
                            varCampos(6) = "Ref" : varDatos(6) = m_Ref
                            varCampos(7) = "dsccrta" : varDatos(7) = m_DscLga
                            varCampos(8) = "CstPrm" : varDatos(8) = m_CstPrm
                            varCampos(9) = "UltCst" : varDatos(9) = m_UltCst
                            varCampos(10) = "CstFob" : varDatos(10) = m_CstFob
                            varCampos(11) = "PrcLista" : varDatos(11) = m_PrcLista
                            varCampos(12) = "PrcMay" : varDatos(12) = m_PrcMay
                            varCampos(13) = "PrcMin" : varDatos(13) = m_PrcMin
                            varCampos(14) = "UoM" : varDatos(14) = m_UoM
                            varCampos(15) = "CantCaja" : varDatos(15) = m_CantCaja
                            varCampos(16) = "SupPrim" : varDatos(16) = m_SupPrim
                            varCampos(17) = "VpartNo" : varDatos(17) = m_VpartNo
                            varCampos(18) = "PsoEnv" : varDatos(18) = m_PsoEnv
                            varCampos(19) = "ComCob" : varDatos(19) = m_ComCob
                            varCampos(20) = "ComCob2" : varDatos(20) = m_ComCob2
                            varCampos(21) = "ComCob3" : varDatos(21) = m_ComCob3
                            varCampos(22) = "ComCob4" : varDatos(22) = m_ComCob4
                            varCampos(23) = "Marca" : varDatos(23) = m_Marca
                            varCampos(24) = "CodDeptoInv" : varDatos(24) = m_CodDeptoInv
                            varCampos(25) = "NomDeptoInv" : varDatos(25) = m_NomDeptoInv
                            varCampos(26) = "PrcCtd" : varDatos(26) = m_PrcCtd
                            varCampos(27) = "SencMercado" : varDatos(27) = m_SencMercado
                            varCampos(28) = "CodSup" : varDatos(28) = m_CodSup
                            InsertarDataSetDirect(varCampos, varDatos, "dtgprdmstr44101", dsdtgprdmstr44101)
                        End If

                    Catch ex As Exception
                        MsgBox("Error, actualizando los precios y costos en las sucursales " & Err.Description, MsgBoxStyle.Critical)
                    End Try

            End Select

        End While

        ' The reader is closed before the save and the delete, because Kill cannot remove a file
        ' this reader still holds open.
        sReader.Close()

        '' GrabaMatriz
        If mvarTipoActualizacion = 1 Then        '' Cargar precios a Matriz

            Try
                cmd = New SqlCommand(strSqlString, ccdSqlConexion)
                adp = New SqlDataAdapter(cmd)
                adp.SelectCommand = cmd

                ' SqlCommandBuilder needs the SELECT to return a primary key or unique column to
                ' build UPDATE and DELETE; without one GetUpdateCommand throws and control passes
                ' to the Catch.
                cmb = New SqlCommandBuilder(adp)
                cmb.RefreshSchema()
                adp.InsertCommand = cmb.GetInsertCommand()
                adp.UpdateCommand = cmb.GetUpdateCommand()
                adp.DeleteCommand = cmb.GetDeleteCommand()
                ccdSqlConexion.Open()
                ' Update sends an INSERT for each Added row and an UPDATE for each Modified row of
                ' the DataSet's dtgprdmstr44101 table, and skips unchanged rows.
                adp.Update(dsdtgprdmstr44101, "dtgprdmstr44101")
                ccdSqlConexion.Close()
            Catch ex As Exception
                ' Closing here as well matters for the next call, since Open throws on a
                ' connection that was left open.
                MsgBox("2. Error. Funcion (ActualizarCampo de la clase ClassDataControles)  Descripcion :" & Err.Description & " SQL ")
                MessageBox.Show(ex.Message + " Errores ")
                ccdSqlConexion.Close()
                fns_flag1 = True
            End Try
        End If


        System.Threading.Thread.Sleep(500)
        ' The file is deleted once the updates above are done; after a failed save to head office
        ' it is left in place and -1 is returned. If the delete itself fails, the exception reaches
        ' the caller.
        If fns_flag1 = False Then Kill(varstrFilePath)


        ' With type 0 fns_flag1 is never set, so that path always returns intIndiceCnx.
        If fns_flag1 = True Then
            Return -1
        Else
            Return intIndiceCnx
        End If


    End Function

    ''' <summary>
    ''' Selects each item in turn and compares the control's Text with the target, ignoring case and
    ''' outer spaces; the last match wins, so items "Uno", "dos", "DOS " with target "dos" give 2,
    ''' and no match or an empty list gives -1.
    ''' </summary>
    Public Function BuscarIndiceCombo(ByVal bicCombo As ComboBox, ByVal bicTextoElemento As String) As Integer
        Dim i As Integer
        Dim mvarIndex As Integer

        mvarIndex = -1
        For i = 0 To bicCombo.Items.Count - 1
            ' Each SelectedIndex change raises SelectedIndexChanged, and the last item, not the
            ' match, stays selected afterwards.
            bicCombo.SelectedIndex = i
            If (bicCombo.Text.ToUpper().Trim()) = (bicTextoElemento.ToUpper.Trim) Then
                mvarIndex = bicCombo.SelectedIndex
            End If
        Next i

        Return (mvarIndex)
    End Function

    ''' <summary>
    ''' The same scan as BuscarIndiceCombo on a ListBox: the last case-insensitive, trimmed match is
    ''' returned, -1 if none, and the last item is left selected.
    ''' </summary>
    Public Function FindListIndex(ByVal bicListSel As ListBox, ByVal bicTextoElemento As String) As Integer

        Dim i As Integer
        Dim mvarIndex As Integer

        mvarIndex = -1
        For i = 0 To bicListSel.Items.Count - 1
            bicListSel.SelectedIndex = i
            If (bicListSel.Text.ToUpper().Trim()) = (bicTextoElemento.ToUpper.Trim) Then
                mvarIndex = bicListSel.SelectedIndex
            End If
        Next i

        Return (mvarIndex)
    End Function

    ''' <summary>
    ''' Trims the input, then swaps each comma for ChrW(171) so no comma remains in the value; " a,b
    ''' " gives a, ChrW(171), b. A null input throws at ToString.
    ''' </summary>
    Public Function RemoverComaDatosCampos(ByVal rcdDatosCampo As String) As String

        Dim i As Integer
        Dim strAux As String
        Dim chrcarac As Char
        Dim strSalida As String
        strSalida = ""

        strAux = rcdDatosCampo.ToString.Trim
        For i = 0 To strAux.Length - 1
            chrcarac = strAux(i)

            ' An exception on one character shows a message and drops that character, and the loop
            ' then goes on.
            Try
                If chrcarac.ToString = Chr(44) Then
                    chrcarac = ChrW(171)
                End If
                strSalida = strSalida + chrcarac.ToString
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try
        Next
        Return (strSalida)
    End Function

    ''' <summary>
    ''' Undoes RemoverComaDatosCampos by turning each ChrW(171) back into a comma after trimming; a
    ''' ChrW(171) that was already in the original text also comes back as a comma, so the round
    ''' trip does not always return the original.
    ''' </summary>
    Public Function RetornarComaDatosCampos(ByVal rcdDatosCampo As String) As String
        Dim i As Integer
        Dim strAux As String
        Dim chrcarac As Char
        Dim strSalida As String
        strSalida = ""

        strAux = rcdDatosCampo.Trim

        For i = 0 To strAux.Length - 1
            chrcarac = strAux(i)

            If chrcarac = ChrW(171) Then
                chrcarac = ChrW(44)
            End If
            ' The output keeps its interior spaces, so "a,b c" goes through RemoverComaDatosCampos
            ' and comes back here as "a,b c".
            strSalida = strSalida + chrcarac
        Next
        Return (strSalida)
    End Function

    Public Function EnviarFaxDirecto(ByVal m_RecipientFaxNumber As String, ByVal m_RecipientName As String, ByVal m_SenderName As String, ByVal m_Subject As String, ByVal m_TIFFPath As String) As String

        EnviarFaxDirecto = ""

        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Writes m_Emailto as the only line of a file named after m_PathFile with its last four
    ''' characters replaced by ".vml", so "C:\out\fact.pdf" gives "C:\out\fact.vml". An existing
    ''' file of that name is overwritten, and an empty string is returned in every case.
    ''' </summary>
    Public Function EnviarEmailDirecto( _
    ByVal m_Emailto As String, _
    ByVal m_Documento As String, _
    ByVal m_PathFile As String _
    ) As String
        Dim strNameArchivoGen As String


        Try


            Dim emailguardar As StreamWriter

            ' A path shorter than four characters makes Left throw, which the Catch turns into a
            ' message box.
            strNameArchivoGen = Left(m_PathFile, m_PathFile.Length - 4)  ' cortamos la extencion
            strNameArchivoGen = strNameArchivoGen + ".vml"
            emailguardar = New StreamWriter(strNameArchivoGen)

            'Write a line of text
            emailguardar.WriteLine(m_Emailto)


            'Write to the file:
            emailguardar.Flush()

            'Close the file
            emailguardar.Close()

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Return ("")
    End Function

    ''' <summary>
    ''' Empties the destination, optionally refills the source from ccdSqlString, then copies each
    ''' source row in through InsertarDataSetDirect and renumbers LineSeqNum. Only non-empty values
    ''' of columns the destination also has are carried, and never the ID column. Always returns an
    ''' empty string.
    ''' </summary>
    Public Function CopiarContenidoDatasets(ByVal ccddsOrigen As DataSet, ByVal ccddsDestino As DataSet, ByVal ccdSqlString As String, ByVal ccdUsarSql As Boolean, ByVal ccdSqlConexion As SqlConnection) As String

        ' The destination is cleared even when the method returns early because ccdUsarSql is set
        ' and the query is empty.
        Call LimpiarDataSet(ccddsDestino)

        Dim filaReg As DataRow
        Dim adp As SqlDataAdapter

        If ccdUsarSql Then
            If ccdSqlString <> "" Then
                ' This fill runs outside the Try, so a failing query or connection throws to the
                ' caller; Fill adds rows to what the source already holds.
                adp = New SqlDataAdapter(ccdSqlString, ccdSqlConexion)
                ccdSqlConexion.Open()
                adp.Fill(ccddsOrigen)
                ccdSqlConexion.Close()
            Else
                Return ("")
            End If
        End If

        Dim intcont As Integer
        Dim chrDataKey As DataColumn
        Dim strCampo() As String
        Dim varDatos() As Object

        Try
            ReDim strCampo(1)
            ReDim varDatos(1)

            For Each filaReg In ccddsOrigen.Tables(0).Rows
                intcont = 0
                For Each chrDataKey In ccddsOrigen.Tables(0).Columns
                    ReDim Preserve strCampo(intcont)
                    ReDim Preserve varDatos(intcont)

                    ' A DBNull value gives an empty string and is skipped, as is any column named
                    ' ID in any case; a row with ID=5, Itm="A1" and Desc=DBNull passes only Itm,
                    ' and only if the destination has that column.
                    If Not String.IsNullOrEmpty(filaReg.Item(chrDataKey.ToString()).ToString().ToUpper()) And chrDataKey.ToString.Trim.ToUpper <> "ID" Then
                        If BuscarCamposDataSet(ccddsDestino, ccddsDestino.Tables(0).TableName.Trim(), chrDataKey.ToString()) Then
                            strCampo(intcont) = chrDataKey.ToString.Trim
                            varDatos(intcont) = filaReg.Item(chrDataKey.ToString())
                            intcont = intcont + 1
                        End If
                    End If
                Next

                InsertarDataSetDirect(strCampo, varDatos, ccddsDestino.Tables(0).TableName.Trim(), ccddsDestino)
                strCampo.Initialize()
                varDatos.Initialize()

            Next

            ''Renumerar la secuencia del grid
            Call RenumerarSecuencia("LineSeqNum", ccddsDestino.Tables(0).TableName.Trim(), ccddsDestino)

        Catch ex As Exception
            ' A failure stops the copy at that row; the rows already inserted stay in the
            ' destination, and the renumbering is not done.
            MsgBox("Error, Copiando dataset Origen al Destino." + Err.Description, MsgBoxStyle.Critical)
        End Try

        Return ("")

    End Function

End Class
