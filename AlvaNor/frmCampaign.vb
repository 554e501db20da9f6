' Fills pairs of list boxes with option descriptions and their key codes, filtered against a
' comma-separated profile list, and reads profile tags and group settings from the database. Each
' data method picks one of two paths: when both global flags equal 1 it runs a stored procedure
' over a shared ODBC connection and leaves early, otherwise it builds a fresh OLE DB connection
' from gStrConnectionStringDB1 and runs a text query. The two list boxes are filled in step, so
' index n of the display list and index n of the key list describe the same option.
' FindSolutionProfilesTag builds a comma-separated tag string of the same shape the display
' methods split. FindGroupInformations returns nothing and writes three public fields instead.
' Errors outside the inner handlers are logged through UpdateLog to Logfile.txt in the current
' directory, each method with its own error code.
Imports System.Data.OleDb
Imports System.String


Partial Public Class frmCampaign
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set only by FindGroupInformations, and only inside its read loop, so a group with no
    ''' matching row leaves the values from the previous lookup in place; when several rows match,
    ''' the last row read wins.
    ''' </summary>
    Public vstrAgentQueueDs, vstrGroupExtension, vstrLogonQueue As String 'Used for AcademyTraining

    ''' <summary>
    ''' Clears both lists, reads every menu option row, and adds a row only when its grp is
    ''' non-empty, its trimmed description is not blank and its tagPrfle shares a profile with
    ''' dlvGroupOptionsTag. For example, with "AGT,SUP" a row tagged "SUP" with dsc " Reports " and
    ''' an empty KeyOpt adds "Reports" to lstDisplay and "0" to lstKeyOptions.
    ''' </summary>
    Public Sub DisplayListViewMenuOptions(ByVal dlvGroupOptionsTag As String, ByVal lstDisplay As ListBox, ByVal lstKeyOptions As ListBox) 'Listview display customized for Options
        Dim dlvMnuOpgr As String
        ' This runs before the Try, so a Nothing tag raises to the caller instead of being logged.
        ' Only the whole string is trimmed, so the entries of "AGT, SUP" keep their own spaces. An
        ' empty tag gives a one-element array holding "", which matches nothing, so no options are
        ' shown.
        Dim firstWord() As String = Strings.Split(dlvGroupOptionsTag.Trim, ",") 'Split profiles to filter
        Dim mh As Integer
        Dim i, c As Integer
        Dim dlvSQLstrMenu, dlvSQLstrProc As String
        Dim dr_ListViewOptions As System.Data.OleDb.OleDbDataReader
        Dim dr_ListViewOptions_SQL As System.Data.Odbc.OdbcDataReader
        Dim dlvCommand As String
        Dim dlvCommand_SQL As String
        Dim dlvSQLstrWC As String
        dlvCommand_SQL = ""
        dlvMnuOpgr = ""
        dlvSQLstrMenu = ""
        dlvSQLstrProc = ""
        dlvSQLstrWC = ""
        i = 0

        Dim bStatus As Boolean
        Dim iDbCode, idTp As Integer
        Dim lngImageIndex As Long
        Dim dlvOpgr, dlvOpgrProc, dlvGroupOptionsTagValue, dlvPrfleTag As String

        Dim LstOrder As Integer = 1
        c = 20
        ' Both lists are cleared before any query, so a failed query leaves them empty rather than
        ' holding options from an earlier call.
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()
        Try


            ' The stored-procedure path needs both flags equal to 1; any other combination falls
            ' through to the OLE DB query below.
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then

                c = 443
                dlvCommand_SQL = "{call spGetSQLSpdtMnOpgr95001Lst}"
                ' Uses the shared ODBC connection, which this method opens and closes. It must be
                ' closed on entry: Open on an open connection throws, the inner handler catches
                ' that, and the lists stay empty.
                Dim sqlComm As Odbc.OdbcCommand = New Odbc.OdbcCommand(dlvCommand_SQL, sqlConncnConCCDEx)
                sqlComm.CommandType = CommandType.StoredProcedure


                Try
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    dr_ListViewOptions_SQL = sqlComm.ExecuteReader()
                    c = 4
                    If dr_ListViewOptions_SQL.HasRows Then
                        c = 9
                        Do While dr_ListViewOptions_SQL.Read()

                            ' ToString on a DBNull gives "", so rows with a null grp are skipped
                            ' as well as rows with an empty one.
                            If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("grp").ToString()) Then
                                iDbCode = iDbCode + 1
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("dsc").ToString()) Then
                                    dlvOpgr = CType(dr_ListViewOptions_SQL("dsc"), String)
                                Else
                                    dlvOpgr = ""
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("ImgIdx").ToString()) Then
                                    lngImageIndex = dr_ListViewOptions_SQL("ImgIdx")
                                Else
                                    lngImageIndex = 0
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("KeyOpt").ToString()) Then
                                    dlvOpgrProc = CType(dr_ListViewOptions_SQL("KeyOpt"), String)
                                Else
                                    ' A missing key code becomes "0", so every added description
                                    ' still gets a key entry and the two lists keep the same
                                    ' count.
                                    dlvOpgrProc = "0"
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("idopt").ToString()) Then
                                    mh = dr_ListViewOptions_SQL("idopt")
                                Else
                                    mh = 0
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("IdTp").ToString()) Then
                                    idTp = dr_ListViewOptions_SQL("IdTp")
                                Else
                                    idTp = 0
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("tagPrfle").ToString()) Then
                                    ' On this path the tag is used as read. The OLE DB path below
                                    ' trims it first.
                                    dlvPrfleTag = CType(dr_ListViewOptions_SQL("tagPrfle"), String)
                                Else
                                    dlvPrfleTag = ""
                                End If

                                'Check profiles
                                bStatus = False
                                Dim J As String
                                ' Stops at the first profile that matches; bStatus records whether
                                ' any profile in the caller's list matched this row.
                                For mh = 0 To UBound(firstWord)
                                    J = firstWord(mh)
                                    ' A profile matches a whole tag of the row, without regard to
                                    ' case. A profile "SUP" does not show a row tagged
                                    ' "SUPERVISOR,AGT", and an empty entry in the profile list, such
                                    ' as the one a trailing comma in "SUP,AGT," leaves, matches
                                    ' nothing.
                                    i = If(TagListContains(dlvPrfleTag, J), 1, 0)
                                    If i > 0 Then
                                        bStatus = True
                                        Exit For
                                    End If
                                Next

                                If bStatus Then
                                    ' A blank description drops the row from both lists, even when
                                    ' a profile matches, so the paired indexes stay aligned.
                                    If dlvOpgr.Trim = "" Then
                                    Else
                                        ' Both values are stored trimmed. A caller finds the key
                                        ' for a selected display item by reading the same index in
                                        ' lstKeyOptions.
                                        lstDisplay.Items.Add(dlvOpgr.Trim)
                                        lstKeyOptions.Items.Add((dlvOpgrProc.Trim))

                                    End If
                                End If

                            End If
                        Loop
                    End If
                    ' The connection is closed whether reading succeeds or fails, so the next call
                    ' can open the shared connection again. Rows added before a failure stay in
                    ' the lists.
                    sqlConncnConCCDEx.Close()
                Catch ey As Exception
                    sqlConncnConCCDEx.Close()
                End Try

                c = 450

                ' Leaving here stops the OLE DB path from also running and adding a second copy of
                ' the options.
                Exit Sub
            End If

            ' Reads the whole table in idord order, so the list order follows that column. On the
            ' stored-procedure path the order is whatever the procedure returns.
            dlvSQLstrMenu = "select * from dtMnOpgr95001 order by idord"

            Try
                ' Each call puts a new connection object in the shared OledbConnCCDEx1 field. If
                ' construction throws, the field keeps its previous object and the error is
                ' ignored.
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            Dim dlvCommand1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(dlvSQLstrMenu, OledbConnCCDEx1)

            dlvCommand1.CommandType = CommandType.Text

            ' If opening or reading fails, only the connection is closed, and any options already
            ' added remain in both lists.
            Try
                OledbConnCCDEx1.Open()
                dr_ListViewOptions = dlvCommand1.ExecuteReader()
                c = 4
                If dr_ListViewOptions.HasRows Then
                    c = 9
                    Do While dr_ListViewOptions.Read()

                        If Not String.IsNullOrEmpty(dr_ListViewOptions("grp").ToString()) Then
                            iDbCode = iDbCode + 1
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("dsc").ToString()) Then
                                dlvOpgr = CType(dr_ListViewOptions("dsc"), String)
                            Else
                                dlvOpgr = ""
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("ImgIdx").ToString()) Then
                                lngImageIndex = dr_ListViewOptions("ImgIdx")
                            Else
                                lngImageIndex = 0
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("KeyOpt").ToString()) Then
                                dlvOpgrProc = CType(dr_ListViewOptions("KeyOpt"), String)
                            Else
                                dlvOpgrProc = "0"
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("idopt").ToString()) Then
                                mh = dr_ListViewOptions("idopt")
                            Else
                                mh = 0
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("IdTp").ToString()) Then
                                idTp = dr_ListViewOptions("IdTp")
                            Else
                                idTp = 0
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("tagPrfle").ToString()) Then
                                ' Unlike the ODBC path, the tag is trimmed before it is matched.
                                dlvPrfleTag = dr_ListViewOptions("tagPrfle").ToString.Trim
                            Else
                                dlvPrfleTag = ""
                            End If

                            'Check profiles
                            bStatus = False
                            Dim J As String
                            For mh = 0 To UBound(firstWord)
                                J = firstWord(mh)
                                i = If(TagListContains(dlvPrfleTag, J), 1, 0)
                                If i > 0 Then
                                    bStatus = True
                                    Exit For
                                End If
                            Next

                            If bStatus Then
                                If dlvOpgr.Trim = "" Then
                                Else
                                    lstDisplay.Items.Add(dlvOpgr.Trim)
                                    lstKeyOptions.Items.Add((dlvOpgrProc.Trim))

                                End If
                            End If

                        End If
                    Loop
                End If
                ' The connection is closed before the reader, and only after every row has been
                ' read.
                OledbConnCCDEx1.Close()
                dr_ListViewOptions.Close()

            Catch ex3 As Exception
                OledbConnCCDEx1.Close()
            End Try

        Catch ex2 As Exception
            ' Logs errors raised outside the inner handlers, such as building the command, with
            ' code 681001. The lists keep whatever was added before the error.
            UpdateLog("Error 681001 " & ex2.Message, CurDir.Trim + "\Logfile.txt")

        Catch ex As Exception
            UpdateLog("Error 681001 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same profile filter and paired filling as DisplayListViewMenuOptions, but only
    ''' reads rows whose grp equals the trimmed dlvGroup, passed as a parameter on both paths.
    ''' </summary>
    Public Sub DisplayListViewProgramOptions(ByVal dlvGroupOptionsTag As String, ByVal dlvGroup As String, ByVal lstDisplay As ListBox, ByVal lstKeyOptions As ListBox) 'Listview display customized for Options
        Dim dlvMnuOpgr As String
        ' As in the menu method, a Nothing tag raises here to the caller, and an empty tag matches
        ' no row.
        Dim firstWord() As String = Strings.Split(dlvGroupOptionsTag.Trim, ",") 'Split profiles to filter
        Dim mh As Integer
        Dim i, c As Integer
        Dim dlvSQLstrMenu, dlvSQLstrProc As String
        Dim dr_ListViewOptions As System.Data.OleDb.OleDbDataReader
        Dim dr_ListViewOptions_SQL As System.Data.Odbc.OdbcDataReader
        Dim dlvCommand As String
        Dim dlvCommand_SQL As String
        Dim dlvSQLstrWC As String
        dlvCommand_SQL = ""
        dlvMnuOpgr = ""
        dlvSQLstrMenu = ""
        dlvSQLstrProc = ""
        dlvSQLstrWC = ""
        i = 0

        Dim bStatus As Boolean
        Dim lngImageIndex As Long
        Dim dlvOpgr, dlvOpgrProc, dlvGroupOptionsTagValue, dlvPrfleTag As String

        Dim LstOrder As Integer = 1
        c = 20
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()
        Try


            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then

                c = 443
                ' ODBC binds the ? placeholder by position to the single parameter added below.
                ' The parameter name is not used for matching.
                dlvCommand_SQL = "{call spGetSQLSpdtMnOpls95002ByGroup(?)}"
                Dim sqlComm As Odbc.OdbcCommand = New Odbc.OdbcCommand(dlvCommand_SQL, sqlConncnConCCDEx)
                sqlComm.CommandType = CommandType.StoredProcedure


                Try
                    ' Errors while binding are swallowed, and the command still runs afterwards.
                    Dim sqlparGroup As Odbc.OdbcParameter = sqlComm.Parameters.Add("@grp", Odbc.OdbcType.NVarChar, 60)
                    sqlparGroup.Value = dlvGroup.Trim

                Catch ex As Exception

                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    dr_ListViewOptions_SQL = sqlComm.ExecuteReader()
                    c = 4
                    If dr_ListViewOptions_SQL.HasRows Then
                        c = 9
                        Do While dr_ListViewOptions_SQL.Read()

                            If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("grp").ToString()) Then
                                i = i + 1
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("dsc").ToString()) Then
                                    dlvOpgr = CType(dr_ListViewOptions_SQL("dsc"), String)
                                Else
                                    dlvOpgr = ""
                                End If

                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("ImgIdx").ToString()) Then
                                    lngImageIndex = dr_ListViewOptions_SQL("ImgIdx")
                                Else
                                    lngImageIndex = 0
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("KeyOpt").ToString()) Then
                                    dlvOpgrProc = CType(dr_ListViewOptions_SQL("KeyOpt"), String)
                                Else
                                    dlvOpgrProc = "0"
                                End If
                                If Not String.IsNullOrEmpty(dr_ListViewOptions_SQL("tagPrfle").ToString()) Then
                                    dlvPrfleTag = CType(dr_ListViewOptions_SQL("tagPrfle"), String)
                                Else
                                    dlvPrfleTag = ""
                                End If

                                'Check profiles
                                bStatus = False
                                Dim J As String
                                For mh = 0 To UBound(firstWord)
                                    J = firstWord(mh)
                                    ' Same whole-tag rule as the menu options. An empty profile
                                    ' entry matches nothing.
                                    c = If(TagListContains(dlvPrfleTag, J), 1, 0)
                                    If c > 0 Then
                                        bStatus = True
                                        Exit For
                                    End If
                                Next
                                c = 32
                                If bStatus Then
                                    If dlvOpgr = "" Then
                                    Else
                                        lstDisplay.Items.Add(dlvOpgr.Trim)
                                        lstKeyOptions.Items.Add((dlvOpgrProc.Trim))

                                    End If
                                End If

                            End If
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()
                Catch ey As Exception
                    sqlConncnConCCDEx.Close()
                End Try

                c = 450

                Exit Sub
            End If

            ' OLE DB also binds ? by position, so parameters must be added in placeholder order.
            ' Every returned row has the same grp, so the ORDER BY leaves the order among rows to
            ' the provider.
            dlvSQLstrMenu = "select * from dtMnOpls95002 where grp = ? order by grp"

            Try
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            Dim dlvCommand1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(dlvSQLstrMenu, OledbConnCCDEx1)

            dlvCommand1.CommandType = CommandType.Text
            ' Both paths trim the group name, so " Sales " looks up the same rows as "Sales".
            dlvCommand1.Parameters.AddWithValue("@grp", dlvGroup.Trim)

            Try
                OledbConnCCDEx1.Open()
                dr_ListViewOptions = dlvCommand1.ExecuteReader()
                c = 4
                If dr_ListViewOptions.HasRows Then
                    c = 9
                    Do While dr_ListViewOptions.Read()

                        If Not String.IsNullOrEmpty(dr_ListViewOptions("grp").ToString()) Then
                            i = i + 1
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("dsc").ToString()) Then
                                dlvOpgr = CType(dr_ListViewOptions("dsc"), String)
                            Else
                                dlvOpgr = ""
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("ImgIdx").ToString()) Then
                                lngImageIndex = dr_ListViewOptions("ImgIdx")
                            Else
                                lngImageIndex = 0
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("KeyOpt").ToString()) Then
                                dlvOpgrProc = CType(dr_ListViewOptions("KeyOpt"), String)
                            Else
                                dlvOpgrProc = "0"
                            End If
                            If Not String.IsNullOrEmpty(dr_ListViewOptions("tagPrfle").ToString()) Then
                                dlvPrfleTag = CType(dr_ListViewOptions("tagPrfle"), String)
                            Else
                                dlvPrfleTag = ""
                            End If

                            'Check profiles
                            bStatus = False
                            Dim J As String
                            For mh = 0 To UBound(firstWord)
                                J = firstWord(mh)
                                c = If(TagListContains(dlvPrfleTag, J), 1, 0)
                                If c > 0 Then
                                    bStatus = True
                                    Exit For
                                End If
                            Next
                            c = 32
                            If bStatus Then
                                If dlvOpgr.Trim = "" Then
                                Else
                                    lstDisplay.Items.Add(dlvOpgr.Trim)
                                    lstKeyOptions.Items.Add((dlvOpgrProc.Trim))

                                End If
                            End If

                        End If
                    Loop
                End If
                OledbConnCCDEx1.Close()
                dr_ListViewOptions.Close()

            Catch ex3 As Exception
                ' A failure inside the read closes the connection and keeps any options already
                ' added.
                OledbConnCCDEx1.Close()
            End Try

        Catch ex As Exception
            ' Errors outside the inner handlers are logged with code 681002.
            UpdateLog("Error 681002 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Reads every solution profile row, keeps rows whose enbld converts to True and joins their
    ''' trimmed tagprfle values with commas. For example, rows (True,"AGT"), (False,"SUP") and
    ''' (True,"QA") give "AGT,QA". It returns "" when no row is enabled or the query fails before
    ''' any tag is gathered.
    ''' </summary>
    Public Function FindSolutionProfilesTag() As String
        Dim c As Integer = 0
        Dim dr_SolPrfls As System.Data.OleDb.OleDbDataReader
        Dim dr_SolPrfls_SQL As System.Data.Odbc.OdbcDataReader
        Dim sp_sqlSelectProfile, sqlSelectProfile As String
        Dim iCode As Integer = 0
        Dim SolProfileTag As String = ""

        sqlSelectProfile = ""
        sp_sqlSelectProfile = ""
        Dim Command_SQL As String


        'select all records from dtPfSolP35250
        Try
            ' The stored-procedure path uses the same shared ODBC connection as the display
            ' methods, so that connection must also be closed on entry here.
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then


                c = 443
                Command_SQL = "{call spGetSQLSpdtPfSolP35250Lst}"
                Dim sqlComm As Odbc.OdbcCommand = New Odbc.OdbcCommand(Command_SQL, sqlConncnConCCDEx)
                sqlComm.CommandType = CommandType.StoredProcedure


                Try
                Catch ex As Exception
                    sqlComm.Dispose()
                    Return ""
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    dr_SolPrfls_SQL = sqlComm.ExecuteReader()
                    c = 4
                    If dr_SolPrfls_SQL.HasRows Then
                        c = 9
                        Do While dr_SolPrfls_SQL.Read()
                            ' Converting the string to Boolean accepts "True", "False" and numeric
                            ' text, where "0" is False and any other number is True. Any other
                            ' text throws, the inner handler ends the read, and the tags gathered
                            ' so far are still returned.
                            If Not String.IsNullOrEmpty(dr_SolPrfls_SQL("enbld").ToString()) AndAlso CType(dr_SolPrfls_SQL("enbld").ToString().Trim, Boolean) Then
                                If Not String.IsNullOrEmpty(dr_SolPrfls_SQL("tagprfle").ToString()) Then
                                    ' Every kept tag is followed by a comma. A tag that holds
                                    ' commas itself adds several entries to the result.
                                    SolProfileTag = SolProfileTag.Trim + dr_SolPrfls_SQL("tagprfle").ToString().Trim + ","
                                End If
                            End If
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()

                Catch ey As Exception
                    sqlConncnConCCDEx.Close()
                End Try

                c = 450

                ' Jumps past the OLE DB path and still runs the trailing-comma removal at the end.
                ' A plain exit would skip that step.
                GoTo TermineRutina
            End If

            ' There is no ORDER BY, so the order of tags in the result follows the provider's row
            ' order.
            sp_sqlSelectProfile = "select * from dtPfSolP35250 "
            Try
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            Dim sp_dvCommand1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sp_sqlSelectProfile, OledbConnCCDEx1)

            sp_dvCommand1.CommandType = CommandType.Text

            Try
                OledbConnCCDEx1.Open()
                dr_SolPrfls = sp_dvCommand1.ExecuteReader()
                c = 4
                If dr_SolPrfls.HasRows Then
                    c = 9
                    Do While dr_SolPrfls.Read()
                        If Not String.IsNullOrEmpty(dr_SolPrfls("enbld").ToString()) AndAlso CType(dr_SolPrfls("enbld").ToString().Trim, Boolean) Then
                            If Not String.IsNullOrEmpty(dr_SolPrfls("tagprfle").ToString()) Then
                                SolProfileTag = SolProfileTag.Trim + dr_SolPrfls("tagprfle").ToString().Trim + ","
                            End If

                        End If
                    Loop
                End If
                OledbConnCCDEx1.Close()
                dr_SolPrfls.Close()
            Catch e As Exception

                OledbConnCCDEx1.Close()
            End Try

        Catch ex As Exception
            ' Logged with code 681003. Execution still falls through to the finishing step, so a
            ' partial tag list is returned.
            UpdateLog("Error 681003 " & ex.Message, CurDir.Trim + "\Logfile.txt")

        End Try
TermineRutina:
        ' The blank check keeps Left from being called with a length of -1 when no tag was
        ' gathered.
        If SolProfileTag.Trim <> "" Then
            ' Drops the final character, the trailing comma, so "AGT,QA," becomes "AGT,QA".
            SolProfileTag = Strings.Left(SolProfileTag.Trim, SolProfileTag.Trim.Length - 1)
        End If
        Return SolProfileTag.Trim

    End Function

    ''' <summary>
    ''' Compares trimmed, case-insensitive text, so " Name " matches "name". The list's selection is
    ''' left as it is.
    ''' </summary>
    Public Function CheckIfFieldSelectedExist(ByVal cfsListFields As ListBox, ByVal cfsStgringSearch As String) As Boolean
        '********************************************************* 
        'DESCRIPTION : This procedure check if cfsStgringSearch exists 
        'PARAMETER   : cfsListFields - ListBox Cotainer; cfsStgringSearch - String to be searched
        'RETURNS     : True or False
        '********************************************************* 

        Dim cfs_i As Integer = 0

        ' Exiting here returns the Boolean default False for an empty list or empty search text.
        If cfsListFields.Items.Count <= 0 Or cfsStgringSearch = "" Then Exit Function

        ' A Nothing list raises before this Try to the caller. A Nothing search text compares
        ' equal to "" in VB and already returned False.
        Try
            CheckIfFieldSelectedExist = False

            For cfs_i = 0 To cfsListFields.Items.Count - 1
                ' GetItemText compares the text the list displays, honouring DisplayMember, so
                ' bound objects are matched by what the user sees. The scan stops at the first
                ' match.
                If cfsListFields.GetItemText(cfsListFields.Items(cfs_i)).Trim.ToLower = cfsStgringSearch.Trim.ToLower Then
                    'Found it
                    CheckIfFieldSelectedExist = True
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' Errors during the scan are logged with code 891020, and the result stays False
            ' unless a match was already found.
            UpdateLog("Error 891020 " & ex.Message, CurDir.Trim + "\Logfile.txt")

        End Try

    End Function
    ''' <summary>
    ''' Looks up the group by its trimmed name and copies its queue description, extension and logon
    ''' queue into the three public fields. It returns nothing, so callers read the fields after
    ''' calling it.
    ''' </summary>
    Public Sub FindGroupInformations(ByVal fifGroup As String)
        Dim c As Integer
        Dim GroupDS As String = ""
        Dim GroupExtension As String = ""
        Dim LogonQueue As String = ""
        Dim strSQLstringSelection As String = ""
        Dim dr_GroupInformation As System.Data.OleDb.OleDbDataReader
        Dim dr_GroupInformation_SQL As System.Data.Odbc.OdbcDataReader
        Dim spSelect_Information, sql_Select_Information As String
        Dim spselect_InformationVar As String = ""
        c = 0
        spSelect_Information = ""
        sql_Select_Information = ""

        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                spSelect_Information = "{call spGetagntgrpspdtAcaMnu55101 (?)}"

                ' Uses sqlConncnConCCDExStatus, a different shared ODBC connection from the
                ' display methods. It must be closed on entry for Open to succeed.
                Dim sp_sqlComm As Odbc.OdbcCommand = New Odbc.OdbcCommand(spSelect_Information, sqlConncnConCCDExStatus)
                sp_sqlComm.CommandType = CommandType.StoredProcedure


                Try
                    ' The group name is bound as an 80-character NVarChar. As with the other
                    ' binds, errors here are swallowed.
                    Dim sp_sqlparname As Odbc.OdbcParameter = sp_sqlComm.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    sp_sqlparname.Value = fifGroup.Trim
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()
                    dr_GroupInformation_SQL = sp_sqlComm.ExecuteReader()
                    c = 4
                    If dr_GroupInformation_SQL.HasRows Then
                        c = 9
                        Do While dr_GroupInformation_SQL.Read()
                            ' When a row is found, a null or empty column sets its field to "", so
                            ' stale values are cleared only for groups that exist.
                            If Not String.IsNullOrEmpty(dr_GroupInformation_SQL("lqueuDs").ToString()) Then
                                vstrAgentQueueDs = dr_GroupInformation_SQL("lqueuDs").ToString.Trim
                            Else
                                vstrAgentQueueDs = ""
                            End If
                            If Not String.IsNullOrEmpty(dr_GroupInformation_SQL("ExtNo").ToString()) Then
                                vstrGroupExtension = dr_GroupInformation_SQL("ExtNo").ToString.Trim
                            Else
                                vstrGroupExtension = ""
                            End If
                            If Not String.IsNullOrEmpty(dr_GroupInformation_SQL("lqueuOn").ToString()) Then
                                vstrLogonQueue = dr_GroupInformation_SQL("lqueuOn").ToString.Trim
                            Else
                                vstrLogonQueue = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try

                ' Leaving here stops the OLE DB path from running again and overwriting the
                ' fields.
                Exit Sub
            End If
            c = 7
            ' GrpNm and SpAccNm are selected as well, but only lqueuDs, ExtNo and lqueuOn are
            ' copied into the fields.
            sql_Select_Information = "select GrpNm,SpAccNm,lqueuDs,ExtNo,lqueuOn from dtAcaMnu55101 where GrpNm = ?"
            Try
                ' Each call puts a new connection object in the shared OledbConnCCDEx4 field. If
                ' construction fails, the field keeps its previous object.
                OledbConnCCDEx4 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try
            Dim sp_dvCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql_Select_Information, OledbConnCCDEx4)

            sp_dvCommand.CommandType = CommandType.Text
            ' The group name is passed as a positional parameter, trimmed the same way as on the
            ' ODBC path.
            sp_dvCommand.Parameters.AddWithValue("@GrpNm", fifGroup.Trim)

            Try
                OledbConnCCDEx4.Open()
                dr_GroupInformation = sp_dvCommand.ExecuteReader()
                c = 4
                If dr_GroupInformation.HasRows Then
                    c = 9
                    Do While dr_GroupInformation.Read()
                        If Not String.IsNullOrEmpty(dr_GroupInformation("lqueuDs").ToString()) Then
                            vstrAgentQueueDs = dr_GroupInformation("lqueuDs").ToString.Trim
                        Else
                            vstrAgentQueueDs = ""
                        End If
                        If Not String.IsNullOrEmpty(dr_GroupInformation("ExtNo").ToString()) Then
                            vstrGroupExtension = dr_GroupInformation("ExtNo").ToString.Trim
                        Else
                            vstrGroupExtension = ""
                        End If
                        If Not String.IsNullOrEmpty(dr_GroupInformation("lqueuOn").ToString()) Then
                            vstrLogonQueue = dr_GroupInformation("lqueuOn").ToString.Trim
                        Else
                            vstrLogonQueue = ""

                        End If
                    Loop
                End If
                OledbConnCCDEx4.Close()
                dr_GroupInformation.Close()
            Catch ex As Exception
                ' On a read failure, fields already assigned for earlier rows keep those values.
                OledbConnCCDEx4.Close()
            End Try

        Catch ex As Exception
            ' Errors outside the inner handlers are logged with code 92116, and the fields are
            ' left as they were.
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub


End Class
