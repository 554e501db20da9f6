' Exports the queue-statistics list view to a new Excel workbook in a folder the user picks,
' routes several toolbar and menu clicks to other handlers, and loads user and queue names from
' ODBC or OLE DB queries into groups of filter combo boxes. Each fill method clears its group of
' combos, builds a command, opens the connection, reads rows and adds every accepted value to each
' combo of the group, so combos in one group stay index-aligned. A row dragged from the queue-time
' grid can be dropped on the call-status grid. The drop reads call IDs from both rows and passes
' them to InsertCustomerCallForwarded. The drag start relies on the class fields dragRect and
' fromIndex already holding the pressed row and its drag rectangle.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts Excel and adds a workbook before asking for a folder. On OK it copies every list item
    ''' into the first sheet with column headers in row 1, saves the file as Qsrpt plus a timestamp,
    ''' and then closes the workbook and quits Excel. Any error outside the save is swallowed by the
    ''' outer catch.
    ''' </summary>
    Private Sub tstBtnExportQS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBtnExportQS.Click

        Dim oXL As Excel.Application
        Dim oWb As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim MissingType As Object
        Dim vRootFolder As Environment.SpecialFolder
        Dim vDialogResult As Windows.Forms.DialogResult

        Dim vstrExcelFileNameToSave As String
        ' The 14-digit timestamp gives year, month, day, hour, minute and second, so names only
        ' differ per second and two exports in the same second get the same name.
        vstrExcelFileNameToSave = "Qsrpt" + Now.ToString("yyyyMMddHHmmss") + ".xlsx"

        Dim ExcelApp As Excel.Application
        ' Excel is started before the dialog is shown, which is why even the Cancel path below has
        ' to close, quit and release it.
        ExcelApp = New Excel.Application

        MissingType = Type.Missing

        i = 0
        k = 0
        Dim vstrFileToUpdateResult As String = ""
        j = 0
        Dim boolOpenFile As Boolean = True
        Dim vstrValueLastCell As String = ""
        FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Try
            oXL = ExcelApp
            oWb = oXL.Workbooks.Add(MissingType)
            oSheet = oWb.Sheets(1)

            'IMPROVE: Allow file location to be configurable by a folder brouser dialog  - Modification start
            FolderBrowserDialog1.ShowNewFolderButton = True

            vDialogResult = FolderBrowserDialog1.ShowDialog()
            If vDialogResult = Windows.Forms.DialogResult.OK Then
                vstrFileToUpdateResult = FolderBrowserDialog1.SelectedPath

                vRootFolder = FolderBrowserDialog1.RootFolder
            ElseIf vDialogResult = Windows.Forms.DialogResult.Cancel Then
                ' Closing with False discards the unsaved workbook without a prompt. Quitting and
                ' releasing every COM reference lets the Excel process end instead of staying in
                ' the background.
                oWb.Close(False)
                oXL.Quit()
                Marshal.ReleaseComObject(oSheet)
                Marshal.ReleaseComObject(oWb)
                Marshal.ReleaseComObject(oXL)
                Exit Sub
            End If
            'END IMPROVE

            For j = 0 To ListView2.Items.Count - 1

                ' Each list row has its own Try, so a row that throws is dropped partway and the
                ' export carries on with the next row.
                Try
                    Dim col As Integer
                    For col = 0 To ListView2.Items(j).SubItems.Count - 1

                        ' ItemText is not declared in this method, so it is a class member. After
                        ' the loops it holds the text of the last cell visited.
                        ItemText = ListView2.Items(j).SubItems(col).Text

                        ' Blank subitems leave their sheet cell empty. Item j goes to sheet row j
                        ' + 2 because row 1 holds the headers, and subitem col goes to column col
                        ' + 1. For example, item 0, subitem 0 lands in A2 and item 3, subitem 2 in
                        ' C5.
                        If Not String.IsNullOrEmpty(ListView2.Items(j).SubItems(col).Text) Then

                            oSheet.Cells(j + 2, col + 1) = ListView2.Items(j).SubItems(col).Text.Trim()

                            ' For every non-empty cell, header cells 1..n are rewritten from the
                            ' list view column captions, where n is that item's subitem count. If
                            ' the list has no items, or only blank cells, no header row is written
                            ' at all.
                            For k = 1 To ListView2.Items(j).SubItems.Count
                                oSheet.Cells(1, k) = ListView2.Columns(k - 1).Text.Trim()
                                oSheet.Cells(j + 2, col + 1) = ListView2.Items(j).SubItems(col).Text.Trim()

                            Next

                        End If

                    Next

                Catch ex As Exception

                End Try

            Next

            ' The file goes directly into the chosen folder, joined with a backslash. A failed
            ' save is shown, and the workbook is still closed and Excel quit below.
            Try
                oSheet.SaveAs(vstrFileToUpdateResult + "\" + vstrExcelFileNameToSave)
            Catch ex As Exception
                MessageBox.Show("Error: " + ex.Message)
            End Try

            ' Runs after both a successful and a failed save. False stops Excel from asking
            ' whether to keep changes, which would otherwise block Quit.
            oWb.Close(False)
            oXL.Quit()

            ' Releasing the runtime callable wrappers lets Excel exit once the process-wide
            ' references are gone. Each object is released once here, matching the single
            ' reference this method took.
            Marshal.ReleaseComObject(oXL)
            Marshal.ReleaseComObject(oWb)
            Marshal.ReleaseComObject(oSheet)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears vboolExecutingChangeInSIPAccount and enables TimerQuery on both paths. It then opens
    ''' one of two settings forms modelessly, so this handler returns at once. When the general VoIP
    ''' login flag is False, the monitored station host name travels to frmSipUserDetails in Tag.
    ''' Otherwise the selected SIP server account travels to frmSipSettingslte.
    ''' </summary>
    Private Sub tstbtnServerPROXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnServerPROXY.Click

        Dim frmSipUserDetails1 As frmSipUserDetails

        ModuloVariables.vboolExecutingChangeInSIPAccount = False

        If (vboolUseGeneralVoIpSipLoginParameters = False) Then
            TimerQuery.Enabled = True

            frmSipUserDetails1 = New frmSipUserDetails
            frmSipUserDetails1.Tag = CCDExVariables.varStrStationHostNameMonitoring.Trim()
            frmSipUserDetails1.Show()

        Else
            TimerQuery.Enabled = True

            Dim frmSipSettingslte1 As frmSipSettingslte
            frmSipSettingslte1 = New frmSipSettingslte

            frmSipSettingslte1.Tag = CCDExVariables.vstrSipServerAccountSelected.Trim()
            frmSipSettingslte1.Show()

        End If

    End Sub

    ''' <summary>
    ''' The menu Exit item reuses the toolbar Exit handler, so both follow the same shutdown path.
    ''' </summary>
    Private Sub tstbtnMnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnMnuExit.Click
        Call tstBtnExit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Dials the extension shown in txtExtensionSelected by copying it into the number combo and
    ''' running the normal direct-dial handler. A blank or whitespace-only extension does nothing.
    ''' </summary>
    Private Sub lblDialUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDialUser.Click

        If txtExtensionSelected.Text.Trim() <> "" Then

            cmbNumberToDial.Text = txtExtensionSelected.Text.Trim()
            Call DialDirect_Click(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Register menu item toggles on/off-line through the same handler as the on/off-line button.
    ''' </summary>
    Private Sub tstmnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstmnuRegister.Click
        Call cmdOnOffLine_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The SIP account menu item opens the same settings form as the server proxy toolbar button.
    ''' </summary>
    Private Sub tstmnuSipAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstmnuSipAccount.Click
        Call tstbtnServerPROXY_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the four name combos and four ID combos from an ODBC query. With psqlType 1, pSqlQuery
    ''' runs as plain text. For any other value it runs as a stored procedure: a blank pSqlQuery
    ''' calls spGetSQLTablesDetails for psqlTable ordered by id, and a non-blank one is called by
    ''' name. The result set must expose Nm and SlsmId columns.
    ''' </summary>
    Public Sub FillComboSqlSpUsersInfLocal( _
                           ByVal pSqlQuery As String, _
                           ByVal psqlType As Integer, _
                           ByVal psqlTable As String, _
                           ByVal rgStrConexion As OdbcConnection, _
                           Optional ByVal pImgType As Integer = 0)

        Dim pSave As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlRsAuto As OdbcDataReader
        Dim pDBProvider As String
        Dim pColumn As Integer = 0
        Dim pNumCol As Integer
        Dim MnuDsp As String = ""
        Dim MnuNm As String
        Dim MnuTyp As String
        Dim pTag As String
        Dim pTextComboList As String
        Dim pTextComboTemp As String = ""
        Dim SlsmId As String
        Dim Nm As String
        pDBProvider = ""
        MnuNm = ""
        pNumCol = 0
        Nm = ""
        SlsmId = ""
        Dim StrSql As String = ""

        ' The combos are cleared before anything can fail, so an error leaves them empty rather
        ' than holding stale entries.
        cmbUserFilter.Items.Clear()
        cmbUserFilterQ.Items.Clear()
        cmbUserFilterQV.Items.Clear()
        cmbSupervFilterQV.Items.Clear()

        cmbUserIDFilter.Items.Clear()
        cmbUserIDFilterQ.Items.Clear()
        cmbUserIDFilterQV.Items.Clear()
        cmbSupervIDFilterQV.Items.Clear()

        If psqlType = 1 Then
            'Instanciando el Sqlcommand
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            If pSqlQuery.Trim() = "" Then
                ' ODBC call escape syntax with two positional placeholders. ODBC binds by
                ' position, not by the @ names, so the table name must be added before the order
                ' column below.
                StrSql = "{call spGetSQLTablesDetails (?,?)}"
                sqlComm = New OdbcCommand(StrSql, rgStrConexion)
            Else
                ' The name is wrapped as a call with no parameters added, so for example "spUsers"
                ' becomes "{call spUsers}". Any arguments have to be part of pSqlQuery itself.
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim() & "}", rgStrConexion)
            End If
            sqlComm.CommandType = CommandType.StoredProcedure
        End If

        'Fill the parameters of the command
        If psqlType <> 1 And pSqlQuery.Trim() = "" Then
            ' If the parameters cannot be added, the command is disposed, the connection is closed
            ' and the method leaves with the combos already cleared.
            Try

                Dim v_Parameter As OdbcParameter

                v_Parameter = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                v_Parameter.Value = psqlTable.Trim()

                v_Parameter = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                v_Parameter.Value = "id"

            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try

        End If

        Try
            ' The connection passed in is opened here and closed again below, so callers must hand
            ' it over closed.
            rgStrConexion.Open()
            sqlRsAuto = sqlComm.ExecuteReader  'Ejecutando el sqlcomman

            'Recorriendo el resultset

            'Fill the combo list
            While sqlRsAuto.Read
                ' A row is used only when both Nm and SlsmId are non-empty. DBNull converts to an
                ' empty string, so rows with nulls are skipped. This keeps the name combos and ID
                ' combos at the same index: for example, Nm "A1 " with SlsmId " 12" adds "A1" and
                ' "12" at the same position in each.
                If (Not String.IsNullOrEmpty(sqlRsAuto("Nm").ToString())) And (Not String.IsNullOrEmpty(sqlRsAuto("SlsmId").ToString())) Then

                    If Not String.IsNullOrEmpty(sqlRsAuto("Nm").ToString()) Then
                        Nm = sqlRsAuto("Nm").ToString().Trim()
                    Else
                        Nm = ""
                    End If

                    If Not String.IsNullOrEmpty(sqlRsAuto("SlsmId").ToString()) Then
                        SlsmId = sqlRsAuto("SlsmId").ToString().Trim()
                    Else
                        SlsmId = ""
                    End If

                    cmbUserFilter.Items.Add(Nm)
                    cmbUserFilterQ.Items.Add(Nm)
                    cmbUserFilterQV.Items.Add(Nm)
                    cmbSupervFilterQV.Items.Add(Nm)

                    cmbUserIDFilter.Items.Add(SlsmId)
                    cmbUserIDFilterQ.Items.Add(SlsmId)
                    cmbUserIDFilterQV.Items.Add(SlsmId)
                    cmbSupervIDFilterQV.Items.Add(SlsmId)

                Else
                    Nm = ""
                    SlsmId = ""

                End If

            End While

            'cerrando el resulset y conexión
            sqlRsAuto.Close()
            ' On success the reader and connection are closed here. On an exception only the
            ' connection is closed, in the catch, and the combos keep the rows added before the
            ' failure.
            rgStrConexion.Close()

        Catch exc As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Llenando combos :" + exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' OLE DB counterpart of the users fill. The query always runs as text whatever psqlType is,
    ''' and the connection argument is replaced by a new one built from gStrConnectionStringDB1. If
    ''' that construction throws, the empty catch keeps the connection the caller passed in.
    ''' </summary>
    Public Sub FillComboSqlOledbUsersInfLocal( _
                       ByVal pSqlQuery As String, _
                       ByVal psqlType As Integer, _
                       ByVal rgStrConexion As OleDbConnection, _
                       Optional ByVal pImgType As Integer = 0)

        Dim pSave As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlRsAuto As OleDbDataReader
        Dim pDBProvider As String
        Dim pColumn As Integer = 0
        Dim pNumCol As Integer
        Dim MnuDsp As String = ""
        Dim MnuNm As String
        Dim MnuTyp As String
        Dim pTag As String
        Dim pTextComboList As String
        Dim pTextComboTemp As String = ""

        Dim SlsmId As String
        Dim Nm As String
        pDBProvider = ""
        MnuNm = ""
        pNumCol = 0
        Nm = ""
        SlsmId = ""

        cmbUserFilter.Items.Clear()
        cmbUserFilterQ.Items.Clear()
        cmbUserFilterQV.Items.Clear()
        cmbSupervFilterQV.Items.Clear()

        cmbUserIDFilter.Items.Clear()
        cmbUserIDFilterQ.Items.Clear()
        cmbUserIDFilterQV.Items.Clear()
        cmbSupervIDFilterQV.Items.Clear()

        'Cambiando las propiedad de conexión si viene como parámetro
        Try
            ' rgStrConexion is ByVal, so this replacement is local to the method and the caller's
            ' connection object is not opened or closed.
            rgStrConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception
        End Try

        'Instanciando el Sqlcommand
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text

        Try
            rgStrConexion.Open()
            sqlRsAuto = sqlComm.ExecuteReader  'Ejecutando el sqlcomman

            'Recorriendo el resultset

            'Fill the combo list
            While sqlRsAuto.Read

                ' Same acceptance rule as the ODBC version: both Nm and SlsmId must be non-empty
                ' before either is added.
                If (Not String.IsNullOrEmpty(sqlRsAuto("Nm").ToString())) And (Not String.IsNullOrEmpty(sqlRsAuto("SlsmId").ToString())) Then

                    If Not String.IsNullOrEmpty(sqlRsAuto("Nm").ToString()) Then
                        Nm = sqlRsAuto("Nm").ToString().Trim()
                    Else
                        Nm = ""
                    End If

                    If Not String.IsNullOrEmpty(sqlRsAuto("SlsmId").ToString()) Then
                        SlsmId = sqlRsAuto("SlsmId").ToString().Trim()
                    Else
                        SlsmId = ""
                    End If

                    cmbUserFilter.Items.Add(Nm)
                    cmbUserFilterQ.Items.Add(Nm)
                    cmbUserFilterQV.Items.Add(Nm)
                    cmbSupervFilterQV.Items.Add(Nm)

                    cmbUserIDFilter.Items.Add(SlsmId)
                    cmbUserIDFilterQ.Items.Add(SlsmId)
                    cmbUserIDFilterQV.Items.Add(SlsmId)
                    cmbSupervIDFilterQV.Items.Add(SlsmId)
                Else
                    Nm = ""
                    SlsmId = ""

                End If

            End While

            'cerrando el resulset y conexión
            sqlRsAuto.Close()
            rgStrConexion.Close()

        Catch exc As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Llenando combos :" + exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the three queue combos from an ODBC query or stored procedure chosen the same way as
    ''' in the users fill. It reads only the MnuNm column.
    ''' </summary>
    Public Sub FillComboSqlSpQueueInfLocal( _
                           ByVal pSqlQuery As String, _
                           ByVal psqlType As Integer, _
                           ByVal psqlTable As String, _
                           ByVal rgStrConexion As OdbcConnection, _
                           Optional ByVal pImgType As Integer = 0)

        Dim pSave As Boolean = False
        Dim sqlComm As OdbcCommand
        Dim sqlRsAuto As OdbcDataReader
        Dim pDBProvider As String
        Dim pColumn As Integer = 0
        Dim pNumCol As Integer
        Dim MnuDsp As String = ""
        Dim MnuNm As String
        Dim MnuTyp As String
        Dim pTag As String
        Dim pTextComboList As String
        Dim pTextComboTemp As String = ""
        Dim SlsmId As String
        Dim Nm As String
        pDBProvider = ""
        MnuNm = ""
        pNumCol = 0
        Nm = ""
        SlsmId = ""
        Dim StrSql As String = ""

        cmbQueueList.Items.Clear()
        cmbQueueStatistics.Items.Clear()

        cmbQueueQV.Items.Clear()

        If psqlType = 1 Then
            'Instanciando el Sqlcommand
            sqlComm = New OdbcCommand(pSqlQuery, rgStrConexion)
            sqlComm.CommandType = CommandType.Text
        Else
            If pSqlQuery.Trim() = "" Then
                StrSql = "{call spGetSQLTablesDetails (?,?)}"
                sqlComm = New OdbcCommand(StrSql, rgStrConexion)
            Else
                sqlComm = New OdbcCommand("{call " & pSqlQuery.Trim() & "}", rgStrConexion)
            End If
            sqlComm.CommandType = CommandType.StoredProcedure
        End If

        'Fill the parameters of the command
        If psqlType <> 1 And pSqlQuery.Trim() = "" Then
            Try
                Dim v_Parameter As OdbcParameter

                v_Parameter = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                v_Parameter.Value = psqlTable.Trim()

                v_Parameter = sqlComm.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                v_Parameter.Value = "id"

            Catch ex As Exception
                sqlComm.Dispose()
                rgStrConexion.Close()
                Exit Sub
            End Try

        End If

        Try
            rgStrConexion.Open()
            sqlRsAuto = sqlComm.ExecuteReader  'Ejecutando el sqlcomman

            'Recorriendo el resultset

            'Fill the combo list
            While sqlRsAuto.Read
                ' Rows whose MnuNm is empty or null are skipped. Each accepted name is trimmed and
                ' added to all three queue combos.
                If (Not String.IsNullOrEmpty(sqlRsAuto("MnuNm").ToString())) Then

                    If Not String.IsNullOrEmpty(sqlRsAuto("MnuNm").ToString()) Then
                        Nm = sqlRsAuto("MnuNm").ToString().Trim()
                    Else
                        Nm = ""
                    End If


                    cmbQueueList.Items.Add(Nm)
                    cmbQueueStatistics.Items.Add(Nm)

                    cmbQueueQV.Items.Add(Nm)
                Else
                    Nm = ""
                    SlsmId = ""

                End If

            End While

            'cerrando el resulset y conexión
            sqlRsAuto.Close()
            rgStrConexion.Close()

        Catch exc As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Llenando combos :" + exc.Message)
        End Try

    End Sub

    ''' <summary>
    ''' OLE DB counterpart of the queue fill. It always runs pSqlQuery as text on a new connection
    ''' from gStrConnectionStringDB1 and reads only MnuNm.
    ''' </summary>
    Public Sub FillComboSqlOledbQueueInfLocal( _
                       ByVal pSqlQuery As String, _
                       ByVal psqlType As Integer, _
                       ByVal rgStrConexion As OleDbConnection, _
                       Optional ByVal pImgType As Integer = 0)

        Dim pSave As Boolean = False
        Dim sqlComm As OleDbCommand
        Dim sqlRsAuto As OleDbDataReader
        Dim pDBProvider As String
        Dim pColumn As Integer = 0
        Dim pNumCol As Integer
        Dim MnuDsp As String = ""
        Dim MnuNm As String
        Dim MnuTyp As String
        Dim pTag As String
        Dim pTextComboList As String
        Dim pTextComboTemp As String = ""

        Dim SlsmId As String
        Dim Nm As String
        pDBProvider = ""
        MnuNm = ""
        pNumCol = 0
        Nm = ""
        SlsmId = ""

        cmbQueueList.Items.Clear()
        cmbQueueStatistics.Items.Clear()

        cmbQueueQV.Items.Clear()

        'Cambiando las propiedad de conexión si viene como parámetro
        Try
            ' If construction fails, the empty catch keeps the caller's connection for the rest of
            ' the method.
            rgStrConexion = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception
        End Try

        'Instanciando el Sqlcommand
        sqlComm = New OleDbCommand(pSqlQuery, rgStrConexion)
        sqlComm.CommandType = CommandType.Text

        Try
            rgStrConexion.Open()
            sqlRsAuto = sqlComm.ExecuteReader  'Ejecutando el sqlcomman

            'Recorriendo el resultset

            'Fill the combo list
            While sqlRsAuto.Read
                If (Not String.IsNullOrEmpty(sqlRsAuto("MnuNm").ToString())) Then

                    If Not String.IsNullOrEmpty(sqlRsAuto("MnuNm").ToString()) Then
                        Nm = sqlRsAuto("MnuNm").ToString().Trim()
                    Else
                        Nm = ""
                    End If


                    cmbQueueList.Items.Add(Nm)
                    cmbQueueStatistics.Items.Add(Nm)

                    cmbQueueQV.Items.Add(Nm)
                Else
                    Nm = ""
                    SlsmId = ""

                End If

            End While

            'cerrando el resulset y conexión
            sqlRsAuto.Close()
            rgStrConexion.Close()

        Catch exc As Exception
            rgStrConexion.Close()
            MessageBox.Show("Error: Llenando combos :" + exc.Message)
        End Try

    End Sub

    Private Sub dgrdListQueueTime_CellContentClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrdListQueueTime.CellContentClick

    End Sub

    ''' <summary>
    ''' A drag starts only while the left button is held, a drag rectangle has been set, and the
    ''' pointer has left that rectangle. The row at fromIndex is then passed as the drag data with
    ''' Copy. Any exception, such as fromIndex no longer being a valid row, is swallowed and no drag
    ''' happens.
    ''' </summary>
    Private Sub dgrdListQueueTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgrdListQueueTime.MouseMove
        Try
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                ' If the mouse moves outside the rectangle, start the drag.
                If (dragRect <> Rectangle.Empty) AndAlso Not dragRect.Contains(e.X, e.Y) Then

                    ' Proceed with the drag and drop, passing in the list item.
                    dgrdListQueueTime.DoDragDrop(dgrdListQueueTime.Rows(fromIndex), DragDropEffects.Copy)

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgrdListCallStatus_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrdListCallStatus.CellContentClick

    End Sub

    ''' <summary>
    ''' Screen coordinates from the event are converted to grid coordinates to find the target row,
    ''' which is also stored in the class field dragIndex. The dragged row's first cell supplies the
    ''' customer call ID, and the target row's cells 4 and 5 supply the receiving user and
    ''' moved-call IDs. The forward is recorded with a final argument of 1 only when all three are
    ''' non-blank.
    ''' </summary>
    Private Sub dgrdListCallStatus_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgrdListCallStatus.DragDrop
        Dim clientPoint As Point
        Dim vllMoveRow As DataGridViewRow
        Dim varIntSelectedIndice As Int32
        Dim vStrCustomerCallID As String
        Dim vStrUserReceivingCallID As String
        Dim vstrCustomerMovedCallID As String

        Try

            ' Return the row and column of the cell the mouse was clicked over.
            clientPoint = dgrdListCallStatus.PointToClient(New Point(e.X, e.Y))
            ' Get the row index of the item the mouse is below.
            dragIndex = dgrdListCallStatus.HitTest(clientPoint.X, clientPoint.Y).RowIndex

            ' DragEnter always sets Copy, so every drop that reaches this grid passes this check.
            If e.Effect = DragDropEffects.Copy Then
                varIntSelectedIndice = dragIndex
                ' Data that is not a DataGridViewRow yields Nothing here. The cell access below
                ' then throws, and the catch ends the drop without forwarding.
                vllMoveRow = e.Data.GetData(GetType(DataGridViewRow))

                vStrCustomerCallID = ""
                vStrUserReceivingCallID = ""
                vstrCustomerMovedCallID = ""

                ' A cell whose Value is Nothing throws on ToString, and the catch ends the drop
                ' silently. A drop below the last row gives RowIndex -1, so Rows(-1) also throws
                ' and nothing is forwarded.
                If vllMoveRow.Cells(0).Value.ToString().Trim <> "" Then
                    vStrCustomerCallID = vllMoveRow.Cells(0).Value.ToString().Trim
                End If

                If dgrdListCallStatus.Rows(varIntSelectedIndice).Cells(4).Value.ToString().Trim <> "" Then
                    vStrUserReceivingCallID = dgrdListCallStatus.Rows(varIntSelectedIndice).Cells(4).Value.ToString().Trim
                End If

                If dgrdListCallStatus.Rows(varIntSelectedIndice).Cells(5).Value.ToString().Trim <> "" Then
                    vstrCustomerMovedCallID = dgrdListCallStatus.Rows(varIntSelectedIndice).Cells(5).Value.ToString().Trim
                End If

                If vStrCustomerCallID.Trim() <> "" And vStrUserReceivingCallID.Trim() <> "" And vstrCustomerMovedCallID.Trim() <> "" Then
                    InsertCustomerCallForwarded(vStrCustomerCallID.Trim(), vStrUserReceivingCallID.Trim(), vstrCustomerMovedCallID.Trim(), 1)
                    ' Tag is cleared only after a forward has been recorded.
                    dgrdListCallStatus.Tag = ""
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Every drag entering the call-status grid is accepted as a copy, whatever its data. DragDrop
    ''' does the type and content checks.
    ''' </summary>
    Private Sub dgrdListCallStatus_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgrdListCallStatus.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub


End Class
