' Counts call rows in table dtLmCRQu70112 for a date range. The count can be narrowed by an
' hour-of-day window, up to four status values and one queue group, and the second function counts
' only rows where svcslvl < svcslvlcfg. When both module flags are 1, each function calls a stored
' procedure over ODBC on sqlConnEvviTixOdbcUpdate and passes every filter value as a positional
' parameter. Otherwise it builds a count(*) text query with Access-style # date literals and runs
' it over OleDb on a new connection made from gStrConnectionStringDB1. An ODBC text-query branch
' builds the same count with SQL Server date conversions. The form-level connections are opened
' and closed inside each call, and failures return 0 with a message in stbStatus or logAcd.log.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the number of matching rows, or 0 when nothing matches or a step fails. In the text
    ''' queries, pExcludeLast matters only without the hour window, where it turns the end-date test
    ''' from &lt;= into &lt; so the last day is left out. The stored procedure receives no
    ''' pExcludeLast value. The status and group filters are applied only when pstatus1 and
    ''' pQueueSelected are non-blank.
    ''' </summary>
    Public Function FindQueueStatisticValueDateUnAnswered(ByVal pDateStart As Date, _
                                        ByVal pdateEnd As Date, _
                                        ByVal pstatus1 As String, _
                                        ByVal pstatus2 As String, _
                                        ByVal pstatus3 As String, _
                                        ByVal pstatus4 As String, _
                                        ByVal pExcludeLast As Boolean, _
                                        ByVal pQueueSelected As String, _
                                        ByVal vboolTimeEnable As Boolean) As Long

        Dim intResult As Long
        Dim c, d, p As String
        Dim rdrQuery As OdbcDataReader
        Dim rdrQueryAccess As OleDbDataReader
        Dim vstrFilter As String
        Dim vstrOrder As String
        ' Holds 0 or 1 and is sent as @UseTm, so the stored procedure learns whether
        ' vboolTimeEnable was set.
        Dim vintType As Integer

        ' Progress marker appended to the error text. In the stored procedure path it is 20 before
        ' Open, 4 once the connection is open and 40 after reading, so an error ending in 20 came
        ' from Open and one ending in 4 came from ExecuteReader or reading.
        Dim vintSQLMode As Integer

        Dim vstrDivision As String = ""

        vstrFilter = ""
        vstrOrder = ""

        c = CStr(pDateStart)
        d = CStr(pdateEnd)

        ' The date clause is always appended directly after " where ", and the status and group
        ' clauses each start with " and ". The date clause must therefore be added first or the
        ' SQL breaks.
        vstrFilter = " where "
        vintType = 0

        If vboolTimeEnable = True Then

            vintType = 1

        End If

        p = ""

        Dim objCmdSelectOdbc As OdbcCommand
        Dim objCmdSelectOleDB As OleDbCommand

        vintSQLMode = 20

        ' Both module-level flags must equal 1 for the ODBC path. Any other combination takes the
        ' OleDb query further down.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then

                ' ODBC binds the ten ? markers by position in the order parameters are added
                ' below, not by name: two dates, four statuses, the group, two times and the time
                ' flag. Reordering the Add calls changes what the procedure receives.
                Dim varstrCmd As String = "{call spGetSQLCallRecordeddtLmCRQu70112QStatistics4Sttus (?,?,?,?,?,?,?,?,?,?)}"

                intResult = 0

                objCmdSelectOdbc = New OdbcCommand(varstrCmd, sqlConnEvviTixOdbcUpdate)
                objCmdSelectOdbc.CommandType = CommandType.StoredProcedure

                Try

                    ' A Nothing status or group string makes .Trim throw. The Catch then disposes
                    ' the command and exits, so the function returns 0 with no message.
                    Dim varParam As OdbcParameter
                    varParam = objCmdSelectOdbc.Parameters.Add("@dt1", OdbcType.NVarChar, 8)
                    ' "yyyyMMdd" always yields eight digits, which matches the declared size of 8.
                    varParam.Value = pDateStart.ToString("yyyyMMdd")
                    varParam = objCmdSelectOdbc.Parameters.Add("@dt2", OdbcType.NVarChar, 8)
                    varParam.Value = pdateEnd.ToString("yyyyMMdd")

                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus1", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus1.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus2", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus2.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus3", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus3.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus4", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus4.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@Grp", OdbcType.NVarChar, 80)
                    varParam.Value = pQueueSelected.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@tmIni", OdbcType.NVarChar, 8)
                    ' Times go out as 24-hour HH:mm:ss, so a start at 8:05 in the morning becomes
                    ' "08:05:00", also eight characters. Minutes and seconds are sent even though
                    ' the text queries use only the hour.
                    varParam.Value = pDateStart.ToString("HH:mm:ss")
                    varParam = objCmdSelectOdbc.Parameters.Add("@tmFin", OdbcType.NVarChar, 8)
                    varParam.Value = pdateEnd.ToString("HH:mm:ss")
                    varParam = objCmdSelectOdbc.Parameters.Add("@UseTm", OdbcType.Int)
                    varParam.Value = vintType

                Catch Exc As Exception

                    objCmdSelectOdbc.Dispose()

                    Exit Function

                End Try

                ' The shared connection is opened and closed within this call, also when Open or
                ' ExecuteReader fails.
                Try
                    ' Open throws if this connection is already open, and that failure is reported
                    ' by the Catch below. The connection must therefore be closed when this call
                    ' starts.
                    sqlConnEvviTixOdbcUpdate.Open()
                    vintSQLMode = 4


                    rdrQuery = objCmdSelectOdbc.ExecuteReader()

                    ' Each row overwrites intResult, so the result is the first column of the last
                    ' row returned, and a single row holding 12 yields 12. A NULL value gives 0
                    ' because DBNull's ToString is empty.
                    If rdrQuery.HasRows Then
                        While rdrQuery.Read

                            If Not String.IsNullOrEmpty(rdrQuery(0).ToString) Then

                                intResult = CLng(rdrQuery(0))

                            Else

                                intResult = 0
                            End If

                        End While
                    Else

                    End If

                    vintSQLMode = 40

                    ' The reader is closed before its connection. The Catch closes only the
                    ' connection.
                    rdrQuery.Close()

                    sqlConnEvviTixOdbcUpdate.Close()

                Catch exp As Exception
                    ' The exception text is followed directly by the vintSQLMode digits, so a
                    ' failure while reading ends in 4.
                    stbStatus.Text = "Error 15002, Trying to read orders to send." & " Please Contact your system manager." & exp.Message & vintSQLMode
                    sqlConnEvviTixOdbcUpdate.Close()
                End Try
            Else

                ' Compares the full Date values, time included. Two different times on the same
                ' day take the range branch, and only identical values filter a single day and
                ' hour.
                If pDateStart <> pdateEnd Then
                    'Filter

                    If Not pExcludeLast Then


                        If vboolTimeEnable = True Then
                            ' Style 112 renders dt as yyyymmdd text, and fixed-width text compares
                            ' in date order. The hour window applies to every day in the range, so
                            ' hours 08 to 17 over three days count rows from 8:00 to 17:59 on each
                            ' of those days.
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"

                        End If
                    Else

                        ' With the hour window, pExcludeLast produces the same filter as without
                        ' it. Only the untimed case below uses < to drop rows dated on pdateEnd.
                        If vboolTimeEnable = True Then
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"

                        End If

                    End If
                Else

                    If vboolTimeEnable = True Then
                        ' Identical start and end values narrow the count to that one day and,
                        ' with the time flag, to the single hour of pDateStart.
                        vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If

                ' When pstatus1 is non-blank, all four markers are added and all four values are
                ' bound later. A blank pstatus2, pstatus3 or pstatus4 then becomes an empty-string
                ' comparison rather than being skipped.
                If Trim(pstatus1) <> "" Then
                    vstrFilter = vstrFilter & " and ( sttus = ? or sttus = ? or sttus = ? or sttus = ? )"
                Else

                End If


                If Trim(pQueueSelected) <> "" Then
                    vstrFilter = vstrFilter & " and grp = ?"
                Else

                End If

                ' Both assignments happen before Open, so an error in this branch reports 4, or 40
                ' if it occurs after reading.
                vintSQLMode = 3
                vstrOrder = " Order by dt desc "
                vintSQLMode = 4

                p = "select count(*) from dtLmCRQu70112 " & "" & vstrFilter
                intResult = 0

                ' The text query uses sqlConnEvviTixOdbcUpdate2, a separate connection from the
                ' stored procedure's.
                objCmdSelectOdbc = New OdbcCommand(p, sqlConnEvviTixOdbcUpdate2)
                objCmdSelectOdbc.CommandType = CommandType.Text

                Try

                    ' These conditions mirror the ones that appended the markers, so the parameter
                    ' count matches the ? count. The statuses must be added before the group
                    ' because binding is positional.
                    If Trim(pstatus1) <> "" Then
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus1", Trim(pstatus1))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus2", Trim(pstatus2))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus3", Trim(pstatus3))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus4", Trim(pstatus4))
                    End If

                    If Trim(pQueueSelected) <> "" Then
                        objCmdSelectOdbc.Parameters.AddWithValue("@Grp", Trim(pQueueSelected))
                    End If

                Catch Exc As Exception

                    ' Parameter creation failed, so the function reports it and returns 0 before
                    ' the connection is opened.
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & Exc.Message

                    objCmdSelectOdbc.Dispose()

                    sqlConnEvviTixOdbcUpdate2.Close()

                    Exit Function

                End Try

                Try

                    sqlConnEvviTixOdbcUpdate2.Open()


                    rdrQuery = objCmdSelectOdbc.ExecuteReader()

                    ' count(*) returns exactly one row, so this loop runs once and reads the
                    ' count.
                    If rdrQuery.HasRows Then

                        Do While rdrQuery.Read


                            If Not String.IsNullOrEmpty(rdrQuery(0).ToString) Then

                                intResult = CLng(rdrQuery(0))

                            Else

                                intResult = 0
                            End If

                        Loop

                    Else

                    End If

                    vintSQLMode = 40

                    rdrQuery.Close()

                    sqlConnEvviTixOdbcUpdate2.Close()

                Catch ex As Exception

                    stbStatus.Text = "Error 15002, Trying to read orders to send." & " Please Contact your system manager." & ex.Message & vintSQLMode

                    sqlConnEvviTixOdbcUpdate2.Close()
                End Try

            End If

        Else

            ' Access dates are written as #MM/dd/yyyy# using InvariantCulture, so the separators
            ' stay slashes whatever the machine's regional settings are. Jet reads # literals
            ' month first.
            If pDateStart <> pdateEnd Then
                'Filter

                If Not pExcludeLast Then

                    If vboolTimeEnable = True Then
                        ' hour(tm) extracts the hour for the window, and the window is checked on
                        ' each day between the two date literals.
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                    Else
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else

                    If vboolTimeEnable = True Then
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' The untimed pExcludeLast case uses < so rows dated on pdateEnd are left
                        ' out.
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If

                End If
            Else

                If vboolTimeEnable = True Then
                    ' Single day, and with the time flag only the hour taken from pDateStart.
                    vstrFilter = vstrFilter & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    vstrFilter = vstrFilter & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If

            ' Same rule as the ODBC text query: a non-blank pstatus1 brings in all four status
            ' markers.
            If Trim(pstatus1) <> "" Then
                vstrFilter = vstrFilter & " and ( sttus = ? or sttus = ? or sttus = ? or sttus = ? )"
            Else

            End If


            If Trim(pQueueSelected) <> "" Then
                vstrFilter = vstrFilter & " and grp = ?"
            Else

            End If

            If pQueueSelected.Trim <> "" Then
                vstrFilter = vstrFilter & " and grp = ?"
            End If

            vintSQLMode = 3
            vstrOrder = " Order by dt desc "
            vintSQLMode = 4

            p = "select count(*) from dtLmCRQu70112 " & "" & vstrFilter
            intResult = 0

            ' Each call replaces OledbConnEvviTix1 with a new connection built from
            ' gStrConnectionStringDB1. A constructor failure, such as a malformed connection
            ' string, is written to logAcd.log instead of the status bar.
            Try

                OledbConnEvviTix1 = New OleDbConnection(gStrConnectionStringDB1)

            Catch Exc As Exception

                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)

            End Try

            objCmdSelectOleDB = New OleDbCommand(p, OledbConnEvviTix1)
            objCmdSelectOleDB.CommandType = CommandType.Text

            ' OleDb also binds ? markers by position, so the status values must be added before
            ' any group value.
            If Trim(pstatus1) <> "" Then
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus1", Trim(pstatus1))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus2", Trim(pstatus2))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus3", Trim(pstatus3))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus4", Trim(pstatus4))
            End If

            If Trim(pQueueSelected) <> "" Then
                objCmdSelectOleDB.Parameters.AddWithValue("@Grp", Trim(pQueueSelected))
            End If

            If pQueueSelected.Trim <> "" Then
                objCmdSelectOleDB.Parameters.AddWithValue("@Grp2", pQueueSelected.Trim)
            End If

            ' Any failure here is caught without a message. The connection is closed and intResult
            ' is returned, which is 0 unless a row had already been read.
            Try

                OledbConnEvviTix1.Open()

                rdrQueryAccess = objCmdSelectOleDB.ExecuteReader()

                vintSQLMode = 4

                If rdrQueryAccess.HasRows Then

                    Do While rdrQueryAccess.Read

                        If Not String.IsNullOrEmpty(rdrQueryAccess(0).ToString) Then

                            intResult = CLng(rdrQueryAccess(0))

                        Else

                            intResult = 0
                        End If

                    Loop

                Else

                End If

                OledbConnEvviTix1.Close()

            Catch ex As Exception

                OledbConnEvviTix1.Close()
            End Try

        End If

        ' Every path that completes reaches this Return. The early Exit Function paths return the
        ' Long default of 0.
        vintSQLMode = 18

        Return intResult

    End Function

    ''' <summary>
    ''' Same count as the function above, with svcslvl &lt; svcslvlcfg added, so only calls whose
    ''' service level fell below the configured value are counted. The text query runs on
    ''' sqlConnEvviTixOdbcUpdate3.
    ''' </summary>
    Public Function FindQueueStatisticValueUnansweredServicesLevel(ByVal pDateStart As Date, _
                                       ByVal pdateEnd As Date, _
                                       ByVal pstatus1 As String, _
                                       ByVal pstatus2 As String, _
                                       ByVal pstatus3 As String, _
                                       ByVal pstatus4 As String, _
                                       ByVal pExcludeLast As Boolean, _
                                       ByVal pQueueSelected As String, _
                                       ByVal vboolTimeEnable As Boolean) As Long


        ' Apart from the svcslvl clause, the procedure name, the 16002 error code and the text
        ' query's connection, each step matches FindQueueStatisticValueDateUnAnswered. A change to
        ' the filter or parameter logic in one should be checked against the other.
        Dim intResult As Long
        Dim c, d, p As String
        Dim rdrQuery As OdbcDataReader
        Dim rdrQueryAccess As OleDbDataReader
        Dim vstrFilter As String
        Dim vstrOrder As String
        Dim vintType As Integer

        Dim vintSQLMode As Integer

        Dim vstrDivision As String = ""

        vstrFilter = ""
        vstrOrder = ""

        c = CStr(pDateStart)
        d = CStr(pdateEnd)

        vstrFilter = " where "
        vintType = 0

        ' As in the first function, 1 is sent as @UseTm when the hour window is requested.
        If vboolTimeEnable = True Then

            vintType = 1

        End If

        p = ""

        Dim objCmdSelectOdbc As OdbcCommand
        Dim objCmdSelectOleDB As OleDbCommand

        vintSQLMode = 20

        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then

                ' A different procedure that takes the same ten positional parameters in the same
                ' order as the first function's.
                Dim varstrCmd As String = "{call spGetSQLCallRecordeddtLmCRQu70112QStatistics4SttusSrvsLvl (?,?,?,?,?,?,?,?,?,?)}"

                intResult = 0

                objCmdSelectOdbc = New OdbcCommand(varstrCmd, sqlConnEvviTixOdbcUpdate)
                objCmdSelectOdbc.CommandType = CommandType.StoredProcedure

                Try

                    Dim varParam As OdbcParameter
                    varParam = objCmdSelectOdbc.Parameters.Add("@dt1", OdbcType.NVarChar, 8)
                    varParam.Value = pDateStart.ToString("yyyyMMdd")
                    varParam = objCmdSelectOdbc.Parameters.Add("@dt2", OdbcType.NVarChar, 8)
                    varParam.Value = pdateEnd.ToString("yyyyMMdd")

                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus1", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus1.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus2", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus2.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus3", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus3.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@sttus4", OdbcType.NVarChar, 60)
                    varParam.Value = pstatus4.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@Grp", OdbcType.NVarChar, 80)
                    varParam.Value = pQueueSelected.Trim
                    varParam = objCmdSelectOdbc.Parameters.Add("@tmIni", OdbcType.NVarChar, 8)
                    varParam.Value = pDateStart.ToString("HH:mm:ss")
                    varParam = objCmdSelectOdbc.Parameters.Add("@tmFin", OdbcType.NVarChar, 8)
                    varParam.Value = pdateEnd.ToString("HH:mm:ss")
                    varParam = objCmdSelectOdbc.Parameters.Add("@UseTm", OdbcType.Int)
                    varParam.Value = vintType

                Catch Exc As Exception

                    objCmdSelectOdbc.Dispose()

                    Exit Function

                End Try

                Try
                    ' This path opens the same sqlConnEvviTixOdbcUpdate as the first function. One
                    ' call must finish and close it before the other opens it.
                    sqlConnEvviTixOdbcUpdate.Open()
                    vintSQLMode = 4


                    rdrQuery = objCmdSelectOdbc.ExecuteReader()

                    If rdrQuery.HasRows Then
                        While rdrQuery.Read

                            ' Last row wins; a NULL first column counts as 0.
                            If Not String.IsNullOrEmpty(rdrQuery(0).ToString) Then

                                intResult = CLng(rdrQuery(0))

                            Else

                                intResult = 0
                            End If

                        End While
                    Else

                    End If

                    vintSQLMode = 40

                    rdrQuery.Close()

                    sqlConnEvviTixOdbcUpdate.Close()

                Catch exp As Exception
                    ' The 16002 code tells this failure apart from the first function's 15002, and
                    ' the trailing digit is the vintSQLMode progress marker.
                    stbStatus.Text = "Error 16002, Trying to read orders to send." & " Please Contact your system manager." & exp.Message & vintSQLMode
                    sqlConnEvviTixOdbcUpdate.Close()
                End Try
            Else

                If pDateStart <> pdateEnd Then
                    'Filter

                    If Not pExcludeLast Then


                        If vboolTimeEnable = True Then
                            ' svcslvl < svcslvlcfg compares two columns of the same row, keeping
                            ' only rows whose service level is below their own configured value.
                            ' It ends with a space so the following " and " clauses join cleanly.
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                        Else
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "

                        End If
                    Else

                        If vboolTimeEnable = True Then
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                        Else
                            ' The untimed pExcludeLast case drops rows dated on pdateEnd, while
                            ' the service-level test stays in place.
                            vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "

                        End If

                    End If
                Else

                    If vboolTimeEnable = True Then
                        vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "' and svcslvl < svcslvlcfg "
                    Else
                        vstrFilter = vstrFilter & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and svcslvl < svcslvlcfg "
                    End If
                End If

                ' All four status markers are added together, matching the four values bound
                ' below.
                If Trim(pstatus1) <> "" Then
                    vstrFilter = vstrFilter & " and ( sttus = ? or sttus = ? or sttus = ? or sttus = ? )"
                Else

                End If


                If Trim(pQueueSelected) <> "" Then
                    vstrFilter = vstrFilter & " and grp = ?"
                Else

                End If

                vintSQLMode = 3
                vstrOrder = " Order by dt desc "
                vintSQLMode = 4

                p = "select count(*) from dtLmCRQu70112 " & "" & vstrFilter
                intResult = 0

                objCmdSelectOdbc = New OdbcCommand(p, sqlConnEvviTixOdbcUpdate3)
                objCmdSelectOdbc.CommandType = CommandType.Text

                Try

                    ' These parameters must follow the marker order in vstrFilter: statuses first,
                    ' then the group.
                    If Trim(pstatus1) <> "" Then
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus1", Trim(pstatus1))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus2", Trim(pstatus2))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus3", Trim(pstatus3))
                        objCmdSelectOdbc.Parameters.AddWithValue("@sttus4", Trim(pstatus4))
                    End If

                    If Trim(pQueueSelected) <> "" Then
                        objCmdSelectOdbc.Parameters.AddWithValue("@Grp", Trim(pQueueSelected))
                    End If

                Catch Exc As Exception

                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & Exc.Message

                    objCmdSelectOdbc.Dispose()

                    sqlConnEvviTixOdbcUpdate3.Close()

                    Exit Function

                End Try

                Try

                    sqlConnEvviTixOdbcUpdate3.Open()


                    rdrQuery = objCmdSelectOdbc.ExecuteReader()

                    ' The single count(*) row gives the result; an empty or NULL value falls back
                    ' to 0.
                    If rdrQuery.HasRows Then

                        Do While rdrQuery.Read


                            If Not String.IsNullOrEmpty(rdrQuery(0).ToString) Then

                                intResult = CLng(rdrQuery(0))

                            Else

                                intResult = 0
                            End If

                        Loop

                    Else

                    End If

                    vintSQLMode = 40

                    rdrQuery.Close()

                    sqlConnEvviTixOdbcUpdate3.Close()

                Catch ex As Exception

                    ' The message reports 4 for a failure in Open or ExecuteReader and 40 for one
                    ' after reading.
                    stbStatus.Text = "Error 16002, Trying to read orders to send." & " Please Contact your system manager." & ex.Message & vintSQLMode

                    sqlConnEvviTixOdbcUpdate3.Close()
                End Try

            End If

        Else

            If pDateStart <> pdateEnd Then
                'Filter

                If Not pExcludeLast Then

                    If vboolTimeEnable = True Then
                        ' Access version of the range filter with the hour window and the
                        ' service-level test. hour(tm) is compared against the two-digit hours of
                        ' the start and end values.
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH") & " and svcslvl < svcslvlcfg "
                    Else
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                    End If
                Else

                    If vboolTimeEnable = True Then
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "' and svcslvl < svcslvlcfg "
                    Else
                        ' The untimed pExcludeLast case uses < on the end date, as in the first
                        ' function.
                        vstrFilter = vstrFilter & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                    End If

                End If
            Else

                If vboolTimeEnable = True Then
                    ' Single day and hour, with the service-level test.
                    vstrFilter = vstrFilter & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "' and svcslvl < svcslvlcfg "
                Else
                    vstrFilter = vstrFilter & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and svcslvl < svcslvlcfg "
                End If
            End If

            If Trim(pstatus1) <> "" Then
                vstrFilter = vstrFilter & " and ( sttus = ? or sttus = ? or sttus = ? or sttus = ? )"
            Else

            End If


            If Trim(pQueueSelected) <> "" Then
                vstrFilter = vstrFilter & " and grp = ?"
            Else

            End If

            vintSQLMode = 3
            vstrOrder = " Order by dt desc "
            vintSQLMode = 4

            p = "select count(*) from dtLmCRQu70112 " & "" & vstrFilter
            intResult = 0

            Try

                ' A new connection is built from gStrConnectionStringDB1 on every call, and a
                ' constructor failure goes only to logAcd.log.
                OledbConnEvviTix1 = New OleDbConnection(gStrConnectionStringDB1)

            Catch Exc As Exception

                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)

            End Try

            objCmdSelectOleDB = New OleDbCommand(p, OledbConnEvviTix1)
            objCmdSelectOleDB.CommandType = CommandType.Text

            ' Status values are bound by position ahead of the group value.
            If Trim(pstatus1) <> "" Then
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus1", Trim(pstatus1))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus2", Trim(pstatus2))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus3", Trim(pstatus3))
                objCmdSelectOleDB.Parameters.AddWithValue("@sttus4", Trim(pstatus4))
            End If

            If Trim(pQueueSelected) <> "" Then
                objCmdSelectOleDB.Parameters.AddWithValue("@Grp", Trim(pQueueSelected))
            End If

            ' Failures are caught without a status message; the connection is closed and the
            ' current intResult is returned.
            Try

                OledbConnEvviTix1.Open()

                rdrQueryAccess = objCmdSelectOleDB.ExecuteReader()

                vintSQLMode = 4

                If rdrQueryAccess.HasRows Then

                    Do While rdrQueryAccess.Read

                        If Not String.IsNullOrEmpty(rdrQueryAccess(0).ToString) Then

                            intResult = CLng(rdrQueryAccess(0))

                        Else

                            intResult = 0
                        End If

                    Loop

                Else

                End If

                OledbConnEvviTix1.Close()

            Catch ex As Exception

                OledbConnEvviTix1.Close()
            End Try

        End If

        vintSQLMode = 18

        ' Returns the count, or 0 when no row was read or a step failed.
        Return intResult

    End Function

End Class
