Partial Module Modgrl

    ''' <summary>
    ''' Logs a user in by matching both user name and password in the query against dtAgScty25100.
    ''' When the row's level reaches boolVarLoginNivel, that row's profile is copied into
    ''' module-level globals: ids, names, email, extension, group, station, contact phone, type and
    ''' several flags. Returns True only when the last row processed passed the level check. The
    ''' ODBC stored procedure branch (both module flags equal 1) and the OleDb branch make the same
    ''' assignments, so a column added or renamed must be handled in both.
    ''' </summary>
    Public Function VerificaUsuarioClaveCenter(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        Dim varstrSQLQuery As String = ""
        Dim varErrorLocation As Integer
        Dim varValidatedUserOK_grl As Boolean
        Dim varstrSQLCommand As String
        Dim resultFlagOK As Boolean
        Dim varResult As Integer
        Dim varstrmessageoutPut As String = ""
        Dim varUserLevel As String = ""
        Dim varuserID As String = ""
        Dim sqlCmdCCDExPabx As Odbc.OdbcCommand
        Dim sqlreaderCCDExPabx As Odbc.OdbcDataReader
        Dim cCDExPabxParameter As Odbc.OdbcParameter
        Dim sqlCmd As OleDb.OleDbCommand
        Dim sqlreader As OleDb.OleDbDataReader

        ' Start from a failed result, so an exception raised before any row is processed returns
        ' False.
        varValidatedUserOK_grl = False
        varErrorLocation = 0
        varstrSQLCommand = ""
        varResult = 0
        resultFlagOK = False

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                varstrSQLCommand = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"
                sqlCmdCCDExPabx = New Odbc.OdbcCommand(varstrSQLCommand, sqlConncnConCCDExStatus)
                sqlCmdCCDExPabx.CommandType = CommandType.StoredProcedure

                Try

                    ' Both values are trimmed and uppercased before they are sent, so the database
                    ' compares uppercase text. @usr must come before @pass to fill the procedure's
                    ' two ? markers in order. A failure while adding them is swallowed.
                    cCDExPabxParameter = sqlCmdCCDExPabx.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    cCDExPabxParameter.Value = fbvUsuario.Trim.ToUpper

                    cCDExPabxParameter = sqlCmdCCDExPabx.Parameters.Add("@pass", Odbc.OdbcType.NVarChar, 60)
                    cCDExPabxParameter.Value = fbvPassword.Trim.ToUpper

                Catch ex As Exception

                End Try

                Try

                    ' Opens the shared status connection. The Close after the loop and the one in
                    ' the Catch leave it closed for the next lookup that opens it.
                    sqlConncnConCCDExStatus.Open()
                    sqlreaderCCDExPabx = sqlCmdCCDExPabx.ExecuteReader()
                    varErrorLocation = 4
                    ' Rows come back only when the user name and password pair matched, so one
                    ' message covers both a wrong name and a wrong password.
                    If sqlreaderCCDExPabx.HasRows Then
                        varErrorLocation = 9
                        ' Every row returned is processed, and each passing row overwrites the
                        ' globals. With duplicate rows, the last row's profile and result stand.
                        While sqlreaderCCDExPabx.Read()
                            ' A null or empty level counts as 0 for the threshold test.
                            If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("Levl").ToString()) Then
                                varResult = sqlreaderCCDExPabx("Levl")
                            Else
                                varResult = 0
                            End If
                            ' Profile globals are filled only when the level reaches
                            ' boolVarLoginNivel. For example, with a threshold of 3, level 3 logs
                            ' in, while level 2 shows the level message and clears the user type.
                            If varResult >= boolVarLoginNivel Then

                                ' Level 15 or more raises boolvarAdministradorGeneral. Nothing in
                                ' this method lowers it, so a lower level leaves its previous
                                ' value unchanged.
                                If sqlreaderCCDExPabx("Levl") >= 15 Then
                                    boolvarAdministradorGeneral = True
                                End If

                                ' With no Else, an empty usr leaves gvstrGralUserLoggedInUserName
                                ' at its previous value. Likewise, an empty Levl below leaves both
                                ' level globals unchanged.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("usr").ToString()) Then
                                    gvstrGralUserLoggedInUserName = sqlreaderCCDExPabx("usr")
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("Levl").ToString()) Then
                                    vartxtNivelUsuarioGeneralLogiado = sqlreaderCCDExPabx("Levl")
                                    gvstrGralUserLoggedInUserLevel = sqlreaderCCDExPabx("Levl")
                                End If

                                ' A null or empty ESP means not special; otherwise the column
                                ' value is assigned as read.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("ESP").ToString()) Then
                                    boolvarUsuarioEspecial = sqlreaderCCDExPabx("ESP")
                                Else
                                    boolvarUsuarioEspecial = False
                                End If

                                ' The salesman id feeds three globals that are kept identical; an
                                ' empty id clears all three together.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("SlsmId").ToString()) Then
                                    varUserIdLogin = sqlreaderCCDExPabx("SlsmId")
                                    gvstrGralUserLoggedInEnployeeID = sqlreaderCCDExPabx("SlsmId")
                                    varSalesmanId = sqlreaderCCDExPabx("SlsmId")
                                Else
                                    varUserIdLogin = ""
                                    gvstrGralUserLoggedInEnployeeID = ""
                                    varSalesmanId = ""
                                End If

                                ' The salesman name is copied into three globals in the same way,
                                ' and an empty name clears all three.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("slsmn").ToString()) Then
                                    varUserNameLogin = sqlreaderCCDExPabx("slsmn")
                                    gvstrGralUserLoggedInEnployeeName = sqlreaderCCDExPabx("slsmn")
                                    varSalesmanName = sqlreaderCCDExPabx("slsmn")
                                Else
                                    varUserNameLogin = ""
                                    gvstrGralUserLoggedInEnployeeName = ""
                                    varSalesmanName = ""
                                End If

                                ' The internal-mail flag is set at level 7 and above and cleared
                                ' below on every passing row, so level 7 gives True and level 6
                                ' gives False.
                                If sqlreaderCCDExPabx("Levl") >= 7 Then
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = True
                                Else
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                End If

                                ' Email, extension, group and group owner name are stored trimmed,
                                ' and an empty column gives "".
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("emal").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeEmail = sqlreaderCCDExPabx("emal").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeEmail = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("GrpExt").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeExtno = sqlreaderCCDExPabx("GrpExt").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeExtno = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("GrpNm").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeGroup = sqlreaderCCDExPabx("GrpNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroup = ""
                                End If

                                ' Adm and GrpOwnr are assigned as trimmed text, and a null or
                                ' empty column gives False.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("Adm").ToString()) Then
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = sqlreaderCCDExPabx("Adm").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("GrpOwnr").ToString()) Then
                                    gvboolGralUserLoggedInEnployeeGroupOwner = sqlreaderCCDExPabx("GrpOwnr").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeGroupOwner = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("GrpOwnrNm").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = sqlreaderCCDExPabx("GrpOwnrNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("tp").ToString()) Then
                                    m_varStrUserTypeLoginccd = sqlreaderCCDExPabx("tp")
                                Else
                                    m_varStrUserTypeLoginccd = ""
                                End If

                                ' The station is copied untrimmed, unlike the trimmed email and
                                ' extension values above.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("cab").ToString()) Then
                                    varAgentStationAssigned = sqlreaderCCDExPabx("cab")
                                Else
                                    varAgentStationAssigned = ""
                                End If

                                ' GrpNm is read a second time, untrimmed, into
                                ' vstrSipUserSelectedGroupName, while
                                ' gvstrGralUserLoggedInEnployeeGroup holds the trimmed text. The
                                ' two can differ by surrounding spaces.
                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("GrpNm").ToString()) Then
                                    vstrSipUserSelectedGroupName = sqlreaderCCDExPabx("GrpNm")
                                Else
                                    vstrSipUserSelectedGroupName = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreaderCCDExPabx("ctctph").ToString()) Then
                                    varSalesmanContactPhone = sqlreaderCCDExPabx("ctctph")
                                Else
                                    varSalesmanContactPhone = ""
                                End If

                                ' The success flags are set last, after every profile field. An
                                ' exception in any earlier assignment skips them, so this row does
                                ' not count as a login.
                                boolVarLoginGarantizado = True

                                LoginSucceeded = True
                                boolLoginUser = True
                                varValidatedUserOK_grl = True

                            Else
                                ' When the level is too low, only the login flag, the result and
                                ' the user type are reset; profile globals from an earlier login
                                ' remain.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolVarLoginGarantizado = False
                                varValidatedUserOK_grl = False
                                m_varStrUserTypeLoginccd = ""
                            End If

                        End While
                    Else
                        ' When no row matches, only the id, name and type globals are cleared
                        ' before the message is shown.
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        varValidatedUserOK_grl = False
                    End If

                    sqlConncnConCCDExStatus.Close()

                Catch ex As Exception
                    ' On failure the connection is closed and the error is logged with 61110. The
                    ' result keeps whatever the last processed row set.
                    sqlConncnConCCDExStatus.Close()
                    UpdateLog("Error 61110 " & ex.Message, CurDir().Trim & "\Logfile.txt")

                End Try

            Else

                varErrorLocation = 7
                ' The OleDb query also filters on both user name and password. OleDb binds ?
                ' markers by position, so @usr must be added before @pass.
                varstrSQLQuery = "Select * from " & "dtAgScty25100" & " where usr = ? and pass = ? order by usr,pass "

                Try

                    ' A new connection replaces the module-level OledbConnCCDEx4 on each call. A
                    ' constructor failure is swallowed, leaving the previous object in place.
                    OledbConnCCDEx4 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception

                End Try

                sqlCmd = New OleDb.OleDbCommand(varstrSQLQuery, OledbConnCCDEx4)
                sqlCmd.CommandType = CommandType.Text
                sqlCmd.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
                sqlCmd.Parameters.AddWithValue("@pass", fbvPassword.Trim.ToUpper)

                Try

                    OledbConnCCDEx4.Open()
                    sqlreader = sqlCmd.ExecuteReader()
                    varErrorLocation = 4
                    If sqlreader.HasRows Then
                        varErrorLocation = 9
                        ' This loop repeats the ODBC branch's assignments column for column,
                        ' including the 15 and 7 level cut-offs, so the two branches stay in step.
                        While sqlreader.Read()
                            If Not String.IsNullOrEmpty(sqlreader("Levl").ToString()) Then
                                varResult = sqlreader("Levl")
                            Else
                                varResult = 0
                            End If
                            If varResult >= boolVarLoginNivel Then

                                If sqlreader("Levl") >= 15 Then
                                    boolvarAdministradorGeneral = True
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("usr").ToString()) Then
                                    gvstrGralUserLoggedInUserName = sqlreader("usr")
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("Levl").ToString()) Then
                                    vartxtNivelUsuarioGeneralLogiado = sqlreader("Levl")
                                    gvstrGralUserLoggedInUserLevel = sqlreader("Levl")
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("ESP").ToString()) Then
                                    boolvarUsuarioEspecial = sqlreader("ESP")
                                Else
                                    boolvarUsuarioEspecial = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("SlsmId").ToString()) Then
                                    varUserIdLogin = sqlreader("SlsmId")
                                    gvstrGralUserLoggedInEnployeeID = sqlreader("SlsmId")
                                    varSalesmanId = sqlreader("SlsmId")
                                Else
                                    varUserIdLogin = ""
                                    gvstrGralUserLoggedInEnployeeID = ""
                                    varSalesmanId = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("slsmn").ToString()) Then
                                    varUserNameLogin = sqlreader("slsmn")
                                    gvstrGralUserLoggedInEnployeeName = sqlreader("slsmn")
                                    varSalesmanName = sqlreader("slsmn")
                                Else
                                    varUserNameLogin = ""
                                    gvstrGralUserLoggedInEnployeeName = ""
                                    varSalesmanName = ""
                                End If

                                If sqlreader("Levl") >= 7 Then
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = True
                                Else
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("emal").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeEmail = sqlreader("emal").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeEmail = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("GrpExt").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeExtno = sqlreader("GrpExt").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeExtno = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("GrpNm").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeGroup = sqlreader("GrpNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroup = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("Adm").ToString()) Then
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = sqlreader("Adm").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("GrpOwnr").ToString()) Then
                                    gvboolGralUserLoggedInEnployeeGroupOwner = sqlreader("GrpOwnr").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeGroupOwner = False
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("GrpOwnrNm").ToString()) Then
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = sqlreader("GrpOwnrNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("tp").ToString()) Then
                                    m_varStrUserTypeLoginccd = sqlreader("tp")
                                Else
                                    m_varStrUserTypeLoginccd = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("cab").ToString()) Then
                                    varAgentStationAssigned = sqlreader("cab")
                                Else
                                    varAgentStationAssigned = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("GrpNm").ToString()) Then
                                    vstrSipUserSelectedGroupName = sqlreader("GrpNm")
                                Else
                                    vstrSipUserSelectedGroupName = ""
                                End If

                                If Not String.IsNullOrEmpty(sqlreader("ctctph").ToString()) Then
                                    varSalesmanContactPhone = sqlreader("ctctph")
                                Else
                                    varSalesmanContactPhone = ""
                                End If

                                boolVarLoginGarantizado = True

                                LoginSucceeded = True
                                boolLoginUser = True
                                varValidatedUserOK_grl = True

                            Else
                                ' Same low-level handling as the ODBC branch: the message is
                                ' shown, the flags are cleared and the user type is emptied.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolVarLoginGarantizado = False
                                varValidatedUserOK_grl = False
                                m_varStrUserTypeLoginccd = ""
                            End If

                        End While
                    Else
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        varValidatedUserOK_grl = False
                    End If

                    ' On success the connection is closed before the reader.
                    OledbConnCCDEx4.Close()
                    sqlreader.Close()

                Catch ex As Exception
                    ' sqlreader is still Nothing if the exception came before ExecuteReader
                    ' returned, so it is checked before Close.
                    If sqlreader IsNot Nothing Then sqlreader.Close()
                    OledbConnCCDEx4.Close()
                    UpdateLog("Error 61110 " & ex.Message, CurDir().Trim & "\Logfile.txt")

                End Try

            End If

        Catch ex As Exception
            ' Exceptions outside the inner handlers are logged with 61110, and the current result
            ' is still returned.
            UpdateLog("Error 61110 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try

        Return varValidatedUserOK_grl

    End Function

End Module
