' Keeps a table of menu items (dtRtCitm75109) grouped by category, using a category tree, a
' searchable grid and a set of text boxes created in code that carry one item's fields. Every data
' step picks one of two back ends: when both CCDExVariables database flags equal 1 it calls SQL
' Server stored procedures over ODBC, otherwise it runs plain queries over OLE DB. A new item
' comes in through a handshake: tstbNew_Click opens dlgFindItemRest and starts TimerRefresh, which
' waits for a shared flag, copies shared CCDExVariables values into the text boxes and saves them
' through tstbAddItemCategory. Choosing a tree node reads that category's group, option and id
' into form fields. tstbSelect_Click sends the current grid row's category back out through shared
' variables.
Imports System.Math
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports System.Windows.Forms
Public Class frmMenuCategory

    Public vCtrlTextBox1 As New TextBox  'control que se enviara al control que se configurara
    Public vCtrlComboBox1 As New ComboBox 'control que se enviara al control que se configurara
    Dim vstrFormToRun As String  'variable to send the Form to Change
    Dim objForm As Form
    Dim FullTypeName As String
    Dim FormInstanceType As Type
    Dim selectQuery As String
    ''' <summary>
    ''' Parallel descriptor arrays with slots 0 to 3; this form only ever fills slot 0, which
    ''' describes the grid query built in StartQueryItemCategory.
    ''' </summary>
    Dim strTabla(3) As String
    Dim strIndiceTabla(3) As String
    Dim strCamposTabla(3) As String
    Dim strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String
    Dim strSizeColumnasTabla(3) As String
    Dim strFormatoColumnasTabla(3) As String
    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False
    Dim vstrTempSelectedSipAccountServer As String = ""
    Dim vboolTempvExecutingChangeInSIPAccount As Boolean = False


    ''' <summary>
    ''' Slot 0 holds the DataSet, DataView and DataTable behind dgrdCategoryItems. All three are
    ''' replaced on every call to StartQueryItemCategory, so btnFind's in-memory search always runs
    ''' against the latest load.
    ''' </summary>
    Public ds(3) As DataSet
    Public dv(3) As DataView
    Public dtb(3) As DataTable
    ''' <summary>
    ''' Slot 0 is a combo that is never shown. Its items "sze" and "itmds" are in the same order as
    ''' cmbSearchBy's "Category" and "Description", so copying cmbSearchBy.SelectedIndex into it
    ''' turns the chosen label into a column name. For example, index 1 gives "itmds".
    ''' </summary>
    Public varComboIndicesReales(3) As ComboBox
    Public varComboIndicesFieldType(3) As ComboBox
    Public varComboIndicesFieldSize(3) As ComboBox
    ''' <summary>
    ''' Working DataSet passed to the ClassDataControles existence-check, insert, update and delete
    ''' calls for dtRtCitm75109.
    ''' </summary>
    Public dsRtCitm75109 As DataSet

    Dim clctrl As ClassDataControles 'Clase para control de datos

    ''' <summary>
    ''' Set by tstbNew_Click and cleared by TimerRefresh_Tick once the dialog's values have been
    ''' used; the timer does nothing while it is False.
    ''' </summary>
    Dim vboolRefreshAfterFindCategory As Boolean = False

    'Carga de variables de datos
    'Data Varibales
    Public vCtrlTextboxtxtItemCode As New TextBox
    Public vCtrlTextboxtxtItemDesc As New TextBox
    Public vCtrlTextboxtxtItemPrice As New TextBox
    Public vCtrlTextboxtxtItemQty As New TextBox
    Public vCtrlTextboxtxtItemMenu As New TextBox
    Public vCtrlTextboxtxtItemOptions As New TextBox
    Public vCtrlTextboxtxtItemSizeId As New TextBox
    Public vCtrlTextboxtxtItemFree As New TextBox
    Public vCtrlTextboxtxtItemTopping As New TextBox

    ''' <summary>
    ''' Set to the selected tree node's text in twSipAccount_AfterSelect.
    ''' </summary>
    Dim strUserSelectedId As String = ""
    ''' <summary>
    ''' The group, option and id fields below are filled by FindCategoryDetails from the grp, KeyOpt
    ''' and Idsze columns of the selected category.
    ''' </summary>
    Dim vstrGroupMenu As String = "" 'Modificado 20100225
    Dim vstrGroupOption As String = "" 'Modificado 20100225
    Dim vstrSelectedMenuSize As String = ""
    ''' <summary>
    ''' Despite the string-style prefix this is an Integer; it holds Idsze, or 0 when that column is
    ''' empty.
    ''' </summary>
    Dim vstrSelectedMenuId As Integer = 0

    Private Sub frmSipServerSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' An empty data path stops the whole application through End, not just this form.
        CCDExVariables.varRutaDatos = vLoadRuta()
        If CCDExVariables.varRutaDatos = "" Then
            End
            Exit Sub
        End If
        ' The connection string must be set before the ODBC connection is opened below and before
        ' any query runs.
        SetConnectionString()

        ' This two-flag test decides SQL Server over ODBC versus OLE DB, and the same test is
        ' repeated in every data method of this form.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            StartConCCDExOdbc(CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNname, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNuid, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        End If

        ' Each item box gets a Name and a Tag. The text after "@" in each Tag is one of the
        ' columns of dtRtCitm75109 listed in strCamposTabla(0). The boxes are added to Me because
        ' the form itself is passed to the ClassDataControles and fn...Recursive helpers that
        ' validate, clear, enable and save the fields.
        vCtrlTextboxtxtItemCode.Name = "vCtrlTextboxtxtItemCode"
        vCtrlTextboxtxtItemCode.Tag = "SNSPSNSXX.dtRtCitm75109@itmcd"
        Me.Controls.Add(vCtrlTextboxtxtItemCode)
        vCtrlTextboxtxtItemCode.Text = ""

        vCtrlTextboxtxtItemDesc.Name = "vCtrlTextboxtxtItemDesc"
        vCtrlTextboxtxtItemDesc.Tag = "SNSNSNSXX.dtRtCitm75109@Itmds"
        Me.Controls.Add(vCtrlTextboxtxtItemDesc)
        vCtrlTextboxtxtItemDesc.Text = ""

        vCtrlTextboxtxtItemPrice.Name = "vCtrlTextboxtxtItemPrice"
        vCtrlTextboxtxtItemPrice.Tag = "SNSNSNSXX.dtRtCitm75109@Prc"
        Me.Controls.Add(vCtrlTextboxtxtItemPrice)
        vCtrlTextboxtxtItemPrice.Text = ""

        vCtrlTextboxtxtItemQty.Name = "vCtrlTextboxtxtItemQty"
        vCtrlTextboxtxtItemQty.Tag = "SNSNSNSXX.dtRtCitm75109@qty"
        Me.Controls.Add(vCtrlTextboxtxtItemQty)
        vCtrlTextboxtxtItemQty.Text = ""

        vCtrlTextboxtxtItemMenu.Name = "vCtrlTextboxtxtItemMenu"
        vCtrlTextboxtxtItemMenu.Tag = "SNSNSNSXX.dtRtCitm75109@Grp"
        Me.Controls.Add(vCtrlTextboxtxtItemMenu)
        vCtrlTextboxtxtItemMenu.Text = ""

        vCtrlTextboxtxtItemOptions.Name = "vCtrlTextboxtxtItemOptions"
        vCtrlTextboxtxtItemOptions.Tag = "SNSNSNSXX.dtRtCitm75109@KeyOpt"
        Me.Controls.Add(vCtrlTextboxtxtItemOptions)
        vCtrlTextboxtxtItemOptions.Text = ""

        vCtrlTextboxtxtItemSizeId.Name = "vCtrlTextboxtxtItemSizeId"
        vCtrlTextboxtxtItemSizeId.Tag = "SNSNSNSXX.dtRtCitm75109@szeId"
        Me.Controls.Add(vCtrlTextboxtxtItemSizeId)
        vCtrlTextboxtxtItemSizeId.Text = ""

        vCtrlTextboxtxtItemFree.Name = "vCtrlTextboxtxtItemFree"
        vCtrlTextboxtxtItemFree.Tag = "SNSNSNSXX.dtRtCitm75109@free"
        Me.Controls.Add(vCtrlTextboxtxtItemFree)
        vCtrlTextboxtxtItemFree.Text = ""

        vCtrlTextboxtxtItemTopping.Name = "vCtrlTextboxtxtItemTopping"
        vCtrlTextboxtxtItemTopping.Tag = "SNSNSNSXX.dtRtCitm75109@tppng"
        Me.Controls.Add(vCtrlTextboxtxtItemTopping)
        vCtrlTextboxtxtItemTopping.Text = ""

        dsRtCitm75109 = New DataSet
        Dim lClsData As New ClassDataControles

        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' On the SQL path the category tree comes from a stored procedure (type 2). On the OLE
            ' DB path it comes from a text query on dtRtMSze75104, and in both cases the "dsc"
            ' column gives each node's text.
            FillTreeveiewComboSqlLocal(twSipAccount, "dsc", "spGetSQLSpdtRtMSze75104srclst", 2, "Categories", ModuloConexion.sqlConncnConCCDEx)
        Else
            FillTreeveiewComboOledbLocal(twSipAccount, "dsc", "select * from dtRtMSze75104 order by keyopt", 1, "Categories", ModuloConexion.OledbConnCCDEx3)
        End If

        ' Order matters here: StartQueryItemCategory reads varComboIndicesReales(0).Text, and that
        ' combo only exists after StartQueryParams has created it.
        StartQueryParams()
        StartQueryItemCategory("")
    End Sub

    ''' <summary>
    ''' Fills the search-criteria combo and the hidden column-name combo in matching order, selects
    ''' the first entry (Category / sze) and turns on auto-search. Any error is appended to
    ''' Logfile.txt in the current directory.
    ''' </summary>
    Sub StartQueryParams()
        'Query de parametros de operacion del programa
        Try
            cmbSearchBy.Items.Add("Category")
            cmbSearchBy.Items.Add("Description")
            cmbSearchBy.SelectedIndex = 0
            'Seteo combo obtener indice relacion SP y Tablas
            varComboIndicesReales(0) = New ComboBox
            varComboIndicesReales(0).Items.Add("sze")
            varComboIndicesReales(0).Items.Add("itmds")

            varComboIndicesReales(0).SelectedIndex = 0
            ' With auto-search checked, btnFind_Click neither shows "Record not found" nor moves
            ' focus to the grid after a hit.
            chkAutoSearch.CheckState = CheckState.Checked

        Catch ex As Exception
            Dim exdir As String
            exdir = CurDir.Trim
            UpdateLog("Error 3901002 " & ex.Message, exdir & "\Logfile.txt")
        End Try


    End Sub

    ''' <summary>
    ''' Describes the grid query, rebuilds the dataset, table and view, and has ClassDataControles
    ''' fill and bind dgrdCategoryItems. The SQL path passes the search text as given, plus the
    ''' column chosen in varComboIndicesReales(0). The OLE DB path trims the text and compares it
    ''' with "=". Errors are only logged, so on failure the grid keeps its new, empty bindings.
    ''' </summary>
    Sub StartQueryItemCategory(ByVal pstrSearchString As String)
        'Inicializando Datasets y Tablas
        Dim lclc As New ClassDataControles
        strTabla(0) = "dtRtCitm75109"
        strIndiceTabla(0) = "sze"
        strCamposTabla(0) = "sze,itmcd,Itmds,Prc,qty,Grp,KeyOpt,szeId,free,tppng,id,"
        strCamposTablaSelect(0) = "sze,itmcd,Itmds,Prc,qty,Grp,KeyOpt,szeId,free,tppng,id"
        ' The column order here is relied on by index elsewhere: the double-click handler and
        ' tstbSelect_Click read grid cells 0 (Category / sze) through 9 (Topping) in this exact
        ' order.
        strTitulosColumnasTabla(0) = "Category,Item Code,Description,Price,Quantity,Menu,Option,Category Id,Free,Topping,ID"
        strSizeColumnasTabla(0) = "120,90,140,80,80,100,100,100,100,80,80,"
        strFormatoColumnasTabla(0) = ";;;;;;;;;;;"
        ds(0) = New DataSet
        dv(0) = New DataView
        dtb(0) = New DataTable

        Try
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                lclc.RellenarVistaConsultaContact(strTabla(0), strIndiceTabla(0), "", "", "", strCamposTabla(0), strCamposTablaSelect(0), strTitulosColumnasTabla(0), strSizeColumnasTabla(0), strFormatoColumnasTabla(0), ds(0), dtb(0), dv(0), dgrdCategoryItems, True, False, pstrSearchString, varComboIndicesReales(0).Text, "", ModuloConexion.sqlConncnConCCDEx3)
            Else
                lclc.FillQueryViewOledbWithCompare(strTabla(0), strIndiceTabla(0), varComboIndicesReales(0).Text, pstrSearchString.Trim, strCamposTabla(0), strCamposTablaSelect(0), strTitulosColumnasTabla(0), strSizeColumnasTabla(0), strFormatoColumnasTabla(0), ds(0), dtb(0), dv(0), dgrdCategoryItems, True, False, "=", ModuloConexion.OledbConnCCDEx4Query2)
            End If


        Catch ex As Exception
            Dim exdir As String
            exdir = CurDir.Trim
            UpdateLog("Error 3901001 " & ex.Message, exdir & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Runs in one of two modes. With chkUseFilter checked it reloads the grid from the database,
    ''' filtered on the typed text; that text may be empty, because the blank check below applies
    ''' only to the other mode. Otherwise it searches the rows already loaded, through
    ''' BuscarDataView.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If cmbSearchBy.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If chkUseFilter.Checked = False Then
            If cmbSearchParams.Text = "" Then
                MsgBox("Must to select the correct parameter", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        If chkUseFilter.Checked = True Then
            ' Maps the chosen criterion to its column name before the query, for example
            ' "Category" at index 0 becomes "sze".
            varComboIndicesReales(0).SelectedIndex = cmbSearchBy.SelectedIndex
            StartQueryItemCategory(cmbSearchParams.Text.Trim)
            Exit Sub
        End If

        Try

            If cmbSearchParams.Text <> "" Then
                varComboIndicesReales(0).SelectedIndex = cmbSearchBy.SelectedIndex
                clctrl = New ClassDataControles
                Dim lbollRecordFind As Boolean
                ' The column name is upper-cased before the search, so "Description" searches with
                ' "ITMDS" against the current DataView.
                lbollRecordFind = clctrl.BuscarDataView(varComboIndicesReales(0).Text.Trim.ToUpper, cmbSearchParams.Text, dv(0), dtb(0), dgrdCategoryItems)
                If lbollRecordFind = False Then
                    If chkAutoSearch.Checked = False Then
                        MsgBox("Record not found.")
                    End If
                Else
                    If chkAutoSearch.CheckState <> CheckState.Checked Then
                        dgrdCategoryItems.Focus()
                    End If

                End If

            Else
                Exit Sub

            End If

            ' The typed text is added to the drop-down whether or not a record was found.
            ' Items.Add does not check for an existing entry, so repeated searches leave repeated
            ' entries.
            cmbSearchParams.Items.Add(cmbSearchParams.Text.ToUpper.Trim)
        Catch exForm As FormatException
            'Invalid FormatException
        Catch ex As Exception
            Dim exdir As String
            exdir = CurDir.Trim
            UpdateLog("Error 3901000 " & ex.Message, exdir & "\Logfile.txt")
        End Try
    End Sub

    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        StartQueryItemCategory("")
    End Sub

    Private Sub cmbSearchParams_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSearchParams.KeyDown
        ' Enter or Tab with non-blank text runs the same path as the Find button, passing the
        ' KeyEventArgs on as plain EventArgs.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If cmbSearchParams.Text.Trim <> "" Then
                btnFind_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub cmbSearchParams_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchParams.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Saves the item fields as an insert or an update. First fnCheckIfCtrlReadyRecursive must
    ''' return Nothing, meaning no required field is blank. Otherwise the user is told, the
    ''' highlight colours are reset and nothing is written. After the write the item fields are
    ''' cleared and disabled, the toolbar and menu return to NEW and EXIT, and the tree is enabled
    ''' again.
    ''' </summary>
    Private Sub tstbAddItemCategory()
        'Validar que este todo el texto     
        Dim lsttCampoEnBlanco As Object = fnCheckIfCtrlReadyRecursive(Me)
        If Not lsttCampoEnBlanco Is Nothing Then
            MsgBox("Please completed the required fields.")
            fnResetColorCtrlReadyRecursive(Me)
            Exit Sub
        End If
        'Fin Validar que este todo el llenado
        clctrl = New ClassDataControles

        Dim lbollAccountExists As Boolean = False
        Dim lbollSipDatabaseConn As Boolean = False

        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then 'SQL SERVER

            'CONEXION ODBC
            lbollAccountExists = clctrl.GetIfUpdateOrInsertDataTableSp(Me, "dtRtCitm75109", "P", dsRtCitm75109, "spGetSQLTablesdtRtCitm75109", ModuloConexion.sqlConncnConCCDEx2)

            ' The grid is reloaded only after an insert; after an update it still shows the rows
            ' loaded earlier.
            If lbollAccountExists Then
                clctrl.UpdateInsertDataTableSp(Me, "dtRtCitm75109", "P", dsRtCitm75109, "SpUpdateItmRstarntdtRtCitm75109", ModuloConexion.sqlConncnConCCDEx3)
            Else
                clctrl.UpdateInsertDataTableSp(Me, "dtRtCitm75109", "P", dsRtCitm75109, "SpInsertItmRstarntdtRtCitm75109", ModuloConexion.sqlConncnConCCDEx3)
                StartQueryItemCategory("")
            End If
            vboolTempvExecutingChangeInSIPAccount = True
        Else 'OLEDB

                ' Forcing this flag to 0 and rebuilding the connection string keeps the OLE DB
                ' path in place. Every later "= 1" test in this form then takes the OLE DB branch
                ' until the flag is set again.
                CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 0
                SetConnectionString()

                ' On OLE DB the insert-versus-update choice is keyed only on the item code column
                ' itmcd, compared with the trimmed code text.
                lbollAccountExists = clctrl.GetIfUpdateOrInsertDataTableOledb("dtRtCitm75109", "*", "itmcd", vCtrlTextboxtxtItemCode.Text.Trim, ModuloConexion.OledbConnCCDEx1)

                If lbollAccountExists Then
                    clctrl.UpdateDataTableOledb(Me, "dtRtCitm75109", "P", dsRtCitm75109, ModuloConexion.OledbConnCCDEx2)
                Else
                    clctrl.InsertDataTableOledb(Me, "dtRtCitm75109", dsRtCitm75109, ModuloConexion.OledbConnCCDEx2)
                    StartQueryItemCategory("")
                End If
            vboolTempvExecutingChangeInSIPAccount = True
        End If

        fnClearControlsTableRecursive(Me, "dtRtCitm75109")
        SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        SetearMenuStripItems(MenuStrip1, "Categories", "NEW;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtRtCitm75109")
        twSipAccount.Enabled = True

    End Sub

    ''' <summary>
    ''' Ignores empty node text and the root node labelled "Categories". For any other node it shows
    ''' the category and looks up its details. The group and option fields are cleared first, so a
    ''' lookup that finds nothing leaves them empty, but vstrSelectedMenuId keeps its previous
    ''' value. Exceptions are swallowed.
    ''' </summary>
    Private Sub twSipAccount_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles twSipAccount.AfterSelect

        Try
            vstrGroupMenu = ""
            vstrGroupOption = ""
            txtCategory.Text = ""

            If Not (e.Node.Text = "") And Not (e.Node.Text.Trim = "Categories") Then
                strUserSelectedId = e.Node.Text

                txtCategory.Text = e.Node.Text.Trim
                vstrSelectedMenuSize = e.Node.Text.Trim

                FindCategoryDetails(txtCategory.Text)

            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub tstbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deleting needs a non-blank item code and a Yes answer. The SQL path deletes through a stored
    ''' procedure that works from the form's controls, while OLE DB deletes by itmcd. Afterwards the
    ''' fields are cleared and disabled, the toolbar is reset and the grid is reloaded.
    ''' </summary>
    Private Sub tstbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbDelete.Click

        If vCtrlTextboxtxtItemCode.Text.Trim = "" Then
            Exit Sub
        End If

        Dim lstrDeleteQuestion As String = "Are you sure to delete the selected record. Please confirm. "

        'Si no, salgase.
        If MsgBox(lstrDeleteQuestion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then Exit Sub


        clctrl = New ClassDataControles

        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.DeleteCtrlDataTableSp(Me, "dtRtCitm75109", "P", dsRtCitm75109, "SpDeleteItmRstarntdtRtCitm75109", ModuloConexion.sqlConncnConCCDEx2)
        Else
            clctrl.DeleteCtrlDataTableOledb("dtRtCitm75109", "itmcd", vCtrlTextboxtxtItemCode.Text.Trim, ModuloConexion.OledbConnCCDEx3)
        End If

        fnClearControlsTableRecursive(Me, "dtRtCitm75109")

        SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        SetearMenuStripItems(MenuStrip1, "Categories", "NEW;EXIT")


        StartQueryItemCategory("")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtRtCitm75109")
        twSipAccount.Enabled = True

    End Sub

    ''' <summary>
    ''' The Save menu item runs the Select button's handler, not tstbAddItemCategory.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        tstbSelect_Click(sender, e)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        tstbDelete_Click(sender, e)
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        tstbExit_Click(sender, e)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        tstbExit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the item boxes by column position, following
    ''' strTitulosColumnasTabla(0). Column 4 (Quantity) is not copied, so vCtrlTextboxtxtItemQty
    ''' keeps whatever it held before. Empty cells clear the text fields, but Free and Topping get
    ''' 0, which shows as "0".
    ''' </summary>
    Private Sub dgrdCategoryItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrdCategoryItems.DoubleClick
        'Cargando variables
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 0)) Then
            txtCategory.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 0)
        Else
            txtCategory.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 1)) Then
            vCtrlTextboxtxtItemCode.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 1)
        Else
            vCtrlTextboxtxtItemCode.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 2)) Then
            vCtrlTextboxtxtItemDesc.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 2)
        Else
            vCtrlTextboxtxtItemDesc.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 3)) Then
            vCtrlTextboxtxtItemPrice.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 3)
        Else
            vCtrlTextboxtxtItemPrice.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 5)) Then
            vCtrlTextboxtxtItemMenu.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 5)
        Else
            vCtrlTextboxtxtItemMenu.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 6)) Then
            vCtrlTextboxtxtItemOptions.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 6)
        Else
            vCtrlTextboxtxtItemOptions.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 7)) Then
            vCtrlTextboxtxtItemSizeId.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 7)
        Else
            vCtrlTextboxtxtItemSizeId.Text = ""
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 8)) Then
            vCtrlTextboxtxtItemFree.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 8)
        Else
            vCtrlTextboxtxtItemFree.Text = 0
        End If
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 9)) Then
            vCtrlTextboxtxtItemTopping.Text = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 9)
        Else
            vCtrlTextboxtxtItemTopping.Text = 0
        End If

    End Sub

    ''' <summary>
    ''' Polling half of the New-item handshake. It acts only after tstbNew_Click has armed it and
    ''' the dialog has set the shared return flag. Both flags are cleared before the fields are
    ''' copied, so one New click produces at most one save. The shared strings are trimmed into the
    ''' item boxes, saved through tstbAddItemCategory, and then the timer stops itself.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        If vboolRefreshAfterFindCategory Then
            If CCDExVariables.m_gvboolRetorningRefreshAfterFindItemCategory Then
                vboolRefreshAfterFindCategory = False
                CCDExVariables.m_gvboolRetorningRefreshAfterFindItemCategory = False

                vCtrlTextboxtxtItemCode.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemCode.Trim
                vCtrlTextboxtxtItemDesc.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemDesc.Trim
                vCtrlTextboxtxtItemPrice.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemPrice.Trim
                vCtrlTextboxtxtItemQty.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemQty.Trim
                vCtrlTextboxtxtItemMenu.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemMenu.Trim
                vCtrlTextboxtxtItemOptions.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemOptions.Trim
                vCtrlTextboxtxtItemSizeId.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemSizeId.Trim
                vCtrlTextboxtxtItemFree.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemFree.Trim
                vCtrlTextboxtxtItemTopping.Text = CCDExVariables.m_gvstrCtrlTextboxtxtItemTopping.Trim
                tstbAddItemCategory()
                TimerRefresh.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnNewDialPlan_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds pTreeview as one root node (key "R0", text pNodeName, with an image only when
    ''' pImgType is above 0) and one child per row. With psqlType 1 the query runs as text; any
    ''' other value runs it as a stored procedure. Rows whose display field is empty are skipped.
    ''' For example, a row with id 12 and dsc "Pizza" adds a child with key "R12" and text "Pizza".
    ''' The passed connection is opened here and closed on both success and error.
    ''' </summary>
    Sub FillTreeveiewComboSqlLocal(ByVal pTreeview As TreeView, ByVal rcstrNombreCampo As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal pNodeName As String, ByVal rgStrConexion As System.Data.Odbc.OdbcConnection, Optional ByVal pImgType As Integer = 0)


        Dim fcstrId As String
        Dim lblnReturn As Boolean = False
        Dim lctrNode As TreeNode
        Dim lcmdSps As Odbc.OdbcCommand
        Dim lrdrX As Odbc.OdbcDataReader
        Dim lstrSqlQueryD As String
        Dim k As Integer = 0
        Dim intdgrdTreeId As Integer
        Dim strCat As String
        Dim strsubCat As String = ""
        Dim strsubCatD As String
        Dim strQueryF As String = ""
        Dim strQueryTotalF As String
        Dim intdgrdTreeIdExist As Integer = 0
        Dim strdgrdCatExist As String = ""

        pTreeview.Nodes.Clear()
        pTreeview.HideSelection = False
        pTreeview.LabelEdit = False
        If pImgType > 0 Then
            lctrNode = pTreeview.Nodes.Add("R0", pNodeName, pImgType)
        Else
            lctrNode = pTreeview.Nodes.Add("R0", pNodeName)
        End If


        lcmdSps = New Odbc.OdbcCommand(pSqlQuery, rgStrConexion)

        If psqlType = 1 Then
            lcmdSps.CommandType = CommandType.Text
        Else
            lcmdSps.CommandType = CommandType.StoredProcedure
            ' The stored-procedure name is wrapped in the ODBC call escape, for example "{call
            ' spName}", which is how the ODBC provider runs procedures.
            lcmdSps.CommandText = "{call " & pSqlQuery.Trim & "}"

        End If
        Try

            rgStrConexion.Open()
            lrdrX = lcmdSps.ExecuteReader()

            Do While lrdrX.Read()
                If Not String.IsNullOrEmpty(lrdrX(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(lrdrX("id").ToString()) Then
                        fcstrId = "R" + lrdrX("id").ToString.Trim
                    Else
                        ' A row without an id gets key "R0", the same key as the root node.
                        fcstrId = "R0"
                    End If
                    If Not String.IsNullOrEmpty(lrdrX(rcstrNombreCampo.Trim).ToString()) Then
                        strsubCat = lrdrX(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strsubCat = ""
                    End If
                    lctrNode.Nodes.Add(fcstrId, lrdrX(rcstrNombreCampo.Trim))
                Else
                    strsubCat = ""
                End If
            Loop


            lrdrX.Close()
            rgStrConexion.Close()
            pTreeview.ExpandAll()
        Catch ex As Exception
            rgStrConexion.Close()
            MsgBox(Err.Description)
            MessageBox.Show("Error: Llenando combos :" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' The OLE DB counterpart of FillTreeveiewComboSqlLocal. It always runs pSqlQuery as text,
    ''' whatever psqlType is.
    ''' </summary>
    Sub FillTreeveiewComboOledbLocal(ByVal pTreeview As TreeView, ByVal rcstrNombreCampo As String, ByVal pSqlQuery As String, ByVal psqlType As Integer, ByVal pNodeName As String, ByVal rgStrConexion As System.Data.OleDb.OleDbConnection, Optional ByVal pImgType As Integer = 0)
        Dim fcstrId As String
        Dim lblnReturn As Boolean = False
        Dim lctrNode As TreeNode
        Dim lcmdSps As OleDb.OleDbCommand
        Dim lrdrX As OleDb.OleDbDataReader
        Dim lstrSqlQueryD As String
        Dim k As Integer = 0
        Dim intdgrdTreeId As Integer
        Dim strCat As String
        Dim strsubCat As String = ""
        Dim strsubCatD As String
        Dim strQueryF As String = ""
        Dim strQueryTotalF As String
        Dim intdgrdTreeIdExist As Integer = 0
        Dim strdgrdCatExist As String = ""

        pTreeview.Nodes.Clear()
        pTreeview.HideSelection = False
        pTreeview.LabelEdit = False
        If pImgType > 0 Then
            lctrNode = pTreeview.Nodes.Add("R0", pNodeName, pImgType)
        Else
            lctrNode = pTreeview.Nodes.Add("R0", pNodeName)
        End If

        Try
            ' The caller's connection is replaced by a new one built from gStrConnectionStringDB1.
            ' The connection object the caller passed is never opened or closed by this method.
            rgStrConexion = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
        Catch ex As Exception
            MessageBox.Show("Error al crear la conexión:" & vbCrLf & ex.Message)
        End Try
        lcmdSps = New OleDb.OleDbCommand(pSqlQuery, rgStrConexion)

        lcmdSps.CommandType = CommandType.Text
        Try

            rgStrConexion.Open()
            lrdrX = lcmdSps.ExecuteReader()

            Do While lrdrX.Read()

                If Not String.IsNullOrEmpty(lrdrX(rcstrNombreCampo.Trim).ToString()) Then

                    If Not String.IsNullOrEmpty(lrdrX("id").ToString()) Then
                        fcstrId = "R" + lrdrX("id").ToString.Trim
                    Else
                        fcstrId = "R0"
                    End If

                    If Not String.IsNullOrEmpty(lrdrX(rcstrNombreCampo.Trim).ToString()) Then
                        strsubCat = lrdrX(rcstrNombreCampo.Trim).ToString.Trim
                    Else
                        strsubCat = ""
                    End If
                    lctrNode.Nodes.Add(fcstrId, lrdrX(rcstrNombreCampo.Trim))
                Else
                    strsubCat = ""
                End If
            Loop


            lrdrX.Close()
            rgStrConexion.Close()
            pTreeview.ExpandAll()
        Catch ex As Exception
            rgStrConexion.Close()
            MsgBox(Err.Description)
            MessageBox.Show("Error: Llenando combos :" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Looks up one category by its description in dtRtMSze75104 and stores its grp, KeyOpt and
    ''' Idsze values in vstrGroupMenu, vstrGroupOption and vstrSelectedMenuId. If several rows
    ''' match, the last row read wins. If none match, the fields keep what they held on entry.
    ''' Failures are written to logAcd.log and never reach the caller.
    ''' </summary>
    Sub FindCategoryDetails(ByVal fcdCategory As String)
        Dim strQueryFind As String = ""
        Dim cmdfind As Odbc.OdbcCommand
        Dim dreader As Odbc.OdbcDataReader
        Dim strcmdString As String = ""
        Dim cmdOledfind As OleDbCommand
        Dim dreaderOled As OleDbDataReader
        Dim vintResponseCode As Integer = 0

        'Checking the Db Odbc or OleDB
        Try
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC stored-procedure call with one positional "?" marker, filled by the single
                ' NVarChar(60) parameter added below.
                strcmdString = "{call spGetSQLSpdtRtMSze75104srcExtDsc (?)}"
                cmdfind = New Odbc.OdbcCommand(strcmdString, ModuloConexion.sqlConncnConCCDEx)

                cmdfind.CommandType = CommandType.StoredProcedure
                Try
                    With cmdfind.Parameters
                        .Add("@dsc", Odbc.OdbcType.NVarChar, 60).Value = fcdCategory.Trim
                    End With
                Catch ex As Exception
                    cmdfind.Dispose()
                End Try

                Try

                    ModuloConexion.sqlConncnConCCDEx.Open()
                    dreader = cmdfind.ExecuteReader

                    vintResponseCode = 4
                    If dreader.HasRows = True Then
                        vintResponseCode = 9
                        Do While dreader.Read

                            If Not String.IsNullOrEmpty(dreader("grp").ToString) Then
                                vstrGroupMenu = dreader("grp")
                            Else
                                vstrGroupMenu = ""
                            End If

                            If Not String.IsNullOrEmpty(dreader("KeyOpt").ToString) Then
                                vstrGroupOption = dreader("KeyOpt")
                            Else
                                vstrGroupOption = ""
                            End If

                            vintResponseCode = 7
                            If Not String.IsNullOrEmpty(dreader("Idsze").ToString) Then
                                vstrSelectedMenuId = dreader("Idsze")
                            Else
                                vstrSelectedMenuId = 0
                            End If

                        Loop
                    End If

                    ModuloConexion.sqlConncnConCCDEx.Close()
                Catch ex2 As Exception
                    ModuloConexion.sqlConncnConCCDEx.Close()
                End Try

            Else


                ' OLE DB matches parameters by position, not by name, so the single "?" takes the
                ' one value added below, whatever it is called.
                strQueryFind = "select * from dtRtMSze75104 where Dsc = ? order by Dsc "

                Try
                    ' A new connection is stored in the shared ModuloConexion.OledbConnCCDEx1 on
                    ' each lookup. tstbAddItemCategory later uses that same field for its
                    ' existence check.
                    ModuloConexion.OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex3 As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
                End Try
                cmdOledfind = New OleDbCommand(strQueryFind, ModuloConexion.OledbConnCCDEx1)
                cmdOledfind.CommandType = CommandType.Text
                cmdOledfind.Parameters.AddWithValue("@Dsc", fcdCategory.Trim)

                Try
                    ModuloConexion.OledbConnCCDEx1.Open()

                    'Es posible que el dtreader este mal abierto o existan registros vacios que si puedan estar dando
                    'inconsistencias en el llenado.
                    dreaderOled = cmdOledfind.ExecuteReader

                    vintResponseCode = 4
                    If dreaderOled.HasRows = True Then
                        vintResponseCode = 9

                        Do While dreaderOled.Read

                            If Not String.IsNullOrEmpty(dreaderOled("grp").ToString) Then
                                vstrGroupMenu = dreaderOled("grp")
                            Else
                                vstrGroupMenu = ""
                            End If

                            If Not String.IsNullOrEmpty(dreaderOled("KeyOpt").ToString) Then
                                vstrGroupOption = dreaderOled("KeyOpt")
                            Else
                                vstrGroupOption = ""
                            End If

                            vintResponseCode = 7
                            If Not String.IsNullOrEmpty(dreaderOled("Idsze").ToString) Then
                                vstrSelectedMenuId = dreaderOled("Idsze")
                            Else
                                vstrSelectedMenuId = 0
                            End If

                        Loop

                    End If


                    ModuloConexion.OledbConnCCDEx1.Close()
                Catch ex4 As Exception
                    ModuloConexion.OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex4.Message.ToString)
                End Try


            End If
        Catch ex As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the New-item handshake. It arms the form flag, clears the shared return flag so a
    ''' stale True from an earlier round cannot fire at once, and starts TimerRefresh. The dialog is
    ''' opened with Show, not ShowDialog, so this form keeps running while the timer polls for its
    ''' result.
    ''' </summary>
    Private Sub tstbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbNew.Click
        vboolRefreshAfterFindCategory = True
        CCDExVariables.m_gvboolRetorningRefreshAfterFindItemCategory = False
        TimerRefresh.Enabled = True


        Dim dlgdlgFindItemRestaurant As New dlgFindItemRest
        dlgdlgFindItemRestaurant.Tag = ""
        dlgdlgFindItemRestaurant.Show()
    End Sub

    ''' <summary>
    ''' Publishes column 0 (the category, sze) of the current grid row in
    ''' m_gvstrItemCategorySelected, or "" when it is empty, and raises
    ''' m_gvboolRetorningRefreshAfterSelectedCategory. Nothing in this form reads either value back.
    ''' </summary>
    Private Sub tstbSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbSelect.Click
        'Cargando variables
        If Not String.IsNullOrEmpty(dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 0)) Then
            CCDExVariables.m_gvstrItemCategorySelected = dgrdCategoryItems.Item(dgrdCategoryItems.CurrentRowIndex, 0)
        Else
            CCDExVariables.m_gvstrItemCategorySelected = ""
        End If

        CCDExVariables.m_gvboolRetorningRefreshAfterSelectedCategory = True

    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        tstbNew_Click(sender, e)
    End Sub

    Private Sub GroupBox14_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox14.Enter

    End Sub
End Class
