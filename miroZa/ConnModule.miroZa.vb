''' <summary>
''' The rest of ConnModule (AlvaNor): the time and date helpers and the station's status row that the
''' agent desktop (and the desk phone, DEx2Phone) call.
''' </summary>
Partial Module ConnModule

    ''' <summary>
    ''' Time from pStart to pEnd as "HH:mm:ss"; callers read it back with CDate, Hour, Minute and
    ''' Second.
    ''' </summary>
    Public Function ElapsedTimeMS(ByVal pStart As Date, ByVal pEnd As Date) As String
        ' Duration() makes the span positive, so swapped arguments give the same text. Adding it
        ' to Date.MinValue and formatting with "HH" keeps only the time of day, so a span of 25 h
        ' 3 m comes out as "01:03:00", not "25:03:00".
        Return Date.MinValue.Add(pEnd.Subtract(pStart).Duration()).ToString("HH:mm:ss")
    End Function

    ''' <summary>
    ''' Amount earned from pStart to pEnd at pPricePerHour: the hourly price as a per-second rate
    ''' times the seconds.
    ''' </summary>
    Public Function ElapsedTimeInSecondsAmount(ByVal pStart As Date, ByVal pEnd As Date, ByVal pPricePerHour As Double) As Double
        ' The hourly price divided by 3600 gives a per-second rate, which is multiplied by the
        ' whole seconds of the positive span. For example, 90 minutes at 12 per hour is 12 / 3600
        ' × 5400 = 18.
        Return CDbl(pPricePerHour / 3600) * pEnd.Subtract(pStart).Duration().TotalSeconds
    End Function

    ''' <summary>
    ''' The date as the dt columns hold it, "yyyyMMdd" (the same text the stored-procedure path
    ''' sends).
    ''' </summary>
    Public Function FormatDateInUse(ByVal pDate As Date) As String
        ' Eight digits with no separators: four for the year, then two for the month and two for
        ' the day, both zero-padded.
        Return pDate.ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' The answering machine's message folder under pPath, made when it is missing. The three
    ''' appends nest the folder each time, so "D:\Rec" becomes "D:\Rec\NOSTATION\NOAGENT\MESSAGES".
    ''' A second call with that result would nest the three names again.
    ''' </summary>
    Public Function AnswerMessagesFolder(ByVal pPath As String) As String
        ' Trim strips only surrounding whitespace from the incoming path before each name is
        ' appended.
        pPath = pPath.Trim() + "\NOSTATION"
        pPath = pPath.Trim() + "\NOAGENT"
        pPath = pPath.Trim() + "\MESSAGES"

        ' CreateDirectory also makes any missing parent folders. A failure to create is swallowed,
        ' so the caller gets the path whether or not the folder now exists.
        If Not IO.Directory.Exists(pPath) Then
            Try
                IO.Directory.CreateDirectory(pPath)

            Catch exVoIpSip As System.Exception

            End Try
        End If
        Return pPath
    End Function

    ''' <summary>
    ''' Keeps one row per monitoring host name in dtLmSttn70101, updated if present and inserted if
    ''' not. Both database paths follow this check-then-write order. sshSipUser is the desk's SIP user
    ''' (its extension, usrExt).
    ''' </summary>
    Public Sub SetearStationHostName(ByVal sshStation As String, ByVal sshAgentName As String, ByVal sshSipUser As String)
        ' A blank monitoring host name leaves the table untouched, since it is the key of the row.
        If CCDExVariables.varStrStationHostNameMonitoring.Trim = "" Then
            Exit Sub
        End If
        Dim ufkAHostname As Boolean = False
        Dim ufhCallType As String = ""
        Dim ufhNumberCall As String = ""
        Dim ufnTransferId As Integer = 0
        Dim ufcallDaModDt As String = ""
        Dim ufstrCadenaCompara As String = ""
        Dim i As Integer = 0
        Dim writeTableDb As Boolean = False
        Dim readOledbrec As OleDb.OleDbDataReader
        Dim readOdbcrec As Odbc.OdbcDataReader
        Dim strsqlStringOle As String = ""
        Dim sqlString As String = ""
        ' The stored procedures are used only when both settings equal 1. Every other combination
        ' goes to the OLE DB branch, which builds SQL text.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' ODBC call-escape syntax. The single ? is filled from the parameter added below.
            sqlString = "{call spGetSQLSttnHstnmdtLmSttn70101 (?)}"
            Dim sqlComm As New Odbc.OdbcCommand(sqlString, sqlConnCCDExOdbc)
            sqlComm.CommandType = CommandType.StoredProcedure
            Try
                Dim myparam1 As Odbc.OdbcParameter = sqlComm.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                myparam1.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
            Catch ex As Exception
                ' If the parameter can't be built, the method logs, closes the shared connection
                ' and leaves before anything is read or written.
                WriteLogFilesACD("logsec.log", "Error 3001, Creating parameter verify licensed. Please Contact your system manager." + ex.Message)
                sqlConnCCDExOdbc.Close()
                Exit Sub
            End Try

            'Making the connection and executing the query

            Try
                ' The shared module connection is opened for each step and closed after it. If it
                ' is already open on entry, Open throws, and the catch below logs and exits.
                sqlConnCCDExOdbc.Open()
                readOdbcrec = sqlComm.ExecuteReader
                i = 3
                ' Only HasRows is used: any matching row means update, none means insert. The
                ' row's contents are never read.
                If readOdbcrec.HasRows Then
                    writeTableDb = True
                Else
                    writeTableDb = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." & ex.Message)
                sqlConnCCDExOdbc.Close()
                sqlComm.Dispose()
                Exit Sub
            End Try

            sqlComm.Dispose()
            sqlConnCCDExOdbc.Close()


            ' Both procedures take twelve placeholders. ODBC binds by position, so the parameters
            ' below must be added in exactly this order, and their names are only labels.
            If writeTableDb Then
                sqlString = "{call spUpdateSQLSttnHstnmdtLmSttn70101 (?,?,?,?,?,?,?,?,?,?,?,?)}"
            Else
                sqlString = "{call spInsertSQLSttnHstnmdtLmSttn70101 (?,?,?,?,?,?,?,?,?,?,?,?)}"
            End If

            Dim sqlComm1 As New Odbc.OdbcCommand(sqlString, sqlConnCCDExOdbc)

            Try

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@hstnm", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@hstnm").Value = CCDExVariables.varStrStationHostNameMonitoring.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@cab", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@cab").Value = sshStation.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@slsmId", Odbc.OdbcType.NText, 6))
                sqlComm1.Parameters("@slsmId").Value = CCDExVariables.varSalesmanId.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@slsmn", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@slsmn").Value = sshAgentName.Trim

                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@dt", Odbc.OdbcType.NText, 8))
                ' The stamps are taken from Now at the moment the row is written.
                sqlComm1.Parameters("@dt").Value = Now.ToString("yyyyMMdd")
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@tM", Odbc.OdbcType.NText, 8))
                ' "HH" is the 24-hour hour, so morning and afternoon times with the same clock
                ' reading are stored apart.
                sqlComm1.Parameters("@tM").Value = Now.ToString("HH:mm:ss")
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@IpAddr", Odbc.OdbcType.NText, 40))
                sqlComm1.Parameters("@IpAddr").Value = CCDExVariables.vstrLocalIpAddressHostName.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@MnPort", Odbc.OdbcType.NText, 10))
                sqlComm1.Parameters("@MnPort").Value = CCDExVariables.m_gintInitListenerPort.ToString.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@MnIpAddr", Odbc.OdbcType.NText, 40))
                sqlComm1.Parameters("@MnIpAddr").Value = CCDExVariables.m_gintInitListenerPort.ToString.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@GrpNm", Odbc.OdbcType.NText, 80))
                sqlComm1.Parameters("@GrpNm").Value = CCDExVariables.gvarDialerCampaignSelected.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@usrExt", Odbc.OdbcType.NText, 20))
                sqlComm1.Parameters("@usrExt").Value = sshSipUser.Trim
                sqlComm1.Parameters.Add(New Odbc.OdbcParameter("@usrtp", Odbc.OdbcType.NText, 60))
                sqlComm1.Parameters("@usrtp").Value = CCDExVariables.m_varStrUserTypeLoginccd.Trim

            Catch ex As Exception
                ' A failure while adding parameters is logged, but execution still goes on to the
                ' execute below.
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message)


            End Try

            'Making the connection and executing the query
            Try
                sqlConnCCDExOdbc.Open()
                ' The affected-row count is not checked.
                Dim updateReader As Integer = sqlComm1.ExecuteNonQuery()
                sqlConnCCDExOdbc.Close()
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
            End Try

        Else
            sqlString = "Select * from dtLmSttn70101 Where hstnm = ?"
            Try
                ' Each call replaces the module's OLE DB connection with a new one built from the
                ' configured connection string.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim cmdOledb As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            cmdOledb.CommandType = CommandType.Text
            ' OLE DB parameters are positional. The "?" name does not matter, only the order they
            ' are added in.
            cmdOledb.Parameters.AddWithValue("?", CCDExVariables.varStrStationHostNameMonitoring.Trim)
            'Making the connection and executing the query
            Try
                OledbConnCCDEx1.Open()
                readOledbrec = cmdOledb.ExecuteReader
                i = 3
                If readOledbrec.HasRows Then
                    writeTableDb = True
                Else
                    writeTableDb = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logerr2.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message)
                ' A failed lookup closes the connection and exits before any update or insert.
                OledbConnCCDEx1.Close()
                cmdOledb.Dispose()
                Exit Sub
            End Try
            cmdOledb.Dispose()
            OledbConnCCDEx1.Close()
            ' The values are collected in placeholder order so that one loop can bind them to
            ' whichever statement was chosen.
            Dim oleValues As New List(Of String)
            If writeTableDb Then
                ' An update changes only slsmn, IpAddr and GrpNm (mnIpAddr is set by the literal
                ' in the SQL text), keyed by hstnm. The other columns keep the values from the
                ' first insert. The values below follow the order agent name, IP, campaign, host
                ' name.
                sqlString = "Update dtLmSttn70101 set " + "slsmn = ?, " & _
                    "IpAddr = ?, mnIpAddr = '" & _
                    "" + "', GrpNm = ? where hstnm = ?"
                oleValues.AddRange(New String() {Trim(sshAgentName), _
                    Trim(CCDExVariables.vstrLocalIpAddressHostName), _
                    Trim(CCDExVariables.gvarDialerCampaignSelected), _
                    Trim(CCDExVariables.varStrStationHostNameMonitoring)})
            Else
                ' The twelve columns are listed here in the same order as the values added below.
                ' This order is not the order of the stored-procedure parameters.
                sqlString = "Insert into dtLmSttn70101 (" & _
                        "cab , hstnm,slsmid, slsmn, dt, tM, IpAddr,MnPort,MnIpAddr,usrExt,GrpNm,usrtp ) values (" & _
                        "?,?,?,?,?,?,?,?,?,?,?,?)"
                ' Here dt is sent as month/day/year text formatted with the invariant culture, and
                ' tM as 24-hour time.
                oleValues.AddRange(New String() {Trim(sshStation), _
                        Trim(CCDExVariables.varStrStationHostNameMonitoring), _
                        CCDExVariables.varSalesmanId.Trim, _
                        Trim(sshAgentName), _
                        Now.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture), _
                        Now.ToString("HH:mm:ss"), _
                        Trim(CCDExVariables.vstrLocalIpAddressHostName), _
                        CCDExVariables.m_gintInitListenerPort.ToString.Trim, _
                        CCDExVariables.m_gintInitListenerPort.ToString.Trim, _
                        sshSipUser.Trim, _
                        CCDExVariables.gvarDialerCampaignSelected.Trim, _
                        CCDExVariables.m_varStrUserTypeLoginccd.Trim})
            End If
            Dim cmdOledbA As New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
            cmdOledbA.CommandType = CommandType.Text
            ' Each value is added as a string parameter in list order, so the list must match the
            ' statement's placeholders one for one.
            For Each oleValue As String In oleValues
                cmdOledbA.Parameters.AddWithValue("?", oleValue)
            Next
            'Making the connection and executing the query
            Try
                OledbConnCCDEx1.Open()
                ' As in the ODBC branch, the row count is ignored. A failure is logged and the
                ' connection and command are released.
                Dim iupdatedReaderA As Integer = cmdOledbA.ExecuteNonQuery()
                OledbConnCCDEx1.Close()
            Catch ex2 As Exception
                WriteLogFilesACD("logerr2.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex2.Message)
                OledbConnCCDEx1.Close()
                cmdOledbA.Dispose()
            End Try
        End If
    End Sub

End Module
