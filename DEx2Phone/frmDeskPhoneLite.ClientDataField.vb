' Writes one value into one field of a client record in the campaign's client table. When both the
' stored-procedure and database-type settings equal 1, it calls a SQL Server procedure over ODBC.
' Otherwise it runs a parameterized UPDATE through a new OleDb connection. Failures during
' execution are rethrown to an outer handler that logs them, so callers never see an exception.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmDeskPhoneLite
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets column fcsField to fcsData on rows where column fcsidxSearchField equals
    ''' fcsidValueClient.
    ''' </summary>
    Public Sub SetClientDataField(ByVal fcsidValueClient As String, ByVal fcsidxSearchField As String, ByVal fcsField As String, ByVal fcsData As Object)

        Dim tmpCommand As Odbc.OdbcCommand
        Dim Param As Odbc.OdbcParameter
        Dim ErrSql As Exception
        Dim tmpCmdText As String = "" '(07/24/2019)
        Dim iError As Integer = 0

        ' An empty key cannot identify a row, so the method returns without touching the database.
        If fcsidValueClient = "" Then
            Exit Sub
        End If

        Try
            Try
                '------------------------------- (07/24/2019)
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    iError = 443
                    ' The five ODBC placeholders are bound by position, in the order the
                    ' parameters are added below.
                    tmpCmdText = "{call spUpdateSQLTablesWith1fldParams (?,?,?,?,?)}"

                    tmpCommand = New Odbc.OdbcCommand(tmpCmdText, sqlConncnConCallCenterDEx)

                    tmpCommand.CommandType = CommandType.StoredProcedure

                    Try
                        Param = tmpCommand.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                        Param.Value = vgstrClientTableNameCampaign.Trim

                        Param = tmpCommand.Parameters.Add("@tblFieldset1", Odbc.OdbcType.NVarChar, 100)
                        Param.Value = fcsField.Trim

                        Param = tmpCommand.Parameters.Add("@tblValueset1", Odbc.OdbcType.NVarChar, 200)
                        ' Appending "" turns Nothing into an empty string before Trim is applied.
                        Param.Value = CStr(fcsData & "").Trim()

                        Param = tmpCommand.Parameters.Add("@tblFieldWhere", Odbc.OdbcType.NVarChar, 100)
                        Param.Value = fcsidxSearchField.Trim

                        Param = tmpCommand.Parameters.Add("@tblValueWhere", Odbc.OdbcType.NVarChar, 160)
                        Param.Value = fcsidValueClient.Trim

                    Catch ErrSql
                        ' A failure while building the parameters drops the update without logging
                        ' it.
                        tmpCommand.Dispose()
                        Exit Sub
                    End Try

                    Try
                        ' The shared connection is opened and closed around each call, and the
                        ' Catch closes it again before rethrowing.
                        sqlConncnConCallCenterDEx.Open()
                        tmpCommand.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch ErrSql
                        sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try

                    iError = 450

                Else

                    ' Only the two values are bound; the table and column names go straight into
                    ' the text. OleDb matches the ? markers by order, so the AddWithValue calls
                    ' must stay in this sequence.
                    sqlString = "Update " & vgstrClientTableNameCampaign.Trim & " set " & _
                            fcsField.Trim & " = ?" & " where " & fcsidxSearchField & " = ?"

                    '------------------------------ ConnectionOledb
                    'Create an OleDb connection for MS Access.
                    Try
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch ErrSql

                        Exit Sub
                    End Try

                    Dim tmpCommand1 As OleDb.OleDbCommand

                    tmpCommand1 = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx3)
                    tmpCommand1.CommandType = CommandType.Text
                    ' Unlike the ODBC path, the value is stored here without trimming.
                    tmpCommand1.Parameters.AddWithValue("@value", "" & fcsData)
                    tmpCommand1.Parameters.AddWithValue("@where", fcsidValueClient.Trim)

                    Try
                        OledbConnCCDEx3.Open()
                        tmpCommand1.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()

                    Catch ErrSql

                        OledbConnCCDEx3.Close()
                        Throw
                    End Try

                End If

            Catch ErrSql
                Throw
            End Try

        Catch ex As Exception
            ' Every rethrown error ends here and is appended, with code 340007, to Logfile.txt in
            ' the current directory.
            UpdateLog("Error 340007 " & ex.Message, (CurDir.Trim & "\Logfile.txt"))
        End Try

    End Sub

End Class
