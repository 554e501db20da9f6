' Appends text entries to log files in the working directory, and runs configuration and
' call-center reads and writes against a database. Each database routine picks one of two paths
' from two flags: when both equal 1 it calls stored procedures over ODBC connection fields,
' otherwise it runs SQL text through an OleDb connection built from gStrConnectionStringDB1. The
' routines open their connection for the call and close it on both the success and failure path of
' the execute step. Most errors are caught and written to Logfile.txt as "Error 640001" plus the
' message, and the functions return defaults instead of throwing. FindNextIdNumber reads a counter
' column from dtCfCfgn35001, increments it, writes it back and returns it zero-padded.
Imports System.Data.Odbc
Imports System.IO

Partial Module Modgrl

    ''' <summary>
    ''' Appends a timestamped entry to the file named by the trimmed vfilename in the process's
    ''' current working directory.
    ''' </summary>
    Public Sub WriteLogFilesACD(ByVal vfilename As String, ByVal msg As String)

        UpdateLog(msg, Directory.GetCurrentDirectory & "\" & vfilename.Trim())

    End Sub

    ''' <summary>
    ''' Failed-run messages go to LogFailed.txt; GetMacAddress reports its errors here.
    ''' </summary>
    Public Sub WriteLogFailedRunCallCenter(ByVal msg As String)

        UpdateLog(msg, Directory.GetCurrentDirectory & "\LogFailed.txt")

    End Sub


    Public Sub WriteLogFilesCallCenter(ByVal msg As String)

        UpdateLog(msg, Directory.GetCurrentDirectory & "\Logqccdex.txt")

    End Sub

    ''' <summary>
    ''' File.AppendText creates the file if it is missing and otherwise appends. The Using block
    ''' disposes the writer, which flushes the entry and releases the file before the next call
    ''' reopens it. There is no catch here, so an IO error propagates to the caller, including out
    ''' of a caller's catch block.
    ''' </summary>
    Public Sub UpdateLog(ByVal ptextLog As String, ByVal pFileName As String)

        Using w As StreamWriter = File.AppendText(pFileName)
            Log(ptextLog, w)
        End Using

    End Sub

    ''' <summary>
    ''' Each entry is a blank line, "Log Entry : " with the long time and long date in the current
    ''' culture, a "  :" spacer, the message after "  :", and a dashed separator.
    ''' </summary>
    Private Sub Log(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf + "Log Entry : ")
        w.WriteLine("{0} {1}", DateTime.Now.ToLongTimeString(), _
            DateTime.Now.ToLongDateString())
        w.WriteLine("  :")
        w.WriteLine("  :{0}", logMessage)
        w.WriteLine("-------------------------------")
    End Sub

    ''' <summary>
    ''' Like UpdateLog but writes the bare message with no timestamp or separators.
    ''' </summary>
    Private Sub UpdateLogInfo(ByVal ptextLog As String, ByVal pFileName As String)

        Using w As StreamWriter = File.AppendText(pFileName)
            LogOrder(ptextLog, w)
        End Using

    End Sub

    ''' <summary>
    ''' Writes the message followed by one space and a line break.
    ''' </summary>
    Public Sub LogOrder(ByVal logMessage As String, ByVal w As TextWriter)
        w.WriteLine("{0} ", logMessage)
    End Sub

    ''' <summary>
    ''' Writes a single line "path1,path2" to pFileName.
    ''' </summary>
    Public Sub UpdateLogFileIni( _
                                 ByVal ptextLogPath1 As String, _
                                 ByVal ptextLogPath2 As String, _
                                 ByVal pFileName As String)

        ' The existing file is deleted so the new line replaces its content. If the delete fails,
        ' the error is swallowed and the append below adds a line after the old content.
        Try

            If (File.Exists(pFileName)) Then
                File.Delete(pFileName)
            End If

        Catch ex As Exception

        End Try


        Using w As StreamWriter = File.AppendText(pFileName)
            LogPath(ptextLogPath1, ptextLogPath2, w)
        End Using

    End Sub

    ''' <summary>
    ''' Both values are trimmed and joined with a comma, with no quoting. For example, " C:\a " and
    ''' "D:\b " give "C:\a,D:\b".
    ''' </summary>
    Public Sub LogPath( _
                        ByVal logMessage1 As String, _
                        ByVal logMessage2 As String, _
                        ByVal w As TextWriter)
        w.WriteLine("{0},{1}", logMessage1.Trim(), logMessage2.Trim())
    End Sub

    ''' <summary>
    ''' Sets the inbcllid column to the trimmed call id on rows matching host name, extension and
    ''' agent id. Errors are logged and not returned.
    ''' </summary>
    Public Sub UpdateCallIdCallQueueonCallStationAgent(ByVal srchostname As String, _
                                                       ByVal srcExtension As String, _
                                                       ByVal srcAgentId As String, _
                                                       ByVal srcCallID As String)

        Dim vintLocationCode As Integer
        Dim vstrsql As String = ""
        Dim vstrsqlMda As String = ""

        Try

            ' Both flags must equal 1 for the stored-procedure path; any other combination takes
            ' the OleDb path below.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vintLocationCode = 443

                Dim dcmdSQLd As OdbcCommand
                Dim dprmParameterd As OdbcParameter

                ' ODBC call-escape syntax with "?" markers. The ODBC provider binds parameters by
                ' position, so the Add order below must match the procedure's parameter order.
                vstrsql = "{call spUpdate70101CllIDFromCllQueue (?, ?, ?, ?)}"

                dcmdSQLd = New OdbcCommand(vstrsql, sqlConncnConCallCenterDEx)

                dcmdSQLd.CommandType = CommandType.StoredProcedure

                Try

                    dprmParameterd = dcmdSQLd.Parameters.Add("@hstnm", OdbcType.NVarChar, 80)
                    dprmParameterd.Value = srchostname.Trim()

                    dprmParameterd = dcmdSQLd.Parameters.Add("@usrExt", OdbcType.NVarChar, 30)
                    dprmParameterd.Value = srcExtension.Trim()

                    dprmParameterd = dcmdSQLd.Parameters.Add("@slsmId", OdbcType.NVarChar, 6)
                    dprmParameterd.Value = srcAgentId.Trim()

                    dprmParameterd = dcmdSQLd.Parameters.Add("@inbcllid", OdbcType.NVarChar, 160)
                    dprmParameterd.Value = srcCallID.Trim()

                Catch ex As Exception
                    ' Trim on a Nothing argument throws here. The command is then disposed and the
                    ' sub returns without logging.
                    dcmdSQLd.Dispose()
                    Exit Sub
                End Try

                Try

                    ' The shared connection is opened only for this call and closed on both the
                    ' success and the failure path, so it is left closed for the next caller.
                    ' Exceptions from Open or ExecuteNonQuery stop here and are written to
                    ' Logfile.txt.
                    sqlConncnConCallCenterDEx.Open()

                    dcmdSQLd.ExecuteNonQuery()

                    sqlConncnConCallCenterDEx.Close()

                Catch ex As Exception
                    sqlConncnConCallCenterDEx.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                End Try


                vintLocationCode = 450

                ' Returning here skips the OleDb branch, which only runs when the flags select it.
                Exit Sub

            Else

                ' OleDb also binds "?" markers by position. The new call id must be added first
                ' and the three WHERE values after it, in this order.
                vstrsql = "update dtLmSttn70101 set " & _
                                 "inbcllid = ?" & " WHERE " & _
                                 "hstnm = ?" & _
                                 " and usrExt = ?" & _
                                 " and slsmId = ?"

                Try

                    ' A fresh connection is stored in the shared field on each call. If the
                    ' connection string is rejected, the sub returns without logging.
                    OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception
                    Exit Sub
                End Try

                Dim ocmd3 As OleDb.OleDbCommand = New OleDb.OleDbCommand(vstrsql, OledbConnCCDEx3)
                ocmd3.CommandType = CommandType.Text

                ocmd3.Parameters.AddWithValue("@inbcllid", srcCallID.Trim())
                ocmd3.Parameters.AddWithValue("@hstnm", srchostname.Trim())
                ocmd3.Parameters.AddWithValue("@usrExt", srcExtension.Trim())
                ocmd3.Parameters.AddWithValue("@slsmId", srcAgentId.Trim())

                Try

                    OledbConnCCDEx3.Open()

                    ' A row count of zero, meaning no matching station row, is not checked or
                    ' reported.
                    ocmd3.ExecuteNonQuery()

                    OledbConnCCDEx3.Close()

                Catch ex As Exception
                    OledbConnCCDEx3.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                End Try

            End If

        Catch ex As Exception

            UpdateLog("Error 640001 " & ex.Message, _
                      CurDir().Trim() & "\Logfile.txt")

        End Try


    End Sub

    ''' <summary>
    ''' Deletes rows of dtAgUrls25108 whose url equals the trimmed argument. It uses the same
    ''' two-path structure and error handling as the method above.
    ''' </summary>
    Public Sub DeleteUrlWebSite(ByVal pUrlSrc As String)


        Dim vintLocationCode As Integer
        Dim vstrsql As String = ""
        Dim vstrsqlMda As String = ""

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vintLocationCode = 443

                Dim dcmdSQLd As OdbcCommand
                Dim dprmParameterd As OdbcParameter

                ' The procedure takes only the url, with a 250-character parameter size.
                vstrsql = "{call spDeleteUrldtAgUrls25108 (?)}"

                dcmdSQLd = New OdbcCommand(vstrsql, sqlConncnConCallCenterDEx)

                dcmdSQLd.CommandType = CommandType.StoredProcedure

                Try

                    dprmParameterd = dcmdSQLd.Parameters.Add("@url", OdbcType.NVarChar, 250)
                    dprmParameterd.Value = pUrlSrc.Trim()

                Catch ex As Exception
                    dcmdSQLd.Dispose()
                    Exit Sub
                End Try

                Try

                    sqlConncnConCallCenterDEx.Open()

                    dcmdSQLd.ExecuteNonQuery()

                    sqlConncnConCallCenterDEx.Close()

                Catch ex As Exception
                    sqlConncnConCallCenterDEx.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                End Try


                vintLocationCode = 450

                Exit Sub

            Else

                ' Every row with an equal url is removed, so duplicates all go in one call.
                vstrsqlMda = "Delete from dtAgUrls25108 where url = ?"

                Try

                    OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception
                    ' A rejected connection string ends the call silently.
                    Exit Sub
                End Try

                Dim ocmd3 As OleDb.OleDbCommand = New OleDb.OleDbCommand(vstrsqlMda, OledbConnCCDEx3)
                ocmd3.CommandType = CommandType.Text

                ocmd3.Parameters.AddWithValue("@url", pUrlSrc.Trim())

                Try

                    OledbConnCCDEx3.Open()

                    ocmd3.ExecuteNonQuery()

                    OledbConnCCDEx3.Close()

                Catch ex As Exception
                    OledbConnCCDEx3.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                End Try

            End If

        Catch ex As Exception

            UpdateLog("Error 640001 " & ex.Message, _
                      CurDir().Trim() & "\Logfile.txt")

        End Try


    End Sub

    ''' <summary>
    ''' Returns the trimmed text of column bpnCampo from dtCfCfgn35001. It returns "" when no row is
    ''' read, the value is null or empty, or the column is absent.
    ''' </summary>
    Public Function FindIdFieldValue(ByVal bpnCampo As String) As String

        Dim vintLocationCode As Integer
        Dim drdrSqlr As OdbcDataReader
        Dim vstrsql As String = ""
        Dim vstrsqlMda As String = ""
        Dim dcmdMdb As OleDb.OleDbCommand
        Dim drdrMdb As OleDb.OleDbDataReader

        Dim vstrTemp As String = ""

        vintLocationCode = 0

        vstrsql = ""
        vstrsqlMda = ""

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vintLocationCode = 443

                Dim dcmdSQLr As OdbcCommand
                Dim dprmParameterr As OdbcParameter

                ' The procedure receives the table name and bpnCampo as @tblOrder. The reader it
                ' returns must still expose a column named bpnCampo.
                vstrsqlMda = "{call spGetSQLTablesDetails (?, ?)}"


                dcmdSQLr = New OdbcCommand(vstrsqlMda, sqlConncnConCCDEx)

                dcmdSQLr.CommandType = CommandType.StoredProcedure


                Try
                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                    dprmParameterr.Value = "dtCfCfgn35001"

                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                    dprmParameterr.Value = bpnCampo.Trim()


                Catch ex As Exception
                    dcmdSQLr.Dispose()
                    Return ""
                End Try

                Try

                    sqlConncnConCCDEx.Open()

                    drdrSqlr = dcmdSQLr.ExecuteReader()

                    vintLocationCode = 4

                    If drdrSqlr.HasRows Then

                        vintLocationCode = 9

                        ' Each row overwrites vstrTemp, so with several rows the last one decides.
                        ' An empty or null value in the last row yields "" even if an earlier row
                        ' had text.
                        Do While drdrSqlr.Read()

                            ' DBNull.ToString() gives "", so null database values take the empty
                            ' branch. A missing column throws and lands in the catch at 366.
                            If Not String.IsNullOrEmpty(drdrSqlr.Item(bpnCampo).ToString()) Then

                                vstrTemp = drdrSqlr.Item(bpnCampo)

                            Else

                                vstrTemp = ""

                            End If

                        Loop

                    End If

                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    ' A failure on this path is not logged and returns whatever was read so far.
                    sqlConncnConCCDEx.Close()
                End Try

                vintLocationCode = 450

                Return vstrTemp.Trim()

            Else

                vstrsql = "Select * from dtCfCfgn35001"

                Try

                    ' If construction fails, the field keeps its earlier value and the command
                    ' below uses that. A Nothing connection then fails at Open.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception

                End Try

                dcmdMdb = New OleDb.OleDbCommand(vstrsql, OledbConnCCDEx1)
                dcmdMdb.CommandType = CommandType.Text

                Try

                    OledbConnCCDEx1.Open()

                    drdrMdb = dcmdMdb.ExecuteReader()
                    vintLocationCode = 4

                    If drdrMdb.HasRows Then

                        vintLocationCode = 9

                        Do While drdrMdb.Read()

                            If Not String.IsNullOrEmpty(drdrMdb.Item(bpnCampo).ToString()) Then

                                vstrTemp = drdrMdb.Item(bpnCampo)

                            Else

                                vstrTemp = ""

                            End If

                        Loop

                    End If

                    OledbConnCCDEx1.Close()
                    drdrMdb.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try

            End If

        Catch ex As Exception

            UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try

        ' Reached after the OleDb branch or the outer catch. The result is "" unless a row
        ' supplied a value.
        Return vstrTemp.Trim()

    End Function

    ''' <summary>
    ''' Reserves the next number in counter column bpnCampo of dtCfCfgn35001 and returns it
    ''' left-padded with zeros to bpnLen. For example, stored "41" with bpnLen 6 writes "42" back
    ''' and returns "000042". PadLeft never truncates, so a longer number is returned whole.
    ''' </summary>
    Public Function FindNextIdNumber(ByVal bpnCampo As String, ByVal bpnLen As Integer) As String

        Dim vintLocationCode As Integer
        Dim drdrSqlr As OdbcDataReader
        Dim vstrsql As String = ""
        Dim vstrsqlupd As String = ""
        Dim vstrsqlMda As String = ""
        Dim dcmdMdb As OleDb.OleDbCommand
        Dim drdrMdb As OleDb.OleDbDataReader

        Dim vFoundId As Boolean = False

        Dim vstrTemp As String = ""

        Dim vlngNumberLast As Long = 0

        vintLocationCode = 0

        vstrsql = ""
        vstrsqlMda = ""

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vintLocationCode = 443

                Dim dcmdSQLr As OdbcCommand
                Dim dprmParameterr As OdbcParameter

                vstrsqlMda = "{call spGetSQLTablesDetails (?, ?)}"

                dcmdSQLr = New OdbcCommand(vstrsqlMda, sqlConncnConCCDEx)

                dcmdSQLr.CommandType = CommandType.StoredProcedure


                Try
                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                    dprmParameterr.Value = "dtCfCfgn35001"

                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                    dprmParameterr.Value = bpnCampo.Trim()


                Catch ex As Exception
                    dcmdSQLr.Dispose()
                    Return ""
                End Try

                Try

                    sqlConncnConCCDEx.Open()

                    drdrSqlr = dcmdSQLr.ExecuteReader()

                    vintLocationCode = 4

                    If drdrSqlr.HasRows Then

                        vintLocationCode = 9

                        Do While drdrSqlr.Read()

                            ' Only this path also treats a whitespace-only value as empty. The
                            ' OleDb path at 604 checks null or empty alone.
                            If Not String.IsNullOrEmpty(drdrSqlr.Item(bpnCampo).ToString()) And drdrSqlr.Item(bpnCampo).ToString().Trim <> "" Then

                                ' A non-numeric stored value throws here. The catch below closes
                                ' the connection and returns "" without an update.
                                vlngNumberLast = drdrSqlr.Item(bpnCampo)

                                ' With several rows the last row read sets the number, while
                                ' vFoundId stays True once any row had a value.
                                vlngNumberLast = vlngNumberLast + 1

                                vFoundId = True

                            Else

                                ' An empty stored value starts the counter at 1. vFoundId stays
                                ' False, so nothing is written back and a later call also returns
                                ' 1.
                                vlngNumberLast = 1

                            End If

                        Loop

                    End If

                    ' With no rows at all, vlngNumberLast stays 0. No update runs and the result
                    ' is zeros of length bpnLen.
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                    Return ""
                End Try


                ' The write-back runs only when a stored value was found and incremented.
                If vFoundId Then

                    vstrsqlupd = "{call spUpdateSQLTablesWith0fldParams (?,?,?)}"

                    Dim dcmdSQLup As OdbcCommand
                    Dim dprmParameterup As OdbcParameter

                    ' The update runs on sqlConncnConCallCenterDEx, a different connection field
                    ' from the sqlConncnConCCDEx used for the read above.
                    dcmdSQLup = New OdbcCommand(vstrsqlupd, sqlConncnConCallCenterDEx)

                    dcmdSQLup.CommandType = CommandType.StoredProcedure

                    Try

                        dprmParameterup = dcmdSQLup.Parameters.Add("@tblName", OdbcType.NVarChar, 100)
                        dprmParameterup.Value = "dtCfCfgn35001"

                        dprmParameterup = dcmdSQLup.Parameters.Add("@tblFieldset1", OdbcType.NVarChar, 100)
                        dprmParameterup.Value = bpnCampo.Trim()

                        dprmParameterup = dcmdSQLup.Parameters.Add("@tblValueset1", OdbcType.NVarChar, 200)
                        ' The new counter is sent as text, for example "42".
                        dprmParameterup.Value = vlngNumberLast.ToString().Trim()

                    Catch ex As Exception
                        dcmdSQLup.Dispose()
                        Return ""
                    End Try

                    Try

                        sqlConncnConCallCenterDEx.Open()

                        dcmdSQLup.ExecuteNonQuery()


                        sqlConncnConCallCenterDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                        ' If the write-back fails, "" is returned, so callers see an empty id
                        ' rather than an unsaved number.
                        Return ""
                    End Try

                End If

                vintLocationCode = 450

                Return vlngNumberLast.ToString().Trim().PadLeft(bpnLen, "0"c)

            Else

                vstrsql = "Select * from dtCfCfgn35001"

                Try

                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception

                End Try

                dcmdMdb = New OleDb.OleDbCommand(vstrsql, OledbConnCCDEx1)
                dcmdMdb.CommandType = CommandType.Text

                Try

                    OledbConnCCDEx1.Open()

                    drdrMdb = dcmdMdb.ExecuteReader()
                    vintLocationCode = 4

                    If drdrMdb.HasRows Then

                        vintLocationCode = 9

                        Do While drdrMdb.Read()

                            If Not String.IsNullOrEmpty(drdrMdb.Item(bpnCampo).ToString()) Then

                                vlngNumberLast = drdrMdb.Item(bpnCampo)

                                vlngNumberLast = vlngNumberLast + 1

                                vFoundId = True

                            Else

                                vlngNumberLast = 1

                            End If

                        Loop

                    End If

                    OledbConnCCDEx1.Close()
                    drdrMdb.Close()


                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                    Return ""
                End Try

                If vFoundId Then

                    ' The column name and value are concatenated into the SQL, with the value
                    ' quoted as text. There is no WHERE clause, so every row of dtCfCfgn35001
                    ' receives the new value.
                    vstrsql = "Update dtCfCfgn35001 set " & bpnCampo.Trim() & " = '" & vlngNumberLast.ToString().Trim() & "'"

                    Dim ocmd3 As OleDb.OleDbCommand

                    Try

                        OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                    Catch ex As Exception
                        ' A rejected connection string returns "" without logging, and the
                        ' incremented number is discarded.
                        Return ""
                    End Try

                    ocmd3 = New OleDb.OleDbCommand(vstrsql, OledbConnCCDEx3)
                    ocmd3.CommandType = CommandType.Text

                    Try

                        OledbConnCCDEx3.Open()

                        ocmd3.ExecuteNonQuery()

                        OledbConnCCDEx3.Close()

                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                        UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")
                        Return ""
                    End Try

                End If

            End If

        Catch ex As Exception

            UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try

        ' Reached after the OleDb branch or the outer catch. After an outer-catch error it pads
        ' whatever number was computed before the failure.
        Return vlngNumberLast.ToString().Trim().PadLeft(bpnLen, "0"c)

    End Function

    ''' <summary>
    ''' Reads column bpnCampo from table bpnTable. It returns the raw database value, not converted
    ''' to the type bpnType names.
    ''' </summary>
    Public Function FindIdFieldValueCfg(ByVal bpnTable As String, ByVal bpnCampo As String, ByVal bpnType As Integer) As Object

        'bpntype 0 String
        'bpntype 1 Integer
        'bpntype 2 Long
        'bpntype 3 Double
        'bpntype 4 Boolean

        Dim vintLocationCode As Integer
        Dim drdrSqlr As OdbcDataReader
        Dim vstrsql As String = ""
        Dim vstrsqlMda As String = ""
        Dim dcmdMdb As OleDb.OleDbCommand
        Dim drdrMdb As OleDb.OleDbDataReader

        Dim vstrTemp As String = ""

        Dim vBuffetoRead As Object

        vintLocationCode = 0

        vstrsql = ""
        vstrsqlMda = ""

        ' bpnType only picks the default returned when no non-empty value is found: "" for 0 and
        ' unknown codes, -1 for 1 and 2, 0 for 3, and False for 4.
        Select Case bpnType

            Case 0

                vBuffetoRead = ""

            Case 1

                vBuffetoRead = -1

            Case 2

                vBuffetoRead = -1

            Case 3

                vBuffetoRead = 0

            Case 4

                vBuffetoRead = False

            Case Else

                vBuffetoRead = ""

        End Select

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vintLocationCode = 443

                Dim dcmdSQLr As OdbcCommand
                Dim dprmParameterr As OdbcParameter

                vstrsqlMda = "{call spGetSQLTablesDetails (?, ?)}"


                dcmdSQLr = New OdbcCommand(vstrsqlMda, sqlConncnConCCDEx)

                dcmdSQLr.CommandType = CommandType.StoredProcedure


                Try
                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblName", OdbcType.NVarChar, 128)
                    dprmParameterr.Value = bpnTable.Trim()

                    dprmParameterr = dcmdSQLr.Parameters.Add("@tblOrder", OdbcType.NVarChar, 100)
                    ' The procedure is given "id" as @tblOrder. The result must still contain a
                    ' column named bpnCampo.
                    dprmParameterr.Value = "id"


                Catch ex As Exception

                    dcmdSQLr.Dispose()
                    ' A parameter failure returns "" whatever bpnType asked for.
                    Return ""

                End Try

                Try

                    sqlConncnConCCDEx.Open()

                    drdrSqlr = dcmdSQLr.ExecuteReader()

                    vintLocationCode = 4

                    If drdrSqlr.HasRows Then

                        vintLocationCode = 9

                        ' Empty or null values leave the buffer untouched, so the last non-empty
                        ' value across all rows is returned. An earlier value survives a later
                        ' empty row.
                        Do While drdrSqlr.Read()

                            If Not String.IsNullOrEmpty(drdrSqlr.Item(bpnCampo).ToString()) Then

                                vBuffetoRead = drdrSqlr.Item(bpnCampo)

                            End If

                        Loop

                    End If

                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    ' Read errors on this path are not logged, and the value read so far, or the
                    ' default, is returned.
                    sqlConncnConCCDEx.Close()
                End Try

                vintLocationCode = 450

                Return vBuffetoRead

            Else

                ' The table name is concatenated into the query text. It is trimmed but not
                ' quoted.
                vstrsql = "Select * from " & bpnTable.Trim()

                Try

                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception

                End Try

                dcmdMdb = New OleDb.OleDbCommand(vstrsql, OledbConnCCDEx1)
                dcmdMdb.CommandType = CommandType.Text

                Try

                    OledbConnCCDEx1.Open()

                    drdrMdb = dcmdMdb.ExecuteReader()
                    vintLocationCode = 4

                    If drdrMdb.HasRows Then

                        vintLocationCode = 9

                        Do While drdrMdb.Read()

                            If Not String.IsNullOrEmpty(drdrMdb.Item(bpnCampo).ToString()) Then

                                vBuffetoRead = drdrMdb.Item(bpnCampo)

                            End If

                        Loop

                    End If

                    OledbConnCCDEx1.Close()
                    drdrMdb.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                End Try

            End If

        Catch ex As Exception

            UpdateLog("Error 640001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try

        ' Returns the type default unless a row supplied a non-empty value, including after an
        ' error caught by the outer handler.
        Return vBuffetoRead

    End Function

    ''' <summary>
    ''' Returns the hardware address of the fastest network interface. It returns "" if no interface
    ''' qualifies or enumeration fails.
    ''' </summary>
    Public Function GetMacAddress() As String

        Dim net As System.Net.NetworkInformation.NetworkInterface
        Dim vstrMacAddresscurret As String = ""
        Dim vstrMacAddress As String = ""
        Dim vlngLastSpeed As Long = -1

        Try

            For Each net In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

                ' PhysicalAddress.ToString() gives hex digits without separators, so a six-byte
                ' address becomes 12 characters. Interfaces with no address give "".
                vstrMacAddresscurret = net.GetPhysicalAddress().ToString().Trim()

                ' The strict ">" keeps the first interface found among equal speeds. Starting at
                ' -1 lets a zero-speed interface qualify. For example, with speeds 100000000 and
                ' 1000000000, the second interface's address is chosen.
                If net.Speed > vlngLastSpeed And Not String.IsNullOrEmpty(vstrMacAddresscurret) And vstrMacAddresscurret.Length >= 12 Then
                    vlngLastSpeed = net.Speed
                    vstrMacAddress = vstrMacAddresscurret
                End If

            Next

        Catch ex As Exception
            ' Err.Description carries the message of the exception just caught. It is written to
            ' LogFailed.txt rather than Logfile.txt.
            WriteLogFailedRunCallCenter(Err.Description)
        End Try

        Return vstrMacAddress

    End Function


End Module
