' Computes the average duration, in whole seconds, of records in dtLmCRQu70112 for a date range,
' with optional filters on status, queue group and hour of day. The SQL Server path calls a stored
' procedure over ODBC, and another ODBC branch builds the query as text. When the two working
' flags are not both 1, the Access path queries through OleDb with # date literals. Every path
' reads the same pair of columns, InctmIni and InctmFin, and adds their time-of-day difference to
' a shared sum and row count. That sum is divided once at the end.
Imports miroZa.ModuloConexion
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form


#Region "Declarations"
#End Region

#Region "AnalysisAndMetrics"

#Region "Metrics"
#Region "Metrics Queue"

    ''' <summary>
    ''' Returns the mean of the per-row elapsed seconds. It returns 0 when no row qualifies or when
    ''' building the stored-procedure parameters fails. If reading stops on an error, it returns the
    ''' average of the rows read before the error.
    ''' </summary>
    Public Function FindQueueStatisticPromDurMidSecondsStatus(ByVal pDateStart As Date, ByVal pdateEnd As Date, ByVal pstatus1 As String, ByVal pExcludeLast As Boolean, ByVal pQueueSelected As String, ByVal vboolTimeEnable As Boolean) As Long
        Dim vtm1 As Long
        Dim vuinttmSum1 As Long
        Dim vintCountrows As Long
        Dim vdateDt1 As String
        Dim vdateDT2 As String
        Dim vdateDT3 As String

        Dim vodbcdtast As OdbcDataReader
        Dim voledtast As OleDbDataReader
        Dim vstrQuery1 As String
        Dim vstrQuery2 As String
        Dim vstrQuery3 As String
        Dim vstrColsSELC As String
        Dim vStrDTini As Date
        Dim vstrDTFin As Date
        Dim vuinttmAverageMD As Long
        Dim vintStep As Integer
        Dim vintrows As Long
        Dim vstrQuerya1 As String
        Dim vstringWhere2 As String
        Dim vinttimeEnable As Integer
        vintStep = 1
        vstrQuery2 = ""
        vstrQuery1 = ""
        vstrColsSELC = ""
        vdateDt1 = pDateStart
        vdateDT2 = pdateEnd
        vintCountrows = 0
        Dim vstrQuery111 As String = ""
        vstrQuery1 = " where "
        ' The hour filter is passed to the stored procedure as the integer @UseTm: 1 when the time
        ' filter is on, 0 when it is off.
        vinttimeEnable = 0
        If vboolTimeEnable = True Then

            vinttimeEnable = 1

        End If
        vdateDt1 = pDateStart
        vdateDT2 = pdateEnd
        vdateDT3 = ""
        vintStep = 20
        ' Both module flags must equal 1 to use SQL Server. Any other combination falls through to
        ' the Access/OleDb query at the bottom.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 Then
                ' Each ? placeholder is bound by position, so the seven parameters below must be
                ' added in exactly the order the procedure declares them.
                vstrQuerya1 = "{call spGetSQLCallRecordeddtLmCRQu70112QStatisticsPromDur (?,?,?,?,?,?,?)}"
                vintrows = 0
                Dim cmda1 As New OdbcCommand(vstrQuerya1, sqlConnEvviTixOdbcUpdate)
                Dim paramOdbcEvviTix1400 As OdbcParameter
                cmda1.CommandType = System.Data.CommandType.StoredProcedure

                Try

                    ' Dates are sent as yyyyMMdd strings and times as HH:mm:ss strings. For
                    ' example, a start of 14:05 on 3 March 2021 gives "20210303" and "14:05:00".
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@dt1", System.Data.Odbc.OdbcType.NVarChar, 8)
                    paramOdbcEvviTix1400.Value = pDateStart.ToString("yyyyMMdd")
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@dt2", System.Data.Odbc.OdbcType.NVarChar, 8)
                    paramOdbcEvviTix1400.Value = pdateEnd.ToString("yyyyMMdd")
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@sttus", System.Data.Odbc.OdbcType.NVarChar, 60)
                    paramOdbcEvviTix1400.Value = pstatus1.Trim
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@Grp", System.Data.Odbc.OdbcType.NVarChar, 80)
                    paramOdbcEvviTix1400.Value = pQueueSelected.Trim
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@tmIni", System.Data.Odbc.OdbcType.NVarChar, 8)
                    paramOdbcEvviTix1400.Value = pDateStart.ToString("HH:mm:ss")
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@tmFin", System.Data.Odbc.OdbcType.NVarChar, 8)
                    paramOdbcEvviTix1400.Value = pdateEnd.ToString("HH:mm:ss")
                    paramOdbcEvviTix1400 = cmda1.Parameters.Add("@UseTm", System.Data.Odbc.OdbcType.Int)
                    paramOdbcEvviTix1400.Value = vinttimeEnable


                Catch ex As Exception
                    cmda1.Dispose()
                    ' Leaves before any row is read, so the function returns the Long default of
                    ' 0.
                    Exit Function
                End Try
                Try
                    sqlConnEvviTixOdbcUpdate.Open()
                    vintStep = 4
                    vodbcdtast = cmda1.ExecuteReader()

                    ' This loop matches the loops in the other two branches. Only rows with both
                    ' timestamps present add to the sum and the count.
                    If vodbcdtast.HasRows Then
                        While vodbcdtast.Read()
                            ' A DBNull column turns into an empty string through ToString, so a
                            ' row missing either timestamp is skipped. Such a row is not counted
                            ' in the divisor.
                            If String.IsNullOrEmpty(vodbcdtast("InctmIni").ToString) = False And String.IsNullOrEmpty(vodbcdtast("InctmFin").ToString) = False Then
                                vStrDTini = CDate(vodbcdtast.Item("InctmIni"))
                                vstrDTFin = CDate(vodbcdtast.Item("InctmFin"))
                                ' Each timestamp is formatted to HH:mm:ss and parsed back, so only
                                ' its time of day reaches getElapsedTimeInSeconds. The calendar
                                ' dates of both values are dropped.
                                vtm1 = getElapsedTimeInSeconds(CDate(vStrDTini.ToString("HH:mm:ss")), CDate(vstrDTFin.ToString("HH:mm:ss")))
                                vintStep = 7

                                vintStep = 8


                                vuinttmSum1 = vuinttmSum1 + vtm1

                                vintStep = 9
                                vintCountrows = vintCountrows + 1

                            Else
                                vintrows = 0
                            End If

                        End While
                    End If
                    vintStep = 40
                    vodbcdtast.Close()
                    sqlConnEvviTixOdbcUpdate.Close()
                Catch exp As Exception
                    ' The error is shown in the status bar with the last vintStep reached. The sum
                    ' and count gathered so far are kept and still averaged at the end.
                    stbStatus.Text = "Error 22002, Trying to read orders to send. Please Contact your system manager." & exp.Message & vintStep
                    sqlConnEvviTixOdbcUpdate.Close()
                End Try
            Else
                ' Different start and end values use a range filter. Identical values match a
                ' single day, plus the start hour if the time filter is on.
                If pDateStart <> pdateEnd Then
                    If pExcludeLast = False Then
                        If vboolTimeEnable Then
                            ' Style 112 turns dt into yyyyMMdd text, so plain string comparison
                            ' orders dates correctly. The hour bounds are checked apart from the
                            ' dates. For example, a start hour of 08 and an end hour of 17 keep
                            ' hours 8 through 17 on every day in the range.
                            vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"
                        Else
                            vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    Else
                        If vboolTimeEnable = True Then
                            vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) <= '" & pdateEnd.ToString("yyyyMMdd") & "' and datepart(Hh,tm) >= '" & pDateStart.ToString("HH") & "' and datepart(Hh,tm) <= '" & pdateEnd.ToString("HH") & "'"

                        Else
                            ' With pExcludeLast set and no time filter, the end date is compared
                            ' with <, which leaves out the whole last day. With the time filter
                            ' on, the end date stays inclusive.
                            vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) >= '" & pDateStart.ToString("yyyyMMdd") & "' and convert(nvarchar(8),dt,112) < '" & pdateEnd.ToString("yyyyMMdd") & "'"
                        End If
                    End If
                Else
                    If vboolTimeEnable = True Then
                        vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "' and datepart(Hh,tm) = '" & pDateStart.ToString("HH") & "'"
                    Else
                        vstrQuery1 = vstrQuery1 & " convert(nvarchar(8),dt,112) = '" & pDateStart.ToString("yyyyMMdd") & "'"
                    End If
                End If
                ' The status and queue conditions add ? placeholders in that order. The parameter
                ' code further down must add status first and queue second to match.
                If pstatus1.Trim <> "" Then
                    vstrQuery1 = vstrQuery1 & " and ( sttus = ? )"
                End If


                If pQueueSelected.Trim <> "" Then
                    vstrQuery1 = vstrQuery1 & " and grp = ?"
                End If
                vintStep = 3

                vstrQuery3 = " Order by dt desc "
                vintStep = 4

                ' The WHERE text always starts with " where " and a date condition, so the
                ' appended " and ..." clauses always follow a valid predicate.
                vstrQuerya1 = "select * from dtLmCRQu70112 " & vstrQuery1
                vintrows = 0
                Dim cmda1 As New OdbcCommand(vstrQuerya1, sqlConnEvviTixOdbcUpdate6)
                Dim paramOdbcEvviTix1400 As OdbcParameter
                cmda1.CommandType = System.Data.CommandType.Text


                Try
                    ' A parameter is added only when its matching placeholder was appended above.
                    ' This keeps the number of parameters equal to the number of ? marks.
                    If pstatus1.Trim <> "" Then
                        paramOdbcEvviTix1400 = cmda1.Parameters.Add("@sttus", System.Data.Odbc.OdbcType.NVarChar, 60)
                        paramOdbcEvviTix1400.Value = pstatus1.Trim
                    End If
                    If pQueueSelected.Trim <> "" Then
                        paramOdbcEvviTix1400 = cmda1.Parameters.Add("@Grp", System.Data.Odbc.OdbcType.NVarChar, 80)
                        paramOdbcEvviTix1400.Value = pQueueSelected.Trim
                    End If
                Catch ex As Exception
                    stbStatus.Text = "Error 1001, Creating parameter to send orders. Please Contact your system manager." & ex.Message
                    cmda1.Dispose()
                    sqlConnEvviTixOdbcUpdate6.Close()
                    Exit Function
                End Try
                Try


                    ' This branch uses its own connection, sqlConnEvviTixOdbcUpdate6. It is opened
                    ' here and closed on both the success path and the error path.
                    sqlConnEvviTixOdbcUpdate6.Open()
                    vodbcdtast = cmda1.ExecuteReader
                    If vodbcdtast.HasRows Then
                        While vodbcdtast.Read()
                            If String.IsNullOrEmpty(vodbcdtast("InctmIni").ToString) = False And String.IsNullOrEmpty(vodbcdtast("InctmFin").ToString) = False Then
                                vStrDTini = CDate(vodbcdtast.Item("InctmIni"))
                                vstrDTFin = CDate(vodbcdtast.Item("InctmFin"))
                                vtm1 = getElapsedTimeInSeconds(CDate(vStrDTini.ToString("HH:mm:ss")), CDate(vstrDTFin.ToString("HH:mm:ss")))
                                vintStep = 7

                                vintStep = 8


                                vuinttmSum1 = vuinttmSum1 + vtm1

                                vintStep = 9
                                vintCountrows = vintCountrows + 1

                            Else
                                vintrows = 0
                            End If

                        End While
                    End If
                    vintStep = 40
                    vodbcdtast.Close()
                    sqlConnEvviTixOdbcUpdate6.Close()
                Catch exc2 As Exception
                    ' vintStep records the last step reached, so the message shows where the read
                    ' stopped.
                    stbStatus.Text = "Error 22002, Trying to read orders to send. Please Contact your system manager." & exc2.Message & vintStep
                    sqlConnEvviTixOdbcUpdate6.Close()
                End Try
            End If
        Else
            ' This is the Access branch. Dates go into # literals rather than converted strings,
            ' and the hour comes from hour(tm) instead of datepart.
            If pDateStart <> pdateEnd Then
                If pExcludeLast = False Then
                    If vboolTimeEnable Then
                        ' The # literals are formatted MM/dd/yyyy with the invariant culture, so
                        ' the text does not depend on the machine's regional settings. For
                        ' example, 3 March 2021 becomes #03/03/2021#.
                        vstrQuery1 = vstrQuery1 & " dt >= #" & _
                            pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= " & pDateStart.ToString("HH") & " and hour(tm) <= " & pdateEnd.ToString("HH")
                    Else
                        vstrQuery1 = vstrQuery1 & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                Else
                    If vboolTimeEnable = True Then
                        vstrQuery1 = vstrQuery1 & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt <= #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and hour(tm) >= '" & pDateStart.ToString("HH") & "' and hour(tm) <= '" & pdateEnd.ToString("HH") & "'"
                    Else
                        ' Like the ODBC text branch, pExcludeLast with no time filter uses < on
                        ' the end date and drops the last day.
                        vstrQuery1 = vstrQuery1 & " dt >= #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and dt < #" & pdateEnd.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                    End If
                End If
            Else
                If vboolTimeEnable = True Then
                    ' For a single day with the time filter on, only rows in the start hour match.
                    vstrQuery1 = vstrQuery1 & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and Hour(tm) = '" & pDateStart.ToString("HH") & "'"
                Else
                    vstrQuery1 = vstrQuery1 & " dt = #" & pDateStart.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            End If
            ' OleDb also binds ? placeholders by position, so status must be appended before grp
            ' here and in the parameter block below.
            If pstatus1.Trim <> "" Then
                vstrQuery1 = vstrQuery1 & " and ( sttus = ? )"
            End If


            If pQueueSelected.Trim <> "" Then
                vstrQuery1 = vstrQuery1 & " and grp = ?"
            End If
            vintStep = 3

            vstrQuery3 = " Order by dt desc "
            vintStep = 4

            vstrQuerya1 = "select * from dtLmCRQu70112 " & vstrQuery1
            vintrows = 0
            Try
                ' A new connection object is created from the stored connection string on each
                ' call. If creating it fails, the error goes to logAcd.log and the previous
                ' OledbConnEvviTix1 object stays in use.
                OledbConnEvviTix1 = New OleDb.OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try


            Dim cmda1 As New OleDbCommand(vstrQuerya1, OledbConnEvviTix1)
            Dim paramOleDB1400 As OleDbParameter
            cmda1.CommandType = System.Data.CommandType.Text
            ' These parameters mirror the placeholders appended above, in the same order: status,
            ' then group.
            If pstatus1.Trim <> "" Then
                paramOleDB1400 = cmda1.Parameters.Add("@sttus", System.Data.OleDb.OleDbType.VarWChar, 60)
                paramOleDB1400.Value = pstatus1.Trim
            End If
            If pQueueSelected.Trim <> "" Then
                paramOleDB1400 = cmda1.Parameters.Add("@Grp", System.Data.OleDb.OleDbType.VarWChar, 80)
                paramOleDB1400.Value = pQueueSelected.Trim
            End If
            ' Any exception while opening or reading is caught, and the connection is closed. Rows
            ' already summed still count toward the result.
            Try

                OledbConnEvviTix1.Open()
                voledtast = cmda1.ExecuteReader()

                vintStep = 4

                If voledtast.HasRows Then
                    While voledtast.Read()
                        If String.IsNullOrEmpty(voledtast("InctmIni").ToString) = False And String.IsNullOrEmpty(voledtast("InctmFin").ToString) = False Then
                            vStrDTini = CDate(voledtast.Item("InctmIni"))
                            vstrDTFin = CDate(voledtast.Item("InctmFin"))
                            ' As in the ODBC branches, only the time-of-day parts are compared, so
                            ' the dates of the two timestamps play no part.
                            vtm1 = getElapsedTimeInSeconds(CDate(vStrDTini.ToString("HH:mm:ss")), CDate(vstrDTFin.ToString("HH:mm:ss")))
                            vintStep = 7

                            vintStep = 8


                            vuinttmSum1 = vuinttmSum1 + vtm1

                            vintStep = 9
                            vintCountrows = vintCountrows + 1

                        Else
                            vintrows = 0
                        End If

                    End While
                End If


                OledbConnEvviTix1.Close()
            Catch exc1 As Exception

                ' No message is shown for this branch's errors. The caller sees only a lower or
                ' zero average.
                OledbConnEvviTix1.Close()
            End Try

        End If

        ' An empty result raises the divisor to 1 to avoid dividing by zero. Because the sum is
        ' also 0, the function returns 0.
        If vintCountrows = 0 Then
            vintCountrows = 1
        End If
        ' The / operator yields a Double, and assigning it to Long rounds it. For example, rows of
        ' 60, 90 and 101 seconds sum to 251, and 251 / 3 = 83.67 is returned as 84.
        FindQueueStatisticPromDurMidSecondsStatus = vuinttmSum1 / vintCountrows

    End Function
#End Region
#End Region

#End Region
End Class
