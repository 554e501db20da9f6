' Stores the integer pEnbled as the enbld value for one (phone, extension, queue) key, updating
' the matching row if one exists and inserting a new row otherwise. The lookup and the write each
' choose a back end with the same pair of CCDExVariables flags: ODBC stored procedures when both
' equal 1, otherwise parameterised text SQL over OLE DB against dtCtFrwd10901. The lookup's only
' output is blGetCustomer, which the write step reads to pick update or insert, so the two steps
' must run in this order. Connections are shared ModuloConexion fields that each step opens and
' closes itself. Errors are either logged or end the method silently, and none is rethrown.
Imports Microsoft.Office.Interop

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every string argument is trimmed before use, so " 555" and "555" address the same row;
    ''' pEnbled is only written and plays no part in finding the row.
    ''' </summary>
    Private Sub InsertCustomerCallForwarded(ByVal pCustomerPhone As String, ByVal pUserExtension As String, ByVal pQueue As String, ByVal pEnbled As Integer)

        ' True means no matching row was found, so the write step inserts; False means update. If
        ' the lookup fails, the error is logged and nothing is written.
        Dim blGetCustomer As Boolean
        ' Holds the step marker that the inner catch blocks put into log messages; because it is
        ' reassigned as work proceeds, a logged number shows the last marker passed.
        Dim lintErrorLine As Integer = 0

        lintErrorLine = 15

        'Declare Variables
        blGetCustomer = False
        Dim strSqlQuery As String = ""
        Dim strSqlCommandInsert As String = ""
        Dim strSqlCommandGet As String = ""

        lintErrorLine = 16

        Try
            ' Anything thrown in the lookup that its own handlers miss is swallowed here, leaving
            ' blGetCustomer False, so the write step then runs an update.
            Try
                'Build Query to search customer whose phone is... =1, or add new cell phone queue
                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                    lintErrorLine = 443
                    strSqlCommandGet = "{call spGetSQLCstmerCallForwarded (?,?,?)}"

                    Dim CmdDAGetForCaller As New System.Data.Odbc.OdbcCommand(strSqlCommandGet, ModuloConexion.sqlConncnConCCDEx)
                    CmdDAGetForCaller.CommandType = CommandType.StoredProcedure
                    Dim ParameterOdbc_Ph As System.Data.Odbc.OdbcParameter
                    Dim ParameterOdbc_ExtNo As System.Data.Odbc.OdbcParameter
                    Dim ParameterOdbc_Grp As System.Data.Odbc.OdbcParameter
                    ' A Nothing phone, extension or queue makes Trim throw here; the command is
                    ' disposed and the method returns with nothing logged or written.
                    Try

                        ' ODBC binds {call} arguments by position, so these must be added in the
                        ' order ph, ExtNo, grp; the names are not used for matching.
                        ParameterOdbc_Ph = CmdDAGetForCaller.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        ParameterOdbc_Ph.Value = pCustomerPhone.Trim
                        ParameterOdbc_ExtNo = CmdDAGetForCaller.Parameters.Add("@ExtNo", Odbc.OdbcType.NVarChar, 20)
                        ParameterOdbc_ExtNo.Value = pUserExtension.Trim
                        ParameterOdbc_Grp = CmdDAGetForCaller.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        ParameterOdbc_Grp.Value = pQueue.Trim

                    Catch ex As Exception
                        CmdDAGetForCaller.Dispose()
                        Exit Sub
                    End Try


                    Dim rdSQLServerResults As Data.Odbc.OdbcDataReader
                    Try
                        ModuloConexion.sqlConncnConCCDEx.Open()

                        rdSQLServerResults = CmdDAGetForCaller.ExecuteReader()
                        lintErrorLine = 4
                        ' Only whether the procedure returns at least one row matters, and no
                        ' column of the result is read.
                        If rdSQLServerResults.HasRows = True Then

                            lintErrorLine = 9
                            blGetCustomer = False

                        Else

                            blGetCustomer = True

                        End If

                        ModuloConexion.sqlConncnConCCDEx.Close()

                    Catch ex As Exception

                        ModuloConexion.sqlConncnConCCDEx.Close()
                        ' The entry is "Error ", the current marker and the exception message,
                        ' passed to UpdateLog with Logfile.txt in the current working directory.
                        Modgrl.UpdateLog("Error " & lintErrorLine & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
                        Exit Sub
                    End Try


                    lintErrorLine = 450
                Else
                    strSqlQuery = "select * from dtCtFrwd10901 where ph = ? and ExtNo = ? and grp = ?"
                    Try
                        ' A new connection built from gStrConnectionStringDB1 replaces the shared
                        ' field on each call; if construction throws, the field keeps whatever
                        ' connection it held before.
                        ModuloConexion.OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)

                    Catch Exp As System.Exception

                    End Try


                    Dim cmdToGetCaller As New OleDb.OleDbCommand(strSqlQuery, ModuloConexion.OledbConnCCDEx1)
                    cmdToGetCaller.CommandType = CommandType.Text
                    ' OLE DB fills the ? markers by position, not by name, so these three calls
                    ' must follow the ph, ExtNo, grp order of the WHERE clause.
                    cmdToGetCaller.Parameters.AddWithValue("@ph", pCustomerPhone.Trim)
                    cmdToGetCaller.Parameters.AddWithValue("@ExtNo", pUserExtension.Trim)
                    cmdToGetCaller.Parameters.AddWithValue("@grp", pQueue.Trim)

                    Dim rdFindCaller As OleDb.OleDbDataReader
                    Try


                        ModuloConexion.OledbConnCCDEx1.Open()
                        rdFindCaller = cmdToGetCaller.ExecuteReader

                        lintErrorLine = 4
                        If rdFindCaller.HasRows = True Then
                            lintErrorLine = 9
                            blGetCustomer = False
                        Else
                            blGetCustomer = True
                        End If

                        ModuloConexion.OledbConnCCDEx1.Close()
                        rdFindCaller.Close()
                    Catch Exp As System.Exception
                        ModuloConexion.OledbConnCCDEx1.Close()
                        Modgrl.UpdateLog("Error " & lintErrorLine & " " & Exp.Message, CurDir.Trim + "\Logfile.txt")
                        Exit Sub
                    End Try

                End If
            Catch ex As Exception

            End Try

            Try
                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    lintErrorLine = 443

                    ' False here means the lookup found the key, or it never completed normally,
                    ' and either way the update procedure is called.
                    If blGetCustomer = False Then
                        strSqlCommandInsert = "{call SpUpdateCstmerCallForwarded (?,?,?,?)}"
                    Else
                        strSqlCommandInsert = "{call SpInsertCstmerCallForwarded (?,?,?,?)}"
                    End If

                    ' The write runs on sqlConncnConCallCenterDEx, a different shared connection
                    ' from the sqlConncnConCCDEx used by the lookup.
                    Dim CmdDBInsert As New System.Data.Odbc.OdbcCommand(strSqlCommandInsert, ModuloConexion.sqlConncnConCallCenterDEx)
                    CmdDBInsert.CommandType = CommandType.StoredProcedure
                    Dim ParameterOdbc_Ph As System.Data.Odbc.OdbcParameter
                    Dim ParameterOdbc_ExtNo As System.Data.Odbc.OdbcParameter
                    Dim ParameterOdbc_Grp As System.Data.Odbc.OdbcParameter
                    Dim ParameterOdbc_enbld As System.Data.Odbc.OdbcParameter

                    Try
                        ParameterOdbc_Ph = CmdDBInsert.Parameters.Add("@Ph", Odbc.OdbcType.NVarChar, 30)
                        ParameterOdbc_Ph.Value = pCustomerPhone.Trim
                        ParameterOdbc_ExtNo = CmdDBInsert.Parameters.Add("@ExtNo", Odbc.OdbcType.NVarChar, 20)
                        ParameterOdbc_ExtNo.Value = pUserExtension.Trim
                        ParameterOdbc_Grp = CmdDBInsert.Parameters.Add("@grp", Odbc.OdbcType.NVarChar, 80)
                        ParameterOdbc_Grp.Value = pQueue.Trim
                        ' On this path enbld travels as a typed Int parameter, while the OLE DB
                        ' path writes it into the SQL text.
                        ParameterOdbc_enbld = CmdDBInsert.Parameters.Add("@enbld", Odbc.OdbcType.Int)
                        ParameterOdbc_enbld.Value = pEnbled
                    Catch ex As Exception
                        CmdDBInsert.Dispose()
                        Exit Sub
                    End Try

                    ' Execution errors are logged; the connection is closed and the method returns
                    ' normally.
                    Try
                        ModuloConexion.sqlConncnConCallCenterDEx.Open()
                        CmdDBInsert.ExecuteNonQuery()
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        ModuloConexion.sqlConncnConCallCenterDEx.Close()
                        Modgrl.UpdateLog("Error " & lintErrorLine & " " & ex.Message, CurDir.Trim + "\Logfile.txt")
                    End Try

                    lintErrorLine = 450
                Else
                    'Update Or Insert new flag_queue  status
                    If blGetCustomer = False Then
                        ' With pEnbled = 0 the text becomes "update dtCtFrwd10901 set enbld = 0
                        ' where ph = ? and ExtNo = ? and grp = ?"; every row matching the key is
                        ' changed.
                        strSqlQuery = "update dtCtFrwd10901 set enbld = " + CStr(pEnbled) + " where ph = ? and ExtNo = ? and grp = ?"
                    Else
                        ' The column order Ph, ExtNo, grp matches the WHERE order of the update,
                        ' so the same three AddWithValue calls below serve both statements.
                        strSqlQuery = "Insert into dtCtFrwd10901 ( Ph,ExtNo,grp,enbld )  values (?,?,?," + CStr(pEnbled) + ")"

                    End If

                    Try
                        ' If the connection cannot be built, the method returns without logging or
                        ' writing.
                        ModuloConexion.OledbConnCCDEx3 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                    Catch Exp As System.Exception
                        Exit Sub
                    End Try
                    Dim cmdToInsertCaller As New OleDb.OleDbCommand(strSqlQuery, ModuloConexion.OledbConnCCDEx3)
                    cmdToInsertCaller.CommandType = CommandType.Text
                    cmdToInsertCaller.Parameters.AddWithValue("@ph", pCustomerPhone.Trim)
                    cmdToInsertCaller.Parameters.AddWithValue("@ExtNo", pUserExtension.Trim)
                    cmdToInsertCaller.Parameters.AddWithValue("@grp", pQueue.Trim)
                    Try
                        ModuloConexion.OledbConnCCDEx3.Open()
                        cmdToInsertCaller.ExecuteNonQuery()
                        ModuloConexion.OledbConnCCDEx3.Close()
                    Catch Exp As System.Exception
                        ModuloConexion.OledbConnCCDEx3.Close()
                        Modgrl.UpdateLog("Error " & lintErrorLine & " " & Exp.Message, CurDir.Trim + "\Logfile.txt")
                    End Try
                End If


            Catch ex As Exception
                ' A fixed code stands in place of the step marker for errors escaping the write
                ' step.
                Modgrl.UpdateLog("Error 640001 " & ex.Message, CurDir.Trim + "\Logfile.txt")
            End Try

        Catch ex As Exception
            Modgrl.UpdateLog("Error 210011 " & ex.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

End Class
