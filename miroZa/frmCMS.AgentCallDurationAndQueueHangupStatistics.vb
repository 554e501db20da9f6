' Computes two call statistics from the dtLmCRcd70110 records: the average number of seconds
' between each row's tmIni and tmFin, and a hang-up count taken from a single value the database
' returns. Both methods choose their data path from two global settings: a stored procedure over
' the shared ODBC connection when both equal 1, otherwise an OLE DB query built as text against
' gStrConnectionStringDB1. Each path filters by the same date range and, when the time flag is
' set, by hour, and pExcludeLast can make the end day exclusive in the text queries. The shared
' connection fields are opened and closed inside each call, so they are expected to be closed on
' entry. Failures are reported through stbStatus, a message box or a log file, and the method
' still returns a number: zero or whatever was gathered before the error.
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the mean number of seconds between tmIni and tmFin over the rows inside the date
    ''' range, and inside the hour range when vboolTimeEnable is set. Only rows with both times
    ''' present are counted, and the result is rounded to a whole Long.
    ''' </summary>
    Function FindAgentStatisticCallDurSecondsStatus(ByVal pDateStart As Date, ByVal pdateEnd As DateTime _
  , ByVal pstatus1 As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, _
  ByVal vboolTimeEnable As Boolean) As Long
        ' vintStep records how far the method got. Its value is appended to the error text in the
        ' status bar and the message box, so a reported failure can be placed among the steps
        ' below.
        Dim vintStep As Integer = 1
        Dim vstrDateIni As String
        Dim vstrDateFin As String
        ' Running sum of per-row seconds. Together with vintCountRecords it feeds the single
        ' division at the final label.
        Dim dblElapsedTotals As Long = 0
        Dim dblAverage As Long = 0
        Dim dblAverageFrom As Long = 0

        Dim vrdrTransaction As Data.Odbc.OdbcDataReader
        Dim dblElapsedMs As Long = 0

        Dim vrdrtTransaction As Data.OleDb.OleDbDataReader
        Dim strFrom As String = ""
        Dim strOrderBy As String
        Dim vdtmDateIni As DateTime
        Dim vdtmDateFin As DateTime
        Dim strSelect As String

        Dim vstrStoreSelect As New String("")
        Dim vstrQueue As String
        Dim vintTimeEnabled As Integer
        Dim vintCountRecords As Long = 0
        dblAverageFrom = 0
        strOrderBy = ""
        strFrom = ""
        vstrDateIni = pDateStart
        vstrDateFin = pdateEnd
        vintCountRecords = 0


        vstrQueue = ""

        ' Every filter built below is appended after this " where " prefix, so each branch has to
        ' add at least one condition for the statement to be valid.
        strFrom += " where "
        vintTimeEnabled = 0
        ' The Boolean is turned into the 0 or 1 integer that is sent as the @UseTm parameter.
        If vboolTimeEnable = True Then
            vintTimeEnabled = 1
        End If

        vstrDateIni = pDateStart
        vstrDateFin = pdateEnd
        Dim strWhere As String = ""
        vintStep = 20
        Try


            ' The stored procedure is used only when both global settings equal 1. Any other
            ' combination takes the OLE DB branch further down.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then

                    ' ODBC call escape syntax with seven positional markers. OdbcCommand binds
                    ' parameters by the order they are added, not by their @ names, so the Add
                    ' calls below must stay in the procedure's parameter order.
                    strSelect = "{call spGetSQLCallRecordeddtLmCRcd70110QStatisticsPromDur (?,?,?,?,?,?,?)}"
                    dblElapsedMs = 0
                    Dim pcmdTransaction As Data.Odbc.OdbcCommand = New Data.Odbc.OdbcCommand(strSelect, sqlConnEvviTixOdbcUpdate)
                    Dim prmTemp As Data.Odbc.OdbcParameter
                    pcmdTransaction.CommandType = CommandType.StoredProcedure
                    Try
                        ' Dates are sent as eight-character yyyyMMdd text and times as HH:mm:ss
                        ' text, so each fits the declared size of 8. The procedure receives empty
                        ' @sttus and @Grp values.
                        prmTemp = pcmdTransaction.Parameters.Add("@dt1", Data.Odbc.OdbcType.NVarChar, 8)
                        prmTemp.Value = pDateStart.ToString("yyyyMMdd")

                        prmTemp = pcmdTransaction.Parameters.Add("@dt2", Data.Odbc.OdbcType.NVarChar, 8)
                        prmTemp.Value = pdateEnd.ToString("yyyyMMdd")

                        prmTemp = pcmdTransaction.Parameters.Add("@sttus", Data.Odbc.OdbcType.NVarChar, 60)
                        prmTemp.Value = ""


                        prmTemp = pcmdTransaction.Parameters.Add("@Grp", Data.Odbc.OdbcType.NVarChar, 80)
                        prmTemp.Value = ""

                        prmTemp = pcmdTransaction.Parameters.Add("@tmIni", Data.Odbc.OdbcType.NVarChar, 8)
                        prmTemp.Value = pDateStart.ToString("HH:mm:ss")

                        prmTemp = pcmdTransaction.Parameters.Add("@tmFin", Data.Odbc.OdbcType.NVarChar, 8)
                        prmTemp.Value = pdateEnd.ToString("HH:mm:ss")


                        prmTemp = pcmdTransaction.Parameters.Add("@UseTm", Data.Odbc.OdbcType.Int)
                        prmTemp.Value = vintTimeEnabled

                    Catch exc As Exception
                        ' If a parameter cannot be added, the command is disposed and Exit
                        ' Function returns the Long default of 0 before any query runs.
                        pcmdTransaction.Dispose()
                        Exit Function
                    End Try
                    Try

                        ' If this Open or the execute fails, the catch below closes the connection
                        ' and control still jumps to final. With nothing summed, the result is
                        ' then 0.
                        sqlConnEvviTixOdbcUpdate.Open()
                        vintStep = 4
                        vrdrTransaction = pcmdTransaction.ExecuteReader
                        If vrdrTransaction.HasRows Then
                            While vrdrTransaction.Read

                                ' Rows with a NULL or empty start or end time are skipped and not
                                ' counted, so they do not pull the average toward zero. A DBNull
                                ' value converts to an empty string here.
                                If String.IsNullOrEmpty(vrdrTransaction("tmIni").ToString()) = False And String.IsNullOrEmpty(vrdrTransaction("tmFin").ToString()) = False Then

                                    vdtmDateIni = vrdrTransaction("tmIni")
                                    vdtmDateFin = vrdrTransaction("tmFin")
                                    ' Only the time-of-day parts are handed to
                                    ' getElapsedTimeInSeconds, so any date portion in tmIni or
                                    ' tmFin has no effect. A value that cannot convert to Date
                                    ' throws into the catch, and the rows summed before it are
                                    ' still averaged.
                                    dblElapsedMs = getElapsedTimeInSeconds(vdtmDateIni.ToString("HH:mm:ss"), vdtmDateFin.ToString("HH:mm:ss"))
                                    vintStep = 7
                                    vintStep = 8
                                    ' For three usable rows of 60, 90 and 150 seconds, the total
                                    ' reaches 300 and the count 3, giving an average of 100.
                                    dblElapsedTotals += dblElapsedMs
                                    vintStep = 9

                                    vintCountRecords += 1
                                Else
                                    dblElapsedMs = 0
                                End If
                            End While
                        End If
                        vintStep = 40

                        ' The reader is closed before the connection. On failure, the catch closes
                        ' the connection so the shared field is left closed for the next call.
                        vrdrTransaction.Close()
                        sqlConnEvviTixOdbcUpdate.Close()
                    Catch ex As Exception
                        ' Errors on this path are not reported. Whatever was summed before the
                        ' failure still goes on to the average.
                        sqlConnEvviTixOdbcUpdate.Close()
                    End Try
                    ' Skips straight to the averaging code at final.
                    GoTo final
                Else
                    ' Builds a SQL Server WHERE clause as text. convert(nvarchar(8),dt,112) turns
                    ' dt into yyyymmdd text, which compares in date order because every value has
                    ' the same eight-digit layout, so the bounds can be given as yyyyMMdd strings.
                    If pDateStart <> pdateEnd Then
                        ' pExcludeLast changes the query only when the time filter is off. The end
                        ' date is then compared with < instead of <=, which leaves out the whole
                        ' last day.
                        If pExcludeLast = False Then
                            If vboolTimeEnable = True Then
                                ' With the time filter on, hours are limited separately from days.
                                ' A start at 08:30 and an end at 17:15 keep rows whose tm hour is
                                ' 8 through 17 on every day in range, and minutes play no part.
                                ' SQL Server converts the quoted hour text to a number to compare
                                ' it with datepart.
                                strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) >= " & "'" & pDateStart.ToString("HH") & "'" & " and " & "datepart(Hh,tm) <= " & "'" & pdateEnd.ToString("HH") & "'"
                            Else
                                strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'"
                            End If
                        Else
                            If vboolTimeEnable = True Then
                                strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) >= " & "'" & pDateStart.ToString("HH") & "'" & " and " & "datepart(Hh,tm) <= " & "'" & pdateEnd.ToString("HH") & "'"
                            Else
                                strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) < " & "'" & pdateEnd.ToString("yyyyMMdd") & "'"
                            End If
                        End If

                    Else

                        ' Equal start and end select a single day. With the time filter on, only
                        ' the hour of pDateStart is kept, so a start at 14:05 keeps rows whose tm
                        ' falls in hour 14.
                        If vboolTimeEnable = True Then
                            strFrom += " convert(nvarchar(8),dt,112) = " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) = " & "'" & pDateStart.ToString("HH") & "'"
                        Else
                            strFrom += " convert(nvarchar(8),dt,112) = " & "'" & pDateStart.ToString("yyyyMMdd") & "'"
                        End If

                    End If
                    vintStep = 3
                    strOrderBy += " Order by dt desc "
                    vintStep = 4

                    ' This text query reads the same columns as the OLE DB query below but runs on
                    ' the separate sqlConnEvviTixOdbcUpdate7 connection.
                    strSelect = "select dt,sttus,tm,tmIni,tmFin,InctmIni,InctmFin from dtLmCRcd70110 " & strFrom
                    dblElapsedMs = 0
                    Dim pcmdTransaction As Data.Odbc.OdbcCommand = New Data.Odbc.OdbcCommand(strSelect, sqlConnEvviTixOdbcUpdate7)
                    Dim prmTemp As Data.Odbc.OdbcParameter
                    pcmdTransaction.CommandType = CommandType.Text
                    Try
                    Catch exc As Exception
                        Me.stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & exc.Message
                        pcmdTransaction.Dispose()
                        sqlConnEvviTixOdbcUpdate7.Close()
                        Exit Function
                    End Try
                    Try

                        sqlConnEvviTixOdbcUpdate7.Open()
                        vrdrTransaction = pcmdTransaction.ExecuteReader
                        If vrdrTransaction.HasRows Then
                            While vrdrTransaction.Read

                                ' Same skip-and-sum rule as the stored-procedure loop. Here,
                                ' though, a read failure is reported in the status bar.
                                If String.IsNullOrEmpty(vrdrTransaction("tmIni").ToString()) = False And String.IsNullOrEmpty(vrdrTransaction("tmFin").ToString()) = False Then

                                    vdtmDateIni = vrdrTransaction("tmIni")
                                    vdtmDateFin = vrdrTransaction("tmFin")
                                    dblElapsedMs = getElapsedTimeInSeconds(vdtmDateIni.ToString("HH:mm:ss"), vdtmDateFin.ToString("HH:mm:ss"))
                                    vintStep = 7
                                    vintStep = 8
                                    dblElapsedTotals += dblElapsedMs
                                    vintStep = 9
                                    vintCountRecords += 1
                                Else
                                    dblElapsedMs = 0
                                End If
                            End While
                        End If
                        vintStep = 40

                        vrdrTransaction.Close()
                        sqlConnEvviTixOdbcUpdate7.Close()
                    Catch ex As Exception
                        ' The status text ends with vintStep. It shows 4 if the failure came
                        ' before any row was summed, 9 once at least one row had been added, and
                        ' 40 if closing failed.
                        Me.stbStatus.Text = "Error 23002, Trying to read orders to send. Please Contact your system manager." & ex.Message & vintStep
                        sqlConnEvviTixOdbcUpdate7.Close()
                    End Try

                End If
            Else
                ' Access-style filter. Dates are #-delimited literals formatted MM/dd/yyyy with
                ' the invariant culture, so the month-first order and slash separators do not
                ' change with the machine's regional settings. hour(tm) extracts the hour for the
                ' time filter.
                If pDateStart <> pdateEnd Then
                    If pExcludeLast = False Then
                        If vboolTimeEnable = True Then
                            strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH") & ""
                        Else
                            strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        End If
                    Else
                        If vboolTimeEnable = True Then
                            strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & "'" & pDateStart.ToString("HH") & "'" & " and hour(tm) <= " & "'" & pdateEnd.ToString("HH") & "'"
                        Else
                            ' As in the SQL Server text, pExcludeLast without the time filter
                            ' makes the end bound exclusive, so rows on pdateEnd's day are left
                            ' out.
                            strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        End If
                    End If

                Else
                    If vboolTimeEnable = True Then
                        ' A single day, narrowed to pDateStart's hour when the time filter is on.
                        strFrom += " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        strFrom += " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
                vintStep = 3
                strOrderBy += " Order by dt desc "
                vintStep = 4

                strSelect = "select dt,sttus,tm,tmIni,tmFin,InctmIni,InctmFin from dtLmCRcd70110 " & strFrom
                dblElapsedMs = 0
                Try
                    ' A new OLE DB connection is created from gStrConnectionStringDB1 on every
                    ' call and stored in the shared OledbConnEvviTix1 field. A failure here is
                    ' written to logAcd.log instead of stopping the method.
                    OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch exc As Exception
                    Modgrl.WriteLogFilesAcd("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." + Err.Description)
                End Try

                Dim pcmTransaction As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSelect, OledbConnEvviTix1)
                Dim prmtTemp As OleDb.OleDbParameter
                pcmTransaction.CommandType = CommandType.Text
                Try
                    ' Open, execute and read failures are caught and only close the connection.
                    ' The method then returns the average of the rows read before the error, or 0.
                    OledbConnEvviTix1.Open()
                    vrdrtTransaction = pcmTransaction.ExecuteReader
                    vintStep = 4
                    If vrdrtTransaction.HasRows Then
                        While vrdrtTransaction.Read

                            ' Same rule as the other two loops: rows missing either time are
                            ' skipped and not counted.
                            If String.IsNullOrEmpty(vrdrtTransaction("tmIni").ToString()) = False And String.IsNullOrEmpty(vrdrtTransaction("tmFin").ToString()) = False Then

                                vdtmDateIni = vrdrtTransaction("tmIni")
                                vdtmDateFin = vrdrtTransaction("tmFin")
                                dblElapsedMs = getElapsedTimeInSeconds(vdtmDateIni.ToString("HH:mm:ss"), vdtmDateFin.ToString("HH:mm:ss"))
                                vintStep = 7
                                vintStep = 8
                                dblElapsedTotals += dblElapsedMs
                                vintStep = 9
                                vintCountRecords += 1
                            Else
                                dblElapsedMs = 0
                            End If
                        End While
                    End If
                    OledbConnEvviTix1.Close()
                Catch ex As Exception
                    OledbConnEvviTix1.Close()

                End Try


            End If

        Catch exc As Exception
            ' Anything the inner handlers miss is shown in a message box together with vintStep.
            ' Control then still reaches final and an average is returned.
            MsgBox(Err.Description & " " & vintStep)
        End Try
' Every path except the Exit Function on failed parameter setup ends here.
final:

        vintStep = 18
        ' A zero count is raised to 1 so the division cannot fail. With no usable rows the total
        ' is also 0, so the result is 0.
        If vintCountRecords = 0 Then vintCountRecords = 1
        ' The / operator divides as Double, and the result is narrowed back to Long, with halves
        ' rounding to the even neighbour. A total of 135 seconds over 2 rows gives 67.5, stored as
        ' 68, while 125 over 2 gives 62.
        dblAverage = dblElapsedTotals / vintCountRecords

        Return dblAverage
    End Function

    ''' <summary>
    ''' Returns one number read from the database for calls whose usracc is 'HANG UP' in the date
    ''' range, and in the hour range when vboolTimeEnable is set. The variable named dblAverage
    ''' holds that value as read, not an average.
    ''' </summary>
    Function FindQueueStatisticCallHangupDate(ByVal pDateStart As Date, ByVal pdateEnd As DateTime _
    , ByVal pstatus As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, _
    ByVal vboolTimeEnable As Boolean) As Long
        Dim vintStep As Integer = 1
        Dim vstrDateIni As String
        Dim vstrDateFin As String

        Dim vrdrTransaction As Data.Odbc.OdbcDataReader
        Dim dblAverage As Long = 0
        Dim vrdrtTransaction As Data.OleDb.OleDbDataReader
        Dim strFrom As String = ""
        Dim strOrderBy As String
        Dim strSelect As String

        Dim vstrStoreSelect As New String("")
        Dim vintTimeEnabled As Integer
        strOrderBy = ""
        strFrom = ""

        strFrom += " where "
        vintTimeEnabled = 0
        ' The same 0 or 1 conversion for the @UseTm parameter as in the duration method.
        If vboolTimeEnable = True Then
            vintTimeEnabled = 1
        End If
        vstrDateIni = pDateStart
        vstrDateFin = pdateEnd
        Dim strWhere As String = ""
        vintStep = 20
        ' Same routing as the duration method: both global settings equal to 1 selects the stored
        ' procedure, and anything else selects the OLE DB query. There is no enclosing Try here,
        ' so an exception outside the inner handlers reaches the caller.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then

                ' Eight positional markers, bound in the order the parameters are added. @usracc
                ' is fixed to 'HANG UP', and @slsmid and @cllTp are sent empty.
                strSelect = "{call spGetSQLCallRecordeddtLmCRcd70110QUEUEQStatistics (?,?,?,?,?,?,?,?)}"
                dblAverage = 0
                Dim pcmdTransaction As Data.Odbc.OdbcCommand = New Data.Odbc.OdbcCommand(strSelect, sqlConnEvviTixOdbcUpdate)
                Dim prmTemp As Data.Odbc.OdbcParameter
                pcmdTransaction.CommandType = CommandType.StoredProcedure
                Try
                    prmTemp = pcmdTransaction.Parameters.Add("@dt1", Data.Odbc.OdbcType.NVarChar, 8)
                    prmTemp.Value = pDateStart.ToString("yyyyMMdd")

                    prmTemp = pcmdTransaction.Parameters.Add("@dt2", Data.Odbc.OdbcType.NVarChar, 8)
                    prmTemp.Value = pdateEnd.ToString("yyyyMMdd")

                    prmTemp = pcmdTransaction.Parameters.Add("@slsmid", Data.Odbc.OdbcType.NVarChar, 6)
                    prmTemp.Value = ""


                    prmTemp = pcmdTransaction.Parameters.Add("@cllTp", Data.Odbc.OdbcType.NVarChar, 60)
                    prmTemp.Value = ""


                    prmTemp = pcmdTransaction.Parameters.Add("@usracc", Data.Odbc.OdbcType.NVarChar, 80)
                    prmTemp.Value = "HANG UP"

                    prmTemp = pcmdTransaction.Parameters.Add("@tmIni", Data.Odbc.OdbcType.NVarChar, 8)
                    prmTemp.Value = pDateStart.ToString("HH:mm:ss")

                    prmTemp = pcmdTransaction.Parameters.Add("@tmFin", Data.Odbc.OdbcType.NVarChar, 8)
                    prmTemp.Value = pdateEnd.ToString("HH:mm:ss")


                    prmTemp = pcmdTransaction.Parameters.Add("@UseTm", Data.Odbc.OdbcType.Int)
                    prmTemp.Value = vintTimeEnabled


                Catch exc As Exception
                    ' A failed parameter setup disposes the command, and Exit Function returns 0.
                    pcmdTransaction.Dispose()
                    Exit Function
                End Try
                Try

                    ' Failures while opening, executing or reading are caught without any message.
                    ' The method then returns the value read so far, or 0 if none.
                    sqlConnEvviTixOdbcUpdate.Open()
                    vintStep = 4
                    vrdrTransaction = pcmdTransaction.ExecuteReader
                    If vrdrTransaction.HasRows Then
                        ' Each row overwrites dblAverage, so the value kept is the first column of
                        ' the last row returned. A NULL there gives 0.
                        While vrdrTransaction.Read

                            If String.IsNullOrEmpty(vrdrTransaction(0).ToString()) = False Then

                                dblAverage = vrdrTransaction(0)
                            Else
                                dblAverage = 0
                            End If
                        End While
                    End If
                    vintStep = 40

                    vrdrTransaction.Close()
                    sqlConnEvviTixOdbcUpdate.Close()
                Catch ex As Exception
                End Try
            Else


                ' The text query on the ODBC connection builds the same date and hour filter as
                ' the duration method's SQL Server text, then adds the hang-up condition.
                If pDateStart <> pdateEnd Then
                    If pExcludeLast = False Then
                        If vboolTimeEnable = True Then
                            strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) >= " & pDateStart.ToString("HH") & " and " & "datepart(Hh,tm) <= " & pdateEnd.ToString("HH") & ""
                        Else
                            strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    Else
                        If vboolTimeEnable = True Then
                            strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) <= " & "'" & pdateEnd.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) >= " & "'" & pDateStart.ToString("HH") & "'" & " and " & "datepart(Hh,tm) <= " & "'" & pdateEnd.ToString("HH") & "'"
                        Else
                            strFrom += " convert(nvarchar(8),dt,112) >= " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "convert(nvarchar(8),dt,112) < " & "'" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    End If

                Else
                    If vboolTimeEnable = True Then
                        strFrom += " convert(nvarchar(8),dt,112) = " & "'" & pDateStart.ToString("yyyyMMdd") & "'" & " and " & "datepart(Hh,tm) = " & "'" & pDateStart.ToString("HH") & "'"
                    Else
                        strFrom += " convert(nvarchar(8),dt,112) = " & "'" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If
                ' Joined with " and ", which relies on every branch above having already put a
                ' date condition after " where ".
                strFrom += " and usracc = 'HANG UP'"
                vintStep = 3
                strOrderBy += " Order by dt desc "
                vintStep = 4

                ' count(*) without grouping returns exactly one row even when nothing matches, so
                ' the loop below runs once and stores that count, which may be 0.
                strSelect = "select count(*) from dtLmCRcd70110 " & strFrom
                dblAverage = 0
                ' This text query uses sqlConnEvviTixOdbcUpdate, the same connection as the
                ' stored-procedure call, not the one used by the duration method's text query.
                Dim pcmdTransaction As Data.Odbc.OdbcCommand = New Data.Odbc.OdbcCommand(strSelect, sqlConnEvviTixOdbcUpdate)
                Dim prmTemp As Data.Odbc.OdbcParameter
                pcmdTransaction.CommandType = CommandType.Text
                Try
                Catch exc As Exception
                    Me.stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & exc.Message
                    pcmdTransaction.Dispose()
                    sqlConnEvviTixOdbcUpdate.Close()
                    Exit Function
                End Try
                Try

                    sqlConnEvviTixOdbcUpdate.Open()
                    vrdrTransaction = pcmdTransaction.ExecuteReader
                    If vrdrTransaction.HasRows Then
                        While vrdrTransaction.Read

                            If String.IsNullOrEmpty(vrdrTransaction(0).ToString()) = False Then

                                dblAverage = vrdrTransaction(0)
                            Else
                                dblAverage = 0
                            End If
                        End While
                    End If
                    vintStep = 40

                    vrdrTransaction.Close()
                    sqlConnEvviTixOdbcUpdate.Close()
                Catch ex As Exception
                    ' vintStep reads 4 if the failure came before or during the read and 40 if it
                    ' came while closing.
                    Me.stbStatus.Text = "Error 12002, Trying to read orders to send. Please Contact your system manager." & ex.Message & vintStep
                    sqlConnEvviTixOdbcUpdate.Close()
                End Try

            End If
        Else


            ' Access-style filter built the same way as in the duration method, with #-delimited
            ' invariant-culture dates and hour(tm).
            If pDateStart <> pdateEnd Then
                If pExcludeLast = False Then
                    If vboolTimeEnable = True Then
                        strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH") & ""
                    Else
                        strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable = True Then
                        strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & "'" & pDateStart.ToString("HH") & "'" & " and hour(tm) <= " & "'" & pdateEnd.ToString("HH") & "'"
                    Else
                        strFrom += " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If

            Else
                If vboolTimeEnable = True Then
                    strFrom += " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    strFrom += " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If
            ' Added after the date filter, so a row is counted only if it is in range and its
            ' usracc equals 'HANG UP'.
            strFrom += " and usracc = 'HANG UP'"
            vintStep = 3
            strOrderBy += " Order by dt desc "
            vintStep = 4
            strSelect = "select count(*) from dtLmCRcd70110 " & strFrom
            dblAverage = 0
            Try
                ' A fresh connection is created per call, as in the duration method. A creation
                ' failure is only logged.
                OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch exc As Exception
                Modgrl.WriteLogFilesAcd("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." + Err.Description)
            End Try

            Dim pcmTransaction As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSelect, OledbConnEvviTix1)
            Dim prmtTemp As OleDb.OleDbParameter
            pcmTransaction.CommandType = CommandType.Text
            Try

                OledbConnEvviTix1.Open()
                vrdrtTransaction = pcmTransaction.ExecuteReader
                vintStep = 4
                If vrdrtTransaction.HasRows Then
                    While vrdrtTransaction.Read

                        ' The single count(*) row sets the result, so 12 matching hang-ups return
                        ' 12.
                        If String.IsNullOrEmpty(vrdrtTransaction(0).ToString()) = False Then

                            dblAverage = vrdrtTransaction(0)
                        Else
                            dblAverage = 0
                        End If
                    End While
                End If
                OledbConnEvviTix1.Close()
            Catch ex As Exception
                ' On failure the connection is closed, and the result keeps the 0 it was given
                ' before the query, unless the count had already been read.
                OledbConnEvviTix1.Close()
            End Try
        End If

        ' Returned as a count, not an average. It is 0 when setup or the query failed before a
        ' value was read, or when the value read was NULL.
        Return dblAverage
    End Function
End Class
