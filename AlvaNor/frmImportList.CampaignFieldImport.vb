Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class frmImportList

    ''' <summary>
    ''' The campaigns (dtcfCmpg35100) in the campaign tree.
    ''' </summary>
    Private Sub frmImportList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Campaign names from dtcfCmpg35100 fill the tree. The OLE DB query sorts them by Cmpng.
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The root node is titled "Campaigns", and AfterSelect skips that exact text.
            clctrl.FillTreeveiewSql(twCampaignList, "Cmpng", "spGetcmpgnlstdtcfCmpg35100", 2, "Campaigns", sqlConncnConCCDEx, 0)
        Else
            clctrl.FillTreeveiewOledb(twCampaignList, "Cmpng", "select * from dtcfCmpg35100 order by Cmpng", 1, "Campaigns", OledbConnCCDEx3, 0)
        End If
    End Sub

    ''' <summary>
    ''' Takes the chosen campaign's customer table (SetClientCampaignTable) and lists the fields its
    ''' dictionary names (GenerateTableStructure): shown name, real name and the column's size, in
    ''' three lists kept in step by index.
    ''' </summary>
    Private Sub twCampaignList_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles twCampaignList.AfterSelect
        ' The root and blank nodes load nothing.
        If e.Node.Text.Trim = "" Or e.Node.Text.Trim = "Campaigns" Then Exit Sub
        txtCampaignSelected.Text = e.Node.Text.Trim
        ' This runs before vgstrClientTableNameCampaign is read below and in CustomerTableSchema.
        SetClientCampaignTable(txtCampaignSelected.Text)
        lstClientFieldsDisplayName.Items.Clear()
        lstClientFieldsRealName.Items.Clear()
        lstClientFieldsLenght.Items.Clear()
        ' Both calls read the same dictionary for the same table, one for field names (fldnm) and
        ' one for descriptions (dsc). The two results are paired by position.
        Dim lNames() As String = Split(GenerateTableStructure(gStrConnectionStringDB1, vgstrClientTableNameCampaign.Trim, "fldnm", vgstrLanguageIdDefault), ",")
        Dim lTitles() As String = Split(GenerateTableStructure(gStrConnectionStringDB1, vgstrClientTableNameCampaign.Trim, "dsc", vgstrLanguageIdDefault), ",")
        Dim lSchema As DataTable = CustomerTableSchema()
        ' A name whose column is missing from the table schema is dropped from all three lists, so
        ' their indexes stay matched. Example: names "ph,nm,xx" with titles "Phone,Name" and no
        ' column xx give two rows, Phone/ph and Name/nm. If a title is missing, the real name is
        ' shown instead. A Nothing schema leaves all three lists empty.
        For i As Integer = 0 To UBound(lNames)
            Dim lColumn As DataRow = SchemaColumn(lSchema, lNames(i))
            If Not lColumn Is Nothing Then
                lstClientFieldsDisplayName.Items.Add(If(i <= UBound(lTitles), lTitles(i), lNames(i)))
                lstClientFieldsRealName.Items.Add(lNames(i))
                ' ColumnSize is the column's length as reported by the provider's reader schema.
                lstClientFieldsLenght.Items.Add(lColumn("ColumnSize").ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Choosing a display name selects the matching real name and size. A SelectedIndex of -1
    ''' clears all three selections.
    ''' </summary>
    Private Sub lstClientFieldsDisplayName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstClientFieldsDisplayName.SelectedIndexChanged
        lstClientFieldsRealName.SelectedIndex = lstClientFieldsDisplayName.SelectedIndex
        lstClientFieldsLenght.SelectedIndex = lstClientFieldsDisplayName.SelectedIndex
    End Sub

    ''' <summary>
    ''' Insert List: the file's lines go to the staging table, one row a line, its values in the
    ''' order of the selected fields (a line with another count stops it, CheckFileImportError);
    ''' then InsertingRecords copies the staged rows into the campaign's customer table.
    ''' </summary>
    Private Sub tstbInsertImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbInsertImport.Click, InsertListToolStripMenuItem.Click
        ' Nothing happens without a file or at least one selected field.
        If txtFileNameToImport.Text = "" Or lstSelectedClientFieldsRealName.Items.Count = 0 Then Exit Sub
        If CheckFileImportError(txtFileNameToImport.Text, lblSelectedImportRealFields.Text, lblSelectedImportDisplayFields.Text, True) Then Exit Sub
        ' Each selected field has to exist in the schema. Its type is taken from the schema row's
        ' DataType.
        Dim lSchema As DataTable = CustomerTableSchema()
        Dim lFields As New List(Of String)
        vstrAllFields = "" : vstrDataType = "" : vstrFieldsSize = ""
        For i As Integer = 0 To lstSelectedClientFieldsRealName.Items.Count - 1
            Dim lField As String = lstSelectedClientFieldsRealName.Items(i).ToString
            Dim lType As Type = SchemaColumn(lSchema, lField)("DataType")
            lFields.Add(lField)
            vstrAllFields &= lField & ","
            ' String maps to "text" and Boolean to "boolean"; every other type, dates included,
            ' maps to "number". Each of the three strings gets a trailing comma. Example: ph
            ' (String, size 20) gives "ph,", "text," and "20,".
            vstrDataType &= If(lType Is GetType(String), "text", If(lType Is GetType(Boolean), "boolean", "number")) & ","
            vstrFieldsSize &= lstSelectedClientFieldsLenght.Items(i).ToString & ","
        Next
        vstrFieldsSizeLng = vstrFieldsSize
        varNewdblistItmClientImport = "dtCtMsTm10101"
        lblListItmClientTemp.Text = varNewdblistItmClientImport
        ' The staging table is emptied first, so the count and the copy that follow cover only
        ' this file. An empty value array means the statement has no parameters.
        ExecuteImportSql("Delete from " & varNewdblistItmClientImport, New String() {})
        ' One "?" placeholder per field is added, in selection order. For fields ph,nm this gives
        ' "Insert into dtCtMsTm10101 (ph,nm) values (?,?)".
        Dim lInsert As String = "Insert into " & varNewdblistItmClientImport & " (" & String.Join(",", lFields.ToArray) & ") values (" & String.Join(",", lFields.ConvertAll(Function(f) "?").ToArray) & ")"
        ' The whole file is read at once, and blank lines are skipped. Each line runs as its own
        ' statement, and ExecuteImportSql logs any failure without rethrowing, so the remaining
        ' lines are still processed.
        For Each lLine As String In IO.File.ReadAllLines(txtFileNameToImport.Text)
            If lLine.Trim <> "" Then ExecuteImportSql(lInsert, Split(lLine, ","))
        Next
        lblProcessed.Text = GetCountCustomerImportedList()
        InsertingRecords()
    End Sub

    Private Sub tstbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbExit.Click, ExitToolStripMenuItem.Click, ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs one statement of the staging step with the values as its "?" parameters, in order.
    ''' </summary>
    Private Sub ExecuteImportSql(ByVal pSql As String, ByVal pValues() As String)
        ' Errors are logged under 891021 and not rethrown, so the caller never sees a failed
        ' statement.
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                Dim lCmd As New OdbcCommand(pSql, sqlConncnConCCDEx5)
                For Each lValue As String In pValues
                    ' The "?" placeholders are matched by position, not by name, so values must be
                    ' added in column order. Each value is trimmed and passed as a string.
                    lCmd.Parameters.AddWithValue("?", lValue.Trim)
                Next
                sqlConncnConCCDEx5.Open()
                lCmd.ExecuteNonQuery()
            Else
                ' A new OLE DB connection is made for each statement and closed right after it.
                OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
                Dim lCmd As New OleDbCommand(pSql, OledbConnCCDEx4)
                For Each lValue As String In pValues
                    lCmd.Parameters.AddWithValue("?", lValue.Trim)
                Next
                OledbConnCCDEx4.Open()
                lCmd.ExecuteNonQuery()
                OledbConnCCDEx4.Close()
            End If
        Catch ex As Exception
            UpdateLog("Error 891021 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        Finally
            ' This runs on both paths. Closing a connection that is already closed does nothing in
            ' ADO.NET.
            sqlConncnConCCDEx5.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The columns of the campaign's customer table (reader schema: ColumnName, ColumnSize,
    ''' DataType), or Nothing when it cannot be read.
    ''' </summary>
    Private Function CustomerTableSchema() As DataTable
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' The stored procedure receives the table name and the order column "id". Only the
                ' reader's schema is used, not its rows.
                Dim lCmd As New OdbcCommand("{call spGetSQLTablesDetails (?,?)}", sqlConncnConCCDEx5)
                lCmd.Parameters.Add("@tblName", OdbcType.NVarChar, 128).Value = vgstrClientTableNameCampaign.Trim
                lCmd.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100).Value = "id"
                sqlConncnConCCDEx5.Open()
                Using lReader As OdbcDataReader = lCmd.ExecuteReader()
                    ' The Using block disposes the reader before Finally closes the connection,
                    ' and the returned DataTable stays readable afterwards.
                    Return lReader.GetSchemaTable()
                End Using
            Else
                OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
                ' The OLE DB path opens a full select only to read the column schema from the
                ' reader.
                Dim lCmd As New OleDbCommand("select * from " & vgstrClientTableNameCampaign.Trim, OledbConnCCDEx4)
                OledbConnCCDEx4.Open()
                Dim lReader As OleDbDataReader = lCmd.ExecuteReader()
                CustomerTableSchema = lReader.GetSchemaTable()
                lReader.Close()
                OledbConnCCDEx4.Close()
            End If
        Catch ex As Exception
            ' After an error the function returns Nothing, which SchemaColumn treats as "no
            ' columns".
            UpdateLog("Error 891022 " & ex.Message, CurDir.Trim() & "\" & "Logfile.txt")
        Finally
            sqlConncnConCCDEx5.Close()
        End Try
    End Function

    ''' <summary>
    ''' The match ignores case and surrounding spaces, and the first matching row wins. Example: "PH
    ''' " finds the row for ph. The result is Nothing when the schema is Nothing or no column
    ''' matches.
    ''' </summary>
    Private Function SchemaColumn(ByVal pSchema As DataTable, ByVal pField As String) As DataRow
        If pSchema Is Nothing Then Return Nothing
        For Each lRow As DataRow In pSchema.Rows
            If lRow("ColumnName").ToString.ToLower = pField.Trim.ToLower Then Return lRow
        Next
        Return Nothing
    End Function

End Class
