Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class frmImportList
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Insert statement being built for one imported row: column list and "?" list.
    Dim vstrSqlStringInsertFields As String = ""
    Dim vstrSqlStringInsertValues As String = ""
    ' Customer table of the campaign being imported into.
    Dim vstrCampaignCustomerTableNameImporting As String = ""
    ' Imported fields: types, names, sizes and lengths, comma lists in the same order.
    Dim vstrDataType As String = ""
    Dim vstrAllFields As String = ""
    Dim vstrFieldsSize As String = ""
    Dim vstrFieldsSizeLng As String = ""
    ' Staging table the list is uploaded to.
    Dim varNewdblistItmClientImport As String = ""

    ''' <summary>
    ''' Copies staging rows into the campaign customer table. Rows whose phone is empty, non-numeric
    ''' or already in the table are skipped. The SQL Server flags choose whether rows come from a
    ''' stored procedure over ODBC or from an OLE DB select.
    ''' </summary>
    Public Sub InsertingRecords()
        Try
            Dim lintStep As Integer
            Dim susql As Long
            Dim susqlfields As Long
            Dim leadimported As Long
            Dim rscClientImport As OdbcDataReader
            Dim rscListClientImport As OleDbDataReader
            Dim fscPhone As String
            Dim fscsql As String
            Dim fscsqlfields As String
            Dim fscsqlvalues As String
            Dim fscItemExist As Boolean
            Dim lngCountImportedRecords As Long
            Dim strCustomerTableFields As String
            Dim strCustomerTableFieldsVarType As String
            Dim vobjInsertValues As New List(Of Object)

            fscItemExist = False
            lintStep = 0

            fscsql = ""
            fscsqlfields = ""
            fscsqlvalues = ""

            Dim vbitfield As Boolean
            Dim vfloatfield As Double
            Dim vdatefield As Date
            Dim vlngfield As Long
            Dim vstrfield As String

            vstrSqlStringInsertFields = "" : vstrSqlStringInsertValues = "" ' , pass to variables as reminder while importing attributes

            Dim vstrCustomerAdditionFieldsType() As String
            Dim vstrListImportedFields() As String
            Dim vstrListImportedSize() As String
            Dim vstrListImportedSizeValues() As String

            'comment,dispositionid,fecha_primer_contacto,fecha_hora_de_contacto
            vstrCustomerAdditionFieldsType = Split(vstrDataType.Trim, ",")
            ' These lists are read by the same index. Entry i of vstrAllFields takes its type from
            ' vstrDataType and its length from vstrFieldsSizeLng, so the three strings must list
            ' their entries in the same order.
            vstrListImportedFields = Split(vstrAllFields.Trim, ",")
            vstrListImportedSize = Split(vstrFieldsSize.Trim, ",")
            vstrListImportedSizeValues = Split(vstrFieldsSizeLng.Trim, ",")

            'Only check if i are selecting Addition fields to the customer table
            lstImportProgress.Items.Add("Inserting new contact")
            ' Scrolls the progress list so the newest line stays in view.
            lstImportProgress.TopIndex = lstImportProgress.Items.Count - 1

            fscPhone = "" : vstrCampaignCustomerTableNameImporting = CCDExVariables.vgstrClientTableNameCampaign.Trim

            'This part of the code will insert new Customer if cust is not in campaign
            strCustomerTableFields = GenerateTableStructure(CCDExVariables.gStrConnectionStringDB1, vstrCampaignCustomerTableNameImporting.Trim, "fldnm", CCDExVariables.vgstrLanguageIdDefault)
            strCustomerTableFieldsVarType = GenerateTableStructure(CCDExVariables.gStrConnectionStringDB1, vstrCampaignCustomerTableNameImporting.Trim, "fldnm", CCDExVariables.vgstrLanguageIdDefault)

            lintStep = 510

            Dim vstrCustomerTablefieldsArray() As String
            Dim vstrCustomerTableVartypeArray() As String

            vstrCustomerTablefieldsArray = Split(strCustomerTableFields, ",")
            vstrCustomerTableVartypeArray = Split(strCustomerTableFieldsVarType, ",")
            'This part of the code will insert new Customer if cust is not in campaign
            leadimported = 0
            susqlfields = 0
            vstrSqlStringInsertFields = "" : vstrSqlStringInsertValues = ""
            Dim strCustomerTableFieldType As String
            susql = 0

            Dim varNumFieldLenght As Long

            Try
                ' Both flags must be 1 for the stored procedure path; any other combination uses
                ' OLE DB with gStrConnectionStringDB1.
                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    Dim vstrCommandtextDialerManageMail As String
                    Dim odbcDialerMailComandDlManage As OdbcCommand
                    Dim odbcDialerMailReaderDlManage As OdbcDataReader

                    Dim vstrCustomerDefinedFieldType As String
                    Dim vstrCustomerDefinedFieldContent As String

                    lintStep = 443
                    ' The stored procedure takes no parameters; it alone decides which staging
                    ' rows are imported.
                    vstrCommandtextDialerManageMail = "{call spGetCstmerImprtTmpdtCtMsTm10101 }"

                    ' This connection stays held by the open reader for the whole loop, so the
                    ' lookup and the insert below run on other connections.
                    odbcDialerMailComandDlManage = New OdbcCommand(vstrCommandtextDialerManageMail, sqlConncnConCCDEx)
                    odbcDialerMailComandDlManage.CommandType = CommandType.StoredProcedure

                    Try
                        sqlConncnConCCDEx.Open()
                        odbcDialerMailReaderDlManage = odbcDialerMailComandDlManage.ExecuteReader
                        lintStep = 4

                        If odbcDialerMailReaderDlManage.HasRows Then
                            lintStep = 9

                            'This part of the code will insert new customer if cust is not in campaign
                            While odbcDialerMailReaderDlManage.Read()
                                Dim vstrCustomerFieldName As String = ""
                                Dim vintReplaceFile As String
                                Dim varField As Long
                                Dim bolCustomerExist As Boolean
                                Dim vstrCustomerDefinedFieldType_SingleField As String = ""
                                Dim vstrCustomerDefinedFieldContent_SingleField As String = ""

                                vstrSqlStringInsertValues = ""
                                vstrSqlStringInsertFields = ""
                                ' Placeholders, column names and values are reset together for
                                ' each row. They must stay the same length and order, or the
                                ' positional parameters bind to the wrong columns.
                                vobjInsertValues.Clear()

                                ' Each staging row must have a Ph column; a null or empty value
                                ' leaves the phone empty, and the row is then skipped.
                                If Not String.IsNullOrEmpty(odbcDialerMailReaderDlManage.Item("Ph").ToString()) Then _
                                    fscPhone = odbcDialerMailReaderDlManage.Item("Ph") Else fscPhone = ""

                                'This part of the code will to avoid time waiting
                                If lstImportProgress.Items.Count > 30000 Then
                                    lstImportProgress.Items.Clear()
                                End If
                                lstImportProgress.Items.Add("Inserting phone " & fscPhone)
                                lstImportProgress.TopIndex = lstImportProgress.Items.Count - 1

                                'Add Control in this part, only the numeric phone will be insert it, otherwise, will create loop
                                bolCustomerExist = FindCustomerTableDetails(fscPhone.Trim, vstrCampaignCustomerTableNameImporting)
                                ' And evaluates every operand, so the lookup runs even for an
                                ' empty phone. FindCustomerTableDetails returns False for an empty
                                ' phone, and the emptiness test here then rejects the row.
                                If bolCustomerExist = False And fscPhone.Trim <> "" And IsNumeric(fscPhone) Then
                                    lintStep = 3
                                    ' The loop stops one short of UBound, so the last
                                    ' comma-separated customer table field is never mapped.
                                    For varField = 0 To UBound(vstrCustomerTablefieldsArray) - 1
                                        Dim varFieldNumber As Long

                                        lintStep = 4
                                        vstrCustomerFieldName = vstrCustomerTablefieldsArray(varField).Trim
                                        lintStep = 599
                                        'For customer in Database
                                        If vstrCustomerFieldName.Trim.ToLower <> "id" And InStr(1, vstrSqlStringInsertFields.Trim, vstrCustomerFieldName.Trim, CompareMethod.Text) = 0 Then
                                            susql = susql + 1
                                            lintStep = 6
                                            vstrCustomerDefinedFieldType_SingleField = ""
                                            Dim varCustomerSingleField As Long
                                            ' This also stops one short of UBound, so the last
                                            ' configured field can never match.
                                            For varCustomerSingleField = 0 To UBound(vstrListImportedFields) - 1

                                                lintStep = 7
                                                ' Names match without regard to case or surrounding
                                                ' spaces. The first match wins.
                                                If vstrListImportedFields(varCustomerSingleField).Trim.ToLower = vstrCustomerFieldName.Trim.ToLower Then
                                                    lintStep = 8
                                                    vstrCustomerDefinedFieldType_SingleField = vstrCustomerAdditionFieldsType(varCustomerSingleField)
                                                    lintStep = 9
                                                    If vstrListImportedSizeValues(varCustomerSingleField) <> "" Then
                                                        lintStep = 10
                                                        ' The size text is converted to Long here. This line
                                                        ' sits outside the per-field Try, so text that does
                                                        ' not convert ends the whole read loop through the
                                                        ' outer Catch.
                                                        varNumFieldLenght = vstrListImportedSizeValues(varCustomerSingleField)
                                                    Else
                                                        ' With no configured size the length is 0. Left then
                                                        ' returns an empty string, so a text column without
                                                        ' a size is inserted as "".
                                                        varNumFieldLenght = 0
                                                    End If
                                                    lintStep = 11
                                                    Exit For
                                                End If
                                            Next
                                            lintStep = 12
                                            Try
                                                ' If no configured field matched, the type is still
                                                ' "" and no case applies, so the column is left out
                                                ' of the insert. Types other than text, number and
                                                ' boolean are left out the same way.
                                                Select Case (vstrCustomerDefinedFieldType_SingleField.Trim.ToLower)

                                                    Case "text"
                                                        If Not String.IsNullOrEmpty(odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName).ToString()) Then _
                                                            vstrCustomerDefinedFieldContent_SingleField = odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName).ToString.Trim Else vstrCustomerDefinedFieldContent_SingleField = ""

                                                        ' An empty value is not sent at all, so the column
                                                        ' gets the table's default instead of an empty
                                                        ' string.
                                                        If vstrCustomerDefinedFieldContent_SingleField <> "" Then
                                                            vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                            ' The value is cut to the configured length. For
                                                            ' example, "Montgomery" with a size of 5 becomes
                                                            ' "Montg".
                                                            vobjInsertValues.Add(Microsoft.VisualBasic.Left(vstrCustomerDefinedFieldContent_SingleField.Trim, varNumFieldLenght))
                                                            vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                        End If


                                                    Case "number"
                                                        ' The reader value is converted to Double. If it is
                                                        ' not numeric, the Catch below shows a message and
                                                        ' only this field is dropped; the row is still
                                                        ' inserted.
                                                        If Not String.IsNullOrEmpty(odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName).ToString()) Then _
                                                            vfloatfield = odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName) Else vfloatfield = 0.0

                                                        ' Zero is treated like an empty value and the column
                                                        ' is omitted.
                                                        If vfloatfield <> 0.0 Then
                                                            vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                            vobjInsertValues.Add(vfloatfield)
                                                            vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                        End If

                                                    Case "boolean"
                                                        If Not String.IsNullOrEmpty(odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName).ToString()) Then _
                                                            vbitfield = odbcDialerMailReaderDlManage.Item(vstrCustomerFieldName) Else vbitfield = False

                                                        ' Only True is written; False and empty both leave
                                                        ' the column out.
                                                        If vbitfield Then
                                                            vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                            vobjInsertValues.Add(vbitfield)
                                                            vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                        End If

                                                End Select
                                            Catch ex As Exception
                                                MsgBox("Error here " & Err.Description)
                                            End Try
                                            lintStep = 12

                                        End If
                                    Next

                                    lintStep = 15
                                    ' Every field was added with a leading comma; this drops the
                                    ' first one. If no field qualified, the column list stays
                                    ' empty.
                                    If Microsoft.VisualBasic.Left(vstrSqlStringInsertFields.Trim, 1) = "," Then _
                                        vstrSqlStringInsertFields = Microsoft.VisualBasic.Right(vstrSqlStringInsertFields.Trim, vstrSqlStringInsertFields.Trim.Length - 1)

                                    lintStep = 16
                                    If Microsoft.VisualBasic.Left(vstrSqlStringInsertValues.Trim, 1) = "," Then _
                                        vstrSqlStringInsertValues = Microsoft.VisualBasic.Right(vstrSqlStringInsertValues.Trim, vstrSqlStringInsertValues.Trim.Length - 1)

                                    lintStep = 17
                                    ' The count grows before the insert runs, so rows whose insert
                                    ' fails are still counted.
                                    leadimported = leadimported + 1

                                    lintStep = 18
                                    fscsql = "Insert into " & vstrCampaignCustomerTableNameImporting.Trim & " ( " & vstrSqlStringInsertFields & " )  values (" & vstrSqlStringInsertValues & ")"
                                    Dim odbcCustomerTableCommand As OdbcCommand

                                    odbcCustomerTableCommand = New OdbcCommand(fscsql, sqlConncnConCCDEx5)
                                    odbcCustomerTableCommand.CommandType = CommandType.Text
                                    ' ODBC binds "?" markers by position and ignores the parameter
                                    ' name. Values are added in the same order as the columns.
                                    For Each vobjInsertValue As Object In vobjInsertValues
                                        odbcCustomerTableCommand.Parameters.AddWithValue("?", vobjInsertValue)
                                    Next

                                    Try
                                        ' The connection is opened and closed once per row.
                                        sqlConncnConCCDEx5.Open()
                                        odbcCustomerTableCommand.ExecuteNonQuery()
                                        sqlConncnConCCDEx5.Close()
                                    Catch ex As Exception
                                        sqlConncnConCCDEx5.Close()
                                        MsgBox("here now " & Err.Description)
                                    End Try
                                    vstrSqlStringInsertFields = ""
                                    vstrSqlStringInsertValues = ""
                                End If
                            End While
                        End If

                        ' Closing the connection also ends the reader.
                        sqlConncnConCCDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                        MsgBox(Err.Description)
                    End Try
                    lintStep = 450 'end
                Else
                    ' The staging table name is placed straight into the statement text.
                    fscsql = "Select * from " & varNewdblistItmClientImport
                    Try
                        OledbConnCCDEx1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch ex As Exception

                    End Try

                    Dim oledbDialerMailCommand As OleDbCommand
                    oledbDialerMailCommand = New OleDbCommand(fscsql, OledbConnCCDEx1)
                    oledbDialerMailCommand.CommandType = CommandType.Text
                    Try
                        OledbConnCCDEx1.Open()
                        rscListClientImport = oledbDialerMailCommand.ExecuteReader()

                        lintStep = 4

                        If rscListClientImport.HasRows Then
                            lintStep = 9
                            'OLE reader HASN'T a MoveFirst method, and do not forget to Dispose it.
                            'what i do with it, to simulate a recordset, is take the first record(Read) and then loop Read until EOF(Nothing Else)
                            While rscListClientImport.Read()
                                vstrSqlStringInsertFields = "" : vstrSqlStringInsertValues = "" ' , pass to variables as reminder while importing attributes
                                vobjInsertValues.Clear()

                                Dim vstrCustomerFieldName As String = ""
                                Dim vintReplaceFile As String
                                Dim varField As Long
                                Dim bolCustomerExist As Boolean
                                Dim vstrCustomerDefinedFieldType_SingleField As String = ""
                                Dim vstrCustomerDefinedFieldContent_SingleField As String = ""

                                If Not String.IsNullOrEmpty(rscListClientImport.Item("Ph").ToString()) Then _
                                    fscPhone = rscListClientImport.Item("Ph") Else fscPhone = ""

                                'This part of the code will to avoid time waiting
                                If lstImportProgress.Items.Count > 30000 Then
                                    lstImportProgress.Items.Clear()
                                End If
                                lstImportProgress.Items.Add("Inserting phone " & fscPhone)
                                lstImportProgress.TopIndex = lstImportProgress.Items.Count - 1

                                'Add Control in this part, only the numeric phone will be insert it, otherwise, will create loop
                                bolCustomerExist = FindCustomerTableDetails(fscPhone.Trim, vstrCampaignCustomerTableNameImporting)
                                ' Same rule as the ODBC branch: only a non-empty numeric phone
                                ' that is not yet in the campaign table is inserted.
                                If bolCustomerExist = False And fscPhone.Trim <> "" And IsNumeric(fscPhone) Then
                                    lintStep = 3
                                    For varField = 0 To UBound(vstrCustomerTablefieldsArray) - 1
                                        Dim varFieldNumber As Long

                                        lintStep = 4
                                        vstrCustomerFieldName = vstrCustomerTablefieldsArray(varField).Trim
                                        lintStep = 599
                                        'For customer in Database
                                        If vstrCustomerFieldName.Trim.ToLower <> "id" And InStr(1, vstrSqlStringInsertFields, vstrCustomerFieldName, CompareMethod.Text) = 0 Then
                                            susql = susql + 1
                                            lintStep = 6
                                            vstrCustomerDefinedFieldType_SingleField = ""
                                            Dim varCustomerSingleField As Long
                                            For varCustomerSingleField = 0 To UBound(vstrListImportedFields) - 1

                                                lintStep = 7
                                                If vstrListImportedFields(varCustomerSingleField).Trim.ToLower = vstrCustomerFieldName.Trim.ToLower Then
                                                    lintStep = 8
                                                    vstrCustomerDefinedFieldType_SingleField = vstrCustomerAdditionFieldsType(varCustomerSingleField)
                                                    lintStep = 9
                                                    If vstrListImportedSizeValues(varCustomerSingleField) <> "" Then
                                                        lintStep = 10
                                                        varNumFieldLenght = vstrListImportedSizeValues(varCustomerSingleField)
                                                    Else
                                                        varNumFieldLenght = 0
                                                    End If
                                                    lintStep = 11
                                                    Exit For
                                                End If
                                            Next
                                            lintStep = 12
                                            ' This branch has no per-field Try. A value that fails
                                            ' to convert to Double or Boolean ends the whole read
                                            ' loop silently through the Catch around it.
                                            Select Case (LCase(Trim(vstrCustomerDefinedFieldType_SingleField)))

                                                Case "text"
                                                    If Not String.IsNullOrEmpty(rscListClientImport.Item(vstrCustomerFieldName).ToString()) Then _
                                                        vstrCustomerDefinedFieldContent_SingleField = rscListClientImport.Item(vstrCustomerFieldName).ToString.Trim Else vstrCustomerDefinedFieldContent_SingleField = ""

                                                    If vstrCustomerDefinedFieldContent_SingleField <> "" Then
                                                        vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                        vobjInsertValues.Add(Microsoft.VisualBasic.Left(vstrCustomerDefinedFieldContent_SingleField.Trim, varNumFieldLenght))
                                                        vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                    End If

                                                Case "number"
                                                    If Not String.IsNullOrEmpty(rscListClientImport.Item(vstrCustomerFieldName).ToString()) Then _
                                                        vfloatfield = rscListClientImport.Item(vstrCustomerFieldName) Else vfloatfield = 0.0

                                                    If vfloatfield <> 0.0 Then
                                                        vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                        vobjInsertValues.Add(vfloatfield)
                                                        vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                    End If

                                                Case "boolean"
                                                    If Not String.IsNullOrEmpty(rscListClientImport.Item(vstrCustomerFieldName).ToString()) Then _
                                                        vbitfield = rscListClientImport.Item(vstrCustomerFieldName) Else vbitfield = False

                                                    If vbitfield Then
                                                        vstrSqlStringInsertValues = vstrSqlStringInsertValues.Trim & ",?"
                                                        vobjInsertValues.Add(vbitfield)
                                                        vstrSqlStringInsertFields = vstrSqlStringInsertFields & "," & vstrCustomerFieldName
                                                    End If
                                            End Select
                                            lintStep = 12
                                        End If
                                    Next
                                    lintStep = 15
                                    If Microsoft.VisualBasic.Left(vstrSqlStringInsertFields.Trim, 1) = "," Then _
                                        vstrSqlStringInsertFields = Microsoft.VisualBasic.Right(vstrSqlStringInsertFields.Trim, vstrSqlStringInsertFields.Trim.Length - 1)
                                    lintStep = 16
                                    If Microsoft.VisualBasic.Left(vstrSqlStringInsertValues.Trim, 1) = "," Then _
                                        vstrSqlStringInsertValues = Microsoft.VisualBasic.Right(vstrSqlStringInsertValues.Trim, vstrSqlStringInsertValues.Trim.Length - 1)

                                    lintStep = 17
                                    leadimported = leadimported + 1
                                    lintStep = 18

                                    fscsql = "Insert into " & vstrCampaignCustomerTableNameImporting.Trim & " ( " & vstrSqlStringInsertFields & " )  values (" & vstrSqlStringInsertValues & ")"

                                    Try
                                        ' A new connection is made for every inserted row. If it
                                        ' cannot be created, the method exits without updating
                                        ' lblLeadImported.
                                        OledbConnCCDEx4 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                                    Catch ex As Exception
                                        Exit Sub
                                    End Try

                                    Dim oleCustomerTableCommand As OleDbCommand

                                    oleCustomerTableCommand = New OleDbCommand(fscsql, OledbConnCCDEx4)
                                    oleCustomerTableCommand.CommandType = CommandType.Text
                                    For Each vobjInsertValue As Object In vobjInsertValues
                                        ' OLE DB text commands also bind "?" by position, so the
                                        ' value order must follow the column order.
                                        oleCustomerTableCommand.Parameters.AddWithValue("?", vobjInsertValue)
                                    Next

                                    Try
                                        OledbConnCCDEx4.Open()
                                        oleCustomerTableCommand.ExecuteNonQuery()
                                        OledbConnCCDEx4.Close()
                                    Catch ex As Exception
                                        OledbConnCCDEx4.Close()
                                    End Try
                                    vstrSqlStringInsertFields = "" : vstrSqlStringInsertValues = "" ' , pass to variables as reminder while importing attributes

                                End If
                            End While
                        End If

                        OledbConnCCDEx1.Close()
                        rscListClientImport.Close()
                    Catch ex As Exception
                        OledbConnCCDEx1.Close()
                    End Try
                End If

            Catch ex As Exception

            End Try
            ' This shows the number of rows that reached the insert step. It still runs after
            ' errors swallowed by the inner Catch blocks.
            lblLeadImported.Text = leadimported
        Catch ex As Exception
            ' The log file sits in the current working directory, not next to the executable.
            UpdateLog("Error 89256 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when a lookup returns at least one row. Any failure leaves False, so the
    ''' caller treats the phone as new. fscTableClt only gates the call: neither query uses it.
    ''' </summary>
    Public Function FindCustomerTableDetails(ByVal fscPhone As String, ByVal fscTableClt As String) As Boolean

        Dim vintReplaceFile As Integer
        Dim fscsql As String
        Dim rscClientImport As OdbcDataReader
        Dim rscListClientImport As OleDbDataReader
        Dim fsccampaigncustomertable As String
        Dim lintStep As Integer
        Dim bolCustTableFound As Boolean

        fsccampaigncustomertable = ""
        lintStep = 0

        fscsql = "" : bolCustTableFound = False

        ' Leaving here returns the default False.
        If fscTableClt.Trim = "" Or fscPhone.Trim = "" Then Exit Function
        'Add Control in this part, if campaign was selected
        Try

            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                Dim strStoredProcedureName As String
                Dim odbcCustomerCommand As OdbcCommand
                Dim odbcParamter As OdbcParameter

                lintStep = 443

                strStoredProcedureName = "{call spGetCstmrInfPHdtCtGrCt10107 (?)}"

                odbcCustomerCommand = New OdbcCommand(strStoredProcedureName, sqlConncnConCCDEx3)
                odbcCustomerCommand.CommandType = CommandType.StoredProcedure

                Try
                    ' The phone is sent as NVarChar with a size of 30.
                    odbcParamter = odbcCustomerCommand.Parameters.Add("@ph", OdbcType.NVarChar, 30)
                    odbcParamter.Value = fscPhone.Trim
                Catch ex As Exception
                    odbcCustomerCommand.Dispose()
                    Return ("")
                End Try

                Try
                    sqlConncnConCCDEx3.Open()
                    rscClientImport = odbcCustomerCommand.ExecuteReader
                    lintStep = 4
                    ' Only whether a row exists is checked; no row data is read.
                    If rscClientImport.HasRows Then

                        bolCustTableFound = True

                    Else
                        bolCustTableFound = False
                    End If
                    sqlConncnConCCDEx3.Close()
                Catch ex As Exception
                    sqlConncnConCCDEx3.Close()
                    MsgBox(Err.Description)
                End Try
                lintStep = 450 'end
            Else
                fscsql = "" : fsccampaigncustomertable = ""
                ' OLE DB binds the "?" marker by position; the name "@ph" added below is not
                ' matched against the query.
                fsccampaigncustomertable = "Select ph from dtCtMstr10101 where ph = ?"

                Try
                    OledbConnCCDEx8 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception

                End Try

                Dim oledbCustomerCommand As OleDbCommand
                oledbCustomerCommand = New OleDbCommand(fsccampaigncustomertable, OledbConnCCDEx8)
                oledbCustomerCommand.CommandType = CommandType.Text
                oledbCustomerCommand.Parameters.AddWithValue("@ph", fscPhone.Trim)
                Try

                    OledbConnCCDEx8.Open()
                    rscListClientImport = oledbCustomerCommand.ExecuteReader
                    lintStep = 4

                    If rscListClientImport.HasRows Then
                        lintStep = 9

                        bolCustTableFound = True

                    Else
                        bolCustTableFound = False
                    End If

                    OledbConnCCDEx8.Close()
                    rscListClientImport.Close()
                Catch ex As Exception
                    OledbConnCCDEx8.Close()
                End Try
            End If
        Catch ex As Exception
            UpdateLog("Error 89256 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try
        Return bolCustTableFound
    End Function

    ''' <summary>
    ''' Clears the loaded file text, length and type. A pending temporary list is cancelled only
    ''' when its name label is set.
    ''' </summary>
    Public Sub CleanToImport()
        Try

            rtbFileToImport.Text = ""
            txtLongitud.Text = ""
            txtFileType.Text = ""

            If lblListItmClientTemp.Text <> "" Then CancelNewListImport()

        Catch ex As Exception
            UpdateLog("Error 89257 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try
    End Sub

    Public Sub CancelNewListImport()
        Try

            lblListItmClientTemp.Text = ""

        Catch ex As Exception
            UpdateLog("Error 89258 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try

    End Sub

    Private Sub cmbOpenFileToImport()

        txtFileNameToImport.Text = ""
        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtFileNameToImport.Text = OpenFileDialog1.FileName
                If txtFileNameToImport.Text <> "" Then
                    ' Only the last three characters are checked, ignoring case. Any name ending
                    ' in "csv" passes, with or without a dot.
                    If Microsoft.VisualBasic.Right(txtFileNameToImport.Text.Trim, 3).ToUpper = "CSV" Then
                        ' Loads the file as plain text for preview; no parsing happens here.
                        rtbFileToImport.LoadFile(txtFileNameToImport.Text, RichTextBoxStreamType.PlainText)
                        rtbFileToImport.Refresh()
                        ' The type stored is always "CSV", because only that reaches this line.
                        txtFileType.Text = Microsoft.VisualBasic.Right(txtFileNameToImport.Text.Trim, 3).ToUpper
                    Else
                        MsgBox("Bad File Format.", MsgBoxStyle.Critical)
                        txtFileNameToImport.Text = ""
                    End If
                End If
            End If

        Catch ex As Exception
            UpdateLog("Error 89259 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try
    End Sub

    Private Sub btnSelectFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFileName.Click, tstbEdit.Click, EditToolStripMenuItem.Click
        ' A campaign must be chosen first, because the import targets that campaign's customer
        ' table.
        If txtCampaignSelected.Text = "" Then
            MsgBox("Please select a valid campaign.")
            Exit Sub
        End If

        cmbOpenFileToImport()
    End Sub

    ''' <summary>
    ''' Adds the selected customer field to the import lists. Display names, real names and lengths
    ''' are appended in the same step, so the three selected lists stay index-aligned.
    ''' </summary>
    Private Sub cmdAddFieldClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFieldClient.Click
        Try

            If lstClientFieldsDisplayName.Items.Count <= 0 Or lstClientFieldsDisplayName.Items.Count = -1 Then Exit Sub

            ' The joined display list, with a comma and the new name, must stay under 254
            ' characters. For example, 250 existing characters plus "," and a 3-letter name gives
            ' 254 and is rejected.
            If lblSelectedImportDisplayFields.Text.Trim.Length >= 254 _
                Or Len(lblSelectedImportDisplayFields.Text.Trim & "," & lstClientFieldsDisplayName.Text.Trim) >= 254 Then
                MsgBox("Limit Exceeded.")
                Exit Sub
            End If

            Dim bolNewItemFieldlist As Boolean
            bolNewItemFieldlist = False

            ' The first field needs no duplicate check. Later fields are checked against the
            ' display names already selected.
            If lblSelectedImportDisplayFields.Text = "" Then
                bolNewItemFieldlist = True
                lblSelectedImportDisplayFields.Text = lstClientFieldsDisplayName.Text.Trim
            Else
                If Not CheckIfFieldSelectedExist(lstSelectedClientFieldsDisplayName, lstClientFieldsDisplayName.Text.Trim) Then
                    lblSelectedImportDisplayFields.Text = lblSelectedImportDisplayFields.Text.Trim & "," & lstClientFieldsDisplayName.Text.Trim
                    bolNewItemFieldlist = True
                End If
            End If

            If bolNewItemFieldlist Then
                lstSelectedClientFieldsDisplayName.Items.Add(lstClientFieldsDisplayName.Text.Trim)

                If lblSelectedImportRealFields.Text = "" Then
                    ' The real name and length come from the current selection of their own lists.
                    lblSelectedImportRealFields.Text = lstClientFieldsRealName.Text.Trim
                Else
                    lblSelectedImportRealFields.Text = lblSelectedImportRealFields.Text.Trim & "," & lstClientFieldsRealName.Text.Trim
                End If
                lstSelectedClientFieldsRealName.Items.Add(lstClientFieldsRealName.Text.Trim)

                lstSelectedClientFieldsLenght.Items.Add(lstClientFieldsLenght.Text.Trim)
            End If

        Catch ex As Exception
            UpdateLog("Error 891020 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        End Try
    End Sub

End Class
