Partial Public Class frmSipServerSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MouseDown is raised before the button's Click, so the flag is already True when any Click
    ''' handling runs.
    ''' </summary>
    Private Sub tstbExit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tstbExit.MouseDown
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    ''' <summary>
    ''' Hover and move also set the flag, so it is already True once the pointer reaches the button,
    ''' before any press.
    ''' </summary>
    Private Sub tstbExit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbExit.MouseHover
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer crosses the button, and each event just writes
    ''' True again, with no counting or toggling.
    ''' </summary>
    Private Sub tstbExit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tstbExit.MouseMove
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    ''' <summary>
    ''' Cancel gets the same three pointer handlers as Exit, so either button sets the flag the same
    ''' way.
    ''' </summary>
    Private Sub tstbCancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tstbCancel.MouseDown
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    Private Sub tstbCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.MouseHover
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    Private Sub tstbCancel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tstbCancel.MouseMove
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    ''' <summary>
    ''' Clicking the domain-name box sets the flag too, and none of these handlers ever sets it back
    ''' to False, so here it only moves one way.
    ''' </summary>
    Private Sub txtDomainName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDomainName.Click
        vboolDoNotCauseValidationEditSIPProxy = True
    End Sub

    Private Sub txtDomainName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDomainName.TextChanged

    End Sub

End Class
