Partial Public Class frmSipSettingslte

    Private Sub tstbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbSave.Click, SaveToolStripMenuItem.Click
        ' When SaveSipAccount returns False, the form keeps its values and edit state, so the user
        ' can correct them and save again; the reset below runs only after a successful save.
        If Not SaveSipAccount(Me, dsSpSrvr92101, twSipAccount, txtSipAccount, txtDialPlan, vboolNewDialPlan) Then
            Exit Sub
        End If
        ' This flag is set only on the successful path, after the save has returned True.
        vboolExecutingChangeInSIPAccount = True

        Call fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        twSipAccount.Enabled = True
    End Sub

    Private Sub tstbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbDelete.Click, DeleteToolStripMenuItem.Click
        ' With no account loaded, Delete returns before asking, so nothing changes.
        If txtSipAccount.Text.Trim = "" Then Exit Sub
        ' Answering No leaves the record and the toolbar as they were.
        If MsgBox("Are you sure to delete the selected record. Please confirm. ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then Exit Sub
        ' The blank check above trims the account name, but the name is passed here as typed.
        DeleteSipAccount(Me, dsSpSrvr92101, twSipAccount, txtSipAccount.Text)

        Call fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        ' The tree is unlocked again so that another account can be picked after the delete.
        twSipAccount.Enabled = True
    End Sub

    Private Sub tstbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.Click, ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting an account shows it, with its dial plans; the root node "SIP Domain" loads nothing.
    ''' </summary>
    Private Sub twSipAccount_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles twSipAccount.AfterSelect
        ' An error while showing the account is swallowed, so the toolbar may keep its old buttons
        ' and the fields may be partly filled.
        Try
            ' Blank nodes and the root are ignored, so selecting them neither clears the shown
            ' record nor changes the toolbar.
            If e.Node.Text <> "" And e.Node.Text.Trim <> "SIP Domain" Then
                DisplaySipAccount(Me, dsSpSrvr92101, txtSipAccount, e.Node.Text)
                ' Dial plans are read for the account left in txtSipAccount by DisplaySipAccount,
                ' not directly from the node text.
                txtDialPlan.Text = EditDialPlan(txtSipAccount.Text)
                Call SetearToolBarPrincipal(tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
                Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "NEW;EDIT;DELETE;EXIT")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the shown account as the default one (dtCfCfgn35001.SpAccntDef), which Load opens.
    ''' </summary>
    Private Sub btnSetSipDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSipDefault.Click
        ' The text is passed untrimmed, and a blank box is not checked here.
        SetSipAccountDefault(txtSipAccount.Text)
    End Sub

    ''' <summary>
    ''' A new dial plan is typed after the ones shown, separated by "|".
    ''' </summary>
    Private Sub btnNewDialPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDialPlan.Click
        ' The flag is set before AddDialPlan runs and is handed to SaveSipAccount on the next
        ' save.
        vboolNewDialPlan = True
        AddDialPlan(txtDialPlan)
    End Sub

    Private Sub btnEditDialPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDialPlan.Click
        ' Reloading from the database replaces any dial plan typed but not yet saved.
        txtDialPlan.Text = EditDialPlan(txtSipAccount.Text)
    End Sub

End Class
