' Manages which queue groups an agent belongs to on the user manager form. It lists the agent's
' groups in a grid, checks whether a group is already assigned, adds or updates an assignment, and
' deletes the selected one. Each database method branches on the same two flags: stored procedures
' through ODBC on form-level connections, or parameterised SQL through OleDb on a connection built
' from gStrConnectionStringDB1. Adding a user group runs from the button handler through
' FindGroupInformations, which fills four form fields, into UpdateUserQueue, which calls
' FindUserQueueExist to choose between update and insert. DisplayUserQueue then rebuilds the grid,
' whose first and fourth cells the delete handler reads back.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class frmUserManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds grdDisplayAgentGroups with one row per queue group of the agent. The grid is
    ''' cleared before any query, so a failed or empty lookup leaves it empty. Each row holds group
    ''' name, logon queue, logoff queue and agent id, in that order. btnDelQueue1_Click reads cells
    ''' 0 and 3, so that order must not change.
    ''' </summary>
    Public Sub DisplayUserQueue(ByVal uagAgentId As String)
        Dim lstrSQL As String = ""
        Dim lintCounter As Integer
        Dim lstrAgentlGroup As String
        Dim lstrAssignQueueDs As String
        Dim lstrQueueGroupLogon As String
        Dim lstrQueueGroupLogoff As String
        Dim lstrAgGroupId As String
        Dim lstrStoreProcedure As String

        lstrStoreProcedure = ""

        lintCounter = 20
        grdDisplayAgentGroups.Rows.Clear()
        Try
            ' VB's And evaluates both sides, and both flags must equal 1 for the stored-procedure
            ' path. Any other pair, for example 1 and 0, falls through to the OleDb query below.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC call escape syntax: the single ? is bound by position to the first
                ' parameter added, whatever name it is given.
                lstrStoreProcedure = "{call spGetSQLSpAgntQueuedtAgQuLs25101 (?)}"
                Dim sqlGetInfo As New Odbc.OdbcCommand(lstrStoreProcedure, sqlConncnConCCDEx2)
                sqlGetInfo.CommandType = CommandType.StoredProcedure
                Dim psid As Odbc.OdbcParameter
                Try
                    psid = sqlGetInfo.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 6)
                    psid.Value = uagAgentId.Trim
                Catch exSQLProc10 As Exception
                    sqlGetInfo.Dispose()
                    ' If the parameter cannot be set, the method returns with the grid already
                    ' cleared and logs nothing.
                    Exit Sub
                End Try
                lintCounter = 5
                Try
                    ' The ODBC connection is a form-level field that FindUserQueueExist also uses,
                    ' so it is opened here and closed again on both the success and the error path
                    ' before leaving.
                    sqlConncnConCCDEx2.Open()

                    Dim dtrQueueGroupInfo As Odbc.OdbcDataReader
                    dtrQueueGroupInfo = sqlGetInfo.ExecuteReader()
                    lintCounter = 4
                    Do While dtrQueueGroupInfo.Read
                        If dtrQueueGroupInfo.HasRows Then
                            ' A database NULL comes back as DBNull, whose ToString is an empty
                            ' string. These checks therefore turn NULL columns into "" rather than
                            ' failing.
                            If Not String.IsNullOrEmpty(dtrQueueGroupInfo("SlsmId").ToString) Then
                                lstrAgGroupId = dtrQueueGroupInfo("SlsmId").ToString
                            Else
                                lstrAgGroupId = ""
                            End If

                            If Not String.IsNullOrEmpty(dtrQueueGroupInfo("GrpNm").ToString) Then
                                lstrAgentlGroup = dtrQueueGroupInfo("GrpNm").ToString.Trim
                            Else
                                lstrAgentlGroup = ""
                            End If
                            If Not String.IsNullOrEmpty(dtrQueueGroupInfo("lqueuOn").ToString) Then
                                lstrQueueGroupLogon = dtrQueueGroupInfo("lqueuOn").ToString.Trim
                            Else
                                lstrQueueGroupLogon = ""
                            End If
                            If Not String.IsNullOrEmpty(dtrQueueGroupInfo("lqueuOff").ToString) Then
                                lstrQueueGroupLogoff = dtrQueueGroupInfo("lqueuOff").ToString.Trim
                            Else
                                lstrQueueGroupLogoff = ""
                            End If


                            Dim rowx As New DataGridViewRow
                            ' CreateCells takes the values in column order: group, logon queue,
                            ' logoff queue, agent id.
                            rowx.CreateCells(grdDisplayAgentGroups, lstrAgentlGroup.Trim, lstrQueueGroupLogon.Trim, lstrQueueGroupLogoff.Trim, lstrAgGroupId.Trim)
                            grdDisplayAgentGroups.Rows.Add(rowx)
                            ' Refreshing after each Add repaints the grid row by row as the reader
                            ' advances.
                            grdDisplayAgentGroups.Refresh()

                            lintCounter = 12

                        End If

                    Loop
                    sqlConncnConCCDEx2.Close()


                Catch lExeption10 As Exception
                    ' Read errors end here after the connection is closed, so they never reach the
                    ' log. Rows added before the error stay in the grid.
                    sqlConncnConCCDEx2.Close()
                End Try
                ' Keeps the OleDb branch below from also running and appending rows to the grid.
                Exit Sub

            End If
            ' OleDb binds ? placeholders by position, so the single parameter added below fills
            ' SlsmId; its name is only a label.
            lstrSQL = "Select SlsmId,Slsmn,GrpNm,GrpExt,lqueuDs,lqueuOn,lqueuOff from dtAgQuLs25101 where SlsmId = ?"
            Try
                ' A new connection replaces the shared field on every call.
                OledbConnCCDEx2 = New OleDbConnection(gStrConnectionStringDB1)
            Catch lExeption10 As Exception
            End Try
            Dim lcmdBringInfo As New OleDbCommand(lstrSQL, OledbConnCCDEx2)
            lcmdBringInfo.CommandType = CommandType.Text
            lcmdBringInfo.Parameters.AddWithValue("@SlsmId", uagAgentId.Trim)
            Dim dtrEmployeeInfo As OleDbDataReader
            Try
                OledbConnCCDEx2.Open()
                dtrEmployeeInfo = lcmdBringInfo.ExecuteReader
                lintCounter = 4
                If dtrEmployeeInfo.HasRows Then
                    lintCounter = 9
                    Do While dtrEmployeeInfo.Read
                        If Not String.IsNullOrEmpty(dtrEmployeeInfo("SlsmId").ToString) Then
                            lstrAgGroupId = dtrEmployeeInfo("SlsmId").ToString
                        Else
                            lstrAgGroupId = ""
                        End If
                        If Not String.IsNullOrEmpty(dtrEmployeeInfo("GrpNm").ToString) Then
                            lstrAgentlGroup = dtrEmployeeInfo("GrpNm").ToString.Trim
                        Else
                            lstrAgentlGroup = ""
                        End If
                        If Not String.IsNullOrEmpty(dtrEmployeeInfo("lqueuOn").ToString) Then
                            lstrQueueGroupLogon = dtrEmployeeInfo("lqueuOn").ToString.Trim
                        Else
                            lstrQueueGroupLogon = ""
                        End If
                        If Not String.IsNullOrEmpty(dtrEmployeeInfo("lqueuOff").ToString) Then
                            lstrQueueGroupLogoff = dtrEmployeeInfo("lqueuOff").ToString.Trim
                        Else
                            lstrQueueGroupLogoff = ""
                        End If
                        Dim rowx As New DataGridViewRow
                        rowx.CreateCells(grdDisplayAgentGroups, lstrAgentlGroup.Trim, lstrQueueGroupLogon.Trim, lstrQueueGroupLogoff.Trim, lstrAgGroupId.Trim)
                        grdDisplayAgentGroups.Rows.Add(rowx)
                        grdDisplayAgentGroups.Refresh()
                        lintCounter = 12
                    Loop
                End If
                OledbConnCCDEx2.Close()
                dtrEmployeeInfo.Close()

            Catch lExeption10 As Exception
                OledbConnCCDEx2.Close()
            End Try
        Catch ex As Exception
            ' The log file path is built from CurDir, so the file lands in whatever the working
            ' directory is when the error happens.
            UpdateLog("Error 623001 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a group by name and stores its queue description, extension, logon and logoff queues in the
    ''' public fields for the button handler to use.
    ''' </summary>
    Public Sub FindGroupInformations(ByVal fifGroup As String)
        Dim lintCounter As Integer
        Dim lstrSQL As String = ""
        Dim lstrStoreProcedure As String
        Dim dtrGropupID As Odbc.OdbcDataReader
        Dim dtrGropupIDOledb As OleDbDataReader
        Dim lstrGroupID As String
        Dim lstrGroupName As String = ""
        Dim lstrGroupDescr As String = ""
        Dim lstrGroupExtension As String = ""
        lintCounter = 0
        lstrStoreProcedure = ""
        lstrGroupID = ""
        ' A group without a row, or a failed lookup, leaves the four fields empty instead of
        ' holding the previous group's values.
        vstrAgentQueueDs = ""
        vstrGroupExtension = ""
        vstrLogonQueue = ""
        vstrLogoffQueue = ""
        Try
            ' Same backend switch as DisplayUserQueue, but this path uses the status connection.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                lstrStoreProcedure = "{call spGetagntgrpspdtAcAGrp55106 (?)}"
                Dim sqlGetInfo As New Odbc.OdbcCommand(lstrStoreProcedure, sqlConncnConCCDExStatus)
                sqlGetInfo.CommandType = CommandType.StoredProcedure
                Dim psid As Odbc.OdbcParameter
                Try
                    psid = sqlGetInfo.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    psid.Value = fifGroup.Trim
                Catch exSQLProc10 As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()

                    dtrGropupID = sqlGetInfo.ExecuteReader()
                    lintCounter = 4
                    If dtrGropupID.HasRows Then
                        lintCounter = 9
                        ' If several rows share the group name, each one overwrites the fields, so
                        ' the values of the last row read win.
                        Do While dtrGropupID.Read
                            If Not String.IsNullOrEmpty(dtrGropupID("lqueuDs").ToString) Then
                                vstrAgentQueueDs = dtrGropupID("lqueuDs").ToString.Trim
                            Else
                                vstrAgentQueueDs = ""
                            End If
                            If Not String.IsNullOrEmpty(dtrGropupID("ExtNo").ToString) Then
                                vstrGroupExtension = dtrGropupID("ExtNo").ToString.Trim
                            Else
                                vstrGroupExtension = ""
                            End If
                            If Not String.IsNullOrEmpty(dtrGropupID("lqueuOn").ToString) Then
                                vstrLogonQueue = dtrGropupID("lqueuOn").ToString.Trim
                            Else
                                vstrLogonQueue = ""
                            End If
                            ' A NULL lqueuOff still becomes "" through DBNull's ToString, so the
                            ' result matches the checked fields above.
                            vstrLogoffQueue = dtrGropupID("lqueuOff").ToString.Trim

                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()

                Catch lExeption10 As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try
                ' Returning here keeps the OleDb lookup from overwriting what the procedure
                ' returned.
                Exit Sub
            End If
            lintCounter = 7
            ' The ? is filled by position with the trimmed group name added below.
            lstrSQL = "select * from dtAcAGrp55106 where GrpNm = ?"
            Try
                OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
            Catch lExeption10 As Exception
            End Try

            Dim lcmdGrupoID As New OleDbCommand(lstrSQL, OledbConnCCDEx4)
            lcmdGrupoID.CommandType = CommandType.Text
            lcmdGrupoID.Parameters.AddWithValue("@GrpNm", fifGroup.Trim)
            Try
                OledbConnCCDEx4.Open()

                dtrGropupIDOledb = lcmdGrupoID.ExecuteReader
                lintCounter = 4
                If dtrGropupIDOledb.HasRows Then
                    lintCounter = 9
                    Do While dtrGropupIDOledb.Read
                        If Not String.IsNullOrEmpty(dtrGropupIDOledb("lqueuDs").ToString) Then
                            vstrAgentQueueDs = dtrGropupIDOledb("lqueuDs").ToString.Trim
                        Else
                            vstrAgentQueueDs = ""
                        End If
                        If Not String.IsNullOrEmpty(dtrGropupIDOledb("ExtNo").ToString) Then
                            vstrGroupExtension = dtrGropupIDOledb("ExtNo").ToString.Trim
                        Else
                            vstrGroupExtension = ""
                        End If
                        If Not String.IsNullOrEmpty(dtrGropupIDOledb("lqueuOn").ToString) Then
                            vstrLogonQueue = dtrGropupIDOledb("lqueuOn").ToString.Trim
                        Else
                            vstrLogonQueue = ""
                        End If
                        ' As in the ODBC branch, the last matching row decides all four fields.
                        vstrLogoffQueue = dtrGropupIDOledb("lqueuOff").ToString.Trim
                    Loop
                End If
                OledbConnCCDEx4.Close()
                dtrGropupIDOledb.Close()
            Catch lExeption10 As Exception
                OledbConnCCDEx4.Close()
            End Try
        Catch ex As Exception
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the agent has a row of the group uagUserGroup. Any failure returns the value
    ''' found so far, which is False if no row was read.
    ''' </summary>
    Public Function FindUserQueueExist(ByVal uagAgentId As String, ByVal uagUserGroup As String) As Boolean
        Dim lstrSQL As String = ""
        Dim lintCounter As Integer
        Dim lstrStoreProcedure As String
        lstrStoreProcedure = ""
        Dim lblnExist As Boolean = False
        lintCounter = 20
        ' Clearing the grid is a side effect of this check. Callers that need the list shown
        ' afterwards must call DisplayUserQueue, as btnNewQueue1_Click does.
        grdDisplayAgentGroups.Rows.Clear()
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                lstrStoreProcedure = "{call spGetSQLSpAgntQueuedtAgQuLs25101 (?)}"

                Dim sqlGetInfo As New Odbc.OdbcCommand(lstrStoreProcedure, sqlConncnConCCDEx2)
                sqlGetInfo.CommandType = CommandType.StoredProcedure
                Dim psid As Odbc.OdbcParameter
                Try
                    psid = sqlGetInfo.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 6)
                    psid.Value = uagAgentId.Trim
                Catch exSQLProc10 As Exception
                    sqlGetInfo.Dispose()
                    ' A parameter failure reports the group as absent, which makes UpdateUserQueue
                    ' choose the insert.
                    Return False
                End Try
                lintCounter = 5
                Try
                    sqlConncnConCCDEx2.Open()

                    Dim dtrQueueGroupInfo As Odbc.OdbcDataReader
                    dtrQueueGroupInfo = sqlGetInfo.ExecuteReader()
                    lintCounter = 4
                    Do While dtrQueueGroupInfo.Read
                        ' The comparison ignores case and surrounding spaces, so a stored "Sales "
                        ' matches "SALES". Reading continues after a match, but the result only
                        ' ever moves from False to True.
                        If dtrQueueGroupInfo("GrpNm").ToString.Trim.ToUpper = uagUserGroup.Trim.ToUpper Then
                            lblnExist = True
                        End If
                    Loop
                    sqlConncnConCCDEx2.Close()
                    ' Returning here means the OleDb query below runs only when the
                    ' stored-procedure flags are not both 1.
                    Return lblnExist
                Catch lExeption10 As Exception
                    sqlConncnConCCDEx2.Close()
                    Return lblnExist
                End Try
            End If

            ' Same query as DisplayUserQueue; the group names are filtered in code, not in SQL.
            lstrSQL = "Select SlsmId,Slsmn,GrpNm,GrpExt,lqueuDs,lqueuOn,lqueuOff from dtAgQuLs25101 where SlsmId = ?"
            Try
                OledbConnCCDEx2 = New OleDbConnection(gStrConnectionStringDB1)
            Catch lExeption10 As Exception
            End Try
            Dim lcmdBringInfo As New OleDbCommand(lstrSQL, OledbConnCCDEx2)
            lcmdBringInfo.CommandType = CommandType.Text
            lcmdBringInfo.Parameters.AddWithValue("@SlsmId", uagAgentId.Trim)
            Dim dtrEmployeeInfo As OleDbDataReader
            Try
                OledbConnCCDEx2.Open()
                dtrEmployeeInfo = lcmdBringInfo.ExecuteReader
                lintCounter = 4
                Do While dtrEmployeeInfo.Read
                    If dtrEmployeeInfo("GrpNm").ToString.Trim.ToUpper = uagUserGroup.Trim.ToUpper Then
                        lblnExist = True
                    End If
                Loop
                OledbConnCCDEx2.Close()
                dtrEmployeeInfo.Close()

            Catch lExeption10 As Exception
                OledbConnCCDEx2.Close()
            End Try

        Catch ex As Exception
            UpdateLog("Error 623001 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
        Return lblnExist
    End Function
    ''' <summary>
    ''' Writes one agent-group row, as an update when FindUserQueueExist finds the agent already in
    ''' the group and as an insert otherwise. Every text argument is trimmed before it is sent, and
    ''' uagGroupType goes into grpTp unchanged.
    ''' </summary>
    Public Sub UpdateUserQueue(ByVal uagAgentId As String, ByVal uagUserGroup As String, ByVal uagAgentName As String, ByVal uagGrpExt As String, ByVal uagQueueDs As String, ByVal uagQueueLogon As String, ByVal uagQueueLogoff As String, ByVal uagGroupType As Integer)
        Dim lintCounter As Integer = 0
        Dim lStrQuerySelect As String = ""
        Dim lstrSentence As String = ""
        ' Decides update versus insert: the update matches the agent and the group, so only a row of
        ' this group selects it.
        Dim lblnNewVoiceMail As Boolean = FindUserQueueExist(uagAgentId.Trim, uagUserGroup)

        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                lintCounter = 443
                ' lblnNewVoiceMail holds the existence result, so True picks the update procedure
                ' and False the insert.
                If lblnNewVoiceMail = True Then
                    lStrQuerySelect = "{call spUpdateSQLAgntQueuedtAgQuLs25101 (?,?,?,?,?,?,?,?)}"
                Else
                    lStrQuerySelect = "{call spInsertSQLAgntQueuedtAgQuLs25101 (?,?,?,?,?,?,?,?)}"

                End If


                ' All eight parameters are positional in the ODBC call escape, so the order in
                ' which they are added must match the procedure's parameter order. The update and
                ' the insert share that order.
                Dim sqlUpdateUserQueueProc As New Odbc.OdbcCommand(lStrQuerySelect, sqlConncnConCCDEx7)
                sqlUpdateUserQueueProc.CommandType = CommandType.StoredProcedure
                Dim psext As Odbc.OdbcParameter
                Try
                    psext = sqlUpdateUserQueueProc.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 6)
                    psext.Value = uagAgentId.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@Slsmn", Odbc.OdbcType.NVarChar, 80)
                    psext.Value = uagAgentName.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    psext.Value = uagUserGroup.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@GrpExt", Odbc.OdbcType.NVarChar, 20)
                    psext.Value = uagGrpExt.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@lqueuDs", Odbc.OdbcType.NVarChar, 80)
                    psext.Value = uagQueueDs.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@lqueuOn", Odbc.OdbcType.NVarChar, 20)
                    psext.Value = uagQueueLogon.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@lqueuOff", Odbc.OdbcType.NVarChar, 20)
                    psext.Value = uagQueueLogoff.Trim

                    psext = sqlUpdateUserQueueProc.Parameters.Add("@grpTp", Odbc.OdbcType.Int)
                    psext.Value = uagGroupType

                Catch exSQLProc10 As Exception
                    sqlUpdateUserQueueProc.Dispose()
                    ' If a parameter cannot be built, nothing is written and nothing is logged.
                    Exit Sub
                End Try
                Try
                    sqlConncnConCCDEx7.Open()
                    sqlUpdateUserQueueProc.ExecuteNonQuery()
                    sqlConncnConCCDEx7.Close()
                Catch ex12 As Exception
                    ' A failed write is not logged; the connection is closed and the grid later
                    ' shows the rows unchanged.
                    sqlConncnConCCDEx7.Close()
                End Try
                lintCounter = 450
                ' Returning here keeps the OleDb statements below from running a second write.
                Exit Sub
            End If
            If lblnNewVoiceMail = True Then
                lstrSentence = "Update dtAgQuLs25101 set  Slsmn = ?, GrpExt = ?, lqueuDs = ?, lqueuOn = ?, lqueuOff = ?, grpTp = ? where SlsmId = ? and GrpNm = ?"
            Else
                lstrSentence = "Insert into dtAgQuLs25101 (SlsmId,Slsmn,GrpNm,GrpExt,lqueuDs,lqueuOn,lqueuOff,grpTp ) values (?,?,?,?,?,?,?,?)"
            End If
            Try
                OledbConnCCDEx8 = New OleDbConnection(gStrConnectionStringDB1)
            Catch lExeption10 As Exception
                ' Without a connection there is nothing to execute, so the method returns before
                ' building the command.
                Exit Sub
            End Try
            Dim lcmdUpdateSlsman As New OleDbCommand(lstrSentence, OledbConnCCDEx8)
            lcmdUpdateSlsman.CommandType = CommandType.Text
            ' AddWithValue order must follow the ? order of the chosen statement. For the update
            ' the six SET values come first, then SlsmId and GrpNm for the WHERE clause. For the
            ' insert the order follows the column list.
            If lblnNewVoiceMail = True Then
                lcmdUpdateSlsman.Parameters.AddWithValue("@Slsmn", uagAgentName.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@GrpExt", uagGrpExt.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuDs", uagQueueDs.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuOn", uagQueueLogon.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuOff", uagQueueLogoff.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@grpTp", uagGroupType)
                lcmdUpdateSlsman.Parameters.AddWithValue("@SlsmId", uagAgentId.Trim)
                ' This path uppercases the group name both when matching and when storing. The
                ' stored-procedure path passes it trimmed but as typed.
                lcmdUpdateSlsman.Parameters.AddWithValue("@GrpNm", uagUserGroup.Trim.ToUpper)
            Else
                lcmdUpdateSlsman.Parameters.AddWithValue("@SlsmId", uagAgentId.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@Slsmn", uagAgentName.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@GrpNm", uagUserGroup.Trim.ToUpper)
                lcmdUpdateSlsman.Parameters.AddWithValue("@GrpExt", uagGrpExt.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuDs", uagQueueDs.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuOn", uagQueueLogon.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@lqueuOff", uagQueueLogoff.Trim)
                lcmdUpdateSlsman.Parameters.AddWithValue("@grpTp", uagGroupType)
            End If
            Try
                OledbConnCCDEx8.Open()
                lcmdUpdateSlsman.ExecuteNonQuery()
                OledbConnCCDEx8.Close()
            Catch lExeption10 As Exception
                OledbConnCCDEx8.Close()
            End Try
        Catch ex As Exception
            UpdateLog("Error 623004 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub
    ''' <summary>
    ''' Adds or refreshes the group typed in cmbUserGroup for the agent in the edit fields. For user
    ''' groups (first option), FindGroupInformations must run first because UpdateUserQueue takes
    ''' its extension, queue description and logon/logoff queues from the form fields it sets; grpTp
    ''' is written as 0. Otherwise FindInsertSkillSetQueueGroup is called with the group name and 1.
    ''' Both paths end by redisplaying the agent's queues, which also refills the grid that
    ''' FindUserQueueExist cleared.
    ''' </summary>
    Private Sub btnNewQueue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewQueue1.Click

        Dim lintActivityCounter As Integer = 0
        Try

            If OptGroupingType1.Checked = True Then
                lintActivityCounter = 3
                FindGroupInformations(cmbUserGroup.Text.Trim)
                lintActivityCounter = 4
                UpdateUserQueue(txtIdEmployee.Text.Trim, cmbUserGroup.Text.Trim, txtFullName.Text.Trim, vstrGroupExtension.Trim, vstrAgentQueueDs.Trim, vstrLogonQueue.Trim, vstrLogoffQueue.Trim, 0)
                lintActivityCounter = 5
            Else
                FindInsertSkillSetQueueGroup(cmbUserGroup.Text.Trim, 1)
                lintActivityCounter = 6

            End If
            lintActivityCounter = 7
            ' Runs after either grouping type so the grid shows the agent's rows after the write.
            DisplayUserQueue(txtIdEmployee.Text.Trim)

        Catch ex As Exception
            UpdateLog("Error 623004 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the agent's queue group selected in the grid (group name and agent id cells) and
    ''' shows the agent's queues again.
    ''' </summary>
    Private Sub btnDelQueue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelQueue1.Click
        Try
            ' CurrentRow is Nothing when the grid has no rows. The resulting exception is caught
            ' below and logged, and nothing is deleted.
            Dim lstrGroup As String = grdDisplayAgentGroups.CurrentRow.Cells(0).Value.ToString.Trim
            Dim lstrAgentId As String = grdDisplayAgentGroups.CurrentRow.Cells(3).Value.ToString.Trim
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                Dim sqlDeleteUserQueueProc As New Odbc.OdbcCommand("{call spDeleteSQLAgntQueuedtAgQuLs25101 (?,?)}", sqlConncnConCCDEx7)
                sqlDeleteUserQueueProc.CommandType = CommandType.StoredProcedure
                ' Positional parameters: the agent id must be added before the group name to match
                ' the procedure call.
                sqlDeleteUserQueueProc.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 6).Value = lstrAgentId
                sqlDeleteUserQueueProc.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80).Value = lstrGroup
                ' Finally closes the connection even when the delete fails. The exception then
                ' reaches the outer handler, which logs it and skips the redisplay.
                Try
                    sqlConncnConCCDEx7.Open()
                    sqlDeleteUserQueueProc.ExecuteNonQuery()
                Finally
                    sqlConncnConCCDEx7.Close()
                End Try
            Else
                OledbConnCCDEx8 = New OleDbConnection(gStrConnectionStringDB1)
                ' The ? placeholders are filled by position, agent id first, so the AddWithValue
                ' order below matters.
                Dim lcmdDeleteQueue As New OleDbCommand("Delete from dtAgQuLs25101 where SlsmId = ? and GrpNm = ?", OledbConnCCDEx8)
                lcmdDeleteQueue.Parameters.AddWithValue("@SlsmId", lstrAgentId)
                lcmdDeleteQueue.Parameters.AddWithValue("@GrpNm", lstrGroup)
                Try
                    OledbConnCCDEx8.Open()
                    lcmdDeleteQueue.ExecuteNonQuery()
                Finally
                    OledbConnCCDEx8.Close()
                End Try
            End If
            ' Reached only after a successful delete, so the grid reflects the removal.
            DisplayUserQueue(txtIdEmployee.Text.Trim)
        Catch ex As Exception
            UpdateLog("Error 623005 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' The grouping type picks what the user group list offers: user groups (dtAcAGrp55106) or
    ''' skill-set queue groups (dtAcaMnu55101).
    ''' </summary>
    Private Sub OptGroupingType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptGroupingType1.CheckedChanged, OptGroupingType2.CheckedChanged
        ' CheckedChanged fires both for the button being cleared and for the one being set; only
        ' the newly checked one passes. Not Me.Created skips events raised while the form is still
        ' being built.
        If Not CType(sender, RadioButton).Checked Or Not Me.Created Then Exit Sub
        clctrl = New ClassDataControles
        ' The sender's identity chooses the table, so each option maps to exactly one source of
        ' group names.
        Dim lstrTable As String = IIf(sender Is OptGroupingType1, "dtAcAGrp55106", "dtAcaMnu55101")
        ' Same backend switch as the data methods; either way cmbUserGroup is refilled from the
        ' GrpNm column of the chosen table.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            Call clctrl.FillComboSqlSp(Me.cmbUserGroup, "GrpNm", "", 2, lstrTable, sqlConncnConCCDEx, 0)
        Else
            Call clctrl.FillComboSqlOledb(Me.cmbUserGroup, "GrpNm", "select * from " & lstrTable, 1, OledbConnCCDEx3, 0)
        End If
    End Sub

End Class
