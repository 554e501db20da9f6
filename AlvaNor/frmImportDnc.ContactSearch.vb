Partial Public Class frmImportDnc

    ''' <summary>
    ''' The search criteria (as frmMenuCategory's
    ''' StartQueryParams: shown names in cmbSearchBy, their columns by the same index in
    ''' varComboIndicesReales(0)) and the whole list in the grid.
    ''' </summary>
    Private Sub frmImportDnc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbSearchBy.Items.AddRange(New Object() {"Phone", "Name", "State"})
        varComboIndicesReales(0) = New ComboBox
        varComboIndicesReales(0).Items.AddRange(New Object() {"ph", "nm", "st"})
        cmbSearchBy.SelectedIndex = 0
        varComboIndicesReales(0).SelectedIndex = 0
        chkAutoSearch.CheckState = CheckState.Checked
        StartQueryContact("")
    End Sub

    ''' <summary>
    ''' Fills the contact grid from the contact table, filtered by the chosen search field when
    ''' pstrSearchString is not blank.
    ''' </summary>
    Sub StartQueryContact(ByVal pstrSearchString As String)
        Dim lclc As New ClassDataControles
        Dim lStrTabla As String = "dtctMstr10101"
        Dim lStrCampos As String = "ph,nm,cty,st,sttus,id"
        dv(0) = New DataView
        dtb(0) = New DataTable
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                lclc.RellenarVistaConsultaContact(lStrTabla, "ph", "", "", "", lStrCampos & ",", lStrCampos, "Phone,Name,City,State,Status,ID", "100,200,120,80,80,60,", ";;;;;;", New DataSet, dtb(0), dv(0), dgrdContact, True, False, pstrSearchString, varComboIndicesReales(0).Text, "", sqlConncnConCCDEx3)
            Else
                lclc.FillQueryViewOledbWithCompare(lStrTabla, "ph", varComboIndicesReales(0).Text, pstrSearchString.Trim, lStrCampos & ",", lStrCampos, "Phone,Name,City,State,Status,ID", "100,200,120,80,80,60,", ";;;;;;", New DataSet, dtb(0), dv(0), dgrdContact, True, False, "=", OledbConnCCDEx4Query2)
            End If
        Catch ex As Exception
            UpdateLog("Error 3901001 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

End Class
