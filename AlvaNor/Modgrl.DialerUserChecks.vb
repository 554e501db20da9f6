Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Data.Odbc
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Module Modgrl


    ''' <summary>
    ''' This does the same lookup and profile loading as VerificaUsuarioClaveDialer, but the
    ''' backends are separated by GoTo EndSub2 instead of If/Else. The ODBC branch jumps to the
    ''' return whether it finishes or fails, so the OLE DB code runs only when the two
    ''' stored-procedure flags are not both 1. Inner errors are logged under the function name
    ''' instead of a numeric code.
    ''' </summary>
    Public Function VerificaUsuarioDialer(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean


        Dim CCDStradoSentenciaSQL As String = ""
        Dim varLoginComrobacion As Boolean = False
        Dim lvintAccessControlFlag As Integer = 0
        Dim lvstrSQLSentence As String = ""
        Dim vintCurrentUserLevel As Integer = 0
        Dim OleDrTicketCollector As OleDbDataReader
        Dim lvstrgUser As String = ""
        Dim lvstrgPass As String = ""
        Dim lvstrgAuth As String = ""
        Dim bool_returnCode As Boolean


        ' bool_returnCode starts False, so every early jump to EndSub2 returns False unless a row
        ' has already been accepted.
        bool_returnCode = False
        lvintAccessControlFlag = 0
        lvstrSQLSentence = ""
        vintCurrentUserLevel = 0
        varLoginComrobacion = False


        Try
            'Verificamos Status della base y dependiendo del mismo decidimos si chequeamos en la base primaria o en el archivo de Stand By

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                'Uso el Store Procedure
                lvstrSQLSentence = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"

                ' The command reuses the shared sqlConncnConCCDExStatus connection, which this
                ' branch opens and closes itself. Callers must not leave it open.
                Dim CmdViewDataOO As New Odbc.OdbcCommand(lvstrSQLSentence, sqlConncnConCCDExStatus)
                CmdViewDataOO.CommandType = CommandType.StoredProcedure

                Try
                    Dim newParm As Odbc.OdbcParameter
                    ' Parameters bind by position to the two ? markers, user first, after trimming
                    ' and upper-casing. A binding exception is swallowed and the call proceeds.
                    newParm = CmdViewDataOO.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    newParm.Value = fbvUsuario.Trim.ToUpper
                    newParm = CmdViewDataOO.Parameters.Add("@pass", Odbc.OdbcType.NVarChar, 60)
                    newParm.Value = fbvPassword.Trim.ToUpper
                Catch Odbce As Exception

                End Try

                Try
                    ' If the shared connection is already open, Open throws. The catch below then
                    ' logs the error, closes the connection and returns False through EndSub2.
                    sqlConncnConCCDExStatus.Open()
                    Dim DtrViewData As Odbc.OdbcDataReader
                    DtrViewData = CmdViewDataOO.ExecuteReader

                    lvintAccessControlFlag = 4
                    ' No rows means the credentials matched nothing. Rows mean the account exists
                    ' and only the level check remains.
                    If DtrViewData.HasRows Then

                        lvintAccessControlFlag = 9
                        ' Each row overwrites the same globals and bool_returnCode, so the final
                        ' row decides the outcome. Each row that fails the level check shows its
                        ' own message box.
                        Do While DtrViewData.Read()
                            ' An empty or DBNull Levl becomes level 0, which passes only when
                            ' boolVarLoginNivel is 0 or less.
                            If String.IsNullOrEmpty(DtrViewData.Item("Levl").ToString) = False Then
                                vintCurrentUserLevel = DtrViewData.Item("Levl")
                            Else
                                vintCurrentUserLevel = 0
                            End If
                            ' The account level must reach boolVarLoginNivel. Example: with a
                            ' required level of 5, Levl 5 passes and Levl 4 is rejected.
                            If vintCurrentUserLevel >= boolVarLoginNivel Then
                                ' Levl 15 or more sets the general-administrator flag. Nothing in
                                ' this function resets it to False.
                                If DtrViewData.Item("Levl") >= 15 Then
                                    boolvarAdministradorGeneral = True
                                End If
                                ' usr and Levl update their targets only when non-empty. Otherwise
                                ' the previous user's name and level remain.
                                If String.IsNullOrEmpty(DtrViewData.Item("usr").ToString) = False Then gvstrGralUserLoggedInUserName = DtrViewData.Item("usr")
                                If String.IsNullOrEmpty(DtrViewData.Item("Levl").ToString) = False Then
                                    vartxtNivelUsuarioGeneralLogiado = DtrViewData.Item("Levl")
                                    gvstrGralUserLoggedInUserLevel = DtrViewData.Item("Levl")
                                End If

                                If String.IsNullOrEmpty(DtrViewData.Item("ESP").ToString) = False Then
                                    boolvarUsuarioEspecial = DtrViewData.Item("ESP")
                                Else
                                    boolvarUsuarioEspecial = False
                                End If

                                ' SlsmId feeds three variables at once, so they always hold the
                                ' same value. An empty SlsmId blanks all three.
                                If String.IsNullOrEmpty(DtrViewData.Item("SlsmId").ToString) = False Then
                                    varUserIdLogin = DtrViewData.Item("SlsmId")
                                    gvstrGralUserLoggedInEnployeeID = DtrViewData.Item("SlsmId")
                                    varSalesmanId = DtrViewData.Item("SlsmId")
                                Else
                                    varUserIdLogin = ""
                                    gvstrGralUserLoggedInEnployeeID = ""
                                    varSalesmanId = ""
                                End If
                                ' slsmn fans out to three name variables the same way.
                                If String.IsNullOrEmpty(DtrViewData.Item("slsmn").ToString) = False Then
                                    varUserNameLogin = DtrViewData.Item("slsmn")
                                    gvstrGralUserLoggedInEnployeeName = DtrViewData.Item("slsmn")
                                    varSalesmanName = DtrViewData.Item("slsmn")
                                Else
                                    varUserNameLogin = ""
                                    gvstrGralUserLoggedInEnployeeName = ""
                                    varSalesmanName = ""
                                End If

                                ' The threshold of 7 is independent of the required login level.
                                ' Example: with a required level of 3, Levl 5 logs in but gets
                                ' False here.
                                If DtrViewData.Item("Levl") >= 7 Then
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = True
                                Else
                                    vBoolViewAllUserOnMessageActiveFromInternalMail = False
                                End If
                                If String.IsNullOrEmpty(DtrViewData.Item("emal").ToString) = False Then
                                    gvstrGralUserLoggedInEnployeeEmail = DtrViewData.Item("emal").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeEmail = ""
                                End If
                                If String.IsNullOrEmpty(DtrViewData.Item("GrpExt").ToString) = False Then
                                    gvstrGralUserLoggedInEnployeeExtno = DtrViewData.Item("GrpExt").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeExtno = ""
                                End If
                                ' The trimmed group name goes to the profile here, and an
                                ' untrimmed copy of GrpNm goes to vstrSipUserSelectedGroupName
                                ' further down.
                                If String.IsNullOrEmpty(DtrViewData.Item("GrpNm").ToString) = False Then
                                    gvstrGralUserLoggedInEnployeeGroup = DtrViewData.Item("GrpNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroup = ""
                                End If
                                ' Adm and GrpOwnr are assigned as trimmed text through implicit
                                ' conversion. An empty value gives False.
                                If String.IsNullOrEmpty(DtrViewData.Item("Adm").ToString) = False Then
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = DtrViewData.Item("Adm").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeMstrAdmin = False
                                End If
                                If String.IsNullOrEmpty(DtrViewData.Item("GrpOwnr").ToString) = False Then
                                    gvboolGralUserLoggedInEnployeeGroupOwner = DtrViewData.Item("GrpOwnr").ToString.Trim
                                Else
                                    gvboolGralUserLoggedInEnployeeGroupOwner = False
                                End If
                                If String.IsNullOrEmpty(DtrViewData.Item("GrpOwnrNm").ToString) = False Then
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = DtrViewData.Item("GrpOwnrNm").ToString.Trim
                                Else
                                    gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                                End If

                                If String.IsNullOrEmpty(DtrViewData.Item("tp").ToString) = False Then
                                    m_varStrUserTypeLoginccd = DtrViewData.Item("tp")
                                Else
                                    m_varStrUserTypeLoginccd = ""
                                End If

                                If String.IsNullOrEmpty(DtrViewData.Item("cab").ToString) = False Then
                                    varAgentStationAssigned = DtrViewData.Item("cab")
                                Else
                                    varAgentStationAssigned = ""
                                End If

                                If String.IsNullOrEmpty(DtrViewData.Item("GrpNm").ToString) = False Then
                                    vstrSipUserSelectedGroupName = DtrViewData.Item("GrpNm")
                                Else
                                    vstrSipUserSelectedGroupName = ""
                                End If

                                If String.IsNullOrEmpty(DtrViewData.Item("ctctph").ToString) = False Then
                                    varSalesmanContactPhone = DtrViewData.Item("ctctph")
                                Else
                                    varSalesmanContactPhone = ""
                                End If


                                ' These flags mark the successful login for other code. A later
                                ' failing row clears only boolVarLoginGarantizado and the return
                                ' code.
                                boolVarLoginGarantizado = True
                                LoginSucceeded = True
                                boolLoginUser = True
                                bool_returnCode = True
                            Else
                                ' On rejection, the user type is cleared, but profile values
                                ' already loaded from an earlier row or login remain.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolVarLoginGarantizado = False
                                bool_returnCode = False
                                m_varStrUserTypeLoginccd = ""
                            End If
                        Loop
                    Else
                        ' When nothing matches, only the id, name and user type are blanked. The
                        ' other profile variables keep their prior values.
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""
                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        bool_returnCode = False
                    End If

                    ' After a normal ODBC run, the connection is closed and control jumps past the
                    ' OLE DB branch.
                    sqlConncnConCCDExStatus.Close()
                    GoTo EndSub2
                Catch OdbcE As Exception
                    ' On an ODBC error, the connection is closed and the function returns whatever
                    ' bool_returnCode held. The OLE DB path is never tried as a fallback.
                    UpdateLog("VerificaUsuarioDialer " + OdbcE.Message, CurDir.Trim + "\Logfile.txt")
                    sqlConncnConCCDExStatus.Close()
                    GoTo EndSub2
                End Try
            End If
            'Fin de Store Procedures
            lvintAccessControlFlag = 7

            ' This branch is reached only when the stored-procedure flags are not both 1. It runs
            ' the same lookup as plain SQL with positional parameters.
            CCDStradoSentenciaSQL = "Select * from dtAgScty25100 where usr = ? and pass = ? order by usr,pass "


            Try
                ' A new connection object replaces the shared OledbConnCCDEx4 on each call. If
                ' construction fails, the error is logged and the function returns False.
                OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
            Catch adx As Exception
                UpdateLog("VerificaUsuarioDialer " + adx.Message, CurDir.Trim + "\Logfile.txt")
                GoTo EndSub2
            End Try

            Dim OleCmdViewGeneralData As New OleDbCommand(CCDStradoSentenciaSQL, OledbConnCCDEx4)
            OleCmdViewGeneralData.CommandType = CommandType.Text
            ' The AddWithValue calls must stay in user-then-password order to match the ? markers,
            ' using the same normalization as the ODBC branch.
            OleCmdViewGeneralData.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
            OleCmdViewGeneralData.Parameters.AddWithValue("@pass", fbvPassword.Trim.ToUpper)

            Try
                ' Open, execute and the read loop share one Try, so any failure is logged and the
                ' connection closed.
                OledbConnCCDEx4.Open()

                OleDrTicketCollector = OleCmdViewGeneralData.ExecuteReader
                lvintAccessControlFlag = 4
                If OleDrTicketCollector.HasRows Then
                    lvintAccessControlFlag = 9
                    ' As in the ODBC branch, the last row read decides the profile and the return
                    ' value.
                    Do While OleDrTicketCollector.Read()
                        If String.IsNullOrEmpty(OleDrTicketCollector.Item("Levl").ToString) = False Then
                            vintCurrentUserLevel = OleDrTicketCollector.Item("Levl")
                        Else
                            vintCurrentUserLevel = 0
                        End If
                        ' This is the same level gate as the ODBC branch. An empty Levl counts as
                        ' 0.
                        If vintCurrentUserLevel >= boolVarLoginNivel Then

                            ' The administrator flag is set at 15 and never cleared here.
                            If OleDrTicketCollector.Item("Levl") >= 15 Then
                                boolvarAdministradorGeneral = True
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("usr").ToString) = False Then gvstrGralUserLoggedInUserName = OleDrTicketCollector.Item("usr")
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("Levl").ToString) = False Then
                                vartxtNivelUsuarioGeneralLogiado = OleDrTicketCollector.Item("Levl")
                                gvstrGralUserLoggedInUserLevel = OleDrTicketCollector.Item("Levl")
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("ESP").ToString) = False Then
                                boolvarUsuarioEspecial = OleDrTicketCollector.Item("ESP")
                            Else
                                boolvarUsuarioEspecial = False
                            End If

                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("SlsmId").ToString) = False Then
                                varUserIdLogin = OleDrTicketCollector.Item("SlsmId")
                                gvstrGralUserLoggedInEnployeeID = OleDrTicketCollector.Item("SlsmId")
                                varSalesmanId = OleDrTicketCollector.Item("SlsmId")
                            Else
                                varUserIdLogin = ""
                                gvstrGralUserLoggedInEnployeeID = ""
                                varSalesmanId = ""
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("slsmn").ToString) = False Then
                                varUserNameLogin = OleDrTicketCollector.Item("slsmn")
                                gvstrGralUserLoggedInEnployeeName = OleDrTicketCollector.Item("slsmn")
                                varSalesmanName = OleDrTicketCollector.Item("slsmn")
                            Else
                                varUserNameLogin = ""
                                gvstrGralUserLoggedInEnployeeName = ""
                                varSalesmanName = ""
                            End If

                            ' The all-users mail view is enabled at Levl 7 or more and disabled
                            ' below.
                            If OleDrTicketCollector.Item("Levl") >= 7 Then
                                vBoolViewAllUserOnMessageActiveFromInternalMail = True
                            Else
                                vBoolViewAllUserOnMessageActiveFromInternalMail = False
                            End If

                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("emal").ToString) = False Then
                                gvstrGralUserLoggedInEnployeeEmail = OleDrTicketCollector.Item("emal").ToString.Trim
                            Else
                                gvstrGralUserLoggedInEnployeeEmail = ""
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("GrpExt").ToString) = False Then
                                gvstrGralUserLoggedInEnployeeExtno = OleDrTicketCollector.Item("GrpExt").ToString.Trim
                            Else
                                gvstrGralUserLoggedInEnployeeExtno = ""
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("GrpNm").ToString) = False Then
                                gvstrGralUserLoggedInEnployeeGroup = OleDrTicketCollector.Item("GrpNm").ToString.Trim
                            Else
                                gvstrGralUserLoggedInEnployeeGroup = ""
                            End If
                            ' These are the same implicit text-to-value assignments for Adm and
                            ' GrpOwnr as in the ODBC branch.
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("Adm").ToString) = False Then
                                gvboolGralUserLoggedInEnployeeMstrAdmin = OleDrTicketCollector.Item("Adm").ToString.Trim
                            Else
                                gvboolGralUserLoggedInEnployeeMstrAdmin = False
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("GrpOwnr").ToString) = False Then
                                gvboolGralUserLoggedInEnployeeGroupOwner = OleDrTicketCollector.Item("GrpOwnr").ToString.Trim
                            Else
                                gvboolGralUserLoggedInEnployeeGroupOwner = False
                            End If
                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("GrpOwnrNm").ToString) = False Then
                                gvstrGralUserLoggedInEnployeeGroupOwnerName = OleDrTicketCollector.Item("GrpOwnrNm").ToString.Trim
                            Else
                                gvstrGralUserLoggedInEnployeeGroupOwnerName = ""
                            End If


                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("tp").ToString) = False Then
                                m_varStrUserTypeLoginccd = OleDrTicketCollector.Item("tp")
                            Else
                                m_varStrUserTypeLoginccd = ""
                            End If

                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("cab").ToString) = False Then
                                varAgentStationAssigned = OleDrTicketCollector.Item("cab")
                            Else
                                varAgentStationAssigned = ""
                            End If

                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("GrpNm").ToString) = False Then
                                vstrSipUserSelectedGroupName = OleDrTicketCollector.Item("GrpNm")
                            Else
                                vstrSipUserSelectedGroupName = ""
                            End If


                            If String.IsNullOrEmpty(OleDrTicketCollector.Item("ctctph").ToString) = False Then
                                varSalesmanContactPhone = OleDrTicketCollector.Item("ctctph")
                            Else
                                varSalesmanContactPhone = ""
                            End If

                            ' The success flags are set for each passing row.
                            boolVarLoginGarantizado = True

                            LoginSucceeded = True
                            boolLoginUser = True
                            bool_returnCode = True
                        Else
                            ' On level rejection, the message is shown once for each failing row.
                            MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                            boolVarLoginGarantizado = False
                            bool_returnCode = False
                            m_varStrUserTypeLoginccd = ""
                        End If
                    Loop
                Else
                    ' When no row matches, only the id, name and user type are cleared.
                    varUserIdLogin = ""
                    varUserNameLogin = ""
                    m_varStrUserTypeLoginccd = ""
                    MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                    bool_returnCode = False
                End If
                ' The connection is closed before the reader. The error path closes only the
                ' connection.
                OledbConnCCDEx4.Close()
                OleDrTicketCollector.Close()

            Catch oleDbEexp As Exception
                ' The error is logged with the function name. Control then falls through to the
                ' return with the current bool_returnCode.
                UpdateLog("VerificaUsuarioDialer " + oleDbEexp.Message, CurDir.Trim + "\Logfile.txt")
                OledbConnCCDEx4.Close()
            End Try

        Catch EXCgralToplevel As Exception
            ' The outer handler logs under "Error 61110" and falls through to EndSub2.
            UpdateLog("Error 61110 " + EXCgralToplevel.Message, CurDir.Trim + "\Logfile.txt")
        End Try
' Every path ends here: the ODBC jumps, the failed connection build, and normal completion.
EndSub2:
        Return (bool_returnCode)
    End Function

    ''' <summary>
    ''' This checks the same credentials and level through the same two backends, but loads no
    ''' profile. On success it sets only boolLoginNivelAutorizado and the return value. The session
    ''' flags boolVarLoginGarantizado, LoginSucceeded and boolLoginUser are left untouched either
    ''' way. The GoTo structure and error handling match VerificaUsuarioDialer.
    ''' </summary>
    Public Function VerificaUsuarioClaveAutoriza(ByVal fbvUsuario As String, ByVal fbvPassword As String) As Boolean
        Dim CCDStradoSentenciaSQL As String = ""
        Dim varLoginComrobacion As Boolean = False
        Dim lvintAccessControlFlag As Integer = 0
        Dim lvstrSQLSentence As String = ""
        Dim vintCurrentUserLevel As Integer = 0
        Dim OleDrTicketCollector As OleDbDataReader
        Dim lvstrgUser As String = ""
        Dim lvstrgPass As String = ""
        Dim lvstrgAuth As String = ""
        Dim bool_returnCode As Boolean

        ' The result starts False, so early jumps return False unless a row has already passed.
        bool_returnCode = False
        lvintAccessControlFlag = 0
        lvstrSQLSentence = ""
        vintCurrentUserLevel = 0
        varLoginComrobacion = False

        Try
            'Verificamos Status della base y dependiendo del mismo decidimos si chequeamos en la base primaria o en el archivo de Stand By
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                'Uso el Store Procedure
                lvstrSQLSentence = "{call spGetvalidateusrnmpwddtAgScty25100 (?,?)}"

                ' The command shares the sqlConncnConCCDExStatus connection, which must be closed
                ' on entry.
                Dim CmdViewDataOO As New Odbc.OdbcCommand(lvstrSQLSentence, sqlConncnConCCDExStatus)
                CmdViewDataOO.CommandType = CommandType.StoredProcedure

                Try
                    Dim newParm As Odbc.OdbcParameter
                    ' These are positional parameters, user first, trimmed and upper-cased.
                    ' Binding errors are swallowed.
                    newParm = CmdViewDataOO.Parameters.Add("@usr", Odbc.OdbcType.NVarChar, 60)
                    newParm.Value = fbvUsuario.Trim.ToUpper
                    newParm = CmdViewDataOO.Parameters.Add("@pass", Odbc.OdbcType.NVarChar, 60)
                    newParm.Value = fbvPassword.Trim.ToUpper
                Catch Odbce As Exception

                End Try

                Try
                    ' If the connection is already open, Open throws. The error is logged, the
                    ' connection closed and False returned.
                    sqlConncnConCCDExStatus.Open()
                    Dim DtrViewData As Odbc.OdbcDataReader
                    DtrViewData = CmdViewDataOO.ExecuteReader

                    lvintAccessControlFlag = 4
                    If DtrViewData.HasRows Then

                        lvintAccessControlFlag = 9
                        ' Every row updates the flag and result, so the last row decides.
                        Do While DtrViewData.Read()
                            ' An empty Levl counts as level 0.
                            If String.IsNullOrEmpty(DtrViewData.Item("Levl").ToString) = False Then
                                vintCurrentUserLevel = DtrViewData.Item("Levl")
                            Else
                                vintCurrentUserLevel = 0
                            End If
                            ' Passing needs Levl at least boolVarLoginNivel. Example: with a
                            ' required level of 7, Levl 9 sets both the flag and the result True,
                            ' and Levl 6 sets both False.
                            If vintCurrentUserLevel >= boolVarLoginNivel Then
                                boolLoginNivelAutorizado = True
                                bool_returnCode = True
                            Else
                                ' A failing row shows a message for that row and clears
                                ' boolLoginNivelAutorizado.
                                MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                                boolLoginNivelAutorizado = False
                                bool_returnCode = False
                            End If
                        Loop
                    Else
                        ' Even though this function loads no profile, an unmatched user/password
                        ' clears the shared login id, name and user type. Those may belong to
                        ' whoever is already logged in.
                        varUserIdLogin = ""
                        varUserNameLogin = ""
                        m_varStrUserTypeLoginccd = ""

                        MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                        bool_returnCode = False

                    End If

                    ' After the ODBC branch completes, the connection is closed and the OLE DB
                    ' branch is skipped.
                    sqlConncnConCCDExStatus.Close()

                    GoTo EndSub2
                Catch OdbcE As Exception
                    ' On error, the connection is closed and the current result is returned
                    ' without trying OLE DB.
                    UpdateLog("VerificaUsuarioClaveAutoriza " + OdbcE.Message, CurDir.Trim + "\Logfile.txt")
                    sqlConncnConCCDExStatus.Close()
                    GoTo EndSub2
                End Try
            End If
            'Fin de Store Procedures

            lvintAccessControlFlag = 7
            ' This branch runs only when the stored-procedure flags are not both 1.
            CCDStradoSentenciaSQL = "Select * from dtAgScty25100 where usr = ? and pass = ? order by usr,pass "
            Try
                ' The shared OledbConnCCDEx4 is replaced with a new connection. If that fails, the
                ' error is logged and False returned.
                OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
            Catch adx As Exception
                UpdateLog("VerificaUsuarioClaveAutoriza " + adx.Message, CurDir.Trim + "\Logfile.txt")
                GoTo EndSub2
            End Try

            Dim OleCmdViewGeneralData As New OleDbCommand(CCDStradoSentenciaSQL, OledbConnCCDEx4)
            OleCmdViewGeneralData.CommandType = CommandType.Text
            ' The parameters follow the same positional order and normalization as the ODBC
            ' branch.
            OleCmdViewGeneralData.Parameters.AddWithValue("@usr", fbvUsuario.Trim.ToUpper)
            OleCmdViewGeneralData.Parameters.AddWithValue("@pass", fbvPassword.Trim.ToUpper)
            Try
                OledbConnCCDEx4.Open()

                ' Open, execute and read share one Try block.
                OleDrTicketCollector = OleCmdViewGeneralData.ExecuteReader
                lvintAccessControlFlag = 4
                If OleDrTicketCollector.HasRows Then
                    lvintAccessControlFlag = 9
                    ' The last row decides the flag and the result.
                    Do While OleDrTicketCollector.Read()
                        If String.IsNullOrEmpty(OleDrTicketCollector.Item("Levl").ToString) = False Then
                            vintCurrentUserLevel = OleDrTicketCollector.Item("Levl")
                        Else
                            vintCurrentUserLevel = 0
                        End If
                        ' This is the same level gate, with only the authorization flag changing.
                        If vintCurrentUserLevel >= boolVarLoginNivel Then
                            boolLoginNivelAutorizado = True
                            bool_returnCode = True
                        Else
                            ' A message is shown for each row that fails the level check.
                            MsgBox("User not authorized, Level not enougth", MsgBoxStyle.OkOnly, "Login")
                            boolLoginNivelAutorizado = False
                            bool_returnCode = False
                        End If
                    Loop
                Else
                    ' When nothing matches, the shared login id, name and user type are cleared
                    ' here as well.
                    varUserIdLogin = ""
                    varUserNameLogin = ""
                    m_varStrUserTypeLoginccd = ""
                    MsgBox("Invalid user name or password, try again!", MsgBoxStyle.OkOnly, "Login")
                    bool_returnCode = False
                End If
                ' The connection is closed before the reader. The error path closes only the
                ' connection.
                OledbConnCCDEx4.Close()
                OleDrTicketCollector.Close()
            Catch oleDbEexp As Exception
                ' The error is logged with the function name, and the current result is returned.
                UpdateLog("VerificaUsuarioClaveAutoriza " + oleDbEexp.Message, CurDir.Trim + "\Logfile.txt")
                OledbConnCCDEx4.Close()
            End Try
        Catch EXCgralToplevel As Exception
            ' The outer handler logs under "Error 61110" and returns the current result.
            UpdateLog("Error 61110 " + EXCgralToplevel.Message, CurDir.Trim + "\Logfile.txt")
        End Try
EndSub2:
        ' This is True only when the last processed row met the required level.
        Return (bool_returnCode)
    End Function
End Module
