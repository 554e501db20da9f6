' Runs a user-maintenance form. On load it resolves the data path, chooses between an ODBC
' stored-procedure path and an OLE DB SQL-text path, fills the user tree and lookup combos, and
' leaves the fields read-only with only NEW and EXIT offered. The toolbar and menu handlers move
' the form between browse, new and edit modes. Each mode change sends the same button list to
' SetearToolBarPrincipal and SetearMenuStripItems, toggles the controls bound to dtAgScty25100,
' and enables the user tree only while no record is open for entry. Picking a tree node loads that
' user; Save asks whether the record exists to choose update or insert; Delete removes it and
' reloads the tree. Every data call branches on the same two global flags, and both must equal 1
' for the stored-procedure path.
Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class frmUserManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The data path is resolved first, then the connection string is set, and only then does any
    ''' list or combo query run. The ODBC connection is started here only when the stored-procedure
    ''' condition holds.
    ''' </summary>
    Private Sub frmUserManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clctrl As ClassDataControles
        CCDExVariables.varRutaDatos = ConnModule.vLoadRuta()
        ' An empty path from vLoadRuta ends the whole application with End, so none of the setup
        ' below runs.
        If CCDExVariables.varRutaDatos = "" Then
            End
        Else
            SetConnectionString()
            ' Both flags must be 1. VB's And evaluates both operands, and either flag being 0
            ' sends every data call in this handler down the OLE DB branch.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                StartConCCDExOdbc(CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNname, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNuid, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
            End If
            ' The dataset is created once per load and is later passed to the save, display and
            ' delete calls of ClassDataControles.
            Me.dsAgScty25100 = New DataSet
            ' The profile tag string is comma-separated; DisplayListViewMenuOptions splits it on
            ' commas and shows a menu row only when one of these names matches one of the row's
            ' tags.
            vstrTagProfileString = FindSolutionProfilesTag()
            clctrl = New ClassDataControles
            Call DisplayListViewMenuOptions(vstrTagProfileString, Me.lstDisplayMenuOptions, Me.lstKeyOptMenuOptions)
            Me.lstDisplayMenuOptions.Refresh()
            ' The check guards the selection, because setting SelectedIndex to 0 on an empty
            ' ListBox throws ArgumentOutOfRangeException.
            If Me.lstDisplayMenuOptions.Items.Count > 0 Then
                Me.lstDisplayMenuOptions.SelectedIndex = 0

            End If
            ' The sub-menu options are filtered by the same profile tags and by the key list's
            ' current text, so this call must follow the menu-option fill above.
            Call DisplayListViewProgramOptions(vstrTagProfileString, Me.lstKeyOptMenuOptions.Text.Trim, Me.lstDisplayProgramOptions, Me.lstKeyOptProgramOptions)


            ' On the stored-procedure path the third argument is a procedure name, or it is empty
            ' with a table name given later. The OLE DB path passes plain SELECT text instead, and
            ' the numeric fourth argument is 2 on one path and 1 on the other.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                Call clctrl.FillTreeveiewSql(twUsers, "usr", "spGetSQLAgentAgSctylst", 2, "Users", sqlConncnConCCDEx, 0)
                Call clctrl.FillComboSqlSp(Me.cmbCabinas, "dsc", "spGetusrsttiondtCfcabn35115", 2, "", sqlConncnConCCDEx, 0)
                Call clctrl.FillComboSqlSp(Me.cmbCallStatus, "sttus", "", 2, "dtCfstts35108", sqlConncnConCCDEx, 0)
                Call clctrl.FillComboSqlSp(Me.cmbType, "Rle", "", 2, "dtAgRles25115", sqlConncnConCCDEx, 0)
                Call clctrl.FillComboSqlSp(Me.cmbUserGroup, "MnuNm", "", 2, "dtAcRatv55102", sqlConncnConCCDEx, 0)


            Else
                Call clctrl.FillTreeveiewOledb(twUsers, "usr", "select * from dtAgScty25100", 1, "Users", OledbConnCCDEx3, 0)
                Call clctrl.FillComboSqlOledb(Me.cmbCabinas, "dsc", "select * from dtCfcabn35115", 1, OledbConnCCDEx3, 0)
                Call clctrl.FillComboSqlOledb(Me.cmbCallStatus, "sttus", "select prfle,sttus from dtCfstts35108", 1, OledbConnCCDEx3, 0)
                Call clctrl.FillComboSqlOledb(Me.cmbType, "Rle", "select * from dtAgRles25115", 1, OledbConnCCDEx3, 0)
                Call clctrl.FillComboSqlOledb(Me.cmbUserGroup, "MnuNm", "select * from dtAcRatv55102", 1, OledbConnCCDEx3, 0)
            End If

            ' The status combo starts on "Active". The payment combo gets no default selection.
            Me.cmbStatus.Items.Add("Active")
            Me.cmbStatus.Items.Add("Inactive")
            Me.cmbStatus.SelectedIndex = 0

            Me.cmbPayment.Items.Add("Amount")
            Me.cmbPayment.Items.Add("Percent")

            Me.cmbTypeComissions.Items.Add("Sales")
            Me.cmbTypeComissions.Items.Add("Sales")

            Me.cmbTypeComissionsNo.Items.Add("0")
            Me.cmbTypeComissionsNo.Items.Add("1")
            Me.cmbTypeComissions.SelectedIndex = 0

            Me.cmbTypeComissionsNo.SelectedIndex = 0

            ' The default account value is fetched once here into a shared variable, not on each
            ' record selection.
            vstrSipServerAccountSelectedDefault = FindIdFieldValue("SpAccntDef")
            ' Browse mode starts with only NEW and EXIT; EDIT and DELETE appear only after a user
            ' is picked in the tree.
            Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
            Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EXIT")
            ' The table-bound controls are disabled together. The option group boxes, the grid and
            ' the tree are toggled by hand because every mode handler below sets them explicitly,
            ' and the tree is left enabled as the only way to pick a record.
            Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAgScty25100")
            Me.grbMenuOpt.Enabled = False
            Me.grbSubMenuOpt.Enabled = False
            Me.grdDisplayAgentGroups.Enabled = False
            Me.twUsers.Enabled = True

            ' Each button gets its own ToolTip component holding a single tip text.
            Dim toolTipSetDefaultAgentQueue As New ToolTip()
            toolTipSetDefaultAgentQueue.SetToolTip(Me.btnSetSipDefault, "Find user")

            Dim toolTipEnabledAgentQueue1 As New ToolTip()
            toolTipEnabledAgentQueue1.SetToolTip(Me.btnNewQueue1, "Enabled user queue")

            Dim toolTipDisabledAgentQueue1 As New ToolTip()
            toolTipDisabledAgentQueue1.SetToolTip(Me.btnDelQueue1, "Disabled user queue")

            '/* LIST OPTIONS TOOL TIPS
            Dim toolTipAddMenuOptions As New ToolTip()
            toolTipAddMenuOptions.SetToolTip(Me.cmdAddMenuOptions, "Add selected menu option")

            Dim toolTipAddAllMenuOptions As New ToolTip()
            toolTipAddAllMenuOptions.SetToolTip(Me.cmdAddAllMenuOptions, "Add all menu options")

            Dim toolTipRemoveMenuOptions As New ToolTip()
            toolTipRemoveMenuOptions.SetToolTip(Me.cmdRemoveMenuOptions, "Remove selected menu option")

            Dim toolTipRemoveAllMenuOptions As New ToolTip()
            toolTipRemoveAllMenuOptions.SetToolTip(Me.cmdRemoveAllMenuOptions, "Remove all menu options")

            Dim toolTipAddProgramOptions As New ToolTip()
            toolTipAddProgramOptions.SetToolTip(Me.cmdAddProgramOptions, "Add selected sub menu option")

            Dim toolTipAddAllProgramOptions As New ToolTip()
            toolTipAddAllProgramOptions.SetToolTip(Me.cmdAddAllProgramOptions, "Add all sub menu options")

            Dim toolTipRemoveProgramOptions As New ToolTip()
            toolTipRemoveProgramOptions.SetToolTip(Me.cmdRemoveProgramOptions, "Remove selected sub menu option")

            Dim toolTipRemoveAllProgramOptions As New ToolTip()
            toolTipRemoveAllProgramOptions.SetToolTip(Me.cmdRemoveAllProgramOptions, "Remove all sub menu options")
            '/* END LIST OPTIONS TOOL TIP

        End If

    End Sub

    ''' <summary>
    ''' New mode clears the bound fields, both selected-option lists and the group grid, then offers
    ''' SAVE, CANCEL and EXIT. The grouping options and user-group combo stay disabled here, unlike
    ''' in Edit. The tree is disabled so a click cannot load another user over the entry.
    ''' </summary>
    Private Sub tstbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbNew.Click

        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "SAVE;CANCEL;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtAgScty25100")
        Call fnClearControlsTableRecursive(Me, "dtAgScty25100")
        Me.lstSelectedDisplayMenuOptions.Items.Clear()
        Me.lstSelectedDisplayProgramOptions.Items.Clear()
        Me.grdDisplayAgentGroups.Rows.Clear()
        Me.OptGroupingType1.Enabled = False
        Me.OptGroupingType2.Enabled = False
        Me.cmbUserGroup.Enabled = False
        Me.grbMenuOpt.Enabled = True
        Me.grbSubMenuOpt.Enabled = True
        Me.btnDelQueue1.Enabled = True
        Me.btnNewQueue1.Enabled = True
        Me.txtUserId.Focus()
        Me.twUsers.Enabled = False
    End Sub

    ''' <summary>
    ''' Edit mode keeps the loaded values, because nothing is cleared, and additionally enables the
    ''' grouping options, the user-group combo and the group grid. DELETE stays on the toolbar.
    ''' </summary>
    Private Sub tstbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbEdit.Click

        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
        Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "SAVE;CANCEL;EXIT;DELETE")
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtAgScty25100")
        Me.OptGroupingType1.Enabled = True
        Me.OptGroupingType2.Enabled = True
        Me.cmbUserGroup.Enabled = True
        Me.grbMenuOpt.Enabled = True
        Me.grdDisplayAgentGroups.Enabled = True
        Me.btnDelQueue1.Enabled = True
        Me.btnNewQueue1.Enabled = True
        Me.grbSubMenuOpt.Enabled = True
        Me.twUsers.Enabled = False
    End Sub
    ''' <summary>
    ''' Cancel raises vboolCancelingAction before restoring browse mode with EDIT and DELETE
    ''' offered. Field contents are left as they were, not reloaded.
    ''' </summary>
    Private Sub tstbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.Click
        vboolCancelingAction = True

        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EDIT;DELETE;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAgScty25100")
        Me.grbMenuOpt.Enabled = False
        Me.grbSubMenuOpt.Enabled = False
        Me.grdDisplayAgentGroups.Enabled = False
        Me.btnDelQueue1.Enabled = False
        Me.btnNewQueue1.Enabled = False
        Me.twUsers.Enabled = True
    End Sub
    Private Sub GridRecordNavigationControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Validation runs in order: login id, then employee id, then full name, then the recursive
    ''' required-field check. A blank employee id gets a new id from FindNextIdNumber("idSlsmn", 6),
    ''' which is copied into both id boxes. Because that happens before the name check, a save
    ''' stopped by the name check keeps the generated id, and the next attempt reuses it.
    ''' </summary>
    Private Sub tstbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbSave.Click
        Dim ctrlResult As Object
        Dim ctrlResult2 As Boolean
        Dim blnCreateAccount As Boolean

        ' The login check compares the untrimmed text, so a login of only spaces passes. The
        ' full-name check trims first, so it rejects spaces.
        If Me.txtUserId.Text = "" Then
            MsgBox("The login user can not be empty.", MsgBoxStyle.Information)
            Exit Sub
        End If
        If Me.txtIdEmployee.Text = "" Then

            Me.txtSlsmId.Text = FindNextIdNumber("idSlsmn", 6)
            Me.txtIdEmployee.Text = Me.txtSlsmId.Text

        End If
        If Me.txtFullName.Text.Trim = "" Then
            MsgBox("The user full name can not be empty.", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' A result of Nothing means every required control is ready. Any other value stops the
        ' save after the highlight colors are reset.
        ctrlResult = fnCheckIfCtrlReadyRecursive(Me)

        If Not ctrlResult Is Nothing Then
            MsgBox("Please completed the required fields.")
            fnResetColorCtrlReadyRecursive(Me)
            Exit Sub
        End If

        clctrl = New ClassDataControles
        ctrlResult2 = False
        blnCreateAccount = False

        ' On the stored-procedure path an existence query decides between the update and insert
        ' procedures. Only after an insert are the user tree and type combo reloaded.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableSp(Me, "dtAgScty25100", "P", dsAgScty25100, "spGetSQLTablesAgntAgSctyFldsdtAgScty25100", sqlConncnConCCDEx2)
            If ctrlResult2 Then

                Call clctrl.UpdateInsertDataTableSp(Me, "dtAgScty25100", "P", dsAgScty25100, "spUpdateSQLAgntAgSctydtAgScty25100", sqlConncnConCCDEx3)

            Else

                Call clctrl.UpdateInsertDataTableSp(Me, "dtAgScty25100", "P", dsAgScty25100, "spInsertSQLAgntAgSctydtAgScty25100", sqlConncnConCCDEx3)
                Call clctrl.FillTreeveiewSql(twUsers, "usr", "spGetSQLAgentAgSctylst", 2, "Users", sqlConncnConCCDEx, 0)
                Call clctrl.FillComboSqlSp(Me.cmbType, "Rle", "", 2, "dtAgRles25115", sqlConncnConCCDEx, 0)

            End If
        Else
            ' This branch sets the database-type flag to 0 and rebuilds the connection string.
            ' From then on the two-flag condition is false in every handler, which keeps them on
            ' the OLE DB path.
            m_gvintWorkingDatabaseType_SQLServer_Access = 0
            Call ConnModule.SetConnectionString()
            ' Existence is looked up by SlsmId with the trimmed salesman id: a match updates, no
            ' match inserts and reloads the tree.
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableOledb("dtAgScty25100", "*", "SlsmId", Me.txtSlsmId.Text.Trim, OledbConnCCDEx1)
            If ctrlResult2 Then
                Call clctrl.UpdateDataTableOledb(Me, "dtAgScty25100", "P", dsAgScty25100, OledbConnCCDEx2)
            Else
                Call clctrl.InsertDataTableOledb(Me, "dtAgScty25100", dsAgScty25100, OledbConnCCDEx2)
                Call clctrl.FillTreeveiewOledb(twUsers, "usr", "select * from dtAgScty25100", 1, "Users", OledbConnCCDEx3, 0)
            End If
        End If

        ' After either outcome the fields are cleared and the form returns to browse with only NEW
        ' and EXIT, since no record remains loaded.
        Call fnClearControlsTableRecursive(Me, "dtAgScty25100")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAgScty25100")
        Me.grbMenuOpt.Enabled = False
        Me.grbSubMenuOpt.Enabled = False
        Me.grdDisplayAgentGroups.Enabled = False
        Me.btnDelQueue1.Enabled = False
        Me.btnNewQueue1.Enabled = False
        Me.twUsers.Enabled = True

    End Sub
    ''' <summary>
    ''' Blank node text and the root node "Users" are ignored (the root text is trimmed before
    ''' comparing). For any other node, the login comes from the node text and the salesman id is
    ''' looked up from it. On the OLE DB path that salesman id is the key for the record load.
    ''' </summary>
    Private Sub twSipAccount_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles twUsers.AfterSelect
        ' On any error the fields are cleared and only NEW and EXIT are offered.
        Try

            If e.Node.Text <> "" And e.Node.Text.Trim <> "Users" Then
                Call fnClearControlsTableRecursive(Me, "dtAgScty25100")
                txtUserId.Text = e.Node.Text
                txtSlsmId.Text = FindSalesmanIdFromUserIDAgent(Me.txtUserId.Text.Trim)
                clctrl = New ClassDataControles
                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    Call clctrl.DisplayDataTableSp(Me, "dtAgScty25100", "P", dsAgScty25100, "spGetSQLTablesAgntAgSctyFldsdtAgScty25100", ModuloConexion.sqlConncnConCCDEx)
                Else
                    Call clctrl.DisplayDataTableOledb(Me, "dtAgScty25100", "*", "SlsmId", Me.txtSlsmId.Text.Trim, OledbConnCCDEx3)
                End If

                ' These lists are rebuilt from the hidden text boxes that the record load just
                ' filled, so they must come after DisplayDataTable; run earlier, they would show
                ' the previous user's options.
                Call FillListFieldsSelected(txtSelectedDisplayMenuOptions.Text.Trim, lstSelectedDisplayMenuOptions, txtSelectedKeyOptMenuOptions.Text.Trim, lstSelectedKeyOptMenuOptions)
                Call FillListFieldsSelected(txtSelectedDisplayProgramOptions.Text.Trim, lstSelectedDisplayProgramOptions, txtSelectedKeyOptProgramOptions.Text.Trim, lstSelectedKeyOptProgramOptions)
                ' The trimmed employee id is stored in the shared m_vstrAgentSchdulerId before the
                ' queue display uses the same id.
                m_vstrAgentSchdulerId = Trim(txtIdEmployee.Text.Trim)
                Call DisplayUserQueue(txtIdEmployee.Text.Trim)
                Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
                Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EDIT;DELETE;EXIT")
            End If
        Catch ex As Exception
            ' Unlike New, this path also clears the two selected key lists, so every
            ' selected-option list is emptied.
            Call fnClearControlsTableRecursive(Me, "dtAgScty25100")
            Me.lstSelectedDisplayMenuOptions.Items.Clear()
            Me.lstSelectedKeyOptMenuOptions.Items.Clear()
            Me.lstSelectedDisplayProgramOptions.Items.Clear()
            Me.lstSelectedKeyOptProgramOptions.Items.Clear()
            Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
            Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EXIT")
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub twSipAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles twUsers.Click
    End Sub

    Private Sub tstbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only an explicit No cancels; the dialog offers Yes and No only, so any other result proceeds
    ''' to delete.
    ''' </summary>
    Private Sub tstbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbDelete.Click
        Dim strMsgDeleteCurrentRecord As String
        strMsgDeleteCurrentRecord = "Are you sure to delete the selected record. Please confirm. "

        If MsgBox(strMsgDeleteCurrentRecord, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then
            Exit Sub
        End If
        clctrl = New ClassDataControles
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The stored-procedure delete works from the form and dataset. The OLE DB delete below
            ' removes rows whose SlsmId equals the trimmed salesman id box.
            Call clctrl.DeleteCtrlDataTableSp(Me, "dtAgScty25100", "P", dsAgScty25100, "spDeleteSQLAgntdtAgScty25100", sqlConncnConCCDEx2)
        Else
            Call clctrl.DeleteCtrlDataTableOledb("dtAgScty25100", "SlsmId", Me.txtSlsmId.Text.Trim, OledbConnCCDEx3)
        End If

        Call fnClearControlsTableRecursive(Me, "dtAgScty25100")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "USER MANAGEMENT", "NEW;EXIT")
        ' The tree is reloaded so the deleted user's node disappears. The form then returns to
        ' browse with only NEW and EXIT.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            Call clctrl.FillTreeveiewSql(twUsers, "usr", "spGetSQLAgentAgSctylst", 2, "Users", sqlConncnConCCDEx, 0)
        Else
            Call clctrl.FillTreeveiewOledb(twUsers, "usr", "select * from dtAgScty25100", 1, "Users", OledbConnCCDEx3, 0)
        End If
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAgScty25100")
        Me.grbMenuOpt.Enabled = False
        Me.grbSubMenuOpt.Enabled = False
        Me.grdDisplayAgentGroups.Enabled = False
        Me.btnDelQueue1.Enabled = False
        Me.btnNewQueue1.Enabled = False
        Me.twUsers.Enabled = True

    End Sub

    ''' <summary>
    ''' Each menu item forwards to its toolbar handler, so a menu click and a toolbar click share
    ''' one code path. Both exit items close the form.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        tstbNew_Click(sender, e)
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        tstbEdit_Click(sender, e)
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        tstbSave_Click(sender, e)
    End Sub

    Private Sub CancelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripMenuItem.Click
        tstbCancel_Click(sender, e)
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
    ''' Walks the display list by index and selects the same index in the key list, so the two lists
    ''' must stay the same length and in the same order. A pair is appended only when its display
    ''' text is not already selected. Example: display {"A","B"}, keys {"1","2"}, with "A" already
    ''' selected, appends only "B" and "2".
    ''' </summary>
    Private Sub cmdAddAllFieldClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAllMenuOptions.Click
        Try

            Dim i As Integer
            For i = 0 To (Me.lstDisplayMenuOptions.Items.Count - 1)
                ' If the key list is shorter, setting its SelectedIndex throws. The catch logs it,
                ' and pairs added before that index stay in the lists.
                If (Me.lstDisplayMenuOptions.Items.Count > 0 And Me.lstKeyOptMenuOptions.Items.Count > 0) Then
                    Me.lstDisplayMenuOptions.SelectedIndex = i
                    Me.lstKeyOptMenuOptions.SelectedIndex = i
                    If CheckIfFieldSelectedExist(Me.lstSelectedDisplayMenuOptions, Me.lstDisplayMenuOptions.Text.Trim) = False Then
                        Call Me.lstSelectedDisplayMenuOptions.Items.Add(Me.lstDisplayMenuOptions.Text.Trim)
                        Call Me.lstSelectedKeyOptMenuOptions.Items.Add(Me.lstKeyOptMenuOptions.Text.Trim)

                    End If

                End If
            Next
        Catch ex As Exception
            ' Errors are written with code 640001 to Logfile.txt in the current directory and are
            ' not shown to the user.
            Call UpdateLog("Error 640001 " + ex.Message, CurDir().Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Fills two index-aligned list boxes: descriptions go in lstDisplay and the matching keys in
    ''' lstKeyOptions. A row is added only when its grp is non-empty, one of the profile names
    ''' matches one of its tags, and its trimmed description is non-blank. The stored-procedure path
    ''' returns before the OLE DB query, so only one source is read per call. Errors are logged with
    ''' code 681001, and the lists keep whatever was added before the failure.
    ''' </summary>
    Public Sub DisplayListViewMenuOptions(ByVal dlvGroupOptionsTag As String, ByVal lstDisplay As System.Windows.Forms.ListBox, ByVal lstKeyOptions As System.Windows.Forms.ListBox)

        Dim blnTagExist As Boolean
        Dim vstrProfileName As String
        Dim i As Integer

        Dim strDelimitedTagProfileString() As String
        ' Split with a limit of -1 keeps every piece: "Sup,Admin" gives {"Sup","Admin"}, and an
        ' empty tag string gives one empty name, which matches nothing, so the lists stay empty.
        strDelimitedTagProfileString = Split(dlvGroupOptionsTag.Trim, ",", -1, vbBinaryCompare)
        Dim cmdDataFromDB As OdbcCommand
        Dim drConnFromDB As OdbcDataReader
        Dim cmdDataFromDBoleDb As OleDb.OleDbCommand
        Dim drConnFromDBoleDb As OleDb.OleDbDataReader
        Dim strSqlCmd As String
        strSqlCmd = ""
        Dim strSqlCmdSql As String
        strSqlCmdSql = ""
        Dim intItems As Integer
        intItems = 0
        Dim vintIdOptn As Integer
        Dim vintIdTp As Integer
        Dim strImgIdx As Long
        Dim strdsc As String
        Dim strKeyOpt As String
        Dim ostrtagPrfleMn As String
        Dim intPosprfleMn As Integer
        Dim intLine As Integer

        intLine = 1
        Dim intResult As Integer
        intResult = 20

        ' Both lists are cleared first, so repeated calls replace the lists rather than append to
        ' them.
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        Try
            Try


                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intResult = 443
                    strSqlCmdSql = "{call spGetSQLSpdtMnOpgr95001Lst}"
                    ' The command runs on the shared ODBC connection, which is opened here and
                    ' closed on both the success and the error route. If that connection is
                    ' already open, Open throws and the catch closes it.
                    cmdDataFromDB = New OdbcCommand(strSqlCmdSql, ModuloConexion.sqlConncnConCCDEx)
                    cmdDataFromDB.CommandType = CommandType.StoredProcedure

                    Try
                    Catch exc As Exception
                    End Try

                    Try

                        sqlConncnConCCDEx.Open()
                        drConnFromDB = cmdDataFromDB.ExecuteReader
                        intResult = 4

                        If drConnFromDB.HasRows Then
                            intResult = 9
                            Do While drConnFromDB.Read()
                                ' Rows with an empty grp are skipped entirely and never reach the
                                ' tag test.
                                If Not String.IsNullOrEmpty(drConnFromDB("grp").ToString()) Then
                                    intItems = intItems + 1

                                    ' A DBNull column turns into an empty string through ToString,
                                    ' so the default is taken before CType could fail on DBNull.
                                    If Not String.IsNullOrEmpty(drConnFromDB("dsc").ToString()) Then
                                        strdsc = CType(drConnFromDB("dsc"), String)
                                    Else
                                        strdsc = ""
                                    End If

                                    If Not String.IsNullOrEmpty(drConnFromDB("ImgIdx").ToString()) Then
                                        strImgIdx = CType(drConnFromDB("ImgIdx"), Long)
                                    Else
                                        strImgIdx = 0
                                    End If

                                    ' A missing key becomes "0", so a shown row always has a key
                                    ' entry and the two lists keep equal counts.
                                    If Not String.IsNullOrEmpty(drConnFromDB("KeyOpt").ToString()) Then
                                        strKeyOpt = CType(drConnFromDB("KeyOpt"), String)
                                    Else
                                        strKeyOpt = "0"
                                    End If

                                    If Not String.IsNullOrEmpty(drConnFromDB("idopt").ToString()) Then
                                        vintIdOptn = CType(drConnFromDB("idopt"), Integer)
                                    Else
                                        vintIdOptn = 0
                                    End If

                                    If Not String.IsNullOrEmpty(drConnFromDB("IdTp").ToString()) Then
                                        vintIdTp = CType(drConnFromDB("IdTp"), Integer)
                                    Else
                                        vintIdTp = 0
                                    End If

                                    ' This path keeps the tag list as stored, while the OLE DB
                                    ' path trims it.
                                    If Not String.IsNullOrEmpty(drConnFromDB("tagPrfle").ToString()) Then
                                        ostrtagPrfleMn = CType(drConnFromDB("tagPrfle"), String)
                                    Else
                                        ostrtagPrfleMn = ""
                                    End If
                                    blnTagExist = False
                                    For i = 0 To UBound(strDelimitedTagProfileString)
                                        vstrProfileName = strDelimitedTagProfileString(i)

                                        ' The name must equal one of the row's comma-separated
                                        ' tags, case aside: profile "Sup" does not match a tag
                                        ' of "Supervisor,Admin", and an empty name matches none.
                                        intPosprfleMn = If(TagListContains(ostrtagPrfleMn, vstrProfileName), 1, 0)
                                        If intPosprfleMn > 0 Then
                                            blnTagExist = True
                                            Exit For

                                        End If
                                    Next
                                    If blnTagExist = True Then
                                        ' A blank description skips both list adds together, which
                                        ' keeps the display and key lists aligned.
                                        If strdsc.Trim <> "" Then
                                            Call lstDisplay.Items.Add(strdsc.Trim)
                                            Call lstKeyOptions.Items.Add(strKeyOpt.Trim)
                                        End If
                                    End If

                                End If
                            Loop
                        End If
                        ModuloConexion.sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        ModuloConexion.sqlConncnConCCDEx.Close()
                        Call UpdateLog("Error 681001 " + ex.Message, CurDir().Trim + "\Logfile.txt")

                    End Try
                    intResult = 450
                    ' The sub returns here whether the procedure call succeeded or failed, so the
                    ' OLE DB query below never runs on this path.
                    Exit Sub

                End If   'm_gvintWorkingStoreProc_Enabled =1

                ' The OLE DB rows come ordered by idord, so the list follows that column. The
                ' stored-procedure order is whatever the procedure returns.
                strSqlCmd = "select * from dtMnOpgr95001 order by idord"
                Try
                    ' A fresh OleDbConnection replaces the shared OledbConnCCDEx1 field on every
                    ' call, built from gStrConnectionStringDB1.
                    ModuloConexion.OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                cmdDataFromDBoleDb = New OleDb.OleDbCommand(strSqlCmd, ModuloConexion.OledbConnCCDEx1)
                cmdDataFromDBoleDb.CommandType = CommandType.Text
                Try
                    ModuloConexion.OledbConnCCDEx1.Open()
                    drConnFromDBoleDb = cmdDataFromDBoleDb.ExecuteReader
                    intResult = 4

                    If drConnFromDBoleDb.HasRows Then
                        intResult = 9
                        Do While drConnFromDBoleDb.Read()
                            If Not String.IsNullOrEmpty(drConnFromDBoleDb("grp").ToString()) Then
                                intItems = intItems + 1

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("dsc").ToString()) Then
                                    strdsc = CType(drConnFromDBoleDb("dsc"), String)
                                Else
                                    strdsc = ""
                                End If

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("ImgIdx").ToString()) Then
                                    strImgIdx = CType(drConnFromDBoleDb("ImgIdx"), Long)
                                Else
                                    strImgIdx = 0
                                End If

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("KeyOpt").ToString()) Then
                                    strKeyOpt = CType(drConnFromDBoleDb("KeyOpt"), String)
                                Else
                                    strKeyOpt = "0"
                                End If

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("idopt").ToString()) Then
                                    vintIdOptn = CType(drConnFromDBoleDb("idopt"), Integer)
                                Else
                                    vintIdOptn = 0
                                End If

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("IdTp").ToString()) Then
                                    vintIdTp = CType(drConnFromDBoleDb("IdTp"), Integer)
                                Else
                                    vintIdTp = 0
                                End If

                                If Not String.IsNullOrEmpty(drConnFromDBoleDb("tagPrfle").ToString()) Then
                                    ostrtagPrfleMn = drConnFromDBoleDb("tagPrfle").ToString.Trim
                                Else
                                    ostrtagPrfleMn = ""
                                End If
                                blnTagExist = False
                                For i = 0 To UBound(strDelimitedTagProfileString)
                                    vstrProfileName = strDelimitedTagProfileString(i)

                                    ' The tag test matches the stored-procedure path, so both
                                    ' sources filter rows the same way.
                                    intPosprfleMn = If(TagListContains(ostrtagPrfleMn, vstrProfileName), 1, 0)
                                    If intPosprfleMn > 0 Then
                                        blnTagExist = True
                                        Exit For

                                    End If
                                Next
                                If blnTagExist = True Then
                                    If strdsc.Trim <> "" Then
                                        Call lstDisplay.Items.Add(strdsc.Trim)
                                        Call lstKeyOptions.Items.Add(strKeyOpt.Trim)
                                    End If
                                End If

                            End If
                        Loop
                    End If

                    ' The connection is closed before the reader. On error only the connection is
                    ' closed before logging.
                    ModuloConexion.OledbConnCCDEx1.Close()
                    drConnFromDBoleDb.Close()
                Catch ex As Exception
                    ModuloConexion.OledbConnCCDEx1.Close()
                    Call UpdateLog("Error 681001 " + ex.Message, CurDir().Trim + "\Logfile.txt")

                End Try
            Catch ex As Exception
                ' The outer handlers log any failure outside the inner blocks with the same code,
                ' 681001.
                Call UpdateLog("Error 681001 " + ex.Message, CurDir().Trim + "\Logfile.txt")

            End Try
        Catch ex As Exception
            Call UpdateLog("Error 681001 " + ex.Message, CurDir().Trim + "\Logfile.txt")
        End Try

    End Sub


End Class
