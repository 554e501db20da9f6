' Rebuilds the ListView2 report of call-queue figures for one queue or all queues, with a Status
' column, one column per period (hours, days, weeks, months or years) and a Total column.
' FillQueueStatistic first lays out the headers, then adds rows in a fixed order: TOTAL, one per
' entry of vArrayStatusCall, UNANSWERED, SERVICES LEVEL, TALK AVG. and USERS HANGUP. Each row
' walks the same periods again from the start date and asks one of the FindQueueStatistic or
' FindAgentStatistic methods for a value per window, so its cells line up with the headers only
' while every walk yields as many windows as the header loop. Last it refreshes three text boxes
' from form fields.
Partial Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pDateStartQ and pDateEndQ are compared only to choose between a range layout (they differ)
    ''' and a single-day layout (they are equal); the end date never bounds the windows, whose count
    ''' comes from pDateRangeType alone. The comparison includes the time of day, so two values on
    ''' the same day with different times take the range layout. pTimeStartQ supplies the starting
    ''' clock time for Hours and the header text of a single-day column.
    ''' </summary>
    Public Sub FillQueueStatistic(ByVal pDateStartQ As Date, ByVal pDateEndQ As Date, ByVal pTimeStartQ As Date, ByVal pDateRangeType As String, ByVal pQueueSelected As String)
        ' Progress marker: the code sets it to different numbers as it moves through the sections,
        ' and the outer Catch appends it to the error text, so a message ending in 132 points at
        ' the TALK AVG. total line.
        Dim vLogColDestinyIndex As Integer = 0

        Dim DateStart As Date
        Dim vDateTmp As Date
        Dim vDateTmp1 As Date
        Dim vDateTmpHour As Date

        Dim vCounter As Long = 0
        Dim vLngDocCounter As Long
        Dim vCounterStatus As Integer = 0
        Dim vNDateRange As Long = 0
        Dim vWDateRange As Long = 0
        Dim vColumnTicks As Integer = 0
        Dim vFlgDateRangeHourly As Boolean = False
        Dim vUseHour As Boolean = False
        Dim vStringHourDate As String = ""
        Dim vStatus As String = ""
        Dim vDateRangeDate As String = ""
        Dim vDateRangeDate1 As String = ""
        Dim stringQueueOpt As String = ""
        Dim vStatusStringResult As String = ""
        Dim vStatusTransferInProgress As String = ""
        Dim vStatusOfferedReceived As String = ""
        Dim vStatusDisconnect As String = ""
        Dim vSumAVGTotalTalkTimeQueue As String = ""
        Dim vStatusCallCounter As Integer = 0

        Dim lngQueueValue As Long
        Dim lngTotalQueueValueRow As Long
        Dim vTotalLinesRow As Long
        Dim vListViewItem As ListViewItem
        Dim vListViewItemStatus As ListViewItem
        Dim vListViewItemUnAnsweredSL As ListViewItem
        Dim vListViewItemAnsweredSLP As ListViewItem
        Dim vListViewItemAvg As ListViewItem
        Dim vListViewItemHangout As ListViewItem

        Dim vUnAnsweredSL As Double
        Dim vUnAnsweredSL2 As Double
        Dim vAnsweredSL As Double
        Dim vTotalCallSL As Double
        Dim vTotalCallSL2 As Double
        Dim vPercentageAnsweredSL As Double

        Dim vAvgTaklTimeQueue As Double
        Dim vAVGLogonTimeQueue As Long
        Dim vAvgTalkTimeRow As Long
        Dim vAvgTalkTimeQueue As String

        vLogColDestinyIndex = 1

        Try
            ' Rows and columns are both cleared, so each call replaces the whole report; columns
            ' are then added in the same order in which each row adds its cells: Status, one per
            ' period, then Total.
            ListView2.Items.Clear()
            ListView2.Columns.Clear()

            ListView2.View = View.Details
            ' The label column is 200 pixels wide; period columns take the width chosen by the
            ' range type below, and the Total column is 80.
            ListView2.Columns.Add("Status", 200, HorizontalAlignment.Left)

            ' An empty stringQueueOpt is passed to every query for ALL or a blank choice; any
            ' other value is passed trimmed.
            If pQueueSelected.Trim = "ALL" Or pQueueSelected.Trim = "" Then
                stringQueueOpt = ""
            Else
                stringQueueOpt = pQueueSelected.Trim
            End If

            ' Each range type fixes the number of period columns (7 for Hours and Days, 4 for the
            ' others) and their width in pixels. vFlgDateRangeHourly is True only for Monthly and
            ' vUseHour only for Hours; both go unchanged to every query call below. An
            ' unrecognised range type leaves the count at 0, so a range layout gets no period
            ' columns and each row holds only its Total cell, while a single-day layout still gets
            ' one column.
            Select Case pDateRangeType.Trim
                Case "Hours"
                    vNDateRange = 7
                    vColumnTicks = 80
                    vFlgDateRangeHourly = False
                    vUseHour = True
                Case "Days"
                    vNDateRange = 7
                    vColumnTicks = 80
                    vFlgDateRangeHourly = False
                    vUseHour = False
                Case "Weekly"
                    vNDateRange = 4
                    vColumnTicks = 140
                    vFlgDateRangeHourly = False
                    vUseHour = False
                Case "Monthly"
                    vNDateRange = 4
                    vColumnTicks = 140
                    vFlgDateRangeHourly = True
                    vUseHour = False
                Case "Yearly"
                    vNDateRange = 4
                    vColumnTicks = 140
                    vFlgDateRangeHourly = False
                    vUseHour = False
            End Select

            vLogColDestinyIndex = 3
            ' Range layout: one header per period, counted from the start date, or for Hours from
            ' the start date joined with the clock time of pTimeStartQ.
            If pDateStartQ <> pDateEndQ Then
                Select Case pDateRangeType.Trim
                    Case "Days"
                        vWDateRange = DateDiff("d", pDateStartQ, pDateEndQ)
                    Case "Weekly"
                        vWDateRange = DateDiff("w", pDateStartQ, pDateEndQ)
                    Case "Monthly"
                        vWDateRange = DateDiff("m", pDateStartQ, pDateEndQ)
                    Case "Yearly"
                        vWDateRange = DateDiff("y", pDateStartQ, pDateEndQ)
                End Select

                ' The header count is the fixed count for the range type, e.g. 4 weekly columns
                ' whatever span lies between the two dates.
                vWDateRange = vNDateRange

                ' Hours builds its start from two parameters; every other range type starts at
                ' pDateStartQ as given, its time of day included.
                If pDateRangeType.Trim = "Hours" Then
                    Try
                        ' This joins the date of pDateStartQ with the time of day of pTimeStartQ,
                        ' and converts the text back to Date. The year-first date reads the same in
                        ' every culture. "HH" is the 24-hour clock.
                        vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                        ' Assigning the text to a Date converts it implicitly. If that conversion
                        ' throws, the empty Catch swallows it and DateStart keeps the default Date
                        ' value, midnight at the start of year 1, so the headers read 00:00, 01:00
                        ' and so on.
                        DateStart = vStringHourDate
                    Catch ex As Exception

                    End Try
                Else
                    DateStart = pDateStartQ
                End If

                ' vCounter runs from 1 to the column count, so the offset vCounter - 1 is 0 for
                ' the first column; the query loops below count from 0 and so reach the same
                ' offsets.
                For vCounter = 1 To vWDateRange
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmpHour = DateAdd("h" & "", vCounter - 1, DateStart)
                            ' "HH:mm" is the 24-hour clock. Example: a 09:00 start gives 09:00,
                            ' 10:00, 11:00, 12:00, 13:00, 14:00, 15:00.
                            vDateRangeDate = vDateTmpHour.ToString("HH:mm")
                            vDateRangeDate1 = ""
                        Case "Days"
                            ' Days example: a start day D gives seven columns D, D+1 up to D+6,
                            ' each shown as a short month name and day number.
                            vDateTmpHour = DateAdd("d" & "", vCounter - 1, DateStart)
                            vDateRangeDate = vDateTmpHour.ToString("MMM dd")
                            vDateRangeDate1 = ""
                        ' Weekly headers name both ends of each window. DateStart moves one day
                        ' forward on every pass while the week offset also grows, so consecutive
                        ' windows never share an end day; each later loop resets DateStart and
                        ' repeats the same steps, so headers and queried windows agree.
                        Case "Weekly"
                            vDateTmpHour = DateAdd("ww", vCounter - 1, DateStart)
                            vDateRangeDate = vDateTmpHour.ToString("MMM dd")
                            vDateTmpHour = DateAdd("ww", vCounter, DateStart)
                            vDateRangeDate1 = vDateTmpHour.ToString("MMM dd")
                            DateStart = DateStart.AddDays(1)
                        ' Monthly headers run from vCounter - 1 to vCounter months after the
                        ' start, always counted from the unchanged DateStart. DateAdd keeps the
                        ' day of month where it can and falls back to the last day of a shorter
                        ' month, so a start on the 31st shows the 30th or the month's end in some
                        ' headers.
                        Case "Monthly"
                            vDateTmpHour = DateAdd("m", vCounter - 1, DateStart)
                            vDateRangeDate = vDateTmpHour.ToString("MMM dd")
                            vDateTmpHour = DateAdd("m", vCounter, DateStart)
                            vDateRangeDate1 = vDateTmpHour.ToString("MMM dd")
                        ' Yearly headers show only year numbers: a start year Y gives Y Y+1, then
                        ' Y+1 Y+2, up to Y+3 Y+4 in the fourth column.
                        Case "Yearly"
                            vDateTmpHour = DateAdd("yyyy", vCounter - 1, DateStart)
                            vDateRangeDate = Format$(vDateTmpHour, "yyyy")
                            vDateTmpHour = DateAdd("yyyy", vCounter, DateStart)
                            vDateRangeDate1 = Format$(vDateTmpHour, "yyyy")
                    End Select
                    ' Hours and Days leave the second part empty, so their header is the single
                    ' label; Weekly, Monthly and Yearly join start and end with a space.
                    If vDateRangeDate1.Trim <> "" Then
                        vStatus = vDateRangeDate & " " & vDateRangeDate1
                    Else
                        vStatus = vDateRangeDate
                    End If
                    ListView2.View = View.Details
                    ListView2.Columns.Add(vStatus, vColumnTicks, HorizontalAlignment.Left)
                Next
            Else
                ' Single-day layout: Hours still gets seven hourly columns from the combined date
                ' and clock time; every other range type gets exactly one column.
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    ' This conversion has no Try of its own, so text that fails to convert here
                    ' goes straight to the outer Catch and its message box.
                    DateStart = vStringHourDate
                    For vCounter = 1 To vWDateRange  'Columns
                        vDateTmpHour = DateAdd("h" & "", vCounter - 1, DateStart)
                        vDateRangeDate = vDateTmpHour.ToString("HH:mm")
                        vDateRangeDate1 = ""
                        If vDateRangeDate1.Trim <> "" Then
                            vStatus = vDateRangeDate & " " & vDateRangeDate1
                        Else
                            vStatus = vDateRangeDate
                        End If
                        vLogColDestinyIndex = 16
                        ListView2.View = View.Details
                        ListView2.Columns.Add(vStatus, vColumnTicks, HorizontalAlignment.Left)
                    Next
                Else
                    ' With one period column, each row below adds exactly one value cell before
                    ' its Total in this layout.
                    vWDateRange = 1
                    DateStart = pDateStartQ
                    ' The header is the date part of pTimeStartQ, formatted as short month name
                    ' and day.
                    vDateRangeDate = pTimeStartQ.ToString("MMM dd")
                    vLogColDestinyIndex = 16
                    ListView2.View = View.Details
                    ListView2.Columns.Add(vDateRangeDate, 80, HorizontalAlignment.Left)
                End If
            End If

            ListView2.View = View.Details
            ' Total comes last, after every period column, matching the final SubItems.Add of each
            ' row.
            ListView2.Columns.Add("Total", 80, HorizontalAlignment.Left)

            ''TOTAL
            vTotalLinesRow = 0
            lngQueueValue = 0
            lngTotalQueueValueRow = 0
            lngQueueValue = 0
            lngTotalQueueValueRow = 0
            vLogColDestinyIndex = 10
            ' TOTAL row: one value per period from FindQueueStatisticValueDate with an empty
            ' status text, followed by their sum.
            vStatusStringResult = "TOTAL"
            vStatusCallCounter = 0
            vSumAVGTotalTalkTimeQueue = vStatusStringResult

            vListViewItem = New ListViewItem
            vListViewItem.Text = vSumAVGTotalTalkTimeQueue

            ' Each row repeats the header's period walk from a freshly set DateStart, yielding one
            ' window per column; for Hours and Days a window's start and end are the same instant,
            ' for the other types they span one unit.
            If pDateStartQ <> pDateEndQ Then
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                Else
                    DateStart = pDateStartQ
                End If
                ' The counter starts at 0 here, so window k uses offset k and the first window
                ' begins at the start date, like the first header.
                For vLngDocCounter = 0 To vWDateRange - 1
                    vTotalLinesRow = vTotalLinesRow + 1
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Days"
                            vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Weekly"
                            ' Weekly query windows for start day D run D..D+7, D+8..D+15,
                            ' D+16..D+23, D+24..D+31, as the headers read. DateStart moves one day
                            ' per pass.
                            vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                            DateStart = DateStart.AddDays(1)
                        Case "Monthly"
                            ' Monthly and Yearly windows run from the offset to one unit after it,
                            ' as the headers read. The first window therefore begins at the start
                            ' date.
                            vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                        Case "Yearly"
                            vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                    End Select
                    ' The query gets the window, an empty status text, the queue filter and the
                    ' two flags chosen by the range type; its Long result is both shown and added
                    ' to the row sum.
                    lngQueueValue = FindQueueStatisticValueDate(vDateTmp, vDateTmp1, "", vFlgDateRangeHourly, stringQueueOpt, vUseHour)
                    lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                    ' Rounding a whole number to 2 places leaves it unchanged, so the cell shows
                    ' the count as plain integer text, e.g. 12.
                    vListViewItem.SubItems.Add(Math.Round(lngQueueValue, 2))
                Next
            Else
                ' Single-day Hours: seven hourly windows, each with identical start and end,
                ' beginning at the combined date and clock time.
                If pDateRangeType.Trim = "Hours" Then
                    vWDateRange = vNDateRange
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                    vDateTmp = DateStart
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        vStatusCallCounter = vStatusCallCounter + 1
                        vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                        vDateTmp1 = vDateTmp
                        lngQueueValue = FindQueueStatisticValueDate(vDateTmp, vDateTmp1, "", vFlgDateRangeHourly, stringQueueOpt, vUseHour)
                        lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                        vLogColDestinyIndex = 16
                        vListViewItem.SubItems.Add(Math.Round(lngQueueValue, 2))
                    Next
                Else
                    ' Single-day layout for every other range type: one window covering the chosen
                    ' date.
                    vTotalLinesRow = vTotalLinesRow + 1
                    vStatusCallCounter = vStatusCallCounter + 1
                    ' Formatting to text and back with CDate keeps only the calendar date, so any
                    ' time of day in pDateStartQ is dropped and the window value is midnight of
                    ' that date.
                    vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                    lngQueueValue = FindQueueStatisticValueDate(vDateTmp, vDateTmp, "", vFlgDateRangeHourly, stringQueueOpt.Trim, vUseHour)
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                    lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                    vLogColDestinyIndex = 16
                    vListViewItem.SubItems.Add(Math.Round(lngQueueValue, 2))
                End If
            End If
            vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngTotalQueueValueRow
            vLogColDestinyIndex = 151
            ' The Total cell is the plain sum of the period counts, e.g. 3, 0 and 5 give 8.
            vListViewItem.SubItems.Add(Math.Round(lngTotalQueueValueRow, 2))
            vLogColDestinyIndex = 16
            ' The item is added only after all its cells exist, which keeps TOTAL as the first
            ' row.
            ListView2.Items.Add(vListViewItem)
            ' The row counters are reset here and after each status row, so no sum leaks into the
            ' next row.
            lngQueueValue = 0
            lngTotalQueueValueRow = 0

            'Status Users
            vLogColDestinyIndex = 16
            vTotalLinesRow = 1

            ' One row per entry of vArrayStatusCall, in list order; an empty list yields no status
            ' rows, and UNANSWERED follows TOTAL directly.
            For vCounterStatus = 0 To vArrayStatusCall.Count - 1
                vLogColDestinyIndex = 17
                ' Status names are trimmed before use, so padded list entries still match the
                ' ADBANDONED and REJECTED checks below.
                vStatusStringResult = Trim(vArrayStatusCall(vCounterStatus))
                vListViewItemStatus = New ListViewItem
                vListViewItemStatus.Text = vStatusStringResult.Trim
                vLogColDestinyIndex = 18
                ' For ADBANDONED the status query also receives the TRANSFERED2, OFFERED and
                ' DISCONNECTED texts; for every other status the three are set to empty, so values
                ' from an earlier ADBANDONED pass never carry over.
                If vStatusStringResult.Trim = "ADBANDONED" Then
                    vStatusTransferInProgress = "TRANSFERED2"
                    vStatusOfferedReceived = "OFFERED"
                    vStatusDisconnect = "DISCONNECTED"
                    vSumAVGTotalTalkTimeQueue = "ADBANDONED"
                Else
                    vStatusTransferInProgress = ""
                    vStatusOfferedReceived = ""
                    vStatusDisconnect = ""
                    vSumAVGTotalTalkTimeQueue = vStatusStringResult
                End If
                vLogColDestinyIndex = 19
                ' Same three layouts as the TOTAL row: range windows, seven single-day hours, or
                ' one single date.
                If pDateStartQ <> pDateEndQ Then
                    vLogColDestinyIndex = 20
                    vWDateRange = vNDateRange
                    If pDateRangeType.Trim = "Hours" Then
                        vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                        DateStart = vStringHourDate
                    Else
                        DateStart = pDateStartQ
                    End If

                    vLogColDestinyIndex = 21
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        Select Case pDateRangeType.Trim
                            Case "Hours"
                                vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                                vDateTmp1 = vDateTmp
                            Case "Days"
                                vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                                vDateTmp1 = vDateTmp
                            Case "Weekly"
                                vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                                vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                                DateStart = DateStart.AddDays(1)
                            Case "Monthly"
                                vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                                vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                            Case "Yearly"
                                vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                                vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                        End Select
                        ' Same windows as the TOTAL row; the status text and the three extra texts
                        ' set at the ADBANDONED check are passed along with each window.
                        lngQueueValue = FindQueueStatisticValueDate4Status(vDateTmp, vDateTmp1, vStatusStringResult, vStatusTransferInProgress, vStatusOfferedReceived, vStatusDisconnect, vFlgDateRangeHourly, stringQueueOpt.Trim, vUseHour)
                        lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                        vListViewItemStatus.SubItems.Add(String.Format(Math.Round(lngQueueValue, 2), "###,###,##0.00"))
                        vLogColDestinyIndex = 16
                    Next
                Else
                    If pDateRangeType.Trim = "Hours" Then
                        vWDateRange = vNDateRange
                        vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                        DateStart = vStringHourDate
                        vDateTmp = DateStart
                        For vLngDocCounter = 0 To vWDateRange - 1
                            vTotalLinesRow = vTotalLinesRow + 1
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                            lngQueueValue = FindQueueStatisticValueDate4Status(vDateTmp, vDateTmp1, vStatusStringResult, vStatusTransferInProgress, vStatusOfferedReceived, vStatusDisconnect, vFlgDateRangeHourly, stringQueueOpt.Trim, vUseHour)
                            lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                            vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                            vListViewItemStatus.SubItems.Add(Math.Round(lngQueueValue, 2))
                            vLogColDestinyIndex = 16
                        Next
                    Else
                        vTotalLinesRow = vTotalLinesRow + 1
                        vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                        lngQueueValue = FindQueueStatisticValueDate4Status(vDateTmp, vDateTmp, vStatusStringResult, vStatusTransferInProgress, vStatusOfferedReceived, vStatusDisconnect, vFlgDateRangeHourly, stringQueueOpt.Trim, vUseHour)
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngQueueValue
                        lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                        vListViewItemStatus.SubItems.Add(Math.Round(lngQueueValue, 2))
                    End If
                End If
                vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngTotalQueueValueRow
                ' The Total cell is the sum of this status's period values.
                vListViewItemStatus.SubItems.Add(Math.Round(lngTotalQueueValueRow, 2))

                ' ADBANDONED is always red, whatever its count; REJECTED turns red only when its
                ' row total exceeds 5, so 6 rejections across the periods colour it but 5 do not.
                If vStatusStringResult.Trim = "ADBANDONED" Then
                    vListViewItemStatus.SubItems(0).ForeColor = Color.Red
                End If

                If vStatusStringResult.Trim = "REJECTED" Then
                    If lngTotalQueueValueRow > 5 Then
                        vListViewItemStatus.SubItems(0).ForeColor = Color.Red
                    End If
                End If

                vLogColDestinyIndex = 16 'Total Line Row
                ListView2.Items.Add(vListViewItemStatus)
                lngQueueValue = 0
                lngTotalQueueValueRow = 0

            Next

            ''UNANSWERED

            vTotalCallSL = 0
            ' UNANSWERED row: each cell is the unanswered count as a percentage of all calls found
            ' in the same window.
            vPercentageAnsweredSL = 0
            lngQueueValue = 0
            lngTotalQueueValueRow = 0

            vStatusStringResult = "UNANSWERED"
            vSumAVGTotalTalkTimeQueue = vStatusStringResult

            vListViewItemUnAnsweredSL = New ListViewItem
            vListViewItemUnAnsweredSL.Text = vStatusStringResult.Trim

            If pDateStartQ <> pDateEndQ Then
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                Else
                    DateStart = pDateStartQ
                End If
                For vLngDocCounter = 0 To vWDateRange - 1
                    vTotalLinesRow = vTotalLinesRow + 1
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Days"
                            vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Weekly"
                            vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                            DateStart = DateStart.AddDays(1)
                        Case "Monthly"
                            vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                        Case "Yearly"
                            vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                    End Select
                    ' The unanswered count for the window; the four status texts are passed to the
                    ' query together with the window and filters.
                    lngQueueValue = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vTotalCallSL = FindQueueStatisticValueDate(vDateTmp, vDateTmp1, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    ' A window with no calls would divide by zero; using 1 makes the percentage
                    ' equal to count times 100, which is 0 when there are no unanswered calls
                    ' either.
                    If vTotalCallSL = 0 Then
                        vTotalCallSL = 1
                    End If
                    ' Example: 3 unanswered out of 40 calls gives 3 * 100 / 40 = 7.5, shown as
                    ' 7.5%.
                    vPercentageAnsweredSL = (lngQueueValue * 100) / vTotalCallSL
                    ' The row sum is a Long, so after each addition the running sum is rounded to
                    ' a whole number, halves going to the even neighbour: periods of 7.5 and 12.5
                    ' give 8 and then 20. The Total cell is therefore a sum of period percentages,
                    ' not one percentage over the whole range.
                    lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                    vListViewItemUnAnsweredSL.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                    vLogColDestinyIndex = 16
                Next
            Else
                If pDateRangeType.Trim = "Hours" Then
                    vWDateRange = vNDateRange
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                    vDateTmp = DateStart
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                        vDateTmp1 = vDateTmp
                        lngQueueValue = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        vTotalCallSL = FindQueueStatisticValueDate(vDateTmp, vDateTmp, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        If vTotalCallSL = 0 Then
                            vTotalCallSL = 1
                        End If
                        vPercentageAnsweredSL = (lngQueueValue * 100) / vTotalCallSL
                        lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                        vListViewItemUnAnsweredSL.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                        vLogColDestinyIndex = 16
                    Next
                Else
                    vTotalLinesRow = vTotalLinesRow + 1
                    vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                    lngQueueValue = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vTotalCallSL = FindQueueStatisticValueDate(vDateTmp, vDateTmp, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    If vTotalCallSL = 0 Then
                        vTotalCallSL = 1
                    End If
                    vPercentageAnsweredSL = (lngQueueValue * 100) / vTotalCallSL
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                    lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                    vListViewItemUnAnsweredSL.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                    vLogColDestinyIndex = 16
                End If
            End If
            ' The Total cell shows the rounded sum of the period percentages with a % sign
            ' appended.
            vListViewItemUnAnsweredSL.SubItems.Add(Math.Round(lngTotalQueueValueRow, 2) & "%")
            ListView2.Items.Add(vListViewItemUnAnsweredSL)

            ''END UNANSWERED

            ''ANSWERED SERVICES LEVEL
            vUnAnsweredSL2 = 0
            ' SERVICES LEVEL row: a service-level percentage per window, with the label turned red
            ' when any value falls under 90.
            vUnAnsweredSL = 0
            vAnsweredSL = 0
            vTotalCallSL2 = 0
            vAVGLogonTimeQueue = 0
            vAvgTalkTimeRow = 0
            vAvgTaklTimeQueue = 0
            lngQueueValue = 0
            lngTotalQueueValueRow = 0
            vPercentageAnsweredSL = 0
            vTotalCallSL = 0
            vTotalCallSL2 = 0
            vPercentageAnsweredSL = 0
            vAnsweredSL = 0
            vUnAnsweredSL2 = 0

            vStatusStringResult = "SERVICES LEVEL"
            vSumAVGTotalTalkTimeQueue = vStatusStringResult

            vListViewItemAnsweredSLP = New ListViewItem
            vListViewItemAnsweredSLP.Text = vStatusStringResult.Trim

            If pDateStartQ <> pDateEndQ Then
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                Else
                    DateStart = pDateStartQ
                End If

                For vLngDocCounter = 0 To vWDateRange - 1
                    vTotalLinesRow = vTotalLinesRow + 1
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Days"
                            vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Weekly"
                            vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                            DateStart = DateStart.AddDays(1)
                        Case "Monthly"
                            vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                        Case "Yearly"
                            vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                    End Select
                    ' Four figures per window: the unanswered count, the result of the unanswered
                    ' services-level query, the answered services-level query run with ACCEPTED,
                    ' and the plain count query run with ACCEPTED.
                    vUnAnsweredSL = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vUnAnsweredSL2 = FindQueueStatisticValueUnansweredServicesLevel(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vAnsweredSL = FindQueueStatisticValueAnsweredServicesLevel(vDateTmp, vDateTmp1, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    ' vTotalCallSL2 comes from the same query as the TOTAL row, here given the
                    ' ACCEPTED status text instead of an empty one.
                    vTotalCallSL2 = FindQueueStatisticValueDate(vDateTmp, vDateTmp1, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)

                    ' With neither accepted nor unanswered calls the denominator becomes 1, so the
                    ' percentage is 100 times the two services-level figures, which is 0 when they
                    ' are 0 too, and 0 turns the label red.
                    If vTotalCallSL2 + vUnAnsweredSL = 0 Then
                        vTotalCallSL2 = 1
                    End If
                    ' Example: 36 from the answered services-level query, 5 from the unanswered
                    ' one, 40 accepted and 10 unanswered give (36 + 5) / (40 + 10) * 100 = 82%,
                    ' under 90, so the label turns red.
                    vPercentageAnsweredSL = ((vAnsweredSL + vUnAnsweredSL2) / (vTotalCallSL2 + vUnAnsweredSL)) * 100
                    lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                    vListViewItemAnsweredSLP.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                    ' Any single period under 90 colours the whole row label red; nothing later
                    ' sets it back.
                    If vPercentageAnsweredSL < 90 Then
                        vListViewItemAnsweredSLP.SubItems(0).ForeColor = Color.Red
                    End If
                    vLogColDestinyIndex = 16
                Next
            Else

                If pDateRangeType.Trim = "Hours" Then
                    vWDateRange = vNDateRange
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                    vDateTmp = DateStart
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                        vDateTmp1 = vDateTmp
                        vUnAnsweredSL = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        vUnAnsweredSL2 = FindQueueStatisticValueUnansweredServicesLevel(vDateTmp, vDateTmp1, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        vAnsweredSL = FindQueueStatisticValueAnsweredServicesLevel(vDateTmp, vDateTmp1, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        vTotalCallSL2 = FindQueueStatisticValueDate(vDateTmp, vDateTmp1, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)

                        If vTotalCallSL2 + vUnAnsweredSL = 0 Then
                            vTotalCallSL2 = 1
                        End If

                        vPercentageAnsweredSL = ((vAnsweredSL + vUnAnsweredSL2) / (vTotalCallSL2 + vUnAnsweredSL)) * 100
                        lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                        vListViewItemAnsweredSLP.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                        If vPercentageAnsweredSL < 90 Then
                            vListViewItemAnsweredSLP.SubItems(0).ForeColor = Color.Red
                        End If
                        vLogColDestinyIndex = 16
                    Next
                Else
                    vTotalLinesRow = vTotalLinesRow + 1
                    vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                    vUnAnsweredSL = FindQueueStatisticValueDateUnAnswered(vDateTmp, vDateTmp, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vUnAnsweredSL2 = FindQueueStatisticValueUnansweredServicesLevel(vDateTmp, vDateTmp, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vAnsweredSL = FindQueueStatisticValueAnsweredServicesLevel(vDateTmp, vDateTmp, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    vTotalCallSL2 = FindQueueStatisticValueDate(vDateTmp, vDateTmp, "ACCEPTED", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)

                    If vTotalCallSL2 + vUnAnsweredSL = 0 Then
                        vTotalCallSL2 = 1
                    End If
                    vPercentageAnsweredSL = ((vAnsweredSL + vUnAnsweredSL2) / (vTotalCallSL2 + vUnAnsweredSL)) * 100
                    lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL & "%"
                    vListViewItemAnsweredSLP.SubItems.Add(Math.Round(vPercentageAnsweredSL, 2).ToString.Trim() & "%")
                    If vPercentageAnsweredSL < 90 Then
                        vListViewItemAnsweredSLP.SubItems(0).ForeColor = Color.Red
                    End If
                    vLogColDestinyIndex = 16
                End If
            End If
            ' As with UNANSWERED, lngTotalQueueValueRow holds the whole-number running sum of the
            ' period percentages, e.g. seven periods at 95% give 665.
            vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & lngTotalQueueValueRow & "%"

            vLogColDestinyIndex = 119
            ' The Total cell is built like the period cells: the rounded sum, trimmed, with a %
            ' sign.
            vListViewItemAnsweredSLP.SubItems.Add(Math.Round(lngTotalQueueValueRow, 2).ToString.Trim & "%")
            ' The sum is checked against the same 90 as a single period, so with several periods
            ' it turns the label red only when the percentages together stay under 90.
            If lngTotalQueueValueRow < 90 Then
                vListViewItemAnsweredSLP.SubItems(0).ForeColor = Color.Red
            End If
            vLogColDestinyIndex = 16
            ListView2.Items.Add(vListViewItemAnsweredSLP)

            ''END ANSWERED SERVICES LEVEL

            ''TALK AVG.
            lngTotalQueueValueRow = 0
            ' TALK AVG. row: per-window values from FindAgentStatisticCallDurSecondsStatus, read
            ' as seconds when formatted as hh:mm:ss.
            lngQueueValue = 0
            lngTotalQueueValueRow = 0
            vPercentageAnsweredSL = 0
            vTotalCallSL = 0
            vTotalCallSL2 = 0
            vPercentageAnsweredSL = 0
            vAnsweredSL = 0
            vUnAnsweredSL2 = 0
            vAvgTalkTimeQueue = ""
            vStatusStringResult = "TALK AVG."
            vLogColDestinyIndex = 121
            vSumAVGTotalTalkTimeQueue = vStatusStringResult

            vListViewItemAvg = New ListViewItem
            vListViewItemAvg.Text = vStatusStringResult.Trim

            If pDateStartQ <> pDateEndQ Then
                vLogColDestinyIndex = 122
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                Else
                    DateStart = pDateStartQ
                End If

                vLogColDestinyIndex = 123
                ' Range windows follow the same offsets as every other row, including the one-day
                ' Weekly drift of DateStart.
                For vLngDocCounter = 0 To vWDateRange - 1
                    vTotalLinesRow = vTotalLinesRow + 1
                    vLogColDestinyIndex = 124
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Days"
                            vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Weekly"
                            vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                            DateStart = DateStart.AddDays(1)
                        Case "Monthly"
                            vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                        Case "Yearly"
                            vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                    End Select
                    vLogColDestinyIndex = 1325
                    ' The result is held in a Double; in this range layout the cell shows that raw
                    ' value, while the single-day layouts below show the hh:mm:ss text.
                    vAvgTaklTimeQueue = FindAgentStatisticCallDurSecondsStatus(vDateTmp, vDateTmp1, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    ' Seconds become hh:mm:ss: Str gives a leading space for non-negative numbers,
                    ' String.Format returns that text as it is because it has no placeholders,
                    ' Trim drops the space and PadLeft adds a leading zero. Example: 3725 seconds
                    ' gives 01, 02 and 05, i.e. 01:02:05. Hours are taken Mod 24, so 90000 seconds
                    ' shows 01:00:00.
                    vAvgTalkTimeQueue = String.Format(Str(Int(Int(vAvgTaklTimeQueue / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                        String.Format(Str(Int(Int(vAvgTaklTimeQueue / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                        String.Format(Str(Int(vAvgTaklTimeQueue Mod 60)), "00").Trim.PadLeft(2, "0")
                    vLogColDestinyIndex = 127
                    ' vAvgTalkTimeRow is a Long, so each addition rounds the running sum to whole
                    ' seconds before the Total column formats it.
                    vAvgTalkTimeRow = vAvgTalkTimeRow + vAvgTaklTimeQueue
                    vLogColDestinyIndex = 127
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vAvgTalkTimeQueue
                    ' Range cells show the unrounded seconds with an s suffix, e.g. 125.5 s.
                    vListViewItemAvg.SubItems.Add(vAvgTaklTimeQueue.ToString.Trim & " s")
                    vLogColDestinyIndex = 16
                Next
                vLogColDestinyIndex = SND_APPLICATION
            Else
                vLogColDestinyIndex = 129
                If pDateRangeType.Trim = "Hours" Then
                    vWDateRange = vNDateRange
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                    vDateTmp = DateStart
                    ' Single-day Hours walks seven hourly windows with identical start and end, as
                    ' in the rows above.
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        vLogColDestinyIndex = 124
                        vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                        vDateTmp1 = vDateTmp
                        vLogColDestinyIndex = 1025
                        vAvgTaklTimeQueue = FindAgentStatisticCallDurSecondsStatus(vDateTmp, vDateTmp1, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        vAvgTalkTimeQueue = String.Format(Str(Int(Int(vAvgTaklTimeQueue / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                            String.Format(Str(Int(Int(vAvgTaklTimeQueue / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                            String.Format(Str(Int(vAvgTaklTimeQueue Mod 60)), "00").Trim.PadLeft(2, "0")
                        vLogColDestinyIndex = 126
                        vAvgTalkTimeRow = vAvgTalkTimeRow + vAvgTaklTimeQueue
                        vLogColDestinyIndex = 127
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vAvgTalkTimeQueue
                        ' Single-day Hours cells show the hh:mm:ss text rather than raw seconds.
                        vListViewItemAvg.SubItems.Add(vAvgTalkTimeQueue.Trim)
                        vLogColDestinyIndex = 16
                    Next
                Else
                    vTotalLinesRow = vTotalLinesRow + 1
                    ' Same date-only window as the other single-day rows, the time of day dropped.
                    vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                    vLogColDestinyIndex = 130
                    vAVGLogonTimeQueue = FindAgentStatisticCallDurSecondsStatus(vDateTmp, vDateTmp, "", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    ' Math.Abs turns a negative result positive before formatting, so Str never
                    ' yields a minus sign here; storing into the Long has already rounded the
                    ' seconds to a whole number.
                    vAVGLogonTimeQueue = Math.Abs(vAVGLogonTimeQueue)
                    vAvgTalkTimeQueue = String.Format(Str(Int(Int(vAVGLogonTimeQueue / 3600) Mod 24)), "00").Trim.PadLeft(2, "0") & ":" & _
                        String.Format(Str(Int(Int(vAVGLogonTimeQueue / 60) Mod 60)), "00").Trim.PadLeft(2, "0") & ":" & _
                        String.Format(Str(Int(vAVGLogonTimeQueue Mod 60)), "00").Trim.PadLeft(2, "0")
                    vLogColDestinyIndex = 131
                    vAvgTalkTimeRow = vAvgTalkTimeRow + vAVGLogonTimeQueue
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vAvgTalkTimeQueue
                    vListViewItemAvg.SubItems.Add(vAvgTalkTimeQueue.Trim)
                    vLogColDestinyIndex = 16
                End If
            End If
            vLogColDestinyIndex = 132
            ' The Total is the summed seconds as hh:mm:ss; Format$ with 00 pads to two digits
            ' directly. Example: 3600 and 125 seconds sum to 3725, shown as 01:02:05; a sum of a
            ' day or more wraps because hours are taken Mod 24.
            vAvgTalkTimeQueue = Format$(Int(Int(vAvgTalkTimeRow / 3600) Mod 24), "00") & ":" & _
                Format$(Int(Int(vAvgTalkTimeRow / 60) Mod 60), "00") & ":" & _
                Format$(Int(vAvgTalkTimeRow Mod 60), "00")
            vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vAvgTalkTimeQueue
            vListViewItemAvg.SubItems.Add(vAvgTalkTimeQueue.Trim)
            vLogColDestinyIndex = 16
            ListView2.Items.Add(vListViewItemAvg)

            ' USERS HANGUP row: per-window counts from FindQueueStatisticCallHangupDate and their
            ' sum, with a label that is always red.
            vStatusStringResult = "USERS HANGUP"
            vSumAVGTotalTalkTimeQueue = vStatusStringResult

            vListViewItemHangout = New ListViewItem
            vListViewItemHangout.Text = vStatusStringResult.Trim

            If pDateStartQ <> pDateEndQ Then
                vWDateRange = vNDateRange
                If pDateRangeType.Trim = "Hours" Then
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                Else
                    DateStart = pDateStartQ
                End If
                For vLngDocCounter = 0 To vWDateRange - 1
                    vTotalLinesRow = vTotalLinesRow + 1
                    Select Case pDateRangeType.Trim
                        Case "Hours"
                            vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Days"
                            vDateTmp = DateAdd("d" & "", vLngDocCounter, DateStart)
                            vDateTmp1 = vDateTmp
                        Case "Weekly"
                            vDateTmp = DateAdd("ww", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("ww", vLngDocCounter + 1, DateStart)
                            DateStart = DateStart.AddDays(1)
                        Case "Monthly"
                            vDateTmp = DateAdd("m", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("m", vLngDocCounter + 1, DateStart)
                        Case "Yearly"
                            vDateTmp = DateAdd("yyyy", vLngDocCounter, DateStart)
                            vDateTmp1 = DateAdd("yyyy", vLngDocCounter + 1, DateStart)
                    End Select
                    ' The range and single-day Hours walks pass HANGUP as the status text; the
                    ' count goes into the cell and the sum as it is.
                    lngQueueValue = FindQueueStatisticCallHangupDate(vDateTmp, vDateTmp1, "HANGUP", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    If vTotalCallSL = 0 Then
                        vTotalCallSL = 1
                    End If
                    vPercentageAnsweredSL = lngQueueValue
                    lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                    vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL
                    vListViewItemHangout.SubItems.Add(Math.Round(lngQueueValue, 2).ToString.Trim)
                    vLogColDestinyIndex = 16
                Next
            Else
                If pDateRangeType.Trim = "Hours" Then
                    vWDateRange = vNDateRange
                    vStringHourDate = pDateStartQ.ToString("yyyy-MM-dd") & " " & pTimeStartQ.ToString("HH:mm:ss")
                    DateStart = vStringHourDate
                    vDateTmp = DateStart
                    For vLngDocCounter = 0 To vWDateRange - 1
                        vTotalLinesRow = vTotalLinesRow + 1
                        vDateTmp = DateAdd("h" & "", vLngDocCounter, DateStart)
                        vDateTmp1 = vDateTmp
                        lngQueueValue = FindQueueStatisticCallHangupDate(vDateTmp, vDateTmp1, "HANGUP", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                        If vTotalCallSL = 0 Then
                            vTotalCallSL = 1
                        End If
                        vPercentageAnsweredSL = lngQueueValue
                        lngTotalQueueValueRow = lngTotalQueueValueRow + vPercentageAnsweredSL
                        vSumAVGTotalTalkTimeQueue = vSumAVGTotalTalkTimeQueue & ";" & vPercentageAnsweredSL
                        vListViewItemHangout.SubItems.Add(Math.Round(lngQueueValue, 2).ToString.Trim)
                    Next
                Else
                    vTotalLinesRow = vTotalLinesRow + 1
                    vDateTmp = CDate(pDateStartQ.ToString("yyyy/MM/dd"))
                    ' The one-date layout passes its own status text, HANG UP, with the date-only
                    ' window.
                    lngQueueValue = FindQueueStatisticCallHangupDate(vDateTmp, vDateTmp, "HANG UP", vFlgDateRangeHourly, stringQueueOpt.Trim(), vUseHour)
                    lngTotalQueueValueRow = lngTotalQueueValueRow + lngQueueValue
                    vListViewItemHangout.SubItems.Add(Math.Round(lngQueueValue, 2).ToString.Trim)
                End If
            End If
            ' The Total cell is the sum of the hangup counts, e.g. 2, 0 and 1 give 3.
            vListViewItemHangout.SubItems.Add(Math.Round(lngTotalQueueValueRow, 2).ToString.Trim)
            vListViewItemHangout.SubItems(0).ForeColor = Color.Red
            vLogColDestinyIndex = 16 ' Total Line
            ListView2.Items.Add(vListViewItemHangout)

            ' CalculatedVariablesInQueue runs only after all six row kinds are in ListView2.
            CalculatedVariablesInQueue()

            ' The three boxes show vlngTotalLoginQueuedUsers, vlngTotalFreeQueueUsers and
            ' vlngTotalBusyQueueUsers as they stand once CalculatedVariablesInQueue has returned,
            ' rounded to 2 places.
            txtTotalUserQueued.Text = Math.Round(vlngTotalLoginQueuedUsers, 2)
            txtTotalUserIdle.Text = Math.Round(vlngTotalFreeQueueUsers, 2)
            txtTotalUserBusy.Text = Math.Round(vlngTotalBusyQueueUsers, 2)

        Catch ex As Exception
            ' Any exception in the Try stops the fill where it is: rows already added stay in
            ' ListView2, and the message shows the error text with the last progress marker
            ' appended directly after it, e.g. a description ending in 16.
            MsgBox(Err.Description & vLogColDestinyIndex)
        End Try
    End Sub

End Class
