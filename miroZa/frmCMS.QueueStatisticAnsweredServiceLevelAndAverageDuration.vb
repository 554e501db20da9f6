' Computes two queue statistics for the form over a date range with an optional hour window. The
' first is a count of call rows whose svcslvl is below svcslvlcfg. The second is the average call
' duration in seconds. Each function chooses its path from two module-level flags. When both equal
' 1, it runs a stored procedure on the shared ODBC connection sqlConnCCDExOdbcUpdate. Otherwise it
' builds an Access-syntax WHERE clause for dtLmCRQu70112 and reads it through a new OleDb
' connection held in the form field OledbConnCCDEx1. Both functions open and close their
' connection within the call, and a read error leaves them returning what they had gathered so
' far, which is 0 when nothing was read.
Imports System.Object
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Threading.Thread
Imports System.Media
Imports System.DateTime
Imports System.Int32
Imports NAudio.Wave
Imports VB = Microsoft.VisualBasic

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region "searechassociatedId"
    ''' <summary>
    ''' Returns a row count. With both flags at 1 it takes column 0 of the last row the
    ''' service-level procedure returns. Otherwise it counts rows in the period with svcslvl &lt;
    ''' svcslvlcfg, optionally narrowed to one status and one queue, where an empty or blank value
    ''' drops that filter. pExcludeLast changes the query only when vboolTimeEnable is False.
    ''' </summary>
    Public Function FindQueueStatisticValueAnsweredServicesLevel(ByVal pDateStart As Date, ByVal pdateEnd As Date, ByVal pstatus1 As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, ByVal vboolTimeEnable As Boolean) As Long
        ' intStatus marks how far the method got, and it is appended to the stbStatus error text:
        ' 4 points at execute or read, and 40 at the closing steps.
        Dim intStatus As Integer = 1
        Dim vstrdtini As String
        Dim vstrdtfin As String
        Dim vstrCmd2 As String
        Dim OleDbReader2 As OleDbDataReader
        Dim OdbcreaderStatisticValue As Odbc.OdbcDataReader
        Dim vstrBYDay As String
        Dim vstrBYDay1 As String
        Dim vstrBYDay2 As String
        Dim vlngCNT6 As Long
        Dim vstrSQLQuery As String
        Dim vstrWhere As String

        vstrBYDay1 = ""
        vstrWhere = ""
        vstrBYDay = ""
        vstrdtini = pDateStart
        vstrdtfin = pdateEnd
        vstrWhere = " where "
        Dim vintConHora As Integer
        ' vintConHora is sent as @UseTm: 1 when vboolTimeEnable is True, otherwise 0. The time
        ' strings @tmIni and @tmFin are sent in both cases.
        vintConHora = 0

        If vboolTimeEnable Then
            vintConHora = 1
        End If


        vstrdtini = pDateStart
        vstrdtfin = pdateEnd

        vstrBYDay2 = ""

        intStatus = 20
        ' Both module flags must be 1 for the stored-procedure path. Any other combination goes to
        ' the Access branch at the outer Else.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                ' In the ODBC call escape, the seven ? markers bind by position in the order the
                ' parameters are added below, not by their @ names. Adding, removing or reordering
                ' a parameter must match the procedure's own order.
                vstrCmd2 = "{call spGetSQLCallRecordeddtLmCRQu70112QStatisticsSrvsLvl (?,?,?,?,?,?,?)}"

                vlngCNT6 = 0
                Dim SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom As New Odbc.OdbcCommand(vstrCmd2, ModuloConexion.sqlConnCCDExOdbcUpdate)
                Dim vSqlParam As Odbc.OdbcParameter
                SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.CommandType = CommandType.StoredProcedure
                Try
                    ' Each date is split into an 8-character yyyyMMdd string and, further down, an
                    ' HH:mm:ss time string. For example, a start at 08:30 gives @tmIni "08:30:00".
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@dt1", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pDateStart.ToString("yyyyMMdd")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@dt2", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pdateEnd.ToString("yyyyMMdd")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                    vSqlParam.Value = pstatus1.Trim
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                    vSqlParam.Value = pQueueSelected.Trim
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pDateStart.ToString("HH:mm:ss")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pdateEnd.ToString("HH:mm:ss")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@UseTm", Odbc.OdbcType.Int)
                    vSqlParam.Value = vintConHora
                Catch ex As Exception
                    ' Any failure while building parameters lands here, such as Trim on a Nothing
                    ' status or queue. Exit Function then returns the default 0 without opening
                    ' the connection or writing to stbStatus.
                    SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Dispose()
                    Exit Function
                End Try
                ' The shared connection must be closed on entry, because opening an already open
                ' connection throws. An error in Open or ExecuteReader is shown in the status bar
                ' and closes the connection.
                Try
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Open()

                    intStatus = 4
                    OdbcreaderStatisticValue = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.ExecuteReader
                    ' Every row is read, but only column 0 of the last row is kept. A DBNull
                    ' converts to an empty string and gives 0, while a non-numeric value fails the
                    ' implicit Long conversion and goes to the catch.
                    If OdbcreaderStatisticValue.HasRows Then
                        While OdbcreaderStatisticValue.Read
                            If Not String.IsNullOrEmpty(OdbcreaderStatisticValue(0).ToString) Then
                                vlngCNT6 = OdbcreaderStatisticValue(0)
                            Else
                                vlngCNT6 = 0
                            End If
                        End While
                    End If
                    intStatus = 40
                    OdbcreaderStatisticValue.Close()
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Close()
                Catch exp As Exception
                    ' The error is reported only on the status bar. vlngCNT6 keeps whatever was
                    ' read before the failure, and that value is returned.
                    stbStatus.Text = "Error 19002, Trying to read orders to send. Please Contact your system manager." & exp.Message & intStatus
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Close()
                End Try
            Else
                ' The comparison uses the full date and time, so two different times on the same
                ' day take the range branch and not the single-day branch.
                If pDateStart <> pdateEnd Then
                    If Not pExcludeLast Then
                        If vboolTimeEnable Then
                            ' convert(nvarchar(8),dt,112) turns dt into fixed-width yyyyMMdd text,
                            ' so comparing it with the yyyyMMdd strings orders chronologically.
                            ' The hour filter compares whole hours only.
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                            vstrWhere = vstrSQLQuery
                        Else
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "
                            vstrWhere = vstrSQLQuery
                        End If
                    Else
                        If vboolTimeEnable Then
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                            vstrWhere = vstrSQLQuery
                        Else
                            ' Without hours, pExcludeLast changes the upper bound to <, which
                            ' drops the end day. With hours the range stays inclusive.
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "
                            vstrWhere = vstrSQLQuery
                        End If

                    End If
                Else
                    If vboolTimeEnable Then
                        ' For a single day with hours, only the hour of pDateStart is kept. For
                        ' example, a start at 14:05 keeps rows whose tm falls in hour 14.
                        vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "' and svcslvl < svcslvlcfg "
                        vstrWhere = vstrSQLQuery
                    Else
                        vstrWhere = vstrWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "
                    End If
                End If
                ' The ? markers are appended status first, then queue. This is the same order in
                ' which the values are added to the command, which ODBC needs because it binds by
                ' position.
                If pstatus1.Trim <> "" Then
                    vstrWhere = vstrWhere & " and ( sttus = ? )"
                End If
                If Not pQueueSelected.Trim = "" Then
                    vstrWhere = vstrWhere & " and grp = ?"
                End If
                intStatus = 3
                vstrBYDay = " Order by dt desc "
                intStatus = 4
                ' count(*) yields a single row, so the read loop below runs once.
                vstrCmd2 = "select count(*) from dtLmCRQu70112 " & vstrWhere
                vlngCNT6 = 0

                ' This query uses its own connection, sqlConnEvviTixOdbcUpdate4, separate from the
                ' one the stored procedure uses.
                Dim OdbcCmd1 As New Odbc.OdbcCommand(vstrCmd2, ModuloConexion.sqlConnEvviTixOdbcUpdate4)
                OdbcCmd1.CommandType = CommandType.Text
                Try
                    If pstatus1.Trim <> "" Then
                        ' The @ names are only labels, since the values bind to the ? markers in
                        ' the order they are added.
                        OdbcCmd1.Parameters.AddWithValue("@sttus", pstatus1.Trim)
                    End If
                    If Not pQueueSelected.Trim = "" Then
                        OdbcCmd1.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
                    End If
                Catch ex As Exception
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    OdbcCmd1.Dispose()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate4.Close()
                    Exit Function
                End Try
                Try
                    ModuloConexion.sqlConnEvviTixOdbcUpdate4.Open()
                    OdbcreaderStatisticValue = OdbcCmd1.ExecuteReader
                    If OdbcreaderStatisticValue.HasRows Then
                        While OdbcreaderStatisticValue.Read
                            If Not String.IsNullOrEmpty(OdbcreaderStatisticValue(0).ToString) Then
                                vlngCNT6 = OdbcreaderStatisticValue(0)
                            Else
                                vlngCNT6 = 0
                            End If
                        End While
                    End If
                    intStatus = 40
                    OdbcreaderStatisticValue.Close()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate4.Close()
                Catch ex As Exception
                    stbStatus.Text = "Error 19002, Trying to read orders to send. Please Contact your system manager." & ex.Message & intStatus
                    ModuloConexion.sqlConnEvviTixOdbcUpdate4.Close()
                End Try
            End If
        Else
            ' Access date literals use #MM/dd/yyyy#. The invariant culture keeps the month-first
            ' order and the slash separator whatever the machine's regional settings, and the time
            ' of day is not part of the literal.
            If pDateStart <> pdateEnd Then
                If Not pExcludeLast Then
                    If vboolTimeEnable Then
                        ' With hours enabled, the hour window applies to every day of the range,
                        ' not only the first and last. For example, 08:30 to 17:10 gives hour(tm)
                        ' >= 08 and hour(tm) <= 17, so a call at 17:45 counts and one at 07:59
                        ' does not.
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH") & " and svcslvl < svcslvlcfg "
                        vstrWhere = vstrSQLQuery
                    Else
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                        vstrWhere = vstrSQLQuery
                    End If
                Else
                    If vboolTimeEnable Then
                        ' With pExcludeLast and hours, the end day stays inclusive. The only
                        ' difference from the branch above is that the hours are written as quoted
                        ' text.
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                        vstrWhere = vstrSQLQuery
                    Else
                        ' Without hours, pExcludeLast makes the upper bound dt < end date. For
                        ' example, a range spanning three calendar days counts only the first two.
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                        vstrWhere = vstrSQLQuery
                    End If

                End If
            Else
                ' When start equals end, only that day is matched. With hours enabled, only
                ' pDateStart's hour is matched, because the end hour is never used here.
                If vboolTimeEnable Then
                    vstrSQLQuery = vstrWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "' and svcslvl < svcslvlcfg "
                    vstrWhere = vstrSQLQuery
                Else
                    vstrWhere = vstrWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                End If
            End If
            ' OleDb also binds ? markers by position, so the status marker must stay before the
            ' queue marker to match the AddWithValue order below.
            If pstatus1.Trim <> "" Then
                vstrWhere = vstrWhere & " and ( sttus = ? )"
            End If
            If Not pQueueSelected.Trim = "" Then
                vstrWhere = vstrWhere & " and grp = ?"
            End If
            intStatus = 3
            vstrBYDay = " Order by dt desc "
            intStatus = 4
            vstrCmd2 = "select count(*) from dtLmCRQu70112 " & vstrWhere
            vlngCNT6 = 0

            Try
                ' A new connection built from gStrConnectionStringDB1 replaces OledbConnCCDEx1 on
                ' each call. A construction error is written to logAcd.log with Err.Description
                ' and does not stop the method.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim OledbCmd1 As New OleDb.OleDbCommand(vstrCmd2, OledbConnCCDEx1)
            OledbCmd1.CommandType = CommandType.Text
            If pstatus1.Trim <> "" Then
                OledbCmd1.Parameters.AddWithValue("@sttus", pstatus1.Trim)
            End If
            If Not pQueueSelected.Trim = "" Then
                OledbCmd1.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
            End If
            ' In this branch an error in Open or the read is swallowed. The connection is closed,
            ' nothing is shown in stbStatus, and the count read so far, 0 if none, is returned.
            Try
                OledbConnCCDEx1.Open()
                OleDbReader2 = OledbCmd1.ExecuteReader
                intStatus = 4
                If OleDbReader2.HasRows Then
                    While OleDbReader2.Read
                        If Not String.IsNullOrEmpty(OleDbReader2(0).ToString) Then
                            vlngCNT6 = OleDbReader2(0)
                        Else
                            vlngCNT6 = 0
                        End If
                    End While
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
            End Try
        End If
        ' The result is whichever count the branch that ran left in vlngCNT6, or 0 if no row was
        ' read.
        Return vlngCNT6
    End Function
    Public Function FindQueueStatisticPromDurMidSeconds(ByVal pDateStart As Date, ByVal pdateEnd As Date, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, ByVal vboolTimeEnable As Boolean) As Long
        Dim intStatus As Integer = 1
        ' pSecondsAnswered holds one row's duration, STimeIniCall the running total starting at 0,
        ' and vlngCounter the number of rows added to that total. Together they form the average
        ' at the end.
        Dim pSecondsAnswered As Long
        Dim STimeIniCall As Long
        Dim vstrBYDay1 As String
        Dim vstrBYDay3 As String
        Dim vstrdtini1 As String
        Dim vstrdtfin1 As String
        Dim vstrCmd21 As String
        Dim OdbcreaderStatisticValue As Odbc.OdbcDataReader
        Dim vstrBYDay As String
        Dim vstrBYDay10 As String
        Dim OleDbReaderHoldTime As OleDbDataReader
        Dim pdtFinHSop As DateTime
        Dim pdtfin As DateTime
        Dim vintConHora As Integer
        Dim vlngCounter As Long
        Dim vlngCNT6 As Long
        Dim vstrSQLQuery As String
        Dim vstrWhere As String

        vstrBYDay1 = ""
        vstrWhere = ""
        vstrBYDay = ""
        vstrdtini1 = pDateStart
        vstrdtfin1 = pdateEnd
        vlngCounter = 0
        vstrBYDay3 = ""
        vstrWhere = " where "
        vintConHora = 0

        If vboolTimeEnable Then
            vintConHora = 1
        End If

        vstrdtini1 = pDateStart
        vstrdtfin1 = pdateEnd

        vstrBYDay10 = ""
        intStatus = 20
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                vstrCmd21 = "{call spGetSQLCallRecordeddtLmCRQu70112QStatisticsPromDur (?,?,?,?,?,?,?)}"

                vlngCNT6 = 0

                Dim SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom As New Odbc.OdbcCommand(vstrCmd21, ModuloConexion.sqlConnCCDExOdbcUpdate)
                Dim vSqlParam As Odbc.OdbcParameter
                SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.CommandType = CommandType.StoredProcedure
                Try
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@dt1", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pDateStart.ToString("yyyyMMdd")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@dt2", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pdateEnd.ToString("yyyyMMdd")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                    ' Status is always sent empty here. The procedure takes the same seven
                    ' positional parameters in the same order as the service-level call above.
                    vSqlParam.Value = ""
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                    vSqlParam.Value = pQueueSelected.Trim
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pDateStart.ToString("HH:mm:ss")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                    vSqlParam.Value = pdateEnd.ToString("HH:mm:ss")
                    vSqlParam = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Parameters.Add("@UseTm", Odbc.OdbcType.Int)
                    vSqlParam.Value = vintConHora
                Catch ex As Exception
                    SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.Dispose()
                    Exit Function
                End Try
                Try
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Open()

                    intStatus = 4
                    OdbcreaderStatisticValue = SQLcmdCommandStoreProcedureGetSQLCallRecordedAnsvrFrom.ExecuteReader
                    If OdbcreaderStatisticValue.HasRows Then
                        While OdbcreaderStatisticValue.Read
                            ' The result set must carry columns named InctmIni and InctmFin, since the
                            ' reader looks them up by name and throws if one is missing. Rows with an
                            ' empty start or end time are left out of both the total and the count, so
                            ' they do not pull the average down.
                            If Not String.IsNullOrEmpty(OdbcreaderStatisticValue("InctmIni").ToString) And Not String.IsNullOrEmpty(OdbcreaderStatisticValue("InctmFin").ToString) Then
                                ' CDate converts each column value to a date. A value it cannot
                                ' convert throws, and the catch below then reports the stage
                                ' reached so far.
                                pdtFinHSop = CDate(OdbcreaderStatisticValue("InctmIni"))
                                pdtfin = CDate(OdbcreaderStatisticValue("InctmFin"))

                                ' Formatting each time to HH:mm:ss and parsing it back with CDate
                                ' drops the date part. Only the two times of day reach
                                ' getElapsedTimeInSeconds, whose result is added to the total.
                                pSecondsAnswered = getElapsedTimeInSeconds(CDate(pdtFinHSop.ToString("HH:mm:ss")), CDate(pdtfin.ToString("HH:mm:ss")))

                                ' intStatus moves through 7, 8 and 9 per row. An error message
                                ' ending in 4 means the failure came before or on the first row,
                                ' and 9 means a later row.
                                intStatus = 7

                                intStatus = 8
                                STimeIniCall = STimeIniCall + pSecondsAnswered
                                intStatus = 9
                                vlngCounter = vlngCounter + 1
                            Else
                                ' A row missing either time is skipped and does not raise
                                ' vlngCounter, so it has no effect on the average.
                                vlngCNT6 = 0
                            End If


                        End While
                    End If
                    intStatus = 40
                    OdbcreaderStatisticValue.Close()
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Close()
                Catch exp As Exception
                    ' The total and counter keep the rows summed before the failure, so the
                    ' function returns the average of those rows.
                    stbStatus.Text = "Error 21002, Trying to read orders to send. Please Contact your system manager." & exp.Message & intStatus
                    ModuloConexion.sqlConnCCDExOdbcUpdate.Close()
                End Try
            Else
                If pDateStart <> pdateEnd Then
                    If Not pExcludeLast Then
                        If vboolTimeEnable Then
                            ' As in the count query, the dates are compared as yyyyMMdd text and
                            ' the hour window applies to every day of the range.
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                            vstrWhere = vstrSQLQuery
                        Else
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                            vstrWhere = vstrSQLQuery
                        End If
                    Else
                        If vboolTimeEnable Then
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                            vstrWhere = vstrSQLQuery
                        Else
                            vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                            vstrWhere = vstrSQLQuery
                        End If

                    End If
                Else
                    If vboolTimeEnable Then
                        vstrSQLQuery = vstrWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                        vstrWhere = vstrSQLQuery
                    Else
                        vstrWhere = vstrWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If
                ' Only the queue filter adds a ? marker here, so the command gets exactly one
                ' parameter, or none when pQueueSelected is blank.
                If Not pQueueSelected.Trim = "" Then
                    vstrWhere = vstrWhere & " and grp = ?"
                End If
                intStatus = 3
                vstrBYDay = " Order by dt desc "
                intStatus = 4
                ' select * is needed because the loop reads InctmIni and InctmFin by column name.
                vstrCmd21 = "select * from dtLmCRQu70112 " & vstrWhere
                vlngCNT6 = 0

                ' This read uses sqlConnEvviTixOdbcUpdate5, a different connection from the count
                ' query.
                Dim OdbcCmd1 As New Odbc.OdbcCommand(vstrCmd21, ModuloConexion.sqlConnEvviTixOdbcUpdate5)
                OdbcCmd1.CommandType = CommandType.Text
                Try
                    If Not pQueueSelected.Trim = "" Then
                        ' The queue value binds to the single ? marker by position.
                        OdbcCmd1.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
                    End If
                Catch ex As Exception
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    OdbcCmd1.Dispose()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate5.Close()
                    Exit Function
                End Try
                Try
                    ModuloConexion.sqlConnEvviTixOdbcUpdate5.Open()
                    OdbcreaderStatisticValue = OdbcCmd1.ExecuteReader
                    If OdbcreaderStatisticValue.HasRows Then
                        While OdbcreaderStatisticValue.Read
                            ' Both columns are looked up on every row, even when the first one is
                            ' empty.
                            If Not String.IsNullOrEmpty(OdbcreaderStatisticValue("InctmIni").ToString) And Not String.IsNullOrEmpty(OdbcreaderStatisticValue("InctmFin").ToString) Then
                                pdtFinHSop = CDate(OdbcreaderStatisticValue("InctmIni"))
                                pdtfin = CDate(OdbcreaderStatisticValue("InctmFin"))

                                pSecondsAnswered = getElapsedTimeInSeconds(CDate(pdtFinHSop.ToString("HH:mm:ss")), CDate(pdtfin.ToString("HH:mm:ss")))

                                intStatus = 7

                                intStatus = 8
                                STimeIniCall = STimeIniCall + pSecondsAnswered
                                intStatus = 9
                                vlngCounter = vlngCounter + 1
                            Else
                                vlngCNT6 = 0
                            End If


                        End While
                    End If
                    intStatus = 40
                    OdbcreaderStatisticValue.Close()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate5.Close()
                Catch ex As Exception
                    ' As above, the rows summed before the error still form the returned average.
                    stbStatus.Text = "Error 21002, Trying to read orders to send. Please Contact your system manager." & ex.Message & intStatus
                    ModuloConexion.sqlConnEvviTixOdbcUpdate5.Close()
                End Try
            End If
        Else
            ' These are the same Access date and hour conditions as the count query, without the
            ' svcslvl comparison.
            If pDateStart <> pdateEnd Then
                If Not pExcludeLast Then
                    If vboolTimeEnable Then
                        ' The hours are unquoted numbers here. For example, a start at 09:15 and
                        ' an end at 18:40 keep hours 9 through 18 on each day.
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                        vstrWhere = vstrSQLQuery
                    Else
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        vstrWhere = vstrSQLQuery
                    End If
                Else
                    If vboolTimeEnable Then
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                        vstrWhere = vstrSQLQuery
                    Else
                        ' Without hours, pExcludeLast drops the end day through dt < end date, as
                        ' in the count query.
                        vstrSQLQuery = vstrWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        vstrWhere = vstrSQLQuery
                    End If

                End If
            Else
                If vboolTimeEnable Then
                    ' For a single day with hours, only the hour of pDateStart is matched.
                    vstrSQLQuery = vstrWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                    vstrWhere = vstrSQLQuery
                Else
                    vstrWhere = vstrWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If
            ' The queue marker is the only ? in the Access query, matching the single optional
            ' AddWithValue below.
            If Not pQueueSelected.Trim = "" Then
                vstrWhere = vstrWhere & " and grp = ?"
            End If
            intStatus = 3
            vstrBYDay = " Order by dt desc "
            intStatus = 4
            vstrCmd21 = "select * from dtLmCRQu70112 " & vstrWhere
            vlngCNT6 = 0

            Try
                ' The form field OledbConnCCDEx1 is replaced with a new connection, and a
                ' construction error is only logged.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim OledbCmd1 As New OleDb.OleDbCommand(vstrCmd21, OledbConnCCDEx1)
            OledbCmd1.CommandType = CommandType.Text
            If Not pQueueSelected.Trim = "" Then
                OledbCmd1.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
            End If
            Try
                OledbConnCCDEx1.Open()
                OleDbReaderHoldTime = OledbCmd1.ExecuteReader
                intStatus = 4
                If OleDbReaderHoldTime.HasRows Then
                    While OleDbReaderHoldTime.Read
                        ' The same per-row rule applies: both times must be present for the row to
                        ' count toward the average.
                        If Not String.IsNullOrEmpty(OleDbReaderHoldTime("InctmIni").ToString) And Not String.IsNullOrEmpty(OleDbReaderHoldTime("InctmFin").ToString) Then
                            pdtFinHSop = CDate(OleDbReaderHoldTime("InctmIni"))
                            pdtfin = CDate(OleDbReaderHoldTime("InctmFin"))

                            pSecondsAnswered = getElapsedTimeInSeconds(CDate(pdtFinHSop.ToString("HH:mm:ss")), CDate(pdtfin.ToString("HH:mm:ss")))

                            intStatus = 7

                            intStatus = 8
                            STimeIniCall = STimeIniCall + pSecondsAnswered
                            intStatus = 9
                            vlngCounter = vlngCounter + 1
                        Else
                            vlngCNT6 = 0
                        End If


                    End While
                End If


                OledbConnCCDEx1.Close()
            Catch ex As Exception
                ' An Access error is swallowed after closing the connection. The partial total and
                ' count still produce the result.
                OledbConnCCDEx1.Close()
            End Try
        End If
        intStatus = 18
        ' This guards the division. With no qualifying rows the total is 0 and the divisor becomes
        ' 1, so 0 is returned.
        If vlngCounter = 0 Then
            vlngCounter = 1
        End If

        ' / produces a Double, which is converted to Long on return with round-half-to-even. For
        ' example, 100 seconds over 3 rows gives 33.33, which becomes 33. Likewise 5 over 2 gives
        ' 2.5, which becomes 2, and 7 over 2 gives 3.5, which becomes 4.
        Return STimeIniCall / vlngCounter
    End Function
#End Region

End Class
