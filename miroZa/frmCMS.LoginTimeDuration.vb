Imports System.Data.Odbc
Imports System.Data.OleDb
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works out the logged-in span from varLoginDialerStartTime to varLoginDialerEndTime. It
    ''' splits the span into a normal-rate part (varElapsedTime, hlstHour, varmlstmto) and an
    ''' extra-rate part (varElapsedETime, hlstePrc, varminlstemtoperHour), stores one row with both
    ''' parts and the total, then updates the station monitor. Errors in the lookup and insert
    ''' blocks are caught locally, so the run still reaches the monitor update unless it leaves
    ''' early.
    ''' </summary>
    Sub CalculateLoginTimeDuration()
        ' Everything in the method runs inside this Try. An exception that no inner handler takes,
        ' such as a failed conversion in the holiday branch, skips the insert and the monitor
        ' update and goes straight to the final log entry.
        Try
            Dim strSqlStatement As String
            ' Only one of the two readers is used in a run: OdbcsqlRdr when both SQL Server flags
            ' are 1, and sqlRdr on the OLE DB path otherwise.
            Dim sqlRdr As System.Data.OleDb.OleDbDataReader
            Dim OdbcsqlRdr As System.Data.Odbc.OdbcDataReader
            Dim strSqlAuxStatement As String
            Dim DurationEndTime As String
            Dim DurationStartTime As String
            ' StartDurationTime holds the end-of-day or start-of-day mark as a Date converted from
            ' the mark text. It is reassigned before each two-piece measurement.
            Dim StartDurationTime As Date
            Dim hlstHour As Double
            ' HrsDay and HrsNight hold the seconds of the piece before and after midnight, and
            ' rDuration holds their sum. All three are reset to 0 before each two-piece
            ' measurement, so no value carries over from an earlier piece or row.
            Dim HrsDay As Long
            Dim HrsNight As Long
            Dim rDuration As Long
            ' lstHoursDur and lstHoursEndDur are the band limits placed on a real day, built from
            ' the login or logout day plus the band's time of day. They mark where one rate stops
            ' and the other starts.
            Dim lstHoursDur As Date
            Dim lstHoursEndDur As Date
            Dim varstSqlStatement As String
            Dim startdurationSlsTime As Date
            Dim EnddurationSlsTime As Date
            Dim DurationSlsTime As Date
            ' varCalculatedHlstmto is the price per second, the hourly price divided by 3600. It
            ' is recomputed just before each amount that uses it.
            Dim varCalculatedHlstmto As Double
            ' rFDR and rTDR are set only by the band tests inside the read loops. They start at 0
            ' and then carry the codes from the latest row read.
            Dim rFDR As Integer
            Dim rTDR As Integer
            Dim cYear, cMonth, cDay As String
            ' hlstePrc is the extra-rate hourly price and hlstHour the normal one. Both are
            ' written to the row rounded to two decimals, even when the branch that ran leaves one
            ' of them at 0.
            Dim hlstePrc As Double
            Dim varmlstmto As Double
            Dim varminlstemtoperHour As Double
            ' varTotal is rebuilt as the sum of the normal-rate and extra-rate amounts in every
            ' branch that sets it, never added up across rows.
            Dim varTotal As Double
            Dim varDurationEndTime As String
            ' varDurnTime and varDurnEndTime are strings. A Date assigned to them is turned into
            ' text in the current culture and turned back by CDate for each comparison, so the
            ' bounds only need to survive that round trip.
            Dim varDurnTime As String
            Dim varDurnEndTime As String
            Dim varTotalDurnTime As String
            ' blnFNDRet holds the holiday lookup result and is the only thing that chooses between
            ' the holiday branch and the band lookup.
            Dim blnFNDRet As Boolean
            ' varElapsedTime is the normal-rate time as "hh:mm:ss" and varElapsedETime is the
            ' extra-rate time. The insert cuts each into hour, minute and second pieces by
            ' position, so each must keep that eight-character shape or be empty.
            Dim varElapsedTime As String
            Dim varElapsedETime As String
            ' intStep is set to a marker value as the run moves on. Some values, such as 443 and
            ' 450, are set in both the band lookup and the insert.
            Dim intStep As Integer

            ' This entry and the other WriteLogFilesCallCenter calls trace how far a run got: the
            ' start, the holiday search, no holiday found, elapsed time done, the insert and the
            ' final confirmation.
            WriteLogFilesCallCenter("------------[Updating Login Time. Started. ]----------------")
            intStep = 1
            intStep = 3

            ' Both SQL strings are cleared first, and each path assigns the text it runs just
            ' before building its command.
            strSqlStatement = ""
            strSqlAuxStatement = ""
            intStep = 5

            ' The amounts start at 0 and the part strings at "", so a part that no branch fills is
            ' stored as zero and as empty text.
            varElapsedTime = ""
            varElapsedETime = ""
            varTotalDurnTime = ""
            ' Both codes start at 0, a value that none of the band tests produce.
            rFDR = 0
            rTDR = 0
            varmlstmto = 0
            varminlstemtoperHour = 0
            varTotal = 0
            ' Today's date as yyyy/MM/dd is passed to the holiday lookup together with its
            ' separate parts.
            varDurationEndTime = Now.ToString("yyyy/MM/dd")
            ' PadLeft(2) leaves a four-digit year unchanged, so cYear is the full year as text.
            cYear = Now.Year.ToString().PadLeft(2, "0")
            ' The month and day are padded to two digits, so March gives "03".
            cMonth = Now.Month.ToString().PadLeft(2, "0")
            cDay = Now.Day.ToString().PadLeft(2, "0")
            intStep = 6
            WriteLogFilesCallCenter("Searching hollydays")
            intStep = 6
            ' The holiday check uses the current date, not the date of the login start, so a
            ' session is rated by the day on which this method runs.
            blnFNDRet = FindHollyDaysDate(cYear, cMonth, cDay, varDurationEndTime)
            ' These are the end-of-day and start-of-day marks used to measure the two pieces of a
            ' span that crosses midnight.
            DurationEndTime = "23:59:59"
            DurationStartTime = "00:01:01"
            intStep = 2
            ' A True result means today was found as a holiday, and no band table is read.
            ' Otherwise the band lookup decides the rates.
            If blnFNDRet = True Then
                intStep = 3
                ' When PymHrSls is set, the price comes from the agent's own record. Otherwise it
                ' comes from the staff band table, or here from its configured value.
                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                    ' FindSalesmanPrices receives the trimmed agent id and the column name "hPrc".
                    ' Its result is the base price that is doubled below.
                    hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                Else
                    ' CDbl throws if the configured value is not numeric. Nothing in this branch
                    ' catches it, so the outer handler logs the error and the row is neither
                    ' stored nor sent to the monitor.
                    hlstePrc = CDbl(FindIdFieldValueCfg("dtCmStff85125", "hPrc", 3))
                End If
                intStep = 5
                ' The normal-rate price is set to 0, so the stored row shows no normal-rate price
                ' on a holiday.
                hlstHour = 0
                ' On a holiday the whole span is charged at twice the normal hourly price and
                ' recorded as extra-rate time, while hlstHour and varmlstmto stay 0. With hPrc 10,
                ' hlstePrc becomes 20, and a 2 hour session earns 7200 × 20 / 3600 = 40.
                hlstePrc = hlstePrc * 2
                WriteLogFilesCallCenter("On Hollyday. Calculating elapsed time")
                intStep = 6
                ' The login and logout Dates are copied into the text variables so that they can
                ' be compared below after conversion back with CDate.
                varDurnTime = varLoginDialerStartTime
                varDurnEndTime = varLoginDialerEndTime
                ' The start and the end are compared as dates. Both carry their day, so a span over
                ' midnight is measured whole; only a start later than its end is measured in two
                ' pieces around the day boundary. The same test is repeated for every piece below.
                If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                    intStep = 7
                    rDuration = 0
                    HrsDay = 0
                    HrsNight = 0
                    ' The string converts to a Date that holds only a time part, and it marks the
                    ' end of the first piece.
                    StartDurationTime = DurationEndTime
                    ' The first piece runs from login up to the end-of-day mark.
                    DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                    StartDurationTime = DurationStartTime
                    ' The second piece ends at logout.
                    EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                    ' Each piece is turned into whole seconds from its hour, minute and second
                    ' parts. For example, 01:30:15 gives 3600 + 1800 + 15 = 5415.
                    HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                    HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                    ' Both pieces are added, so the priced seconds cover the time before and after
                    ' midnight.
                    rDuration = HrsDay + HrsNight
                    ' In the two-piece holiday case the normal-rate text and amount are cleared,
                    ' just as in the single-call case below.
                    varElapsedTime = ""
                    varmlstmto = 0
                    ' Builds "hh:mm:ss" from the seconds. Str adds a leading space that Trim
                    ' removes. String.Format returns the digits unchanged because they hold no
                    ' placeholder, and PadLeft supplies the two-digit width. For 5415 this gives
                    ' "01:30:15". Hours wrap at 24, so 90000 seconds shows as "01:00:00".
                    varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                     String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                     String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                    ' The hourly price is turned into a per-second rate and multiplied by the
                    ' seconds. With a price of 36 per hour the rate is 0.01, so 5415 seconds earn
                    ' 54.15.
                    varCalculatedHlstmto = (hlstePrc / 3600)
                    ' Multiplying by rDuration prices both pieces together, because rDuration
                    ' already holds their sum.
                    varminlstemtoperHour = varCalculatedHlstmto * rDuration
                Else
                    ' The normal-rate string and amount are cleared again, so both sub-branches
                    ' end the same way: an empty normal part and a filled extra part.
                    varElapsedTime = ""
                    varmlstmto = 0
                    ' When the start is not later than the end, ElapsedTimeMS gives the extra-rate
                    ' "hh:mm:ss" text and ElapsedTimeInSecondsAmount gives its amount from the two
                    ' bounds and the doubled price.
                    varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                    varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                End If
                ' On a holiday varmlstmto is 0, so the total equals the extra-rate amount.
                varTotal = varmlstmto + varminlstemtoperHour
                intStep = 16
            Else
                ' From here the rate depends on where the login and logout times fall against the
                ' band rows.
                WriteLogFilesCallCenter("No hollyday were found")
                intStep = 17
                ' This Try wraps both lookup paths. Its empty handler lets any remaining error
                ' fall through to ExCalc with whatever values were set so far.
                Try
                    ' The ODBC path calls a stored procedure and is used only when both flags are
                    ' 1. Otherwise the OLE DB path below reads the same table with plain SQL. Both
                    ' paths apply the same band rules and have to be kept in step.
                    If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                        intStep = 443
                        ' The procedure is called through the ODBC escape form with no arguments,
                        ' and the rows it returns are the bands read below.
                        strSqlAuxStatement = "{call spGetSQLAgentdStfftCmStff85125 }"
                        Dim Cmd1 As OdbcCommand
                        ' The command uses the shared connection sqlConncnConCallCenterDEx. It is
                        ' opened just before the read and closed after it, on both the normal and
                        ' the error path, and the insert later opens the same connection again.
                        Cmd1 = New OdbcCommand(strSqlAuxStatement, sqlConncnConCallCenterDEx)
                        Cmd1.CommandType = CommandType.StoredProcedure
                        Try
                        Catch ExC11 As Exception
                            Cmd1.Dispose()
                        End Try
                        Try
                            ' Open throws if the connection is already open. The handler below
                            ' then closes it, and the run goes on to ExCalc with the amounts still
                            ' at 0.
                            sqlConncnConCallCenterDEx.Open()
                            ' ExecuteReader runs the procedure. HasRows below decides whether any
                            ' band is applied at all.
                            OdbcsqlRdr = Cmd1.ExecuteReader()
                            intStep = 4
                            ' When the table returns no rows, nothing is priced. Both part strings
                            ' stay empty and every amount stays 0, but the total span is still
                            ' stored.
                            If (OdbcsqlRdr.HasRows) Then
                                intStep = 9
                                ' Each row of the band table is a staff time band with ntmIni and
                                ' ntmFin. Every row overwrites the prices, the amounts and the
                                ' elapsed strings, so only the last row read decides what is
                                ' stored further down.
                                Do While OdbcsqlRdr.Read()
                                    ' rFDR places the login start against this band: 1 is inside
                                    ' ntmIni..ntmFin inclusive, 2 is before ntmIni, 3 is after
                                    ' ntmFin.
                                    If varLoginDialerStartTime.ToString("HH:mm:ss") >= OdbcsqlRdr("ntmIni") And varLoginDialerStartTime.ToString("HH:mm:ss") <= OdbcsqlRdr("ntmFin") Then
                                        rFDR = 1
                                    ElseIf varLoginDialerStartTime.ToString("HH:mm:ss") < OdbcsqlRdr("ntmIni") Then
                                        rFDR = 2
                                    ElseIf varLoginDialerStartTime.ToString("HH:mm:ss") > OdbcsqlRdr("ntmfin") Then
                                        rFDR = 3
                                    End If
                                    ' rTDR places the logout time against the same band with the
                                    ' same codes 1, 2 and 3.
                                    If (varLoginDialerEndTime.ToString("HH:mm:ss") >= OdbcsqlRdr("ntmIni") And varLoginDialerEndTime.ToString("HH:mm:ss") <= OdbcsqlRdr("ntmFin")) Then
                                        rTDR = 1
                                    ElseIf varLoginDialerEndTime.ToString("HH:mm:ss") < OdbcsqlRdr("ntmIni") Then
                                        rTDR = 2
                                    ElseIf varLoginDialerEndTime.ToString("HH:mm:ss") > OdbcsqlRdr("ntmfin") Then
                                        rTDR = 3
                                    End If
                                    ' Both ends fall in the same place relative to the band. If
                                    ' both are inside, the whole span is normal-rate. If both are
                                    ' before or both are after, the whole span is extra-rate.
                                    If rFDR = rTDR Then
                                        ' Code 1 on both ends means login and logout both fall
                                        ' inside the band, so the whole span is normal-rate. Any
                                        ' other shared code goes to the extra-rate branch below.
                                        If rFDR = 1 Then
                                            ' When the PymHrSls lookup returns True, the price is
                                            ' taken from the agent through FindSalesmanPrices and
                                            ' the row's hPrc is not read.
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                            Else
                                                ' An empty hPrc column counts as a price of 0, so
                                                ' that time earns nothing.
                                                If Not String.IsNullOrEmpty(OdbcsqlRdr("hPrc").ToString()) Then
                                                    ' The column value is converted to Double when it is
                                                    ' assigned. Text that is not a number throws; the
                                                    ' handler below then closes the connection, and the
                                                    ' run goes to ExCalc with the values left from
                                                    ' earlier rows.
                                                    hlstHour = OdbcsqlRdr("hPrc")
                                                Else
                                                    hlstHour = 0
                                                End If
                                            End If
                                            ' An all-normal span stores 0 as the extra-rate price.
                                            ' Its extra-rate string and amount are cleared in both
                                            ' branches below.
                                            hlstePrc = 0
                                            varDurnTime = varLoginDialerStartTime
                                            varDurnEndTime = varLoginDialerEndTime
                                            ' This is the holiday branch's start-later-than-end
                                            ' test again. Here the measured time fills the
                                            ' normal-rate string and amount, and the extra-rate
                                            ' part is cleared.
                                            If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                                rDuration = 0
                                                HrsDay = 0
                                                HrsNight = 0
                                                StartDurationTime = DurationEndTime
                                                DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                                StartDurationTime = DurationStartTime
                                                EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                                HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                                HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                                rDuration = HrsDay + HrsNight
                                                varElapsedETime = ""
                                                varminlstemtoperHour = 0
                                                ' The "hh:mm:ss" text goes into varElapsedTime
                                                ' because this branch is the normal-rate case.
                                                varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                                 String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                                 String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                                ' An hPrc of 18 gives 0.005 per second, so 1800
                                                ' seconds earn 9.
                                                varCalculatedHlstmto = (hlstHour / 3600)
                                                varmlstmto = varCalculatedHlstmto * rDuration
                                            Else
                                                varElapsedETime = ""
                                                varminlstemtoperHour = 0
                                                ' In the usual case the helpers measure the span
                                                ' directly and price it at hlstHour, with the
                                                ' extra-rate fields already cleared just above.
                                                varElapsedTime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                varmlstmto = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstHour)
                                            End If
                                            ' In a span that is all one rate, one of the two terms
                                            ' is 0.
                                            varTotal = varmlstmto + varminlstemtoperHour
                                        Else
                                            ' Both ends before the band, or both after it: the
                                            ' whole span is extra-rate, priced from hePrc of the
                                            ' agent or of the row.
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                            Else
                                                ' An empty hePrc column counts as a price of 0, so
                                                ' that time earns nothing.
                                                If Not String.IsNullOrEmpty(OdbcsqlRdr("hePrc").ToString()) Then
                                                    ' The same conversion rule applies as for hPrc: a
                                                    ' non-numeric hePrc throws, and the loop ends
                                                    ' through the handler.
                                                    hlstePrc = OdbcsqlRdr("hePrc")
                                                Else
                                                    hlstePrc = 0
                                                End If
                                            End If
                                            ' An all-extra span stores 0 as the normal hourly
                                            ' price.
                                            hlstHour = 0
                                            varDurnTime = varLoginDialerStartTime
                                            varDurnEndTime = varLoginDialerEndTime
                                            ' The same two-piece measurement, now filling the
                                            ' extra-rate string and amount at hlstePrc.
                                            If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                                rDuration = 0
                                                HrsDay = 0
                                                HrsNight = 0
                                                StartDurationTime = DurationEndTime
                                                DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                                StartDurationTime = DurationStartTime
                                                EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                                HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                                HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                                rDuration = HrsDay + HrsNight
                                                varElapsedTime = ""
                                                varmlstmto = 0
                                                varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                                  String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                                  String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                                varCalculatedHlstmto = (hlstePrc / 3600)
                                                varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                            Else
                                                varElapsedTime = ""
                                                varmlstmto = 0
                                                varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                            End If
                                            varTotal = varmlstmto + varminlstemtoperHour
                                        End If
                                    ElseIf rFDR = 1 And (rTDR = 2 Or rTDR = 3) Then
                                        ' When ntmfin is empty, lstHoursDur keeps the value it
                                        ' already had from an earlier row, or its default.
                                        If Not String.IsNullOrEmpty(OdbcsqlRdr("ntmfin").ToString()) Then
                                            ' CDate turns the column into a Date. Adding its
                                            ' TimeOfDay to midnight of the login day gives the
                                            ' band end on that same day.
                                            lstHoursDur = varLoginDialerStartTime.Date.Add(CDate(OdbcsqlRdr("ntmfin")).TimeOfDay)
                                        End If
                                        ' The split branches need both prices. Both come from the
                                        ' agent record when PymHrSls is set, or both from the row
                                        ' otherwise.
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                            hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                        Else
                                            ' An empty hPrc and an empty hePrc each count as 0 on
                                            ' their own, so one half of the split can earn nothing
                                            ' while the other is priced.
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hPrc").ToString()) Then
                                                hlstHour = OdbcsqlRdr("hPrc")
                                            Else
                                                hlstHour = 0
                                            End If
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hePrc").ToString()) Then
                                                hlstePrc = OdbcsqlRdr("hePrc")
                                            Else
                                                hlstePrc = 0
                                            End If
                                        End If
                                        varDurnTime = varLoginDialerStartTime
                                        ' The first piece runs from login to the band end and is
                                        ' priced at hlstHour.
                                        varDurnEndTime = lstHoursDur
                                        ' When the band end placed on the login day comes before
                                        ' the login, the normal-rate piece is measured in two
                                        ' pieces around midnight, ending at the band end rather
                                        ' than at logout.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, lstHoursDur)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstHour / 3600)
                                            varmlstmto = varCalculatedHlstmto * rDuration
                                        Else
                                            varElapsedTime = ElapsedTimeMS(varLoginDialerStartTime, lstHoursDur)
                                            ' The amount uses the same bounds as the string above
                                            ' it, so the priced time and the stored time are
                                            ' measured over the same span.
                                            varmlstmto = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, lstHoursDur, hlstHour)
                                        End If
                                        ' The second piece runs from the band end to logout and is
                                        ' priced at hlstePrc.
                                        varDurnTime = lstHoursDur
                                        varDurnEndTime = varLoginDialerEndTime
                                        ' The extra-rate piece, from the band end to logout,
                                        ' likewise takes the two-piece path when its start comes
                                        ' after its end.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(lstHoursDur, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstePrc / 3600)
                                            varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                        Else
                                            ' In the 19:00 to 21:00 example this measures 20:00 to
                                            ' 21:00, one hour, priced at hePrc.
                                            varElapsedETime = ElapsedTimeMS(lstHoursDur, varLoginDialerEndTime)
                                            varminlstemtoperHour = ElapsedTimeInSecondsAmount(lstHoursDur, varLoginDialerEndTime, hlstePrc)
                                        End If
                                        ' Both halves are filled in this branch, so the total is
                                        ' the sum of two non-zero terms when both prices and both
                                        ' pieces are non-zero.
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    ElseIf rTDR = 1 And (rFDR = 2 Or rFDR = 3) Then
                                        ' When ntmIni is empty, lstHoursDur keeps the value it
                                        ' already had from an earlier row, or its default.
                                        If Not String.IsNullOrEmpty(OdbcsqlRdr("ntmIni").ToString()) Then
                                            ' The band start is placed on the logout day here, not
                                            ' the login day, because the logout is the end that
                                            ' lies inside the band.
                                            lstHoursDur = varLoginDialerEndTime.Date.Add(CDate(OdbcsqlRdr("ntmIni")).TimeOfDay)
                                        End If
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            ' The trimmed agent id is passed, as
                                            ' Trim(varSalesmanId) does in the other branches.
                                            hlstHour = FindSalesmanPrices(varSalesmanId.Trim(), "hPrc")
                                            hlstePrc = FindSalesmanPrices(varSalesmanId.Trim(), "hePrc")
                                        Else
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hPrc").ToString()) Then
                                                hlstHour = OdbcsqlRdr("hPrc")
                                            Else
                                                hlstHour = 0
                                            End If
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hePrc").ToString()) Then
                                                hlstePrc = OdbcsqlRdr("hePrc")
                                            Else
                                                hlstePrc = 0
                                            End If
                                        End If
                                        ' The first piece runs from the band start to logout and
                                        ' is priced at hlstHour.
                                        varDurnTime = lstHoursDur
                                        varDurnEndTime = varLoginDialerEndTime
                                        ' When the band start on the logout day comes after the
                                        ' logout, the normal-rate piece takes the two-piece
                                        ' measurement.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(lstHoursDur, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstHour / 3600)
                                            varmlstmto = varCalculatedHlstmto * rDuration
                                        Else
                                            ' In the 07:00 to 09:00 example this measures 08:00 to
                                            ' 09:00, one hour, at hlstHour.
                                            varElapsedTime = ElapsedTimeMS(lstHoursDur, varLoginDialerEndTime)
                                            varmlstmto = ElapsedTimeInSecondsAmount(lstHoursDur, varLoginDialerEndTime, hlstHour)
                                        End If
                                        ' The second piece runs from login to the band start and
                                        ' is priced at hlstePrc.
                                        varDurnTime = varLoginDialerStartTime
                                        varDurnEndTime = lstHoursDur
                                        ' The extra-rate piece runs from login to the band start.
                                        ' It takes the two-piece measurement when the login comes
                                        ' after the band start.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, lstHoursDur)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstePrc / 3600)
                                            varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                        Else
                                            varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, lstHoursDur)
                                            varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, lstHoursDur, hlstePrc)
                                        End If
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    ElseIf rFDR = 2 And rTDR = 3 Then
                                        ' Login before the band and logout after it: the band
                                        ' itself is priced at hlstHour, and the time before and
                                        ' after it at hlstePrc.
                                        lstHoursDur = varLoginDialerStartTime.Date.Add(CDate(OdbcsqlRdr("ntmIni")).TimeOfDay)
                                        lstHoursEndDur = varLoginDialerStartTime.Date.Add(CDate(OdbcsqlRdr("ntmfin")).TimeOfDay)
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                            hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                        Else
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hPrc").ToString()) Then
                                                hlstHour = OdbcsqlRdr("hPrc")
                                            Else
                                                hlstHour = 0
                                            End If
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hePrc").ToString()) Then
                                                hlstePrc = OdbcsqlRdr("hePrc")
                                            Else
                                                hlstePrc = 0
                                            End If
                                        End If
                                        ' Take a band of 08:00 to 20:00, login at 07:00 and logout
                                        ' at 21:00: the normal-rate part is the 12 hours from
                                        ' 08:00 to 20:00, priced at hlstHour.
                                        varElapsedTime = ElapsedTimeMS(lstHoursDur, lstHoursEndDur)
                                        varmlstmto = ElapsedTimeInSecondsAmount(lstHoursDur, lstHoursEndDur, hlstHour)
                                        ' The time outside the band is the whole span less the
                                        ' band's length.
                                        varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(lstHoursEndDur - lstHoursDur))
                                        ' In that example the band is 12 hours long, so the
                                        ' extra-rate span runs from 07:00 to 21:00 moved back by
                                        ' 12 hours, that is 07:00 to 09:00. That is two hours,
                                        ' matching one hour before the band plus one hour after
                                        ' it.
                                        varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(lstHoursEndDur - lstHoursDur), hlstePrc)
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    Else
                                        ' The normal-rate price is 0 because no part of the span
                                        ' is counted as inside the band.
                                        hlstHour = 0
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                        Else
                                            If Not String.IsNullOrEmpty(OdbcsqlRdr("hePrc").ToString()) Then
                                                hlstePrc = OdbcsqlRdr("hePrc")
                                            Else
                                                hlstePrc = 0
                                            End If
                                        End If
                                        varElapsedTime = ""
                                        varmlstmto = 0
                                        ' These values are computed again by whichever branch
                                        ' below runs, and the later values are the ones kept.
                                        varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                        varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                        varDurnTime = varLoginDialerStartTime
                                        varDurnEndTime = varLoginDialerEndTime
                                        ' When the start is later than the end, the two-piece
                                        ' values replace the ones just computed. Otherwise the
                                        ' same helper calls run again with the same arguments.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedTime = ""
                                            varmlstmto = 0
                                            varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstePrc / 3600)
                                            varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                        Else
                                            varElapsedTime = ""
                                            varmlstmto = 0
                                            varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                            varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                        End If
                                        ' As in the other single-rate branches, varmlstmto is 0
                                        ' here, so the total equals the extra-rate amount.
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    End If
                                Loop
                            End If
                            ' The connection is closed only after the whole loop, so every row is
                            ' read on one open connection.
                            sqlConncnConCallCenterDEx.Close()
                        Catch ExC As Exception
                            ' On any error in the open, read or pricing steps, the connection is
                            ' closed and the values set before the error stay as they are.
                            sqlConncnConCallCenterDEx.Close()
                        End Try
                        intStep = 450
                        ' Jumps past the OLE DB path so the bands are not applied a second time.
                        GoTo ExCalc
                    End If
                    ' The query has no ORDER BY, so the row order, and with it the row whose
                    ' values are kept, is whatever order the database returns.
                    strSqlStatement = "select * from dtCmStff85125"
                    Try
                        ' A new connection object is built from gStrConnectionStringDB1 on each
                        ' run. If the constructor throws, the error is dropped and OledbConnCCDEx1
                        ' keeps whatever it held before.
                        OledbConnCCDEx1 = New OleDb.OleDbConnection((gStrConnectionStringDB1))
                    Catch ExC0 As Exception
                    End Try
                    Dim Cmd As OleDbCommand
                    Cmd = New OleDbCommand(strSqlStatement, OledbConnCCDEx1)
                    Cmd.CommandType = CommandType.Text
                    Try
                        ' The connection opens just before the reader runs. It is closed after the
                        ' loop or in the handler.
                        OledbConnCCDEx1.Open()
                        sqlRdr = Cmd.ExecuteReader()
                        intStep = 4
                        ' An empty table skips the loop. The amounts then stay 0 and both part
                        ' strings stay "", while the total span is still measured at ExCalc.
                        If (sqlRdr.HasRows) Then
                            intStep = 9
                            ' This loop uses the same classification and pricing as the ODBC loop
                            ' above. Any change to one loop has to be copied to the other.
                            Do While sqlRdr.Read()
                                ' This is the same text comparison against ntmIni and ntmFin as in
                                ' the ODBC loop. The OLE DB reader also falls back to a
                                ' case-insensitive name match, so ntmfin finds the same column.
                                If varLoginDialerStartTime.ToString("HH:mm:ss") >= sqlRdr("ntmIni") And varLoginDialerStartTime.ToString("HH:mm:ss") <= sqlRdr("ntmFin") Then
                                    rFDR = 1
                                ElseIf varLoginDialerStartTime.ToString("HH:mm:ss") < sqlRdr("ntmIni") Then
                                    rFDR = 2
                                ElseIf varLoginDialerStartTime.ToString("HH:mm:ss") > sqlRdr("ntmfin") Then
                                    rFDR = 3
                                End If
                                If (varLoginDialerEndTime.ToString("HH:mm:ss") >= sqlRdr("ntmIni") And varLoginDialerEndTime.ToString("HH:mm:ss") <= sqlRdr("ntmFin")) Then
                                    rTDR = 1
                                ElseIf varLoginDialerEndTime.ToString("HH:mm:ss") < sqlRdr("ntmIni") Then
                                    rTDR = 2
                                ElseIf varLoginDialerEndTime.ToString("HH:mm:ss") > sqlRdr("ntmfin") Then
                                    rTDR = 3
                                End If
                                ' Same rule as the ODBC loop: both ends in the same place relative
                                ' to the band means a single rate for the whole span.
                                If rFDR = rTDR Then
                                    ' Code 1 on both ends makes the whole span normal-rate, priced
                                    ' at hlstHour from the agent record or from hPrc.
                                    If rFDR = 1 Then
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                        Else
                                            If Not String.IsNullOrEmpty(sqlRdr("hPrc").ToString()) Then
                                                ' A non-numeric hPrc throws here, and the OLE DB
                                                ' handler below closes the connection.
                                                hlstHour = sqlRdr("hPrc")
                                            Else
                                                hlstHour = 0
                                            End If
                                        End If
                                        ' As in the ODBC loop, an all-normal span stores 0 as the
                                        ' extra-rate price.
                                        hlstePrc = 0
                                        varDurnTime = varLoginDialerStartTime
                                        varDurnEndTime = varLoginDialerEndTime
                                        ' The two-piece measurement as above, here filling the
                                        ' normal-rate part.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedETime = ""
                                            varminlstemtoperHour = 0
                                            varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                             String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstHour / 3600)
                                            varmlstmto = varCalculatedHlstmto * rDuration
                                        Else
                                            varElapsedETime = ""
                                            varminlstemtoperHour = 0
                                            varElapsedTime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                            varmlstmto = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstHour)
                                        End If
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    Else
                                        ' Both ends before the band or both after it: the whole
                                        ' span is priced at the extra rate.
                                        If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                            hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                        Else
                                            If Not String.IsNullOrEmpty(sqlRdr("hePrc").ToString()) Then
                                                hlstePrc = sqlRdr("hePrc")
                                            Else
                                                hlstePrc = 0
                                            End If
                                        End If
                                        hlstHour = 0
                                        varDurnTime = varLoginDialerStartTime
                                        varDurnEndTime = varLoginDialerEndTime
                                        ' The two-piece measurement, here filling the extra-rate
                                        ' part at hlstePrc.
                                        If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                            rDuration = 0
                                            HrsDay = 0
                                            HrsNight = 0
                                            StartDurationTime = DurationEndTime
                                            DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                            StartDurationTime = DurationStartTime
                                            EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                            HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                            HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                            rDuration = HrsDay + HrsNight
                                            varElapsedTime = ""
                                            varmlstmto = 0
                                            varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                              String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                            varCalculatedHlstmto = (hlstePrc / 3600)
                                            varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                        Else
                                            varElapsedTime = ""
                                            varmlstmto = 0
                                            varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                            varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                        End If
                                        varTotal = varmlstmto + varminlstemtoperHour
                                    End If
                                ElseIf rFDR = 1 And (rTDR = 2 Or rTDR = 3) Then
                                    ' An empty ntmfin leaves lstHoursDur at its earlier value on
                                    ' this path too.
                                    If Not String.IsNullOrEmpty(sqlRdr("ntmfin").ToString()) Then
                                        lstHoursDur = varLoginDialerStartTime.Date.Add(CDate(sqlRdr("ntmfin")).TimeOfDay)
                                    End If
                                    If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                        hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                        hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                    Else
                                        If Not String.IsNullOrEmpty(sqlRdr("hPrc").ToString()) Then
                                            hlstHour = sqlRdr("hPrc")
                                        Else
                                            hlstHour = 0
                                        End If
                                        If Not String.IsNullOrEmpty(sqlRdr("hePrc").ToString()) Then
                                            hlstePrc = sqlRdr("hePrc")
                                        Else
                                            hlstePrc = 0
                                        End If
                                    End If
                                    ' The first piece runs from login to the band end and is
                                    ' priced at hlstHour.
                                    varDurnTime = varLoginDialerStartTime
                                    varDurnEndTime = lstHoursDur
                                    If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                        rDuration = 0
                                        HrsDay = 0
                                        HrsNight = 0
                                        StartDurationTime = DurationEndTime
                                        DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                        StartDurationTime = DurationStartTime
                                        EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, lstHoursDur)
                                        HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                        HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                        rDuration = HrsDay + HrsNight
                                        varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                         String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                         String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                        varCalculatedHlstmto = (hlstHour / 3600)
                                        varmlstmto = varCalculatedHlstmto * rDuration
                                    Else
                                        varElapsedTime = ElapsedTimeMS(varLoginDialerStartTime, lstHoursDur)
                                        varmlstmto = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, lstHoursDur, hlstHour)
                                    End If
                                    ' The second piece runs from the band end to logout and is
                                    ' priced at hlstePrc.
                                    varDurnTime = lstHoursDur
                                    varDurnEndTime = varLoginDialerEndTime
                                    If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                        rDuration = 0
                                        HrsDay = 0
                                        HrsNight = 0
                                        StartDurationTime = DurationEndTime
                                        DurationSlsTime = ElapsedTimeMS(lstHoursDur, StartDurationTime)
                                        StartDurationTime = DurationStartTime
                                        EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                        HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                        HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                        rDuration = HrsDay + HrsNight
                                        varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                        varCalculatedHlstmto = (hlstePrc / 3600)
                                        varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                    Else
                                        varElapsedETime = ElapsedTimeMS(lstHoursDur, varLoginDialerEndTime)
                                        varminlstemtoperHour = ElapsedTimeInSecondsAmount(lstHoursDur, varLoginDialerEndTime, hlstePrc)
                                    End If
                                    varTotal = varmlstmto + varminlstemtoperHour
                                ElseIf rTDR = 1 And (rFDR = 2 Or rFDR = 3) Then
                                    If Not String.IsNullOrEmpty(sqlRdr("ntmIni").ToString()) Then
                                        lstHoursDur = varLoginDialerEndTime.Date.Add(CDate(sqlRdr("ntmIni")).TimeOfDay)
                                    End If
                                    If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                        hlstHour = FindSalesmanPrices(varSalesmanId.Trim(), "hPrc")
                                        hlstePrc = FindSalesmanPrices(varSalesmanId.Trim(), "hePrc")
                                    Else
                                        If Not String.IsNullOrEmpty(sqlRdr("hPrc").ToString()) Then
                                            hlstHour = sqlRdr("hPrc")
                                        Else
                                            hlstHour = 0
                                        End If
                                        If Not String.IsNullOrEmpty(sqlRdr("hePrc").ToString()) Then
                                            hlstePrc = sqlRdr("hePrc")
                                        Else
                                            hlstePrc = 0
                                        End If
                                    End If
                                    ' The first piece runs from the band start to logout and is
                                    ' priced at the normal rate.
                                    varDurnTime = lstHoursDur
                                    varDurnEndTime = varLoginDialerEndTime
                                    If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                        rDuration = 0
                                        HrsDay = 0
                                        HrsNight = 0
                                        StartDurationTime = DurationEndTime
                                        DurationSlsTime = ElapsedTimeMS(lstHoursDur, StartDurationTime)
                                        StartDurationTime = DurationStartTime
                                        EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                        HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                        HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                        rDuration = HrsDay + HrsNight
                                        varElapsedTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                         String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                         String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                        varCalculatedHlstmto = (hlstHour / 3600)
                                        varmlstmto = varCalculatedHlstmto * rDuration
                                    Else
                                        varElapsedTime = ElapsedTimeMS(lstHoursDur, varLoginDialerEndTime)
                                        varmlstmto = ElapsedTimeInSecondsAmount(lstHoursDur, varLoginDialerEndTime, hlstHour)
                                    End If
                                    ' The second piece runs from login to the band start and is
                                    ' priced at the extra rate.
                                    varDurnTime = varLoginDialerStartTime
                                    varDurnEndTime = lstHoursDur
                                    If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                        rDuration = 0
                                        HrsDay = 0
                                        HrsNight = 0
                                        StartDurationTime = DurationEndTime
                                        DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                        StartDurationTime = DurationStartTime
                                        EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, lstHoursDur)
                                        HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                        HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                        rDuration = HrsDay + HrsNight
                                        varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                        varCalculatedHlstmto = (hlstePrc / 3600)
                                        varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                    Else
                                        varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, lstHoursDur)
                                        varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, lstHoursDur, hlstePrc)
                                    End If
                                    varTotal = varmlstmto + varminlstemtoperHour
                                ElseIf rFDR = 2 And rTDR = 3 Then
                                    ' Login before the band and logout after it: the band
                                    ' itself is priced at hlstHour, and the time before and
                                    ' after it at hlstePrc.
                                    lstHoursDur = varLoginDialerStartTime.Date.Add(CDate(sqlRdr("ntmIni")).TimeOfDay)
                                    lstHoursEndDur = varLoginDialerStartTime.Date.Add(CDate(sqlRdr("ntmfin")).TimeOfDay)
                                    If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                        hlstHour = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                        hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                    Else
                                        If Not String.IsNullOrEmpty(sqlRdr("hPrc").ToString()) Then
                                            hlstHour = sqlRdr("hPrc")
                                        Else
                                            hlstHour = 0
                                        End If
                                        If Not String.IsNullOrEmpty(sqlRdr("hePrc").ToString()) Then
                                            hlstePrc = sqlRdr("hePrc")
                                        Else
                                            hlstePrc = 0
                                        End If
                                    End If
                                    varElapsedTime = ElapsedTimeMS(lstHoursDur, lstHoursEndDur)
                                    varmlstmto = ElapsedTimeInSecondsAmount(lstHoursDur, lstHoursEndDur, hlstHour)
                                    ' The time outside the band is the whole span less the
                                    ' band's length.
                                    varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(lstHoursEndDur - lstHoursDur))
                                    ' The extra-rate span runs from login to the logout moved back
                                    ' by the band length, which is 2 hours in the same example.
                                    varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(lstHoursEndDur - lstHoursDur), hlstePrc)
                                    varTotal = varmlstmto + varminlstemtoperHour
                                Else
                                    hlstHour = 0
                                    If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                        hlstePrc = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                    Else
                                        If Not String.IsNullOrEmpty(sqlRdr("hePrc").ToString()) Then
                                            hlstePrc = sqlRdr("hePrc")
                                        Else
                                            hlstePrc = 0
                                        End If
                                    End If
                                    varElapsedTime = ""
                                    varmlstmto = 0
                                    ' These first values are replaced by the branch below when the
                                    ' start is later than the end, and are computed again the same
                                    ' way otherwise.
                                    varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                    varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                    varDurnTime = varLoginDialerStartTime
                                    varDurnEndTime = varLoginDialerEndTime
                                    If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                                        rDuration = 0
                                        HrsDay = 0
                                        HrsNight = 0
                                        StartDurationTime = DurationEndTime
                                        DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                                        StartDurationTime = DurationStartTime
                                        EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                                        HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                                        HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                                        rDuration = HrsDay + HrsNight
                                        varElapsedTime = ""
                                        varmlstmto = 0
                                        varElapsedETime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                                          String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
                                        varCalculatedHlstmto = (hlstePrc / 3600)
                                        varminlstemtoperHour = varCalculatedHlstmto * rDuration
                                    Else
                                        varElapsedTime = ""
                                        varmlstmto = 0
                                        varElapsedETime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                        varminlstemtoperHour = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, hlstePrc)
                                    End If
                                    ' The normal-rate amount is 0 here, so the total is the
                                    ' extra-rate amount alone.
                                    varTotal = varmlstmto + varminlstemtoperHour
                                End If
                            Loop
                        End If
                        ' On this path the connection is closed before the reader.
                        OledbConnCCDEx1.Close()
                        sqlRdr.Close()
                    Catch ExC As Exception
                        ' On an error only the connection is closed. Values set before the error
                        ' are kept and go into the insert.
                        OledbConnCCDEx1.Close()
                    End Try
                Catch Exc As Exception
                End Try
            End If
' This point is reached from the holiday branch, from the ODBC loop through GoTo, and after the
' OLE DB loop.
ExCalc:
            ' The holiday and band outcomes meet here. Only the total span and the insert remain.
            intStep = 92
            WriteLogFilesCallCenter("Elapsed time calculated")
            ' The login count on the monitor goes up by one on every run that gets here, whatever
            ' the pricing outcome.
            m_vcntMonDialerTotalLogin = m_vcntMonDialerTotalLogin + 1
            ' The text copies of the login bounds drive the same start-later-than-end test that
            ' the parts used.
            varDurnTime = varLoginDialerStartTime
            varDurnEndTime = varLoginDialerEndTime
            intStep = 93
            ' The total span is measured the same way as the parts but without regard to bands. It
            ' therefore covers the whole logged-in time even when one part string is empty.
            If CDate(varDurnTime) > CDate(varDurnEndTime) Then
                ' The counters are reset, so the total carries none of the seconds left from the
                ' part measurements.
                rDuration = 0
                HrsDay = 0
                HrsNight = 0
                StartDurationTime = DurationEndTime
                DurationSlsTime = ElapsedTimeMS(varLoginDialerStartTime, StartDurationTime)
                StartDurationTime = DurationStartTime
                EnddurationSlsTime = ElapsedTimeMS(startdurationSlsTime, varLoginDialerEndTime)
                HrsDay = ((Hour(DurationSlsTime) * 3600) + (Minute(DurationSlsTime) * 60) + Second(DurationSlsTime))
                HrsNight = ((Hour(EnddurationSlsTime) * 3600) + (Minute(EnddurationSlsTime) * 60) + Second(EnddurationSlsTime))
                rDuration = HrsDay + HrsNight
                ' The total uses the same seconds-to-"hh:mm:ss" conversion, so a total of 24 hours
                ' or more also wraps.
                varTotalDurnTime = String.Format(Str(Int(Int(rDuration / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                                   String.Format(Str(Int(Int(rDuration / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                                   String.Format(Str(Int(rDuration Mod 60)), "00").Trim.PadLeft(2, "0")
            Else
                ' Otherwise ElapsedTimeMS gives the total "hh:mm:ss" directly from login to
                ' logout.
                varTotalDurnTime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
            End If
            intStep = 99
            WriteLogFilesCallCenter("Updating Login Time")
            intStep = 991
            ' When no agent id was set, the logged-in user's id is used instead.
            If varSalesmanId.Trim() = "" Then
                ' The member itself is overwritten, so later code that reads varSalesmanId also
                ' sees the logged-in user's id.
                varSalesmanId = gvstrGralUserLoggedInEnployeeID.Trim()
            End If
            ' When no agent name was set, the logged-in user's name is used instead.
            If varSalesmanName.Trim() = "" Then
                varSalesmanName = gvstrGralUserLoggedInEnployeeName.Trim()
            End If

            intStep = 992
            varstSqlStatement = ""
            Try
                ' The same pair of flags that chose the ODBC lookup also chooses the stored
                ' procedure insert, so a run reads and writes through the same path.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    intStep = 443
                    ' The call has 24 placeholders. ODBC binds "?" markers by position, so the
                    ' parameters below must be added in exactly this order and number. Their names
                    ' play no part in the matching.
                    varstSqlStatement = "{call SpInsertAgntLgTmedtLmLgTm70125 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    Dim Cmd1 As OdbcCommand
                    ' The insert uses the same shared ODBC connection as the band lookup, opened
                    ' and closed around this single call.
                    Cmd1 = New OdbcCommand(varstSqlStatement, sqlConncnConCallCenterDEx)
                    Cmd1.CommandType = CommandType.StoredProcedure
                    Try
                        Dim prm1 As OdbcParameter

                        ' These parameter sizes limit the id to 6 characters and the name to 80.
                        prm1 = Cmd1.Parameters.Add("@SlsmId", OdbcType.NVarChar, 6)
                        ' The id stored is the one that may have been replaced by the logged-in
                        ' user's id above, with surrounding spaces removed.
                        prm1.Value = varSalesmanId.Trim()

                        prm1 = Cmd1.Parameters.Add("@slsmn", OdbcType.NVarChar, 80)
                        prm1.Value = varSalesmanName.Trim()

                        prm1 = Cmd1.Parameters.Add("@dt", OdbcType.DateTime)
                        ' Now is read separately for dt and tm, so the two values can differ by a
                        ' few ticks.
                        prm1.Value = Now

                        prm1 = Cmd1.Parameters.Add("@tm", OdbcType.DateTime)
                        prm1.Value = Now

                        prm1 = Cmd1.Parameters.Add("@cab", OdbcType.NVarChar, 80)
                        ' The station text comes from the lblStationInf label on this form.
                        prm1.Value = lblStationInf.Text.Trim()

                        prm1 = Cmd1.Parameters.Add("@tmini", OdbcType.DateTime)
                        ' This path stores the full login and logout Dates, while the OLE DB path
                        ' writes only their time of day as "HH:mm:ss" text.
                        prm1.Value = varLoginDialerStartTime

                        prm1 = Cmd1.Parameters.Add("@tmfin", OdbcType.DateTime)
                        prm1.Value = varLoginDialerEndTime

                        prm1 = Cmd1.Parameters.Add("@tmDur", OdbcType.NVarChar, 50)
                        ' An empty normal-rate part is stored as "", not as "00:00:00".
                        prm1.Value = varElapsedTime.Trim()

                        prm1 = Cmd1.Parameters.Add("@hh", OdbcType.NVarChar, 2)
                        ' The hh, mm and ss parts are cut from the "hh:mm:ss" text, so "01:30:15"
                        ' gives "01", "30" and "15". When a part does not apply its string is "",
                        ' and all three pieces are "" too.
                        prm1.Value = Strings.Left(varElapsedTime, 2)

                        prm1 = Cmd1.Parameters.Add("@mm", OdbcType.NVarChar, 2)
                        ' Mid starts at the fourth character, just after "hh:", so "01:30:15"
                        ' gives "30" and "" gives "".
                        prm1.Value = Strings.Mid(varElapsedTime, 4, 2)

                        prm1 = Cmd1.Parameters.Add("@ss", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Right(varElapsedTime, 2)

                        prm1 = Cmd1.Parameters.Add("@tmeDur", OdbcType.NVarChar, 50)
                        ' The extra-rate text and its three pieces follow the same layout as the
                        ' normal-rate ones.
                        prm1.Value = varElapsedETime.Trim()

                        prm1 = Cmd1.Parameters.Add("@ehh", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Left(varElapsedETime, 2)

                        prm1 = Cmd1.Parameters.Add("@emm", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Mid(varElapsedETime, 4, 2)

                        prm1 = Cmd1.Parameters.Add("@ess", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Right(varElapsedETime, 2)

                        prm1 = Cmd1.Parameters.Add("@tmtDur", OdbcType.NVarChar, 50)
                        ' The total text comes from the measurement at ExCalc and is cut into
                        ' pieces the same way.
                        prm1.Value = varTotalDurnTime.Trim()

                        prm1 = Cmd1.Parameters.Add("@thh", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Left(varTotalDurnTime, 2)

                        prm1 = Cmd1.Parameters.Add("@tmm", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Mid(varTotalDurnTime, 4, 2)

                        prm1 = Cmd1.Parameters.Add("@tss", OdbcType.NVarChar, 2)
                        prm1.Value = Strings.Right(varTotalDurnTime, 2)

                        prm1 = Cmd1.Parameters.Add("@hPrc", OdbcType.Double)
                        ' Prices and amounts are stored rounded to two decimals, and varTotal is
                        ' rounded on its own. With the default rounding to even, parts of 0.125
                        ' and 0.125 are stored as 0.12 each, while the total 0.25 stays 0.25.
                        prm1.Value = Math.Round(hlstHour, 2)

                        prm1 = Cmd1.Parameters.Add("@hePrc", OdbcType.Double)
                        ' hlstePrc is stored after the doubling done in the holiday branch, so on
                        ' a holiday this field shows twice the base price.
                        prm1.Value = Math.Round(hlstePrc, 2)

                        prm1 = Cmd1.Parameters.Add("@hmto", OdbcType.Double)
                        ' The amounts are rounded only when stored. varTotal was summed from the
                        ' unrounded amounts.
                        prm1.Value = Math.Round(varmlstmto, 2)

                        prm1 = Cmd1.Parameters.Add("@hemto", OdbcType.Double)
                        prm1.Value = Math.Round(varminlstemtoperHour, 2)

                        prm1 = Cmd1.Parameters.Add("@ttMto", OdbcType.Double)
                        prm1.Value = Math.Round(varTotal, 2)

                    Catch ExC11 As Exception
                        ' A failure while building the parameters ends the method here. Nothing is
                        ' stored, and the station monitor is not updated.
                        Cmd1.Dispose()
                        Exit Sub
                    End Try
                    Try
                        ' Open, execute and close run in sequence. If Open or ExecuteNonQuery
                        ' throws, the handler closes the connection and leaves.
                        sqlConncnConCallCenterDEx.Open()
                        Cmd1.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch ExC As Exception
                        ' Closing the connection in the handler lets the next use of the shared
                        ' connection open it again.
                        sqlConncnConCallCenterDEx.Close()
                        UpdateLog("Error 92118 " & ExC.Message, (CurDir.Trim() & "\Logfile.txt"))
                        Exit Sub
                    End Try
                    intStep = 450
                    ' Jumps past the OLE DB insert so the row is written only once.
                    GoTo ExForm
                End If
                ' Only SlsmId, slsmn and Cab go in as parameters, and every other value is written
                ' into the SQL text. OLE DB also binds "?" by position, so the three AddWithValue
                ' calls below must follow the column order SlsmId, slsmn, Cab.
                strSqlStatement = "Insert into dtLmLgTm70125 (SlsmId,slsmn,Cab, " & _
                                  " dt, tM, tmIni,tmFin,tmDur,hh,mm,ss,tmeDur, " & _
                                  "ehh,emm,ess,tmtDur,thh,tmm,tss,hPrc,hePrc,hmto,hemto,ttMto ) " & _
                                  "values (?,?,?,'" & _
                                  FormatDateInUse(Now) & "','" & _
                                  FormatDateTime(Now, DateFormat.GeneralDate) & "','" & varLoginDialerStartTime.ToString("HH:mm:ss") & "','" & _
                                  varLoginDialerEndTime.ToString("HH:mm:ss") & "','" & varElapsedTime & "','" & _
                                  Strings.Left(varElapsedTime, 2) & "','" & _
                                  Mid(varElapsedTime, 4, 2) & "','" & _
                                  Strings.Right(varElapsedTime, 2) & "','" & varElapsedETime & "','" & _
                                  Strings.Left(varElapsedETime, 2) & "','" & _
                                  Mid(varElapsedETime, 4, 2) & "','" & _
                                  Strings.Right(varElapsedETime, 2) & "','" & varTotalDurnTime & "','" & Strings.Left(varTotalDurnTime, 2) & "','" & _
                                  Mid(varTotalDurnTime, 4, 2) & "','" & _
                                  Strings.Right(varTotalDurnTime, 2) & "'," & Str(Math.Round(hlstHour, 2)) & "," & Str(Math.Round(hlstePrc, 2)) & "," & _
                                  Str(Math.Round(varmlstmto, 2)) & "," & Str(Math.Round(varminlstemtoperHour, 2)) & "," & Str(Math.Round(varTotal, 2)) & ")"

                ' In the statement text above, the dates come from FormatDateInUse and from
                ' FormatDateTime in general-date form, and login and logout appear only as
                ' "HH:mm:ss". The numbers go through Str, which uses a period for decimals and
                ' puts a leading space before non-negative values, so 12.5 becomes " 12.5".
                Dim Cmd2 As OleDbCommand
                Try
                    ' The insert builds its own connection in OledbConnCCDEx3, separate from the
                    ' one used for the band lookup.
                    OledbConnCCDEx3 = New OleDb.OleDbConnection((gStrConnectionStringDB1))
                Catch ExC0 As Exception
                    ' If the connection cannot be created, a message is shown and the method ends.
                    ' The monitor update at the end is skipped.
                    MessageBox.Show("Error al crear la conexión:" & vbCrLf & ExC0.Message)
                    Exit Sub
                End Try

                ' The command text already holds every value except the three "?" markers, which
                ' the parameters below fill.
                Cmd2 = New OleDbCommand(strSqlStatement, OledbConnCCDEx3)
                Cmd2.CommandType = CommandType.Text
                ' AddWithValue infers each type from its value, and all three values here are
                ' strings.
                Cmd2.Parameters.AddWithValue("@SlsmId", Trim(varSalesmanId))
                Cmd2.Parameters.AddWithValue("@slsmn", Trim(varSalesmanName))
                Cmd2.Parameters.AddWithValue("@cab", lblStationInf.Text.Trim())
                Try
                    ' The insert runs on a newly opened connection that is closed right after the
                    ' statement.
                    OledbConnCCDEx3.Open()
                    Cmd2.ExecuteNonQuery()
                    OledbConnCCDEx3.Close()
                Catch ExC As Exception
                    ' The connection is closed before the error is logged, whether the failure
                    ' came from Open or from the insert itself.
                    OledbConnCCDEx3.Close()
                    UpdateLog("Error 92118 " & ExC.Message, (CurDir.Trim() & "\Logfile.txt"))
                    Exit Sub
                End Try
            Catch ExC As Exception
            End Try
' ExForm is reached by GoTo after the ODBC insert, by falling through after the OLE DB insert, or
' after the empty handler just above takes an error raised while the statement text was built.
ExForm:
            intStep = 993



            intStep = 994
            intStep = 101
            ' This entry is written before the monitor update, so it appears in the log even if
            ' that last call throws.
            WriteLogFilesCallCenter("Login Time allready updated")
            intStep = 39
            ' Sends the total span and the login bounds to the station monitor. This runs only
            ' after the insert succeeded; a failed insert is logged and leaves above.
            UpdateLoginDurationCallStationMon(varTotalDurnTime, varLoginDialerStartTime, varLoginDialerEndTime)
        Catch Exc As Exception
            ' Any error not caught further in ends here and is added to Logfile.txt in the current
            ' directory, tagged with the code 92118.
            UpdateLog("Error 92118 " & Exc.Message, (CurDir.Trim() & "\Logfile.txt"))
        End Try
    End Sub

End Class
