' Counts rows of table dtLmCRQu70112 that fall in a date range and, optionally, within an hour
' window, match a status (or up to three statuses) and match a queue value in column grp; the
' count comes back to the form as a Long. Two form-level flags choose the path: when both are 1
' the count comes from an ODBC stored procedure on the shared connection sqlConnCCDExOdbcUpdate,
' otherwise a text count query runs through OLE DB on a new connection built from
' gStrConnectionStringDB1. Text queries write dates and hours into the WHERE clause as literals
' but pass status and queue as positional ? placeholders, so parameters must be added in the same
' order as those placeholders. Failures while opening or reading do not reach the caller: they are
' shown in stbStatus or dropped, and the function returns 0 or whatever was read before the
' failure. Each call opens and closes its connection itself, so the shared ODBC connection is
' expected to be closed on entry.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb


Imports Microsoft.Office.Interop


Imports System.Runtime
Imports System.ComponentModel

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '************************************************************************************************
    '  Function FindQueueStatisticValueDate(pDateStart,pdateEnd,pstatus,pExcludeLast,pQueueSelected,vboolTimeEnable)
    '  This function counts all calls, the status can be all if status in parameter is empty
    '*************************************************************************************************
    '************************************************************************************************
    Public Function FindQueueStatisticValueDate(pDateStart As Date, pdateEnd As Date, pstatus As String, pExcludeLast As Boolean, pQueueSelected As String, vboolTimeEnable As Boolean) As Long

        ' Returns how many rows match; an empty or whitespace pstatus or pQueueSelected drops that
        ' filter, so an empty status counts every status. pExcludeLast is not sent to the stored
        ' procedure, and in the text branches it makes the end date exclusive only when the two
        ' dates differ and the hour filter is off. Linea is a step marker appended to the
        ' status-bar error text.
        Dim Linea As Integer = 1
        Dim dt1 As String
        Dim dt2 As String
        Dim sConditional As String = ""
        Dim SQLQuery As String
        Dim SQLQueryOD As String
        Dim OdbcReaderSQL As OdbcDataReader

        Dim OLEDBReaderSQL As OleDbDataReader

        Dim cs As String
        Dim cd As String
        Dim cc As String
        Dim cFY As String = ""
        Dim cy As String = ""
        Dim cax As String = ""
        Dim caxd As String = ""
        Dim caxp As String = ""
        Dim cErr As String = ""
        Dim cCnt As String = ""
        Dim cDevice As String = ""
        Dim cpc As String = ""
        Dim strPCName As String = ""

        Dim dbLongSQL As Long
        Dim dbLong As Long

        sConditional = " where "
        ' The stored procedure takes the time switch as an integer, so True becomes 1 and False
        ' stays 0.
        Dim iTimeEnable As Integer = 0
        If vboolTimeEnable Then
            iTimeEnable = 1
        End If
        dt1 = pDateStart
        dt2 = pdateEnd
        cax = ""
        ' Linea stays 20 if Open fails, becomes 4 once the connection is open and 40 after
        ' reading, so the number at the end of an error message shows which step threw.
        Linea = 20
        ' The stored-procedure path needs both flags equal to 1; any other combination goes to the
        ' OLE DB branch at the end of the function.
        If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) Then

                ' ODBC call escape syntax: the seven ? are bound by position, not by the @ names,
                ' so the Add calls below must keep this order: start date, end date, status,
                ' queue, start time, end time, time switch.
                SQLQueryOD = "{call spGetSQLCallRecordeddtLmCRQu70112QStatistics (?,?,?,?,?,?,?)}"

                dbLongSQL = 0
                Dim cmdSimpleSQL As OdbcCommand = New OdbcCommand(SQLQueryOD, sqlConnCCDExOdbcUpdate)
                cmdSimpleSQL.CommandType = CommandType.StoredProcedure
                Dim parameter As OdbcParameter
                Try

                    parameter = cmdSimpleSQL.Parameters.Add("@dt1", OdbcType.NVarChar, 8)
                    ' yyyyMMdd always yields 8 zero-padded characters, which is exactly the
                    ' declared parameter size.
                    parameter.Value = pDateStart.ToString("yyyyMMdd")
                    parameter = cmdSimpleSQL.Parameters.Add("@dt2", OdbcType.NVarChar, 8)
                    parameter.Value = pdateEnd.ToString("yyyyMMdd")
                    parameter = cmdSimpleSQL.Parameters.Add("@sttus", OdbcType.NVarChar, 60)
                    ' Trim on a Nothing status or queue throws inside this Try, which ends the
                    ' call through the Catch below.
                    parameter.Value = pstatus.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@Grp", OdbcType.NVarChar, 80)
                    parameter.Value = pQueueSelected.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@tmIni", OdbcType.NVarChar, 8)
                    ' HH:mm:ss is a 24-hour clock, so 2:05 PM is sent as "14:05:00", again 8
                    ' characters. Start and end times are sent even when the time switch is 0.
                    parameter.Value = pDateStart.ToString("HH:mm:ss")
                    parameter = cmdSimpleSQL.Parameters.Add("@tmFin", OdbcType.NVarChar, 8)
                    parameter.Value = pdateEnd.ToString("HH:mm:ss")
                    parameter = cmdSimpleSQL.Parameters.Add("@UseTm", OdbcType.Int)
                    parameter.Value = iTimeEnable

                Catch ex As Exception
                    ' A failure while building parameters disposes the command and leaves through
                    ' Exit Function, which returns the Long default 0 with no status-bar message.
                    cmdSimpleSQL.Dispose()
                    Exit Function
                End Try
                ' An error from Open or ExecuteReader in this branch is shown in the status bar
                ' and closes the connection.
                Try
                    ' Open throws if the shared connection is already open; the Catch below then
                    ' reports it, closes the connection and the count stays 0.
                    sqlConnCCDExOdbcUpdate.Open()
                    Linea = 4
                    OdbcReaderSQL = cmdSimpleSQL.ExecuteReader
                    ' The loop keeps the first column of the last row read; a count returns one
                    ' row. A NULL value becomes an empty string through ToString and is stored as
                    ' 0, and the Object-to-Long assignment relies on implicit conversion.
                    If OdbcReaderSQL.HasRows Then
                        Do While OdbcReaderSQL.Read
                            If Not String.IsNullOrEmpty(OdbcReaderSQL.Item(0).ToString()) Then
                                dbLongSQL = OdbcReaderSQL.Item(0)
                            Else
                                dbLongSQL = 0
                            End If
                        Loop
                    End If
                    Linea = 40
                    OdbcReaderSQL.Close()
                    sqlConnCCDExOdbcUpdate.Close()
                Catch exp As Exception
                    ' Message and Linea are joined with no separator, so an exception text
                    ' "Timeout" raised in ExecuteReader shows as "...Timeout4".
                    stbStatus.Text = "Error 12002, Trying to read orders to send. Please Contact your system manager." & exp.Message & Linea
                    sqlConnCCDExOdbcUpdate.Close()
                End Try
            Else
                '*****************************************************************************************
                'SQL Server text query section
                '*****************************************************************************************
                If pDateStart <> pdateEnd Then
                    ' This range path is taken whenever the two Date values differ in any part,
                    ' time included: 08:00 and 17:00 on the same day land here with both date
                    ' bounds equal to that day, so the inclusive form counts that day while the
                    ' exclusive form (dt < end) counts nothing.
                    If Not (pExcludeLast) Then
                        If vboolTimeEnable Then
                            ' Style 112 turns dt into yyyymmdd text, whose string order matches
                            ' date order, so >= and <= compare dates correctly. The hour test
                            ' applies on every day of the range rather than as one continuous
                            ' span, and minutes are dropped: start 08:45 and end 17:10 count tm
                            ' hours 8 to 17 on each day, while a window such as 22 to 06 can match
                            ' no row.
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= " & pDateStart.ToString("HH") & " and datepart(Hh,tm) <= " & pdateEnd.ToString("HH")
                        Else
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    Else
                        If vboolTimeEnable Then
                            ' With the hour filter the end date stays inclusive (<=), as in the
                            ' non-excluding case, and the hours are written as quoted text.
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            ' Here the end date is exclusive: a range ending on day D counts rows
                            ' up to the day before D.
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    End If
                Else
                    If (vboolTimeEnable) Then
                        ' Start and end are the same instant, so only rows on that day whose tm
                        ' hour equals the start hour count; a start of 09:30 matches hour 9.
                        sConditional = sConditional & " convert(nvarchar(8),dt,112)" & " = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        sConditional = sConditional & " convert(nvarchar(8),dt,112)" & " = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If

                ' Status and queue are appended as placeholders after the date text; the
                ' parameters added below must follow the same order and the same conditions, or
                ' the values would bind to the wrong ?.
                If (pstatus.Trim <> "") Then
                    sConditional = sConditional & " and sttus = ?"
                End If

                If pQueueSelected.Trim <> "" Then
                    sConditional = sConditional & " and grp = ?"
                End If
                Linea = 3

                cy = " Order by dt desc "

                Linea = 4
                ' count(*) always yields exactly one row, so the read loop below stores a single
                ' value.
                SQLQueryOD = "select count(*) from dtLmCRQu70112 " & sConditional

                dbLongSQL = 0

                Dim cmdSimpleSQL As OdbcCommand = New OdbcCommand(SQLQueryOD, sqlConnCCDExOdbcUpdate)
                cmdSimpleSQL.CommandType = CommandType.Text
                Dim parameter As OdbcParameter

                Try
                    ' ODBC text commands bind parameters by position and ignore the @ names, so
                    ' status is added before queue, each only when its placeholder was appended.
                    If (pstatus.Trim <> "") Then
                        cmdSimpleSQL.Parameters.AddWithValue("@sttus", pstatus.Trim)
                    End If
                    If pQueueSelected.Trim <> "" Then
                        cmdSimpleSQL.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
                    End If

                Catch ex As Exception
                    ' The error is reported, the command disposed and the connection closed, and
                    ' Exit Function returns 0.
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    cmdSimpleSQL.Dispose()
                    sqlConnCCDExOdbcUpdate.Close()
                    Exit Function
                End Try
                Try
                    sqlConnCCDExOdbcUpdate.Open()
                    ' Same read pattern as the stored-procedure path: the first column of the last
                    ' row read, with NULL stored as 0.
                    OdbcReaderSQL = cmdSimpleSQL.ExecuteReader
                    If OdbcReaderSQL.HasRows Then
                        Do While OdbcReaderSQL.Read
                            If Not String.IsNullOrEmpty(OdbcReaderSQL.Item(0).ToString()) Then
                                dbLongSQL = OdbcReaderSQL.Item(0)
                            Else
                                dbLongSQL = 0
                            End If
                        Loop
                    End If
                    Linea = 40
                    OdbcReaderSQL.Close()
                    sqlConnCCDExOdbcUpdate.Close()

                Catch ex As Exception
                    ' Any failure in Open, ExecuteReader or Read is reported with the current
                    ' Linea, and the connection is closed so the next call can open it again.
                    stbStatus.Text = "Error 12002, Trying to read orders to send. Please Contact your system manager." & ex.Message & Linea
                    sqlConnCCDExOdbcUpdate.Close()
                End Try
            End If
        Else
            '*****************************************************************************************
            'Access section
            '*****************************************************************************************
            If pDateStart <> pdateEnd Then
                ' Jet/Access reads date literals between # signs month first, so dates are
                ' formatted MM/dd/yyyy with the invariant culture, which keeps / as the separator
                ' whatever the machine's regional settings are. The date logic matches the SQL
                ' Server text branch, and dt is compared directly without a conversion.
                If Not (pExcludeLast) Then
                    If vboolTimeEnable Then
                        ' hour(tm) is the Access form of datepart; the hour window again applies
                        ' to each day separately.
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                    Else
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable Then
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' The end date is exclusive here, as in the matching SQL Server case.
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
            Else
                If vboolTimeEnable Then
                    ' One instant: the start day and the start hour only.
                    sConditional = sConditional & " dt" & " = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    sConditional = sConditional & " dt" & " = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If

            ' OLE DB also binds ? by position, so the status and queue parameters must be added
            ' below in this same order and under the same conditions.
            If (pstatus.Trim <> "") Then
                sConditional = sConditional & " and sttus = ?"
            End If

            If pQueueSelected.Trim <> "" Then
                sConditional = sConditional & " and grp = ?"
            End If
            Linea = 3

            cy = " Order by dt desc "

            Linea = 4
            SQLQueryOD = "select count(*) from dtLmCRQu70112 " & sConditional

            dbLongSQL = 0
            Try
                ' A new connection object replaces the field OledbConnCCDEx1 on every call; if the
                ' constructor throws, the error is only written to logAcd.log and the command is
                ' built on whatever the field held before.
                OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim cmd As OleDbCommand = New OleDbCommand(SQLQueryOD, OledbConnCCDEx1)
            cmd.CommandType = CommandType.Text
            If (pstatus.Trim <> "") Then
                cmd.Parameters.AddWithValue("@sttus", pstatus.Trim)
            End If
            If pQueueSelected.Trim <> "" Then
                cmd.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
            End If
            Try
                ' Errors from Open, ExecuteReader or Read are caught without a message: the
                ' connection is closed and the count read so far is returned, 0 if nothing was
                ' read.
                OledbConnCCDEx1.Open()
                OLEDBReaderSQL = cmd.ExecuteReader

                Linea = 4
                If OLEDBReaderSQL.HasRows Then
                    Do While OLEDBReaderSQL.Read
                        If Not String.IsNullOrEmpty(OLEDBReaderSQL.Item(0).ToString()) Then
                            dbLongSQL = OLEDBReaderSQL.Item(0)
                        Else
                            dbLongSQL = 0
                        End If
                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
            End Try
        End If

        ' The result is the value read last, or 0 after any handled failure.
        Return dbLongSQL

    End Function
    '************************************************************************************************
    '************************************************************************************************
    '  Function FindQueueStatisticValueDate3Status()
    '  This function counts all calls, the status can be all if status in parameter is empty
    '*************************************************************************************************
    '************************************************************************************************
    Public Function FindQueueStatisticValueDate3Status(pDateStart As Date, pdateEnd As Date, pstatus1 As String, pstatus2 As String, pstatus3 As String, pExcludeLast As Boolean, pQueueSelected As String, vboolTimeEnable As Boolean) As Long

        ' Same count as FindQueueStatisticValueDate, but the status filter accepts up to three
        ' values joined by OR, and its status-bar errors use code 13002 instead of 12002.
        Dim Linea As Integer = 1
        Dim dt1 As String
        Dim dt2 As String
        Dim sConditional As String = ""
        Dim SQLQuery As String
        Dim SQLQueryOD As String
        Dim OdbcReaderSQL As OdbcDataReader

        Dim OLEDBReaderSQL As OleDbDataReader

        Dim cs As String
        Dim cd As String
        Dim cc As String
        Dim cFY As String = ""
        Dim cy As String = ""
        Dim cax As String = ""
        Dim caxd As String = ""
        Dim caxp As String = ""
        Dim cErr As String = ""
        Dim cCnt As String = ""
        Dim cDevice As String = ""
        Dim cpc As String = ""
        Dim strPCName As String = ""

        Dim dbLongSQL As Long
        Dim dbLong As Long

        ' The stored procedure takes the time switch as 1 or 0 in @UseTm.
        Dim iTimeEnable As Integer = 0
        If vboolTimeEnable Then
            iTimeEnable = 1
        End If

        dt1 = pDateStart
        dt2 = pdateEnd
        sConditional = " where "
        cax = ""
        Linea = 20
        ' Both flags must be 1 for the ODBC stored-procedure path; otherwise the OLE DB branch at
        ' the end runs.
        If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then

            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) Then
                ' Nine positional placeholders, bound in Add order: start date, end date, three
                ' statuses, queue, start time, end time, time switch. All three statuses are sent
                ' trimmed, empty ones included.
                SQLQueryOD = "{call spGetSQLCallRecordeddtLmCRQu70112QStatistics3Sttus (?,?,?,?,?,?,?,?,?)}"

                dbLongSQL = 0
                Dim cmdSimpleSQL As OdbcCommand = New OdbcCommand(SQLQueryOD, sqlConnCCDExOdbcUpdate)
                cmdSimpleSQL.CommandType = CommandType.StoredProcedure
                Dim parameter As OdbcParameter
                Try

                    parameter = cmdSimpleSQL.Parameters.Add("@dt1", OdbcType.NVarChar, 8)
                    parameter.Value = pDateStart.ToString("yyyyMMdd")
                    parameter = cmdSimpleSQL.Parameters.Add("@dt2", OdbcType.NVarChar, 8)
                    parameter.Value = pdateEnd.ToString("yyyyMMdd")
                    parameter = cmdSimpleSQL.Parameters.Add("@sttus1", OdbcType.NVarChar, 60)
                    parameter.Value = pstatus1.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@sttus2", OdbcType.NVarChar, 60)
                    parameter.Value = pstatus2.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@sttus3", OdbcType.NVarChar, 60)
                    parameter.Value = pstatus3.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@Grp", OdbcType.NVarChar, 80)
                    parameter.Value = pQueueSelected.Trim
                    parameter = cmdSimpleSQL.Parameters.Add("@tmIni", OdbcType.NVarChar, 8)
                    parameter.Value = pDateStart.ToString("HH:mm:ss")
                    parameter = cmdSimpleSQL.Parameters.Add("@tmFin", OdbcType.NVarChar, 8)
                    parameter.Value = pdateEnd.ToString("HH:mm:ss")
                    parameter = cmdSimpleSQL.Parameters.Add("@UseTm", OdbcType.Int)
                    parameter.Value = iTimeEnable
                Catch ex As Exception
                    ' A parameter failure, including Trim on a Nothing status, returns the Long
                    ' default 0 silently.
                    cmdSimpleSQL.Dispose()
                    Exit Function
                End Try
                Try
                    ' An already open shared connection makes Open throw, which the Catch reports
                    ' with Linea still 20.
                    sqlConnCCDExOdbcUpdate.Open()
                    Linea = 4
                    OdbcReaderSQL = cmdSimpleSQL.ExecuteReader
                    ' The value from the last row's first column is kept; NULL becomes an empty
                    ' string and is stored as 0.
                    If OdbcReaderSQL.HasRows Then
                        Do While OdbcReaderSQL.Read
                            If Not String.IsNullOrEmpty(OdbcReaderSQL.Item(0).ToString()) Then
                                dbLongSQL = OdbcReaderSQL.Item(0)
                            Else
                                dbLongSQL = 0
                            End If
                        Loop
                    End If
                    Linea = 40
                    OdbcReaderSQL.Close()
                    sqlConnCCDExOdbcUpdate.Close()
                Catch exp As Exception
                    ' Message and step marker are joined without a separator.
                    stbStatus.Text = "Error 13002, Trying to read orders to send. Please Contact your system manager." & exp.Message & Linea
                    sqlConnCCDExOdbcUpdate.Close()
                End Try
            Else
                '*****************************************************************************************
                'SQL Server text query section
                '*****************************************************************************************
                If pDateStart <> pdateEnd Then
                    ' Unlike the single-status function, the hour bounds here are quoted text in
                    ' both the inclusive and exclusive cases, and with the hour filter the end
                    ' date stays inclusive either way.
                    If Not (pExcludeLast) Then
                        If vboolTimeEnable Then
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If

                    Else
                        If vboolTimeEnable Then
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            ' An exclusive end date applies only here, without the hour filter.
                            sConditional = sConditional & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "'" & " and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If

                    End If
                Else
                    If vboolTimeEnable Then
                        ' Same instant: the start day plus the start hour only.
                        sConditional = sConditional & " convert(nvarchar(8),dt,112)" & " = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        sConditional = sConditional & " convert(nvarchar(8),dt,112)" & " = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If

                ' Statuses form a chain: status2 counts only when status1 is set, status3 only
                ' when status2 is set, so "A", "", "B" yields a single "sttus = ?" bound to "A"
                ' and ignores "B". The OR list is bracketed because AND binds tighter than OR;
                ' without the brackets the date limits would apply only to the first status and
                ' the grp test only to the last.
                If (pstatus1.Trim <> "") Then
                    If (pstatus2.Trim <> "") Then
                        If (pstatus3.Trim <> "") Then
                            sConditional = sConditional & " and ( sttus = ?" & " Or sttus = " & " ?" & " Or sttus = " & " ? )"
                        Else
                            sConditional = sConditional & " and ( sttus = ?" & " Or sttus = " & " ? )"
                        End If
                    Else
                        sConditional = sConditional & " and sttus = ?"
                    End If
                End If
                If pQueueSelected.Trim <> "" Then
                    sConditional = sConditional & " and grp = ?"
                End If
                Linea = 3

                cy = " Order by dt desc "

                Linea = 4
                ' count(*) returns one row, so a single value is read.
                SQLQueryOD = "select count(*) from dtLmCRQu70112 " & sConditional
                dbLongSQL = 0

                Dim cmdSimpleSQL As OdbcCommand = New OdbcCommand(SQLQueryOD, sqlConnCCDExOdbcUpdate)
                cmdSimpleSQL.CommandType = CommandType.Text
                Dim parameter As OdbcParameter

                Try
                    ' The nested Ifs repeat the placeholder chain above exactly, so the number and
                    ' order of parameters equal the ?s; ODBC ignores the @ names.
                    If (pstatus1.Trim <> "") Then
                        cmdSimpleSQL.Parameters.AddWithValue("@sttus1", pstatus1.Trim)
                        If (pstatus2.Trim <> "") Then
                            cmdSimpleSQL.Parameters.AddWithValue("@sttus2", pstatus2.Trim)
                            If (pstatus3.Trim <> "") Then
                                cmdSimpleSQL.Parameters.AddWithValue("@sttus3", pstatus3.Trim)
                            End If
                        End If
                    End If
                    If pQueueSelected.Trim <> "" Then
                        cmdSimpleSQL.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
                    End If

                Catch ex As Exception
                    ' The error is shown, the command disposed and the connection closed, and the
                    ' function returns 0.
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    cmdSimpleSQL.Dispose()
                    sqlConnCCDExOdbcUpdate.Close()
                    Exit Function
                End Try
                Try
                    sqlConnCCDExOdbcUpdate.Open()
                    ' The shared connection is opened here and closed after reading, or in the
                    ' Catch on failure.
                    OdbcReaderSQL = cmdSimpleSQL.ExecuteReader
                    If OdbcReaderSQL.HasRows Then
                        Do While OdbcReaderSQL.Read
                            If Not String.IsNullOrEmpty(OdbcReaderSQL.Item(0).ToString()) Then
                                dbLongSQL = OdbcReaderSQL.Item(0)
                            Else
                                dbLongSQL = 0
                            End If
                        Loop
                    End If
                    Linea = 40
                    OdbcReaderSQL.Close()
                    sqlConnCCDExOdbcUpdate.Close()

                Catch ex As Exception
                    ' Errors in Open, ExecuteReader or Read are shown with Linea, and whatever
                    ' count was read before the failure is returned.
                    stbStatus.Text = "Error 13002, Trying to read orders to send. Please Contact your system manager." & ex.Message & Linea
                    sqlConnCCDExOdbcUpdate.Close()
                End Try

            End If
        Else
            '*****************************************************************************************
            'Access section
            '*****************************************************************************************
            If pDateStart <> pdateEnd Then
                ' This OLE DB branch uses #MM/dd/yyyy# literals in the invariant culture because
                ' Access reads date literals month first; the date and hour logic otherwise
                ' matches the SQL Server text branch.
                If Not (pExcludeLast) Then
                    If vboolTimeEnable Then
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                    Else
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable Then
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' The end date is exclusive only in this case.
                        sConditional = sConditional & " dt" & " >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and dt" & " < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
            Else
                If vboolTimeEnable Then
                    ' One instant: the start day and the start hour.
                    sConditional = sConditional & " dt" & " = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#" & " and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    sConditional = sConditional & " dt" & " = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If

            ' Same status chain and bracketing as the SQL Server text branch; OLE DB also binds ?
            ' by position.
            If (pstatus1.Trim <> "") Then
                If (pstatus2.Trim <> "") Then
                    If (pstatus3.Trim <> "") Then
                        sConditional = sConditional & " and ( sttus = ?" & " Or sttus = " & " ?" & " Or sttus = " & " ? )"
                    Else
                        sConditional = sConditional & " and ( sttus = ?" & " Or sttus = " & " ? )"
                    End If
                Else
                    sConditional = sConditional & " and sttus = ?"
                End If
            End If
            If pQueueSelected.Trim <> "" Then
                sConditional = sConditional & " and grp = ?"
            End If
            Linea = 3
            cy = " Order by dt desc "
            Linea = 4

            SQLQueryOD = "select count(*) from dtLmCRQu70112 " & sConditional

            dbLongSQL = 0

            Try
                ' The field is replaced by a new connection on each call; a constructor failure is
                ' only logged to logAcd.log.
                OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try
            Dim cmd As OleDbCommand = New OleDbCommand(SQLQueryOD, OledbConnCCDEx1)
            cmd.CommandType = CommandType.Text
            ' Parameters follow the nesting of the placeholder chain, so a status is never bound
            ' without its matching ?.
            If (pstatus1.Trim <> "") Then
                cmd.Parameters.AddWithValue("@sttus1", pstatus1.Trim)
                If (pstatus2.Trim <> "") Then
                    cmd.Parameters.AddWithValue("@sttus2", pstatus2.Trim)
                    If (pstatus3.Trim <> "") Then
                        cmd.Parameters.AddWithValue("@sttus3", pstatus3.Trim)
                    End If
                End If
            End If
            If pQueueSelected.Trim <> "" Then
                cmd.Parameters.AddWithValue("@Grp", pQueueSelected.Trim)
            End If
            Try
                ' Failures here are caught without a message; the connection is closed and the
                ' count read so far is kept.
                OledbConnCCDEx1.Open()
                OLEDBReaderSQL = cmd.ExecuteReader
                Linea = 4
                If OLEDBReaderSQL.HasRows Then
                    Do While OLEDBReaderSQL.Read
                        If Not String.IsNullOrEmpty(OLEDBReaderSQL.Item(0).ToString()) Then
                            dbLongSQL = OLEDBReaderSQL.Item(0)
                        Else
                            dbLongSQL = 0
                        End If
                    Loop
                End If
                OledbConnCCDEx1.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
            End Try

        End If

        ' The result is the last value read, or 0 when a handled failure occurred first.
        Return dbLongSQL

    End Function

End Class
