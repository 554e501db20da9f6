Partial Public Class frmQueueSettings

    ''' <summary>
    ''' The queues (dtAcaMnu55101) in the tree; the
    ''' fields, bound to the table by their Tags, stay read-only.
    ''' </summary>
    Private Sub frmQueueSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Unlike the OLE DB branch, this one passes a stored procedure name with 2 as the
            ' fourth argument instead of a SELECT with 1. Both use MnuNm as the node field and
            ' "Queues" as the root.
            clctrl.FillTreeveiewSql(TreeViewQueue, "MnuNm", "spGetSQLAllACDMnu55101", 2, "Queues", sqlConncnConCCDEx, 0)
        Else
            clctrl.FillTreeveiewOledb(TreeViewQueue, "MnuNm", "select * from dtAcaMnu55101 order by MnuNm", 1, "Queues", OledbConnCCDEx3, 0)
        End If
        SetearToolBarPrincipal(tstGeneral, "EXIT", 1)
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAcaMnu55101")
    End Sub

    ''' <summary>
    ''' Shows the selected queue's row in the fields (key MnuNm, txtGroupName).
    ''' </summary>
    Private Sub TreeViewQueue_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewQueue.AfterSelect
        ' Blank nodes and the "Queues" root are skipped, and so is any queue literally named
        ' "Queues".
        If e.Node.Text.Trim = "" Or e.Node.Text.Trim = "Queues" Then Exit Sub
        fnClearControlsTableRecursive(Me, "dtAcaMnu55101")
        ' txtGroupName carries the MnuNm key. The OLE DB lookup reads it back, so it is set before
        ' either call.
        txtGroupName.Text = e.Node.Text.Trim
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' No key value is passed here, only the form, the table name, "P" and
            ' spGetSQLTablesdtAcaMnu55101.
            clctrl.DisplayDataTableSp(Me, "dtAcaMnu55101", "P", New DataSet, "spGetSQLTablesdtAcaMnu55101", sqlConncnConCCDEx)
        Else
            clctrl.DisplayDataTableOledb(Me, "dtAcaMnu55101", "*", "MnuNm", txtGroupName.Text.Trim, OledbConnCCDEx3)
        End If
    End Sub

    Private Sub tstbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbExit.Click, ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

End Class
