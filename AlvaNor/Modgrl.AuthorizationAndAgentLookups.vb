Partial Module Modgrl
    ''' <summary>
    ''' Checks a user name and password against the agent security table dtAgScty25100, and checks
    ''' that the user's level reaches boolVarLoginNivel. It returns True only when the last row read
    ''' matches the password and meets the level. When both module flags equal 1, a stored procedure
    ''' runs over ODBC on sqlConncnConCCDExStatus; otherwise a parameterized query runs over OleDb
    ''' on OledbConnCCDEx4. The password is compared here in code rather than in the query. On
    ''' success only boolLoginNivelAutorizado is set; no profile globals are filled.
    ''' </summary>
    Public Function VerificaUsuarioAutoriza(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        'funcion que verifica si el usuario tiene acceso a modificar o ver una aplicacion
        Dim rqt As String = ""
        Dim blStatus As Boolean = False
        Dim lInteger As Integer = 0
        Dim rs As OleDb.OleDbDataReader
        Dim rdOdbc As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim str As String = ""
        Dim Stru1, Stru2 As String
        Dim Levl As Integer
        Dim DdeApp, ItemAct, DdeTpc As String
        Dim DdeTAc As String
        Dim DdePNm As Boolean
        ' Resets the result to False, so any path that never reaches a passing row returns False.
        ' That includes an exception raised before the reader runs.
        blStatus = False
        lInteger = 0
        str = ""
        Levl = 0
        DdePNm = False
        Try
            ' The stored procedure branch runs only when both flags equal 1. Any other value of
            ' either flag falls through to the OleDb query below.
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                'sacar todos los datos del usuario para inicilizar las variables de entorno
                str = "{call spGetvalidateusrnmdtAgScty25100 (?)}"
                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDExStatus)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    ' The user name is trimmed and uppercased before it is sent, so "  jsmith" and
                    ' "JSMITH" look up the same row. A failure while adding the parameter is
                    ' swallowed and the command still executes.
                    oParam = cmd.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    oParam.Value = fbvUsuario.Trim.ToUpper
                Catch ex As Exception
                End Try
                Try
                    ' sqlConncnConCCDExStatus is a shared module-level connection that other
                    ' lookups in this module also open. The Close calls after the loop and in the
                    ' Catch leave it closed for the next Open, which would fail on an already open
                    ' connection.
                    sqlConncnConCCDExStatus.Open()
                    rdOdbc = cmd.ExecuteReader()
                    lInteger = 4
                    If rdOdbc.HasRows Then
                        lInteger = 9
                        ' Every returned row is evaluated and overwrites blStatus and
                        ' boolLoginNivelAutorizado. With several rows for one user the last row
                        ' decides the result, and each failing row shows its own message box.
                        Do While rdOdbc.Read()
                            ' A null or empty Levl is treated as level 0, because DBNull.ToString
                            ' gives an empty string. Level 0 passes only when boolVarLoginNivel is
                            ' 0 or below.
                            If Not String.IsNullOrEmpty(rdOdbc.Item("Levl").ToString) Then
                                Levl = rdOdbc.Item("Levl")
                            Else
                                Levl = 0
                            End If
                            ' Both sides are trimmed and uppercased, so the check ignores case and
                            ' outer spaces. A stored "Secret " and a typed "SECRET" match;
                            ' "Secret1" does not.
                            If rdOdbc.Item("pass").ToString.Trim.ToUpper <> fbvPassword.Trim.ToUpper Then
                                MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                                boolLoginNivelAutorizado = False
                                blStatus = False
                            ElseIf Levl >= boolVarLoginNivel Then
                                boolLoginNivelAutorizado = True
                                blStatus = True
                            Else
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolLoginNivelAutorizado = False
                                blStatus = False
                            End If
                        Loop
                    Else
                        ' When no row exists for the user name, the user id, user name and user
                        ' type globals are cleared before the message is shown.
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        blStatus = False
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try
                ' Jumps past the OleDb branch to the label just before the outer Catch, so only
                ' one storage path runs per call.
                GoTo Finish_Now
            End If
            lInteger = 7
            'sacar todos los datos del usuario para inicilizar las variables de entorno
            sql = "Select * from dtAgScty25100 where usr = ? order by usr,pass "
            Try
                ' A new connection built from gStrConnectionStringDB1 replaces the module-level
                ' OledbConnCCDEx4 on each call. A failure here is swallowed, leaving the previous
                ' value of OledbConnCCDEx4 in place.
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, OledbConnCCDEx4)
            cmnd.CommandType = CommandType.Text
            ' OleDb binds ? markers by position, not by name, so the parameter name is ignored and
            ' parameters must be added in marker order.
            cmnd.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
            Try
                OledbConnCCDEx4.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item("Levl").ToString) Then
                            Levl = rs.Item("Levl")
                        Else
                            Levl = 0
                        End If
                        If rs.Item("pass").ToString.Trim.ToUpper <> fbvPassword.Trim.ToUpper Then
                            MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                            boolLoginNivelAutorizado = False
                            blStatus = False
                        ElseIf Levl >= boolVarLoginNivel Then
                            boolLoginNivelAutorizado = True
                            blStatus = True
                        Else
                            MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                            boolLoginNivelAutorizado = False
                            blStatus = False
                        End If
                    Loop
                Else
                    varUserIdLogin = ""
                    varUserNameLogin = ""
                    m_varStrUserTypeLoginccd = ""
                    MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                    blStatus = False
                End If
                ' On success the connection is closed before the reader; the Catch closes only the
                ' connection.
                OledbConnCCDEx4.Close()
                rs.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx4.Close()
            End Try
Finish_Now:
        Catch excpt As Exception
            ' Any exception that escapes the inner handlers is logged with code 61110 to
            ' Logfile.txt in the current directory. The method still returns blStatus afterwards.
            UpdateLog("Error 61110 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return blStatus
    End Function

    ''' <summary>
    ''' Returns the trimmed SpAccNm value stored for a sales group name in dtAcAGrp55106. It returns
    ''' "" when the group has no row, the column is empty or the lookup fails. It uses the same
    ''' two-branch layout as VerificaUsuarioAutoriza, and when several rows match, the last one read
    ''' wins. Failures are logged with code 92116 in both branches.
    ''' </summary>
    Public Function FindAgentGroupSipAccount(ByVal fsIdSalesmanGrpName As String) As String
        Dim rqt As String = ""
        Dim rs As OleDb.OleDbDataReader
        Dim rdOdbc As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim str As String = ""
        Dim Stru As String = ""
        Dim Stru1 As String = ""
        Dim StruSpAcc As String = ""
        Dim lInteger As Integer = 0
        str = ""
        StruSpAcc = ""
        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                'sacar todos los datos de la campaña para inicilizar las variables de entorno
                str = "{call spGetagntgrpspdtAcAGrp55106 (?)}"
                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDExStatus)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    oParam = cmd.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    ' The group name is trimmed but its case is passed through unchanged, unlike
                    ' the uppercased user name in the login checks.
                    oParam.Value = fsIdSalesmanGrpName.Trim
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()
                    rdOdbc = cmd.ExecuteReader()
                    lInteger = 4
                    If rdOdbc.HasRows Then
                        lInteger = 9
                        Do While rdOdbc.Read()
                            ' DBNull and empty values both map to "", and each row read overwrites
                            ' StruSpAcc.
                            If Not String.IsNullOrEmpty(rdOdbc.Item("SpAccNm").ToString) Then
                                StruSpAcc = rdOdbc.Item("SpAccNm").ToString.Trim
                            Else
                                StruSpAcc = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDExStatus.Close()
                    UpdateLog("Error 92116 " & AppNotRunExcept.Message, CurDir.Trim & "\Logfile.txt")
                End Try
                GoTo Finish_Now
            End If
            lInteger = 7
            'sacar todos los datos de la campaña para inicilizar las variables de entorno
            sql = "select GrpNm,SpAccNm from dtAcAGrp55106 where GrpNm = ?"
            Try
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, OledbConnCCDEx4)
            cmnd.CommandType = CommandType.Text
            cmnd.Parameters.AddWithValue("@GrpNm", fsIdSalesmanGrpName.Trim)
            Try
                OledbConnCCDEx4.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item("SpAccNm").ToString) Then
                            ' This branch stores the raw value untrimmed. The Trim in the Return
                            ' makes both branches give the same text.
                            StruSpAcc = rs.Item("SpAccNm")
                        Else
                            StruSpAcc = ""
                        End If
                    Loop
                End If
                OledbConnCCDEx4.Close()
                rs.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx4.Close()
                UpdateLog("Error 92116 " & AppNotRunExcept.Message, CurDir.Trim & "\Logfile.txt")
            End Try
Finish_Now:
        Catch excpt As Exception
            UpdateLog("Error 92116 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return StruSpAcc.Trim
    End Function

    ''' <summary>
    ''' Returns the trimmed station value (column "cab") for a salesman id from dtAgScty25100. It
    ''' returns "" when no row is found, the value is empty or the lookup fails. Unlike the
    ''' neighbouring lookups, the ODBC branch runs a plain SELECT with a ? marker instead of a
    ''' stored procedure, so both branches issue the same SQL. With several rows for one id, the
    ''' last row read is returned.
    ''' </summary>
    Public Function FindAgentIdStation(ByVal fsIdSalesman As String) As String
        Dim rqt As String = ""
        Dim rs As OleDb.OleDbDataReader
        Dim rdOdbc As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim str As String = ""
        Dim Stru As String = ""
        Dim Stru1 As String = ""
        Dim StruCabID As String
        Dim lInteger As Integer = 0
        str = ""
        StruCabID = ""
        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                'sacar todos los datos de la campaña para inicilizar las variables de entorno
                str = "select * from dtAgScty25100 where SlsmId = ?"
                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDExStatus)
                ' The command is CommandType.Text because it is a SELECT statement. ODBC also
                ' binds ? by position, so the name @SlsmId plays no part in matching.
                cmd.CommandType = CommandType.Text
                Try
                    oParam = cmd.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 80)
                    oParam.Value = fsIdSalesman.Trim
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()
                    rdOdbc = cmd.ExecuteReader()
                    lInteger = 4
                    If rdOdbc.HasRows Then
                        lInteger = 9
                        Do While rdOdbc.Read()
                            If Not String.IsNullOrEmpty(rdOdbc.Item("cab").ToString) Then
                                StruCabID = rdOdbc.Item("cab").ToString.Trim
                            Else
                                StruCabID = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDExStatus.Close()
                    UpdateLog("Error 92116 " & AppNotRunExcept.Message, CurDir.Trim & "\Logfile.txt")
                End Try
                GoTo Finish_Now
            End If
            lInteger = 7
            'sacar todos los datos de la campaña para inicilizar las variables de entorno
            sql = "select * from dtAgScty25100 where SlsmId = ?"
            Try
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, OledbConnCCDEx4)
            cmnd.CommandType = CommandType.Text
            cmnd.Parameters.AddWithValue("@SlsmId", fsIdSalesman.Trim)
            Try
                OledbConnCCDEx4.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item("cab").ToString) Then
                            ' Stored untrimmed here; the Return trims it, so both branches return
                            ' the same text.
                            StruCabID = rs.Item("cab")
                        Else
                            StruCabID = ""
                        End If
                    Loop
                End If
                OledbConnCCDEx4.Close()
                rs.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx4.Close()
                UpdateLog("Error 92116 " & AppNotRunExcept.Message, CurDir.Trim & "\Logfile.txt")
            End Try
Finish_Now:
        Catch excpt As Exception
            UpdateLog("Error 92116 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return StruCabID.Trim
    End Function

    ''' <summary>
    ''' Returns the trimmed SpAccNm configured for a campaign in dtcfCmpg35100. It returns "" when
    ''' there is no row, the value is empty or the lookup fails, and the last row read wins. Unlike
    ''' FindAgentGroupSipAccount, the inner Catch blocks here do not log. A failed open or read
    ''' therefore shows only as an empty result; only an exception that escapes to the outer Catch
    ''' is logged with 92116.
    ''' </summary>
    Public Function FindSipServerAccountCampaign(ByVal sacCampaign As String) As String
        Dim rqt As String = ""
        Dim rs As OleDb.OleDbDataReader
        Dim rdOdbc As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim str As String = ""
        Dim Stru As String = ""
        Dim Stru1 As String = ""
        Dim StruSpAcc As String = ""
        Dim lInteger As Integer = 0
        str = ""
        StruSpAcc = ""
        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                'sacar todos los datos de la campaña para inicilizar las variables de entorno
                str = "{call spGetgrpspaccntcmpgndtcfCmpg35100 (?)}"
                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDExStatus)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    ' The campaign name is trimmed and keeps its case; the parameter is declared
                    ' as NVarChar with size 80.
                    oParam = cmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                    oParam.Value = sacCampaign.Trim
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()
                    rdOdbc = cmd.ExecuteReader()
                    lInteger = 4
                    If rdOdbc.HasRows Then
                        lInteger = 9
                        Do While rdOdbc.Read()
                            If Not String.IsNullOrEmpty(rdOdbc.Item("SpAccNm").ToString) Then
                                StruSpAcc = rdOdbc.Item("SpAccNm").ToString.Trim
                            Else
                                StruSpAcc = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try
                GoTo Finish_Now
            End If
            lInteger = 7
            'sacar todos los datos de la campaña para inicilizar las variables de entorno
            sql = "Select Cmpng,SpAccNm from dtcfCmpg35100 where Cmpng = ? order by Cmpng"
            Try
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, OledbConnCCDEx4)
            cmnd.CommandType = CommandType.Text
            cmnd.Parameters.AddWithValue("@Cmpng", sacCampaign.Trim)
            Try
                OledbConnCCDEx4.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item("SpAccNm").ToString) Then
                            StruSpAcc = rs.Item("SpAccNm").ToString.Trim
                        Else
                            StruSpAcc = ""
                        End If
                    Loop
                End If
                OledbConnCCDEx4.Close()
                rs.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx4.Close()
            End Try
Finish_Now:
        Catch excpt As Exception
            UpdateLog("Error 92116 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return StruSpAcc.Trim
    End Function

    ''' <summary>
    ''' Reads one configuration column, named by bpnCampo, from dtCfCfgn35001 and returns the raw
    ''' value as an Object. When the value is missing, empty or whitespace, it falls back to a
    ''' default chosen by bpnType. The ODBC branch calls spGetSQLTablesDetails with the table name
    ''' and an "id" order on sqlConncnConCCDEx, a different shared connection from the other lookups
    ''' here. The OleDb branch selects every row with no filter, so the value from the last row
    ''' returned is used.
    ''' </summary>
    Public Function FindIdFieldValueVariant(ByVal bpnCampo As String, Optional ByVal bpnType As Integer = 0) As Object
        Dim rs As OleDb.OleDbDataReader
        Dim rdOdbc As Odbc.OdbcDataReader
        Dim str As String = ""
        Dim strcontact As String = ""
        Dim lInteger As Integer = 0
        Dim strvalor As Object

        ' Sets the default for each bpnType: 0 and any unlisted code give "", 1 and 2 give -1, 3
        ' gives 0, and 4 gives False. The same mapping is applied again after the lookup.
        Select Case bpnType
            Case 0 'cualquiera
                strvalor = ""
            Case 1 'numerico
                strvalor = -1
            Case 2 ' char
                strvalor = -1
            Case 3 'entero
                strvalor = 0
            Case 4 ' booleano
                strvalor = False
            Case Else
                strvalor = ""
        End Select

        lInteger = 0
        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                str = "{call spGetSQLTablesDetails (?,?)}"

                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDEx)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    oParam = cmd.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, 100)
                    oParam.Value = "dtCfCfgn35001"
                    oParam = cmd.Parameters.Add("@tblOrder", Odbc.OdbcType.NVarChar, 100)
                    oParam.Value = "id"
                Catch ex As Exception
                    cmd.Dispose()
                    ' If adding either parameter fails, the method returns "" at once, whatever
                    ' bpnType is, bypassing the default mapping at the end.
                    Return ""
                End Try
                Try
                    sqlConncnConCCDEx.Open()
                    rdOdbc = cmd.ExecuteReader()
                    lInteger = 4
                    If rdOdbc.HasRows Then
                        lInteger = 9
                        Do While rdOdbc.Read()
                            ' bpnCampo is used as a column name. A name the result set lacks makes
                            ' Item throw, and the inner Catch closes the connection (the OleDb
                            ' branch also logs), so the bpnType default is returned.
                            If Not String.IsNullOrEmpty(rdOdbc.Item(bpnCampo).ToString) Then
                                strvalor = rdOdbc.Item(bpnCampo)
                            Else
                                ' An empty value is stored as "", which the final check replaces
                                ' with the bpnType default.
                                strvalor = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDEx.Close()
                End Try
                GoTo Finish_Now
            End If
            strcontact = "Select * from dtCfCfgn35001"

            Try
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                ' Errors in this method go to logAcd.log through WriteLogFilesACD with code 1002,
                ' not to Logfile.txt through UpdateLog.
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try

            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(strcontact, OledbConnCCDEx1)
            cmnd.CommandType = CommandType.Text
            Try
                OledbConnCCDEx1.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item(bpnCampo).ToString) Then
                            strvalor = rs.Item(bpnCampo)
                        Else
                            strvalor = ""
                        End If
                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx1.Close()
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & AppNotRunExcept.Message)
            End Try
Finish_Now:
        Catch excpt As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & excpt.Message)
        End Try
        ' Reapplies the defaults for missing values. For bpnType 3, a null or "   " value yields
        ' 0; for bpnType 1 it yields -1. A non-empty value is returned as read, with no conversion
        ' to the kind that bpnType names.
        If strvalor.ToString.Trim = "" Then
            Select Case bpnType
                Case 0 'cualquiera
                    strvalor = ""
                Case 1 'numerico
                    strvalor = -1
                Case 2 ' char
                    strvalor = -1
                Case 3 'entero
                    strvalor = 0
                Case 4 ' booleano
                    strvalor = False
                Case Else
                    strvalor = ""
            End Select
        End If
        Return strvalor
    End Function

    ''' <summary>
    ''' Returns the trimmed value of the column named fctFieldName from the dtcfCmpg35100 row for
    ''' the given campaign, so the caller chooses which campaign setting to read. It returns "" when
    ''' there is no matching row, the column is missing or empty, or the lookup fails. Inner
    ''' failures are not logged; only the outer Catch logs 92116.
    ''' </summary>
    Public Function FindCampaignCustomerTableName(ByVal fctCampaign As String, ByVal fctFieldName As String) As String
        ' An empty campaign returns "" before any database work. VB string equality treats Nothing
        ' as "", so Nothing takes the same exit.
        If fctCampaign = "" Then
            Return ""
        End If
        Dim rqt As String = ""
        Dim rs As OleDb.OleDbDataReader
        Dim rd As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim struCustomerTableName As String = ""
        Dim struTableName As String = ""
        Dim struCampaign As String = ""
        Dim struFieldName As String = ""
        Dim struOtp As String = ""
        Dim str As String = ""
        Dim lInteger As Integer = 0
        str = ""
        struTableName = ""
        Try
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                'sacar todos los datos de la campaña para inicilizar las variables de entorno
                str = "{call spGetcmpgninfdtcfCmpg35100 (?)}"
                Dim cmd As Odbc.OdbcCommand
                Dim oParam As Odbc.OdbcParameter
                cmd = New Odbc.OdbcCommand(str, sqlConncnConCCDExStatus)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    oParam = cmd.Parameters.Add("@Cmpng", Odbc.OdbcType.NVarChar, 80)
                    oParam.Value = fctCampaign.Trim
                Catch ex As Exception
                End Try
                Try
                    sqlConncnConCCDExStatus.Open()
                    rd = cmd.ExecuteReader()
                    lInteger = 4
                    If rd.HasRows Then
                        lInteger = 9
                        Do While rd.Read()
                            ' Each row read overwrites struTableName, so the last matching
                            ' campaign row supplies the result.
                            If Not String.IsNullOrEmpty(rd.Item(fctFieldName).ToString) Then
                                struTableName = rd.Item(fctFieldName).ToString.Trim
                            Else
                                struTableName = ""
                            End If
                        Loop
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch AppNotRunExcept As Exception
                    sqlConncnConCCDExStatus.Close()
                End Try
                GoTo Finish_Now
            End If
            lInteger = 7
            'sacar todos los datos de la campaña para inicilizar las variables de entorno
            sql = "select * from dtcfCmpg35100 where cmpng = ? order by Cmpng"
            Try
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim cmnd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, OledbConnCCDEx4)
            cmnd.CommandType = CommandType.Text
            cmnd.Parameters.AddWithValue("@cmpng", fctCampaign.Trim)
            Try
                OledbConnCCDEx4.Open()
                rs = cmnd.ExecuteReader()
                lInteger = 4
                If rs.HasRows Then
                    lInteger = 9
                    Do While rs.Read()
                        If Not String.IsNullOrEmpty(rs.Item(fctFieldName).ToString) Then
                            struTableName = rs.Item(fctFieldName).ToString.Trim
                        Else
                            struTableName = ""
                        End If
                    Loop
                End If
                OledbConnCCDEx4.Close()
                rs.Close()
            Catch AppNotRunExcept As Exception
                OledbConnCCDEx4.Close()
            End Try
Finish_Now:
        Catch excpt As Exception
            UpdateLog("Error 92116 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return struTableName.Trim
    End Function

    ''' <summary>
    ''' Looks a field name up in one comma-separated list and returns the integer at the same index
    ''' in a second, parallel list. Matching trims and ignores case, and the first match ends the
    ''' search. For example, lists "Name, Phone ,City" and "2,5,7" with name "phone" match index 1
    ''' and return 5. It returns -1 when the name is absent or its position entry is blank. It also
    ''' returns -1 after logging 92116 when a step throws, for example when the position list is
    ''' shorter than the name list.
    ''' </summary>
    Public Function FindFieldPositionInString(ByVal fpiListFieldToSearch As String, ByVal fpiListFieldPosition As String, ByVal fpiFieldNameToSearch As String) As Integer
        Dim I As Integer = 0
        Dim J As Integer = 0
        Dim FieldNameAux As String = ""
        Dim FieldNameToSearchAux As String = ""
        Dim PositionToSearchAux As String = ""
        Dim ListFieldToSearch() As String
        Dim ListFieldPosition() As String
        Dim TempNumToSearch As String = ""
        Dim FieldSelected As Integer = -1
        Try
            ListFieldToSearch = Split(fpiListFieldToSearch, ",")
            ListFieldPosition = Split(fpiListFieldPosition, ",")
            FieldSelected = -1
            FieldNameToSearchAux = Trim(fpiFieldNameToSearch)
            For I = 0 To UBound(ListFieldToSearch)
                FieldNameAux = ListFieldToSearch(I)
                If UCase(Trim(FieldNameAux)) = UCase(Trim(FieldNameToSearchAux)) Then
                    PositionToSearchAux = Trim(ListFieldPosition(I))
                    Exit For
                End If
            Next
            If PositionToSearchAux <> "" Then
                ' The position text is converted to Integer implicitly. If the text is not numeric
                ' the conversion throws, the Catch logs it and FieldSelected keeps -1.
                FieldSelected = PositionToSearchAux
            End If
        Catch excpt As Exception
            UpdateLog("Error 92116 " & excpt.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return FieldSelected
    End Function

End Module
