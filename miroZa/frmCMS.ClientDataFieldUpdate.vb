' Updates one field of a client record in the campaign client table, matching the record by a
' search field and a value. When both the stored-procedure flag and the database-type flag equal
' 1, it passes the table, field, value and match criteria to a stored procedure over a shared ODBC
' connection. Otherwise it runs a parameterized UPDATE over a newly created OLE DB connection.
' Each path opens its connection just before executing and closes it afterward, even on failure.
' Errors reaching the outer handler are written to Logfile.txt in the current directory rather
' than raised to the caller.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Office.Interop

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    Public Sub SetClientDataField(ByVal fcsidValueClient As String, ByVal fcsidxSearchField As String, ByVal fcsField As String, ByVal fcsData As Object)

        Dim lintNumError As Integer
        Dim sqlString2 As String = ""
        Dim loController As OleDbCommand


        lintNumError = 0

        ' An empty client value returns before any database work, so no update can run without a
        ' match value.
        If fcsidValueClient = "" Then
            Exit Sub
        End If


        'User decision has been not to update the Modstatus field.

        Try
            ' This inner handler passes any error to the outer one, which logs it without
            ' interrupting the operator.
            Try


                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    lintNumError = 443

                    sqlString2 = "{call spUpdateSQLTablesWith1fldParams (?,?,?,?,?)}"

                    Dim sqlComm As New OdbcCommand(sqlString2, ModuloConexion.sqlConncnConCallCenterDEx)
                    sqlComm.CommandType = CommandType.StoredProcedure


                    Dim param As OdbcParameter
                    Try


                        param = sqlComm.Parameters.Add("@tblName", OdbcType.NVarChar, 100)
                        param.Value = vgstrClientTableNameCampaign.Trim

                        param = sqlComm.Parameters.Add("@tblFieldset1", OdbcType.NVarChar, 100)
                        param.Value = fcsField.Trim


                        param = sqlComm.Parameters.Add("@tblValueset1", OdbcType.NVarChar, 200)
                        ' Concatenating with "" turns a Nothing value into an empty string before
                        ' the conversion and trim, so a null fcsData is sent as an empty string.
                        param.Value = CStr(fcsData & "").Trim()


                        param = sqlComm.Parameters.Add("@tblFieldWhere", OdbcType.NVarChar, 100)
                        param.Value = fcsidxSearchField.Trim


                        param = sqlComm.Parameters.Add("@tblValueWhere", OdbcType.NVarChar, 160)
                        param.Value = fcsidValueClient.Trim


                    Catch ex As Exception
                        ' If building the parameters fails, the command is disposed and the method
                        ' returns without logging anything.
                        sqlComm.Dispose()
                        Exit Sub
                    End Try

                    'Opening Connection 
                    Try
                        sqlConncnConCallCenterDEx.Open()
                        sqlComm.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        ' Closing before rethrowing means the connection is not left open while
                        ' the outer handler logs the error.
                        sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try


                    lintNumError = 450
                Else
                    ' Only the two values are parameters; the table and field names are joined
                    ' into the statement text.
                    sqlString = "Update " & vgstrClientTableNameCampaign.Trim() & " set " & fcsField.Trim() & " = ?" & " where " & fcsidxSearchField & " = ?"

                    Try

                        OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception

                        Exit Sub

                    End Try


                    loController = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx3)
                    loController.CommandType = CommandType.Text
                    ' OLE DB binds "?" placeholders by position, so the value to set must be added
                    ' before the match value.
                    loController.Parameters.AddWithValue("?", fcsData & "")
                    loController.Parameters.AddWithValue("?", fcsidValueClient.Trim())


                    Try
                        OledbConnCCDEx3.Open()
                        loController.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                        Throw
                    End Try


                End If

            Catch ex As Exception
                Throw
            End Try
        Catch ex As Exception
            ' The error is logged with the fixed code 340007 and its message, and the method then
            ' returns normally.
            Modgrl.UpdateLog("Error 340007 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
        End Try

    End Sub

End Class
