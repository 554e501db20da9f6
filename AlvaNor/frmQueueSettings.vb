' Fills two list boxes, kept index-aligned, with option descriptions and their key texts, keeping
' only rows whose tag profile matches one of a comma-separated list of tags. It also builds such a
' comma-joined tag list from the enabled solution-profile rows, checks whether a list box holds a
' given text, and loads three queue values for a group into public fields. Each database method
' takes one of two paths. When both global flags equal 1 it calls a stored procedure over ODBC;
' otherwise it runs an OleDb text query on a connection newly built from gStrConnectionStringDB1.
' The shared connections are opened and closed inside each call, so each must be closed when a
' method starts. Failures are written to Logfile.txt in the current directory.
Partial Public Class frmQueueSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Set only by FindGroupInformations from the lqueuDs, ExtNo and lqueuOn columns, trimmed, with
    ''' an empty or null column giving "". A call that reads no row leaves all three values
    ''' unchanged.
    ''' </summary>
    Public vstrAgentQueueDs As String
    Public vstrGroupExtension As String
    Public vstrLogonQueue As String


#Region " Display Environment Options"


    ''' <summary>
    ''' Reads every option row and adds each matching row's trimmed description to lstDisplay and
    ''' its key text to lstKeyOptions, so that item i of one list belongs to item i of the other. A
    ''' row is added only when its grp is not empty, its tag profile matches one of the tags in
    ''' dlvGroupOptionsTag, and its description is not blank.
    ''' </summary>
    Sub DisplayListViewMenuOptions(ByVal dlvGroupOptionsTag As String, ByVal lstDisplay As ListBox, ByVal lstKeyOptions As ListBox)

        Dim vdrESOptions As Odbc.OdbcDataReader

        Dim vgstrSQLStatement As String
        Dim vgstrSQLStatementSS As String

        Dim vadrESOptions As OleDb.OleDbDataReader

        ' Blank elements, from an empty tag list or a trailing comma as in "A,", match no row.
        Dim vgvOptionTagDetailListArray() As String = Split(dlvGroupOptionsTag.Trim, ",")

        vgstrSQLStatement = ""
        vgstrSQLStatementSS = ""

        Dim vgintRecordsCount As Integer = 0

        Dim vgbolIsOk As Boolean

        Dim vgintSection As Integer
        Dim vgintIdOption As Integer
        Dim vgintIdType As Integer

        Dim vgintImageIndex As Long
        Dim vgintPosOption As Integer
        Dim vgstrTagProfile As String
        Dim vgstrKeyOptions As String
        Dim vgstrFldsDesc As String
        Dim vgstrFldsTagp As String
        Dim vgintCncr As Integer
        vgintSection = 1

        vgintPosOption = 20

        ' Both lists are cleared together so their indexes start aligned. If a read fails partway,
        ' the rows already added stay in both lists as pairs.
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        Try
            Try
                ' Both flags must equal 1 to take the stored-procedure path; any other value of
                ' either flag uses the OleDb query below. "And" evaluates both operands.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    vgintPosOption = 443
                    vgstrSQLStatementSS = "{call spGetSQLSpdtMnOpgr95001Lst}"

                    ' ODBC call escape syntax with no arguments, run on the shared connection
                    ' sqlConncnConCCDEx.
                    Dim vmySQLCMDcmdCallSP As New Odbc.OdbcCommand(vgstrSQLStatementSS, sqlConncnConCCDEx)
                    vmySQLCMDcmdCallSP.CommandType = Data.CommandType.StoredProcedure

                    Try
                    Catch ex As Exception
                    End Try

                    Try
                        ' Open throws if the connection is already open, so every path below
                        ' closes it again, both after reading and in the Catch.
                        sqlConncnConCCDEx.Open()

                        vdrESOptions = vmySQLCMDcmdCallSP.ExecuteReader

                        vgintPosOption = 4
                        If vdrESOptions.HasRows Then
                            vgintPosOption = 9
                            While vdrESOptions.Read()
                                ' A row with an empty or null grp is skipped entirely: it is
                                ' neither counted nor matched.
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("grp").ToString()) Then
                                    vgintRecordsCount = vgintRecordsCount + 1
                                    'Description Options
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("dsc").ToString()) Then
                                        vgstrFldsDesc = vdrESOptions.Item("dsc")
                                    Else
                                        vgstrFldsDesc = ""
                                    End If
                                    'Image Index
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("ImgIdx").ToString()) Then
                                        ' Late-bound conversion of the column value. A value that
                                        ' doesn't convert to a number throws, which ends the read
                                        ' in the Catch below with the pairs added so far kept.
                                        vgintImageIndex = vdrESOptions.Item("ImgIdx")
                                    Else
                                        vgintImageIndex = 0
                                    End If
                                    'Keys Options
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("KeyOpt").ToString()) Then
                                        vgstrKeyOptions = vdrESOptions.Item("KeyOpt")
                                    Else
                                        ' The integer 0 is converted to the string "0", so a row
                                        ' with an empty KeyOpt is listed with the key text "0".
                                        vgstrKeyOptions = 0
                                    End If
                                    'Position Options
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("idopt").ToString()) Then
                                        vgintIdOption = vdrESOptions.Item("idopt")
                                    Else
                                        vgintIdOption = 0
                                    End If
                                    'Id Section Options
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("IdTp").ToString()) Then
                                        vgintIdType = vdrESOptions.Item("IdTp")
                                    Else
                                        vgintIdType = 0
                                    End If
                                    'TagProfile
                                    If Not String.IsNullOrEmpty(vdrESOptions.Item("tagPrfle").ToString()) Then
                                        vgstrTagProfile = vdrESOptions.Item("tagPrfle")
                                    Else
                                        vgstrTagProfile = ""
                                    End If
                                    ' Reset for each row so a match on an earlier row doesn't
                                    ' carry over.
                                    vgbolIsOk = False
                                    ' A row matches when any single tag is a whole tag of its tag
                                    ' profile, compared without case. For example, tag "ab"
                                    ' matches the profile "XY,AB" but not "XABY", and tags "Q,AB"
                                    ' match on the second tag. A row with an empty profile never
                                    ' matches.
                                    For vgintTotConnectors As Integer = 0 To UBound(vgvOptionTagDetailListArray)
                                        vgstrFldsTagp = vgvOptionTagDetailListArray(vgintTotConnectors)
                                        vgintCncr = If(TagListContains(vgstrTagProfile, vgstrFldsTagp), 1, 0)
                                        If vgintCncr > 0 Then
                                            vgbolIsOk = True
                                            Exit For
                                        End If
                                    Next
                                    ' Description and key are added together, and only when the
                                    ' description is not blank, which keeps the two lists the same
                                    ' length.
                                    If vgbolIsOk = True Then
                                        If Not vgstrFldsDesc.Trim = "" Then
                                            lstDisplay.Items.Add(vgstrFldsDesc.Trim)
                                            lstKeyOptions.Items.Add(vgstrKeyOptions.Trim)
                                        End If
                                    End If
                                End If
                            End While
                        End If
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        ' An error after the connection is opened is not logged. It only closes
                        ' the connection, and the method then exits normally with the partly
                        ' filled lists.
                        sqlConncnConCCDEx.Close()
                    End Try

                    vgintPosOption = 450


                    ' Returning here keeps the OleDb query below from also running and adding the
                    ' same options a second time.
                    Exit Sub

                End If

                ' Reads the whole table, so the list order follows the idord column.
                vgstrSQLStatement = "select * from dtMnOpgr95001 order by idord"

                Try
                    ' A new connection object is assigned to the shared field on each call. If
                    ' construction throws, the field keeps whatever it held before.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try

                Dim vmySQLCMDcmdCallQueryCustomer As New OleDb.OleDbCommand(vgstrSQLStatement, OledbConnCCDEx1)
                vmySQLCMDcmdCallQueryCustomer.CommandType = CommandType.Text

                Try
                    OledbConnCCDEx1.Open()

                    vadrESOptions = vmySQLCMDcmdCallQueryCustomer.ExecuteReader()

                    vgintPosOption = 4
                    If vadrESOptions.HasRows Then
                        vgintPosOption = 9
                        While vadrESOptions.Read()
                            If Not String.IsNullOrEmpty(vadrESOptions.Item("grp").ToString()) Then
                                vgintRecordsCount = vgintRecordsCount + 1
                                'Description Options
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("dsc").ToString()) Then
                                    vgstrFldsDesc = vadrESOptions.Item("dsc")
                                Else
                                    vgstrFldsDesc = ""
                                End If
                                'Image Index
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("ImgIdx").ToString()) Then
                                    vgintImageIndex = vadrESOptions.Item("ImgIdx")
                                Else
                                    vgintImageIndex = 0
                                End If
                                'Keys Options tagKeyOpt
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("KeyOpt").ToString()) Then
                                    vgstrKeyOptions = vadrESOptions.Item("KeyOpt")
                                Else
                                    vgstrKeyOptions = 0
                                End If
                                'Position Options
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("idopt").ToString()) Then
                                    vgintIdOption = vadrESOptions.Item("idopt")
                                Else
                                    vgintIdOption = 0
                                End If
                                'Id Section Options
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("IdTp").ToString()) Then
                                    vgintIdType = vadrESOptions.Item("IdTp")
                                Else
                                    vgintIdType = 0
                                End If
                                'TagProfile
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("tagPrfle").ToString()) Then
                                    ' Only this path trims the profile before matching; the ODBC
                                    ' path above passes it through as read.
                                    vgstrTagProfile = vadrESOptions.Item("tagPrfle").ToString.Trim
                                Else
                                    vgstrTagProfile = ""
                                End If

                                vgbolIsOk = False
                                For vgintTotConnectors As Integer = 0 To UBound(vgvOptionTagDetailListArray)
                                    vgstrFldsTagp = vgvOptionTagDetailListArray(vgintTotConnectors)
                                    vgintCncr = If(TagListContains(vgstrTagProfile, vgstrFldsTagp), 1, 0)
                                    If vgintCncr > 0 Then
                                        vgbolIsOk = True
                                        Exit For
                                    End If
                                Next

                                If vgbolIsOk = True Then
                                    If Not vgstrFldsDesc.Trim = "" Then
                                        lstDisplay.Items.Add(vgstrFldsDesc.Trim)
                                        lstKeyOptions.Items.Add(vgstrKeyOptions.Trim)
                                    End If
                                End If


                            End If

                        End While
                    End If

                    OledbConnCCDEx1.Close()
                    vadrESOptions.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try

                Exit Sub

            Catch ex As Exception

                ' Rethrows with the original stack so the outer handler logs the error under code
                ' 681001.
                Throw

            End Try

        Catch ex As Exception

            ' UpdateLog receives the coded message and a path under the current working directory.
            UpdateLog("Error 681001 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub


#End Region

#Region " DisplayListViewProgramOptions"

    ''' <summary>
    ''' Works like DisplayListViewMenuOptions, but reads only the rows for the group dlvGroup, and
    ''' it reads neither the position nor the section columns. Results go into the same pair of
    ''' index-aligned lists, which are cleared first.
    ''' </summary>
    Sub DisplayListViewProgramOptions(ByVal dlvGroupOptionsTag As String, _
                                      ByVal dlvGroup As String, _
                                      ByVal lstDisplay As ListBox, _
                                      ByVal lstKeyOptions As ListBox)

        Dim vdrESOptions As Odbc.OdbcDataReader

        Dim vgstrSQLStatement As String
        Dim vgstrSQLStatementSS As String

        Dim vadrESOptions As OleDb.OleDbDataReader

        Dim vgvOptionTagDetailListArray() As String = Split(dlvGroupOptionsTag.Trim, ",")

        vgstrSQLStatement = ""
        vgstrSQLStatementSS = ""

        Dim vgintRecordsCount As Integer = 0

        Dim vgbolIsOk As Boolean

        Dim vgintSection As Integer

        Dim vgintImageIndex As Long
        Dim vgintPosOption As Integer
        Dim vgstrTagProfile As String
        Dim vgstrKeyOptions As String
        Dim vgstrFldsDesc As String
        Dim vgstrFldsTagp As String
        Dim vgintCncr As Integer
        vgintSection = 1

        vgintPosOption = 20

        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vgintPosOption = 443

                ' The ? placeholder is bound by position to the single parameter added below.
                vgstrSQLStatementSS = "{call spGetSQLSpdtMnOpls95002ByGroup(?)}"

                Dim vmySQLCMDcmdCallSP As New Odbc.OdbcCommand(vgstrSQLStatementSS, sqlConncnConCCDEx)
                vmySQLCMDcmdCallSP.CommandType = Data.CommandType.StoredProcedure

                Try
                    ' The group is trimmed and sent as NVarChar with a declared size of 60. If
                    ' adding the parameter throws, the error is swallowed and the call runs
                    ' without it.
                    Dim newParam As Odbc.OdbcParameter = vmySQLCMDcmdCallSP.Parameters.Add("@grp", Odbc.OdbcType.NVarChar, 60)
                    newParam.Value = dlvGroup.Trim
                Catch ex As Exception
                End Try


                Try
                    sqlConncnConCCDEx.Open()

                    vdrESOptions = vmySQLCMDcmdCallSP.ExecuteReader

                    vgintPosOption = 4
                    If vdrESOptions.HasRows Then
                        vgintPosOption = 9
                        While vdrESOptions.Read()
                            If Not String.IsNullOrEmpty(vdrESOptions.Item("grp").ToString()) Then
                                vgintRecordsCount = vgintRecordsCount + 1
                                'Description Options
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("dsc").ToString()) Then
                                    vgstrFldsDesc = vdrESOptions.Item("dsc")
                                Else
                                    vgstrFldsDesc = ""
                                End If
                                'Image Index
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("ImgIdx").ToString()) Then
                                    vgintImageIndex = vdrESOptions.Item("ImgIdx")
                                Else
                                    vgintImageIndex = 0
                                End If
                                'Keys Options
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("KeyOpt").ToString()) Then
                                    vgstrKeyOptions = vdrESOptions.Item("KeyOpt")
                                Else
                                    vgstrKeyOptions = 0
                                End If
                                'TagProfile
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("tagPrfle").ToString()) Then
                                    vgstrTagProfile = vdrESOptions.Item("tagPrfle")
                                Else
                                    vgstrTagProfile = ""
                                End If

                                vgbolIsOk = False
                                For vgintTotConnectors As Integer = 0 To UBound(vgvOptionTagDetailListArray)
                                    vgstrFldsTagp = vgvOptionTagDetailListArray(vgintTotConnectors)
                                    vgintCncr = If(TagListContains(vgstrTagProfile, vgstrFldsTagp), 1, 0)
                                    If vgintCncr > 0 Then
                                        vgbolIsOk = True
                                        Exit For
                                    End If
                                Next

                                vgintPosOption = 32
                                If vgbolIsOk = True Then
                                    If Not vgstrFldsDesc.Trim = "" Then
                                        lstDisplay.Items.Add(vgstrFldsDesc.Trim)
                                        lstKeyOptions.Items.Add(vgstrKeyOptions.Trim)
                                    End If
                                End If
                            End If

                        End While
                    End If

                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try

                vgintPosOption = 450

                Exit Sub

            End If

            ' The ? placeholder takes the trimmed group, so only that group's rows are read.
            vgstrSQLStatement = "select * from dtMnOpls95002 where grp = ? order by grp"

            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try

            Dim vmySQLCMDcmdCallQueryCustomer As New OleDb.OleDbCommand(vgstrSQLStatement, OledbConnCCDEx1)
            vmySQLCMDcmdCallQueryCustomer.CommandType = CommandType.Text
            ' OleDb binds parameters by their order, so "@grp" serves only as a label for the
            ' single ? above.
            vmySQLCMDcmdCallQueryCustomer.Parameters.AddWithValue("@grp", dlvGroup.Trim)

            Try
                OledbConnCCDEx1.Open()

                vadrESOptions = vmySQLCMDcmdCallQueryCustomer.ExecuteReader()

                vgintPosOption = 4
                If vadrESOptions.HasRows Then
                    vgintPosOption = 9
                    While vadrESOptions.Read()
                        If Not String.IsNullOrEmpty(vadrESOptions.Item("grp").ToString()) Then
                            vgintRecordsCount = vgintRecordsCount + 1
                            'Description Options
                            If Not String.IsNullOrEmpty(vadrESOptions.Item("dsc").ToString()) Then
                                vgstrFldsDesc = vadrESOptions.Item("dsc")
                            Else
                                vgstrFldsDesc = ""
                            End If
                            'Image Index
                            If Not String.IsNullOrEmpty(vadrESOptions.Item("ImgIdx").ToString()) Then
                                vgintImageIndex = vadrESOptions.Item("ImgIdx")
                            Else
                                vgintImageIndex = 0
                            End If
                            'Keys Options tagKeyOpt
                            If Not String.IsNullOrEmpty(vadrESOptions.Item("KeyOpt").ToString()) Then
                                vgstrKeyOptions = vadrESOptions.Item("KeyOpt")
                            Else
                                vgstrKeyOptions = 0
                            End If

                            'TagProfile
                            If Not String.IsNullOrEmpty(vadrESOptions.Item("tagPrfle").ToString()) Then
                                vgstrTagProfile = vadrESOptions.Item("tagPrfle")
                            Else
                                vgstrTagProfile = ""
                            End If

                            vgbolIsOk = False
                            For vgintTotConnectors As Integer = 0 To UBound(vgvOptionTagDetailListArray)
                                vgstrFldsTagp = vgvOptionTagDetailListArray(vgintTotConnectors)
                                vgintCncr = If(TagListContains(vgstrTagProfile, vgstrFldsTagp), 1, 0)
                                If vgintCncr > 0 Then
                                    vgbolIsOk = True
                                    Exit For
                                End If
                            Next

                            vgintPosOption = 32
                            If vgbolIsOk = True Then
                                If Not vgstrFldsDesc.Trim = "" Then
                                    lstDisplay.Items.Add(vgstrFldsDesc.Trim)
                                    lstKeyOptions.Items.Add(vgstrKeyOptions.Trim)
                                End If
                            End If


                        End If

                    End While
                End If

                OledbConnCCDEx1.Close()
                vadrESOptions.Close()

            Catch ex As Exception
                OledbConnCCDEx1.Close()
            End Try

        Catch ex As Exception

            ' Logged under code 681002. Errors thrown after the connection opens are caught inside
            ' and never reach here.
            UpdateLog("Error 681002 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub

#End Region

#Region " FindSolutionProfilesTag"

    ''' <summary>
    ''' Returns the trimmed tagprfle values of enabled solution-profile rows, joined by commas in
    ''' read order. This is the same comma-separated format that the display methods split into
    ''' tags. It returns "" when no row qualifies or when the read fails before any tag is
    ''' collected.
    ''' </summary>
    Function FindSolutionProfilesTag() As String
        Dim vgintRecordsCount As Integer = 0
        Dim vgstrSQLStatement As String
        Dim vgstrSQLStatementSS As String
        Dim vdrESOptions As Odbc.OdbcDataReader
        Dim vadrESOptions As OleDb.OleDbDataReader
        Dim vgstrSolutionProfilesTag As String
        Dim vgintTechnical As Integer = 0
        Dim vgstrTechnical As String = ""
        vgstrSolutionProfilesTag = ""

        vgstrSQLStatement = ""
        vgstrSQLStatementSS = ""
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vgintTechnical = 443
                vgstrSQLStatementSS = "{call spGetSQLSpdtPfSolP35250Lst}"

                Dim vmySQLCMDcmdCallSP As New Odbc.OdbcCommand(vgstrSQLStatementSS, sqlConncnConCCDEx)
                vmySQLCMDcmdCallSP.CommandType = Data.CommandType.StoredProcedure
                Try
                Catch ex As Exception
                    vmySQLCMDcmdCallSP.Dispose()
                    Return ""
                End Try

                Try
                    sqlConncnConCCDEx.Open()

                    vdrESOptions = vmySQLCMDcmdCallSP.ExecuteReader
                    vgintTechnical = 4
                    If vdrESOptions.HasRows Then
                        vgintTechnical = 9
                        While vdrESOptions.Read()

                            ' A row counts only when enbld is non-empty and CBool of its trimmed
                            ' text is True. For example, "True" and "1" pass, while "False" and
                            ' "0" do not. Text such as "yes" throws, which ends the read and keeps
                            ' the tags gathered so far.
                            If Not String.IsNullOrEmpty(vdrESOptions.Item("enbld").ToString()) AndAlso CBool(vdrESOptions.Item("enbld").ToString.Trim) Then
                                If Not String.IsNullOrEmpty(vdrESOptions.Item("tagprfle").ToString()) Then
                                    ' Each tag is trimmed and followed by a comma. For example,
                                    ' the enabled tags "A" and " C " build "A," and then "A,C,". A
                                    ' tag that holds commas itself adds more than one entry.
                                    vgstrSolutionProfilesTag = vgstrSolutionProfilesTag.Trim & vdrESOptions.Item("tagprfle").ToString.Trim & ","
                                End If
                            End If
                        End While
                    End If

                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try

                vgintTechnical = 450

            Else

                vgstrSQLStatement = "select * from dtPfSolP35250 "

                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try

                Dim vmySQLCMDcmdCallQueryCustomer As New OleDb.OleDbCommand(vgstrSQLStatement, OledbConnCCDEx1)
                vmySQLCMDcmdCallQueryCustomer.CommandType = CommandType.Text

                Try
                    OledbConnCCDEx1.Open()

                    vadrESOptions = vmySQLCMDcmdCallQueryCustomer.ExecuteReader()
                    vgintTechnical = 4
                    If vadrESOptions.HasRows Then
                        vgintTechnical = 9
                        While vadrESOptions.Read()

                            If Not String.IsNullOrEmpty(vadrESOptions.Item("enbld").ToString()) AndAlso CBool(vadrESOptions.Item("enbld").ToString.Trim) Then
                                If Not String.IsNullOrEmpty(vadrESOptions.Item("tagprfle").ToString()) Then
                                    vgstrSolutionProfilesTag = vgstrSolutionProfilesTag.Trim & vadrESOptions.Item("tagprfle").ToString.Trim & ","
                                End If
                            End If
                        End While
                    End If

                    OledbConnCCDEx1.Close()
                    vadrESOptions.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try
            End If

        Catch ex As Exception

            UpdateLog("Error 681003 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

        If vgstrSolutionProfilesTag.Trim <> "" Then
            ' Every append ends with a comma, so this cuts the final character. "A,C," becomes
            ' "A,C".
            vgstrSolutionProfilesTag = Strings.Left(vgstrSolutionProfilesTag.Trim, vgstrSolutionProfilesTag.Trim.Length - 1)
        End If
        Return vgstrSolutionProfilesTag.Trim

    End Function

#End Region

#Region " CheckIfFieldSelectedExist"

    ''' <summary>
    ''' Compares the display text of each item with the search text. Both sides are trimmed and
    ''' lowercased before comparing, and the method returns True at the first match.
    ''' </summary>
    Function CheckIfFieldSelectedExist(ByVal cfsListFields As ListBox, _
                                       ByVal cfsStgringSearch As String) As Boolean
        Dim vgintItem As Integer = 0

        ' An empty list or an empty search returns the default False. In VB, a Nothing string
        ' compares equal to "", so a null search also returns False. A search of spaces gets past
        ' this check and then matches any item whose text is blank.
        If cfsListFields.Items.Count <= 0 Or cfsStgringSearch = "" Then Exit Function

        Try

            CheckIfFieldSelectedExist = False
            For vgintItem = 0 To cfsListFields.Items.Count - 1
                ' Each item's display text is read; the list's selection is left as it is.
                ' Both sides are trimmed and lowered, so " Name" equals "name ".
                If cfsListFields.GetItemText(cfsListFields.Items(vgintItem)).Trim.ToLower = cfsStgringSearch.Trim.ToLower Then
                    CheckIfFieldSelectedExist = True
                    Exit For
                End If
            Next

        Catch ex As Exception

            ' If reading an item throws, the error is logged under code 891020 and the result
            ' stays False unless a match was already found.
            UpdateLog("Error 891020 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try
    End Function

#End Region

#Region " FindGroupInformations"

    ''' <summary>
    ''' Loads the queue description, extension and logon-queue values of group fifGroup into the
    ''' three public fields. It uses its own connections, sqlConncnConCCDExStatus and
    ''' OledbConnCCDEx4, rather than the ones the list methods use.
    ''' </summary>
    Sub FindGroupInformations(ByVal fifGroup As String)


        Dim vgstrEnvironmentFileName As String = ""

        Dim vgstrOptionDescription As String = ""
        Dim vgstrKeyOptions As String = ""
        Dim vgstrOptionsCategory As String = ""



        Dim vgintTechnical As Integer = 0
        Dim vgstrTechnical As String = ""

        Dim vdrESOptions As Odbc.OdbcDataReader

        Dim vgstrSQLStatement As String = ""
        Dim vgstrSQLStatementSS As String

        Dim vadrESOptions As OleDb.OleDbDataReader
        vgintTechnical = 0
        vgstrTechnical = ""
        vgstrSQLStatement = ""
        vgstrSQLStatementSS = ""

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' The single ? is bound by position to the trimmed group name, which is declared
                ' as NVarChar of size 80.
                vgstrSQLStatementSS = "{call spGetagntgrpspdtAcaMnu55101 (?)}"

                Dim vmySQLCMDcmdCallSP As New Odbc.OdbcCommand(vgstrSQLStatementSS, sqlConncnConCCDExStatus)
                vmySQLCMDcmdCallSP.CommandType = Data.CommandType.StoredProcedure

                Try
                    Dim newParam As Odbc.OdbcParameter = vmySQLCMDcmdCallSP.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    newParam.Value = fifGroup.Trim
                Catch ex As Exception
                End Try

                Try
                    sqlConncnConCCDExStatus.Open()

                    vdrESOptions = vmySQLCMDcmdCallSP.ExecuteReader

                    vgintTechnical = 4
                    If vdrESOptions.HasRows Then
                        vgintTechnical = 9
                        ' Each row read overwrites all three fields, so when the group has several
                        ' rows the last one read sets the values.
                        While vdrESOptions.Read()

                            If Not String.IsNullOrEmpty(vdrESOptions.Item("lqueuDs").ToString()) Then
                                vstrAgentQueueDs = vdrESOptions.Item("lqueuDs").ToString.Trim
                            Else
                                vstrAgentQueueDs = ""
                            End If

                            If Not String.IsNullOrEmpty(vdrESOptions.Item("ExtNo").ToString()) Then
                                vstrGroupExtension = vdrESOptions.Item("ExtNo").ToString.Trim
                            Else
                                vstrGroupExtension = ""
                            End If

                            If Not String.IsNullOrEmpty(vdrESOptions.Item("lqueuOn").ToString()) Then
                                vstrLogonQueue = vdrESOptions.Item("lqueuOn").ToString.Trim
                            Else
                                vstrLogonQueue = ""
                            End If

                        End While
                    End If

                    sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try

                ' Returning here keeps the OleDb query below from running after the stored
                ' procedure has already filled the fields.
                Exit Sub
            End If

            vgintTechnical = 7

            vgstrSQLStatement = "select * from dtAcaMnu55101 where GrpNm = ?"

            Try
                ' A new connection is assigned to the shared field OledbConnCCDEx4 on each call,
                ' and it is closed on both the success path and the error path below.
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try

            Dim vmySQLCMDcmdCallQueryCustomer As New OleDb.OleDbCommand(vgstrSQLStatement, OledbConnCCDEx4)
            vmySQLCMDcmdCallQueryCustomer.CommandType = CommandType.Text
            ' Bound by position to the ? in the query, so the name "@GrpNm" does not drive the
            ' binding.
            vmySQLCMDcmdCallQueryCustomer.Parameters.AddWithValue("@GrpNm", fifGroup.Trim)

            Try
                OledbConnCCDEx4.Open()

                vadrESOptions = vmySQLCMDcmdCallQueryCustomer.ExecuteReader

                vgintTechnical = 4
                If vadrESOptions.HasRows Then
                    vgintTechnical = 9
                    While vadrESOptions.Read()

                        If Not String.IsNullOrEmpty(vadrESOptions.Item("lqueuDs").ToString()) Then
                            vstrAgentQueueDs = vadrESOptions.Item("lqueuDs").ToString.Trim
                        Else
                            vstrAgentQueueDs = ""
                        End If

                        If Not String.IsNullOrEmpty(vadrESOptions.Item("ExtNo").ToString()) Then
                            vstrGroupExtension = vadrESOptions.Item("ExtNo").ToString.Trim
                        Else
                            vstrGroupExtension = ""
                        End If

                        If Not String.IsNullOrEmpty(vadrESOptions.Item("lqueuOn").ToString()) Then
                            vstrLogonQueue = vadrESOptions.Item("lqueuOn").ToString.Trim
                        Else
                            vstrLogonQueue = ""
                        End If

                    End While
                End If

                OledbConnCCDEx4.Close()
                vadrESOptions.Close()
            Catch ex As Exception
                OledbConnCCDEx4.Close()
            End Try

        Catch ex As Exception

            ' Logged under code 92116. When an error is caught here, the three fields keep
            ' whatever values had been assigned before it.
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub


#End Region

End Class
