Partial Public Class frmMenuOptRest

    ''' <summary>
    ''' The menu options (dtRtOpGr75103, by KeyOpt)
    ''' in the menu tree and the categories (dtRtMSze75104) in the grid; the fields, bound to the
    ''' tables by their Tags, stay read-only.
    ''' </summary>
    Private Sub frmMenuOptRest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each handler makes its own ClassDataControles instance; none is kept on the form between
        ' events.
        Dim clctrl As New ClassDataControles
        ' The field, title and width lists are parallel, eight entries each in the same order, so
        ' Dsc is shown as "Category" at width 120 and id as "ID" at width 60. A column added to
        ' one list has to be added to all three.
        Dim lstrCampos As String = "Dsc,grp,KeyOpt,Idsze,iddc,RltedNm,NtfTp,id"
        Dim lstrTitulos As String = "Category,Menu,Option,Category Id,ID DC,Related To,Type,ID"
        Dim lstrSizes As String = "120,80,80,80,80,120,80,60,"
        ' Only when both flags equal 1 does the form read SQL Server, using sqlConncnConCCDEx for
        ' the tree and sqlConncnConCCDEx3 for the grid. Every other pair of values uses
        ' OledbConnCCDEx3 and OledbConnCCDEx4Query2.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The root is titled "Menu", the text TreeViewMenu_AfterSelect ignores, and the query
            ' sorts the options by GRP, then by KeyOpt.
            clctrl.FillTreeveiewSql(TreeViewMenu, "KeyOpt", "select * from dtRtOpGr75103 order by GRP, KeyOpt", 1, "Menu", sqlConncnConCCDEx, 0)
            clctrl.RellenarVistaConsultaContact("dtRtMSze75104", "Dsc", "", "", "", lstrCampos & ",", lstrCampos, lstrTitulos, lstrSizes, ";;;;;;;;", New DataSet, New DataTable, New DataView, dgrdCategoryItems, True, False, "", "", "", sqlConncnConCCDEx3)
        Else
            clctrl.FillTreeveiewOledb(TreeViewMenu, "KeyOpt", "select * from dtRtOpGr75103 order by GRP, KeyOpt", 1, "Menu", OledbConnCCDEx3, 0)
            clctrl.FillQueryViewOledbWithCompare("dtRtMSze75104", "Dsc", "", "", lstrCampos & ",", lstrCampos, lstrTitulos, lstrSizes, ";;;;;;;;", New DataSet, New DataTable, New DataView, dgrdCategoryItems, True, False, "=", OledbConnCCDEx4Query2)
        End If
        SetearToolBarPrincipal(tstGeneral, "EXIT", 1)
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtRtOpGr75103")
    End Sub

    ''' <summary>
    ''' Shows the selected option's row in the fields (key KeyOpt, txtOptionID).
    ''' </summary>
    Private Sub TreeViewMenu_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewMenu.AfterSelect
        ' An option whose KeyOpt is literally "Menu" can't be shown, because its node text matches
        ' the root's.
        If e.Node.Text.Trim = "" Or e.Node.Text.Trim = "Menu" Then Exit Sub
        fnClearControlsTableRecursive(Me, "dtRtOpGr75103")
        ' The OLE DB branch reads this box back as the KeyOpt filter, so it has to be filled
        ' before the lookup. The stored-procedure branch is given only the form.
        txtOptionID.Text = e.Node.Text.Trim
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.DisplayDataTableSp(Me, "dtRtOpGr75103", "P", New DataSet, "spGetSQLTablesdtRtOpGr75103", sqlConncnConCCDEx)
        Else
            clctrl.DisplayDataTableOledb(Me, "dtRtOpGr75103", "*", "KeyOpt", txtOptionID.Text.Trim, OledbConnCCDEx3)
        End If
    End Sub

    Private Sub tstbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbExit.Click, ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

End Class
