' Gives the user manager form's fields their keyboard and change behaviour. Most KeyDown handlers
' share one routine: Up, Down or Enter moves focus forward through the form's tab order to the
' next control that can take focus and is a tab stop. A few fields react to Enter alone and leave
' the arrow keys to the control. Paired CheckedChanged and TextChanged handlers keep three
' checkboxes and three text boxes in step as "1"/"0" flags, so setting either side, from code or
' by hand, updates the other. KeyPress filters on the phone fields and txtNivel limit typed
' characters to digits, '.' and control keys, and a few handlers copy a value from one control
' into another.
Partial Public Class frmUserManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps lstKeyOptProgramOptions selected at the same position as lstDisplayProgramOptions. The
    ''' two are therefore used as parallel lists: they must hold matching entries in the same order,
    ''' and the key list needs at least as many items as the display list.
    ''' </summary>
    Private Sub lstDisplayProgramOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisplayProgramOptions.SelectedIndexChanged
        ' With an empty key list, any index from 0 up would be out of range, so the copy is
        ' skipped until the key list has been filled.
        If lstKeyOptProgramOptions.Items.Count > 0 Then
            ' Selecting the third display entry (index 2) selects the third key entry. When the
            ' display list loses its selection, -1 is copied across and the key list's selection
            ' is cleared too.
            lstKeyOptProgramOptions.SelectedIndex = lstDisplayProgramOptions.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Writes the agent-id flag as "1" or "0" into txtEnbldQId, whose TextChanged handler sets this
    ''' checkbox back. The round trip stops because assigning a CheckBox the value it already has
    ''' raises no further CheckedChanged.
    ''' </summary>
    Private Sub chkUseQueueAgentId_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseQueueAgentId.CheckedChanged
        If chkUseQueueAgentId.Checked = True Then
            txtEnbldQId.Text = "1"
        Else
            txtEnbldQId.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Same "1"/"0" mirroring for the queue user pin, paired with txtEnbldQpin_TextChanged below.
    ''' </summary>
    Private Sub chkUseQueueUserPin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseQueueUserPin.CheckedChanged
        If chkUseQueueUserPin.Checked = True Then
            txtEnbldQpin.Text = "1"
        Else
            txtEnbldQpin.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Turns the stored flag back into the checkbox state, so loading txtEnbldQId from data also
    ''' sets chkUseQueueAgentId.
    ''' </summary>
    Private Sub txtEnbldQId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnbldQId.TextChanged
        ' The text is trimmed before the compare, so " 1 " checks the box, and the checkbox
        ' handler then rewrites the text as "1". Any other text unchecks it. On a checked box, "2"
        ' therefore becomes "0" through the checkbox handler. On a box that is already unchecked,
        ' "2" stays "2", because Checked does not change and no rewrite follows.
        If txtEnbldQId.Text.Trim() = "1" Then
            chkUseQueueAgentId.Checked = True
        Else
            chkUseQueueAgentId.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Text-to-checkbox side of the queue user pin pair, with the same trimming and "1"/"0"
    ''' normalising as txtEnbldQId_TextChanged.
    ''' </summary>
    Private Sub txtEnbldQpin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnbldQpin.TextChanged
        If txtEnbldQpin.Text.Trim() = "1" Then
            chkUseQueueUserPin.Checked = True
        Else
            chkUseQueueUserPin.Checked = False
        End If
    End Sub



    ''' <summary>
    ''' Stores the disposition checkbox as "1" or "0" in txtDispPym and works as a pair with
    ''' txtDispPym_TextChanged.
    ''' </summary>
    Private Sub chkEnabledDisposition_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabledDisposition.CheckedChanged
        If chkEnabledDisposition.Checked = True Then
            txtDispPym.Text = "1"
        Else
            txtDispPym.Text = "0"
        End If
    End Sub


    ''' <summary>
    ''' Reverse direction for txtDispPym: a trimmed "1" checks chkEnabledDisposition, and any other
    ''' text, including an empty box, unchecks it.
    ''' </summary>
    Private Sub txtDispPym_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDispPym.TextChanged
        If txtDispPym.Text.Trim() = "1" Then
            chkEnabledDisposition.Checked = True
        Else
            chkEnabledDisposition.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Moves focus on Enter only. Up and Down fall through this handler untouched, so the combo box
    ''' keeps its own arrow-key behaviour.
    ''' </summary>
    Private Sub cmbPayment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The search below only runs when the form has child controls to move between.
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            ' Down sets goForward on the line above and Enter or Up set it here, so it is True
            ' whenever the Enter branch below reads it.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True
            If e.KeyCode = Keys.Enter Then

                ' The search starts from the form's active control and walks the tab order from
                ' there.
                Dim NextControl As Control = Me.ActiveControl
                Do
                    ' Each pass asks the form for the control that follows the previous candidate
                    ' in tab order; a goForward of True walks forward.
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    ' A Nothing result, a control that cannot take focus or one with TabStop off
                    ' fails this test. The loop then keeps stepping, and it focuses a candidate
                    ' and leaves only when all three tests pass.
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub cmbPayment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Up, Down and Enter each move focus to the next tab stop; any other key is passed to the text
    ''' box unchanged.
    ''' </summary>
    Private Sub txtCommisionByAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                ' Down already set goForward to True above, and this line sets it for Enter and
                ' Up. Each of the three keys therefore steps forward through the tab order, and
                ' none of them moves backward.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                ' The candidate starts at the form's active control and is replaced on every pass,
                ' so each GetNextControl call continues from the last control that was passed
                ' over.
                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtCommisionByAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' One-way link: optAmountPayment takes the checked state of chkTppymAm, and nothing in this
    ''' class copies changes to optAmountPayment back to the checkbox.
    ''' </summary>
    Private Sub chkTppymAm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTppymAm.CheckedChanged
        optAmountPayment.Checked = chkTppymAm.Checked
    End Sub

    ''' <summary>
    ''' On txtUserId, Up, Down or Enter jumps to the next control that can take focus, using the
    ''' same forward-only walk as the other field handlers.
    ''' </summary>
    Private Sub txtUserId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserId.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtUserId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserId.TextChanged

    End Sub

    ''' <summary>
    ''' Same forward walk for txtPassword. e.Handled is left False, so the key itself is not
    ''' suppressed by this handler.
    ''' </summary>
    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    ''' <summary>
    ''' On cmbType, Up and Down move focus as well as Enter, unlike cmbPayment and cmbUserGroup,
    ''' which respond to Enter alone.
    ''' </summary>
    Private Sub cmbType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbType.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' For OptGroupingType1, the arrow keys and Enter all pass focus to the next tab stop.
    ''' </summary>
    Private Sub OptGroupingType1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OptGroupingType1.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' OptGroupingType2 uses the same walk as OptGroupingType1, so either grouping option passes
    ''' focus forward on Up, Down or Enter.
    ''' </summary>
    Private Sub OptGroupingType2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OptGroupingType2.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' cmbUserGroup reacts to Enter only and leaves Up and Down to the combo box.
    ''' </summary>
    Private Sub cmbUserGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbUserGroup.KeyDown
        If Me.Controls.Count <> 0 Then


            If e.KeyCode = Keys.Enter Then

                ' goForward is worked out inside the Enter branch, where the key is always Enter,
                ' so the next line always makes it True.
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True


                ' Stepping starts from the form's active control and ends at the first candidate
                ' that is not Nothing, can take focus and is a tab stop.
                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub cmbUserGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserGroup.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Key handling for the agent-id checkbox: Up, Down or Enter passes focus forward. The "1"/"0"
    ''' mirroring is done by its CheckedChanged handler, not here.
    ''' </summary>
    Private Sub chkUseQueueAgentId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseQueueAgentId.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same focus walk for the user-pin checkbox; its flag text is kept by
    ''' chkUseQueueUserPin_CheckedChanged, not by this handler.
    ''' </summary>
    Private Sub chkUseQueueUserPin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseQueueUserPin.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' For txtQueueAgentId, the arrow keys and Enter advance focus to the next tab stop.
    ''' </summary>
    Private Sub txtQueueAgentId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQueueAgentId.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtQueueAgentId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQueueAgentId.TextChanged

    End Sub

    ''' <summary>
    ''' For txtQueueUserPin, Up, Down or Enter move focus forward in tab order.
    ''' </summary>
    Private Sub txtQueueUserPin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQueueUserPin.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtQueueUserPin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQueueUserPin.TextChanged

    End Sub

    Private Sub txtDescripcion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Same routine as txtNivel_KeyDown1 further down: each of Up, Down and Enter steps forward to
    ''' the next focusable tab stop.
    ''' </summary>
    Private Sub txtNivel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtNivel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' For txtFullName, the forward focus walk runs on Up, Down or Enter.
    ''' </summary>
    Private Sub txtFullName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFullName.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies every edit of the full name into txtsalesmanname, so that field follows the full name
    ''' as it is typed; clearing this box clears it as well.
    ''' </summary>
    Private Sub txtFullName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFullName.TextChanged
        txtsalesmanname.Text = txtFullName.Text

    End Sub

    ''' <summary>
    ''' For txtIdEmployee, Up, Down or Enter moves focus to the next tab stop.
    ''' </summary>
    Private Sub txtIdEmployee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdEmployee.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' A change to the employee id copies txtFullName into txtsalesmanname, not the id itself. The
    ''' salesman name therefore stays equal to the full name whichever of the two fields is edited.
    ''' </summary>
    Private Sub txtIdEmployee_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdEmployee.TextChanged
        txtsalesmanname.Text = txtFullName.Text
    End Sub

    ''' <summary>
    ''' txtAddress moves focus on Enter only, so Up and Down stay with the text box.
    ''' </summary>
    Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            ' goForward becomes True for Enter before the branch, and Enter is the only case that
            ' reads it.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True
            If e.KeyCode = Keys.Enter Then

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If


        End If
    End Sub

    Private Sub txtAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress.TextChanged

    End Sub

    ''' <summary>
    ''' For txtPhone, Up, Down or Enter passes focus forward.
    ''' </summary>
    Private Sub txtPhone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Limits typed phone characters. A key is let through only if it is a digit, a '.', or a
    ''' control character such as Backspace; anything else is marked handled and never reaches the
    ''' box.
    ''' </summary>
    Private Sub txtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhone.KeyPress
        Dim Letra As Boolean = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)

        ' Example: "5" passes the digit test and Backspace passes as a control character. A "-",
        ' "+", a space or a letter fails all three tests and is dropped. Char.IsDigit also accepts
        ' other Unicode decimal digits, not only 0 to 9.
        If (Not Char.IsDigit(e.KeyChar)) And (Not e.KeyChar = ".") And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.TextChanged

    End Sub

    ''' <summary>
    ''' For txtMobilephone, Up, Down or Enter moves focus to the next tab stop.
    ''' </summary>
    Private Sub txtMobilephone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMobilephone.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtPhone: digits, '.' and control characters are let through, and everything
    ''' else is swallowed.
    ''' </summary>
    Private Sub txtMobilephone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobilephone.KeyPress
        Dim Letra As Boolean = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)

        ' Each character is judged on its own, so the filter places no limit on how many '.' are
        ' typed or where they appear.
        If (Not Char.IsDigit(e.KeyChar)) And (Not e.KeyChar = ".") And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtMobilephone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMobilephone.TextChanged

    End Sub

    ''' <summary>
    ''' For txtContactPhone, Up, Down or Enter advances focus.
    ''' </summary>
    Private Sub txtContactPhone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactPhone.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same character filter for the contact phone: a typed "(" or ")" is dropped, while digits and
    ''' Backspace get through.
    ''' </summary>
    Private Sub txtContactPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContactPhone.KeyPress
        Dim Letra As Boolean = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)

        If (Not Char.IsDigit(e.KeyChar)) And (Not e.KeyChar = ".") And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtContactPhone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactPhone.TextChanged

    End Sub

    ''' <summary>
    ''' For txtEmail, Up, Down or Enter moves focus forward through the tab order.
    ''' </summary>
    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub

    ''' <summary>
    ''' For txtIdentification, the arrow keys and Enter pass focus to the next tab stop.
    ''' </summary>
    Private Sub txtIdentification_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdentification.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtIdentification_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdentification.TextChanged

    End Sub

    ''' <summary>
    ''' On cmbCabinas, Up and Down move focus along with Enter rather than being left to the combo
    ''' box's own handling in this handler.
    ''' </summary>
    Private Sub cmbCabinas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCabinas.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub cmbCabinas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCabinas.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' On cmbStatus, Up, Down or Enter steps forward to the next control that can take focus.
    ''' </summary>
    Private Sub cmbStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbStatus.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' For txtOvertimeprice, the arrow keys and Enter all move focus forward.
    ''' </summary>
    Private Sub txtOvertimeprice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtOvertimeprice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' optAmountPayment moves on Enter only; goForward is True in that case because Enter is one of
    ''' the keys that set it.
    ''' </summary>
    Private Sub optAmountPayment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True
            If e.KeyCode = Keys.Enter Then

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' optPercentPayment also reacts to Enter alone, so Up and Down are not taken by this handler.
    ''' </summary>
    Private Sub optPercentPayment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True
            If e.KeyCode = Keys.Enter Then

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' For txtCommissionbyPercent, Up, Down or Enter passes focus to the next tab stop.
    ''' </summary>
    Private Sub txtCommissionbyPercent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub txtCommissionbyPercent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Key side of the disposition checkbox: Up, Down or Enter moves focus on, while its "1"/"0"
    ''' flag is kept by chkEnabledDisposition_CheckedChanged.
    ''' </summary>
    Private Sub chkEnabledDisposition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' On cmbCallStatus, the arrow keys and Enter move focus forward.
    ''' </summary>
    Private Sub cmbCallStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub cmbCallStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Up, Down and Enter all move focus forward from this list.
    ''' </summary>
    Private Sub lstSelectedDisplayProgramOptions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSelectedDisplayProgramOptions.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    Private Sub lstSelectedDisplayProgramOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedDisplayProgramOptions.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The Handles clause ties this handler to txtNivel.KeyDown: Up, Down or Enter sends focus to
    ''' the next tab stop.
    ''' </summary>
    Private Sub txtNivel_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNivel.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

    ''' <summary>
    ''' Limits txtNivel to digits, '.' and control keys, so a value such as "2.5" can be typed but
    ''' letters cannot.
    ''' </summary>
    Private Sub txtNivel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNivel.KeyPress
        Dim Letra As Boolean = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)


        ' Only the single typed character is checked, never the text around it, so the box content
        ' is not validated as a number here.
        If (Not Char.IsDigit(e.KeyChar)) And (Not e.KeyChar = ".") And (Not Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For txtDescripcion, Up, Down or Enter moves focus forward to the next control that can take
    ''' focus.
    ''' </summary>
    Private Sub txtDescripcion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescripcion.KeyDown
        If Me.Controls.Count <> 0 Then
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then

                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim NextControl As Control = Me.ActiveControl
                Do
                    NextControl = Me.GetNextControl(NextControl, goForward)
                    If NextControl IsNot Nothing AndAlso NextControl.CanFocus AndAlso NextControl.TabStop Then
                        NextControl.Focus()
                        Exit Do
                    End If
                Loop
            End If

        End If
    End Sub

End Class
