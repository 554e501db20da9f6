Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms


''' <summary>
''' Shared connection state for the whole application: every field is Public and module-level, so
''' any form can read or replace it, and reassigning a field replaces only the reference, leaving an
''' earlier instance that a caller opened still open.
''' </summary>
Module ModuloConexion
    'Declaracion de conexiones a la base de datos
    Public sqlConnDefault As SqlConnection
    Public sqlConnEvviTix As SqlConnection
    Public sqlConnEvviTixMod As SqlConnection

    Public sqlConnEvviTixOdbc As OdbcConnection

    Public sqlConnMchWayOdbcEvviTix As OdbcConnection
    Public sqlConnMchWayOdbcEvviTixSttus As OdbcConnection
    Public sqlConnEvviTixTDE1 As OdbcConnection
    Public sqlConnEvviTixTDE2 As OdbcConnection
    Public sqlConnEvviTixTDE3 As OdbcConnection

    Public sqlConncnConCallCenterDEx As OdbcConnection
    Public sqlConncnConEvviTix As OdbcConnection
    Public sqlConncnConEvviTixStatus As OdbcConnection
    Public sqlConncnConEvviTix2 As OdbcConnection
    Public sqlConncnConEvviTix3 As OdbcConnection
    Public sqlConncnConEvviTix4 As OdbcConnection
    Public sqlConncnConEvviTix5 As OdbcConnection
    Public sqlConncnConEvviTix6 As OdbcConnection
    Public sqlConncnConEvviTix7 As OdbcConnection
    Public sqlConncnConEvviTixStatusTick1 As OdbcConnection
    Public sqlConncnConEvviTixStatusTick2 As OdbcConnection
    Public sqlConnMchWayOdbcDefault As OdbcConnection
    Public sqlConnMchWayOdbcResponse As OdbcConnection
    Public sqlConnMchWayOdbcMod As OdbcConnection

    Public sqlConnEvviTixOdbcSrc As OdbcConnection
    Public sqlConnPixelOdbc As OdbcConnection


    Public sqlConnEvviTixOdbcSrc2 As OdbcConnection
    Public sqlConnEvviTixOdbcSrcsttus As OdbcConnection
    Public sqlConnOdbcEvviTixHdr As OdbcConnection

    Public sqlConnEvviTixOdbcUpdate As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate0 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate1 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate2 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate3 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate4 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate5 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate6 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate7 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate8 As OdbcConnection
    Public sqlConnEvviTixOdbcUpdate9 As OdbcConnection

    Public sqlConnEvviTixOdbcsttus As OdbcConnection
    Public sqlConnOdbcEvviTixDtl As OdbcConnection
    Public sqlConnOdbcEvviTixDtlsttus As OdbcConnection

    Public sqlConnDefaultII As SqlConnection
    Public sqlConnNormalSI As SqlConnection
    Public sqlConnNormalSM As SqlConnection

    Public sqlConnDynamicsViews As SqlConnection
    Public sqlConnDynamicsViewsII As SqlConnection
    ''' <summary>
    ''' Bounds are inclusive, so this holds 26 slots, 0 through 25, indexed by the "indice" column
    ''' in IniciarConexionesDinamicas.
    ''' </summary>
    Public sqlConexion(25) As SqlConnection
    Public varNumeroControlConexiones As Integer = 0
    Public intIndiceConexion As Integer = 0
    ''' <summary>
    ''' Starts as an empty table with no columns; the code here only reads from the table passed to
    ''' IniciarConexionesDinamicas.
    ''' </summary>
    Public dtConexionesDinamicas As New DataTable

    'Utilitarios para formularios
    Public xForm(200) As System.Windows.Forms.Form
    ''' <summary>
    ''' Declared with the same bound as xForm, 201 slots from 0 to 200.
    ''' </summary>
    Public xFormTitle(200) As String
    Private vstrGpServer As String

    Public OledbTestConnection As OleDbConnection

    Public OledbConnEvviTix1 As OleDbConnection
    Public OledbConnEvviTix2 As OleDbConnection
    Public OledbConnEvviTix3 As OleDbConnection
    Public OledbConnEvviTix4 As OleDbConnection
    Public OledbConnEvviTix5 As OleDbConnection
    Public OledbConnEvviTix6 As OleDbConnection
    Public OledbConnEvviTix7 As OleDbConnection
    Public OledbConnEvviTix8 As OleDbConnection
    Public OledbConnEvviTix4Sttus As OleDbConnection
    Public OledbConnEvviTix4SttusTick1 As OleDbConnection
    Public OledbConnEvviTix4SttusTick2 As OleDbConnection
    Public OledbConnEvviTix4Query1 As OleDbConnection
    Public OledbConnEvviTix4Query2 As OleDbConnection

    ''' <summary>
    ''' Gives each field its own OdbcConnection built from one DSN and login, so opening or closing
    ''' one leaves the others alone even though they reach the same data source. Nothing is opened
    ''' here.
    ''' </summary>
    Public Sub StartConEvviTixOdbc(ByVal pDSNName As String, ByVal pUserId As String, ByVal pUserPwd As String)

        ' Any exception ends the remaining assignments silently, for example a Nothing argument
        ' failing on Trim. Fields set before the failure hold new objects and the rest keep their
        ' previous values, with no error reaching the caller.
        Try

            ' Trim strips surrounding spaces from each part, so " DSNX " and "usr " give
            ' "DSN=DSNX;uid=usr;pwd=...;".
            sqlConncnConCallCenterDEx = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                   ";pwd=" & pUserPwd.Trim & ";")

            sqlConncnConEvviTix = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                   ";pwd=" & pUserPwd.Trim & ";")

            sqlConncnConEvviTixStatus = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                              ";pwd=" & pUserPwd.Trim & ";")


            sqlConncnConEvviTix2 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConncnConEvviTix3 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                       ";pwd=" & pUserPwd.Trim & ";")

            sqlConncnConEvviTix4 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                           ";pwd=" & pUserPwd.Trim & ";")
            sqlConncnConEvviTix5 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                           ";pwd=" & pUserPwd.Trim & ";")
            sqlConncnConEvviTix6 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                           ";pwd=" & pUserPwd.Trim & ";")
            sqlConncnConEvviTix7 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                           ";pwd=" & pUserPwd.Trim & ";")

            sqlConnOdbcEvviTixDtl = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                 ";pwd=" & pUserPwd.Trim & ";")
            sqlConnOdbcEvviTixDtlsttus = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                         ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbc = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                       ";pwd=" & pUserPwd.Trim & ";")

            sqlConncnConEvviTixStatusTick1 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                   ";pwd=" & pUserPwd.Trim & ";")
            sqlConncnConEvviTixStatusTick2 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                   ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbcSrc = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                               ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbcSrc2 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                      ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbcUpdate = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                               ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbcUpdate0 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")

            sqlConnEvviTixOdbcUpdate1 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate2 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate3 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate4 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate5 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate6 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate7 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate8 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")
            sqlConnEvviTixOdbcUpdate9 = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
                                                                       ";pwd=" & pUserPwd.Trim & ";")


        Catch ex As Exception

        End Try

    End Sub




    ''' <summary>
    ''' Takes no arguments and reads the module-level TDE DSN, user and password values. It always
    ''' returns an empty string, even when construction fails.
    ''' </summary>
    Public Function StartConEvviTixTDE()
        Try

            sqlConnEvviTixTDE1 = New Odbc.OdbcConnection("DSN=" & mstrSQLODBCDSNTDE.Trim & ";uid=" & mstrDatabaseUIDTDE.Trim & _
                                ";pwd=" & mstrDatabasePWDTDE.Trim & ";")

            sqlConnEvviTixTDE2 = New Odbc.OdbcConnection("DSN=" & mstrSQLODBCDSNTDE.Trim & ";uid=" & mstrDatabaseUIDTDE.Trim & _
                                ";pwd=" & mstrDatabasePWDTDE.Trim & ";")

            sqlConnEvviTixTDE3 = New Odbc.OdbcConnection("DSN=" & mstrSQLODBCDSNTDE.Trim & ";uid=" & mstrDatabaseUIDTDE.Trim & _
                                ";pwd=" & mstrDatabasePWDTDE.Trim & ";")


        Catch ex As Exception

        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Built from the MchWay and Pixel settings instead of the three arguments. It has no Try, so a
    ''' Nothing setting throws from Trim to the caller after some fields have already been replaced.
    ''' </summary>
    Public Function StartConEvviTixOdbcOld(ByVal pDSNName As String, ByVal pUserId As String, ByVal pUserPwd As String)

        sqlConnMchWayOdbcEvviTix = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                   ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        sqlConnMchWayOdbcDefault = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                 ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        sqlConnMchWayOdbcResponse = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                 ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        sqlConnMchWayOdbcMod = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                   ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        ' This field, and sqlConnOdbcEvviTixDtlsttus, sqlConnEvviTixOdbcSrc and
        ' sqlConnEvviTixOdbcSrc2 below, are also set by StartConEvviTixOdbc. Whichever routine
        ' runs last decides which DSN they point to.
        sqlConnEvviTixOdbc = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcsttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                    ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")


        sqlConnOdbcEvviTixDtlsttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                   ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")
        sqlConnMchWayOdbcEvviTixSttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                  ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        ' From here on the Pixel DSN and login are used instead of the MchWay ones.
        sqlConnEvviTixOdbcSrc = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcSrc2 = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")
        sqlConnPixelOdbc = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcSrcsttus = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnOdbcEvviTixHdr = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")
        Return ""
    End Function


    Public Function IniciarFormularios(ByVal varFormulario As String)
        Return 0
    End Function

    Public Function MensajeTaskBar3(ByVal varTitulo As String, ByVal varTexto As String, ByVal varTipo As System.Type) As Object
        Return 0
    End Function

    Public Function MensajeTaskBar2(ByVal varTitulo As String, ByVal varTexto As String, ByVal varTipo As System.Type) As Object
        Return 0
    End Function


    Public Function IniciarConGp(ByVal icdWorkStation As String)
        Return ""
    End Function


    Public Function IniciarConNormalSI()
        ' The workstation id is fixed text rather than a parameter, so these two connections
        ' report the same client name from every machine. Integrated security logs in with the
        ' Windows account running the process.
        sqlConnNormalSI = New SqlClient.SqlConnection("workstation id=PCOPERADOR01;packet size=4096;integrated security=SSPI;data source=PROXY;persist security info=False;initial catalog=Master")
        sqlConnNormalSM = New SqlClient.SqlConnection("workstation id=PCOPERADOR01;packet size=4096;integrated security=SSPI;data source=SERVERSM;persist security info=False;initial catalog=dbFPopular")
        Return ""
    End Function


    ''' <summary>
    ''' Both default connections use the same workstation id and catalog and differ only in data
    ''' source. The two views connections use a fixed data source and ignore both server arguments.
    ''' </summary>
    Public Function IniciarConDefault(ByVal icdServidor As String, ByVal icdServidorII As String, ByVal icdWorkStation As String)
        ' With integrated security no password is placed in the string, and packet size sets
        ' 4096-byte network packets.
        sqlConnDefault = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim & ";persist security info=False;initial catalog=dbFPopular")

        sqlConnDefaultII = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=" & icdServidorII.Trim & ";persist security info=False;initial catalog=dbFPopular")

        sqlConnDynamicsViews = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=SRVSI3\GP;persist security info=False;initial catalog=talvoro")

        sqlConnDynamicsViewsII = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=SRVSI3\GP;persist security info=False;initial catalog=dynamics")
        Return ""
    End Function



    ''' <summary>
    ''' All three fields get identical connection strings but are separate objects, so each can be
    ''' opened on its own.
    ''' </summary>
    Public Function StartConEvviTix(ByVal icdServidor As String, ByVal icdDataBase As String, ByVal icdWorkStation As String)

        sqlConnEvviTix = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim _
                                                          & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim _
                                                           & ";persist security info=False;initial catalog=" & Trim(icdDataBase))

        ' This overwrites the sqlConnDefault built by IniciarConDefault. Calling this after it
        ' moves the default connection to icdServidor and icdDataBase instead of dbFPopular.
        sqlConnDefault = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim _
                                                        & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim _
                                                        & ";persist security info=False;initial catalog=" & Trim(icdDataBase))

        sqlConnEvviTixMod = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim _
                                               & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim _
                                               & ";persist security info=False;initial catalog=" & Trim(icdDataBase))

        Return ""
    End Function

    ''' <summary>
    ''' The three arguments are not read; both connections come from the MchWay settings. Only
    ''' Update and Update2 are rebuilt, and Update0 through Update9 otherwise keep what
    ''' StartConEvviTixOdbc assigned.
    ''' </summary>
    Public Function StartConEvviTixOdbcUpdate(ByVal icdServidor As String, ByVal icdDataBase As String, ByVal icdWorkStation As String)

        sqlConnEvviTixOdbcUpdate = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                                             ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")
        sqlConnEvviTixOdbcUpdate2 = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                                            ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")



        Return ""
    End Function

    ''' <summary>
    ''' Tests each branch server and writes the result back into the caller's table. Each row needs
    ''' "svr", "indice" and "Conected" columns, and "indice" must be between 0 and 25.
    ''' </summary>
    Public Function IniciarConexionesDinamicas(ByVal idcDataTable As DataTable, ByVal idcWorkStation As String)
        'Codigo para las Conexiones Dinamicas
        Dim dblIndice As Integer = 0
        Dim rowData As DataRow
        Dim dblServer As String = ""
        Try
            ' A row whose "svr" or "indice" is DBNull or cannot be converted throws outside the
            ' inner Try. That ends the whole loop at the outer catch, so later rows keep whatever
            ' "Conected" value they had.
            For Each rowData In idcDataTable.Rows
                dblServer = rowData("svr")
                dblIndice = rowData("indice")
                Try
                    ' An "indice" above 25 or below 0 throws here and lands in the inner catch, so
                    ' that row is only marked as not connected.
                    sqlConexion(dblIndice) = New SqlClient.SqlConnection("workstation id=" & idcWorkStation.Trim _
                                                              & ";packet size=4096;integrated security=SSPI;data source=" & dblServer.Trim _
                                                               & ";persist security info=False;initial catalog=dbFPopular")
                    ' Set before the test so that a successful Open leaves 1, while any failure in
                    ' Open overwrites it with 0.
                    rowData("Conected") = 1
                    ' Opened only to prove the server answers, then closed right away. The slot
                    ' keeps a closed connection that callers open again when needed.
                    sqlConexion(dblIndice).Open()
                    sqlConexion(dblIndice).Close()
                Catch Nterr As Exception
                    ' The connection object stays in sqlConexion even when the server cannot be
                    ' reached, so callers should check "Conected" before using a slot.
                    rowData("Conected") = 0
                End Try
            Next
        Catch Err As Exception
            ' Reached only for failures outside a single row's test, such as a missing column or a
            ' Nothing table.
            MessageBox.Show(Err.Message & " Errores ")
        End Try
        Return ""
    End Function


    Public Function IniciarConDefaultTemp(ByVal icdServidor As String, ByVal icdServidorII As String, ByVal icdWorkStation As String, ByVal icdTipo As Integer) As SqlConnection
        If icdTipo = 1 Then
            Dim sqlConnTemp As SqlClient.SqlConnection = New SqlClient.SqlConnection _
            ("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim & ";persist security info=False;initial catalog=dbFPopular")
        ElseIf icdTipo = 2 Then
            Dim sqlConnTemp As SqlClient.SqlConnection = New SqlClient.SqlConnection _
            ("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=" & icdServidorII.Trim & ";persist security info=False;initial catalog=dbFPopular")
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a new connection that has not been opened. The caller must open it and is
    ''' responsible for closing and disposing it.
    ''' </summary>
    Public Function IniciarConnServidor(ByVal icdServidor As String, ByVal icdWorkStation As String) As SqlConnection
        Dim sqlConnTemp As SqlClient.SqlConnection = New SqlClient.SqlConnection _
        ("workstation id=" & icdWorkStation.Trim & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim & ";persist security info=False;initial catalog=dbFPopular")
        Return sqlConnTemp
    End Function

    Public Function IniciarConExtraSI(ByVal iceServidor As String)
        Return ""
    End Function

    Public Sub IniciarObjetosConsultas()

        For varConexYConsul As Integer = 1 To 100
            Dim dsConsultas(varConexYConsul) As DataSet
            Dim dvConsultas(varConexYConsul) As DataView
            Dim dtConsultas(varConexYConsul) As DataTable
        Next

    End Sub

End Module
