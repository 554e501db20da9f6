Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmContacts

    ''' <summary>
    ''' Load sets up the form in this order: it reads the data path, builds the connection strings,
    ''' opens the ODBC connection (only in stored-procedure mode), fills the group and agent combos,
    ''' then puts the form in browse state.
    ''' </summary>
    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' End stops the whole application at once when no data path is configured.
        CCDExVariables.varRutaDatos = ConnModule.vLoadRuta()
        If CCDExVariables.varRutaDatos = "" Then
            End
        End If
        SetConnectionString()
        ' Both flags must equal 1 to take the stored-procedure path; any other pair, such as 1 and
        ' 0, falls through to OLE DB. The same test picks the path in every data handler below.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        End If
        ' Each load starts with a new dataset; DisplayContactInfRemote creates one only when this
        ' field is still Nothing.
        Me.dsCtMstr10101 = New DataSet
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' In stored-procedure mode the SQL text argument is empty and the mode is 2, while the
            ' OLE DB branch passes a full select with mode 1.
            Call clctrl.FillComboSqlSp(Me.cmbAcdGroup, "GrpNm", "", 2, "dtAcAGrp55106", sqlConncnConCCDEx, 0)
            Call clctrl.FillComboSqlSp(Me.cmbAcdAgent, "slsmn", "", 2, "dtAgScty25100", sqlConncnConCCDEx, 0)
        Else
            Call clctrl.FillComboSqlOledb(Me.cmbAcdGroup, "GrpNm", "select * from dtAcAGrp55106", 1, OledbConnCCDEx3, 0)
            Call clctrl.FillComboSqlOledb(Me.cmbAcdAgent, "slsmn", "select * from dtAgScty25100", 1, OledbConnCCDEx3, 0)
        End If
        ' Load ends in browse state: the record fields are disabled; Find, New and Import are offered.
        Call SetearToolBarPrincipal(tstGeneral, "NEW;IMPORT;EXIT", 1)
        ' The menu is given the same item list as the toolbar, so both always offer the same
        ' commands.
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "NEW;IMPORT;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtctMstr10101")
    End Sub

    ''' <summary>
    ''' Loads the contact named pName (dtctMstr10101) into the form, found by its phone (key ph).
    ''' </summary>
    Sub DisplayContactInfRemote(ByVal pName As String)
        ' Clearing first keeps fields from the previous contact from surviving when the lookup or
        ' display fills nothing.
        fnClearControlsTableRecursive(Me, "dtctMstr10101")
        ' The trimmed name is resolved to its phone, and that phone then serves as the record key
        ' for the OLE DB display below.
        txtCustomerPhone.Text = CStr(Modgrl.FindIdFieldValueVariantAnyTable("nm", pName.Trim, "ph", "dtctMstr10101"))
        If dsCtMstr10101 Is Nothing Then dsCtMstr10101 = New DataSet
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' No phone value is passed on this path; the call gets only the form, table, dataset,
            ' procedure and connection.
            clctrl.DisplayDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spGetSQLTablesdtctMstr10101", sqlConncnConCCDEx)
        Else
            ' The row is selected by column ph equal to the trimmed phone set just above.
            clctrl.DisplayDataTableOledb(Me, "dtctMstr10101", "*", "ph", txtCustomerPhone.Text.Trim, OledbConnCCDEx3)
        End If
        ' The contact's picture is the file its photo field (Phto) names.
        Me.pictContactImg.Image = Nothing
        ' Because the image was cleared first, an empty photo field leaves the picture box blank
        ' rather than showing the previous contact.
        If Me.txtCustomerPhoto.Text.Trim <> "" Then Me.pictContactImg.ImageLocation = Me.txtCustomerPhoto.Text.Trim
        ' Once a contact is shown, Edit and Delete become available.
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;IMPORT;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "NEW;EDIT;DELETE;IMPORT;EXIT")
    End Sub

    Private Sub tstbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbNew.Click
        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "SAVE;CANCEL;EXIT")
        ' Fields are enabled before being cleared, and focus goes to the phone, which is the
        ' record key checked first on save.
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtctMstr10101")
        Call fnClearControlsTableRecursive(Me, "dtctMstr10101")
        Me.pictContactImg.Image = Nothing
        Me.txtCustomerPhone.Focus()
    End Sub

    Private Sub tstbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbEdit.Click
        ' Unlike New, Edit keeps the loaded values and still allows Delete while editing.
        Call SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "SAVE;CANCEL;EXIT;DELETE")
        Call fnSetEnabledDisableControlsTableRecursive(Me, True, "dtctMstr10101")
    End Sub

    Private Sub tstbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.Click
        ' Fields are disabled but not cleared, so the last loaded contact stays shown.
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;IMPORT;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "NEW;EDIT;DELETE;IMPORT;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtctMstr10101")
    End Sub

    Private Sub tstbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbSave.Click
        Dim ctrlResult As Object
        Dim ctrlResult2 As Boolean

        ' The phone is checked before the general required-field pass, since it is the key used
        ' for the exists check and the write.
        If Me.txtCustomerPhone.Text.Trim = "" Then
            MsgBox("The contact phone can not be empty.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A non-Nothing result means at least one required control is not filled.
        ctrlResult = fnCheckIfCtrlReadyRecursive(Me)
        If Not ctrlResult Is Nothing Then
            MsgBox("Please completed the required fields.")
            ' Execution stops here, so nothing is written until every required control is filled.
            fnResetColorCtrlReadyRecursive(Me)
            Exit Sub
        End If

        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Whether the record already exists decides between update and insert.
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spGetSQLTablesdtctMstr10101", sqlConncnConCCDEx2)
            If ctrlResult2 Then
                ' The exists check above runs on sqlConncnConCCDEx2, but the update or insert runs
                ' on sqlConncnConCCDEx3.
                Call clctrl.UpdateInsertDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spUpdateSQLCtMstrdtctMstr10101", sqlConncnConCCDEx3)
            Else
                Call clctrl.UpdateInsertDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spInsertSQLCtMstrdtctMstr10101", sqlConncnConCCDEx3)
            End If
        Else
            ' A row with ph equal to the trimmed phone means update; no such row means insert. The
            ' check uses OledbConnCCDEx1 and the write uses OledbConnCCDEx2.
            ctrlResult2 = clctrl.GetIfUpdateOrInsertDataTableOledb("dtctMstr10101", "*", "ph", Me.txtCustomerPhone.Text.Trim, OledbConnCCDEx1)
            If ctrlResult2 Then
                Call clctrl.UpdateDataTableOledb(Me, "dtctMstr10101", "P", dsCtMstr10101, OledbConnCCDEx2)
            Else
                Call clctrl.InsertDataTableOledb(Me, "dtctMstr10101", dsCtMstr10101, OledbConnCCDEx2)
            End If
        End If

        ' After a save the form returns to browse state with empty fields.
        Call fnClearControlsTableRecursive(Me, "dtctMstr10101")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;IMPORT;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "NEW;IMPORT;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtctMstr10101")
    End Sub

    Private Sub tstbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbDelete.Click
        ' Only a No answer stops the delete.
        If MsgBox("Are you sure to delete the selected record. Please confirm. ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then
            Exit Sub
        End If
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The stored-procedure delete gets the form and dataset, while the OLE DB delete below
            ' is keyed only by ph and the trimmed phone.
            Call clctrl.DeleteCtrlDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spDeleteSQLCtMstrdtctMstr10101", sqlConncnConCCDEx2)
        Else
            Call clctrl.DeleteCtrlDataTableOledb("dtctMstr10101", "ph", Me.txtCustomerPhone.Text.Trim, OledbConnCCDEx3)
        End If
        ' After a delete the form ends in the same empty browse state as after a save.
        Call fnClearControlsTableRecursive(Me, "dtctMstr10101")
        Call SetearToolBarPrincipal(Me.tstGeneral, "NEW;IMPORT;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "CONTACT", "NEW;IMPORT;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtctMstr10101")
    End Sub

    Private Sub tstbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Menu items call the toolbar handlers so both share one code path.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' The original sender and event arguments pass through unchanged.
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
    ''' This one handler serves two exit menu items.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        tstbExit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Shows the picture the user picks and keeps its path in the photo field (Phto).
    ''' </summary>
    Private Sub lblAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAddPicture.Click
        ' Cancelling the dialog leaves both the picture and the stored path unchanged.
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The file is loaded immediately for display. Its path is kept in the photo field so a
            ' save stores it, and DisplayContactInfRemote reloads it later through ImageLocation.
            Me.pictContactImg.Image = Image.FromFile(Me.OpenFileDialog1.FileName)
            Me.txtCustomerPhoto.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub

End Class
