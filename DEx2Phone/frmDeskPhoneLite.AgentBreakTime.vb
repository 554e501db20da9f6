' Writes an agent's remaining break time for today into a per-day table. Two configuration flags
' choose the database path. When both flags equal 1, it calls a stored procedure over a shared
' ODBC connection, passing the agent name, the value, the date and the agent id. Otherwise it runs
' a parameterized UPDATE through a freshly built OLE DB connection. Failures are appended to
' Logfile.txt in the current directory and are not raised to the caller.
Imports System.IO.IsolatedStorage
Imports NAudio.Wave
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    Public Sub UpdateAgentBreakTimeValue(ByVal apiAgentId As String, ByVal apiValue As Long)

        Dim lngParameter2 As Integer

        ' The yyyyMMdd form is always eight characters, which matches the 8-character @dt
        ' parameter below.
        Dim DTString As String = Now.ToString("yyyyMMdd")

        Dim stmSQL As String = ""
        Dim stmSQL2 As String = ""

        Dim stmSQL5 As String = ""
        Dim stmSQL6 As String = ""

        Try

            ' Uses And rather than AndAlso, so both flags are evaluated. Any value other than 1 in
            ' either flag sends execution to the OLE DB branch.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then 'SQL SERVER db

                stmSQL6 = "{call SpUpdatedAgntBrkTmedtAgTmBk25120 (?,?,?,?)}"

                Dim commandSmth32 As OdbcCommand

                commandSmth32 = New OdbcCommand(stmSQL6, ModuloConexion.sqlConncnConCCDExStatusTick2)
                commandSmth32.CommandType = CommandType.StoredProcedure

                Dim prmParameter21 As OdbcParameter

                Try

                    ' ODBC binds parameters by position in the call text, so the order of these
                    ' Add calls must match the order the procedure expects, whatever the names
                    ' are.
                    prmParameter21 = commandSmth32.Parameters.Add("@slsmn", OdbcType.NVarChar, 80)
                    prmParameter21.Value = CCDExVariables.varSalesmanName.Trim()

                    prmParameter21 = commandSmth32.Parameters.Add("@tmlft", OdbcType.BigInt)
                    prmParameter21.Value = apiValue 'Longint

                    prmParameter21 = commandSmth32.Parameters.Add("@dt", OdbcType.NVarChar, 8)
                    prmParameter21.Value = DTString.Trim()

                    prmParameter21 = commandSmth32.Parameters.Add("@slsmid", OdbcType.NVarChar, 6)
                    prmParameter21.Value = apiAgentId.Trim()

                Catch e0 As Exception

                End Try

                ' Errors while opening or executing are handled and logged here.
                Try

                    ModuloConexion.sqlConncnConCCDExStatusTick2.Open()
                    Dim rowsAffected4 As Integer = commandSmth32.ExecuteNonQuery()

                    lngParameter2 = 4

                    ModuloConexion.sqlConncnConCCDExStatusTick2.Close()

                Catch e11 As Exception

                    Modgrl.UpdateLog("Error " + e11.Message, CurDir().Trim() & "\Logfile.txt")
                    ' Closing here as well keeps the shared connection from staying open after a
                    ' failed execute, which would otherwise make the next Open on it throw.
                    ModuloConexion.sqlConncnConCCDExStatusTick2.Close()

                End Try

            Else
                '************************************************************************ ACCESS MDB jet engines db method OLEDB DBE using exec sql statement self of the code

                lngParameter2 = 7

                ' This path overwrites the yyyyMMdd value with the format from FormatDateInUse, so
                ' rows are matched on that format instead.
                DTString = ConnModule.FormatDateInUse(Now())

                ' Because apiValue is a Long, the concatenated text is only digits with an
                ' optional minus sign. Only dt and slsmid are bound as placeholders.
                stmSQL5 = "Update dtAgTmBk25120 set tmlft = " + CType(apiValue, String) + " where dt = ? and slsmid = ?"

                Try
                    ' A new connection replaces the module field on each call. If the constructor
                    ' throws, the field keeps its previous connection.
                    ModuloConexion.OledbConnCCDEx4SttusTick2 = New System.Data.OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch eConnClsFrst2 As Exception

                End Try

                Dim commandSmth As System.Data.OleDb.OleDbCommand

                commandSmth = New System.Data.OleDb.OleDbCommand(stmSQL5, ModuloConexion.OledbConnCCDEx4SttusTick2)
                commandSmth.CommandType = CommandType.Text
                ' OLE DB binds by position, so @dt must be added before @slsmid to match the
                ' placeholder order. A Nothing date becomes an empty string.
                commandSmth.Parameters.AddWithValue("@dt", If(DTString, ""))
                commandSmth.Parameters.AddWithValue("@slsmid", apiAgentId.Trim())
                Try
                    ModuloConexion.OledbConnCCDEx4SttusTick2.Open()
                    Dim rowsAffected17 As Integer = commandSmth.ExecuteNonQuery()
                    ModuloConexion.OledbConnCCDEx4SttusTick2.Close()
                Catch eInsertcstHstr As Exception
                    Modgrl.UpdateLog("Error " + eInsertcstHstr.Message, CurDir().Trim() & "\Logfile.txt")
                    ModuloConexion.OledbConnCCDEx4SttusTick2.Close()

                End Try
            End If

        Catch error0 As Exception
            ' The code 92116 marks errors raised outside the inner handlers, such as while
            ' building the OLE DB command.
            Modgrl.UpdateLog("Error " + "92116 " + error0.Message, CurDir().Trim() & "\Logfile.txt")
        End Try

    End Sub

End Class
