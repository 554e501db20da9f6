' Loads menu options, program options, solution tag profiles and agent group details from one of
' two sources: SQL Server through ODBC stored procedures, or an OleDb database through text
' queries. Two global flags must both equal 1 for the SQL Server path; any other value falls
' through to the OleDb path. The two list methods fill a pair of ListBoxes in step, descriptions
' in one and key options in the other, and keep only rows whose tag profile matches one of the
' caller's comma-separated tags. FindSolutionProfilesTag builds a comma-separated tag string of
' that shape from enabled profile rows, and FindGroupInformations copies one group's queue and
' extension values into three public fields. Each query opens a connection object held outside
' this class and closes it again; failures while reading are swallowed, and only errors reaching a
' method's outer handler are logged.
Imports System.Data.OleDb

Partial Public Class frmCrmCallBack
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the designer-defined controls, so it must run before anything on
    ''' the form touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These three fields are written only by FindGroupInformations, each as the trimmed column
    ''' text or an empty string when the column is null or empty.
    ''' </summary>
    Public vstrAgentQueueDs As String
    Public vstrGroupExtension As String
    Public vstrLogonQueue As String
    ''' <summary>
    ''' Fills lstDisplay with option descriptions and lstKeyOptions with the matching key options,
    ''' reading the whole option table and keeping rows whose tag profile matches any tag in
    ''' dlvGroupOptionsTag. Item i of one list always pairs with item i of the other, because the
    ''' two Add calls only ever run together. Nothing is returned; the lists themselves are the
    ''' result.
    ''' </summary>
    Public Sub DisplayListViewMenuOptions(ByVal dlvGroupOptionsTag As String,
                                          ByVal lstDisplay As System.Windows.Forms.ListBox,
                                          ByVal lstKeyOptions As System.Windows.Forms.ListBox)

        Dim dlvTmpRowsAmount As Integer

        Dim dlvStmSql As String
        Dim dlvCount As Integer

        Dim dlvSelectCommand As OleDb.OleDbCommand
        Dim dlvSelectCommandSQL As Odbc.OdbcCommand

        Dim dlvReader As OleDb.OleDbDataReader
        Dim dlvReaderSQL As Odbc.OdbcDataReader

        Dim dlvStmSqlSelect As String
        Dim dlvarrTagProfiles As String()
        Dim dlvFieldValue As String
        Dim dlvSearchTag As Integer
        Dim dlvItemTag As String
        Dim dlvTmpRowNum As Integer = 1

        Dim dlvRecordLocation As Integer

        Dim dlvCurrentGroup As String
        Dim dlvCurrentDescription As String
        Dim dlvCurrentImageIndex As Long

        Dim dlvCurrentOption As String

        Dim dlvCurrenTTagProfile As String

        Dim dlvTagProfileFound As Boolean

        Dim dlvCurrentId As Integer
        Dim dlvCurrentIdTp As Integer

        ' The caller's string must not be Nothing, because this Trim runs before the Try. Split
        ' turns an empty string into one empty entry. InStr finds an empty search string in any
        ' non-empty text, so blank entries are dropped and an empty tag string matches no row.
        dlvarrTagProfiles = Array.FindAll(Split(dlvGroupOptionsTag.Trim, ","), Function(t) t.Trim <> "")


        dlvStmSql = ""
        dlvStmSqlSelect = ""
        dlvTmpRowsAmount = 0

        dlvRecordLocation = 20

        ' Both lists are cleared before any query runs, so a failed or empty read leaves them
        ' empty or partly filled and never holding items from an earlier call.
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        Try

            Try

                ' Search for options

                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    ' Both flags are compared with And, which evaluates both sides; the
                    ' stored-procedure path runs only when each equals 1.
                    dlvRecordLocation = 443

                    dlvStmSqlSelect = "{call spGetSQLSpdtMnOpgr95001Lst}"


                    ' The command uses the shared connection object as it stands; this method
                    ' opens and closes that connection but never creates or replaces it.
                    dlvSelectCommandSQL = New Odbc.OdbcCommand(dlvStmSqlSelect, sqlConncnConCCDEx)
                    dlvSelectCommandSQL.CommandType = CommandType.StoredProcedure

                    Try


                    Catch ex As Exception

                    End Try

                    Try

                        ' Open throws if the shared connection is already open; the catch below
                        ' then closes it, and the lists stay empty for this call.
                        sqlConncnConCCDEx.Open()
                        dlvReaderSQL = dlvSelectCommandSQL.ExecuteReader()

                        dlvRecordLocation = 4
                        If dlvReaderSQL.HasRows = True Then
                            dlvRecordLocation = 9

                            Do While dlvReaderSQL.Read()
                                ' A null column reads back as an empty string through ToString, so
                                ' rows with no group are skipped entirely and are not counted in
                                ' dlvTmpRowsAmount.
                                If Not String.IsNullOrEmpty(dlvReaderSQL("grp").ToString) Then
                                    dlvTmpRowsAmount = dlvTmpRowsAmount + 1

                                    If Not String.IsNullOrEmpty(dlvReaderSQL("dsc").ToString) Then
                                        dlvCurrentDescription = dlvReaderSQL("dsc")
                                    Else
                                        dlvCurrentDescription = ""
                                    End If

                                    If Not String.IsNullOrEmpty(dlvReaderSQL("ImgIdx").ToString) Then
                                        dlvCurrentImageIndex = dlvReaderSQL("ImgIdx")
                                    Else
                                        dlvCurrentImageIndex = 0
                                    End If

                                    ' dlvCurrentOption is a String, so a missing key option is
                                    ' stored as the text "0" and that is what reaches
                                    ' lstKeyOptions.
                                    If Not String.IsNullOrEmpty(dlvReaderSQL("KeyOpt").ToString) Then
                                        dlvCurrentOption = dlvReaderSQL("KeyOpt")
                                    Else
                                        dlvCurrentOption = 0
                                    End If

                                    If Not String.IsNullOrEmpty(dlvReaderSQL("idopt").ToString) Then
                                        dlvCurrentId = dlvReaderSQL("idopt")
                                    Else
                                        dlvCurrentId = 0
                                    End If

                                    If Not String.IsNullOrEmpty(dlvReaderSQL("IdTp").ToString) Then
                                        dlvCurrentIdTp = dlvReaderSQL("IdTp")
                                    Else
                                        dlvCurrentIdTp = 0
                                    End If

                                    If Not String.IsNullOrEmpty(dlvReaderSQL("tagPrfle").ToString) Then
                                        dlvCurrenTTagProfile = dlvReaderSQL("tagPrfle")
                                    Else
                                        dlvCurrenTTagProfile = ""
                                    End If

                                    ' The flag is reset for every row, so a match on one row never
                                    ' carries over to the next.
                                    dlvTagProfileFound = False


                                    ' A row is kept when one of the comma-separated tags is a
                                    ' whole tag of its tag profile, compared without regard to
                                    ' case. For example, the tag "sales" matches the profile
                                    ' "Sales,Support" and "sal" does not. Rows with no tag profile
                                    ' are never shown.
                                    For dlvCount = 0 To UBound(dlvarrTagProfiles)

                                        dlvFieldValue = dlvarrTagProfiles(dlvCount)
                                        dlvSearchTag = If(TagListContains(dlvCurrenTTagProfile, dlvFieldValue), 1, 0)
                                        If dlvSearchTag > 0 Then
                                            dlvTagProfileFound = True
                                            Exit For
                                        End If


                                    Next dlvCount

                                    If dlvTagProfileFound = True Then

                                        ' A matching row with a blank or whitespace-only
                                        ' description adds nothing to either list, which keeps the
                                        ' two lists the same length.
                                        If dlvCurrentDescription.Trim <> "" Then
                                            lstDisplay.Items.Add(dlvCurrentDescription.Trim)
                                            lstKeyOptions.Items.Add(dlvCurrentOption.Trim)
                                        End If

                                    End If


                                End If
                            Loop

                        End If


                        ' The connection is closed on both the success path and the catch path, so
                        ' the next caller finds it closed.
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        ' Errors while opening or reading are swallowed here without logging, and
                        ' any items already added stay in the lists.
                        sqlConncnConCCDEx.Close()

                    End Try

                    dlvRecordLocation = 450
                    ' Returning here skips the OleDb path entirely, so each call reads from only
                    ' one source.
                    Exit Sub

                End If

                ' The OleDb path reads every row of the option table in idord order, so list order
                ' follows that column.
                dlvStmSql = "select * from dtMnOpgr95001 order by idord"


                Try
                    ' A new connection is built on every call and stored in the shared
                    ' OledbConnCCDEx1 field; if construction fails, the field keeps whatever
                    ' object it held before.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception

                End Try

                ' This statement sits outside the inner Try, so an exception here goes to the
                ' outer handlers and is logged with code 681001.
                dlvSelectCommand = New OleDb.OleDbCommand(dlvStmSql, OledbConnCCDEx1)
                dlvSelectCommand.CommandType = CommandType.Text

                Try

                    OledbConnCCDEx1.Open()
                    dlvReader = dlvSelectCommand.ExecuteReader()

                    dlvRecordLocation = 4
                    If dlvReader.HasRows = True Then
                        dlvRecordLocation = 9

                        Do While dlvReader.Read()
                            If Not String.IsNullOrEmpty(dlvReader("grp").ToString) Then
                                dlvTmpRowsAmount = dlvTmpRowsAmount + 1

                                If Not String.IsNullOrEmpty(dlvReader("dsc").ToString) Then
                                    dlvCurrentDescription = dlvReader("dsc")
                                Else
                                    dlvCurrentDescription = ""
                                End If

                                If Not String.IsNullOrEmpty(dlvReader("ImgIdx").ToString) Then
                                    dlvCurrentImageIndex = dlvReader("ImgIdx")
                                Else
                                    dlvCurrentImageIndex = 0
                                End If

                                If Not String.IsNullOrEmpty(dlvReader("KeyOpt").ToString) Then
                                    dlvCurrentOption = dlvReader("KeyOpt")
                                Else
                                    dlvCurrentOption = 0
                                End If

                                If Not String.IsNullOrEmpty(dlvReader("idopt").ToString) Then
                                    dlvCurrentId = dlvReader("idopt")
                                Else
                                    dlvCurrentId = 0
                                End If

                                If Not String.IsNullOrEmpty(dlvReader("IdTp").ToString) Then
                                    dlvCurrentIdTp = dlvReader("IdTp")
                                Else
                                    dlvCurrentIdTp = 0
                                End If

                                If Not String.IsNullOrEmpty(dlvReader("tagPrfle").ToString) Then
                                    ' Unlike the SQL Server branch, this branch trims the tag
                                    ' profile before matching.
                                    dlvCurrenTTagProfile = dlvReader("tagPrfle").ToString.Trim
                                Else
                                    dlvCurrenTTagProfile = ""
                                End If

                                dlvTagProfileFound = False


                                ' This uses the same whole-tag, case-insensitive match as the SQL
                                ' Server branch above.
                                For dlvCount = 0 To UBound(dlvarrTagProfiles)

                                    dlvFieldValue = dlvarrTagProfiles(dlvCount)
                                    dlvSearchTag = If(TagListContains(dlvCurrenTTagProfile, dlvFieldValue), 1, 0)
                                    If dlvSearchTag > 0 Then
                                        dlvTagProfileFound = True
                                        Exit For
                                    End If


                                Next dlvCount

                                If dlvTagProfileFound = True Then

                                    If dlvCurrentDescription.Trim <> "" Then
                                        lstDisplay.Items.Add(dlvCurrentDescription.Trim)
                                        lstKeyOptions.Items.Add(dlvCurrentOption.Trim)
                                    End If
                                End If


                            End If
                        Loop

                    End If


                    ' The connection is closed before the reader; on the catch path only the
                    ' connection is closed.
                    OledbConnCCDEx1.Close()
                    dlvReader.Close()


                Catch ex As Exception
                    ' As in the SQL Server branch, read errors end quietly with whatever items
                    ' were already added.
                    OledbConnCCDEx1.Close()

                End Try



            Catch ex As Exception
                ' The rethrow hands the error to the outer handler, which logs it.
                Throw
            End Try

        Catch ex As Exception

            ' The log path is built from the current working directory, which can differ from the
            ' program's folder.
            UpdateLog("Error 681001 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub
    ''' <summary>
    ''' Works like DisplayListViewMenuOptions, but reads only the program options whose group equals
    ''' the trimmed dlvGroup, and applies the same tag-profile filter and paired-list rule to them.
    ''' </summary>
    Public Sub DisplayListViewProgramOptions(ByVal dlvGroupOptionsTag As String,
                                             ByVal dlvGroup As String,
                                             ByVal lstDisplay As System.Windows.Forms.ListBox,
                                             ByVal lstKeyOptions As System.Windows.Forms.ListBox)

        Dim dlvTmpRowsAmount As Integer

        Dim dlvStmSql As String
        Dim dlvCount As Integer

        Dim dlvSelectCommand As OleDb.OleDbCommand
        Dim dlvSelectCommandSQL As Odbc.OdbcCommand

        Dim dlvReader As OleDb.OleDbDataReader
        Dim dlvReaderSQL As Odbc.OdbcDataReader

        Dim dlvStmSqlSelect As String
        Dim dlvarrTagProfiles As String()
        Dim dlvFieldValue As String
        Dim dlvSearchTag As Integer
        Dim dlvItemTag As String
        Dim dlvTmpRowNum As Integer = 1

        Dim dlvRecordLocation As Integer

        Dim dlvCurrentGroup As String
        Dim dlvCurrentDescription As String
        Dim dlvCurrentImageIndex As Long

        Dim dlvCurrentOption As String

        Dim dlvCurrenTTagProfile As String

        Dim dlvTagProfileFound As Boolean

        Dim dlvSelectedCmd As Odbc.OdbcParameter

        ' Blank entries from Split are kept here, unlike in the menu version; an empty tag string
        ' still yields a one-element array with an empty entry.
        dlvarrTagProfiles = Split(dlvGroupOptionsTag.Trim, ",")


        dlvStmSql = ""
        dlvStmSqlSelect = ""
        dlvTmpRowsAmount = 0

        dlvRecordLocation = 20

        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        Try

            ' Search for options

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                dlvRecordLocation = 443

                ' The single question mark in the call text is filled by position from the one
                ' parameter added below.
                dlvStmSqlSelect = "{call spGetSQLSpdtMnOpls95002ByGroup(?)}"


                dlvSelectCommandSQL = New Odbc.OdbcCommand(dlvStmSqlSelect, sqlConncnConCCDEx)
                dlvSelectCommandSQL.CommandType = CommandType.StoredProcedure

                Try
                    ' The group is sent trimmed as an NVarChar parameter of size 60.
                    dlvSelectedCmd = dlvSelectCommandSQL.Parameters.Add("@grp", Odbc.OdbcType.NVarChar, 60)
                    dlvSelectedCmd.Value = dlvGroup.Trim

                Catch ex As Exception

                End Try

                Try

                    sqlConncnConCCDEx.Open()
                    dlvReaderSQL = dlvSelectCommandSQL.ExecuteReader()

                    dlvRecordLocation = 4
                    If dlvReaderSQL.HasRows = True Then
                        dlvRecordLocation = 9

                        Do While dlvReaderSQL.Read()
                            ' Rows are read by the same rules as the menu version: empty group
                            ' skips the row, null columns become empty strings, and a missing key
                            ' option becomes "0".
                            If Not String.IsNullOrEmpty(dlvReaderSQL("grp").ToString) Then
                                dlvTmpRowsAmount = dlvTmpRowsAmount + 1

                                If Not String.IsNullOrEmpty(dlvReaderSQL("dsc").ToString) Then
                                    dlvCurrentDescription = dlvReaderSQL("dsc")
                                Else
                                    dlvCurrentDescription = ""
                                End If

                                If Not String.IsNullOrEmpty(dlvReaderSQL("ImgIdx").ToString) Then
                                    dlvCurrentImageIndex = dlvReaderSQL("ImgIdx")
                                Else
                                    dlvCurrentImageIndex = 0
                                End If

                                If Not String.IsNullOrEmpty(dlvReaderSQL("KeyOpt").ToString) Then
                                    dlvCurrentOption = dlvReaderSQL("KeyOpt")
                                Else
                                    dlvCurrentOption = 0
                                End If

                                ' Neither branch of this method trims the tag profile before
                                ' matching.
                                If Not String.IsNullOrEmpty(dlvReaderSQL("tagPrfle").ToString) Then
                                    dlvCurrenTTagProfile = dlvReaderSQL("tagPrfle")
                                Else
                                    dlvCurrenTTagProfile = ""
                                End If

                                dlvTagProfileFound = False


                                For dlvCount = 0 To UBound(dlvarrTagProfiles)

                                    dlvFieldValue = dlvarrTagProfiles(dlvCount)
                                    dlvSearchTag = If(TagListContains(dlvCurrenTTagProfile, dlvFieldValue), 1, 0)
                                    If dlvSearchTag > 0 Then
                                        dlvTagProfileFound = True
                                        Exit For
                                    End If


                                Next dlvCount
                                dlvRecordLocation = 32
                                If dlvTagProfileFound = True Then

                                    ' Like the menu version, this check trims the
                                    ' description first.
                                    If dlvCurrentDescription.Trim <> "" Then
                                        lstDisplay.Items.Add(dlvCurrentDescription.Trim)
                                        lstKeyOptions.Items.Add(dlvCurrentOption.Trim)
                                    End If

                                End If


                            End If
                        Loop

                    End If


                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()

                End Try

                dlvRecordLocation = 450
                ' Returning here skips the OleDb query, so only the SQL Server result is shown.
                Exit Sub

            End If

            ' OleDb binds parameters by position, so the one question mark takes the one parameter
            ' added below, whatever its name.
            dlvStmSql = "select * from dtMnOpls95002 where grp = ? order by grp"


            Try
                ' The shared OledbConnCCDEx1 field is replaced on every call, the same as in the
                ' menu method.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try

            dlvSelectCommand = New OleDb.OleDbCommand(dlvStmSql, OledbConnCCDEx1)
            dlvSelectCommand.CommandType = CommandType.Text
            dlvSelectCommand.Parameters.AddWithValue("@grp", dlvGroup.Trim)

            Try


                OledbConnCCDEx1.Open()
                dlvReader = dlvSelectCommand.ExecuteReader()

                dlvRecordLocation = 4
                If dlvReader.HasRows = True Then
                    dlvRecordLocation = 9

                    Do While dlvReader.Read()
                        If Not String.IsNullOrEmpty(dlvReader("grp").ToString) Then
                            dlvTmpRowsAmount = dlvTmpRowsAmount + 1

                            If Not String.IsNullOrEmpty(dlvReader("dsc").ToString) Then
                                dlvCurrentDescription = dlvReader("dsc")
                            Else
                                dlvCurrentDescription = ""
                            End If

                            If Not String.IsNullOrEmpty(dlvReader("ImgIdx").ToString) Then
                                dlvCurrentImageIndex = dlvReader("ImgIdx")
                            Else
                                dlvCurrentImageIndex = 0
                            End If

                            If Not String.IsNullOrEmpty(dlvReader("KeyOpt").ToString) Then
                                dlvCurrentOption = dlvReader("KeyOpt")
                            Else
                                dlvCurrentOption = 0
                            End If

                            If Not String.IsNullOrEmpty(dlvReader("tagPrfle").ToString) Then
                                dlvCurrenTTagProfile = dlvReader("tagPrfle")
                            Else
                                dlvCurrenTTagProfile = ""
                            End If

                            dlvTagProfileFound = False


                            For dlvCount = 0 To UBound(dlvarrTagProfiles)

                                dlvFieldValue = dlvarrTagProfiles(dlvCount)
                                dlvSearchTag = If(TagListContains(dlvCurrenTTagProfile, dlvFieldValue), 1, 0)
                                If dlvSearchTag > 0 Then
                                    dlvTagProfileFound = True
                                    Exit For
                                End If


                            Next dlvCount
                            dlvRecordLocation = 32
                            If dlvTagProfileFound = True Then

                                If dlvCurrentDescription.Trim <> "" Then
                                    lstDisplay.Items.Add(dlvCurrentDescription.Trim)
                                    lstKeyOptions.Items.Add(dlvCurrentOption.Trim)
                                End If
                            End If


                        End If
                    Loop

                End If


                OledbConnCCDEx1.Close()
                dlvReader.Close()


            Catch ex As Exception
                ' Read errors are swallowed after closing, leaving any rows already added in the
                ' lists.
                OledbConnCCDEx1.Close()

            End Try



        Catch ex As Exception

            ' Only errors outside the inner Try blocks reach this log entry, such as a failure
            ' while building the OleDb command.
            UpdateLog("Error 681002 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub
    ''' <summary>
    ''' Returns the tag profiles of all enabled solution-profile rows joined with commas, for
    ''' example "Sales,Support,Billing", or an empty string when no row qualifies or reading fails
    ''' before any row is read. The result is accumulated across the rows read, trimmed, and has its
    ''' trailing comma removed after the Try so that both source paths end the same way.
    ''' </summary>
    Public Function FindSolutionProfilesTag() As String


        Dim fpstRecordLocation As Integer = 0

        Dim fpstSelectCommandSQL As Odbc.OdbcCommand

        Dim fpstReaderSQL As Odbc.OdbcDataReader

        Dim fpstStmSqlSelect As String
        Dim fpstSelectCommand As OleDb.OleDbCommand
        Dim fpstReader As OleDb.OleDbDataReader
        Dim fpstStmSql As String

        Dim fpstCount As Integer = 0
        Dim fpstTagProfile As String = ""

        ' Search for options

        fpstStmSql = ""
        fpstStmSqlSelect = ""

        Try
            ' The same pair of flags used by the list methods chooses between the stored procedure
            ' and the OleDb query.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                fpstRecordLocation = 443

                fpstStmSqlSelect = "{call spGetSQLSpdtPfSolP35250Lst}"


                fpstSelectCommandSQL = New Odbc.OdbcCommand(fpstStmSqlSelect, sqlConncnConCCDEx)
                fpstSelectCommandSQL.CommandType = CommandType.StoredProcedure

                Try

                Catch ex As Exception

                    fpstSelectCommandSQL.Dispose()
                    Return ""
                End Try

                Try

                    sqlConncnConCCDEx.Open()
                    fpstReaderSQL = fpstSelectCommandSQL.ExecuteReader()

                    fpstRecordLocation = 4
                    If fpstReaderSQL.HasRows = True Then
                        fpstRecordLocation = 9

                        Do While fpstReaderSQL.Read()
                            ' CBool on the trimmed text accepts values such as "True", "False",
                            ' "1" or "0"; any other text throws, which ends the read in the catch
                            ' below and keeps only the profiles gathered so far.
                            If Not String.IsNullOrEmpty(fpstReaderSQL("enbld").ToString) AndAlso CBool(fpstReaderSQL("enbld").ToString.Trim) = True Then


                                If Not String.IsNullOrEmpty(fpstReaderSQL("tagprfle").ToString) Then
                                    ' Each enabled profile is appended with a trailing comma, so
                                    ' two rows "Sales" and "Support,Billing" build
                                    ' "Sales,Support,Billing," before the final trim.
                                    fpstTagProfile = fpstTagProfile.Trim & fpstReaderSQL("tagprfle").ToString.Trim & ","
                                End If

                            End If
                        Loop

                    End If


                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()

                End Try

                fpstRecordLocation = 450
                ' Exit Try is used instead of a return so control still reaches the trailing-comma
                ' removal after the outer Try.
                Exit Try

            End If


            ' No ORDER BY is given, so the order of tags in the result is whatever order the
            ' database returns the rows in.
            fpstStmSql = "select * from dtPfSolP35250 "


            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            fpstSelectCommand = New OleDb.OleDbCommand(fpstStmSql, OledbConnCCDEx1)
            fpstSelectCommand.CommandType = CommandType.Text

            Try

                OledbConnCCDEx1.Open()
                fpstReader = fpstSelectCommand.ExecuteReader()

                fpstRecordLocation = 4
                If fpstReader.HasRows = True Then
                    fpstRecordLocation = 9

                    Do While fpstReader.Read()
                        ' The OleDb rows pass the same enabled check and comma accumulation as the
                        ' SQL Server rows.
                        If Not String.IsNullOrEmpty(fpstReader("enbld").ToString) AndAlso CBool(fpstReader("enbld").ToString.Trim) = True Then


                            If Not String.IsNullOrEmpty(fpstReader("tagprfle").ToString) Then
                                fpstTagProfile = fpstTagProfile.Trim & fpstReader("tagprfle").ToString.Trim & ","
                            End If

                        End If
                    Loop

                End If


                OledbConnCCDEx1.Close()
                fpstReader.Close()


            Catch ex As Exception
                ' A failure while reading returns the profiles gathered before the error, with no
                ' log entry.
                OledbConnCCDEx1.Close()


            End Try


        Catch ex As Exception

            ' The error is logged, and the method still falls through to the trimming code and
            ' returns the partial result.
            UpdateLog("Error 681003 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

        ' Only the final character is removed: "Sales,Support," becomes "Sales,Support"; an empty
        ' result skips this step, since Left with length minus one would fail on it.
        If fpstTagProfile.Trim <> "" Then
            fpstTagProfile = Strings.Left(fpstTagProfile.Trim(), fpstTagProfile.Trim.Length - 1)
        End If
        Return fpstTagProfile.Trim

    End Function
    ''' <summary>
    ''' Reports whether any item in the ListBox has display text equal to the search string after
    ''' both are trimmed and lower-cased; for example, an item " Phone " matches the search "phone".
    ''' </summary>
    Public Function CheckIfFieldSelectedExist(ByVal cfsListFields As ListBox, ByVal cfsStgringSearch As String) As Boolean

        Dim cfsCount As Integer

        cfsCount = 0

        ' An empty list or empty search string returns the Boolean default, False. In Visual Basic
        ' a Nothing string compares equal to "", so a Nothing search also returns False; a Nothing
        ' ListBox throws here, before the Try, and reaches the caller.
        If cfsListFields.Items.Count <= 0 Or cfsStgringSearch = "" Then
            Exit Function

        End If

        Try


            CheckIfFieldSelectedExist = False
            ' Items are checked in list order, and the first match ends the search.
            For cfsCount = 0 To cfsListFields.Items.Count - 1

                ' The search reads each item's display text and leaves the list's selection as it
                ' is.

                If cfsListFields.GetItemText(cfsListFields.Items(cfsCount)).Trim.ToLower = cfsStgringSearch.Trim.ToLower Then
                    CheckIfFieldSelectedExist = True
                    Exit Function
                End If

            Next cfsCount

        Catch ex As Exception

            ' After a logged error the function returns False unless a match was already recorded.
            UpdateLog("Error 891020 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Function
    ''' <summary>
    ''' Looks up one agent group by name and copies its queue description, extension number and
    ''' logon queue into the three public fields, using a second connection object separate from the
    ''' ones the list methods use.
    ''' </summary>
    Public Sub FindGroupInformations(ByVal fifGroup As String)


        Dim fifField As String = ""
        Dim fifStmSql As String = ""
        Dim fifFk1 As String = ""
        Dim fifFk2 As String = ""
        Dim fifFk3 As String = ""
        Dim fifFk4 As String = ""
        Dim fifFkValue1 As String = ""
        Dim fifFkValue2 As String = ""
        Dim fifFkValue3 As String = ""
        Dim fifFkValue4 As String = ""

        Dim fifRecordLocation As Integer = 0

        Dim fifSelectCommand As OleDb.OleDbCommand
        Dim fifReader As OleDb.OleDbDataReader

        Dim fifSelectCommandSQL As Odbc.OdbcCommand

        Dim fifReaderSQL As Odbc.OdbcDataReader

        Dim fifStmSqlSelect As String

        Dim fifSelectedCmd As Odbc.OdbcParameter

        fifRecordLocation = 0
        fifStmSqlSelect = ""
        fifStmSql = ""

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' The stored procedure takes the trimmed group name as its one positional
                ' parameter.
                fifStmSqlSelect = "{call spGetagntgrpspdtAcaMnu55101 (?)}"


                fifSelectCommandSQL = New Odbc.OdbcCommand(fifStmSqlSelect, sqlConncnConCCDExStatus)
                fifSelectCommandSQL.CommandType = CommandType.StoredProcedure

                Try
                    ' The group name is sent as an NVarChar parameter of size 80.
                    fifSelectedCmd = fifSelectCommandSQL.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    fifSelectedCmd.Value = fifGroup.Trim

                Catch ex As Exception

                End Try

                Try


                    sqlConncnConCCDExStatus.Open()
                    fifReaderSQL = fifSelectCommandSQL.ExecuteReader()

                    fifRecordLocation = 4
                    If fifReaderSQL.HasRows = True Then
                        fifRecordLocation = 9

                        ' Each row read overwrites all three fields, so with several matching rows
                        ' the last one wins. When no row matches, the fields keep the values from
                        ' the previous call rather than being cleared.
                        Do While fifReaderSQL.Read()

                            If Not String.IsNullOrEmpty(fifReaderSQL("lqueuDs").ToString) Then
                                vstrAgentQueueDs = fifReaderSQL("lqueuDs").ToString.Trim
                            Else
                                vstrAgentQueueDs = ""
                            End If


                            If Not String.IsNullOrEmpty(fifReaderSQL("ExtNo").ToString) Then
                                vstrGroupExtension = fifReaderSQL("ExtNo").ToString.Trim
                            Else
                                vstrGroupExtension = ""
                            End If


                            If Not String.IsNullOrEmpty(fifReaderSQL("lqueuOn").ToString) Then
                                vstrLogonQueue = fifReaderSQL("lqueuOn").ToString.Trim
                            Else
                                vstrLogonQueue = ""
                            End If


                        Loop

                    End If


                    sqlConncnConCCDExStatus.Close()

                Catch ex As Exception
                    ' Read errors close the connection and are not logged; fields already assigned
                    ' keep their new values.
                    sqlConncnConCCDExStatus.Close()

                End Try

                ' Returning here skips the OleDb lookup, so only the stored procedure result is
                ' used.
                Exit Sub

            End If

            fifRecordLocation = 7
            ' The OleDb query selects by group name through one positional parameter.
            fifStmSql = "select * from dtAcaMnu55101 where GrpNm = ?"


            Try
                ' A new connection is built on every call and stored in the shared OledbConnCCDEx4
                ' field, replacing the object it held before.
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try

            fifSelectCommand = New OleDb.OleDbCommand(fifStmSql, OledbConnCCDEx4)

            fifSelectCommand.CommandType = CommandType.Text
            ' OleDb matches parameters by position, so only the order of this Add matters, not its
            ' name.
            fifSelectCommand.Parameters.AddWithValue("@GrpNm", fifGroup.Trim)

            Try


                OledbConnCCDEx4.Open()
                fifReader = fifSelectCommand.ExecuteReader()

                fifRecordLocation = 4
                If fifReader.HasRows = True Then
                    fifRecordLocation = 9

                    ' The OleDb rows follow the same last-row-wins and no-row-keeps-old-values
                    ' rules as the SQL Server branch.
                    Do While fifReader.Read()

                        If Not String.IsNullOrEmpty(fifReader("lqueuDs").ToString) Then
                            vstrAgentQueueDs = fifReader("lqueuDs").ToString.Trim
                        Else
                            vstrAgentQueueDs = ""
                        End If


                        If Not String.IsNullOrEmpty(fifReader("ExtNo").ToString) Then
                            vstrGroupExtension = fifReader("ExtNo").ToString.Trim
                        Else
                            vstrGroupExtension = ""
                        End If


                        If Not String.IsNullOrEmpty(fifReader("lqueuOn").ToString) Then
                            vstrLogonQueue = fifReader("lqueuOn").ToString.Trim
                        Else
                            vstrLogonQueue = ""
                        End If


                    Loop

                End If


                OledbConnCCDEx4.Close()
                fifReader.Close()


            Catch ex As Exception
                OledbConnCCDEx4.Close()

            End Try

        Catch ex As Exception

            ' Only errors outside the inner Try blocks are logged, with code 92116.
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try


    End Sub
End Class
