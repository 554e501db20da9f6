Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.Timers
Imports Microsoft.VisualBasic.Devices

Imports NAudio
Imports NAudio.Wave
Imports AxVAXSIPUSERAGENTOCXLib

Imports DEx2Phone.ModuloConexion
Imports DEx2Phone.CCDExVariables

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

#Region "Functions"

#Region "Connectivity"

    ''' <summary>
    ''' Prices the session from varLoginDialerStartTime to varLoginDialerEndTime. On a holiday, all
    ''' time is priced at twice the hourly rate. Otherwise it is split against the shift rows into
    ''' time inside the shift at hPrc and time outside it at hePrc. It then stores both parts, the
    ''' total login time and the amounts, and updates the call-station monitor.
    ''' </summary>
    Public Sub CalculateLoginTimeDuration()
        ' Everything below runs inside one Try. An exception that escapes the inner handlers
        ' before the insert jumps straight to the final Catch. For that logout, no login-time row
        ' is written and the call-station monitor is not updated. The monitor counter is also not
        ' incremented if the jump happens before it.
        Try
            ' In a normal run the log markers follow a fixed order: this start line, "Searching
            ' hollydays", either the holiday or the no-holiday line, "Elapsed time calculated",
            ' "Updating Login Time" and "Login Time allready updated". The last marker present in
            ' the log shows how far a failed run got.
            WriteLogFilesCallCenter("------------[Updating Login Time. Started. ]----------------")
            Dim errorID As Int32 = 1
            Dim varHollyDaysStartTime As DateTime
            Dim varHollyDaysEndTime As DateTime
            Dim varNotHollyDaysStartTime As DateTime
            Dim varNotHollyDaysEndTime As DateTime
            Dim varShiftLimitTime As DateTime
            Dim varShiftEndTime As DateTime
            ' varHollydayValue ends up as the stored hePrc. On a holiday it holds the doubled
            ' hourly rate. On a working day it holds the out-of-shift rate read for the current
            ' shift row, or 0 when the whole span is in-shift.
            Dim varHollydayValue As Double
            ' Seconds are kept in Int64. The two midnight pieces together stay below 172,800.
            Dim varLoginDialerTotalSecondsElapsed As Int64
            ' InitalHour receives the seconds of the piece before midnight, and EndHour those of
            ' the piece after it. Every midnight split in this method reuses these two variables
            ' and the total. So each split sets all three to 0 first and then recomputes them
            ' completely.
            Dim varLoginDialerTotalSecondsElapsedInitalHour As Int64
            Dim varLoginDialerTotalSecondsElapsedEndHour As Int64
            errorID = 3
            ' strSql is used twice: first for the OleDb shift query, later for the OleDb insert
            ' statement. The query has finished and its connection is closed before the insert
            ' text is assigned, so the two uses never overlap.
            Dim strSql As String = ""
            Dim strSqlHollydayDurationCommandText As String = ""
            ' Set only on the stored-procedure route of the insert; the OleDb route builds its
            ' statement in strSql instead.
            Dim strSqlLoginTimeCommandText As String
            errorID = 5
            ' Both duration texts hold HH:mm:ss values. varHollydayDuration gets the in-shift
            ' part, stored as tmDur. varNotHollyDayDuration gets the out-of-shift part, or all the
            ' time on a holiday, stored as tmeDur. A part that does not apply stays an empty
            ' string, and that empty string is what gets stored.
            Dim varHollydayDuration As String = ""
            Dim varNotHollyDayDuration As String = ""
            ' Receives the total logged-in time once pricing is done; it is stored as tmtDur and
            ' also passed to the call-station monitor update.
            Dim varLoginDurationTime As String = ""
            ' These two hold zone codes for login and logout against the current shift row: 1
            ' inside the shift, 2 before ntmIni, 3 after ntmFin. Their pair picks the pricing
            ' case, and both are recomputed for every row read.
            Dim uIniHour As Integer = 0
            Dim uFinishHour As Integer = 0
            ' varSalesmanHourPrice ends up as the stored hPrc, the in-shift hourly rate. It is set
            ' to 0 on a holiday and whenever no part of the span is priced as in-shift time.
            Dim varSalesmanHourPrice As Double
            Dim varHollydayAmuont As Double
            Dim varNotHollydayAmount As Double
            Dim varTotalAount As Double
            ' Receives an hourly rate divided by 3600, which is a rate per second. It is used only
            ' where a span is split at midnight and priced from its seconds.
            Dim varTimeDurationInHours As Double
            ' These two strings hold the endpoints of whichever span is about to be tested for
            ' crossing midnight. Each test assigns DateTime values to them and then parses them
            ' back with CDate.
            Dim varLoginStartTimeText As String
            Dim varLoginEndTimeText As String
            ' Some working days store exactly these starting values: both amounts and the total at
            ' 0 and both durations empty. This happens when the shift query yields no rows, or
            ' fails before the first row.
            varHollydayAmuont = 0
            varNotHollydayAmount = 0
            varTotalAount = 0
            Dim varTodayDate As String
            Dim varYear4Dig As String
            Dim varMonth2Dig As String
            Dim varDay2Dig As String

            ' Holds the result of FindHollyDaysDate. That result alone decides between holiday
            ' pricing and shift pricing; the login and logout times play no part in the choice.
            Dim varIsHollydayDate As Boolean
            Dim varNotHollyDayStartTime As String
            Dim varNotHollyDayEndTime As String

            ' The / in the format is the culture's date separator, not a literal slash. Month and
            ' day are padded to two digits, so March gives "03".
            varTodayDate = Now.ToString("yyyy/MM/dd")
            ' A year already has four digits, so PadLeft(2, "0") leaves it unchanged. For month
            ' and day it turns single digits into two: month 3 gives "03" and day 9 gives "09".
            varYear4Dig = Now.Year.ToString().PadLeft(2, "0")
            varMonth2Dig = Now.Month.ToString().PadLeft(2, "0")
            varDay2Dig = Now.Day.ToString().PadLeft(2, "0")
            errorID = 6

            WriteLogFilesCallCenter("Searching hollydays")
            errorID = 6

            ' Uses Now, the date when this runs, so a session that crosses midnight is checked
            ' against the later day.
            varIsHollydayDate = FindHollyDaysDate(varYear4Dig, varMonth2Dig, varDay2Dig, varTodayDate)
            ' Boundaries for measuring a span that crosses midnight. They become DateTime values
            ' when assigned below.
            varNotHollyDayEndTime = "23:59:59"
            varNotHollyDayStartTime = "00:01:01"
            errorID = 2

            ' A holiday skips the shift table altogether. No shift row is read, and the in-shift
            ' duration stays empty with an amount of 0.
            If varIsHollydayDate = True Then
                errorID = 3
                ' When FindIdFieldValueVariant("PymHrSls", 0) is True, the rate is looked up for
                ' this salesman. Otherwise it is read through FindIdFieldValueCfg from
                ' dtCmStff85125. This lookup uses varSalesmanId as it stands, before the blank-id
                ' fallback further down.
                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                    ' The salesman's own hPrc becomes the base rate here. It is doubled a few
                    ' lines below, exactly like the configured one.
                    varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                Else
                    ' CDbl throws on an empty or non-numeric value. The outer Catch then logs
                    ' Error 92118, and nothing is stored for this logout.
                    varHollydayValue = CDbl(FindIdFieldValueCfg("dtCmStff85125", "hPrc", 3))
                End If
                errorID = 5
                varSalesmanHourPrice = 0
                ' Holiday time is paid at twice the hourly rate, so a rate of 50 becomes 100.
                ' varSalesmanHourPrice is set to 0, so on a holiday the stored hPrc is 0 and the
                ' doubled rate is stored as hePrc.
                varHollydayValue = varHollydayValue * 2
                WriteLogFilesCallCenter("On Hollyday. Calculating elapsed time")
                errorID = 6
                ' Assigning the DateTime values to strings formats them with the current culture,
                ' date and time included. CDate parses them back, so the comparison below works on
                ' whole seconds and takes the day into account.
                varLoginStartTimeText = varLoginDialerStartTime
                varLoginEndTimeText = varLoginDialerEndTime
                ' The start and the end are compared as dates. Both carry their day, so a span over
                ' midnight is measured whole; only a start later than its end is measured in two
                ' pieces, login to 23:59:59 and a second piece ending at varLoginDialerEndTime.
                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                    errorID = 7
                    ' All three second counters are shared with every other split in this method,
                    ' including the total-time block near the end. So they are zeroed before this
                    ' split recomputes them.
                    varLoginDialerTotalSecondsElapsed = 0
                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                    varLoginDialerTotalSecondsElapsedEndHour = 0
                    ' varHollyDaysStartTime is only scratch space here. It holds 23:59:59 as the
                    ' end of the first piece and is overwritten with the second boundary two lines
                    ' further on.
                    varHollyDaysStartTime = varNotHollyDayEndTime
                    varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                    varHollyDaysStartTime = varNotHollyDayStartTime
                    ' The second piece ends at logout, and its seconds are added to those of the
                    ' first piece below.
                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                    ' Each piece is an elapsed time held in a DateTime, so each contributes less
                    ' than 86,400 seconds. Example: a piece of 01:59:59 gives 1*3600 + 59*60 + 59
                    ' = 7,199 seconds.
                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                    ' The total is the plain sum of the two pieces. Example: 5,399 seconds before
                    ' midnight and 2,000 after give 7,399 seconds, which the text below shows as
                    ' "02:03:19".
                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                    ' On a holiday all time is booked as varNotHollyDayDuration at the doubled
                    ' rate. varHollydayDuration is left empty and its amount is zero.
                    varHollydayDuration = ""
                    varHollydayAmuont = 0
                    ' Builds HH:mm:ss from the seconds. Str leaves a leading space on positive
                    ' numbers, which Trim removes before PadLeft adds the zero. Example: 30,000 s
                    ' gives 8, 500 Mod 60 = 20 and 0, so "08:20:00". Hours wrap at 24: 90,000 s is
                    ' written as "01:00:00", while the amount below still uses all 90,000 seconds.
                    varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                       & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                       & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                    ' Per-second rate times seconds. Example: a doubled rate of 100 per hour over
                    ' 9,000 seconds gives 100 / 3600 * 9000 = 250.
                    varTimeDurationInHours = varHollydayValue / 3600
                    ' The amount stays unrounded at this point; rounding to two decimals happens
                    ' only when the row is stored.
                    varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                Else
                    ' Same allocation without the midnight split: the raw endpoints go straight to
                    ' ElapsedTimeMS and ElapsedTimeInSecondsAmount.
                    varHollydayDuration = ""
                    varHollydayAmuont = 0
                    ' The text that ElapsedTimeMS returns is stored as it is. The insert later
                    ' cuts hours, minutes and seconds from fixed positions, so this text must keep
                    ' the HH:mm:ss layout for those columns to be right.
                    varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)

                    ' ElapsedTimeInSecondsAmount receives the doubled rate, so this single amount
                    ' covers all the holiday time at twice the hourly price.
                    varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)
                End If

                ' The total is the sum of both parts. On a holiday the first part is always 0.
                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                errorID = 16
            Else
                ' On a working day the price depends on where login and logout fall against each
                ' shift row's ntmIni and ntmFin. The rates come from that row unless PymHrSls
                ' sends the lookup to the salesman.
                WriteLogFilesCallCenter("No hollyday were found")
                errorID = 17

                ' Any exception in this block is swallowed. The method goes on to store whatever
                ' durations and amounts were set so far, which are empty strings and zeros if no
                ' shift row was processed.
                Try
                    ' Both flags must be 1 to use the ODBC stored procedure; any other combination
                    ' reads the shift table through OleDb. Both branches apply the same zone and
                    ' pricing rules.
                    If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                        errorID = 443
                        ' The procedure is called without arguments. The row loop below reads
                        ' ntmIni, ntmFin, hPrc and hePrc from its result, so the result must
                        ' supply those columns.
                        strSqlHollydayDurationCommandText = "{call spGetSQLAgentdStfftCmStff85125 }"
                        Dim command As New Odbc.OdbcCommand(strSqlHollydayDurationCommandText, sqlConncnConCallCenterDEx)

                        command.CommandType = CommandType.StoredProcedure
                        Try
                        Catch ex As Exception
                            command.Dispose()

                        End Try

                        Try
                            ' sqlConncnConCallCenterDEx is a shared class-level connection (the
                            ' lookups in the loop open sqlConncnConCCDEx). It is opened here and
                            ' closed on both the success and the failure path, so it is left closed
                            ' for the next caller.
                            sqlConncnConCallCenterDEx.Open()
                            ' If Open or ExecuteReader throws, the Catch at the end of this block
                            ' closes the connection. Nothing from the shift rows is applied, and
                            ' the durations and amounts keep their starting values.
                            Dim sqlReader As Odbc.OdbcDataReader = command.ExecuteReader
                            errorID = 4
                            ' With no rows the loop is skipped entirely. uIniHour and uFinishHour
                            ' stay 0, and the stored durations are empty.
                            If sqlReader.HasRows Then
                                errorID = 9
                                ' Each row overwrites every duration, rate and amount. With
                                ' several shift rows, only the last row read decides what is
                                ' stored. With no rows, durations stay empty and amounts stay
                                ' zero, and the insert below still runs.
                                Do While sqlReader.Read()
                                    ' Classifies the login start against this row's shift: 1 when
                                    ' it lies between ntmIni and ntmFin inclusive, 2 when it is
                                    ' before ntmIni, 3 when it is after ntmFin. These comparisons
                                    ' are made on the text of the times.
                                    If varLoginDialerStartTime.ToString("HH:mm:ss") >= sqlReader("ntmIni") And _
                                        varLoginDialerStartTime.ToString("HH:mm:ss") <= sqlReader("ntmFin") Then
                                        ' Example with a shift of 08:00:00 to 17:00:00: a login at
                                        ' 12:00:00 gives 1, one at 07:30:00 gives 2, and one at
                                        ' 18:15:00 gives 3. The "HH:mm:ss" format pads hours to
                                        ' two digits. Text order therefore matches clock order
                                        ' only when ntmIni and ntmFin are stored in the same
                                        ' padded 24-hour form.
                                        uIniHour = 1
                                    Else
                                        ' The tests leave no gap. A time that is not inside the
                                        ' shift and not before ntmIni must be after ntmFin. So
                                        ' each row that compares without error assigns one of the
                                        ' three codes.
                                        If varLoginDialerStartTime.ToString("HH:mm:ss") < sqlReader("ntmIni") Then
                                            uIniHour = 2
                                        Else
                                            ' Data reader lookups by name fall back to a
                                            ' case-insensitive match, so "ntmFin" and "ntmfin"
                                            ' read the same column.
                                            If varLoginDialerStartTime.ToString("HH:mm:ss") > sqlReader("ntmfin") Then
                                                uIniHour = 3
                                            End If
                                        End If
                                    End If
                                    ' Same classification for the logout time, giving uFinishHour.
                                    If varLoginDialerEndTime.ToString("HH:mm:ss") >= sqlReader("ntmIni") And _
                                        varLoginDialerEndTime.ToString("HH:mm:ss") <= sqlReader("ntmFin") Then
                                        ' With the same 08:00:00 to 17:00:00 shift, a logout at
                                        ' 19:30:00 gives 3. A logout at 06:00:00 the next morning
                                        ' gives 2, because only the time of day is compared.
                                        uFinishHour = 1
                                    Else
                                        If varLoginDialerEndTime.ToString("HH:mm:ss") < sqlReader("ntmIni") Then
                                            uFinishHour = 2
                                        Else
                                            If varLoginDialerEndTime.ToString("HH:mm:ss") > sqlReader("ntmfin") Then
                                                uFinishHour = 3
                                            End If
                                        End If
                                    End If
                                    ' Equal flags mean both ends fall in the same zone. Both
                                    ' inside the shift (1) prices the whole span at hPrc. Both
                                    ' before it or both after it prices the whole span at hePrc.
                                    If uIniHour = uFinishHour Then
                                        ' A shift that wraps past midnight, such as 22:00:00 to
                                        ' 06:00:00, can never yield 1. No text is both at least
                                        ' "22:00:00" and at most "06:00:00", so such spans always
                                        ' fall into the cases below.
                                        If uIniHour = 1 Then
                                            ' Price source: when
                                            ' FindIdFieldValueVariant("PymHrSls", 0) is True, the
                                            ' salesman's own hPrc/hePrc come from
                                            ' FindSalesmanPrices. Otherwise the price comes from
                                            ' the columns of the current shift row.
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                ' With PymHrSls on, the rate does not depend on the
                                                ' row being read, so every shift row gives the same
                                                ' in-shift price.
                                                varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                            Else
                                                If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                    ' The column value is converted to Double on
                                                    ' assignment. A non-numeric text price throws, and
                                                    ' the Catch that closes the connection then ends the
                                                    ' row loop. The values left by earlier rows are
                                                    ' kept.
                                                    varSalesmanHourPrice = sqlReader("hPrc")
                                                Else
                                                    varSalesmanHourPrice = 0
                                                End If
                                            End If

                                            ' The whole span is inside the shift, so there is no
                                            ' out-of-shift rate and hePrc is stored as 0.
                                            varHollydayValue = 0
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            ' A start later than its end is priced here from its
                                            ' seconds at hPrc. Any other span goes through
                                            ' ElapsedTimeMS and ElapsedTimeInSecondsAmount in the
                                            ' Else below.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                ' Same split as on a holiday, here for a span wholly
                                                ' inside the shift; its seconds are priced at hPrc
                                                ' below.
                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                ' In-shift time goes to varHollydayDuration, priced
                                                ' at hPrc; the out-of-shift fields are cleared.
                                                varNotHollyDayDuration = ""
                                                varNotHollydayAmount = 0
                                                varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))
                                                ' Example: hPrc 36 over 7,200 seconds gives 36 /
                                                ' 3600 * 7200 = 72.
                                                varTimeDurationInHours = varSalesmanHourPrice / 3600
                                                varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varNotHollyDayDuration = ""
                                                varNotHollydayAmount = 0


                                                ' The plain span is priced in one call, with the
                                                ' in-shift rate just read.
                                                varHollydayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)

                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varSalesmanHourPrice)
                                            End If

                                            ' The out-of-shift amount was cleared above, so the
                                            ' total equals the in-shift amount.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                        Else
                                            ' Both ends fall outside the shift on the same side.
                                            ' hPrc is stored as 0, and all the time is booked as
                                            ' varNotHollyDayDuration at hePrc.
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                ' Only hePrc is looked up in this case, because no
                                                ' part of the span is priced as in-shift time.
                                                varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                            Else
                                                ' A DBNull or empty hePrc in the row gives a rate of
                                                ' 0 for the whole span.
                                                If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                    varHollydayValue = sqlReader("hePrc")
                                                Else
                                                    varHollydayValue = 0
                                                End If
                                            End If
                                            varSalesmanHourPrice = 0
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            ' A start later than its end is priced here from its
                                            ' seconds at hePrc. Otherwise the plain span goes to
                                            ' ElapsedTimeInSecondsAmount at the same rate.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                ' The seconds of both pieces are priced at hePrc
                                                ' below.
                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0
                                                varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varHollydayValue / 3600

                                                varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0

                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)

                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)
                                            End If

                                            ' The in-shift amount was cleared above, so the total
                                            ' is the out-of-shift amount alone.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                        End If
                                    Else
                                        ' Login inside the shift and logout outside it: the span
                                        ' is cut at ntmfin. Login to ntmfin goes to
                                        ' varHollydayDuration at hPrc, and ntmfin to logout goes
                                        ' to varNotHollyDayDuration at hePrc.
                                        If (uIniHour = 1) And (uFinishHour = 2 Or uFinishHour = 3) Then
                                            ' When ntmfin is empty, varShiftLimitTime keeps the
                                            ' value it already had (from an earlier row, or the
                                            ' DateTime default on the first row), and the cut is
                                            ' made there.
                                            If Not String.IsNullOrEmpty(sqlReader("ntmfin").ToString) Then
                                                ' Example: shift 08:00:00 to 17:00:00, login
                                                ' 15:00:00, logout 19:30:00 on the same day. The
                                                ' limit becomes 17:00:00 on the login day, so
                                                ' 15:00:00 to 17:00:00 is the in-shift piece and
                                                ' 17:00:00 to 19:30:00 the out-of-shift one. A
                                                ' logout at 01:00:00 the next day still cuts at that
                                                ' 17:00:00. The second piece then runs past midnight
                                                ' without a split, because its start precedes its
                                                ' end.
                                                varShiftLimitTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmfin")).TimeOfDay)
                                            End If
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                                ' With PymHrSls on, both rates come from
                                                ' FindSalesmanPrices, and the row's own hPrc and
                                                ' hePrc are not read.
                                                varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                            Else
                                                ' ToString turns a DBNull column into an empty
                                                ' string, so a null price becomes 0 here.
                                                If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                    varSalesmanHourPrice = sqlReader("hPrc")
                                                Else
                                                    varSalesmanHourPrice = 0
                                                End If
                                                If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                    varHollydayValue = sqlReader("hePrc")
                                                Else
                                                    varHollydayValue = 0
                                                End If

                                            End If
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            ' Each piece of a cut span gets its own midnight test,
                                            ' because either piece can cross midnight on its own.
                                            varLoginEndTimeText = varShiftLimitTime
                                            ' This is the first piece, from login to the limit.
                                            ' The Else branch prices it whenever the limit lies
                                            ' later than login; the split above runs only when the
                                            ' limit lies earlier.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varShiftLimitTime)

                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varSalesmanHourPrice / 3600

                                                varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed

                                            Else
                                                ' No midnight crossing: login to the shift limit is
                                                ' priced directly from those endpoints.
                                                varHollydayDuration = ElapsedTimeMS(varLoginDialerStartTime, varShiftLimitTime)
                                                ' The in-shift rate is passed here; the second piece
                                                ' below uses the out-of-shift rate.
                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varShiftLimitTime, varSalesmanHourPrice)
                                            End If


                                            ' Second piece, from the shift limit to logout, priced
                                            ' at hePrc.
                                            varLoginStartTimeText = varShiftLimitTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            ' This is the second piece, from the limit to logout,
                                            ' tested for midnight on its own endpoints.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime

                                                ' This first piece of the split starts at the limit
                                                ' rather than at login, so it measures from the
                                                ' limit to 23:59:59.
                                                varHollyDaysEndTime = ElapsedTimeMS(varShiftLimitTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)


                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varHollydayValue / 3600

                                                varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varNotHollyDayDuration = ElapsedTimeMS(varShiftLimitTime, varLoginDialerEndTime)
                                                ' The two pieces share the limit as their common
                                                ' boundary, so together their durations cover the
                                                ' span from login to logout.
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varShiftLimitTime, varLoginDialerEndTime, varHollydayValue)
                                            End If
                                            ' The total is the in-shift amount plus the
                                            ' out-of-shift amount.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount

                                        Else
                                            ' Login outside the shift and logout inside it: the
                                            ' span is cut at ntmIni. ntmIni to logout is the
                                            ' in-shift part at hPrc, and login to ntmIni is the
                                            ' out-of-shift part at hePrc.
                                            If uFinishHour = 1 And (uIniHour = 2 Or uIniHour = 3) Then
                                                ' When ntmIni is empty, varShiftLimitTime keeps its
                                                ' earlier value, as with ntmfin above.
                                                If Not String.IsNullOrEmpty(sqlReader("ntmIni").ToString) Then
                                                    ' Example: shift 08:00:00 to 17:00:00, login
                                                    ' 22:00:00, logout 09:00:00 the next day. uIniHour
                                                    ' is 3 and uFinishHour is 1. The limit takes the
                                                    ' logout's date, so it is 08:00:00 that morning.
                                                    ' 22:00:00 to 08:00:00 is out-of-shift time,
                                                    ' 08:00:00 to 09:00:00 is in-shift time, and neither
                                                    ' piece needs the midnight split.
                                                    varShiftLimitTime = varLoginDialerEndTime.Date.Add(CDate(sqlReader("ntmIni")).TimeOfDay)
                                                End If
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    ' This uses the method form varSalesmanId.Trim,
                                                    ' where other cases use the Trim function. Both
                                                    ' remove the same spaces, but the method throws on
                                                    ' Nothing while the function returns an empty
                                                    ' string.
                                                    varSalesmanHourPrice = FindSalesmanPrices(varSalesmanId.Trim, "hPrc")
                                                    varHollydayValue = FindSalesmanPrices(varSalesmanId.Trim, "hePrc")

                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                        varSalesmanHourPrice = sqlReader("hPrc")
                                                    Else
                                                        varSalesmanHourPrice = 0
                                                    End If
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                ' First piece here is the shift limit to logout, the
                                                ' in-shift part priced at hPrc.
                                                varLoginStartTimeText = varShiftLimitTime
                                                varLoginEndTimeText = varLoginDialerEndTime
                                                ' This piece is tested on the limit and logout,
                                                ' which share the logout's date when ntmIni was read
                                                ' for this row.
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime

                                                    ' This first piece of the split measures from the
                                                    ' limit to 23:59:59.
                                                    varHollyDaysEndTime = ElapsedTimeMS(varShiftLimitTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varSalesmanHourPrice / 3600

                                                    varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varHollydayDuration = ElapsedTimeMS(varShiftLimitTime, varLoginDialerEndTime)
                                                    varHollydayAmuont = ElapsedTimeInSecondsAmount(varShiftLimitTime, varLoginDialerEndTime, varSalesmanHourPrice)
                                                End If

                                                ' Second piece is login to the shift limit, the
                                                ' out-of-shift part priced at hePrc.
                                                varLoginStartTimeText = varLoginDialerStartTime
                                                varLoginEndTimeText = varShiftLimitTime
                                                ' This is the second piece, from login to the limit,
                                                ' priced at the out-of-shift rate.
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime
                                                    varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varShiftLimitTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varHollydayValue / 3600

                                                    varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varShiftLimitTime)
                                                    varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varShiftLimitTime, varHollydayValue)
                                                End If

                                                ' The two pieces meet at the limit, so the total
                                                ' covers the whole span at two rates.
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            ElseIf uIniHour = 2 And uFinishHour = 3 Then
                                                ' Login before the shift and logout after it: the
                                                ' shift itself goes to varHollydayDuration at hPrc,
                                                ' and the time before and after it to
                                                ' varNotHollyDayDuration at hePrc.
                                                varShiftLimitTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmIni")).TimeOfDay)
                                                ' Both limits take the login's date, and neither
                                                ' column is checked for empty text here. A DBNull or
                                                ' blank value makes CDate throw. The Catch that
                                                ' closes the connection then ends the loop, keeping
                                                ' the values left by earlier rows.
                                                varShiftEndTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmfin")).TimeOfDay)
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                                    varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString()) Then
                                                        varSalesmanHourPrice = sqlReader("hPrc")
                                                    Else
                                                        varSalesmanHourPrice = 0
                                                    End If
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString()) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                ' Example: shift 08:00:00 to 17:00:00, login
                                                ' 07:00:00, logout 18:00:00 on the same day. The
                                                ' in-shift piece is the 9 hours from 08:00:00 to
                                                ' 17:00:00, priced at hPrc.
                                                varHollydayDuration = ElapsedTimeMS(varShiftLimitTime, varShiftEndTime)
                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varShiftLimitTime, varShiftEndTime, varSalesmanHourPrice)
                                                ' The time outside the shift is the whole span less
                                                ' the shift's length.
                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(varShiftEndTime - varShiftLimitTime))
                                                ' The same shortened end goes to
                                                ' ElapsedTimeInSecondsAmount, so the hePrc amount
                                                ' covers those 2 hours only.
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(varShiftEndTime - varShiftLimitTime), varHollydayValue)
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            Else
                                                ' Remaining case: login after the shift and logout
                                                ' before it, over midnight. The whole span is priced
                                                ' at hePrc and hPrc is stored as 0.
                                                varSalesmanHourPrice = 0
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0
                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)

                                                ' The midnight test below sets the final values.
                                                ' When the start is later than the end, the split
                                                ' result replaces the values just assigned.
                                                varLoginStartTimeText = varLoginDialerStartTime
                                                varLoginEndTimeText = varLoginDialerEndTime
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime
                                                    varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varHollydayDuration = ""
                                                    varHollydayAmuont = 0
                                                    varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varHollydayValue / 3600

                                                    varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varHollydayDuration = ""
                                                    varHollydayAmuont = 0

                                                    varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                    varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)
                                                End If
                                                ' Only the out-of-shift amount can be non-zero in
                                                ' this case.
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            End If
                                        End If
                                    End If

                                Loop
                            End If

                            ' Reached after the last row or when HasRows is False. Closing here
                            ' leaves the shared connection closed for the stored-procedure insert,
                            ' which opens it again.
                            sqlConncnConCallCenterDEx.Close()

                        Catch ex As Exception
                            ' A failure anywhere in the loop lands here. Only the connection is
                            ' closed, and whatever the rows processed so far set is kept and
                            ' stored.
                            sqlConncnConCallCenterDEx.Close()
                        End Try

                        errorID = 450
                    Else


                        ' The OleDb branch reads every shift row with select *. Each row must
                        ' supply ntmIni, ntmFin, hPrc and hePrc.
                        strSql = "select * from dtCmStff85125"
                        Try
                            ' A new connection object replaces OledbConnCCDEx1 on every call.
                            OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                        Catch ex As Exception

                        End Try
                        ' If the constructor above threw, the empty Catch leaves OledbConnCCDEx1
                        ' holding its previous object, and the command is built on that object.
                        Dim commandLogin As New OleDb.OleDbCommand(strSql, OledbConnCCDEx1)
                        commandLogin.CommandType = CommandType.Text

                        Try
                            ' Open, ExecuteReader and the whole row loop share one Catch. A
                            ' failure on any row stops the loop and keeps the values set by the
                            ' rows before it.
                            OledbConnCCDEx1.Open()
                            Dim sqlReader As OleDb.OleDbDataReader = commandLogin.ExecuteReader
                            errorID = 4
                            If sqlReader.HasRows Then
                                errorID = 9
                                ' Same per-row rules as the stored-procedure branch: each row
                                ' replaces the results, so the last row read wins.
                                Do While sqlReader.Read()
                                    ' Example with a night shift stored as 22:00:00 to 06:00:00. A
                                    ' login at 23:00:00 is not between them as text and not before
                                    ' 22:00:00, but it is after 06:00:00, so it gets 3. A login at
                                    ' 03:00:00 is before 22:00:00 and gets 2.
                                    If varLoginDialerStartTime.ToString("HH:mm:ss") >= sqlReader("ntmIni") And _
                                        varLoginDialerStartTime.ToString("HH:mm:ss") <= sqlReader("ntmFin") Then
                                        uIniHour = 1
                                    Else
                                        If varLoginDialerStartTime.ToString("HH:mm:ss") < sqlReader("ntmIni") Then
                                            uIniHour = 2
                                        Else
                                            If varLoginDialerStartTime.ToString("HH:mm:ss") > sqlReader("ntmfin") Then
                                                uIniHour = 3
                                            End If
                                        End If
                                    End If
                                    ' Both bounds are inclusive. Example with a 09:00:00 to
                                    ' 18:00:00 shift: a logout at 18:00:00 gives 1, while 18:00:01
                                    ' gives 3.
                                    If varLoginDialerEndTime.ToString("HH:mm:ss") >= sqlReader("ntmIni") And _
                                        varLoginDialerEndTime.ToString("HH:mm:ss") <= sqlReader("ntmFin") Then
                                        uFinishHour = 1
                                    Else
                                        If varLoginDialerEndTime.ToString("HH:mm:ss") < sqlReader("ntmIni") Then
                                            uFinishHour = 2
                                        Else
                                            If varLoginDialerEndTime.ToString("HH:mm:ss") > sqlReader("ntmfin") Then
                                                uFinishHour = 3
                                            End If
                                        End If
                                    End If
                                    ' Same-zone case, as in the stored-procedure branch: inside
                                    ' the shift uses hPrc, and same side outside uses hePrc.
                                    If uIniHour = uFinishHour Then
                                        ' Both ends lie inside this row's shift, so all of the
                                        ' time is in-shift and priced at hPrc.
                                        If uIniHour = 1 Then
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                            Else
                                                If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                    varSalesmanHourPrice = sqlReader("hPrc")
                                                Else
                                                    varSalesmanHourPrice = 0
                                                End If
                                            End If

                                            ' For an all in-shift span, hePrc is stored as 0 even
                                            ' when the row carries an hePrc value.
                                            varHollydayValue = 0
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            ' A start later than its end is priced from its
                                            ' seconds at hPrc. Otherwise the span goes through
                                            ' ElapsedTimeInSecondsAmount.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varNotHollyDayDuration = ""
                                                varNotHollydayAmount = 0
                                                varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))
                                                ' Example: hPrc 24 over 5,400 seconds gives 24 /
                                                ' 3600 * 5400 = 36.
                                                varTimeDurationInHours = varSalesmanHourPrice / 3600
                                                varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varNotHollyDayDuration = ""
                                                varNotHollydayAmount = 0


                                                ' The plain span goes to ElapsedTimeMS and
                                                ' ElapsedTimeInSecondsAmount with the in-shift rate.
                                                varHollydayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)

                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varSalesmanHourPrice)
                                            End If

                                            ' The out-of-shift amount is 0 here, so the total is
                                            ' the in-shift amount.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount

                                        Else
                                            ' Example with a 08:00:00 to 17:00:00 shift: login
                                            ' 18:00:00 and logout 21:00:00 both give 3, and login
                                            ' 05:00:00 and logout 07:00:00 both give 2. All of
                                            ' that time is priced at hePrc.
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                            Else
                                                If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                    varHollydayValue = sqlReader("hePrc")
                                                Else
                                                    varHollydayValue = 0
                                                End If
                                            End If
                                            varSalesmanHourPrice = 0
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0
                                                varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varHollydayValue / 3600
                                                ' Example: hePrc 30 over 10,800 seconds gives 30 /
                                                ' 3600 * 10800 = 90.
                                                varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0

                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)

                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)
                                            End If

                                            ' The in-shift amount is 0 here, so the total is the
                                            ' out-of-shift amount.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                        End If
                                    Else
                                        ' Login inside and logout outside the shift: cut at
                                        ' ntmfin, with login to ntmfin at hPrc and the rest at
                                        ' hePrc.
                                        If (uIniHour = 1) And (uFinishHour = 2 Or uFinishHour = 3) Then
                                            If Not String.IsNullOrEmpty(sqlReader("ntmfin").ToString) Then
                                                ' Example: ntmfin "17:00:00" with a login at
                                                ' 16:45:00 puts the limit at 17:00:00 on the login
                                                ' day. That gives a 15-minute in-shift piece before
                                                ' the out-of-shift remainder.
                                                varShiftLimitTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmfin")).TimeOfDay)
                                            End If
                                            If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                ' With PymHrSls on, both rates come from the
                                                ' salesman, and the row supplies only the limit.
                                                varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                                varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                            Else
                                                If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                    varSalesmanHourPrice = sqlReader("hPrc")
                                                Else
                                                    varSalesmanHourPrice = 0
                                                End If
                                                If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                    varHollydayValue = sqlReader("hePrc")
                                                Else
                                                    varHollydayValue = 0
                                                End If

                                            End If
                                            varLoginStartTimeText = varLoginDialerStartTime
                                            varLoginEndTimeText = varShiftLimitTime
                                            ' This is the first piece, from login to the limit, at
                                            ' hPrc.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime
                                                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varShiftLimitTime)

                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varSalesmanHourPrice / 3600

                                                varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed

                                            Else
                                                varHollydayDuration = ElapsedTimeMS(varLoginDialerStartTime, varShiftLimitTime)
                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varShiftLimitTime, varSalesmanHourPrice)
                                            End If


                                            varLoginStartTimeText = varShiftLimitTime
                                            varLoginEndTimeText = varLoginDialerEndTime
                                            ' This is the second piece, from the limit to logout,
                                            ' at hePrc, with its own midnight test.
                                            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                varLoginDialerTotalSecondsElapsed = 0
                                                varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                varLoginDialerTotalSecondsElapsedEndHour = 0
                                                varHollyDaysStartTime = varNotHollyDayEndTime

                                                varHollyDaysEndTime = ElapsedTimeMS(varShiftLimitTime, varHollyDaysStartTime)
                                                varHollyDaysStartTime = varNotHollyDayStartTime
                                                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)


                                                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                   & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                varTimeDurationInHours = varHollydayValue / 3600

                                                varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                            Else
                                                varNotHollyDayDuration = ElapsedTimeMS(varShiftLimitTime, varLoginDialerEndTime)
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varShiftLimitTime, varLoginDialerEndTime, varHollydayValue)
                                            End If
                                            ' The pieces meet at the limit, so the total prices
                                            ' the whole span, part at each rate.
                                            varTotalAount = varHollydayAmuont + varNotHollydayAmount

                                        Else
                                            ' Login outside and logout inside the shift: cut at
                                            ' ntmIni, with ntmIni to logout at hPrc and the rest
                                            ' at hePrc.
                                            If uFinishHour = 1 And (uIniHour = 2 Or uIniHour = 3) Then
                                                If Not String.IsNullOrEmpty(sqlReader("ntmIni").ToString) Then
                                                    ' The limit takes the logout's date, so the in-shift
                                                    ' piece ends on the same day it starts. Example:
                                                    ' login 06:30:00, logout 08:45:00, ntmIni 08:00:00.
                                                    ' 06:30:00 to 08:00:00 is out-of-shift at hePrc, and
                                                    ' 08:00:00 to 08:45:00 is in-shift at hPrc.
                                                    varShiftLimitTime = varLoginDialerEndTime.Date.Add(CDate(sqlReader("ntmIni")).TimeOfDay)
                                                End If
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    varSalesmanHourPrice = FindSalesmanPrices(varSalesmanId.Trim, "hPrc")
                                                    varHollydayValue = FindSalesmanPrices(varSalesmanId.Trim, "hePrc")

                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString) Then
                                                        varSalesmanHourPrice = sqlReader("hPrc")
                                                    Else
                                                        varSalesmanHourPrice = 0
                                                    End If
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                varLoginStartTimeText = varShiftLimitTime
                                                varLoginEndTimeText = varLoginDialerEndTime
                                                ' This is the in-shift piece, from the limit to
                                                ' logout.
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime

                                                    varHollyDaysEndTime = ElapsedTimeMS(varShiftLimitTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varHollydayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varSalesmanHourPrice / 3600

                                                    varHollydayAmuont = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varHollydayDuration = ElapsedTimeMS(varShiftLimitTime, varLoginDialerEndTime)
                                                    varHollydayAmuont = ElapsedTimeInSecondsAmount(varShiftLimitTime, varLoginDialerEndTime, varSalesmanHourPrice)
                                                End If

                                                varLoginStartTimeText = varLoginDialerStartTime
                                                varLoginEndTimeText = varShiftLimitTime
                                                ' This is the out-of-shift piece, from login to the
                                                ' limit.
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime
                                                    varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varShiftLimitTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varHollydayValue / 3600

                                                    varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varShiftLimitTime)
                                                    varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varShiftLimitTime, varHollydayValue)
                                                End If

                                                ' The total is the in-shift amount plus the
                                                ' out-of-shift amount.
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            ElseIf uIniHour = 2 And uFinishHour = 3 Then
                                                ' Login before the shift and logout after it: the
                                                ' shift itself goes to varHollydayDuration at hPrc,
                                                ' and the time before and after it to
                                                ' varNotHollyDayDuration at hePrc.
                                                varShiftLimitTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmIni")).TimeOfDay)
                                                varShiftEndTime = varLoginDialerStartTime.Date.Add(CDate(sqlReader("ntmfin")).TimeOfDay)
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    varSalesmanHourPrice = FindSalesmanPrices(Trim(varSalesmanId), "hPrc")
                                                    varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hPrc").ToString()) Then
                                                        varSalesmanHourPrice = sqlReader("hPrc")
                                                    Else
                                                        varSalesmanHourPrice = 0
                                                    End If
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString()) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                varHollydayDuration = ElapsedTimeMS(varShiftLimitTime, varShiftEndTime)
                                                varHollydayAmuont = ElapsedTimeInSecondsAmount(varShiftLimitTime, varShiftEndTime, varSalesmanHourPrice)
                                                ' The time outside the shift is the whole span less
                                                ' the shift's length.
                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(varShiftEndTime - varShiftLimitTime))
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime.Subtract(varShiftEndTime - varShiftLimitTime), varHollydayValue)
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            Else
                                                ' Login after the shift and logout before it, over
                                                ' midnight: the whole span is priced at hePrc, and hPrc
                                                ' is stored as 0.
                                                varSalesmanHourPrice = 0
                                                If FindIdFieldValueVariant("PymHrSls", 0) = True Then
                                                    varHollydayValue = FindSalesmanPrices(Trim(varSalesmanId), "hePrc")
                                                Else
                                                    If Not String.IsNullOrEmpty(sqlReader("hePrc").ToString) Then
                                                        varHollydayValue = sqlReader("hePrc")
                                                    Else
                                                        varHollydayValue = 0
                                                    End If
                                                End If
                                                varHollydayDuration = ""
                                                varHollydayAmuont = 0
                                                varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)

                                                varLoginStartTimeText = varLoginDialerStartTime
                                                varLoginEndTimeText = varLoginDialerEndTime
                                                ' When the start precedes the end, as in that
                                                ' example, the direct values just assigned are kept.
                                                If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                                                    varLoginDialerTotalSecondsElapsed = 0
                                                    varLoginDialerTotalSecondsElapsedInitalHour = 0
                                                    varLoginDialerTotalSecondsElapsedEndHour = 0
                                                    varHollyDaysStartTime = varNotHollyDayEndTime
                                                    varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                                                    varHollyDaysStartTime = varNotHollyDayStartTime
                                                    varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                                                    varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                                                    varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                                                    varHollydayDuration = ""
                                                    varHollydayAmuont = 0
                                                    varNotHollyDayDuration = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                                                           & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))


                                                    varTimeDurationInHours = varHollydayValue / 3600

                                                    varNotHollydayAmount = varTimeDurationInHours * varLoginDialerTotalSecondsElapsed
                                                Else
                                                    varHollydayDuration = ""
                                                    varHollydayAmuont = 0

                                                    varNotHollyDayDuration = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
                                                    varNotHollydayAmount = ElapsedTimeInSecondsAmount(varLoginDialerStartTime, varLoginDialerEndTime, varHollydayValue)
                                                End If
                                                varTotalAount = varHollydayAmuont + varNotHollydayAmount
                                            End If
                                        End If
                                    End If
                                Loop
                            End If

                            ' Reached after the last row or when there are no rows; both the
                            ' connection and the reader are closed here.
                            OledbConnCCDEx1.Close()
                            sqlReader.Close()

                        Catch exq As Exception
                            OledbConnCCDEx1.Close()
                        End Try

                    End If
                Catch ex As Exception
                End Try
            End If
            errorID = 92
            ' From here on, holiday and working-day runs share the same steps: count the logout,
            ' measure the total time, store one row and update the monitor.
            WriteLogFilesCallCenter("Elapsed time calculated")
            ' Counts this logout in the monitor total, even when the pricing above failed and was
            ' swallowed.
            m_vcntMonDialerTotalLogin += 1

            ' Total logged-in time is measured from the raw login and logout times, independent of
            ' holiday and shift. It is stored as tmtDur and passed to
            ' UpdateLoginDurationCallStationMon.
            varLoginStartTimeText = varLoginDialerStartTime
            varLoginEndTimeText = varLoginDialerEndTime
            errorID = 93
            ' Example: login 09:15:00 and logout 17:45:30 on the same day go to the Else branch.
            ' The stored total is the duration ElapsedTimeMS gives for 8 hours 30 minutes 30
            ' seconds, whatever the shift rows or rates were.
            If CDate(varLoginStartTimeText) > CDate(varLoginEndTimeText) Then
                varLoginDialerTotalSecondsElapsed = 0
                varLoginDialerTotalSecondsElapsedInitalHour = 0
                varLoginDialerTotalSecondsElapsedEndHour = 0
                varHollyDaysStartTime = varNotHollyDayEndTime
                ' The first piece again runs from login to 23:59:59, as in the pricing splits.
                varHollyDaysEndTime = ElapsedTimeMS(varLoginDialerStartTime, varHollyDaysStartTime)
                varHollyDaysStartTime = varNotHollyDayStartTime
                varNotHollyDaysEndTime = ElapsedTimeMS(varNotHollyDaysStartTime, varLoginDialerEndTime)

                varLoginDialerTotalSecondsElapsedInitalHour = Hour(varHollyDaysEndTime) * 3600 + Minute(varHollyDaysEndTime) * 60 + Second(varHollyDaysEndTime)
                varLoginDialerTotalSecondsElapsedEndHour = Hour(varNotHollyDaysEndTime) * 3600 + Minute(varNotHollyDaysEndTime) * 60 + Second(varNotHollyDaysEndTime)
                varLoginDialerTotalSecondsElapsed = varLoginDialerTotalSecondsElapsedInitalHour + varLoginDialerTotalSecondsElapsedEndHour

                ' The total is written as HH:mm:ss, so that thh, tmm and tss can be cut from fixed
                ' positions in both insert routes.
                varLoginDurationTime = (String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") _
                       & ":" & String.Format(Str(Int(Int(varLoginDialerTotalSecondsElapsed / 60) Mod 60)), "00").Trim.PadLeft(2, "0") _
                       & ":" & String.Format(Str(Int(varLoginDialerTotalSecondsElapsed Mod 60)), "00").Trim.PadLeft(2, "0"))
            Else
                ' In the usual case logout follows login, and the whole span goes to ElapsedTimeMS
                ' in one call.
                varLoginDurationTime = ElapsedTimeMS(varLoginDialerStartTime, varLoginDialerEndTime)
            End If


            errorID = 99
            WriteLogFilesCallCenter("Updating Login Time")
            errorID = 991
            ' A blank id or name falls back to the logged-in employee. This runs after the price
            ' lookups, so FindSalesmanPrices saw varSalesmanId as it was before the fallback.
            If varSalesmanId.Trim = "" Then
                ' The copied id and name are trimmed, and both routes trim them again when
                ' binding. So surrounding spaces do not reach the stored row.
                varSalesmanId = gvstrGralUserLoggedInEnployeeID.Trim
            End If
            If varSalesmanName.Trim = "" Then
                varSalesmanName = gvstrGralUserLoggedInEnployeeName.Trim
            End If

            errorID = 992
            strSqlLoginTimeCommandText = ""

            Try
                ' The same two flags as for the shift query pick the route: the ODBC stored
                ' procedure when both are 1, otherwise a direct OleDb insert into dtLmLgTm70125.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    errorID = 443
                    ' 24 positional placeholders. ODBC binds by position, not by the @ names, so
                    ' the Add calls below must stay in the procedure's parameter order. Here @cab
                    ' comes after @dt and @tm, unlike the OleDb insert.
                    strSqlLoginTimeCommandText = "{call SpInsertAgntLgTmedtLmLgTm70125 (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                    ' The insert uses the same shared connection as the shift query. It is opened
                    ' only around ExecuteNonQuery below and closed on both outcomes.
                    Dim command As New Odbc.OdbcCommand(strSqlLoginTimeCommandText, sqlConncnConCallCenterDEx)

                    command.CommandType = CommandType.StoredProcedure
                    Try
                        Dim parSlsmId As Odbc.OdbcParameter = command.Parameters.Add("@SlsmId", Odbc.OdbcType.NVarChar, 6)
                        parSlsmId.Value = varSalesmanId.Trim
                        Dim parslsmn As Odbc.OdbcParameter = command.Parameters.Add("@slsmn", Odbc.OdbcType.NVarChar, 80)
                        parslsmn.Value = varSalesmanName.Trim
                        Dim pardt As Odbc.OdbcParameter = command.Parameters.Add("@dt", Odbc.OdbcType.DateTime)
                        ' Now is read separately for @dt and @tm, so the two values can differ
                        ' slightly if the clock advances between the calls.
                        pardt.Value = Now
                        Dim partm As Odbc.OdbcParameter = command.Parameters.Add("@tm", Odbc.OdbcType.DateTime)
                        partm.Value = Now
                        Dim parCab As Odbc.OdbcParameter = command.Parameters.Add("@cab", Odbc.OdbcType.NVarChar, 80)
                        ' @cab takes the trimmed text of the lblStation label on this form.
                        parCab.Value = lblStation.Text.Trim
                        Dim partmIni As Odbc.OdbcParameter = command.Parameters.Add("@tmini", Odbc.OdbcType.DateTime)
                        ' @tmini and @tmfin carry the full login and logout DateTime values, date
                        ' included.
                        partmIni.Value = varLoginDialerStartTime
                        Dim partmFin As Odbc.OdbcParameter = command.Parameters.Add("@tmfin", Odbc.OdbcType.DateTime)
                        partmFin.Value = varLoginDialerEndTime
                        Dim partmDur As Odbc.OdbcParameter = command.Parameters.Add("@tmDur", Odbc.OdbcType.NVarChar, 50)
                        ' @tmDur is the in-shift duration from the pricing step; it is empty on a
                        ' holiday.
                        partmDur.Value = varHollydayDuration.Trim
                        Dim parhh As Odbc.OdbcParameter = command.Parameters.Add("@hh", Odbc.OdbcType.NVarChar, 2)
                        ' Splits "HH:mm:ss" into hours, minutes and seconds: "08:20:00" gives
                        ' "08", "20", "00". An empty duration gives three empty strings, since
                        ' Left, Mid and Right return "" for short input.
                        parhh.Value = Strings.Left(varHollydayDuration, 2)
                        Dim parmm As Odbc.OdbcParameter = command.Parameters.Add("@mm", Odbc.OdbcType.NVarChar, 2)
                        ' Mid counts from 1, so starting at position 4 skips "HH:" and reads the
                        ' two minute digits.
                        parmm.Value = Mid(varHollydayDuration, 4, 2)
                        Dim parss As Odbc.OdbcParameter = command.Parameters.Add("@ss", Odbc.OdbcType.NVarChar, 2)
                        parss.Value = Strings.Right(varHollydayDuration, 2)
                        Dim parteDur As Odbc.OdbcParameter = command.Parameters.Add("@tmeDur", Odbc.OdbcType.NVarChar, 50)
                        ' @tmeDur is the out-of-shift duration; on a holiday it holds all of the
                        ' logged-in time.
                        parteDur.Value = varNotHollyDayDuration.Trim
                        Dim parehh As Odbc.OdbcParameter = command.Parameters.Add("@ehh", Odbc.OdbcType.NVarChar, 2)
                        parehh.Value = Strings.Left(varNotHollyDayDuration, 2)
                        Dim paremm As Odbc.OdbcParameter = command.Parameters.Add("@emm", Odbc.OdbcType.NVarChar, 2)
                        paremm.Value = Mid(varNotHollyDayDuration, 4, 2)
                        Dim paress As Odbc.OdbcParameter = command.Parameters.Add("@ess", Odbc.OdbcType.NVarChar, 2)
                        paress.Value = Strings.Right(varNotHollyDayDuration, 2)
                        Dim parlogiDur As Odbc.OdbcParameter = command.Parameters.Add("@tmtDur", Odbc.OdbcType.NVarChar, 50)
                        ' @tmtDur is the total from login to logout measured above. It is stored
                        ' whether or not pricing succeeded.
                        parlogiDur.Value = varLoginDurationTime.Trim
                        Dim parthh As Odbc.OdbcParameter = command.Parameters.Add("@thh", Odbc.OdbcType.NVarChar, 2)
                        parthh.Value = Strings.Left(varLoginDurationTime, 2)
                        Dim partmm As Odbc.OdbcParameter = command.Parameters.Add("@tmm", Odbc.OdbcType.NVarChar, 2)
                        partmm.Value = Mid(varLoginDurationTime, 4, 2)
                        Dim parlogtss As Odbc.OdbcParameter = command.Parameters.Add("@tss", Odbc.OdbcType.NVarChar, 2)
                        parlogtss.Value = Strings.Right(varLoginDurationTime, 2)

                        ' @hPrc is the in-shift rate as pricing left it. It is 0 on a holiday, for
                        ' a span wholly outside the shift, and in the over-midnight case.
                        Dim parhPrc As Odbc.OdbcParameter = command.Parameters.Add("@hPrc", Odbc.OdbcType.Double)
                        ' Math.Round to two digits rounds halves to even: 0.125 becomes 0.12 and
                        ' 0.375 becomes 0.38.
                        parhPrc.Value = Math.Round(varSalesmanHourPrice, 2)
                        Dim paremhPrc As Odbc.OdbcParameter = command.Parameters.Add("@hePrc", Odbc.OdbcType.Double)
                        ' @hePrc is the doubled rate on a holiday, 0 for a span wholly inside the
                        ' shift, and the row's or the salesman's hePrc otherwise.
                        paremhPrc.Value = Math.Round(varHollydayValue, 2)
                        Dim parhmto As Odbc.OdbcParameter = command.Parameters.Add("@hmto", Odbc.OdbcType.Double)
                        parhmto.Value = Math.Round(varHollydayAmuont, 2)
                        Dim paremtpAmo As Odbc.OdbcParameter = command.Parameters.Add("@hemto", Odbc.OdbcType.Double)
                        paremtpAmo.Value = Math.Round(varNotHollydayAmount, 2)
                        Dim partotAmo As Odbc.OdbcParameter = command.Parameters.Add("@ttMto", Odbc.OdbcType.Double)
                        ' The total is rounded from the unrounded sum, so it can differ by a cent
                        ' from the two rounded amounts. Example: amounts of 0.125 and 0.125 store
                        ' as 0.12 and 0.12, but their total of 0.25 stores as 0.25.
                        partotAmo.Value = Math.Round(varTotalAount, 2)


                    Catch ex As Exception
                        ' A failure while building parameters leaves without storing anything and
                        ' without calling UpdateLoginDurationCallStationMon.
                        command.Dispose()
                        Exit Sub
                    End Try

                    Try
                        ' An execution failure is logged after closing the connection, and the
                        ' method leaves without logging the update as done or updating the monitor.
                        sqlConncnConCallCenterDEx.Open()
                        command.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        ' Both insert routes and the outer Catch write the same "Error 92118" text
                        ' to the log file.
                        UpdateLog("Error 92118 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                        Exit Sub
                    End Try

                    errorID = 450
                Else

                    ' OleDb also binds ? placeholders by position. The AddWithValue calls below
                    ' must follow this column list, where Cab is third.
                    strSql = "Insert into dtLmLgTm70125 (SlsmId,slsmn,Cab," & _
                    "  dt, tM, tmIni,tmFin,tmDur,hh,mm,ss,tmeDur, ehh,emm,ess,tmtDur,thh,tmm,tss,hPrc,hePrc,hmto,hemto,ttMto ) values (" & _
                    "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    Try
                        ' A connection string that the provider cannot parse makes this
                        ' constructor throw.
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        ' If the connection cannot be created, a message is shown and the method
                        ' leaves before storing or updating the monitor.
                        MessageBox.Show("Error al crear la conexión:" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                    ' The command and its parameters are built outside any inner Try. An exception
                    ' here reaches the empty Catch around the whole insert.
                    Dim commandCalljUpdate As New OleDb.OleDbCommand(strSql, OledbConnCCDEx3)

                    commandCalljUpdate.CommandType = CommandType.Text
                    commandCalljUpdate.Parameters.AddWithValue("@SlsmId", Trim(varSalesmanId))
                    commandCalljUpdate.Parameters.AddWithValue("@slsmn", Trim(varSalesmanName))
                    commandCalljUpdate.Parameters.AddWithValue("@Cab", lblStation.Text.Trim)
                    ' @dt takes whatever FormatDateInUse returns for the current time. @tM takes
                    ' the general date text of a second reading of Now.
                    commandCalljUpdate.Parameters.AddWithValue("@dt", FormatDateInUse(Now))
                    ' tM, tmIni and tmFin are sent as text here, where the ODBC branch sends
                    ' DateTime values.
                    commandCalljUpdate.Parameters.AddWithValue("@tM", FormatDateTime(Now, DateFormat.GeneralDate))
                    ' tmIni and tmFin keep only the time of day as text, so the login and logout
                    ' dates are not part of the row on this route.
                    commandCalljUpdate.Parameters.AddWithValue("@tmIni", varLoginDialerStartTime.ToString("HH:mm:ss"))
                    commandCalljUpdate.Parameters.AddWithValue("@tmFin", varLoginDialerEndTime.ToString("HH:mm:ss"))
                    ' The three durations are bound untrimmed here, while the ODBC route trims
                    ' them.
                    commandCalljUpdate.Parameters.AddWithValue("@tmDur", varHollydayDuration)
                    commandCalljUpdate.Parameters.AddWithValue("@hh", Strings.Left(varHollydayDuration, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@mm", Mid(varHollydayDuration, 4, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@ss", Strings.Right(varHollydayDuration, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@tmeDur", varNotHollyDayDuration)
                    commandCalljUpdate.Parameters.AddWithValue("@ehh", Strings.Left(varNotHollyDayDuration, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@emm", Mid(varNotHollyDayDuration, 4, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@ess", Strings.Right(varNotHollyDayDuration, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@tmtDur", varLoginDurationTime)
                    commandCalljUpdate.Parameters.AddWithValue("@thh", Strings.Left(varLoginDurationTime, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@tmm", Mid(varLoginDurationTime, 4, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@tss", Strings.Right(varLoginDurationTime, 2))
                    ' The rates and amounts are rounded to two decimals, exactly as on the ODBC
                    ' route.
                    commandCalljUpdate.Parameters.AddWithValue("@hPrc", Math.Round(varSalesmanHourPrice, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@hePrc", Math.Round(varHollydayValue, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@hmto", Math.Round(varHollydayAmuont, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@hemto", Math.Round(varNotHollydayAmount, 2))
                    commandCalljUpdate.Parameters.AddWithValue("@ttMto", Math.Round(varTotalAount, 2))
                    Try
                        ' OledbConnCCDEx3 is the connection created above. It is opened only for
                        ' this one ExecuteNonQuery and closed on both outcomes.
                        OledbConnCCDEx3.Open()
                        commandCalljUpdate.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        OledbConnCCDEx3.Close()
                        UpdateLog("Error 92118 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                        Exit Sub
                    End Try
                End If


            Catch ex As Exception
            End Try
            ' An exception swallowed by the empty Catch above does not leave the method. Execution
            ' continues here, logs the update as done and updates the monitor.
            errorID = 993


            errorID = 994
            errorID = 101
            WriteLogFilesCallCenter("Login Time allready updated")
            errorID = 39
            ' Runs once the insert succeeded; the Exit Sub paths above skip it.
            UpdateLoginDurationCallStationMon(varLoginDurationTime, varLoginDialerStartTime, varLoginDialerEndTime)


        Catch ex As Exception
            ' The error goes to Logfile.txt in the current directory, which need not be the
            ' program folder. The exception is not rethrown, so the caller never sees it.
            UpdateLog("Error 92118 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

#End Region

#End Region

End Class
