' Computes the average duration, in seconds, of queued calls that match a date range, an optional
' status, an optional queue group and an optional hour window. The function chooses a database
' route from two shared module flags. One route calls an ODBC stored procedure, or builds an
' inline ODBC query, against SQL Server; the other builds an inline OleDb query against Access.
' Every route reads the joined start and end time columns row by row, turns each pair into seconds
' through getElapsedTime, and sums and counts them. The caller gets the sum divided by the count,
' or zero when nothing matches or parameter setup fails.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.globalization
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports AxVAXSIPUSERAGENTOCXLib
Imports System.Drawing.Drawing2D
Imports System.Net.Mail


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns a Long, so the Double average computed at the end is rounded to whole seconds.
    ''' pDateStart and pdateEnd carry both the calendar days and, when vboolTimeEnable is True, the
    ''' hour bounds. pExcludeLast only changes the query for multi-day ranges without hour
    ''' filtering. In the inline query routes, a blank or whitespace-only pstatus1 or pQueueSelected
    ''' means that column is not filtered.
    ''' </summary>
    Public Function FindQueueStatisticCallDurSecondsStatus(ByVal pDateStart As Date, ByVal pdateEnd As Date, ByVal pstatus1 As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, ByVal vboolTimeEnable As Boolean) As Long

        ' Progress marker appended to status-bar error messages so a failure can be located. It is
        ' overwritten with 20, 4, 7, 8, 9, 40 and 18 as the code advances and never affects the
        ' result.
        Dim lngIntOperative As Integer = 1
        Dim intElapsedSeconds As Long
        Dim intElapsedSumSeconds As Long
        Dim lngrowsInQueue As Long
        Dim strAllRecordings As String
        Dim strDateStart As String
        Dim strdateEnd As String

        Dim strSql As String
        Dim dtrQueue As OdbcDataReader
        Dim dtrQueueMs As OleDbDataReader
        Dim strWhere As String
        Dim strOrderBy As String
        Dim timeElapsed As Date
        Dim strElapsedTime As String
        Dim plngIntCall As Long

        strAllRecordings = ""
        strWhere = ""
        strOrderBy = ""
        strDateStart = CStr(pDateStart)
        strdateEnd = CStr(pdateEnd)
        lngrowsInQueue = 0
        strElapsedTime = ""
        strWhere = " where "
        ' vstrTime turns the Boolean into the 0/1 integer passed to the stored procedure as
        ' @UseTm.
        Dim vstrTime As Integer

        vstrTime = 0
        If vboolTimeEnable Then
            vstrTime = 1
        End If

        strDateStart = CStr(pDateStart)
        strdateEnd = CStr(pdateEnd)

        strElapsedTime = ""
        lngIntOperative = 20
        ' Both flags must equal 1 to take the SQL Server route; any other combination falls to the
        ' Access OleDb route below.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then

                ' ODBC call escape syntax with seven positional markers. ODBC binds parameters by
                ' the order they are added, not by their names, so the procedure receives them in
                ' the order of the Add calls below: dt1, dt2, sttus, Grp, tmIni, tmFin, UseTm.
                Dim strProcesName As String = "{call spGetSQLCallRecordeddtLmCRQu70112QStatisticsCllDurSecSttus (?,?,?,?,?,?,?)}"
                plngIntCall = 0
                Dim m_cmdGetOdbcStoreConf As New OdbcCommand(strProcesName, sqlConnCCDExOdbcUpdate)
                m_cmdGetOdbcStoreConf.CommandType = CommandType.StoredProcedure
                'declar parameters
                Dim paramDtStar As OdbcParameter
                Dim paramDtEnd As OdbcParameter
                Dim paramStts As OdbcParameter
                Dim paramGroup As OdbcParameter
                Dim paramIniTime As OdbcParameter
                Dim paramUseTime As OdbcParameter
                Dim paramFinTime As OdbcParameter

                Try

                    ' Dates go as eight-character yyyyMMdd text, while times go separately as
                    ' HH:mm:ss, so each DateTime argument feeds two parameters.
                    paramDtStar = m_cmdGetOdbcStoreConf.Parameters.Add("@dt1", OdbcType.NVarChar, 8)
                    paramDtStar.Value = pDateStart.ToString("yyyyMMdd")

                    paramDtEnd = m_cmdGetOdbcStoreConf.Parameters.Add("@dt2", OdbcType.NVarChar, 8)
                    paramDtEnd.Value = pdateEnd.ToString("yyyyMMdd")

                    paramStts = m_cmdGetOdbcStoreConf.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                    paramStts.Value = pstatus1.Trim

                    paramGroup = m_cmdGetOdbcStoreConf.Parameters.Add("@Grp", OdbcType.NVarChar, 80)
                    paramGroup.Value = pQueueSelected.Trim

                    ' For example, a start at 08:30 gives @tmIni "08:30:00", while the same
                    ' value's day part went into @dt1.
                    paramIniTime = m_cmdGetOdbcStoreConf.Parameters.Add("@tmIni", OdbcType.NVarChar, 8)
                    paramIniTime.Value = pDateStart.ToString("HH:mm:ss")

                    paramFinTime = m_cmdGetOdbcStoreConf.Parameters.Add("@tmFin", OdbcType.NVarChar, 8)
                    paramFinTime.Value = pdateEnd.ToString("HH:mm:ss")

                    paramUseTime = m_cmdGetOdbcStoreConf.Parameters.Add("@UseTm", OdbcType.Int)
                    paramUseTime.Value = vstrTime


                Catch ex As Exception

                    ' Exit Function here returns the function's default value, 0, because nothing
                    ' has been assigned to the result yet.
                    m_cmdGetOdbcStoreConf.Dispose()
                    Exit Function
                End Try

                Try
                    ' The connection is opened only for this read and is closed again both after
                    ' the loop and in the Catch.
                    sqlConnCCDExOdbcUpdate.Open()
                    lngIntOperative = 4 ' control 
                    Dim vdatTimestart As DateTime
                    Dim vdatTimeEnd As DateTime
                    dtrQueue = m_cmdGetOdbcStoreConf.ExecuteReader()
                    If dtrQueue.HasRows Then
                        Do While dtrQueue.Read
                            ' A NULL column reads as DBNull, whose ToString is empty, so rows
                            ' lacking either time are neither summed nor counted. VB's And
                            ' evaluates both sides.
                            If Not String.IsNullOrEmpty(dtrQueue.Item("InctmIni").ToString) And Not String.IsNullOrEmpty(dtrQueue.Item("InctmFin").ToString) Then
                                vdatTimestart = dtrQueue.Item("InctmIni")
                                vdatTimeEnd = dtrQueue.Item("InctmFin")
                                ' Both times are reduced to time-of-day text before
                                ' getElapsedTime, so any date part stored in the columns is
                                ' dropped.
                                strElapsedTime = getElapsedTime(vdatTimestart.ToString("HH:mm:ss"), vdatTimeEnd.ToString("HH:mm:ss"))
                                ' The trimmed text is implicitly converted to Date. Text that
                                ' cannot be parsed throws, and the Catch then reports the marker
                                ' still at 4 on the first row or at 9 on later rows.
                                timeElapsed = Trim(strElapsedTime)
                                lngIntOperative = 7
                                ' Only the time-of-day components are used, so each duration is
                                ' under 24 hours. For example, "00:02:05" gives 0*3600 + 2*60 + 5
                                ' = 125 seconds.
                                intElapsedSeconds = (Hour(timeElapsed) * 3600) + (Minute(timeElapsed) * 60) + (Second(timeElapsed))

                                lngIntOperative = 8
                                intElapsedSumSeconds = intElapsedSumSeconds + intElapsedSeconds
                                lngIntOperative = 9
                                ' Only rows that contributed a duration are counted, so the final
                                ' average covers valid rows only.
                                lngrowsInQueue = lngrowsInQueue + 1
                            Else
                                plngIntCall = 0
                            End If
                        Loop
                    Else

                    End If
                    lngIntOperative = 40
                    dtrQueue.Close()
                    sqlConnCCDExOdbcUpdate.Close()
                Catch exp As Exception
                    ' The error is only shown in the status bar. The function does not rethrow and
                    ' falls through to average whatever rows were summed before the failure.
                    Me.stbStatus.Text = "Error 23002, Trying to read orders to send. Please Contact your system manager." & exp.Message & lngIntOperative
                    sqlConnCCDExOdbcUpdate.Close()
                End Try
            Else
                ' The comparison uses the full date and time values, so two different times on the
                ' same day still take the range branch.
                If pDateStart <> pdateEnd Then 'day <> 
                    If Not pExcludeLast Then  'day <
                        If vboolTimeEnable Then
                            ' Style 112 renders a.dt as yyyymmdd text, so string comparison with
                            ' the yyyyMMdd literals follows calendar order. The hour bounds apply
                            ' to each day separately: start hour 08 and end hour 17 keep hours 8
                            ' through 17 on every day in the range. A start hour later than the
                            ' end hour matches nothing.
                            strWhere = strWhere & " convert(nvarchar(8),a.dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),a.dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,a.tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,a.tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            strWhere = strWhere & " convert(nvarchar(8),a.dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),a.dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    Else
                        If vboolTimeEnable Then
                            strWhere = strWhere & " convert(nvarchar(8),a.dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),a.dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,a.tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,a.tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            ' With pExcludeLast set and no hour filter, the strict less-than
                            ' leaves out the end day itself.
                            strWhere = strWhere & " convert(nvarchar(8),a.dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),a.dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    End If
                Else
                    If vboolTimeEnable Then
                        ' On a single day with time enabled, only the one hour of pDateStart is
                        ' kept, and pdateEnd's hour is ignored.
                        strWhere = strWhere & " convert(nvarchar(8),a.dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,a.tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        strWhere = strWhere & " convert(nvarchar(8),a.dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If

                ' Placeholders are appended status first, then group. The parameters below are
                ' added in that same order because ODBC and OleDb bind them by position.
                If pstatus1.Trim <> "" Then
                    strWhere = strWhere & " and ( a.sttus = ? )"
                End If

                If pQueueSelected.Trim <> "" Then
                    strWhere = strWhere & " and a.grp = ?"
                End If
                lngIntOperative = 3
                strOrderBy = " Order by a.dt desc "

                lngIntOperative = 4
                strSql = "select a.dt,a.sttus,a.cllid,a.tm,b.cllid,b.InctmIni,b.InctmFin,a.grp from dtLmCRQu70112 a inner join dtLmCRcd70110 b on a.cllid = b.cllid   " & strWhere
                plngIntCall = 0
                ' This inline query uses sqlConnEvviTixOdbcUpdate7, a different connection from
                ' the one used for the stored-procedure call.
                Dim m_cmdGetOdbcStoreConf As New OdbcCommand(strSql, sqlConnEvviTixOdbcUpdate7)
                m_cmdGetOdbcStoreConf.CommandType = CommandType.Text

                Try
                    If pstatus1.Trim <> "" Then
                        m_cmdGetOdbcStoreConf.Parameters.AddWithValue("@sttus", pstatus1.Trim)
                    End If
                    If pQueueSelected.Trim <> "" Then
                        m_cmdGetOdbcStoreConf.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
                    End If
                Catch ex As Exception
                    ' A failure while adding parameters closes the connection and exits with 0.
                    Me.stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    m_cmdGetOdbcStoreConf.Dispose()
                    sqlConnEvviTixOdbcUpdate7.Close()
                    Exit Function
                End Try

                Try
                    sqlConnEvviTixOdbcUpdate7.Open()
                    dtrQueue = m_cmdGetOdbcStoreConf.ExecuteReader()

                    If dtrQueue.HasRows Then
                        Dim vdatTimestart As DateTime
                        Dim vdatTimeEnd As DateTime
                        Do While dtrQueue.Read
                            If Not String.IsNullOrEmpty(dtrQueue.Item("InctmIni").ToString) And Not String.IsNullOrEmpty(dtrQueue.Item("InctmFin").ToString) Then
                                vdatTimestart = dtrQueue.Item("InctmIni")
                                vdatTimeEnd = dtrQueue.Item("InctmFin")
                                strElapsedTime = getElapsedTime(vdatTimestart.ToString("HH:mm:ss"), vdatTimeEnd.ToString("HH:mm:ss"))
                                timeElapsed = Trim(strElapsedTime)
                                lngIntOperative = 7
                                intElapsedSeconds = (Hour(timeElapsed) * 3600) + (Minute(timeElapsed) * 60) + (Second(timeElapsed))
                                lngIntOperative = 8
                                intElapsedSumSeconds = intElapsedSumSeconds + intElapsedSeconds
                                lngIntOperative = 9
                                lngrowsInQueue = lngrowsInQueue + 1
                            Else
                                plngIntCall = 0
                            End If
                        Loop
                    Else
                    End If
                    lngIntOperative = 40
                    dtrQueue.Close()
                    sqlConnEvviTixOdbcUpdate7.Close()
                Catch ex As Exception
                    Me.stbStatus.Text = "Error 23002, Trying to read orders to send. Please Contact your system manager." & ex.Message & lngIntOperative
                    sqlConnEvviTixOdbcUpdate7.Close()
                End Try
            End If

        Else
            If pDateStart <> pdateEnd Then 'day <> 
                If Not pExcludeLast Then  'day <
                    If vboolTimeEnable Then
                        ' Access date literals take the form #MM/dd/yyyy#. InvariantCulture keeps
                        ' the slashes and month-first order regardless of regional settings.
                        ' Hour() takes the place of datepart here.
                        strWhere = strWhere & " a.dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and a.dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(a.tm) >= " & pDateStart.ToString("HH") & " and hour(a.tm) <= " & pdateEnd.ToString("HH")
                    Else
                        strWhere = strWhere & " a.dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and a.dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable Then
                        strWhere = strWhere & " a.dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and a.dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(a.tm) >= '" & pDateStart.ToString("HH") & "' and hour(a.tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' As on the SQL Server route, pExcludeLast only makes the end comparison
                        ' strict when no hour filter applies.
                        strWhere = strWhere & " a.dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and a.dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
            Else
                If vboolTimeEnable Then
                    strWhere = strWhere & " a.dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(a.tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    strWhere = strWhere & " a.dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If

            If pstatus1.Trim <> "" Then
                strWhere = strWhere & " and ( a.sttus = ? )"
            End If

            If pQueueSelected.Trim <> "" Then
                strWhere = strWhere & " and a.grp = ?"
            End If
            lngIntOperative = 3
            strOrderBy = " Order by a.dt desc "

            lngIntOperative = 4
            strSql = "select a.dt,a.sttus,a.cllid,a.tm,b.cllid,b.InctmIni,b.InctmFin,a.grp from dtLmCRQu70112 a inner join dtLmCRcd70110 b on a.cllid = b.cllid   " & strWhere
            plngIntCall = 0

            Try
                ' A new OleDbConnection is built on every call from gStrConnectionStringDB1 and
                ' stored in the shared field. If construction throws, the error is only logged,
                ' and the command below uses whatever object the field already held.
                OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try

            Dim m_cmdGetOleDbConf As New OleDbCommand(strSql, OledbConnCCDEx1)
            m_cmdGetOleDbConf.CommandType = CommandType.Text
            ' These parameters are added outside any Try, so an exception here propagates to the
            ' caller rather than returning 0.
            If pstatus1.Trim <> "" Then
                m_cmdGetOleDbConf.Parameters.AddWithValue("@sttus", pstatus1.Trim)
            End If
            If pQueueSelected.Trim <> "" Then
                m_cmdGetOleDbConf.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
            End If

            Try
                OledbConnCCDEx1.Open()
                dtrQueueMs = m_cmdGetOleDbConf.ExecuteReader()
                lngIntOperative = 4

                If dtrQueueMs.HasRows Then
                    Dim vdatTimestart As DateTime
                    Dim vdatTimeEnd As DateTime
                    Do While dtrQueueMs.Read
                        ' This is the same per-row logic as in the two ODBC loops. A change to the
                        ' duration calculation has to be made in all three copies to keep the
                        ' routes consistent.
                        If Not String.IsNullOrEmpty(dtrQueueMs.Item("InctmIni").ToString) And Not String.IsNullOrEmpty(dtrQueueMs.Item("InctmFin").ToString) Then
                            vdatTimestart = dtrQueueMs.Item("InctmIni")
                            vdatTimeEnd = dtrQueueMs.Item("InctmFin")
                            strElapsedTime = getElapsedTime(vdatTimestart.ToString("HH:mm:ss"), vdatTimeEnd.ToString("HH:mm:ss"))
                            timeElapsed = Trim(strElapsedTime)
                            lngIntOperative = 7
                            intElapsedSeconds = (Hour(timeElapsed) * 3600) + (Minute(timeElapsed) * 60) + (Second(timeElapsed))
                            lngIntOperative = 8
                            intElapsedSumSeconds = intElapsedSumSeconds + intElapsedSeconds
                            lngIntOperative = 9
                            lngrowsInQueue = lngrowsInQueue + 1
                        Else
                            plngIntCall = 0
                        End If
                    Loop
                Else
                End If
                lngIntOperative = 40
                ' A read failure on this route produces no message. The Catch only closes the
                ' connection, and the partial totals are still averaged.
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
            End Try

        End If

        lngIntOperative = 18

        ' Forcing the divisor to 1 when no row was counted avoids division by zero. The result is
        ' then 0, because the sum is also 0.
        If lngrowsInQueue = 0 Then
            lngrowsInQueue = 1
        End If
        ' "/" yields a Double, which is converted to Long with banker's rounding. A sum of 125
        ' over 2 rows gives 62.5, returned as 62; 375 over 2 gives 187.5, returned as 188.
        FindQueueStatisticCallDurSecondsStatus = intElapsedSumSeconds / lngrowsInQueue

    End Function

End Class
