Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports System.Media


Partial Module Modgrl

    ''' <summary>
    ''' Checks a user name and password against table dtAgScty25100. When the account's level is
    ''' high enough, it loads that account's profile into module-level variables that the rest of
    ''' the program reads. Two configuration flags pick the backend: the ODBC stored procedure on
    ''' the shared sqlConncnConCCDExStatus connection, or a parameterized query over a new OLE DB
    ''' connection. The function returns the result left by the last row it processed, so any error
    ''' before a row is accepted gives False.
    ''' </summary>
    Function VerificaUsuarioClaveDialer(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        Dim locSql As String
        Dim vcmd As OdbcCommand
        Dim vdr As OdbcDataReader

        Dim vcmdAccess As OleDbCommand
        Dim vdrAccess As OleDbDataReader
        Dim LocBoolAccess As Boolean
        Dim vlocalInt As Integer
        Dim locSqlAccess As String = ""
        Dim locStrUsrMstrGrp As String = ""
        Dim locStrUsrMstrGrpxtn As String = ""
        Dim locStrUsr As String = ""
        Dim locIntLevl As Integer
        Dim BoolLocValida As Boolean

        ' BoolLocValida is the only result value and starts False. A failure that happens before
        ' any row is accepted therefore still returns False.
        BoolLocValida = False
        vlocalInt = 0
        locSql = ""
        locIntLevl = 0
        LocBoolAccess = False

        Try
            'Si es ODBC
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' ODBC binds parameters by position to the ? markers, not by name. The two Add
                ' calls below must stay in user-then-password order whatever names they carry.
                locSql = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"

                ' The command shares the module connection, which is opened just before execution
                ' and closed on both the success and error paths. Opening a connection that is
                ' already open throws InvalidOperationException. That lands in the catch below, so
                ' the function logs the error and returns False.
                vcmd = New OdbcCommand(locSql, ModuloConexion.sqlConncnConCCDExStatus)
                vcmd.CommandType = CommandType.StoredProcedure

                Try
                    Dim Param As OdbcParameter
                    ' Both inputs are trimmed and upper-cased before binding, so "  jsmith " and
                    ' "JSMITH" send the same value. Any exception while binding is swallowed, and
                    ' the command is still executed.
                    Param = vcmd.Parameters.Add("@usr", OdbcType.NVarChar, 60)
                    Param.Value = fbvUsuario.Trim().ToUpper

                    Param = vcmd.Parameters.Add("@pass", OdbcType.NVarChar, 60)
                    Param.Value = fbvPassword.Trim().ToUpper

                Catch ex As Exception

                End Try

                Try
                    ' Open, execute and the whole read loop share one Try. A failure at any point
                    ' logs "Error 61110", closes the connection and keeps whatever result the rows
                    ' read so far had set.
                    ModuloConexion.sqlConncnConCCDExStatus.Open()
                    vdr = vcmd.ExecuteReader()
                    vlocalInt = 4
                    ' An empty result means the user/password pair matched nothing. Only when rows
                    ' come back does the level check run.
                    If vdr.HasRows Then
                        vlocalInt = 9
                        ' Every returned row is processed in turn, and each one overwrites the
                        ' same globals and the result. With several matching rows, the final row
                        ' decides both the profile left loaded and the value returned, and each
                        ' row that fails the level check shows its own message box.
                        While (vdr.Read())
                            ' An empty or DBNull Levl counts as level 0, so such a row passes only
                            ' if boolVarLoginNivel is 0 or less. Any other value is converted
                            ' implicitly to Integer.
                            If Not String.IsNullOrEmpty(vdr.Item("Levl").ToString) Then
                                locIntLevl = vdr.Item("Levl")
                            Else
                                locIntLevl = 0
                            End If
                            ' The account level must be at least boolVarLoginNivel. Example: with
                            ' boolVarLoginNivel 5, Levl 10 passes, while Levl 3 goes to the Else
                            ' branch.
                            If locIntLevl >= boolVarLoginNivel Then
                                ' Levl 15 or more sets the general-administrator flag. A lower
                                ' level leaves that flag as it was instead of clearing it.
                                If vdr.Item("Levl") >= 15 Then
                                    boolvarAdministradorGeneral = True
                                End If
                                ' Optional columns all follow one rule: a non-empty value is
                                ' copied, and an empty or DBNull one resets the target to "" or
                                ' False. The exceptions are usr and Levl, whose targets keep their
                                ' previous value when the column is empty.
                                If Not String.IsNullOrEmpty(vdr.Item("usr").ToString) Then gvstrGralUserLoggedInUserName = vdr.Item("usr")
                                If Not String.IsNullOrEmpty(vdr.Item("Levl").ToString) Then
                                    vartxtNivelUsuarioGeneralLogiado = vdr.Item("Levl")
                                    gvstrGralUserLoggedInUserLevel = vdr.Item("Levl")
                                End If
                                If Not String.IsNullOrEmpty(vdr.Item("ESP").ToString) Then
                                    boolvarUsuarioEspecial = vdr.Item("ESP")
                                Else
                                    boolvarUsuarioEspecial = False
                                End If
                                If Not String.IsNullOrEmpty(vdr.Item("SlsmId").ToString) Then
                                    varUserIdLogin = vdr.Item("SlsmId")
                                    gvstrGralUserLoggedInEnployeeID = vdr.Item("SlsmId")
                                    varSalesmanId = vdr.Item("SlsmId")
                                Else
                                    varUserIdLogin = ""
                                    gvstrGralUserLoggedInEnployeeID = ""
                                    varSalesmanId = ""
                                End If
                                If Not String.IsNullOrEmpty(vdr.Item("slsmn").ToString) Then
                                    varUserNameLogin = vdr.Item("slsmn")
                                    gvstrGralUserLoggedInEnployeeName = vdr.Item("slsmn")
                                    varSalesmanName = vdr.Item("slsmn")
                                Else
                                    varUserNameLogin = ""
                                    gvstrGralUserLoggedInEnployeeName = ""
                                    varSalesmanName = ""
                                End If
                                ' Levl 7 or more turns on viewing all users on internal-mail
                                ' messages, and unlike the administrator flag this one is reset
                                ' below 7. Example: Levl 10 sets this True and leaves the
                                ' administrator flag alone; Levl 15 sets both.
                                If vdr.Item("Levl") >= 7 Then vBoolViewAllUserOnMessageActiveFromInternalMail = True Else vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                If Not String.IsNullOrEmpty(vdr.Item("emal").ToString) Then gvstrGralUserLoggedInEnployeeEmail = vdr.Item("emal").ToString.Trim Else gvstrGralUserLoggedInEnployeeEmail = ""
                                If Not String.IsNullOrEmpty(vdr.Item("GrpExt").ToString) Then gvstrGralUserLoggedInEnployeeExtno = vdr.Item("GrpExt").ToString.Trim Else gvstrGralUserLoggedInEnployeeExtno = ""
                                ' GrpNm fills two variables: a trimmed copy here, and an untrimmed
                                ' copy in vstrSipUserSelectedGroupName a few lines below.
                                If Not String.IsNullOrEmpty(vdr.Item("GrpNm").ToString) Then gvstrGralUserLoggedInEnployeeGroup = vdr.Item("GrpNm").ToString.Trim Else gvstrGralUserLoggedInEnployeeGroup = ""
                                ' Adm and GrpOwnr are read as trimmed text and assigned through
                                ' implicit conversion. An empty value gives False.
                                If Not String.IsNullOrEmpty(vdr.Item("Adm").ToString) Then gvboolGralUserLoggedInEnployeeMstrAdmin = vdr.Item("Adm").ToString.Trim Else gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                If Not String.IsNullOrEmpty(vdr.Item("GrpOwnr").ToString) Then gvboolGralUserLoggedInEnployeeGroupOwner = vdr.Item("GrpOwnr").ToString.Trim Else gvboolGralUserLoggedInEnployeeGroupOwner = False
                                If Not String.IsNullOrEmpty(vdr.Item("GrpOwnrNm").ToString) Then gvstrGralUserLoggedInEnployeeGroupOwnerName = vdr.Item("GrpOwnrNm").ToString.Trim Else gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                If Not String.IsNullOrEmpty(vdr.Item("tp").ToString) Then m_varStrUserTypeLoginccd = vdr.Item("tp") Else m_varStrUserTypeLoginccd = ""

                                If Not String.IsNullOrEmpty(vdr.Item("cab").ToString) Then varAgentStationAssigned = vdr.Item("cab") Else varAgentStationAssigned = ""
                                If Not String.IsNullOrEmpty(vdr.Item("GrpNm").ToString) Then vstrSipUserSelectedGroupName = vdr.Item("GrpNm") Else vstrSipUserSelectedGroupName = ""
                                If Not String.IsNullOrEmpty(vdr.Item("ctctph").ToString) Then varSalesmanContactPhone = vdr.Item("ctctph") Else varSalesmanContactPhone = ""

                                ' Only boolVarLoginGarantizado is cleared when a later row fails
                                ' the level check. LoginSucceeded and boolLoginUser keep any True
                                ' value an earlier row or call gave them.
                                boolVarLoginGarantizado = True
                                LoginSucceeded = True
                                boolLoginUser = True

                                BoolLocValida = True
                            Else
                                ' On rejection by level, a message is shown and the user type is
                                ' cleared. Profile values loaded by an earlier row or login stay
                                ' in place.
                                MsgBox("User not authorized, Level not enougth", , "Login")
                                boolVarLoginGarantizado = False
                                BoolLocValida = False
                                m_varStrUserTypeLoginccd = ""
                            End If
                        End While
                    Else
                        ' When no row matches, only the login id, name and user type are blanked.
                        ' Email, group, level and the other profile variables keep what they held
                        ' before.
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", , "Login")
                        BoolLocValida = False
                    End If
                    ' Closing after the loop leaves the shared connection closed, which the next
                    ' call's Open needs.
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    ' CurDir is the process's current working directory, so the log file moves
                    ' with it rather than staying beside the executable.
                    Call UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                End Try


            Else
                'Si es Access, itera por el Loop completo con todos los usuarios y valida el ultimo.
                vlocalInt = 7
                ' This is the same lookup written as plain SQL with positional ? markers. OLE DB
                ' binds by position too, so the AddWithValue calls must keep user before password.
                locSqlAccess = "Select * from dtAgScty25100 " & _
                         "where usr = ? and pass = ? " & _
                         "order by usr,pass "
                Try
                    ' Each call builds a new connection from gStrConnectionStringDB1 and stores it
                    ' in the shared OledbConnCCDEx4. If construction throws, the error is ignored
                    ' and the code continues with whatever that variable already held.
                    OledbConnCCDEx4 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch ex As Exception

                End Try

                vcmdAccess = New OleDbCommand(locSqlAccess, OledbConnCCDEx4)
                vcmdAccess.CommandType = CommandType.Text
                ' This branch uses the same trim-and-uppercase normalization as the ODBC branch,
                ' so both backends see identical input.
                vcmdAccess.Parameters.AddWithValue("@usr", fbvUsuario.Trim().ToUpper)
                vcmdAccess.Parameters.AddWithValue("@pass", fbvPassword.Trim().ToUpper)

                Try
                    OledbConnCCDEx4.Open()
                    vdrAccess = vcmdAccess.ExecuteReader()
                    vlocalInt = 4
                    If vdrAccess.HasRows Then
                        vlocalInt = 9
                        ' The row handling mirrors the ODBC branch line for line, with the same
                        ' level thresholds and column rules. The last row read decides the result.
                        While (vdrAccess.Read())
                            If Not String.IsNullOrEmpty(vdrAccess.Item("Levl").ToString) Then
                                locIntLevl = vdrAccess.Item("Levl")
                            Else
                                locIntLevl = 0
                            End If
                            If locIntLevl >= boolVarLoginNivel Then
                                If vdrAccess.Item("Levl") >= 15 Then
                                    boolvarAdministradorGeneral = True
                                End If
                                If Not String.IsNullOrEmpty(vdrAccess.Item("usr").ToString) Then gvstrGralUserLoggedInUserName = vdrAccess.Item("usr")
                                If Not String.IsNullOrEmpty(vdrAccess.Item("Levl").ToString) Then
                                    vartxtNivelUsuarioGeneralLogiado = vdrAccess.Item("Levl")
                                    gvstrGralUserLoggedInUserLevel = vdrAccess.Item("Levl")
                                End If
                                If Not String.IsNullOrEmpty(vdrAccess.Item("ESP").ToString) Then
                                    boolvarUsuarioEspecial = vdrAccess.Item("ESP")
                                Else
                                    boolvarUsuarioEspecial = False
                                End If
                                If Not String.IsNullOrEmpty(vdrAccess.Item("SlsmId").ToString) Then
                                    varUserIdLogin = vdrAccess.Item("SlsmId")
                                    gvstrGralUserLoggedInEnployeeID = vdrAccess.Item("SlsmId")
                                    varSalesmanId = vdrAccess.Item("SlsmId")
                                Else
                                    varUserIdLogin = ""
                                    gvstrGralUserLoggedInEnployeeID = ""
                                    varSalesmanId = ""
                                End If
                                If Not String.IsNullOrEmpty(vdrAccess.Item("slsmn").ToString) Then
                                    varUserNameLogin = vdrAccess.Item("slsmn")
                                    gvstrGralUserLoggedInEnployeeName = vdrAccess.Item("slsmn")
                                    varSalesmanName = vdrAccess.Item("slsmn")
                                Else
                                    varUserNameLogin = ""
                                    gvstrGralUserLoggedInEnployeeName = ""
                                    varSalesmanName = ""
                                End If

                                ' This uses the same 7-or-more threshold for the internal-mail
                                ' flag as the ODBC branch.
                                If vdrAccess.Item("Levl") >= 7 Then vBoolViewAllUserOnMessageActiveFromInternalMail = True Else vBoolViewAllUserOnMessageActiveFromInternalMail = False

                                If Not String.IsNullOrEmpty(vdrAccess.Item("emal").ToString) Then gvstrGralUserLoggedInEnployeeEmail = vdrAccess.Item("emal").ToString.Trim Else gvstrGralUserLoggedInEnployeeEmail = ""

                                If Not String.IsNullOrEmpty(vdrAccess.Item("GrpExt").ToString) Then gvstrGralUserLoggedInEnployeeExtno = vdrAccess.Item("GrpExt").ToString.Trim Else gvstrGralUserLoggedInEnployeeExtno = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("GrpNm").ToString) Then gvstrGralUserLoggedInEnployeeGroup = vdrAccess.Item("GrpNm").ToString.Trim Else gvstrGralUserLoggedInEnployeeGroup = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("Adm").ToString) Then gvboolGralUserLoggedInEnployeeMstrAdmin = vdrAccess.Item("Adm").ToString.Trim Else gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                If Not String.IsNullOrEmpty(vdrAccess.Item("GrpOwnr").ToString) Then gvboolGralUserLoggedInEnployeeGroupOwner = vdrAccess.Item("GrpOwnr").ToString.Trim Else gvboolGralUserLoggedInEnployeeGroupOwner = False
                                If Not String.IsNullOrEmpty(vdrAccess.Item("GrpOwnrNm").ToString) Then gvstrGralUserLoggedInEnployeeGroupOwnerName = vdrAccess.Item("GrpOwnrNm").ToString.Trim Else gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("tp").ToString) Then m_varStrUserTypeLoginccd = vdrAccess.Item("tp") Else m_varStrUserTypeLoginccd = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("cab").ToString) Then varAgentStationAssigned = vdrAccess.Item("cab") Else varAgentStationAssigned = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("GrpNm").ToString) Then vstrSipUserSelectedGroupName = vdrAccess.Item("GrpNm") Else vstrSipUserSelectedGroupName = ""
                                If Not String.IsNullOrEmpty(vdrAccess.Item("ctctph").ToString) Then varSalesmanContactPhone = vdrAccess.Item("ctctph") Else varSalesmanContactPhone = ""
                                ' The success flags are set for each passing row, exactly as in
                                ' the ODBC branch.
                                boolVarLoginGarantizado = True
                                LoginSucceeded = True
                                boolLoginUser = True
                                BoolLocValida = True
                            Else
                                MsgBox("User not authorized, Level not enougth", , "Login")
                                boolVarLoginGarantizado = False
                                BoolLocValida = False
                                m_varStrUserTypeLoginccd = ""
                            End If

                        End While

                    Else
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", , "Login")
                        BoolLocValida = False
                    End If
                    ' The connection is closed before the reader. The error path closes only the
                    ' connection.
                    ModuloConexion.OledbConnCCDEx4.Close()
                    vdrAccess.Close()
                Catch ex As Exception
                    ' The ODBC branch and the outer handler log under the same "Error 61110" code.
                    ' Only the message text tells the failing stage apart.
                    Call UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    ModuloConexion.OledbConnCCDEx4.Close()

                End Try

            End If

        Catch ex As Exception
            ' This catches anything outside the inner Try blocks, such as building either command.
            ' The function still returns the current BoolLocValida.
            Call UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

        ' This is True only when the last processed row passed the level check.
        Return BoolLocValida

    End Function

End Module
