' Checks and helpers for customer import: validating a delimited file's field counts, listing one
' column of a language-filtered dictionary table, picking client table names for a campaign,
' counting rows of dtCtMsTm10101, finding a combo box entry by text, and loosely checking an
' address string. Each database helper follows one of two routes. When both CCDExVariables flags
' equal 1, it calls a stored procedure over an ODBC connection; otherwise it runs a text query
' over OLE DB. The connections are held in ModuloConexion, and each helper opens and closes them
' within one call. Most failures are written to Logfile.txt in the current directory rather than
' raised, so callers only see the default return value.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Data.Odbc
Partial Module Modgrl

    ''' <summary>
    ''' Returns True when a line's field count differs from the header's. It stops at the first such
    ''' line and shows it in a message box. It returns False when every line matches or the file
    ''' cannot be opened. Lines and header are split on the same delimiter and their UBound values
    ''' compared. Example: header "a,b,c" has UBound 2, so the line "1,2" (UBound 1) returns True.
    ''' An empty line splits to one empty field, so it fails against any header with more than one
    ''' field. Split ignores quotes, so a delimiter inside a value counts as an extra field.
    ''' </summary>
    Function CheckFileImportError(ByVal cfeFileName As String, ByVal cfeHeaderofText As String, ByVal cfeCorrectFormat As String, ByVal cfeUseComma As Boolean) As Boolean
        Dim sr As StreamReader
        Dim cLineNumberError As Integer
        Dim cLineError As String
        Dim cLineHeader() As String
        Dim cLineRecord() As String
        Dim headerCount As Integer

        ' This False is also what the caller gets when the file cannot be opened, because Exit
        ' Function leaves it unchanged.
        CheckFileImportError = False
        cLineNumberError = 0
        cLineError = ""

        ' The header must be split on the same delimiter as the data lines, or the two UBound
        ' values would not be comparable.
        If cfeUseComma Then
            cLineHeader = Split(cfeHeaderofText, ",")
        Else
            cLineHeader = Split(cfeHeaderofText, ";")
        End If

        headerCount = 0

        Try
            sr = New StreamReader(cfeFileName)
        Catch ex As Exception
            Exit Function
        End Try
        Try
            ' Every line is checked, including a header line if the file has one. A header line
            ' matches itself.
            Do While sr.Peek() <> -1
                cLineError = sr.ReadLine()
                If cfeUseComma Then
                    cLineRecord = Split(cLineError, ",")
                Else
                    cLineRecord = Split(cLineError, ";")
                End If

                ' Comparing upper bounds is the same as comparing field counts, since both arrays
                ' start at index 0.
                If UBound(cLineRecord) <> UBound(cLineHeader) Then
                    CheckFileImportError = True
                    MsgBox("Bad File Format." & vbCrLf & "There is an error in the format of the line: " & vbCrLf & cLineError & vbCrLf & vbCrLf & "The correct file format to each line is : " & vbCrLf & cfeCorrectFormat, MsgBoxStyle.Critical)
                    Exit Do
                End If
            Loop

            sr.Close()
        Catch ex As Exception

            ' A read error is only logged. The result stays at whatever value was set before the
            ' failure.
            UpdateLog("Error 89216 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

    End Function
    ''' <summary>
    ''' Two lookups. First, dtDcCfgn90001 is searched by tblnm = etTablaSearch to get the dictionary
    ''' table name held in column "dic". Second, that table's rows with IdLngge equal to the
    ''' language code are read, ordered by id. If etFieldSearch is one of its columns, the non-blank
    ''' values of that column are joined with commas. Results: "-1" when no dictionary name is
    ''' found. "" when a parameter cannot be added, or when the field is missing or has no values.
    ''' Otherwise a list such as "Name,Phone".
    ''' </summary>
    Function GenerateTableStructure(ByVal etConexionString As String, ByVal etTablaSearch As String, ByVal etFieldSearch As String, ByVal etIndexLanguage As String) As String
        ' A blank language code falls back to "01", which is then used as the IdLngge filter
        ' value.
        If Trim(etIndexLanguage) = "" Then
            etIndexLanguage = "01"
        End If

        Dim currentRow As String
        Dim columnCount As Integer
        Dim sW As StreamWriter

        Dim readerBD1 As OleDbDataReader
        Dim readbd1 As OdbcDataReader
        Dim reader As OdbcDataReader

        Dim cucp_Status As Integer
        Dim campaignStr As String
        Dim clientFieldName As String
        Dim clientFieldList As String
        Dim loteIdList As String
        Dim loteId As String
        Dim FileNameCampaign As String

        Dim clientFieldCount As Integer
        ' "-1" is the value returned by the Exit Function below when no dictionary table name was
        ' found.
        GenerateTableStructure = "-1"
        cucp_Status = 0
        currentRow = ""
        clientFieldList = ""
        loteIdList = ""
        loteId = ""
        Dim currentField As String
        campaignStr = ""
        clientFieldName = ""
        clientFieldCount = 0

        Dim sQLSt As String

        Dim commandBD1 As OleDbCommand
        Dim clientTableName As String
        Dim clientFieldExist As Boolean
        Dim sbStrExtractClient_ExtractClient As String
        Dim sbStrExtractClient_ExtractClient_Query As String


        Dim sqlConnBD1 As String

        sqlConnBD1 = ""

        sbStrExtractClient_ExtractClient = ""
        sbStrExtractClient_ExtractClient_Query = ""

        clientTableName = ""

        Try

            ' Both flags must equal 1 to use the stored procedure on sqlConncnConCCDEx. Any other
            ' combination uses the OLE DB query on gStrConnectionStringDB1.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                cucp_Status = 443
                sbStrExtractClient_ExtractClient_Query = "{call spGettblstrcturedtDcCfgn90001 (?)}"

                Dim commandGetFieldsCampaign As Odbc.OdbcCommand

                commandGetFieldsCampaign = New Odbc.OdbcCommand(sbStrExtractClient_ExtractClient_Query, ModuloConexion.sqlConncnConCCDEx)
                commandGetFieldsCampaign.CommandType = CommandType.StoredProcedure
                Dim paramObj As OdbcParameter

                Try

                    paramObj = commandGetFieldsCampaign.Parameters.Add("@tblnm", OdbcType.NVarChar, 30)
                    paramObj.Value = etTablaSearch.Trim

                Catch ex As Exception
                    commandGetFieldsCampaign.Dispose()
                    ' Failing to build the parameter returns "" rather than "-1", so callers can
                    ' tell this case apart from a missing dictionary.
                    GenerateTableStructure = ""
                    Exit Function
                End Try


                Try

                    sqlConncnConCCDEx.Open()

                    readbd1 = commandGetFieldsCampaign.ExecuteReader()

                    cucp_Status = 4

                    If readbd1.HasRows Then
                        cucp_Status = 9
                        ' Each row overwrites clientTableName, so with several matches the last
                        ' row wins. A null or empty "dic" clears the name, and that leads to the
                        ' "-1" exit.
                        Do While readbd1.Read()
                            If Not String.IsNullOrEmpty(readbd1("dic").ToString()) Then
                                clientTableName = CType(readbd1("dic"), String)
                            Else
                                clientTableName = ""
                            End If
                        Loop

                    End If

                    ModuloConexion.sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    ModuloConexion.sqlConncnConCCDEx.Close()
                    UpdateLog("Error 89216 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

                End Try

                cucp_Status = 450
            Else
                sbStrExtractClient_ExtractClient_Query = "select * from dtDcCfgn90001 where tblnm = ?"

                Try
                    ' If the constructor throws, the empty Catch leaves the previous object in
                    ' ModuloConexion.OledbConnCCDEx1, and the command below is built on it.
                    ModuloConexion.OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                commandBD1 = New OleDbCommand(sbStrExtractClient_ExtractClient_Query, ModuloConexion.OledbConnCCDEx1)
                commandBD1.CommandType = CommandType.Text
                ' OLE DB binds "?" markers by position, not by name, so the order of AddWithValue
                ' calls must match the order of markers in the SQL.
                commandBD1.Parameters.AddWithValue("?", etTablaSearch.Trim)

                Try
                    ModuloConexion.OledbConnCCDEx1.Open()

                    readerBD1 = commandBD1.ExecuteReader()
                    cucp_Status = 4
                    If readerBD1.HasRows Then
                        cucp_Status = 9
                        Do While readerBD1.Read()
                            If Not String.IsNullOrEmpty(readerBD1("dic").ToString()) Then
                                clientTableName = CType(readerBD1("dic"), String)
                            Else
                                clientTableName = ""
                            End If
                        Loop
                    End If
                    ModuloConexion.OledbConnCCDEx1.Close()
                    readerBD1.Close()
                Catch ex As Exception
                    ModuloConexion.OledbConnCCDEx1.Close()
                    UpdateLog("Error 89216 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))
                End Try
            End If


        Catch ex As Exception

            UpdateLog("Error 89216 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

        ' Any failure in the lookup above also ends here, because clientTableName was initialised
        ' to "".
        If clientTableName.Trim = "" Then
            MsgBox("Table Dictionary not found, Please notify your system manager. ", vbCritical)
            Exit Function
        End If
        Dim clientFieldtable As String
        clientFieldtable = ""
        clientFieldCount = 0
        Dim currentRowF As String
        currentRowF = ""
        Try

            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                cucp_Status = 443
                sbStrExtractClient_ExtractClient_Query = "{call spGetSQLTablesDetailParam (?,?,?,?)}"

                Dim commandGetFieldsCampaign As Odbc.OdbcCommand

                commandGetFieldsCampaign = New Odbc.OdbcCommand(sbStrExtractClient_ExtractClient_Query, ModuloConexion.sqlConncnConCCDEx)
                commandGetFieldsCampaign.CommandType = CommandType.StoredProcedure
                Dim paramObj As OdbcParameter

                Try

                    ' The four positional parameters are: table name, filter column IdLngge,
                    ' filter value (the language code), and sort column id.
                    paramObj = commandGetFieldsCampaign.Parameters.Add("@tblName", OdbcType.NVarChar, 100)
                    paramObj.Value = clientTableName.Trim

                    paramObj = commandGetFieldsCampaign.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 180)
                    paramObj.Value = "IdLngge"


                    paramObj = commandGetFieldsCampaign.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 180)
                    paramObj.Value = etIndexLanguage.Trim

                    paramObj = commandGetFieldsCampaign.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                    paramObj.Value = "id"


                Catch ex As Exception
                    commandGetFieldsCampaign.Dispose()
                    GenerateTableStructure = ""
                    Exit Function
                End Try

                clientFieldExist = False
                Try

                    sqlConncnConCCDEx.Open()

                    reader = commandGetFieldsCampaign.ExecuteReader()

                    cucp_Status = 4

                    If reader.HasRows Then
                        cucp_Status = 9
                        Dim readerGetSchemaTable As DataTable
                        ' GetSchemaTable has one row per result column, and its "ColumnName"
                        ' column holds that column's name. The nested loops scan those names for
                        ' etFieldSearch, ignoring case and surrounding spaces.
                        readerGetSchemaTable = reader.GetSchemaTable()
                        ' If the field is not a column, this loop repeats the same schema scan for
                        ' every data row and ends with the reader exhausted, so no values are
                        ' collected.
                        Do While reader.Read()
                            Try

                                For Each r In readerGetSchemaTable.Rows
                                    For Each c As DataColumn In readerGetSchemaTable.Columns
                                        If LCase(c.ColumnName.Trim) = "columnname" Then
                                            clientFieldName = r(c).ToString.Trim
                                            If clientFieldName.Trim.ToLower = etFieldSearch.Trim.ToLower Then
                                                clientFieldExist = True
                                                ' Exit Do leaves the reader on the row just read.
                                                ' The Do...Loop While below handles that row before
                                                ' calling Read again, so the first row is not
                                                ' skipped.
                                                Exit Do
                                            End If
                                        End If

                                    Next
                                Next

                            Catch ex As Exception
                                MessageBox.Show("Error foreach " & ex.Message)
                            End Try
                        Loop

                        If clientFieldExist Then
                            'Get Values
                            Do

                                ' And evaluates both sides. A DBNull value gives "" from ToString,
                                ' so null and blank values are both skipped.
                                If Not String.IsNullOrEmpty(reader(etFieldSearch).ToString()) And reader(etFieldSearch).ToString.Trim <> "" Then
                                    clientFieldtable = reader(etFieldSearch).ToString.Trim
                                    ' Every value is prefixed with a comma. The leading comma is
                                    ' removed once, after the loops.
                                    currentRowF = currentRowF.Trim & "," & clientFieldtable.Trim
                                    clientFieldCount = clientFieldCount + 1
                                End If
                            Loop While reader.Read


                        End If
                    End If

                    ModuloConexion.sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    ' Errors in this branch close the connection but are not logged, and whatever
                    ' was collected so far is returned.
                    ModuloConexion.sqlConncnConCCDEx.Close()

                End Try

                cucp_Status = 450
            Else
                ' The table name is written into the SQL text. Only the language value is passed
                ' as a parameter.
                sbStrExtractClient_ExtractClient_Query = "select * from " & clientTableName.Trim & "  where IdLngge = ? order by id "

                Try
                    ModuloConexion.OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                commandBD1 = New OleDbCommand(sbStrExtractClient_ExtractClient_Query, ModuloConexion.OledbConnCCDEx1)
                commandBD1.CommandType = CommandType.Text
                commandBD1.Parameters.AddWithValue("?", etIndexLanguage.Trim)
                clientFieldExist = False
                Try
                    ModuloConexion.OledbConnCCDEx1.Open()

                    readerBD1 = commandBD1.ExecuteReader()
                    cucp_Status = 4
                    If readerBD1.HasRows Then
                        cucp_Status = 9
                        Dim readerGetSchemaTable As DataTable
                        readerGetSchemaTable = readerBD1.GetSchemaTable()
                        Do While readerBD1.Read()
                            Try
                                For Each r In readerGetSchemaTable.Rows
                                    For Each c As DataColumn In readerGetSchemaTable.Columns
                                        If LCase(c.ColumnName.Trim) = "columnname" Then
                                            clientFieldName = r(c).ToString.Trim

                                            If clientFieldName.Trim.ToLower = etFieldSearch.Trim.ToLower Then
                                                clientFieldExist = True
                                                Exit Do
                                            End If
                                        End If

                                    Next
                                Next

                            Catch ex As Exception
                                MessageBox.Show("Error foreach " & ex.Message)
                            End Try
                        Loop
                        If clientFieldExist Then
                            'Get Values
                            Do

                                If Not String.IsNullOrEmpty(readerBD1(etFieldSearch).ToString()) And readerBD1(etFieldSearch).ToString.Trim <> "" Then
                                    clientFieldtable = readerBD1(etFieldSearch).ToString.Trim
                                    currentRowF = currentRowF.Trim & "," & clientFieldtable.Trim
                                    clientFieldCount = clientFieldCount + 1

                                End If


                            Loop While readerBD1.Read


                        End If
                    End If
                    ModuloConexion.OledbConnCCDEx1.Close()
                    readerBD1.Close()
                Catch ex As Exception
                    ModuloConexion.OledbConnCCDEx1.Close()
                End Try
            End If


        Catch ex As Exception
            UpdateLog("Error 89410 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

        ' Right drops the first character, which is the leading comma. Example: ",Name,Phone"
        ' (length 11) becomes the last 10 characters, "Name,Phone".
        If Not currentRowF.Trim = "" Then currentRowF = Right(currentRowF, currentRowF.Length - 1)

        cucp_Status = 10


        Return currentRowF

    End Function
    ''' <summary>
    ''' Sets three globals: vgstrClientTableNameCampaign, vgstrClientTableNameCampaignBack and
    ''' vgstrClientDetailsTableNameCampaign. When the CltTblByCmpngOn setting is on, each comes from
    ''' FindCampaignCustomerTableName for the trimmed campaign with its own column key. Otherwise
    ''' each comes from the default settings CltTblDef, CltTblbkDef and CltDtilTblDef. If a lookup
    ''' throws, the error is logged. Globals assigned before the failure keep their new values; the
    ''' rest keep their old ones.
    ''' </summary>
    Public Sub SetClientCampaignTable(ByVal sctCampaign As String)

        Try
            ' The setting value is assigned to a Boolean global, so the branch below follows the
            ' setting as of this call.
            vgboolEnabledClientTableNameByCampaign = FindIdFieldValueVariant("CltTblByCmpngOn", 0)
            If vgboolEnabledClientTableNameByCampaign Then
                vgstrClientTableNameCampaign = FindCampaignCustomerTableName(Trim(sctCampaign), "iddblsnmclt")

                vgstrClientTableNameCampaignBack = FindCampaignCustomerTableName(Trim(sctCampaign), "iddblsnmcltbk")

                vgstrClientDetailsTableNameCampaign = FindCampaignCustomerTableName(Trim(sctCampaign), "iddblsnmcltDtil")
            Else
                vgstrClientTableNameCampaign = CType(FindIdFieldValueVariant("CltTblDef", 0), String)

                vgstrClientTableNameCampaignBack = CType(FindIdFieldValueVariant("CltTblbkDef", 0), String)

                vgstrClientDetailsTableNameCampaign = CType(FindIdFieldValueVariant("CltDtilTblDef", 0), String)
            End If


        Catch ex As Exception

            UpdateLog("Error 89414 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

    End Sub
    ''' <summary>
    ''' Returns the row count of dtCtMsTm10101. The stored-procedure route reads the first column of
    ''' spGetCntCstmerImprtTmpdtCtMsTm10101 over the separate sqlConncnConCCDExStatus connection;
    ''' the OLE DB route runs COUNT(*). It returns 0 when no row comes back or an error occurs, and
    ''' -1 when the first column is null or empty.
    ''' </summary>
    Function GetCountCustomerImportedList() As Long
        Dim gnumchk_Status As Integer
        Dim strextractnumchk As String

        Dim command As OleDbCommand
        Dim readerBD4 As OleDbDataReader
        Dim strSql As String
        Dim strSelect As String
        Dim strFrom As String
        Dim strWhere As String
        Dim strSqlStoreProcedure As String

        Dim sQLSt As String

        strSql = ""
        strSelect = ""
        strFrom = ""
        strWhere = ""
        gnumchk_Status = 0

        strSqlStoreProcedure = ""



        GetCountCustomerImportedList = 0

        Try
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                strSqlStoreProcedure = "{call spGetCntCstmerImprtTmpdtCtMsTm10101 }"

                Dim commandGetFieldsCampaign As Odbc.OdbcCommand

                commandGetFieldsCampaign = New Odbc.OdbcCommand(strSqlStoreProcedure, ModuloConexion.sqlConncnConCCDExStatus)
                commandGetFieldsCampaign.CommandType = CommandType.StoredProcedure

                Dim readerCntCstmerImprtTmpdt As Odbc.OdbcDataReader

                Try
                    sqlConncnConCCDExStatus.Open()

                    readerCntCstmerImprtTmpdt = commandGetFieldsCampaign.ExecuteReader()
                    gnumchk_Status = 4

                    If readerCntCstmerImprtTmpdt.HasRows Then
                        gnumchk_Status = 9
                        Do While readerCntCstmerImprtTmpdt.Read()
                            If Not String.IsNullOrEmpty(readerCntCstmerImprtTmpdt.Item(0).ToString()) Then
                                ' The value is converted to Long on assignment. If several rows
                                ' come back, the last one read wins.
                                GetCountCustomerImportedList = readerCntCstmerImprtTmpdt(0)
                            Else
                                GetCountCustomerImportedList = -1
                            End If
                        Loop
                    End If

                    sqlConncnConCCDExStatus.Close()

                Catch ex As Exception

                    sqlConncnConCCDExStatus.Close()

                End Try
                ' Exit Function keeps the OLE DB count from running after the stored procedure.
                Exit Function
            End If
            gnumchk_Status = 7
            strextractnumchk = "select COUNT(*) from dtCtMsTm10101"


            Try
                ' As in the lookups above, a failed constructor leaves the previous
                ' ModuloConexion.OledbConnCCDEx4 object in use.
                ModuloConexion.OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try

            command = New OleDbCommand(strextractnumchk, ModuloConexion.OledbConnCCDEx4)
            command.CommandType = CommandType.Text


            Try

                ModuloConexion.OledbConnCCDEx4.Open()

                readerBD4 = command.ExecuteReader()

                gnumchk_Status = 4

                If readerBD4.HasRows Then
                    gnumchk_Status = 9
                    Do While readerBD4.Read()
                        If Not String.IsNullOrEmpty(readerBD4(0).ToString()) Then
                            GetCountCustomerImportedList = readerBD4(0)
                        Else
                            GetCountCustomerImportedList = -1
                        End If
                    Loop
                End If

                ModuloConexion.OledbConnCCDEx4.Close()
                readerBD4.Close()
            Catch ex As Exception
                ModuloConexion.OledbConnCCDEx4.Close()
            End Try

        Catch ex As Exception

            UpdateLog("Error 92116 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

    End Function
    ''' <summary>
    ''' Returns the index of the first item whose displayed text equals bicTextoBuscar, ignoring
    ''' case and surrounding spaces. It returns -1 for an empty list or no match. It works by
    ''' setting SelectedIndex to each index and reading Text, so the selection changes: on a match
    ''' it stays on that item; otherwise it ends on the last item. Example: items "A", "b", "C" and
    ''' search " B " return 1, with item 1 selected.
    ''' </summary>
    Function BuscarIndiceCombo(ByVal bicCombo As ComboBox, ByVal bicTextoBuscar As String) As Integer

        Dim IndiceActual As Long = -1
        Dim bcounter As Integer
        Try
            ' The flag stays True for the whole scan and is reset to False on each exit: empty
            ' list, normal end and exception.
            CCDExVariables.vBoolNoExecuteWhileSearchInCombo = True
            If bicCombo.Items.Count = 0 Then
                IndiceActual = -1
                CCDExVariables.vBoolNoExecuteWhileSearchInCombo = False
                Return -1
            End If

            For bcounter = 0 To bicCombo.Items.Count - 1
                ' Text is read after selecting the item, so the comparison uses the combo's
                ' displayed text rather than the item objects.
                bicCombo.SelectedIndex = bcounter
                If bicCombo.Text.Trim.ToLower = bicTextoBuscar.Trim.ToLower Then
                    IndiceActual = bcounter
                    Exit For
                End If

            Next
            CCDExVariables.vBoolNoExecuteWhileSearchInCombo = False
        Catch ex As Exception
            CCDExVariables.vBoolNoExecuteWhileSearchInCombo = False

            UpdateLog("Error 92116 " & ex.Message, (CurDir().Trim & "\Logfile.txt"))

        End Try

        Return IndiceActual

    End Function
    Function fnEvaluateIpAddr(ByVal ipAddr As String) As Boolean
        Dim evalString As String

        fnEvaluateIpAddr = False
        ' Removing the dots lets IsNumeric route dotted-number input to the parser. Host names
        ' contain letters and skip it.
        evalString = ipAddr.Replace(".", "")

        Try
            If IsNumeric(evalString) Then
                Dim valObj As System.Net.IPAddress = System.Net.IPAddress.Parse(ipAddr)

                fnEvaluateIpAddr = True
            Else
                If Text.RegularExpressions.Regex.IsMatch(evalString.ToUpper.Trim, "^[A-Za-z]{1,}$") Then 'Only characteres, for DNS references
                    fnEvaluateIpAddr = True

                Else
                    ' This branch also returns True, so names with hyphens or digits mixed with
                    ' letters, and the empty string, are accepted without parsing.
                    fnEvaluateIpAddr = True
                End If
            End If
        Catch ex As System.ArgumentNullException
            fnEvaluateIpAddr = False
        Catch ex As System.FormatException
            fnEvaluateIpAddr = False
        Catch ex As Exception
            fnEvaluateIpAddr = False
        End Try
    End Function

    ''' <summary>
    ''' True when tag is one of the comma-separated tags of tagList, compared without case. An
    ''' empty tag is in no list.
    ''' </summary>
    Public Function TagListContains(ByVal tagList As String, ByVal tag As String) As Boolean
        ' A tag that is blank after trimming returns False before the list is split.
        If Trim(tag) = "" Then Return False
        ' Each list entry is trimmed before comparing, so the list "a, b" contains "B". An empty
        ' tagList splits to one empty entry, which cannot match a non-blank tag.
        For Each t As String In Split(tagList, ",")
            ' String.Compare with ignoreCase True compares using the current culture's case rules.
            ' The first match returns immediately, so duplicate entries do not matter.
            If String.Compare(t.Trim, tag.Trim, True) = 0 Then Return True
        Next
        Return False
    End Function

End Module
