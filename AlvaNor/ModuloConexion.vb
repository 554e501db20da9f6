' Holds the program's shared database connections as public module fields and the routines that
' build them from connection strings. Most routines only construct SqlConnection objects that use
' Windows integrated security, or OdbcConnection objects built from a DSN, user and password,
' without opening them, so callers open and close the shared fields themselves. Several fields are
' assigned by more than one routine, among them sqlConnDefault, sqlConnCCDExOdbc and
' sqlConnCCDExOdbcSrc, so whichever routine runs last decides which server those fields point to.
' IniciarConexionesDinamicas fills the sqlConexion array from a table and tests each entry, while
' IniciarConDefaultTemp and IniciarConnServidor return a new connection to the caller instead of
' storing it.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Data.Odbc

Module ModuloConexion

    'Conexiones definidas en modalidad estática.
    Public sqlConnDefault As SqlConnection
    ''' <summary>
    ''' The SqlConnection fields here are filled by StartConCCDEx, IniciarConDefault and
    ''' IniciarConNormalSI, and hold Nothing until one of those runs.
    ''' </summary>
    Public sqlConnCCDEx As SqlConnection
    Public sqlConnCCDExMod As SqlConnection
    ''' <summary>
    ''' The ODBC fields are filled by StartConCCDExOdbc, StartConCCDExOdbcOld and
    ''' StartConCCDExOdbcUpdate; each gets its own object, so one can stay open with an active
    ''' reader while another runs a separate command.
    ''' </summary>
    Public sqlConnCCDExOdbc As OdbcConnection
    Public sqlConnCCDExOdbcUpdate As OdbcConnection
    Public sqlConnCCDExOdbcUpdate2 As OdbcConnection
    Public sqlConnMchWayOdbcCCDEx As OdbcConnection
    Public sqlConnMchWayOdbcCCDExSttus As OdbcConnection
    Public sqlConncnConCallCenterDEx As OdbcConnection
    Public sqlConncnConCCDEx As OdbcConnection
    Public sqlConncnConCCDExStatus As OdbcConnection
    Public sqlConncnConCCDEx2 As OdbcConnection
    Public sqlConncnConCCDEx3 As OdbcConnection
    Public sqlConncnConCCDEx4 As OdbcConnection
    Public sqlConncnConCCDEx5 As OdbcConnection
    Public sqlConncnConCCDEx6 As OdbcConnection
    Public sqlConncnConCCDEx7 As OdbcConnection
    Public sqlConncnConCCDEx8 As OdbcConnection
    Public sqlConncnConCCDExStatusTick1 As OdbcConnection
    Public sqlConncnConCCDExStatusTick2 As OdbcConnection
    Public sqlConnMchWayOdbcDefault As OdbcConnection
    Public sqlConnMchWayOdbcResponse As OdbcConnection
    Public sqlConnMchWayOdbcMod As OdbcConnection
    Public sqlConnCCDExOdbcSrc As OdbcConnection
    Public sqlConnPixelOdbc As OdbcConnection
    Public sqlConnCCDExOdbcSrc2 As OdbcConnection
    Public sqlConnCCDExOdbcSrc3 As OdbcConnection
    Public sqlConnCCDExOdbcSrc4 As OdbcConnection
    Public sqlConnCCDExOdbcSrcsttus As OdbcConnection
    Public sqlConnOdbcCCDExHdr As OdbcConnection
    Public sqlConnCCDExOdbcsttus As OdbcConnection
    Public sqlConnOdbcCCDExDtl As OdbcConnection
    Public sqlConnOdbcCCDExDtlsttus As OdbcConnection
    Public sqlConnDefaultII As SqlConnection
    Public sqlConnNormalSI As SqlConnection
    Public sqlConnNormalSM As SqlConnection

    Public sqlConnDynamicsViews As SqlConnection
    Public sqlConnDynamicsViewsII As SqlConnection



    Public OledbTestConnection As OleDbConnection

    Public OledbConnCCDEx1 As OleDbConnection
    Public OledbConnCCDEx2 As OleDbConnection
    Public OledbConnCCDEx3 As OleDbConnection
    Public OledbConnCCDEx4 As OleDbConnection
    Public OledbConnCCDEx5 As OleDbConnection
    Public OledbConnCCDEx6 As OleDbConnection
    Public OledbConnCCDEx7 As OleDbConnection
    Public OledbConnCCDEx8 As OleDbConnection
    Public OledbConnCCDEx4Sttus As OleDbConnection
    Public OledbConnCCDEx4SttusTick1 As OleDbConnection
    Public OledbConnCCDEx4SttusTick2 As OleDbConnection
    Public OledbConnCCDEx4Query1 As OleDbConnection
    Public OledbConnCCDEx4Query2 As OleDbConnection

    Dim vstrGpServer As String

    ''' <summary>
    ''' Declared with upper bound 25, so valid slots are 0 to 25 (26 in all);
    ''' IniciarConexionesDinamicas stores a connection at the slot given by each row's "indice"
    ''' column.
    ''' </summary>
    Public sqlConexion(25) As SqlConnection
    Public varNumeroControlConexiones As Integer = 0
    Public intIndiceConexion As Integer = 0
    Public dtConexionesDinamicas As New DataTable
    Public xForm(200) As Form
    Public xFormTitle(200) As String

    ''' <summary>
    ''' Builds nineteen ODBC connections that all get the same string made from the trimmed
    ''' arguments, for example DSN " D1 ", user "u", password "p" gives "DSN=D1;uid=u;pwd=p;".
    ''' Nothing is opened here. Any object already held by one of these fields is replaced without
    ''' being closed.
    ''' </summary>
    Public Sub StartConCCDExOdbc(ByVal pDSNName As String, ByVal pUserId As String, ByVal pUserPwd As String)
        Try
            ' A Nothing argument makes this first Trim throw, so no field is replaced and the only
            ' effect is a line appended through UpdateLog to Logfile.txt in the current directory.
            sqlConncnConCallCenterDEx = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDExStatus = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx2 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx3 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx4 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx5 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx6 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx7 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDEx8 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnOdbcCCDExDtl = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnOdbcCCDExDtlsttus = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")

            sqlConnCCDExOdbc = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDExStatusTick1 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConncnConCCDExStatusTick2 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnCCDExOdbcSrc = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnCCDExOdbcSrc2 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnCCDExOdbcSrc3 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
            sqlConnCCDExOdbcSrc4 = New OdbcConnection("DSN=" & pDSNName.Trim() & ";uid=" & pUserId.Trim() & ";pwd=" & pUserPwd.Trim() & ";")
        Catch ex As Exception
            UpdateLog("Error StartConCCDExOdbc " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' The connection strings come from the module-level mstrMchWay* and mstrPixel* values, not
    ''' from the parameters, so those values must be set before the call. This routine overwrites
    ''' sqlConnCCDExOdbc, sqlConnCCDExOdbcSrc, sqlConnCCDExOdbcSrc2 and sqlConnOdbcCCDExDtlsttus,
    ''' which StartConCCDExOdbc also assigns, so the routine called later decides their target.
    ''' </summary>
    Public Function StartConCCDExOdbcOld(ByVal pDSNName As String, ByVal pUserId As String, ByVal pUserPwd As String)

        ' The first group uses the MchWay DSN and credentials.
        sqlConnMchWayOdbcCCDEx = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnMchWayOdbcDefault = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnMchWayOdbcResponse = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnMchWayOdbcMod = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")

        sqlConnCCDExOdbc = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnCCDExOdbcsttus = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnOdbcCCDExDtlsttus = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")

        sqlConnMchWayOdbcCCDExSttus = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")

        ' From here on the fields use the Pixel DSN and credentials, so the Src fields point to a
        ' different data source than the fields above.
        sqlConnCCDExOdbcSrc = New OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim() & ";uid=" & mstrPixelDatabaseUID.Trim() & ";pwd=" & mstrPixelDatabasePWD.Trim() & ";")
        sqlConnCCDExOdbcSrc2 = New OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim() & ";uid=" & mstrPixelDatabaseUID.Trim() & ";pwd=" & mstrPixelDatabasePWD.Trim() & ";")
        sqlConnPixelOdbc = New OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim() & ";uid=" & mstrPixelDatabaseUID.Trim() & ";pwd=" & mstrPixelDatabasePWD.Trim() & ";")

        sqlConnCCDExOdbcSrcsttus = New OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim() & ";uid=" & mstrPixelDatabaseUID.Trim() & ";pwd=" & mstrPixelDatabasePWD.Trim() & ";")
        sqlConnOdbcCCDExHdr = New OdbcConnection("DSN=" & mstrPixelSQLODBCDSN.Trim() & ";uid=" & mstrPixelDatabaseUID.Trim() & ";pwd=" & mstrPixelDatabasePWD.Trim() & ";")


        ' The return value is always an empty string and carries no status; there is no Try block,
        ' so a Nothing module value throws to the caller.
        Return ""
    End Function

    Public Function IniciarFormularios(ByVal varFormulario As String)
        Return 0
    End Function

    Public Function MensajeTaskBar3(ByVal varTitulo As String, ByVal varTexto As String, ByVal varTipo As Type)
        Return 0
    End Function

    Public Function MensajeTaskBar2(ByVal varTitulo As String, ByVal varTexto As String, ByVal varTipo As Type)
        Return 0
    End Function

    Public Function IniciarConGp(ByVal icdWorkStation As String)
        Return ""
    End Function

    Public Function IniciarConNormalSI()

        ' Server names, workstation id and catalogs are fixed literals; nothing in the call
        ' changes where these two connections point.
        sqlConnNormalSI = New SqlConnection("workstation id=ESTACION01;packet size=4096;integrated security=SSPI;data source=" & "PROXY" & ";persist security info=False;initial catalog=Master")
        sqlConnNormalSM = New SqlConnection("workstation id=ESTACION01;packet size=4096;integrated security=SSPI;data source=" & "SERVERSM" & ";persist security info=False;initial catalog=dbNorsaNex")

        Return ""
    End Function

    ''' <summary>
    ''' Both given servers use the dbNorsaNex catalog. The two Dynamics connections always go to the
    ''' SRVSI3\GP instance, whatever servers are passed, and take only the workstation id from the
    ''' arguments.
    ''' </summary>
    Public Function IniciarConDefault(ByVal icdServidor As String, ByVal icdServidorII As String, ByVal icdWorkStation As String)

        ' Trim is called on every argument without a Try block, so a Nothing server or workstation
        ' raises an exception to the caller before any field is changed. sqlConnDefault is also
        ' assigned by StartConCCDEx, and the later call wins.
        sqlConnDefault = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=dbNorsaNex")
        sqlConnDefaultII = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidorII.Trim() & ";persist security info=False;initial catalog=dbNorsaNex")

        ' Same instance for both connections, different catalogs: talvoro here and dynamics on
        ' the next line.
        sqlConnDynamicsViews = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & "SRVSI3\GP" & ";persist security info=False;initial catalog=talvoro")
        sqlConnDynamicsViewsII = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & "SRVSI3\GP" & ";persist security info=False;initial catalog=dynamics")

        Return ""
    End Function

    ''' <summary>
    ''' All three fields get identical strings but separate objects, so they can be opened at the
    ''' same time. Calling this replaces the sqlConnDefault set by IniciarConDefault with one
    ''' pointing to the catalog given here.
    ''' </summary>
    Public Function StartConCCDEx(ByVal icdServidor As String, ByVal icdDataBase As String, ByVal icdWorkStation As String)

        ' The server and workstation use the String.Trim method, which throws on Nothing, while
        ' the database name goes through the Visual Basic Trim function.
        sqlConnCCDEx = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=" & Trim(icdDataBase))
        sqlConnDefault = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=" & Trim(icdDataBase))
        sqlConnCCDExMod = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=" & Trim(icdDataBase))

        Return ""
    End Function

    ''' <summary>
    ''' The three parameters are not read; both connections use the MchWay DSN and credentials held
    ''' at module level, just like the first group in StartConCCDExOdbcOld.
    ''' </summary>
    Public Function StartConCCDExOdbcUpdate(ByVal icdServidor As String, ByVal icdDataBase As String, ByVal icdWorkStation As String)

        sqlConnCCDExOdbcUpdate = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")
        sqlConnCCDExOdbcUpdate2 = New OdbcConnection("DSN=" & mstrMchWaySQLODBCDSN.Trim() & ";uid=" & mstrMchWayDatabaseUID.Trim() & ";pwd=" & mstrMchWayDatabasePWD.Trim() & ";")

        Return ""
    End Function

    ''' <summary>
    ''' Updates the "Conected" column of the given table in place, so the caller sees which servers
    ''' answered once the loop ends. The table needs the columns "svr", "indice" and "Conected".
    ''' </summary>
    Public Function IniciarConexionesDinamicas(ByVal idcDataTable As DataTable, ByVal idcWorkStation As String)
        Dim vntIndex As Integer = 0
        Dim vdtDataRow As DataRow
        Dim vsrvString As String = ""

        Try
            For Each vdtDataRow In idcDataTable.Rows
                ' A DBNull in "svr" or "indice" makes this conversion throw outside the inner Try,
                ' so the outer Catch shows a message and the remaining rows are skipped.
                vsrvString = vdtDataRow("svr")
                vntIndex = vdtDataRow("indice")

                Try
                    ' An "indice" outside 0 to 25 throws here, which the inner Catch turns into a
                    ' "Conected" value of 0 for that row. Duplicate indices overwrite the slot, so
                    ' rows (3, "A") then (3, "B") leave slot 3 pointing to B.
                    sqlConexion(vntIndex) = New SqlConnection("workstation id=" & idcWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & vsrvString.Trim & ";persist security info=False;initial catalog=dbNorsaNex")
                    ' The flag is set before the test. If Open fails, the Catch below resets it to
                    ' 0, so the row ends as 1 only when Open succeeded.
                    vdtDataRow("Conected") = 1
                    sqlConexion(vntIndex).Open()
                    ' Closed right after the test so the array keeps a ready but closed connection
                    ' for later use; with pooling the physical link may stay in the pool.
                    sqlConexion(vntIndex).Close()
                Catch ex As Exception
                    vdtDataRow("Conected") = 0
                End Try
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message + " Errores ")
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' icdTipo chooses the server: 1 uses icdServidor, 2 uses icdServidorII, and any other value
    ''' returns Nothing, so callers must check the result. Only the chosen server argument is
    ''' trimmed, so the other may be Nothing.
    ''' </summary>
    Public Function IniciarConDefaultTemp(ByVal icdServidor As String, ByVal icdServidorII As String, ByVal icdWorkStation As String, ByVal icdTipo As Integer) As SqlConnection
        Dim vsrvConnection As SqlConnection = Nothing

        If (icdTipo = 1) Then
            vsrvConnection = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=dbNorsaNex")
        ElseIf (icdTipo = 2) Then
            vsrvConnection = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidorII.Trim() & ";persist security info=False;initial catalog=dbNorsaNex")
        End If

        Return vsrvConnection
    End Function

    ''' <summary>
    ''' Builds the same string as IniciarConDefaultTemp with icdTipo 1, but always returns a new,
    ''' unopened object that is not stored anywhere; the caller owns it and must close it.
    ''' </summary>
    Public Function IniciarConnServidor(ByVal icdServidor As String, ByVal icdWorkStation As String) As SqlConnection
        Dim vsrvConnection As SqlConnection

        vsrvConnection = New SqlConnection("workstation id=" & icdWorkStation.Trim() & ";packet size=4096;integrated security=SSPI;data source=" & icdServidor.Trim() & ";persist security info=False;initial catalog=dbNorsaNex")

        Return vsrvConnection
    End Function

    Public Function IniciarConExtraSI(ByVal iceServidor As String)
        Return ""
    End Function

    Public Sub IniciarObjetosConsultas()
        Dim ix As Integer

        For ix = 1 To 100
            Dim Xset(ix) As DataSet
            Dim varAdapter As DataTable()
            Dim dv(ix) As DataView
            Dim dt(ix) As DataTable
        Next


    End Sub

End Module
