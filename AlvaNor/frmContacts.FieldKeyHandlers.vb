Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System
Partial Public Class frmContacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Amount field filter. Only digits, "." and control characters get through. Any other key is
    ''' marked handled, so the text box never receives it.
    ''' </summary>
    Private Sub txtUserDefined9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserDefined9.KeyPress, cmbDebtLimit.KeyPress, txt120daysamt.KeyPress, txt30daysAmt.KeyPress, txt60daysAmt.KeyPress, txt90daysAmt.KeyPress, _
            txtplus120daysamt.KeyPress, txtCurrentAmt.KeyPress, txtTotalAmt.KeyPress, txtBeeperPs.KeyPress, txtCelularPs.KeyPress, txtOfficePhPs.KeyPress, _
            txtResidencialPhPs.KeyPress, txtOtherPhone1.KeyPress, txtExtGrp.KeyPress, txtExtRep.KeyPress, txtUserDefined7.KeyPress, txtUserDefined8.KeyPress
        ' One handler serves eighteen controls, the cmbDebtLimit combo box among them, and it
        ' never reads sender, so each of them gets exactly the same key rule; adding a control to
        ' the Handles list is all it takes to filter it too.
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' Control characters must pass so Backspace and Enter keep working. Char.IsDigit accepts
        ' any Unicode decimal digit, not only 0 to 9.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' Setting Handled in KeyPress drops the character before the control inserts it. For
            ' example, typing 1, a, 2, ".", 5 leaves "12.5": the "a" fails all three tests and is
            ' discarded, while Backspace passes as a control character and still deletes.
            e.Handled = True
        End If
    End Sub

    Private Sub txtUserDefined9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined9.TextChanged, cmbDebtLimit.TextChanged, txt120daysamt.TextChanged, txt30daysAmt.TextChanged, txt60daysAmt.TextChanged, txt90daysAmt.TextChanged, _
            txtplus120daysamt.TextChanged, txtCurrentAmt.TextChanged, txtTotalAmt.TextChanged, txtBeeperPs.TextChanged, txtCelularPs.TextChanged, txtOfficePhPs.TextChanged, _
            txtResidencialPhPs.TextChanged, txtOtherPhone1.TextChanged, txtExtGrp.TextChanged, txtExtRep.TextChanged, txtUserDefined7.TextChanged, txtUserDefined8.TextChanged, _
            txtAccountNo.TextChanged, txtAssistantClient.TextChanged, txtCompanyClient.TextChanged, txtContractNo.TextChanged, txtCustomerID.TextChanged, txtDepartmentClient.TextChanged, _
            txtJobTitleClient.TextChanged, txtNotaVoz.TextChanged, txtOcupationClient.TextChanged, txtPositionClient.TextChanged, txtProfessionClient.TextChanged, txtSalesPerson.TextChanged, _
            txtSupervisorClient.TextChanged, txtUserDefined1.TextChanged, txtUserDefined2.TextChanged, txtUserDefined3.TextChanged, chkActivateContactFirst.CheckedChanged, chkActivateContactSecond.CheckedChanged, _
            chkActivateContactThird.CheckedChanged, chkEnabledClientPreferedCallTime.CheckedChanged, cmbAcdAgent.SelectedIndexChanged, cmbAcdGroup.SelectedIndexChanged, cmbCategory.SelectedIndexChanged, cmbContactFirst.SelectedIndexChanged, _
            cmbContactSecond.SelectedIndexChanged, cmbContactThird.SelectedIndexChanged, cmbCustomerType.SelectedIndexChanged, cmbGroupClient.SelectedIndexChanged, cmbSalesRegion.SelectedIndexChanged, cmbTerritory.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Moves focus to the next focusable field in tab order when Up, Down or Enter is pressed, so
    ''' amounts can be keyed in without the mouse.
    ''' </summary>
    Private Sub txtUserDefined4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined4.KeyDown, chkActivateContactFirst.KeyDown, chkActivateContactSecond.KeyDown, chkActivateContactThird.KeyDown, chkEnabledClientPreferedCallTime.KeyDown, cmbAcdAgent.KeyDown, _
            cmbAcdGroup.KeyDown, cmbCategory.KeyDown, cmbContactFirst.KeyDown, cmbContactSecond.KeyDown, cmbContactThird.KeyDown, cmbCustomerType.KeyDown, _
            cmbGroupClient.KeyDown, cmbSalesRegion.KeyDown, cmbTerritory.KeyDown, cmbDebtLimit.KeyDown, dtpContactTimeFinPs.KeyDown, dtpContactTimeIniPs.KeyDown, _
            txt120daysamt.KeyDown, txt30daysAmt.KeyDown, txt60daysAmt.KeyDown, txt90daysAmt.KeyDown, txtplus120daysamt.KeyDown, txtCurrentAmt.KeyDown, _
            txtTotalAmt.KeyDown, txtBeeperPs.KeyDown, txtCelularPs.KeyDown, txtOfficePhPs.KeyDown, txtResidencialPhPs.KeyDown, txtOtherPhone1.KeyDown, _
            txtExtGrp.KeyDown, txtExtRep.KeyDown, txtUserDefined7.KeyDown, txtUserDefined8.KeyDown, txtAccountNo.KeyDown, txtAssistantClient.KeyDown, _
            txtCompanyClient.KeyDown, txtContractNo.KeyDown, txtCustomerID.KeyDown, txtDepartmentClient.KeyDown, txtJobTitleClient.KeyDown, txtNotaVoz.KeyDown, _
            txtOcupationClient.KeyDown, txtPositionClient.KeyDown, txtProfessionClient.KeyDown, txtSalesPerson.KeyDown, txtSupervisorClient.KeyDown, txtUserDefined1.KeyDown, _
            txtUserDefined2.KeyDown, txtUserDefined3.KeyDown, txtUserDefined9.KeyDown
         ' With no child controls, GetNextControl can never return a target, so the search loop
         ' below would not end.
         If Controls.Count = 0 Then Exit Sub
            ' Only these three keys start a move; ordinary typing, Tab, Left and Right fall
            ' through with nothing done here, so the control handles them as usual.
            If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
                ' The search starts from the form's focused control rather than from sender, which
                ' is why one handler can be shared by every control in the Handles list above.
                Dim ctl As Control = ActiveControl
                ' Down and Enter search forward in tab order.
                Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
                ' Each pass asks for one more step in tab order, and the loop runs until a control
                ' takes focus, so it may pass over several controls before it stops.
                Do
                    ' After the last control, GetNextControl returns Nothing. Passing Nothing back
                    ' in starts again from the first control, so the search wraps around.
                    ctl = GetNextControl(ctl, fwd)
                    If ctl IsNot Nothing Then
                        ' Labels, hidden or disabled controls, and controls left out of the tab
                        ' order are skipped.
                        If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                            ' Exit Do follows Focus straight away, so one key press moves focus by
                            ' a single field, even when the newly focused field is wired to this
                            ' same handler.
                            ctl.Focus()
                            Exit Do
                        End If

                    End If
                Loop
            End If

    End Sub

    Private Sub txtUserDefined4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined4.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtUserDefined5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined5.KeyDown
        ' This copy serves only txtUserDefined5, and its steps match the shared handler for
        ' txtUserDefined4 line for line, so a change to the navigation rule has to be made in each
        ' copy or fields will start to behave differently.
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If
    End Sub

    Private Sub txtUserDefined5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined5.TextChanged

    End Sub


    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtUserDefined6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined6.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            ' No control is remembered between key presses; each press starts a fresh search from
            ' wherever focus is at that moment.
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ' Worked case: with tab order A, a label, a hidden text box, then C, Enter in A
                ' makes three calls; the label fails the TabStop test, the hidden box fails
                ' CanFocus, and C gets focus.
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If
    End Sub

    Private Sub txtUserDefined6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined6.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtUserDefined10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined10.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            ' ActiveControl is read once; after that ctl only advances through the order, so the
            ' starting point is the field that had focus when the key went down.
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ctl = GetNextControl(ctl, fwd)
                ' Starting in the last field that can take focus, the first call returns Nothing
                ' and the next starts again from the front, so Enter there lands on the first
                ' focusable tab-stop control of the form.
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9: digits, "." and control characters only.
    ''' </summary>
    Private Sub txtUserDefined10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserDefined10.KeyPress
        ' Ctrl+C, Ctrl+V and Ctrl+X arrive at KeyPress as control characters and pass the test
        ' below, so the copy and paste keys still work in this field.
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' A minus sign, a comma or a space is dropped here, so values such as -5 or 1,000
            ' cannot be typed, while 1000 and 12.50 can.
            e.Handled = True
        End If

    End Sub

    Private Sub txtUserDefined10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined10.TextChanged


    End Sub


    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtUserDefined11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined11.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ' The same fwd value is passed on every pass, so the whole search keeps one
                ' direction from start to finish.
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtUserDefined11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserDefined11.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' The decimal point accepted is always ".", whatever the culture's separator, and the test
        ' compares one character, so "," is refused even where it marks decimals.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' Only this key press is cancelled; the text already in the field and the caret
            ' position stay as they were.
            e.Handled = True
        End If
    End Sub

    Private Sub txtUserDefined11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined11.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtUserDefined12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserDefined12.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ' A control whose Enabled or Visible is False reports CanFocus as False, so
                ' disabling or hiding a field removes it from this navigation without touching
                ' this code.
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtUserDefined12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserDefined12.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' Enter is a control character, so it is never blocked by this filter; the move to the
            ' next field is done by the KeyDown handler of the same field, not here.
            e.Handled = True
        End If
    End Sub

    Private Sub txtUserDefined12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserDefined12.TextChanged

    End Sub

    ''' <summary>
    ''' Starts a customer search. The flag and the selected name are cleared before the timer
    ''' starts, so a result left over from an earlier search cannot trigger a load on the first
    ''' tick.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' vboolExecutingQueryReturn and m_gvstrcustomernameselected are the only link between this
        ' form and the search: they are reset here and read back in TimerQuery_Tick.
        vboolExecutingQueryReturn = False
        m_gvintfindingcustomernameselectedFrom = 1
        m_gvstrcustomernameselected = ""
        ' The timer is already running before the dialog is shown, so a result set at any point
        ' after Show is picked up on a later tick.
        Me.TimerQuery.Enabled = True
        ' The dialog is shown modeless, so this handler returns at once and TimerQuery watches for
        ' its result. Each click opens a new dialog.
        Dim wf As New dlgFindStations
        ' wf is local, so once Show returns this form keeps no reference to the dialog; a result
        ' can only come back through the shared flag and name.
        wf.Show()
    End Sub
    ''' <summary>
    ''' Does nothing until vboolExecutingQueryReturn is True, then handles that one result.
    ''' </summary>
    Private Sub TimerQuery_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerQuery.Tick
        ' Until vboolExecutingQueryReturn turns True, each tick returns at once, so an open search
        ' costs only one flag check per tick.
        If vboolExecutingQueryReturn = True Then
            ' The timer is stopped and the flag cleared before loading, so later ticks cannot load
            ' the same customer again.
            Me.TimerQuery.Enabled = False
            vboolExecutingQueryReturn = False
            ' A blank or all-space name ends the search without loading anything. The timer stays
            ' off until Find is clicked again.
            If m_gvstrcustomernameselected.Trim <> "" Then
                ' The name is trimmed again for the call, so leading or trailing spaces around the
                ' chosen name never reach DisplayContactInfRemote; "  Ana " is passed as "Ana".
                DisplayContactInfRemote(m_gvstrcustomernameselected.Trim())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtTotalDebt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalDebt.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    ' Setting TabStop to False in the designer keeps a focusable field out of this
                    ' Enter navigation while leaving it usable with the mouse.
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtTotalDebt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalDebt.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' Digits keyed on the numeric keypad produce the same characters and pass; the keypad
        ' decimal key passes only when the keyboard layout makes it produce ".".
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtTotalDebt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalDebt.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtPaymentArrears_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPaymentArrears.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ' Disabled fields are passed over even when they sit right next in tab order, so
                ' focus can jump across part of the form in one press.
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtPaymentArrears_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaymentArrears.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' Worked case: pressing "$" fails IsDigit, is not ".", and is not a control character,
            ' so it lands here and the field keeps its text.
            e.Handled = True
        End If

    End Sub

    Private Sub txtPaymentArrears_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaymentArrears.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtPaymentAdvanced_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPaymentAdvanced.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            ' ActiveControl is normally the field whose KeyDown is running, because key events go
            ' to the control that has focus.
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtPaymentAdvanced_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaymentAdvanced.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' The three tests are joined with Or, not OrElse, so all three are evaluated every time;
        ' none has side effects, so the result is the same either way.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtPaymentAdvanced_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPaymentAdvanced.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtMonthlyPayment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMonthlyPayment.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ' GetNextControl follows TabIndex order, so renumbering fields in the designer
                ' changes where Enter and the arrow keys go without any change to this code.
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtMonthlyPayment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonthlyPayment.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' The filter looks at one character at a time and never at the field's current text, so it
        ' decides only which keys may be typed, not whether the whole value is a well-formed
        ' amount.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtMonthlyPayment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthlyPayment.TextChanged

    End Sub

    ''' <summary>
    ''' Same tab-order navigation as txtUserDefined4.
    ''' </summary>
    Private Sub txtPromissoryQuota_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPromissoryQuota.KeyDown
        If Controls.Count = 0 Then Exit Sub
        If ((e.KeyCode = (Keys.Up) Or (e.KeyCode = (Keys.Down)) Or (e.KeyCode = (Keys.Enter)))) Then
            Dim ctl As Control = ActiveControl
            Dim fwd As Boolean = (e.KeyCode = (Keys.Down))
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then fwd = True
            Do
                ctl = GetNextControl(ctl, fwd)
                If ctl IsNot Nothing Then
                    If (ctl.CanFocus = True) AndAlso ctl.TabStop = True Then
                        ctl.Focus()
                        Exit Do
                    End If

                End If
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9.
    ''' </summary>
    Private Sub txtPromissoryQuota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPromissoryQuota.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' An uppercase E and the sign "+" are dropped like any other letter or symbol, so a form
        ' such as 1E3 cannot be typed.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtPromissoryQuota_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPromissoryQuota.TextChanged

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9. This field has no key navigation handler.
    ''' </summary>
    Private Sub txtQuotasArrears_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuotasArrears.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        ' The accepted set is the same for every amount field in this class; a change to it must
        ' be repeated in each copy, the shared txtUserDefined9 handler included.
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtQuotasArrears_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuotasArrears.TextChanged

    End Sub

    ''' <summary>
    ''' Same amount filter as txtUserDefined9. This field has no key navigation handler.
    ''' </summary>
    Private Sub txtYearPayment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYearPayment.KeyPress
        If (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar) Then
        End If
        If Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar) Then
        Else
            ' Worked case: keying 2, 0, 0, x, 0 leaves "2000" in the field, since only the x is
            ' dropped.
            e.Handled = True
        End If

    End Sub

    Private Sub txtYearPayment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYearPayment.TextChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Each call opens a new, modeless import list window.
    ''' </summary>
    Private Sub tstbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbImport.Click
        Try
            ' If building or showing the window throws, the Catch ends the click with no message,
            ' and this form stays as it was.
            Dim ff As New frmImportList
            ff.Show()
        Catch olde As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button share one handler, so both open the import list the
    ''' same way.
    ''' </summary>
    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        ' sender and e are passed on unchanged; the called handler reads neither, so a click on
        ' the menu item behaves exactly like a click on the toolbar button.
        tstbImport_Click(sender, e)
    End Sub
End Class
