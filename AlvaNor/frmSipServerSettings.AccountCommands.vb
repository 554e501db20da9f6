' Commands of the SIP account screen. Save and Delete hand the work to SaveSipAccount and
' DeleteSipAccount, and on success both leave the form in the same idle state: the controls bound
' to dtSpSrvr92101 are cleared and disabled, the account tree is enabled again, and the toolbar
' and menu offer only NEW and EXIT. Picking a tree node loads that account and its dial plan, then
' offers EDIT and DELETE. The SIP user grid is searched either by querying it again with a filter
' or by moving the grid to a matching row through ClassDataControles.BuscarDataView. A timer
' refreshes the grid once the user editor has set both refresh flags.
Partial Public Class frmSipServerSettings

    Private Sub tstbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbSave.Click, SaveToolStripMenuItem.Click
        ' When SaveSipAccount returns False, the handler leaves at once, so the form stays in edit
        ' mode with its toolbar and menu unchanged.
        If Not SaveSipAccount(Me, dsSpSrvr92101, twSipAccount, txtSipAccount, txtDialPlan, vboolNewDialPlan) Then
            Exit Sub
        End If
        ' This flag is raised only after a save succeeds.
        vboolTempvExecutingChangeInSIPAccount = True

        fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        twSipAccount.Enabled = True
    End Sub

    Private Sub tstbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.Click, CancelToolStripMenuItem.Click
        ' Unlike Save and Delete, Cancel does not clear the controls. It only disables them, so
        ' the account still shown can be edited or deleted again.
        vboolCancelingAction = True
        SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
        SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "NEW;EDIT;DELETE;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        twSipAccount.Enabled = True
    End Sub

    Private Sub tstbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbDelete.Click, DeleteToolStripMenuItem.Click
        ' With no account name shown there is nothing to delete, and no confirmation is asked.
        If txtSipAccount.Text.Trim = "" Then
            Exit Sub
        End If
        If MsgBox("Are you sure to delete the selected record. Please confirm. ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deleting record.") = MsgBoxResult.No Then
            Exit Sub
        End If
        DeleteSipAccount(Me, dsSpSrvr92101, twSipAccount, txtSipAccount.Text)

        fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
        SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        twSipAccount.Enabled = True
    End Sub

    Private Sub tstbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.Click, ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The root node "SIP Domain" and nodes with empty text load nothing.
    ''' </summary>
    Private Sub twSipAccount_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles twSipAccount.AfterSelect
        Try
            If e.Node.Text <> "" And e.Node.Text.Trim <> "SIP Domain" Then
                DisplaySipAccount(Me, dsSpSrvr92101, txtSipAccount, e.Node.Text)
                ' The dial plan box is filled from EditDialPlan for the account that
                ' DisplaySipAccount has just put in txtSipAccount, so these two calls must stay in
                ' this order.
                Me.txtDialPlan.Text = EditDialPlan(Me.txtSipAccount.Text)
                SetearToolBarPrincipal(Me.tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
                SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "NEW;EDIT;DELETE;EXIT")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the shown account as the default one (dtCfCfgn35001.SpAccntDef), which Load opens.
    ''' </summary>
    Private Sub btnSetSipDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSipDefault.Click
        SetSipAccountDefault(txtSipAccount.Text)
    End Sub

    ''' <summary>
    ''' A new dial plan is typed after the ones shown, separated by "|".
    ''' </summary>
    Private Sub btnNewDialPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDialPlan.Click
        vboolNewDialPlan = True
        AddDialPlan(txtDialPlan)
    End Sub

    Private Sub btnEditDialPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDialPlan.Click
        txtDialPlan.Text = EditDialPlan(txtSipAccount.Text)
    End Sub

    ''' <summary>
    ''' A blank box passes; an address fnEvaluateIpAddr rejects keeps the focus in the box. No check
    ''' is made once the pointer has been on Exit or Cancel (or Domain Name was clicked), so these
    ''' can still close the form; nothing sets that flag back.
    ''' </summary>
    Private Sub txtEditSIPProxy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEditSIPProxy.Validating, txtEditOutBoundProxy.Validating
        If vboolDoNotCauseValidationEditSIPProxy Then
            Exit Sub
        End If
        Dim txtProxy As TextBox = CType(sender, TextBox)
        ' AndAlso stops a blank box from reaching fnEvaluateIpAddr.
        If txtProxy.Text.Trim <> "" AndAlso fnEvaluateIpAddr(txtProxy.Text.Trim) = False Then
            MsgBox("Invalid IP Address")
            ' Setting e.Cancel keeps the focus in the proxy box until its address passes or is
            ' cleared.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the SIP user grid once the user editor (frmSipUserDetails) has saved.
    ''' </summary>
    Private Sub TimerRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefresh.Tick
        ' A refresh needs both flags. The timer turns itself off after one refresh, so something
        ' must enable it again before the next edit.
        If vboolRefreshAfterSipUserEdit Then
            If vboolRetorningRefreshAfterSipUserEdit Then
                vboolRefreshAfterSipUserEdit = False
                vboolRetorningRefreshAfterSipUserEdit = False
                StartQuerySipUserDetails("")
                TimerRefresh.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' With "use filter" the grid is queried again on the value; else the grid moves to the first
    ''' row whose column equals it.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If cmbSearchBy.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' A search value is only required for the find-a-row mode. With the filter on, even a
        ' blank value is passed to StartQuerySipUserDetails.
        If chkUseFilter.Checked = False And cmbSearchParams.Text = "" Then
            MsgBox("Must to select the correct parameter", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The hidden combo holds column names at the same indexes as the captions in cmbSearchBy.
        ' Matching the index makes its Text the column to search.
        varComboIndicesReales(0).SelectedIndex = cmbSearchBy.SelectedIndex
        If chkUseFilter.Checked = True Then
            StartQuerySipUserDetails(cmbSearchParams.Text.Trim)
            Exit Sub
        End If
        Try
            clctrl = New ClassDataControles
            ' The upper-cased column name becomes the view's sort key, and Find matches against
            ' that key. A column the view lacks makes BuscarDataView return False, the same as a
            ' miss.
            If clctrl.BuscarDataView(varComboIndicesReales(0).Text.Trim.ToUpper, cmbSearchParams.Text, dv(0), dtb(0), dgrdSipUsers) = False Then
                ' With auto-search on, a miss shows no message.
                If chkAutoSearch.Checked = False Then
                    MsgBox("Record not found.")
                End If
            ElseIf chkAutoSearch.CheckState <> CheckState.Checked Then
                dgrdSipUsers.Focus()
            End If
            ' The value is added to the dropdown upper-cased after every search, found or not,
            ' with no check for duplicates.
            cmbSearchParams.Items.Add(cmbSearchParams.Text.ToUpper.Trim)
        Catch ex As Exception
            UpdateLog("Error 3901000 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        StartQuerySipUserDetails("")
    End Sub

    Private Sub cmbSearchParams_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSearchParams.KeyDown
        ' Enter or Tab with text present runs the same path as the Find button, which receives the
        ' key event as its EventArgs.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If cmbSearchParams.Text.Trim <> "" Then
                btnFind_Click(sender, e)
            End If
        End If
    End Sub

End Class
