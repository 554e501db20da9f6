Partial Public Class frmContacts

    ''' <summary>
    ''' Loads the contact named pName (dtctMstr10101) into the form, found by its phone (key ph).
    ''' </summary>
    Sub DisplayContactInfRemote(ByVal pName As String)
        fnClearControlsTableRecursive(Me, "dtctMstr10101")
        txtCustomerPhone.Text = CStr(Modgrl.FindIdFieldValueVariantAnyTable("nm", pName.Trim, "ph", "dtctMstr10101"))
        If dsCtMstr10101 Is Nothing Then dsCtMstr10101 = New DataSet
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.DisplayDataTableSp(Me, "dtctMstr10101", "P", dsCtMstr10101, "spGetSQLTablesdtctMstr10101", sqlConncnConCCDEx)
        Else
            clctrl.DisplayDataTableOledb(Me, "dtctMstr10101", "*", "ph", txtCustomerPhone.Text.Trim, OledbConnCCDEx3)
        End If
    End Sub

End Class
