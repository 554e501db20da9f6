' Counts call records in table dtLmCRQu70112 for the frmCMS form, and picks the database route
' from two global flags in CCDExVariables. When both flags equal 1, the count comes from a SQL
' Server stored procedure run over the shared ODBC connection sqlConnEvviTixOdbcUpdate. Otherwise
' a parameterised count query with Access-style date literals runs through a new OleDb connection
' kept in OledbConnEvviTix1. Each route opens its connection just before executing and closes it
' afterwards, so these shared connections must be closed when the function is entered. Failures
' return 0, and some also write a message to the status bar stbStatus or to logAcd.log.
Imports System
Imports System.DateTime
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports AxVAXSIPUSERAGENTOCXLib




Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the number of rows in dtLmCRQu70112 that match the date range, the optional hour
    ''' range, up to four statuses and a queue. It returns 0 when no row is read, when building
    ''' the parameters fails, or when the stored procedure call fails.
    ''' </summary>
    Public Function FindQueueStatisticValueDate4Status(ByVal pDateStart As Date, ByVal pdateEnd As Date, ByVal pstatus1 As String, ByVal pstatus2 As String, ByVal pstatus3 As String, ByVal pstatus4 As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, ByVal vboolTimeEnable As Boolean) As Long

        Dim intPart As Integer = 1
        Dim strCadena As String
        Dim dtDateStart, dtDateEnd As String
        Dim objRdrOdbc As Odbc.OdbcDataReader
        Dim objRdr As OleDb.OleDbDataReader
        Dim strSQL, strSQLWhere, strSQLSort As String
        Dim intRwsCount As Integer
        Dim KeyToFind As Long
        Dim strSPCommand As String
        Dim lstParamValues As New List(Of String)
        strCadena = ""
        strSQLWhere = ""
        strSQL = ""

        dtDateStart = CStr(pDateStart)
        dtDateEnd = CStr(pdateEnd)


        strSQLWhere = " where "


        intRwsCount = 0
        ' Integer form of vboolTimeEnable, sent as the Int parameter @UseTm: 1 when time-of-day
        ' limits are requested, 0 when they are not.
        Dim mBoolUseTime As Integer = 0


        If vboolTimeEnable Then
            mBoolUseTime = 1
        End If


        strSQLSort = ""
        ' intPart records progress and is appended to the error text in the status bar: 20 means
        ' Open failed, 4 means executing or reading failed, 40 means the reader had already
        ' finished.
        intPart = 20
        ' Route choice: only when both global flags are 1 does the SQL Server ODBC path run; any
        ' other combination goes to the Access/OleDb query in the outer Else.
        If (CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                ' ODBC call escape syntax with ten ? placeholders; ODBC binds parameters by
                ' position, so the order of the Parameters.Add calls below must match the
                ' procedure's parameter order, and the @ names are only labels.
                strSPCommand = "{call spGetSQLCallRecordeddtLmCRQu70112QStatistics4Sttus (?,?,?,?,?,?,?,?,?,?)}"
                ' Starting at 0 means that any failure before a row is read returns 0.
                KeyToFind = 0

                Dim objCommand As Odbc.OdbcCommand = New Odbc.OdbcCommand(strSPCommand, ModuloConexion.sqlConnEvviTixOdbcUpdate)
                objCommand.CommandType = CommandType.StoredProcedure

                Dim commandParameter As Odbc.OdbcParameter
                Try
                    ' Dates are sent as 8-character yyyyMMdd text, so the parameter size of 8 fits
                    ' exactly.
                    commandParameter = objCommand.Parameters.Add("@dt1", Odbc.OdbcType.NVarChar, 8)
                    commandParameter.Value = pDateStart.ToString("yyyyMMdd")

                    commandParameter = objCommand.Parameters.Add("@dt2", Odbc.OdbcType.NVarChar, 8)
                    commandParameter.Value = pdateEnd.ToString("yyyyMMdd")

                    ' All four statuses are always sent, trimmed, with empty ones as empty
                    ' strings; a status that is Nothing makes Trim throw, and the Catch below then
                    ' returns 0.
                    commandParameter = objCommand.Parameters.Add("@sttus1", Odbc.OdbcType.NVarChar, 60)
                    commandParameter.Value = pstatus1.Trim()
                    commandParameter = objCommand.Parameters.Add("@sttus2", Odbc.OdbcType.NVarChar, 60)
                    commandParameter.Value = pstatus2.Trim()
                    commandParameter = objCommand.Parameters.Add("@sttus3", Odbc.OdbcType.NVarChar, 60)
                    commandParameter.Value = pstatus3.Trim()
                    commandParameter = objCommand.Parameters.Add("@sttus4", Odbc.OdbcType.NVarChar, 60)
                    commandParameter.Value = pstatus4.Trim()

                    commandParameter = objCommand.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                    commandParameter.Value = pQueueSelected.Trim()

                    ' The time parts of the same Date values go as HH:mm:ss text, for example
                    ' 08:30:00; they are sent even when vboolTimeEnable is False, and @UseTm
                    ' carries that flag.
                    commandParameter = objCommand.Parameters.Add("@tmIni", Odbc.OdbcType.NVarChar, 8)
                    commandParameter.Value = pDateStart.ToString("HH:mm:ss")

                    commandParameter = objCommand.Parameters.Add("@tmFin", Odbc.OdbcType.NVarChar, 8)
                    commandParameter.Value = pdateEnd.ToString("HH:mm:ss")

                    commandParameter = objCommand.Parameters.Add("@UseTm", Odbc.OdbcType.Int)
                    commandParameter.Value = mBoolUseTime


                Catch ex As Exception
                    ' Exit Function returns the Long default 0; the connection has not been opened
                    ' yet, so only the command needs disposing.
                    objCommand.Dispose()
                    Exit Function
                End Try

                ' The connection is opened only after every parameter is bound, and it is closed
                ' again after the reader, or when the call fails.
                Try
                    ModuloConexion.sqlConnEvviTixOdbcUpdate.Open()
                    intPart = 4
                    ' A count returns one row; the loop keeps column 0 of the last row read, and a
                    ' DBNull value gives an empty string and so 0. A row holding 17 returns 17.
                    objRdrOdbc = objCommand.ExecuteReader()
                    If objRdrOdbc.HasRows Then
                        While objRdrOdbc.Read()
                            If Not (String.IsNullOrEmpty(objRdrOdbc.Item(0).ToString)) Then
                                KeyToFind = objRdrOdbc.Item(0)
                            Else
                                KeyToFind = 0
                            End If
                        End While
                    End If
                    intPart = 40
                    objRdrOdbc.Close()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate.Close()
                Catch exp As Exception
                    stbStatus.Text = "Error 14002, Trying to read orders to send. Please Contact your system manager." & exp.Message & intPart
                    ' Closing here as well leaves the shared connection closed, so the next call's
                    ' Open does not fail on a connection that is already open.
                    ModuloConexion.sqlConnEvviTixOdbcUpdate.Close()
                End Try
            Else
                ' Different start and end values give a day range. CONVERT style 112 turns dt into
                ' yyyyMMdd text, which compares in the same order as the dates, for example
                ' 20240301 sorts before 20240305.
                If Not (pDateStart = pdateEnd) Then
                    If pExcludeLast = False Then
                        If vboolTimeEnable Then
                            ' The hour bounds come from the HH of each end. A start at 08:30 and
                            ' an end at 17:45 keep hours 8 through 17 on every day in the range,
                            ' without checking minutes.
                            strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    Else
                        If vboolTimeEnable Then
                            strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    End If
                Else
                    ' Equal values mean the same date and time; the clause then keeps that single
                    ' day, and with the time filter only the hour of pDateStart.
                    If vboolTimeEnable Then
                        strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        strSQLWhere = strSQLWhere & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If

                ' Statuses are used as a cascade: each one counts only if every earlier one is
                ' non-empty. For "A", "", "C", "" only sttus = ? with "A" is added, because status
                ' 2 is empty.
                If pstatus1.Trim() <> "" Then
                    If pstatus2.Trim() <> "" Then
                        If pstatus3.Trim() <> "" Then
                            If pstatus4.Trim() <> "" Then
                                ' Each ? is matched to the next entry added to lstParamValues, so
                                ' the text and the list must grow in the same order.
                                strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus = ?" & " Or sttus = ?" & " Or sttus = ?" & " )"
                                lstParamValues.Add(pstatus1.Trim)
                                lstParamValues.Add(pstatus2.Trim)
                                lstParamValues.Add(pstatus3.Trim)
                                lstParamValues.Add(pstatus4.Trim)
                            Else
                                strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus =  ?" & " Or sttus =  ? )"
                                lstParamValues.Add(pstatus1.Trim)
                                lstParamValues.Add(pstatus2.Trim)
                                lstParamValues.Add(pstatus3.Trim)
                            End If

                        Else
                            strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus =  ? )"
                            lstParamValues.Add(pstatus1.Trim)
                            lstParamValues.Add(pstatus2.Trim)
                        End If
                    Else
                        strSQLWhere = strSQLWhere & " and sttus = ?"
                        lstParamValues.Add(pstatus1.Trim)
                    End If
                End If

                ' The queue filter on grp is appended last, so its value is also the last
                ' parameter.
                If Trim(pQueueSelected) <> "" Then
                    strSQLWhere = strSQLWhere & " and grp = ?"
                    lstParamValues.Add(Trim(pQueueSelected))
                End If

                intPart = 3
                strSQLSort = " Order by dt desc "
                intPart = 4

                ' The query returns only the count, so no sort clause is added.
                strSQL = "select count(*) from dtLmCRQu70112 " & strSQLWhere
                KeyToFind = 0
                ' This text query uses the separate connection sqlConnEvviTixOdbcUpdate9, not the
                ' one the stored procedure uses.
                Dim objCommand9 As Odbc.OdbcCommand = New Odbc.OdbcCommand(strSQL, ModuloConexion.sqlConnEvviTixOdbcUpdate9)
                objCommand9.CommandType = CommandType.Text
                Dim objParam As Odbc.OdbcParameter

                Try
                    For Each strParamValue As String In lstParamValues
                        ' Values are bound by position to the ? marks in strSQL. A size of 80
                        ' covers the queue name, and status values are at most that long.
                        objParam = objCommand9.Parameters.Add("?", Odbc.OdbcType.NVarChar, 80)
                        objParam.Value = strParamValue
                    Next
                Catch exp As Exception
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & exp.Message
                    objCommand9.Dispose()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate9.Close()
                    Exit Function
                End Try

                Try
                    ModuloConexion.sqlConnEvviTixOdbcUpdate9.Open()
                    ' Same read as the stored-procedure branch: the count ends up in column 0 of
                    ' the single row.
                    objRdrOdbc = objCommand9.ExecuteReader()
                    If objRdrOdbc.HasRows Then
                        While objRdrOdbc.Read()
                            If Not (String.IsNullOrEmpty(objRdrOdbc.Item(0).ToString)) Then
                                KeyToFind = objRdrOdbc.Item(0)
                            Else
                                KeyToFind = 0
                            End If
                        End While
                    End If
                    intPart = 40
                    objRdrOdbc.Close()
                    ModuloConexion.sqlConnEvviTixOdbcUpdate9.Close()
                Catch exp As Exception
                    stbStatus.Text = "Error 14002, Trying to read orders to send. Please Contact your system manager." & exp.Message & intPart
                    ModuloConexion.sqlConnEvviTixOdbcUpdate9.Close()

                End Try
            End If
        Else
            ' Access date literals are wrapped in # and written as MM/dd/yyyy with
            ' InvariantCulture, so the separator stays a slash whatever the machine's regional
            ' settings.
            If Not (pDateStart = pdateEnd) Then
                If pExcludeLast = False Then
                    If vboolTimeEnable Then
                        ' Hour(tm) limits hours to the range from the start's HH to the end's HH;
                        ' for 08:30 to 17:45 that is hours 8 to 17.
                        strSQLWhere = strSQLWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                    Else
                        strSQLWhere = strSQLWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable Then
                        strSQLWhere = strSQLWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' Without the time filter, pExcludeLast drops the end day with a strict <,
                        ' as in the SQL Server text branch.
                        strSQLWhere = strSQLWhere & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
            Else
                If vboolTimeEnable Then
                    ' Same-value case: one day, and with the time filter only the hour of
                    ' pDateStart.
                    strSQLWhere = strSQLWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    strSQLWhere = strSQLWhere & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If

            End If

            ' Same status cascade as the SQL Server text branch; placeholder text and
            ' lstParamValues are built together to keep their positions aligned.
            If pstatus1.Trim() <> "" Then
                If pstatus2.Trim() <> "" Then
                    If pstatus3.Trim() <> "" Then
                        If pstatus4.Trim() <> "" Then
                            strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus = ?" & " Or sttus = ?" & " Or sttus = ?" & " )"
                            lstParamValues.Add(pstatus1.Trim)
                            lstParamValues.Add(pstatus2.Trim)
                            lstParamValues.Add(pstatus3.Trim)
                            lstParamValues.Add(pstatus4.Trim)
                        Else
                            strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus =  ?" & " Or sttus =  ? )"
                            lstParamValues.Add(pstatus1.Trim)
                            lstParamValues.Add(pstatus2.Trim)
                            lstParamValues.Add(pstatus3.Trim)
                        End If
                    Else
                        strSQLWhere = strSQLWhere & " and ( sttus = ?" & " Or sttus =  ? )"
                        lstParamValues.Add(pstatus1.Trim)
                        lstParamValues.Add(pstatus2.Trim)
                    End If
                Else
                    strSQLWhere = strSQLWhere & " and sttus = ?"
                    lstParamValues.Add(pstatus1.Trim)
                End If
            End If

            ' The queue value is the last ? and the last list entry.
            If pQueueSelected.Trim <> "" Then
                strSQLWhere = strSQLWhere & " and grp = ?"
                lstParamValues.Add(pQueueSelected.Trim)
            End If

            intPart = 3
            strSQLSort = " Order by dt desc "
            intPart = 4

            strSQL = "select count(*) from dtLmCRQu70112 " & strSQLWhere
            KeyToFind = 0

            Try
                ' A new OleDbConnection is created on each call from gStrConnectionStringDB1 and
                ' stored in a form-level field. If creation throws, the error is logged and the
                ' field keeps its earlier value.
                OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch exp As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try

            Dim objCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQL, OledbConnEvviTix1)
            objCommand.CommandType = CommandType.Text
            ' OleDb also binds ? placeholders by position, so the list order set above must stay
            ' the same.
            For Each strParamValue As String In lstParamValues
                objCommand.Parameters.AddWithValue("?", strParamValue)
            Next

            Try
                ' Failures in this block are not shown to the user: the connection is closed and
                ' the function returns whatever KeyToFind holds, which is 0 unless a row was
                ' already read.
                OledbConnEvviTix1.Open()
                objRdr = objCommand.ExecuteReader()
                intPart = 4
                If objRdr.HasRows Then
                    While objRdr.Read()
                        If Not (String.IsNullOrEmpty(objRdr.Item(0).ToString)) Then
                            KeyToFind = objRdr.Item(0)
                        Else
                            KeyToFind = 0
                        End If
                    End While
                End If

                OledbConnEvviTix1.Close()
            Catch exp As Exception
                OledbConnEvviTix1.Close()
            End Try
        End If

        ' Both routes end here with the count, or 0 when nothing was read.
        Return KeyToFind
    End Function
End Class
