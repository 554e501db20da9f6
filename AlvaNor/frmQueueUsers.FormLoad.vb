Partial Public Class frmQueueUsers

    ''' <summary>
    ''' Shows the queue groups (tree), every user (left grid) and the users that belong to a queue
    ''' group (right grid), in browse state.
    ''' </summary>
    Private Sub frmQueueUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' End stops the whole application at once when no data path is configured.
        CCDExVariables.varRutaDatos = ConnModule.vLoadRuta()
        If CCDExVariables.varRutaDatos = "" Then
            End
        End If
        ' This runs only once a data path has been loaded, since the line above ends the program
        ' when the path is empty.
        SetConnectionString()
        ' A fresh DataSet on every load means the grids are built only from rows read during this
        ' load.
        Me.dsAcAGrp55106 = New DataSet
        clctrl = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The ODBC connection is started from the stored DSN name, user and password before
            ' any SQL Server fill below uses sqlConncnConCCDEx.
            StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
            Call clctrl.FillTreeveiewSql(TreeViewQueue, "GrpNm", "select * from dtAcAGrp55106", 1, "Queues", sqlConncnConCCDEx, 0)
            Call clctrl.FillComboSqlSp(Me.cmbSipServerAccount, "AccNm", "", 2, "dtSpSrvr92101", sqlConncnConCCDEx, 0)
            ' Both employee combos read dtAgScty25100, one listing SlsmId and the other slsmn.
            Call clctrl.FillComboSqlSp(Me.cmbIdEmployee, "SlsmId", "", 2, "dtAgScty25100", sqlConncnConCCDEx, 0)
            Call clctrl.FillComboSqlSp(Me.cmbEmployeeName, "slsmn", "", 2, "dtAgScty25100", sqlConncnConCCDEx, 0)
            ' The table names given here are the keys the grid loops look up with Tables.Contains,
            ' so the two sets of names must match.
            Call clctrl.LlenarDataSetsOdbc(dsAcAGrp55106, "dtAgScty25100", "", sqlConncnConCCDEx)
            Call clctrl.LlenarDataSetsOdbc(dsAcAGrp55106, "dtAgQuLs25101", "", sqlConncnConCCDEx)
        Else
            Call clctrl.FillTreeveiewOledb(TreeViewQueue, "GrpNm", "select * from dtAcAGrp55106", 1, "Queues", OledbConnCCDEx3, 0)
            Call clctrl.FillComboSqlOledb(Me.cmbSipServerAccount, "AccNm", "select * from dtSpSrvr92101", 1, OledbConnCCDEx3, 0)
            Call clctrl.FillComboSqlOledb(Me.cmbIdEmployee, "SlsmId", "select * from dtAgScty25100", 1, OledbConnCCDEx3, 0)
            Call clctrl.FillComboSqlOledb(Me.cmbEmployeeName, "slsmn", "select * from dtAgScty25100", 1, OledbConnCCDEx3, 0)
            Call clctrl.LlenarDataSetsOledb(dsAcAGrp55106, "dtAgScty25100", "select * from dtAgScty25100", OledbConnCCDEx3)
            Call clctrl.LlenarDataSetsOledb(dsAcAGrp55106, "dtAgQuLs25101", "select * from dtAgQuLs25101", OledbConnCCDEx3)
        End If

        ' Cell order is full name, user type, user id, as the grids' columns.
        grdDisplayAgentGroups.Rows.Clear()
        ' Both grids are cleared first, so a repeated load doesn't stack rows on top of old ones.
        grdSelectedDisplayAgentGroups.Rows.Clear()
        ' If a fill left its table out of the DataSet, Contains is False and the grid stays empty
        ' instead of the loop throwing.
        If dsAcAGrp55106.Tables.Contains("dtAgScty25100") Then
            For Each drUser As DataRow In dsAcAGrp55106.Tables("dtAgScty25100").Rows
                grdDisplayAgentGroups.Rows.Add(drUser("slsmn").ToString.Trim, drUser("tp").ToString.Trim, drUser("SlsmId").ToString.Trim)
            Next
        End If
        If dsAcAGrp55106.Tables.Contains("dtAgQuLs25101") Then
            For Each drQueueUser As DataRow In dsAcAGrp55106.Tables("dtAgQuLs25101").Rows
                ' The right grid's second cell holds the queue group name (GrpNm), where the left
                ' grid holds the user type.
                grdSelectedDisplayAgentGroups.Rows.Add(drQueueUser("Slsmn").ToString.Trim, drQueueUser("GrpNm").ToString.Trim, drQueueUser("SlsmId").ToString.Trim)
            Next
        End If

        Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
        ' In browse state only New and Exit are offered, on both the toolbar and the QUEUE menu.
        Call SetearMenuStripItems(MenuStrip1, "QUEUE", "NEW;EXIT")
        Call fnSetEnabledDisableControlsTableRecursive(Me, False, "dtAcAGrp55106")
    End Sub

End Class
