' Keyboard handling for the pay rate, payment type, commission, disposition and call status inputs
' of the user manager form. Text boxes for amounts and percentages check each typed character so
' that only digits, a dot and control keys reach them. Most inputs share one KeyDown routine,
' which moves focus to the next tab stop when Enter (and, for most inputs, Up or Down) is pressed.
' That routine is copied into every handler rather than shared, so a change to it has to be
' repeated in each copy. The handlers keep no state of their own; they act only on the form's
' focus and tab order, and the other handlers have empty bodies.
Imports System.Data.SqlClient


Imports System.Drawing.Imaging





Partial Public Class frmUserManager
   Inherits System.Windows.Forms.Form


   ''' <summary>
   ''' Moves focus forward through the form's tab order when Up, Down or Enter is pressed in the
   ''' regular price box. Each of those three keys leaves vOrder True, so GetNextControl always
   ''' searches forward; pressing Up here lands on the next tab stop, not the previous one. Other
   ''' keys fall through to the text box.
   ''' </summary>
   Private Sub txtRegulaPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRegulaPrice.KeyDown
       ' Skips the search when the form has no child controls, since there is nothing to move
       ' focus to.
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               ' vOrder is the forward flag passed to GetNextControl; it starts False, but every
               ' key that passes the check above sets it True in one of the two tests below.
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               ' Walks the tab order until it reaches a control that can take focus and is a tab
               ' stop; disabled, hidden and non-tab-stop controls are stepped over. Focus() and
               ' Exit Do are the loop's only way out, so it relies on the form holding at least
               ' one such control.
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   ' Past the last control GetNextControl returns Nothing; passing Nothing back in
                   ' on the next pass starts again from the first control, so the walk wraps
                   ' around.
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Filters each typed character: anything that is not a digit, a dot or a control character is
   ''' dropped by setting Handled. So '7' and '.' go through while 'a', '-' or ',' are discarded,
   ''' and Backspace, being a control character, still lets the user edit. Char.IsDigit accepts any
   ''' Unicode decimal digit, not only 0 to 9. Only the single keystroke is checked, never the text
   ''' it produces.
   ''' </summary>
   Private Sub txtRegulaPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRegulaPrice.KeyPress
       Dim bIsLetterOrSymbol As Boolean = True

       bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)
       If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar) = "." And Not Char.IsControl(e.KeyChar) Then
           e.Handled = True
       End If
   End Sub

   ''' <summary>
   ''' The Handles clause keeps this wired to TextChanged, so any code added here runs on every
   ''' change to the text, including each keystroke the KeyPress filter lets through.
   ''' </summary>
   Private Sub txtRegulaPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegulaPrice.TextChanged

   End Sub

   ''' <summary>
   ''' Same forward focus walk as the regular price box, for the overtime price box: Up, Down and
   ''' Enter all move to the next focusable tab stop.
   ''' </summary>
   Private Sub txtOvertimeprice_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOvertimeprice.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Same per-keystroke filter as the regular price box. For example, '12.5' can be typed in full,
   ''' but '1,5' arrives as '15' because the comma is discarded.
   ''' </summary>
   Private Sub txtOvertimeprice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOvertimeprice.KeyPress
       Dim bIsLetterOrSymbol As Boolean = True

       bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)
       If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar) = "." And Not Char.IsControl(e.KeyChar) Then
           e.Handled = True
       End If
   End Sub

   Private Sub txtOvertimeprice_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOvertimeprice.TextChanged

   End Sub

   ''' <summary>
   ''' Reacts only to Enter, leaving Up and Down to the combo box so they still change the selected
   ''' payment type. Enter moves focus forward to the next focusable tab stop, wrapping to the first
   ''' control after the last.
   ''' </summary>
   Private Sub cmbPayment_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPayment.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               ' In this handler the key is always Enter, so this Down test never matches; vOrder
               ' becomes True through the next test instead.
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   Private Sub cmbPayment_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPayment.SelectedIndexChanged

   End Sub

   ''' <summary>
   ''' As with the payment box, only Enter moves focus forward here, so the arrow keys keep their
   ''' normal list behaviour in the commission type box.
   ''' </summary>
   Private Sub cmbTypeComissions_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTypeComissions.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               ' Only Enter reaches this point, so this test never matches and the following test
               ' sets vOrder.
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   Private Sub cmbTypeComissions_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeComissions.SelectedIndexChanged

   End Sub

   Private Sub optAmountPayment_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAmountPayment.CheckedChanged

   End Sub

   ''' <summary>
   ''' Up, Down and Enter on the amount option all send focus forward to the next tab stop, the same
   ''' walk used by the text boxes.
   ''' </summary>
   Private Sub optAmountPayment_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles optAmountPayment.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   Private Sub optPercentPayment_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPercentPayment.CheckedChanged

   End Sub

   ''' <summary>
   ''' Same forward walk for the percent option; Up and Enter behave exactly like Down.
   ''' </summary>
   Private Sub optPercentPayment_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles optPercentPayment.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Forward focus walk for the commission amount box, triggered by Up, Down or Enter.
   ''' </summary>
   Private Sub txtCommisionByAmount_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCommisionByAmount.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Digits, a dot and control characters only, checked one keystroke at a time, as in the price
   ''' boxes.
   ''' </summary>
   Private Sub txtCommisionByAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCommisionByAmount.KeyPress
       Dim bIsLetterOrSymbol As Boolean = True

       bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)
       If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar) = "." And Not Char.IsControl(e.KeyChar) Then
           e.Handled = True
       End If
   End Sub

   Private Sub txtCommisionByAmount_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommisionByAmount.TextChanged

   End Sub

   ''' <summary>
   ''' Forward focus walk for the commission percent box; every one of Up, Down and Enter moves to
   ''' the next tab stop.
   ''' </summary>
   Private Sub txtCommissionbyPercent_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCommissionbyPercent.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Same character filter as the amount boxes. No range is applied, so '150' passes key by key
   ''' like any other number.
   ''' </summary>
   Private Sub txtCommissionbyPercent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCommissionbyPercent.KeyPress
       Dim bIsLetterOrSymbol As Boolean = True

       bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not Char.IsControl(e.KeyChar)
       If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar) = "." And Not Char.IsControl(e.KeyChar) Then
           e.Handled = True
       End If
   End Sub

   Private Sub txtCommissionbyPercent_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommissionbyPercent.TextChanged

   End Sub

   Private Sub chkEnabledDisposition_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs)

   End Sub

   ''' <summary>
   ''' Up, Down and Enter on the disposition check box move focus forward.
   ''' </summary>
   Private Sub chkEnabledDisposition_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkEnabledDisposition.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' Unlike the payment and commission type boxes, this combo box also reacts to Up and Down, each
   ''' of which sends focus forward just as Enter does.
   ''' </summary>
   Private Sub cmbCallStatus_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCallStatus.KeyDown
       If Me.Controls.Count <> 0 Then
           If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
               Dim vActiveControl As Control = Me.ActiveControl
               Dim vOrder As Boolean = False
               If e.KeyCode = Keys.Down Then
                   vOrder = True
               End If
               If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                   vOrder = True
               End If
               Do
                   vActiveControl = Me.GetNextControl(vActiveControl, vOrder)
                   If vActiveControl Is Nothing Then
                   Else
                       If vActiveControl.CanFocus Then
                           If vActiveControl.TabStop Then
                               vActiveControl.Focus()
                               Exit Do
                           End If
                       End If
                   End If
               Loop
           End If
       End If
   End Sub

   ''' <summary>
   ''' The Handles clause keeps this wired to every change of the selected call status, so code
   ''' placed here runs on each change.
   ''' </summary>
   Private Sub cmbCallStatus_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCallStatus.SelectedIndexChanged

   End Sub


   ''' <summary>
   ''' Wired to the status box's selection change through its Handles clause, so code added here
   ''' would run on every change of selection.
   ''' </summary>
   Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged

   End Sub


   ''' <summary>
   ''' Wired to the description box's TextChanged event, so code added here would run on every
   ''' change to its text.
   ''' </summary>
   Private Sub txtDescripcion_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescripcion.TextChanged

   End Sub

   Private Sub txtNivel_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNivel.TextChanged

   End Sub

   ''' <summary>
   ''' Enter fires when focus moves into the group box from outside it, for example when one of the
   ''' focus walks above lands on a control inside it.
   ''' </summary>
   Private Sub GroupBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

   End Sub

End Class
