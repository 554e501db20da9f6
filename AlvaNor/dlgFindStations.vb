''' <summary>
''' Contact search: pick a contact name; OK hands it back through m_gvstrcustomernameselected and
''' vboolExecutingQueryReturn, which the opening form's timer watches.
''' </summary>
Public Class dlgFindStations
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A ComboBox allows typing by default, and OK reads Text rather than the selected item, so a
    ''' typed name that is not in the list is also returned.
    ''' </summary>
    Friend WithEvents cmbContacts As New ComboBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Me.Text = "Find contact"
        Me.ClientSize = New Size(320, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        cmbContacts.SetBounds(10, 10, 300, 21)
        btnOK.SetBounds(154, 45, 75, 23)
        btnOK.Text = "OK"
        btnCancel.SetBounds(235, 45, 75, 23)
        btnCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {cmbContacts, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub dlgFindStations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim clctrl As New ClassDataControles
        ' The stored procedure is used only when both flags equal 1. Any other combination reads
        ' the Access table through OLE DB. Either call fills the list from column nm.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.FillComboSqlSp(cmbContacts, "nm", "", 2, "dtctMstr10101", sqlConncnConCCDEx, 0)
        Else
            clctrl.FillComboSqlOledb(cmbContacts, "nm", "select * from dtctMstr10101", 1, OledbConnCCDEx3, 0)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The text is trimmed before it is handed back. An empty combo still sets the flag and
        ' returns "".
        m_gvstrcustomernameselected = cmbContacts.Text.Trim
        vboolExecutingQueryReturn = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without setting vboolExecutingQueryReturn leaves the earlier selection in place for
    ''' the watching form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
