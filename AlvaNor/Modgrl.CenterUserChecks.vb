Partial Module Modgrl
    ''' <summary>
    ''' Looks up the user name and password in the dtAgScty25100 security data. When a row's level
    ''' reaches boolVarLoginNivel, it copies that row's profile into CCDExVariables and sets the
    ''' module's login flags. The return value is True only if the most recent row that finished its
    ''' level test passed. Callers depend on the globals this fills as much as on the Boolean, so
    ''' keep both database branches writing the same set of variables.
    ''' </summary>
    Public Function VerificaUsuarioCenter(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        Dim bvSql As String = ""
        Dim bvTmp1, bvTmp2, bvTmp3 As String
        Dim strLoginMsg As String

        bvTmp1 = ""
        bvTmp2 = ""
        bvTmp3 = ""

        ' This is the method's result. It starts False, so no match, a failing level, or an
        ' exception before any row passes all return False.
        Dim boolPermitirLogin As Boolean = False
        Dim arrtmpNivel As Integer = 0
        strLoginMsg = ""
        ' Holds the numeric level of the current row, or 0 when the column is empty or NULL. A row
        ' without a level therefore passes only when boolVarLoginNivel is 0 or less.
        Dim kartmpNivel As Integer = 0
        Dim tmpEsp As Boolean = False

        Try

            ' Both flags must equal 1 to take the ODBC stored-procedure path on the shared
            ' sqlConncnConCCDExStatus connection. Any other combination falls to the OleDb text
            ' query built from gStrConnectionStringDB1. For example, procedures enabled with the
            ' type flag at 0 still uses OleDb.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then  ' 1 Is SQL Sever Database, 0 is Microsoft Access

                ' ODBC call escape syntax. The two ? markers are positional, so values bind in the
                ' order the parameters are added below, not by their names.
                strLoginMsg = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"

                Dim sqlcommandCenterSQL As Odbc.OdbcCommand = New Odbc.OdbcCommand(strLoginMsg, sqlConncnConCCDExStatus)
                sqlcommandCenterSQL.CommandType = CommandType.StoredProcedure
                Dim pwd_paramCenterSQL As Odbc.OdbcParameter

                ' Add parameter values
                Try
                    ' Keep user before password to match the markers. Both inputs are trimmed and
                    ' upper-cased, so typing " jdoe " sends "JDOE". An exception here is swallowed
                    ' and execution continues with whatever parameters were already added.
                    pwd_paramCenterSQL = sqlcommandCenterSQL.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    pwd_paramCenterSQL.Value = fbvUsuario.Trim.ToUpper
                    pwd_paramCenterSQL = sqlcommandCenterSQL.Parameters.Add("@pass", Odbc.OdbcType.NVarChar, 60)
                    pwd_paramCenterSQL.Value = fbvPassword.Trim.ToUpper
                Catch ex As Exception
                    Dim strerror As String
                    strerror = ex.Message
                End Try


                Try
                    Dim karreader As Odbc.OdbcDataReader
                    ' The shared connection is opened here and closed on both the success path and
                    ' the exception path. If it is already open, Open throws, and the catch below
                    ' closes it.
                    sqlConncnConCCDExStatus.Open()
                    karreader = sqlcommandCenterSQL.ExecuteReader()
                    arrtmpNivel = 4 'Leer Registros Getsample
                    ' HasRows separates "no matching user and password" (the Else branch) from
                    ' rows that exist but may still fail the level test.
                    If karreader.HasRows Then
                        arrtmpNivel = 9 'ExisteRegistro
                        ' Every returned row is processed in turn. Each passing row overwrites the
                        ' same globals, so with duplicate matches the last row's profile wins. A
                        ' failing row after a passing one turns the result back to False and also
                        ' shows its own message box.
                        Do While karreader.Read
                            'Asignacion variable nivel

                            If Not String.IsNullOrEmpty(karreader("Levl").ToString) Then
                                kartmpNivel = CInt(karreader("Levl"))
                            Else
                                kartmpNivel = 0
                            End If

                            ' Example: with boolVarLoginNivel at 5, a row with Levl 7 passes. It
                            ' sets the view-all mail flag below but not the general administrator
                            ' flag. A row with Levl 3 goes to the denial branch.
                            If kartmpNivel >= boolVarLoginNivel Then
                                'Nivel >= Nivel Autorizado 
                                'validar si es admin master, si es asignada True Global.
                                If karreader("Levl") >= 15 Then
                                    CCDExVariables.boolvarAdministradorGeneral = True
                                End If

                                'agregar si carga el codigo de usuario del archivo dtagSCTY25100
                                If Not String.IsNullOrEmpty(karreader("usr").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInUserName = CStr(karreader("usr"))
                                End If
                                'agregar si carga el nivel de permiso del usuario

                                If Not String.IsNullOrEmpty(karreader("Levl").ToString) Then
                                    CCDExVariables.vartxtNivelUsuarioGeneralLogiado = CInt(karreader("Levl"))
                                    CCDExVariables.gvstrGralUserLoggedInUserLevel = CInt(karreader("Levl"))

                                End If

                                'agregar si carga el tipo de permiso del usuario
                                If Not String.IsNullOrEmpty(karreader("ESP").ToString) Then
                                    CCDExVariables.boolvarUsuarioEspecial = CBool(karreader("ESP"))
                                Else
                                    CCDExVariables.boolvarUsuarioEspecial = False
                                End If

                                'agregar si carga el codigo del agente de usuario
                                If Not String.IsNullOrEmpty(karreader("SlsmId").ToString) Then
                                    CCDExVariables.varUserIdLogin = CStr(karreader("SlsmId"))
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeID = karreader("SlsmId")
                                    CCDExVariables.varSalesmanId = karreader("SlsmId")
                                Else
                                    CCDExVariables.varUserIdLogin = ""
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeID = ""
                                    CCDExVariables.varSalesmanId = ""
                                End If

                                'agregar si carga el nombre del usuario agente
                                If Not String.IsNullOrEmpty(karreader("slsmn").ToString) Then
                                    CCDExVariables.varUserNameLogin = CStr(karreader("slsmn"))
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeName = karreader("slsmn")
                                    CCDExVariables.varSalesmanName = CStr(karreader("slsmn"))
                                Else
                                    CCDExVariables.varUserNameLogin = ""
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeName = ""
                                    CCDExVariables.varSalesmanName = ""
                                End If

                                ' A level of 7 or more allows viewing all users in internal mail.
                                ' Lower levels reset the flag explicitly, so it never carries over
                                ' from an earlier login. The comparison is made on the raw field
                                ' value, not on kartmpNivel.
                                If karreader("Levl") >= 7 Then
                                    CCDExVariables.vBoolViewAllUserOnMessageActiveFromInternalMail = True
                                Else
                                    CCDExVariables.vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                End If

                                'estas valiables se asignaran despues de validar que el nivel es autorizado por el sistema de login.
                                'correo electronico
                                If Not String.IsNullOrEmpty(karreader("emal").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeEmail = karreader("emal").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeEmail = ""
                                End If

                                'extension telefonica InternalExt# del teléfono del agente/administrador
                                If Not String.IsNullOrEmpty(karreader("GrpExt").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeExtno = karreader("GrpExt").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeExtno = ""
                                End If

                                'grupo de trabajo en el dialer
                                If Not String.IsNullOrEmpty(karreader("GrpNm").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroup = karreader("GrpNm").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroup = ""
                                End If

                                'privilegio de administrador
                                If Not String.IsNullOrEmpty(karreader("Adm").ToString) Then
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeMstrAdmin = CBool(karreader("Adm").ToString.Trim)
                                Else
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                End If

                                'privilegio de agente, si esta habilitado el modo Privilegio de Secuenciacion True caso Contrario False
                                If Not String.IsNullOrEmpty(karreader("GrpOwnr").ToString) Then
                                    ' Same conversion rule as Adm; an empty GrpOwnr means False.
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeGroupOwner = CBool(karreader("GrpOwnr").ToString.Trim)
                                Else
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeGroupOwner = False
                                End If

                                'privilegio de grupo de secuenciacion asignado
                                If Not String.IsNullOrEmpty(karreader("GrpOwnrNm").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroupOwnerName = karreader("GrpOwnrNm").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                End If

                                ' The user type is also cleared in the denial and no-match
                                ' branches. Callers therefore see an empty type whenever the login
                                ' did not pass.
                                If Not String.IsNullOrEmpty(karreader("tp").ToString) Then
                                    CCDExVariables.m_varStrUserTypeLoginccd = CStr(karreader("tp"))
                                Else
                                    CCDExVariables.m_varStrUserTypeLoginccd = ""
                                End If

                                'habilitar dialer telefonica PhoneExtension Agent station assigned for CCDEX Dialer System
                                If Not String.IsNullOrEmpty(karreader("cab").ToString) Then
                                    CCDExVariables.varAgentStationAssigned = CStr(karreader("cab"))
                                Else
                                    CCDExVariables.varAgentStationAssigned = ""
                                End If

                                ' GrpNm is read a second time, untrimmed, for the SIP group name.
                                ' A value of "Sales  " gives the group "Sales" above but "Sales  "
                                ' here.
                                If Not String.IsNullOrEmpty(karreader("GrpNm").ToString) Then
                                    CCDExVariables.vstrSipUserSelectedGroupName = CStr(karreader("GrpNm"))
                                Else
                                    CCDExVariables.vstrSipUserSelectedGroupName = ""
                                End If

                                ' The contact phone is also stored untrimmed, and cleared when
                                ' empty.
                                If Not String.IsNullOrEmpty(karreader("ctctph").ToString) Then
                                    CCDExVariables.varSalesmanContactPhone = CStr(karreader("ctctph"))
                                Else
                                    CCDExVariables.varSalesmanContactPhone = ""
                                End If
                                ' These four assignments mark the session as logged in, and only
                                ' this branch sets them True. The denial branch resets
                                ' boolVarLoginGarantizado and the result, but not LoginSucceeded
                                ' or boolLoginUser.
                                boolVarLoginGarantizado = True
                                CCDExVariables.LoginSucceeded = True
                                CCDExVariables.boolLoginUser = True
                                boolPermitirLogin = True
                            Else
                                ' The modal message box appears while the connection and reader
                                ' are still open. Only the user-type global is cleared, so profile
                                ' values from an earlier passing row remain.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolVarLoginGarantizado = False
                                boolPermitirLogin = False
                                CCDExVariables.m_varStrUserTypeLoginccd = ""
                            End If

                        Loop
                    Else
                        ' No row matched. Only the id, name and type globals are cleared; every
                        ' other profile global keeps its earlier value.
                        CCDExVariables.varUserIdLogin = ""
                        CCDExVariables.varUserNameLogin = ""
                        CCDExVariables.m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password , try again!", MsgBoxStyle.OkOnly, "Login")
                        boolPermitirLogin = False
                    End If

                    ' On success the shared connection is closed and the method returns directly.
                    ' The final Return is reached only after an exception.
                    sqlConncnConCCDExStatus.Close()
                    Return boolPermitirLogin 'NoError
                Catch ex As Exception
                    sqlConncnConCCDExStatus.Close()
                    Dim strerror As String
                    strerror = ex.Message
                    UpdateLog("Error 61110 " & strerror, CurDir.Trim & "\" & "Logfile.txt")

                End Try


            Else
                ' OleDb branch: a fresh connection is built from gStrConnectionStringDB1 on every
                ' call and stored in the module field OledbConnCCDEx4.
                arrtmpNivel = 7 'no conecto
                ' The query uses positional ? markers, so the first parameter added binds to usr
                ' and the second to pass.
                bvSql = "Select * from dtAgScty25100" & " where usr = ? and pass = ? order by usr,pass "
                Try
                    ' A failure while constructing the connection is swallowed, leaving
                    ' OledbConnCCDEx4 as it was. The Open below then reports the problem through
                    ' the log.
                    OledbConnCCDEx4 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch
                End Try
                Dim OledbCmdCCDExCenter As OleDb.OleDbCommand = New OleDb.OleDbCommand(bvSql, OledbConnCCDEx4)
                OledbCmdCCDExCenter.CommandType = CommandType.Text
                ' OleDb ignores the parameter names here. Only the order usr then pass matters,
                ' and both values are trimmed and upper-cased as in the ODBC branch.
                OledbCmdCCDExCenter.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
                OledbCmdCCDExCenter.Parameters.AddWithValue("@pass", fbvPassword.Trim.ToUpper)
                Dim OledbRdrCCDExCenter As OleDb.OleDbDataReader
                Try
                    OledbConnCCDEx4.Open()
                    OledbRdrCCDExCenter = OledbCmdCCDExCenter.ExecuteReader
                    arrtmpNivel = 4 'Leer Registros Getsample
                    If OledbRdrCCDExCenter.HasRows Then
                        arrtmpNivel = 9 'ExisteRegistro
                        ' Row handling here repeats the ODBC branch field for field. Change both
                        ' branches together so SQL Server and Access logins fill the same globals
                        ' in the same way.
                        Do While OledbRdrCCDExCenter.Read
                            'Asignacion variable nivel

                            If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("Levl").ToString) Then
                                kartmpNivel = CInt(OledbRdrCCDExCenter("Levl"))
                            Else
                                kartmpNivel = 0
                            End If

                            ' Same level test as the ODBC branch: the row passes when its level is
                            ' at least boolVarLoginNivel.
                            If kartmpNivel >= boolVarLoginNivel Then
                                'Nivel >= Nivel Autorizado 
                                'validar si es admin master, si es asignada True Global.
                                If OledbRdrCCDExCenter("Levl") >= 15 Then
                                    CCDExVariables.boolvarAdministradorGeneral = True
                                End If

                                'agregar si carga el codigo de usuario del archivo dtagSCTY25100
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("usr").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInUserName = CStr(OledbRdrCCDExCenter("usr"))
                                End If
                                'agregar si carga el nivel de permiso del usuario

                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("Levl").ToString) Then
                                    CCDExVariables.vartxtNivelUsuarioGeneralLogiado = CInt(OledbRdrCCDExCenter("Levl"))
                                    CCDExVariables.gvstrGralUserLoggedInUserLevel = CInt(OledbRdrCCDExCenter("Levl"))

                                End If

                                'agregar si carga el tipo de permiso del usuario
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("ESP").ToString) Then
                                    CCDExVariables.boolvarUsuarioEspecial = CBool(OledbRdrCCDExCenter("ESP"))
                                Else
                                    CCDExVariables.boolvarUsuarioEspecial = False
                                End If

                                'agregar si carga el codigo del agente de usuario
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("SlsmId").ToString) Then
                                    CCDExVariables.varUserIdLogin = CStr(OledbRdrCCDExCenter("SlsmId"))
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeID = OledbRdrCCDExCenter("SlsmId")
                                    CCDExVariables.varSalesmanId = OledbRdrCCDExCenter("SlsmId")
                                Else
                                    CCDExVariables.varUserIdLogin = ""
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeID = ""
                                    CCDExVariables.varSalesmanId = ""
                                End If

                                'agregar si carga el nombre del usuario agente
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("slsmn").ToString) Then
                                    CCDExVariables.varUserNameLogin = CStr(OledbRdrCCDExCenter("slsmn"))
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeName = OledbRdrCCDExCenter("slsmn")
                                    CCDExVariables.varSalesmanName = CStr(OledbRdrCCDExCenter("slsmn"))
                                Else
                                    CCDExVariables.varUserNameLogin = ""
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeName = ""
                                    CCDExVariables.varSalesmanName = ""
                                End If

                                ' Level 7 or more enables viewing all users in internal mail;
                                ' lower levels reset the flag.
                                If OledbRdrCCDExCenter("Levl") >= 7 Then
                                    CCDExVariables.vBoolViewAllUserOnMessageActiveFromInternalMail = True
                                Else
                                    CCDExVariables.vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                End If

                                'estas valiables se asignaran despues de validar que el nivel es autorizado por el sistema de login.
                                'correo electronico
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("emal").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeEmail = OledbRdrCCDExCenter("emal").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeEmail = ""
                                End If

                                'extension telefonica InternalExt# del teléfono del agente/administrador
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("GrpExt").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeExtno = OledbRdrCCDExCenter("GrpExt").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeExtno = ""
                                End If

                                'grupo de trabajo en el dialer
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("GrpNm").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroup = OledbRdrCCDExCenter("GrpNm").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroup = ""
                                End If

                                'privilegio de administrador
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("Adm").ToString) Then
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeMstrAdmin = CBool(OledbRdrCCDExCenter("Adm").ToString.Trim)
                                Else
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                End If

                                'privilegio de agente, si esta habilitado el modo Privilegio de Secuenciacion True caso Contrario False
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("GrpOwnr").ToString) Then
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeGroupOwner = CBool(OledbRdrCCDExCenter("GrpOwnr").ToString.Trim)
                                Else
                                    CCDExVariables.gvboolGralUserLoggedInEnployeeGroupOwner = False
                                End If

                                'privilegio de grupo de secuenciacion asignado
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("GrpOwnrNm").ToString) Then
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroupOwnerName = OledbRdrCCDExCenter("GrpOwnrNm").ToString.Trim
                                Else
                                    CCDExVariables.gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                End If

                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("tp").ToString) Then
                                    CCDExVariables.m_varStrUserTypeLoginccd = CStr(OledbRdrCCDExCenter("tp"))
                                Else
                                    CCDExVariables.m_varStrUserTypeLoginccd = ""
                                End If

                                'habilitar dialer telefonica PhoneExtension Agent station assigned for CCDEX Dialer System
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("cab").ToString) Then
                                    CCDExVariables.varAgentStationAssigned = CStr(OledbRdrCCDExCenter("cab"))
                                Else
                                    CCDExVariables.varAgentStationAssigned = ""
                                End If

                                ' As in the ODBC branch, GrpNm is stored untrimmed here and
                                ' trimmed in the group global above.
                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("GrpNm").ToString) Then
                                    CCDExVariables.vstrSipUserSelectedGroupName = CStr(OledbRdrCCDExCenter("GrpNm"))
                                Else
                                    CCDExVariables.vstrSipUserSelectedGroupName = ""
                                End If

                                If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("ctctph").ToString) Then
                                    CCDExVariables.varSalesmanContactPhone = CStr(OledbRdrCCDExCenter("ctctph"))
                                Else
                                    CCDExVariables.varSalesmanContactPhone = ""
                                End If
                                ' Only a passing row sets these session flags True.
                                boolVarLoginGarantizado = True
                                CCDExVariables.LoginSucceeded = True
                                CCDExVariables.boolLoginUser = True
                                boolPermitirLogin = True
                            Else
                                ' A denied row clears only the user type, leaving other globals
                                ' from any earlier passing row.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolVarLoginGarantizado = False
                                boolPermitirLogin = False
                                CCDExVariables.m_varStrUserTypeLoginccd = ""
                            End If

                        Loop
                    Else
                        ' No match clears the id, name and type globals only.
                        CCDExVariables.varUserIdLogin = ""
                        CCDExVariables.varUserNameLogin = ""
                        CCDExVariables.m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        boolPermitirLogin = False
                    End If

                    ' The connection is closed before the reader, and the result is returned
                    ' directly.
                    OledbConnCCDEx4.Close()
                    OledbRdrCCDExCenter.Close()
                    Return boolPermitirLogin 'NoError
                Catch ex As Exception
                    ' The error is logged and the connection created in this call is closed. The
                    ' method then falls through to the final Return.
                    UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\" & "Logfile.txt")
                    OledbConnCCDEx4.Close()

                End Try
            End If

Final0:

        Catch ex As Exception
            ' Catches anything raised outside the inner handlers, including an exception thrown by
            ' Close inside an inner catch. Every handler logs the same code 61110, so the log line
            ' does not show which step failed.
            UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\" & "Logfile.txt")
        End Try

        ' Reached only after an exception, returning whatever the last completed row decided, or
        ' False if none did.
        Return boolPermitirLogin

    End Function
    ' VALIDAR ACCESOS AUTOMATICOS
    Public Function VerificaUsuarioClaveAuto(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        Dim bvSql As String = ""
        Dim bvTmp1, bvTmp2, bvTmp3 As String
        Dim strLoginMsg As String

        bvTmp1 = ""
        bvTmp2 = ""
        bvTmp3 = ""

        Dim boolPermitirLogin As Boolean = False
        Dim arrtmpNivel As Integer = 0
        strLoginMsg = ""
        Dim kartmpNivel As Integer = 0
        Dim tmpEsp As Boolean = False

        Try
            ' Same branch choice as VerificaUsuarioCenter: ODBC stored procedure only when both
            ' flags equal 1, otherwise OleDb.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then  ' 1 Is SQL Sever Database, 0 is Microsoft Access

                strLoginMsg = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"

                Dim sqlcommandCenterSQL As Odbc.OdbcCommand = New Odbc.OdbcCommand(strLoginMsg, sqlConncnConCCDExStatus)
                sqlcommandCenterSQL.CommandType = CommandType.StoredProcedure
                Dim pwd_paramCenterSQL As Odbc.OdbcParameter

                ' Add parameter values
                Try
                    ' Parameter order and normalization must match the markers: user first, then
                    ' password, both trimmed and upper-cased.
                    pwd_paramCenterSQL = sqlcommandCenterSQL.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    pwd_paramCenterSQL.Value = fbvUsuario.Trim.ToUpper
                    pwd_paramCenterSQL = sqlcommandCenterSQL.Parameters.Add("@pass", Odbc.OdbcType.NVarChar, 60)
                    pwd_paramCenterSQL.Value = fbvPassword.Trim.ToUpper
                Catch ex As Exception
                    Dim strerror As String
                    strerror = ex.Message
                End Try


                Try
                    Dim karreader As Odbc.OdbcDataReader
                    ' Opens the shared connection; if it is already open, Open throws, and the
                    ' catch below closes it and logs.
                    sqlConncnConCCDExStatus.Open()
                    karreader = sqlcommandCenterSQL.ExecuteReader()
                    arrtmpNivel = 4 'Leer Registros Getsample
                    If karreader.HasRows Then
                        arrtmpNivel = 9 'ExisteRegistro
                        ' With several matching rows, boolLoginNivelAutorizado and the result
                        ' follow the last row, and each failing row shows its own message box.
                        Do While karreader.Read
                            'Asignacion variable nivel

                            If Not String.IsNullOrEmpty(karreader("Levl").ToString) Then
                                kartmpNivel = CInt(karreader("Levl"))
                            Else
                                kartmpNivel = 0
                            End If

                            ' Example: with boolVarLoginNivel at 5, Levl 5 passes and Levl 4
                            ' fails. Only the authorization flag and the result change;
                            ' boolVarLoginGarantizado and the profile globals are untouched.
                            If kartmpNivel >= boolVarLoginNivel Then
                                'Nivel >= Nivel Autorizado 
                                CCDExVariables.boolLoginNivelAutorizado = True
                                boolPermitirLogin = True
                            Else
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                CCDExVariables.boolLoginNivelAutorizado = False
                                boolPermitirLogin = False
                            End If

                        Loop
                    Else
                        ' Even in this check, a failed match clears the id, name and type globals.
                        ' A failed automatic check therefore empties those values for a session
                        ' that VerificaUsuarioCenter had filled.
                        CCDExVariables.varUserIdLogin = ""
                        CCDExVariables.varUserNameLogin = ""
                        CCDExVariables.m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        boolPermitirLogin = False
                    End If

                    ' On success the shared connection is closed and the result returned.
                    sqlConncnConCCDExStatus.Close()
                    Return boolPermitirLogin 'NoError
                Catch ex As Exception
                    ' The error is logged. The method returns False unless an earlier row had
                    ' already passed.
                    sqlConncnConCCDExStatus.Close()
                    Dim strerror As String
                    strerror = ex.Message
                    UpdateLog("Error 61110 " & strerror, CurDir.Trim & "\" & "Logfile.txt")

                End Try


            Else
                ' OleDb fallback, with the same query and positional binding as in
                ' VerificaUsuarioCenter.
                arrtmpNivel = 7 'no conecto
                bvSql = "Select * from dtAgScty25100" & " where usr = ? and pass = ? order by usr,pass "

                Try
                    ' A failure while constructing the connection is swallowed here as well; the
                    ' problem surfaces when Open fails and is logged.
                    OledbConnCCDEx4 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
                Catch
                End Try
                Dim OledbCmdCCDExCenter As OleDb.OleDbCommand = New OleDb.OleDbCommand(bvSql, OledbConnCCDEx4)
                OledbCmdCCDExCenter.CommandType = CommandType.Text
                OledbCmdCCDExCenter.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
                OledbCmdCCDExCenter.Parameters.AddWithValue("@pass", fbvPassword.Trim.ToUpper)
                Dim OledbRdrCCDExCenter As OleDb.OleDbDataReader
                Try
                    OledbConnCCDEx4.Open()
                    OledbRdrCCDExCenter = OledbCmdCCDExCenter.ExecuteReader
                    arrtmpNivel = 4 'Leer Registros Getsample
                    If OledbRdrCCDExCenter.HasRows Then
                        arrtmpNivel = 9 'ExisteRegistro
                        Do While OledbRdrCCDExCenter.Read
                            'Asignacion variable nivel

                            If Not String.IsNullOrEmpty(OledbRdrCCDExCenter("Levl").ToString) Then
                                ' An empty or NULL level counts as 0; non-numeric text throws and
                                ' is logged.
                                kartmpNivel = CInt(OledbRdrCCDExCenter("Levl"))
                            Else
                                kartmpNivel = 0
                            End If

                            ' Same pass or fail rule, touching only boolLoginNivelAutorizado and
                            ' the result.
                            If kartmpNivel >= boolVarLoginNivel Then
                                'Nivel >= Nivel Autorizado 
                                CCDExVariables.boolLoginNivelAutorizado = True
                                boolPermitirLogin = True
                            Else
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                CCDExVariables.boolLoginNivelAutorizado = False
                                boolPermitirLogin = False
                            End If

                        Loop
                    Else
                        ' No match clears id, name and type, mirroring the ODBC branch.
                        CCDExVariables.varUserIdLogin = ""
                        CCDExVariables.varUserNameLogin = ""
                        CCDExVariables.m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        boolPermitirLogin = False
                    End If
                    ' The connection is closed before the reader, and the method returns directly.
                    OledbConnCCDEx4.Close()
                    OledbRdrCCDExCenter.Close()
                    Return boolPermitirLogin 'NoError
                Catch ex As Exception
                    ' Logs under the same code and closes the connection created in this call.
                    UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\" & "Logfile.txt")
                    OledbConnCCDEx4.Close()

                End Try
            End If

Final0:

        Catch ex As Exception
            ' Last-chance handler for errors outside the inner blocks, including a failing Close
            ' inside a catch.
            UpdateLog("Error 61110 " & ex.Message, CurDir.Trim & "\" & "Logfile.txt")
        End Try

        ' Reached only after an exception; returns True only if a row had passed before the
        ' failure.
        Return boolPermitirLogin
    End Function


End Module
