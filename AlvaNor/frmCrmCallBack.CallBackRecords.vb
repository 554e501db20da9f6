Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmCrmCallBack

    Public dsCrAtty60100 As DataSet
    Private clctrl As ClassDataControles

    Private Sub frmCrmCallBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' End stops the whole application at once when no data path is configured.
        CCDExVariables.varRutaDatos = ConnModule.vLoadRuta()
        ' In Visual Basic a String equal to Nothing also compares equal to "", so a path that
        ' comes back as Nothing ends the application here as well.
        If CCDExVariables.varRutaDatos = "" Then
            End
        End If
        ' The connection string has to be set before anything below opens or uses a connection.
        SetConnectionString()
        ' The SQL Server stored-procedure path is taken only when both flags equal 1; any other
        ' pair of values falls through to the OLE DB branches. Every handler in this form repeats
        ' this same test.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        End If
        ' This dataset is created once per load, then handed to every display, save and delete
        ' call. Until Load runs it is Nothing.
        Me.dsCrAtty60100 = New DataSet
        clctrl = New ClassDataControles
        Call FillCallBackTree()
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Here the SQL path names only the tables (dtAgScty25100, dtCfstts35108), while the
            ' OLE DB path below passes whole select statements. The owner combo is keyed on slsmn
            ' and the status combo on sttus.
            Call clctrl.FillComboSqlSp(Me.txtOwnerTask, "slsmn", "", 2, "dtAgScty25100", sqlConncnConCCDEx, 0)
            Call clctrl.FillComboSqlSp(Me.cmbStatus, "sttus", "", 2, "dtCfstts35108", sqlConncnConCCDEx, 0)
        Else
            Call clctrl.FillComboSqlOledb(Me.txtOwnerTask, "slsmn", "select * from dtAgScty25100", 1, OledbConnCCDEx3, 0)
            Call clctrl.FillComboSqlOledb(Me.cmbStatus, "sttus", "select prfle,sttus from dtCfstts35108", 1, OledbConnCCDEx3, 0)
        End If
        ' Load ends in browse state: record fields are disabled and only the tree is usable.
        Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "NEW;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtCrAtty60100")
        ' The tree is enabled explicitly after the disable pass, so it can be used to pick a
        ' record.
        Me.TreeViewCallBack.Enabled = True
    End Sub

    ''' <summary>
    ''' One node a call-back, by its id (iddc).
    ''' </summary>
    Private Sub FillCallBackTree()
        ' A fresh ClassDataControles replaces whatever clctrl held, because every caller creates
        ' its own before use.
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Nodes are keyed by iddc under a root titled "Call Backs". AfterSelect matches that
            ' exact title to ignore the root, so the two strings must stay the same.
            Call clctrl.FillTreeveiewSql(TreeViewCallBack, "iddc", "spGetSQLCrAttydtCrAtty60100lst", 2, "Call Backs", sqlConncnConCCDEx, 0)
        Else
            Call clctrl.FillTreeveiewOledb(TreeViewCallBack, "iddc", "select * from dtCrAtty60100", 1, "Call Backs", OledbConnCCDEx3, 0)
        End If
    End Sub

    ''' <summary>
    ''' Selecting a node puts its text into the hidden id field before loading. The SQL branch is
    ''' given the whole form to read the id from, while the OLE DB branch is given the trimmed id as
    ''' the iddc key.
    ''' </summary>
    Private Sub TreeViewCallBack_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewCallBack.AfterSelect
        ' The root node and nodes with empty text load nothing.
        If e.Node.Text <> "" And e.Node.Text.Trim <> "Call Backs" Then
            ' The fields are cleared first, so values from the previously shown call-back cannot
            ' remain where the new record has none.
            Call fnClearControlsTableRecursive(Me, "dtCrAtty60100")
            txtIdDC.Text = e.Node.Text
            clctrl = New ClassDataControles
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                Call clctrl.DisplayDataTableSp(Me, "dtCrAtty60100", "P", dsCrAtty60100, "spGetSQLTablesdtCrAtty60100", sqlConncnConCCDEx)
            Else
                Call clctrl.DisplayDataTableOledb(Me, "dtCrAtty60100", "*", "iddc", Me.txtIdDC.Text.Trim, OledbConnCCDEx3)
            End If
            ' Edit and Delete are offered only once a record has been loaded this way.
            Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
            Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "NEW;EDIT;DELETE;EXIT")
        End If
    End Sub

    Private Sub tstbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbNew.Click
        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "SAVE;CANCEL;EXIT")
        ' The fields are enabled before they are cleared and before focus moves to txtSubject,
        ' because a disabled control cannot take focus.
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtCrAtty60100")
        Call fnClearControlsTableRecursive(Me, "dtCrAtty60100")
        Me.txtSubject.Focus()
        ' Selecting a node while entering data would clear and reload the fields.
        Me.TreeViewCallBack.Enabled = False
    End Sub

    ''' <summary>
    ''' Edit neither clears the fields nor changes txtIdDC. Save therefore finds the existing id and
    ''' takes the update path.
    ''' </summary>
    Private Sub tstbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbEdit.Click
        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "SAVE;CANCEL;EXIT;DELETE")
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtCrAtty60100")
        Me.TreeViewCallBack.Enabled = False
    End Sub

    Private Sub tstbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.Click
        ' Fields are disabled but not cleared, so the last loaded call-back stays shown.
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "NEW;EDIT;DELETE;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtCrAtty60100")
        Me.TreeViewCallBack.Enabled = True
    End Sub

    ''' <summary>
    ''' Save runs in this order: assign an id if none, check the required fields, decide between
    ''' update and insert, write, reload the tree after an insert, then return to browse state.
    ''' </summary>
    Private Sub tstbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbSave.Click
        Dim ctrlResult As Object
        Dim ctrlResult2 As Boolean

        ' The id field is hidden: a new call-back gets the next id number, as a new user does.
        If Me.txtIdDC.Text.Trim = "" Then
            ' A blank id means a new record. A record loaded from the tree already has its id, so
            ' Edit never reaches this line.
            Me.txtIdDC.Text = FindNextIdNumber("iddc", 6)
        End If
        ' A non-Nothing result means at least one required control is not filled.
        ctrlResult = fnCheckIfCtrlReadyRecursive(Me)
        If Not ctrlResult Is Nothing Then
            MsgBox("Please completed the required fields.")
            ' On failure the fields stay enabled and filled, so the user can complete them and
            ' save again.
            fnResetColorCtrlReadyRecursive(Me)
            Exit Sub
        End If

        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Whether the record already exists decides between update and insert.
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableSp(Me, "dtCrAtty60100", "P", dsCrAtty60100, "spGetSQLTablesdtCrAtty60100", sqlConncnConCCDEx2)
            If ctrlResult2 Then
                Call clctrl.UpdateInsertDataTableSp(Me, "dtCrAtty60100", "P", dsCrAtty60100, "spUpdateSQLCrAttydtCrAtty60100", sqlConncnConCCDEx3)
            Else
                Call clctrl.UpdateInsertDataTableSp(Me, "dtCrAtty60100", "P", dsCrAtty60100, "spInsertSQLCrAttydtCrAtty60100", sqlConncnConCCDEx3)
            End If
        Else
            ' On the OLE DB path the existence check is keyed only on the trimmed iddc value.
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableOledb("dtCrAtty60100", "*", "iddc", Me.txtIdDC.Text.Trim, OledbConnCCDEx1)
            If ctrlResult2 Then
                Call clctrl.UpdateDataTableOledb(Me, "dtCrAtty60100", "P", dsCrAtty60100, OledbConnCCDEx2)
            Else
                Call clctrl.InsertDataTableOledb(Me, "dtCrAtty60100", dsCrAtty60100, OledbConnCCDEx2)
            End If
        End If
        If Not ctrlResult2 Then
            ' The tree is reloaded after an insert, so the new call-back appears.
            Call FillCallBackTree()
        End If

        ' After a save the form returns to browse state with empty fields.
        Call fnClearControlsTableRecursive(Me, "dtCrAtty60100")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "NEW;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtCrAtty60100")
        Me.TreeViewCallBack.Enabled = True
    End Sub

    ''' <summary>
    ''' The delete uses the id currently in txtIdDC, so the record that was last loaded is the one
    ''' removed.
    ''' </summary>
    Private Sub tstbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbDelete.Click
        ' Only a No answer stops the delete.
        If MsgBox("Are you sure to delete the selected record. Please confirm. ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then
            Exit Sub
        End If
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            Call clctrl.DeleteCtrlDataTableSp(Me, "dtCrAtty60100", "P", dsCrAtty60100, "spDeleteSQLCrAttydtCrAtty60100", sqlConncnConCCDEx2)
        Else
            ' The OLE DB delete is keyed on the trimmed iddc value, the same key that display and
            ' save use.
            Call clctrl.DeleteCtrlDataTableOledb("dtCrAtty60100", "iddc", Me.txtIdDC.Text.Trim, OledbConnCCDEx3)
        End If
        ' The tree is reloaded so the deleted call-back disappears.
        Call FillCallBackTree()
        Call fnClearControlsTableRecursive(Me, "dtCrAtty60100")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CALL BACK", "NEW;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtCrAtty60100")
        Me.TreeViewCallBack.Enabled = True
    End Sub

    Private Sub tstbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Menu items call the toolbar handlers so both share one code path.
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

    ''' <summary>
    ''' Both exit menu items share this one handler.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        tstbExit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter, Up or Down moves focus to the next tab stop.
    ''' </summary>
    Private Sub txtCallBack_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactPhone.KeyDown, txtIdDC.KeyDown, txtOwnerTask.KeyDown, txtRelatedToContactName.KeyDown, txtRelatedToName.KeyDown
        ' The key handling runs only when the form has child controls to move between.
        If Me.Controls.Count <> 0 Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim NextControl As Control = Me.ActiveControl
                Do
                    ' When the end of the tab order is reached, GetNextControl returns Nothing.
                    ' Passing Nothing back in starts again from the first control, so the search
                    ' wraps around the form.
                    NextControl = Me.GetNextControl(NextControl, True)
                    ' Controls that cannot take focus or are not tab stops are skipped. For
                    ' example, a disabled field next in line is passed over for the one after it.
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If
        End If
    End Sub

    Private Sub txtCallBack_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdDC.TextChanged, txtNote.TextChanged, txtOwnerTask.SelectedIndexChanged, txtRelatedToContactName.TextChanged, txtRelatedToName.TextChanged

    End Sub

End Class
