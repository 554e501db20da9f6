' Holds the connection objects that the rest of the program reads from module-level fields, and
' builds the ODBC and SQL Server ones without opening any of them. Each start-up routine assembles
' a connection string, from its arguments or from module settings, and assigns a new object to a
' fixed set of fields; callers open and use those fields later. Several fields are assigned by
' more than one routine, so the order in which the routines run decides which DSN those fields
' finally point to. StartConEvviTixOdbc logs its failures, StartConEvviTixTDE discards them, and
' the other routines let exceptions reach the caller.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Module ModuloConexion
    'Declaracion de conexiones a la base de datos
    Public sqlConnEvviTix As SqlConnection
    ''' <summary>
    ''' Built by StartConEvviTix from the same server, database and workstation as sqlConnEvviTix,
    ''' as a separate object that can be opened alongside it.
    ''' </summary>
    Public sqlConnEvviTixMod As SqlConnection

    ''' <summary>
    ''' Assigned by both StartConEvviTixOdbc, from its arguments, and StartConEvviTixOdbcOld, from
    ''' the MchWay settings.
    ''' </summary>
    Public sqlConnEvviTixOdbc As OdbcConnection

    ''' <summary>
    ''' Both MchWay fields here are assigned only by StartConEvviTixOdbcOld.
    ''' </summary>
    Public sqlConnMchWayOdbcEvviTix As OdbcConnection
    Public sqlConnMchWayOdbcEvviTixSttus As OdbcConnection
    ''' <summary>
    ''' The three TDE connections are built only by StartConEvviTixTDE, from the TDE DSN, user and
    ''' password settings.
    ''' </summary>
    Public sqlConnEvviTixTDE1 As OdbcConnection
    Public sqlConnEvviTixTDE2 As OdbcConnection
    Public sqlConnEvviTixTDE3 As OdbcConnection

    ''' <summary>
    ''' This group is built by StartConEvviTixOdbc from its own DSN, user and password arguments.
    ''' </summary>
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

    ''' <summary>
    ''' StartConEvviTixOdbc builds this from its arguments, while StartConEvviTixOdbcOld builds it
    ''' from the Pixel settings, so the routine that runs later wins.
    ''' </summary>
    Public sqlConnEvviTixOdbcSrc As OdbcConnection


    Public sqlConnEvviTixOdbcSrc2 As OdbcConnection
    Public sqlConnEvviTixOdbcSrcsttus As OdbcConnection
    Public sqlConnOdbcEvviTixHdr As OdbcConnection

    ''' <summary>
    ''' Update is also rebuilt by StartConEvviTixOdbcUpdate, from the MchWay settings. Update0 to
    ''' Update9 are separate objects on the same DSN, so several statements can run on their own
    ''' connections.
    ''' </summary>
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

    ''' <summary>
    ''' Assigned only by StartConEvviTixOdbcOld.
    ''' </summary>
    Public sqlConnEvviTixOdbcsttus As OdbcConnection
    ''' <summary>
    ''' Assigned only by StartConEvviTixOdbc.
    ''' </summary>
    Public sqlConnOdbcEvviTixDtl As OdbcConnection
    Public sqlConnOdbcEvviTixDtlsttus As OdbcConnection


    'Utilitarios para formularios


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
    ''' Every field below gets an identical string of the form DSN=...;uid=...;pwd=...; with each
    ''' part trimmed. For example, " Tix ", "app" and "x" give "DSN=Tix;uid=app;pwd=x;". Leading or
    ''' trailing spaces in the password are therefore dropped too.
    ''' </summary>
    Public Sub StartConEvviTixOdbc(ByVal pDSNName As String, ByVal pUserId As String, ByVal pUserPwd As String)

        ' Any exception ends the remaining assignments, for example a Nothing argument failing on
        ' Trim. Fields set before the failure hold new objects and the rest keep their previous
        ' values; the error is written to Logfile.txt and does not reach the caller.
        Try

            ' Each call replaces the objects held in these fields with new ones. Nothing here
            ' closes the earlier objects, and constructing an OdbcConnection does not contact the
            ' DSN, so a wrong name or password only shows up when a caller opens the connection.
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
            ' The CCDEx-named update connection (AlvaNor's part of this module) is used by the same code
            ' and is made by no other start-up.
            sqlConnCCDExOdbcUpdate = New Odbc.OdbcConnection("DSN=" & pDSNName.Trim & ";uid=" & pUserId.Trim & _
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
            ' CurDir is read at the moment of failure, so the log is written to whatever the
            ' process's current directory is then, which need not be the program's folder.
            UpdateLog("Error StartConEvviTixOdbc " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try

    End Sub


    ''' <summary>
    ''' Takes no arguments and reads only the module's TDE settings. Its empty Catch means a failure
    ''' stops the remaining assignments without any log entry. Fields already set keep their new
    ''' objects, and the rest keep their previous ones.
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

        ' Both paths reach this same constant return, so the result never tells the caller whether
        ' the connections were built.
        Return ""
    End Function

    ''' <summary>
    ''' The three parameters are not read. The first eight connections come from the MchWay settings
    ''' and the last five from the Pixel settings. With no Try block, an exception such as a Nothing
    ''' setting failing on Trim reaches the caller and leaves the later fields untouched.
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

        ' Assigned only by this routine.
        sqlConnEvviTixOdbcsttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                    ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")


        sqlConnOdbcEvviTixDtlsttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                   ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")
        ' Last of the MchWay-based fields. The routine switches to the Pixel DSN, user and
        ' password after this one.
        sqlConnMchWayOdbcEvviTixSttus = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                  ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcSrc = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcSrc2 = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")
        ' Along with sqlConnEvviTixOdbcSrcsttus and sqlConnOdbcEvviTixHdr, this field is built
        ' from the Pixel settings by this routine alone.
        sqlConnPixelOdbc = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnEvviTixOdbcSrcsttus = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")

        sqlConnOdbcEvviTixHdr = New Odbc.OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim & ";uid=" & mstrPixelDatabaseUID.Trim & _
                                                          ";pwd=" & mstrPixelDatabasePWD.Trim & ";")
        Return ""
    End Function


    ''' <summary>
    ''' Uses Windows integrated security (SSPI), so no user or password goes into the string. For
    ''' example, "srv", "Tix" and "PC1" give "workstation id=PC1;packet size=4096;integrated
    ''' security=SSPI;data source=srv;persist security info=False;initial catalog=Tix". The database
    ''' goes through VB's Trim function, which turns Nothing into an empty string. The server and
    ''' workstation use the String.Trim method, which throws on Nothing, and with no Try block that
    ''' exception reaches the caller.
    ''' </summary>
    Public Function StartConEvviTix(ByVal icdServidor As String, ByVal icdDataBase As String, ByVal icdWorkStation As String)

        sqlConnEvviTix = New SqlClient.SqlConnection("workstation id=" & icdWorkStation.Trim _
                                                          & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim _
                                                           & ";persist security info=False;initial catalog=" & Trim(icdDataBase))

        ' The three SQL Server connections share one string but are distinct objects, so each can
        ' be opened and used independently.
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
        ' After this routine runs later than StartConEvviTixOdbc, Update and Update2 use the
        ' MchWay DSN, while Update0, Update1 and Update3 to Update9 keep the DSN that
        ' StartConEvviTixOdbc was given. Calling the routines in the other order leaves all of
        ' them on that DSN.
        sqlConnEvviTixOdbcUpdate2 = New Odbc.OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim & ";uid=" & mstrMchWayDatabaseUID.Trim & _
                                                            ";pwd=" & mstrMchWayDatabasePWD.Trim & ";")


        Return ""
    End Function


End Module
