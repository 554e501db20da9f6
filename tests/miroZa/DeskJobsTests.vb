Imports System.Reflection
Imports Xunit

''' <summary>
''' The agent desktop's desk, data and supervisor jobs, each through frmCMS as the program builds
''' it, logged in by miroZaTests' log-in. They run in miroZaTests' own collection, one after the
''' other with those: every desk shares the program's module state, so two cannot run side by side.
''' </summary>
<Collection("Test collection for Tests.miroZaTests")>
Public Class DeskJobsTests

    ''' <summary>
    ''' The other tests' own helper of that name (the desk's log-in, wait and close, the database value).
    ''' </summary>
    Private Shared Function Helper(ByVal owner As Type, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' Calls a private shared method of another test class by name. args become its arguments
        ' unchanged, so a ParamArray parameter there receives an array, as Scalar passes it.
        Return owner.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    Private Shared Function LogIn() As miroZa.frmCMS
        ' miroZaTests' LogIn, given 0 and a one-item array holding "ADMIN" as that helper takes
        ' them, returns the logged-in desk.
        Return Helper(GetType(miroZaTests), "LogIn", 0, New String() {"ADMIN"})
    End Function

    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' The shared wait with a fixed ten seconds.
        Helper(GetType(miroZaTests), "WaitFor", condition, 10)
    End Sub

    Private Shared Sub CloseDesk(ByVal desk As miroZa.frmCMS)
        Helper(GetType(miroZaTests), "CloseDesk", desk)
    End Sub

    ''' <summary>
    ''' Raises a control's event the way a user's action does (OnDoubleClick, OnMouseHover ...).
    ''' </summary>
    Private Shared Sub Raise(ByVal control As Object, ByVal onEvent As String, ByVal e As EventArgs)
        ' The On method is looked up by e's run-time type, so e must be the declared type. That
        ' means EventArgs.Empty for OnClick or OnTick, MouseEventArgs for OnMouseDown and
        ' DragEventArgs for OnDragDrop.
        control.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(control, New Object() {e})
    End Sub

    Private Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' Passes values as DbValue's ParamArray array. The string result is converted where
        ' callers store it in an Integer or compare it with a number.
        Return Helper(GetType(DEx2PhoneTests), "DbValue", sql, values)
    End Function

    ''' <summary>
    ''' A new folder that each "Browse For Folder" dialog answers (OK) until the folder is deleted.
    ''' </summary>
    Private Shared Function ExportFolder() As String
        ' A new GUID-named folder under the temp path keeps one test's exports apart from
        ' another's.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "export-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        ' A forms timer ticks on the thread owning the forms. It therefore still runs while a
        ' modal dialog's message loop is up, and answers the dialog from there.
        Dim driver As New Timer With {.Interval = 300}
        AddHandler driver.Tick,
            Sub()
                ' The timer stops once the test has deleted the folder.
                If Not IO.Directory.Exists(folder) Then driver.Stop()
                ' ToList copies the matches, because pressing OK closes the dialog and changes
                ' OpenForms.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(open) open.Text = "Browse For Folder").ToList()
                    ' The dialog form's private owner field holds the object whose SelectedPath is
                    ' set, late-bound, before OK is pressed.
                    Dim owner As Object = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                    owner.SelectedPath = folder
                    f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                Next
            End Sub
        driver.Start()
        Return folder
    End Function

    Private Shared Sub Dial(ByVal desk As miroZa.frmCMS, ByVal number As String)
        desk.cmbNumberToDial.Text = number
        desk.DialDirect.PerformClick()
        ' Waits for both the busy line and "Success to connect" in the display.
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
    End Sub

    <Fact>
    Public Sub ACallOpensTheCustomersPanelsAndTheChosenDispositionIsSaved()
        ' A birthday row for today's month and day makes the birthday panel open on the call. Any
        ' older row for the number is removed first.
        Scalar("delete from dtCtDobG10111 where ph = '5550123'")
        Scalar("insert into dtCtDobG10111 (ph, mm, dd, dne, yy) values ('5550123', ?, ?, 0, 0)", Now.Month, Now.Day)
        Dim desk As miroZa.frmCMS = LogIn()
        ' Highest record id before the call; "id > before" then finds only this call's rows.
        Dim before As Integer = Scalar("select coalesce(max(id), 0) from dtLmCRcd70110")
        Dial(desk, "5550123")

        ' All three customer panels open on connecting, and each close button hides its own.
        Assert.True(desk.tpMoreFields.Visible And desk.tlpContactPhone.Visible And desk.tlpBirdday.Visible)
        desk.btnMoreFields.PerformClick()
        desk.btnCloseContactPhone.PerformClick()
        desk.btnCloseBird.PerformClick()
        Assert.False(desk.tpMoreFields.Visible Or desk.tlpContactPhone.Visible Or desk.tlpBirdday.Visible)

        desk.lstCallDisposition.SelectedIndex = desk.lstCallDisposition.FindStringExact("CALL BACK")
        ' Double-clicking the chosen disposition saves it on the customer and closes the list.
        Raise(desk.lstCallDisposition, "OnDoubleClick", EventArgs.Empty)
        Assert.False(desk.tlpCallDispositions.Visible)
        Assert.Equal("CALL BACK", Scalar("select sttus from dtCtMstr10101 where ph = '5550123'"))
        ' The agent clears the dial box before hanging up; the row keeps the number dialled.
        desk.Cancel.PerformClick()
        desk.cmdHangupCall.PerformClick()
        ' The count comes back as a string and is compared with 0 as a number.
        WaitFor(Function() Scalar("select count(*) from dtLmCRcd70110 where id > ? and ph = '5550123'", before) > 0)
        ' Newest matching record first; Scalar returns that row's status.
        Assert.Equal("CALL BACK", Scalar("select sttus from dtLmCRcd70110 where id > ? and ph = '5550123' order by id desc", before))
        Scalar("delete from dtCtDobG10111 where ph = '5550123'")
        Scalar("update dtCtMstr10101 set sttus = '' where ph = '5550123'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RenamesACustomFieldCaption()
        Dim desk As miroZa.frmCMS = LogIn()
        ' Clicking the second custom label opens the rename panel.
        Raise(desk.lblCustomLabel2, "OnClick", EventArgs.Empty)
        Assert.True(desk.tlpSetNewLabel.Visible)

        desk.txtCustomNewLabel.Text = "Allergies"
        desk.btnSaveNewLabel.PerformClick()
        Assert.False(desk.tlpSetNewLabel.Visible)
        Assert.Equal("Allergies", desk.lblCustomLabel2.Text)
        ' The caption is saved for UsrdfndFld2 in language '01'. The next line puts back 'Field
        ' 2'.
        Assert.Equal("Allergies", Scalar("select dsc from dtDcMstr45101 where fldnm = 'UsrdfndFld2' and IdLngge = '01'"))
        Scalar("update dtDcMstr45101 set dsc = 'Field 2' where fldnm = 'UsrdfndFld2'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub FiltersTheCallAndQueueCallListsAndFindsACallInEach()
        ' dt holds the day as yyyyMMdd text. The record and the queue row share the number
        ' 5559001.
        Scalar("insert into dtLmCRcd70110 (ph, nm, CllTp, slsmId, sttus, dt, tm, Pthflenm) values ('5559001', 'List Search', 'InBound', '001', 'SALE', ?, '10:00:00', '')", Now.ToString("yyyyMMdd"))
        Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm) values ('5559001', 'List Search', 'SALES', 'QUEUE', now(), now())")
        Dim desk As miroZa.frmCMS = LogIn()
        ' Each tuple holds one list's tab, filter button, search-by box, search text, find button
        ' and grid. The same steps then run on the call list and the queue call list.
        For Each list In {Tuple.Create(desk.TabPage3, desk.cmdFilterCalls, desk.cmbSearchBy, desk.cmbSearchParams, desk.btnFind, desk.dgrdCallList),
                          Tuple.Create(desk.TabPage7, desk.cmdFilterCallsQ, desk.cmbSearchByQ, desk.cmbSearchParamsQ, desk.btnFindQ, desk.dgrdQueueCalls)}
            desk.TabControl2.SelectedTab = list.Item1
            list.Item2.PerformClick()
            list.Item3.SelectedItem = "ph"
            list.Item4.Text = "5559001"
            list.Item5.PerformClick()
            ' The DataGrid indexer reads column 0 of the row Find moved to.
            Assert.Equal("5559001", list.Item6(list.Item6.CurrentRowIndex, 0))
        Next
        Scalar("delete from dtLmCRcd70110 where ph = '5559001'")
        Scalar("delete from dtLmCRQu70112 where ph = '5559001'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub FiltersTheQueueCallsByStatusAndTheSupervisedCallsByUserAndSupervisor()
        Scalar("delete from dtAgScty25100 where SlsmId = '002'")
        ' A second agent, 002 named Ana, is the target of the user and supervisor filters.
        Scalar("insert into dtAgScty25100 (SlsmId, usr, pass, slsmn, nm, GrpNm) values ('002', 'ANA', 'ANA', 'Ana', 'Ana', 'SALES')")
        For Each status As String In {"ACCEPTED", "REJECTED"}
            ' One queue row per status; the REJECTED filter must drop the ACCEPTED one.
            Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm) values ('5559004', 'Filters', 'SALES', ?, now(), now())", status)
        Next
        For Each user As String In {"001", "002"}
            ' Each record stores the same id as slsmId and usrAcc, so filtering on either column
            ' by Ana selects only 002's row.
            Scalar("insert into dtLmCRcd70110 (ph, nm, CllTp, slsmId, usrAcc, dt, tm) values ('5559004', 'Filters', 'SUPERVISED', ?, ?, ?, '10:00:00')", user, user, Now.ToString("yyyyMMdd"))
        Next
        Dim desk As miroZa.frmCMS = LogIn()
        desk.TabControl2.SelectedTab = desk.TabPage7
        desk.cmbDispositionQ.SelectedItem = "REJECTED"
        desk.cmdFilterCallsQ.PerformClick()
        Dim queueCalls As DataView = desk.dgrdQueueCalls.DataSource
        Assert.Equal({"REJECTED"}, queueCalls.Cast(Of DataRowView).Select(Function(row) row("sttus").ToString()).Distinct())

        desk.TabControl2.SelectedTab = desk.TabPage5
        For Each byName In {Tuple.Create(desk.cmbUserFilterQV, "slsmId"), Tuple.Create(desk.cmbSupervFilterQV, "usrAcc")}
            byName.Item1.SelectedItem = "Ana"
            desk.cmdFilterCallsQV.PerformClick()
            Dim supervised As DataView = desk.dgrdSupervisions.DataSource
            Assert.Equal({"002"}, supervised.Cast(Of DataRowView).Select(Function(row) row(byName.Item2).ToString()).Distinct())
            ' Reset to ALL, so the next pass filters by one box only.
            byName.Item1.SelectedItem = "ALL"
        Next
        Scalar("delete from dtLmCRQu70112 where ph = '5559004'")
        Scalar("delete from dtLmCRcd70110 where ph = '5559004'")
        Scalar("delete from dtAgScty25100 where SlsmId = '002'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub PlaysARecordedCallAndExportsTheListAndTheRecording()
        Dim desk As miroZa.frmCMS = LogIn()
        Dim before As Integer = Scalar("select coalesce(max(id), 0) from dtLmCRcd70110")
        Dial(desk, "5550123")
        ' A one-second pause with a condition that never holds, so the call lasts a while before
        ' hanging up.
        Helper(GetType(miroZaTests), "WaitFor", New Func(Of Boolean)(Function() False), 1)
        desk.cmdHangupCall.PerformClick()
        WaitFor(Function() Scalar("select count(*) from dtLmCRcd70110 where id > ? and ph = '5550123'", before) > 0)
        desk.TabControl2.SelectedTab = desk.TabPage3
        desk.cmdFilterCalls.PerformClick()
        ' The first row is the one played and exported.
        desk.dgrdCallList.CurrentRowIndex = 0

        desk.tstbtnPlayWave.PerformClick()
        ' Play shows the progress bar, and stop hides it at once.
        WaitFor(Function() desk.ProgressBarWave.Visible)
        Assert.True(desk.ProgressBarWave.Visible)
        desk.tstbtnStopWave.PerformClick()
        Assert.False(desk.ProgressBarWave.Visible)

        ' From here on, each Browse For Folder dialog is answered with the new folder.
        Dim folder As String = ExportFolder()
        desk.tstBtnExportSel.PerformClick()
        desk.tstbtnCallRecExportXls.PerformClick()
        desk.TabControl2.SelectedTab = desk.TabPage7
        desk.cmdFilterCallsQ.PerformClick()
        desk.tstbtnCallQueueExportXls.PerformClick()
        desk.TabControl2.SelectedTab = desk.TabPage5
        desk.cmdFilterCallsQV.PerformClick()
        desk.tstBtnExportQualityViewer.PerformClick()
        Dim files As String = String.Join(" ", IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)))
        ' Each lookahead finds one name anywhere in the space-joined list, so file order does not
        ' matter. The names are the recording (number, NONAME and digits) and the rrpt, qrpt and
        ' srpt sheets.
        Assert.Matches("^(?=.*5550123NONAME\d+\.wav)(?=.*rrpt\d+\.xlsx)(?=.*qrpt\d+\.xlsx)(?=.*srpt\d+\.xlsx)", files)
        ' (?m) lets ^ match at each line start: some line of the first rrpt file must begin with
        ' 5550123 and a tab.
        Assert.Matches("(?m)^5550123\t", IO.File.ReadAllText(IO.Directory.GetFiles(folder, "rrpt*")(0)))
        IO.Directory.Delete(folder, True)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub StartsAndGoesOnLineWithNoQueueSetUp()
        ' menus49 keeps a copy while the menu table is emptied. Finally restores the table and
        ' drops the copy even if an assertion fails.
        Scalar("create table menus49 as select * from dtAcaMnu55101")
        Scalar("delete from dtAcaMnu55101")
        Try
            Dim desk As miroZa.frmCMS = LogIn()
            Assert.Equal("Go Off", desk.cmdOnOffLine.Text)
            ' With no queue set up, the statistics box is empty, yet the desk is on line.
            Assert.Equal(0, desk.cmbQueueStatistics.Items.Count)
            CloseDesk(desk)
        Finally
            Scalar("insert into dtAcaMnu55101 select * from menus49")
            Scalar("drop table menus49")
        End Try
    End Sub

    <Fact>
    Public Sub ShowsTheQueueStatisticsByDayAndExportsThem()
        Dim desk As miroZa.frmCMS = LogIn()
        ' The row's group is the queue the statistics box shows, so the row counts there.
        Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm) values ('5559002', 'Statistics', ?, 'ACCEPTED', now(), now())", desk.cmbQueueStatistics.Text)
        desk.TabControl2.SelectedTab = desk.TabPage4
        desk.cmbQueueRangeBy.SelectedItem = "Days"
        ' Six days back through today makes seven day columns.
        desk.dtpInitDateQS.Value = Today.AddDays(-6)
        desk.dtpEndDateQS.Value = Today

        desk.btnShowQStatistics.PerformClick()
        ' Rows are keyed by their label. SubItems includes that label at index 0.
        Dim rows = desk.ListView2.Items.Cast(Of ListViewItem).ToDictionary(Function(row) row.Text, Function(row) row.SubItems)
        ' 9 is the label, seven days and the total.
        Assert.Equal(9, rows("TOTAL").Count)
        ' Index 7 is today and 8 the total. The test asks for at least 1, since other rows may
        ' exist.
        Assert.True(CInt(rows("ACCEPTED")(7).Text) >= 1 And CInt(rows("TOTAL")(8).Text) >= 1)
        Dim folder As String = ExportFolder()
        desk.tstBtnExportQS.PerformClick()
        ' A line of the exported Qsrpt file must start with TOTAL and a tab.
        Assert.Matches("(?m)^TOTAL\t", IO.File.ReadAllText(IO.Directory.GetFiles(folder, "Qsrpt*")(0)))
        IO.Directory.Delete(folder, True)
        Scalar("delete from dtLmCRQu70112 where ph = '5559002'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub CountsAnEveningQueueCallInItsHour()
        Dim desk As miroZa.frmCMS = LogIn()
        ' 21.5 hours puts the call at 21:30 today, in the shown queue.
        Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm) values ('5559008', 'Evening', ?, 'ACCEPTED', ?, ?)", desk.cmbQueueStatistics.Text, Today.AddHours(21.5), Today.AddHours(21.5))
        desk.TabControl2.SelectedTab = desk.TabPage4
        desk.cmbQueueRangeBy.SelectedItem = "Hours"
        desk.dtpInitDateQS.Value = Today
        desk.dtpEndDateQS.Value = Today
        ' Hours from 21:00: the first column is 21:00 and counts the 21:30 call.
        desk.dtpInitTimeQS.Value = Today.AddHours(21)

        desk.btnShowQStatistics.PerformClick()
        Dim accepted = desk.ListView2.Items.Cast(Of ListViewItem).First(Function(row) row.Text = "ACCEPTED").SubItems
        Assert.Equal("1", accepted(1).Text)
        Assert.Equal("21:00", desk.ListView2.Columns(1).Text)

        ' The same hours on a desk whose culture writes the day first (de-DE); a message is closed.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Closes any open message box every 300 ms while the de-DE run is in progress.
        Dim closer As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(f) f.Close())
        ' The culture changes only around the press and is restored before the asserts. The column
        ' and count must equal the default culture's.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        desk.btnShowQStatistics.PerformClick()
        Threading.Thread.CurrentThread.CurrentCulture = culture
        closer.Dispose()
        Assert.Equal("21:00", desk.ListView2.Columns(1).Text)
        Assert.Equal("1", desk.ListView2.Items.Cast(Of ListViewItem).First(Function(row) row.Text = "ACCEPTED").SubItems(1).Text)
        Scalar("delete from dtLmCRQu70112 where ph = '5559008'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub CountsAndAveragesTheCallsOfAnHourRangeWithinOneDay()
        ' The hours from 10:00 to 15:00 of one day, with the hour filter on: calls at 12:00 fall within them.
        Dim desk As miroZa.frmCMS = LogIn()
        Dim day As Date = #1/3/2024#, queue As String = desk.cmbQueueStatistics.Text
        ' The range is 10:00 to 15:00 of the day; both queue rows start at 12:00.
        Dim fromTen As Date = day.AddHours(10), toThree As Date = day.AddHours(15)
        For Each status As String In {"ACCEPTED", "DISCONNECTED"}
            ' The two rows differ only in status. Each ends at 12:02:00, with the agent's part
            ' ending at 12:00:10 and svcslvl 10 against svcslvlcfg 20.
            Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm, InctmIni, InctmFin, InctmusrFin, svcslvl, svcslvlcfg) values ('5559011', 'Noon', ?, ?, ?, ?, ?, '12:02:00', '12:00:10', 10, 20)", queue, status, day.AddHours(12), day.AddHours(12), day.AddHours(12))
        Next
        ' One call record from 12:00:00 to 12:02:00 (120 s), its usrAcc 'HANG UP'.
        Scalar("insert into dtLmCRcd70110 (ph, dt, tm, tmIni, tmFin, usrAcc) values ('5559011', ?, '12:00:00', '12:00:00', '12:02:00', 'HANG UP')", day.ToString("yyyyMMdd"))

        ' 2 rows in range, 1 of them ACCEPTED and 1 unanswered, since DISCONNECTED is among the
        ' statuses passed.
        Assert.Equal(2L, desk.FindQueueStatisticValueDate(fromTen, toThree, "", False, queue, True))
        Assert.Equal(1L, desk.FindQueueStatisticValueDate3Status(fromTen, toThree, "ACCEPTED", "", "", False, queue, True))
        Assert.Equal(1L, desk.FindQueueStatisticValueDateUnAnswered(fromTen, toThree, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", False, queue, True))
        Assert.Equal(1L, desk.FindQueueStatisticValueUnansweredServicesLevel(fromTen, toThree, "DISCONNECTED", "ADBANDONED", "TRANSFERED", "OFFERED", False, queue, True))
        Assert.Equal(1L, desk.FindQueueStatisticValueAnsweredServicesLevel(fromTen, toThree, "ACCEPTED", False, queue, True))
        ' The averages come to 120 s: 12:00:00 to 12:02:00.
        Assert.Equal(120L, desk.FindQueueStatisticPromDurMidSeconds(fromTen, toThree, False, queue, True))
        Assert.Equal(120L, desk.FindAgentStatisticCallDurSecondsStatus(fromTen, toThree, "", False, queue, True))
        Assert.Equal(1L, desk.FindQueueStatisticCallHangupDate(fromTen, toThree, "HANG UP", False, queue, True))
        Scalar("delete from dtLmCRQu70112 where ph = '5559011'")
        Scalar("delete from dtLmCRcd70110 where ph = '5559011'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ShowsTheUnansweredShareOfAWeekOverAllItsCalls()
        ' One unanswered and one accepted call three days after the start: the first week, month
        ' and year (the first column, from the start) have half their calls unanswered.
        Dim desk As miroZa.frmCMS = LogIn()
        ' Both calls fall three days after the start, inside the first week, month and year
        ' column. 1 unanswered out of 2 is 50%.
        Dim day As Date = #2/10/2024#
        For Each status As String In {"ACCEPTED", "DISCONNECTED"}
            Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm) values ('5559012', 'Week', ?, ?, ?, ?)", desk.cmbQueueStatistics.Text, status, day.AddDays(3), day.AddDays(3))
        Next
        desk.TabControl2.SelectedTab = desk.TabPage4
        desk.dtpInitDateQS.Value = day
        desk.dtpEndDateQS.Value = day.AddDays(28)

        For Each range As String In {"Weekly", "Monthly", "Yearly"}
            desk.cmbQueueRangeBy.SelectedItem = range
            desk.btnShowQStatistics.PerformClick()
            Assert.Equal("50%", desk.ListView2.Items.Cast(Of ListViewItem).First(Function(row) row.Text = "UNANSWERED").SubItems(1).Text)
        Next
        Scalar("delete from dtLmCRQu70112 where ph = '5559012'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsAnAfternoonQueueCallWithItsTimeOfDay()
        Dim desk As miroZa.frmCMS = LogIn()
        ' 15.75 hours is 15:45. Read back with %H, a 24-hour hour, tm must be 15:45:00 and not
        ' 03:45:00.
        desk.InsertRecordedCallQueue("5559019", "Afternoon", Today, Today.AddHours(15.75), "x-5559019", "5559019", 0, 0)
        Assert.Equal("15:45:00", Scalar("select date_format(tm, '%H:%i:%s') from dtLmCRQu70112 where cllid = 'x-5559019'"))
        Scalar("delete from dtLmCRQu70112 where ph = '5559019'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AveragesTheTalkTimeOfACallFromBeforeOneToAfterIt()
        ' A call from 12:59:00 to 13:01:00, its times written as the code writes them (24-hour
        ' text): 120 s, which 12-hour text made -43080 s (11:58:00 on the screen).
        Dim desk As miroZa.frmCMS = LogIn()
        Dim day As Date = #1/2/2024#, queue As String = desk.cmbQueueStatistics.Text
        ' The record and the queue row share the call id x-5559010. 779 minutes past midnight is
        ' 12:59.
        Scalar("insert into dtLmCRcd70110 (ph, dt, tm, tmIni, tmFin, InctmIni, InctmFin, cllid) values ('5559010', ?, '12:59:00', '12:59:00', '13:01:00', '12:59:00', '13:01:00', 'x-5559010')", day.ToString("yyyyMMdd"))
        Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm, InctmIni, InctmFin, InctmusrFin, cllid) values ('5559010', 'One', ?, 'ACCEPTED', ?, ?, ?, '13:01:00', '13:01:00', 'x-5559010')", queue, day.AddMinutes(779), day.AddMinutes(779), day.AddMinutes(779))
        desk.TabControl2.SelectedTab = desk.TabPage4
        desk.cmbQueueRangeBy.SelectedItem = "Days"
        desk.dtpInitDateQS.Value = day
        desk.dtpEndDateQS.Value = day

        desk.btnShowQStatistics.PerformClick()
        ' The day's TALK AVG. is 120 s, shown as 00:02:00.
        Assert.Equal("00:02:00", desk.ListView2.Items.Cast(Of ListViewItem).First(Function(row) row.Text = "TALK AVG.").SubItems(1).Text)
        ' The queue's average durations, on the same times (no screen shows them yet).
        Assert.Equal(120L, desk.FindQueueStatisticPromDurMidSeconds(day, day, False, queue, False))
        ' The status-filtered average and the call-duration figure must agree with it.
        Assert.Equal(120L, desk.FindQueueStatisticPromDurMidSecondsStatus(day, day, "", False, queue, False))
        Assert.Equal(120L, desk.FindQueueStatisticCallDurSecondsStatus(day, day, "", False, queue, False))
        Scalar("delete from dtLmCRcd70110 where ph = '5559010'")
        Scalar("delete from dtLmCRQu70112 where ph = '5559010'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AveragesTheQueueTalkTimeLeavingOutACallStillTalking()
        ' Two calls taken by the agent: one ended after 120 s, one still talking (no end time yet).
        Dim desk As miroZa.frmCMS = LogIn()
        Dim day As Date = #1/5/2024#, queue As String = desk.cmbQueueStatistics.Text
        ' Two rows starting at 12:59: one ends at 13:01:00 (120 s), and one has an empty end.
        For Each ending As String In {"13:01:00", ""}
            Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm, InctmIni, InctmFin, InctmusrFin) values ('5559013', 'Talking', ?, 'ACCEPTED', ?, ?, ?, ?, '12:59:10')", queue, day.AddMinutes(779), day.AddMinutes(779), day.AddMinutes(779), ending)
        Next

        ' 120 s shows that the row with no end adds neither time nor a call to the average.
        Assert.Equal(120L, desk.FindQueueStatisticPromDurMidSeconds(day, day, False, queue, False))
        Assert.Equal(120L, desk.FindQueueStatisticPromDurMidSecondsStatus(day, day, "", False, queue, False))
        Scalar("delete from dtLmCRQu70112 where ph = '5559013'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub TotalsTheTalkAverageOfADayRange()
        ' A call of 120 s on the first of two days: the first day's cell and the Total show it.
        Dim desk As miroZa.frmCMS = LogIn()
        Dim day As Date = #1/4/2024#
        ' One 120 s call on the first day and none on the second.
        Scalar("insert into dtLmCRcd70110 (ph, dt, tm, tmIni, tmFin) values ('5559014', ?, '12:00:00', '12:00:00', '12:02:00')", day.ToString("yyyyMMdd"))
        desk.TabControl2.SelectedTab = desk.TabPage4
        desk.cmbQueueRangeBy.SelectedItem = "Days"
        desk.dtpInitDateQS.Value = day
        desk.dtpEndDateQS.Value = day.AddDays(1)

        desk.btnShowQStatistics.PerformClick()
        Dim talk = desk.ListView2.Items.Cast(Of ListViewItem).First(Function(row) row.Text = "TALK AVG.").SubItems
        ' The day's cell reads "120 s", while the last cell, the Total, shows the same time as
        ' 00:02:00.
        Assert.Equal("120 s", talk(1).Text)
        Assert.Equal("00:02:00", talk(talk.Count - 1).Text)
        Scalar("delete from dtLmCRcd70110 where ph = '5559014'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ShowsTheStationOnLineItsRungOutCallAndOffLineInItsStatusRow()
        Dim desk As miroZa.frmCMS = LogIn()
        Dim host As String = Net.Dns.GetHostName()
        ' LogIn leaves the station on line, so its row already reads Registered.
        Assert.Equal("Registered", Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host))

        Dim callId As String = "rowring-" & Guid.NewGuid().ToString("N")
        ' Rings the desk from 5550123; the popup appearing means the INVITE was taken.
        Helper(GetType(miroZaTests), "SendSip", "INVITE", callId, "5550123", "")
        Helper(GetType(miroZaTests), "IncomingCallPopup")
        ' While the call rings, the row reads "Incoming Call"; CANCEL must then leave
        ' "Disconnected Call".
        Assert.Equal("Incoming Call", Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host))
        Helper(GetType(miroZaTests), "SendSip", "CANCEL", callId, "5550123", "")
        WaitFor(Function() Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host) <> "Incoming Call")
        Assert.Equal("Disconnected Call", Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host))

        desk.cmdOnOffLine.PerformClick()
        ' "Off line" is written at once. Going on again restores Registered once the button reads
        ' Go Off.
        Assert.Equal("Off line", Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host))
        desk.cmdOnOffLine.PerformClick()
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off")
        Assert.Equal("Registered", Scalar("select Sttus from dtLmSttn70101 where hstnm = ?", host))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ShowsAnAgentOnTheBoardListensWhispersBargesInAndSavesTheSession()
        Scalar("delete from dtLmSttn70101 where hstnm = 'anahost'")
        Scalar("delete from dtLmInfo70102 where hstnm = 'anahost'")
        ' Ana's station, anahost, is busy with a call from 5551234 at extension 701. Its
        ' dtLmInfo70102 row holds the monitoring flags.
        Scalar("insert into dtLmSttn70101 (cab, hstnm, slsmid, slsmn, GrpNm, Sttus, oln, usrExt, ph, nm) values ('Station 02', 'anahost', '002', 'Ana', 'SALES', 'Busy', 1, '701', '5551234', 'Caller Ana')")
        Scalar("insert into dtLmInfo70102 (hstnm, cab, usrExt) values ('anahost', 'Station 02', '701')")
        Dim desk As miroZa.frmCMS = LogIn()
        ' Whisper sits on the toolbar itself, not in its overflow.
        Assert.Equal(ToolStripItemPlacement.Main, desk.tstbtnWhisper.Placement)
        ' The board fills on its own refresh, hence the wait. Column 2 holds the agent's status.
        WaitFor(Function() desk.dgrdListCallStatus.Rows.Cast(Of DataGridViewRow).Any(Function(row) row.Cells(0).Value = "Ana"))
        Dim agent As DataGridViewRow = desk.dgrdListCallStatus.Rows.Cast(Of DataGridViewRow).First(Function(row) row.Cells(0).Value = "Ana")
        Assert.Equal("Busy", agent.Cells(2).Value)
        agent.Selected = True
        ' Double-clicking the selected agent takes her extension 701 for the session.
        Raise(desk.dgrdListCallStatus, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("701", desk.txtExtensionSelected.Text)
        ' The monitoring call ended with End is recorded as the desk's own call: outbound, with the
        ' number it dialled and no name, not as an inbound call of the caller on the screen.
        Dim before As String = Scalar("select coalesce(max(id), 0) from dtLmCRcd70110")
        desk.tstbtnStartSession.PerformClick()
        WaitFor(Function() desk.pictImgLine1.Visible)
        desk.cmdHangupCall.PerformClick()
        Assert.Equal("OutBound,,,701,NONAME", Scalar("select concat_ws(',', CllTp, ph, nm) from dtLmCRcd70110 where id > ?", before))
        desk.tstbtnEndSession.PerformClick()
        ' Selects Ana again after the session ends.
        Raise(desk.dgrdListCallStatus, "OnDoubleClick", EventArgs.Empty)

        ' Listen and whisper each run the same way: busy line, saved session, then end, "Stopped"
        ' and MonOn back to 0.
        For Each session As ToolStripButton In {desk.tstbtnStartSession, desk.tstbtnWhisper}
            session.PerformClick()
            WaitFor(Function() desk.vsuao.IsLineBusy(0))
            Assert.True(desk.vsuao.IsLineBusy(0))
            desk.tstSave.PerformClick()
            desk.tstbtnEndSession.PerformClick()
            WaitFor(Function() Not desk.vsuao.IsLineBusy(0))
            Assert.Equal("Stopped", desk.lblDisplayInfo.Text)
            ' "+ 0" makes the database return MonOn as a number, so it compares with "0".
            Assert.Equal("0", Scalar("select MonOn + 0 from dtLmInfo70102 where hstnm = 'anahost'"))
        Next
        desk.tstbtnStartSession.PerformClick()
        ' Barge-in marks Ana's call for transfer (trnfrCll 1) to this desk's extension 101.
        desk.tstbtnBargeIn.PerformClick()
        Assert.Equal("1", Scalar("select trnfrCll from dtLmInfo70102 where hstnm = 'anahost'"))
        Assert.Equal("101", Scalar("select trnfrExt from dtLmInfo70102 where hstnm = 'anahost'"))
        ' The taken call reaches the desk's extension, is answered and ends: a session can start again.
        Helper(GetType(miroZaTests), "SendSip", "INVITE", "taken-1", "5551234", "")
        ' The taken call, id taken-1 from 5551234, is answered from the popup. The caller's BYE
        ' ends it.
        DirectCast(Helper(GetType(miroZaTests), "IncomingCallPopup"), miroZa.dlgIncomingCall).OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0))
        Helper(GetType(miroZaTests), "SendSip", "BYE", "taken-1", "5551234", "")
        ' The session buttons come back once the taken call ends.
        WaitFor(Function() desk.tstbtnStartSession.Enabled)
        Assert.True(desk.tstbtnStartSession.Enabled And desk.tstbtnWhisper.Enabled)

        desk.TabControl2.SelectedTab = desk.TabPage5
        desk.cmdFilterCallsQV.PerformClick()
        desk.cmbSearchByQV.SelectedItem = "ph"
        desk.cmbSearchParamsQV.Text = "5551234"
        desk.btnFindQV.PerformClick()
        ' The supervision list finds the session by the caller's number; column 4 names Ana.
        Assert.Equal("Ana", desk.dgrdSupervisions(desk.dgrdSupervisions.CurrentRowIndex, 4))
        Scalar("delete from dtLmCRcd70110 where ph = '5551234'")
        Scalar("delete from dtLmSttn70101 where hstnm = 'anahost'")
        Scalar("delete from dtLmInfo70102 where hstnm = 'anahost'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ListsAWaitingCallAndForwardsItDraggedOntoAnAgent()
        Scalar("delete from dtLmSttn70101 where hstnm = 'anahost'")
        ' Idle and on line at extension 701, Ana appears on the board as a drop target.
        Scalar("insert into dtLmSttn70101 (cab, hstnm, slsmid, slsmn, GrpNm, Sttus, oln, usrExt) values ('Station 02', 'anahost', '002', 'Ana', 'SALES', 'Idle', 1, '701')")
        Dim desk As miroZa.frmCMS = LogIn()
        Scalar("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm, InctmIni) values ('5559003', 'Waiting', ?, 'QUEUE', now(), now(), now())", miroZa.CCDExVariables.gvstrGralUserLoggedInEnployeeGroup)
        WaitFor(Function() desk.dgrdListQueueTime.Rows.Count > 0 And desk.dgrdListCallStatus.Rows.Count > 0)
        Dim waiting As Rectangle = desk.dgrdListQueueTime.GetCellDisplayRectangle(0, 0, False)
        ' Mouse down 5 pixels inside the waiting list's first cell.
        Raise(desk.dgrdListQueueTime, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, waiting.X + 5, waiting.Y + 5, 0))
        Assert.Equal("5559003", desk.dgrdListQueueTime.Rows(0).Cells(0).Value)

        ' DragEventArgs carries screen coordinates, so the point inside Ana's first cell goes
        ' through PointToScreen.
        Dim target As Point = desk.dgrdListCallStatus.PointToScreen(desk.dgrdListCallStatus.GetCellDisplayRectangle(0, 0, False).Location + New Size(5, 5))
        Raise(desk.dgrdListCallStatus, "OnDragDrop", New DragEventArgs(New DataObject(desk.dgrdListQueueTime.Rows(0)), 0, target.X, target.Y, DragDropEffects.Copy, DragDropEffects.Copy))
        ' A drop on an agent forwards the call to her extension 701, not to the desk's own.
        Assert.Equal("701 SALES", Scalar("select concat(ExtNo, ' ', grp) from dtCtFrwd10901 where Ph = '5559003'"))
        Scalar("delete from dtCtFrwd10901 where Ph = '5559003'")
        Scalar("delete from dtLmCRQu70112 where ph = '5559003'")
        Scalar("delete from dtLmSttn70101 where hstnm = 'anahost'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub SavesTheStationsSipUserFromTheToolbarAndRegistersWithIt()
        Dim desk As miroZa.frmCMS = LogIn()
        desk.tstbtnServerPROXY.PerformClick()
        ' The proxy button opens the SIP user details form; Single requires exactly one to be
        ' open.
        Dim details As miroZa.frmSipUserDetails = Application.OpenForms.OfType(Of miroZa.frmSipUserDetails)().Single()
        ' Waits for the form to load its display name before changing it.
        WaitFor(Function() details.Controls("txtdplynm").Text <> "")
        details.Controls("txtdplynm").Text = "Agent 101 Desk"

        details.btnSave.PerformClick()
        ' Saving stops the query timer and registers again; the waits cover both.
        WaitFor(Function() Not desk.TimerQuery.Enabled)
        Assert.False(desk.TimerQuery.Enabled)
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off" And desk.lblDisplayInfo.Text.Contains("Registered"))
        Assert.Contains("Registered", desk.lblDisplayInfo.Text)
        ' The private display-name field and the station's dtLgnVopHstNm row both hold the new
        ' name. The next line restores the row.
        Assert.Equal("Agent 101 Desk", GetType(miroZa.frmCMS).GetField("vstrVoIpSipDisplayName", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(desk))
        Assert.Equal("Agent 101 Desk", Scalar("select dplynm from dtLgnVopHstNm where hstnm = ?", miroZa.CCDExVariables.varStrStationHostNameMonitoring))
        Scalar("update dtLgnVopHstNm set dplynm = 'Agent 101' where hstnm = ?", miroZa.CCDExVariables.varStrStationHostNameMonitoring)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RemindsOfTheCallBacksDueEveryFifteenSeconds()
        Scalar("update dtCtMstr10101 set sttus = 'CALL BACK' where ph = '5550123'")
        Dim desk As miroZa.frmCMS = LogIn()
        ' With the desk's own timer stopped, only the fifteen raised ticks count.
        desk.TimerRemember.Enabled = False
        ' The log's length so far; only text written after it is searched.
        Dim logged As Integer = IO.File.ReadAllText("Logqccdex.txt").Length

        For second As Integer = 1 To 15
            ' Raise calls the timer's protected OnTick, which raises its Tick event.
            Raise(desk.TimerRemember, "OnTick", EventArgs.Empty)
        Next
        ' The reminder is written to Logqccdex.txt in the current directory and also shown on the
        ' display.
        Assert.Contains("Call back pending: 5550123 Test Customer", IO.File.ReadAllText("Logqccdex.txt").Substring(logged))
        Assert.Equal("Call back pending: 5550123 Test Customer", desk.lblDisplayInfo.Text)
        Scalar("update dtCtMstr10101 set sttus = '' where ph = '5550123'")
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub SetsSpeakerAndMicrophoneVolumeAndMutesTheSpeakerFromItsMark()
        Dim desk As miroZa.frmCMS = LogIn()
        Raise(desk.lblimgspk, "OnMouseHover", EventArgs.Empty)
        Assert.True(desk.PanelSpk.Visible)
        ' Double-clicking the icon mutes; clicking the mute mark unmutes.
        Raise(desk.lblimgspk, "OnDoubleClick", EventArgs.Empty)
        Assert.True(desk.chkMuteSpk.Checked And desk.lblimgmuteon.Visible)
        Raise(desk.lblimgmuteon, "OnClick", EventArgs.Empty)
        Assert.False(desk.chkMuteSpk.Checked Or desk.lblimgmuteon.Visible)

        desk.SliderSpkVol.Value = 4
        ' Raising OnScroll applies the slider's value. By the asserts, speaker step 4 gives 100
        ' and microphone step 2 gives 50.
        Raise(desk.SliderSpkVol, "OnScroll", EventArgs.Empty)
        desk.SliderMicVol.Value = 2
        Raise(desk.SliderMicVol, "OnScroll", EventArgs.Empty)
        Assert.Equal(100, desk.vsuao.GetSpkVolume())
        Assert.Equal(50, desk.vsuao.GetMicVolume())
        ' Double-clicking the microphone label opens its sound panel, and its close button hides
        ' it.
        Raise(desk.lblMicSel, "OnDoubleClick", EventArgs.Empty)
        Assert.True(desk.tbpMicSound.Visible)
        desk.cmdCloseMic.PerformClick()
        Assert.False(desk.tbpMicSound.Visible)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub TakesTheCodecAndVoiceOptions()
        Dim desk As miroZa.frmCMS = LogIn()
        For Each voiceOption As CheckBox In {desk.CheckG729, desk.CheckGSM610, desk.CheckiLBC, desk.CheckG711A, desk.CheckG711U, desk.CheckEchoCancel, desk.CheckAGC, desk.CheckDisturb, desk.CheckForceInbandDTMF, desk.CheckMicBoost}
            ' Each option flips from its loaded state; only mic boost is checked against the phone
            ' control.
            voiceOption.Checked = Not voiceOption.Checked
        Next
        Assert.Equal(desk.CheckMicBoost.Checked, desk.vsuao.IsMicBoostEnable())
        desk.cmbCloseSettings.PerformClick()
        Assert.False(desk.tlpSettings.Visible)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub FollowsTheRemoteCommandFlags()
        Dim desk As miroZa.frmCMS = LogIn()
        ' The number is set before its flag, so it is in place whenever the desk sees the flag.
        ' The desk acts on the flags by itself, which the waits allow for.
        miroZa.CCDExVariables.vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox = "5550123"
        miroZa.CCDExVariables.vboolPDDialcallNumberFromWebBrowserLoadDialogBox = True
        WaitFor(Function() desk.vsuao.IsLineBusy(0))
        Assert.True(desk.vsuao.IsLineBusy(0))
        miroZa.CCDExVariables.vboolPDHangupCallFromWebBrowserLoadDialogBox = True
        WaitFor(Function() Not desk.vsuao.IsLineBusy(0))
        Assert.False(desk.vsuao.IsLineBusy(0))

        ' The box is emptied, so "42" can only come from the dial-pad command.
        desk.cmbNumberToDial.Text = ""
        miroZa.CCDExVariables.vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox = "42"
        miroZa.CCDExVariables.vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox = True
        WaitFor(Function() desk.cmbNumberToDial.Text = "42")
        Assert.Equal("42", desk.cmbNumberToDial.Text)
        ' After this flag, the button reads "Go On".
        miroZa.CCDExVariables.vboolPDGoOnlineFromWebBrowserLoadDialogBox = True
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go On")
        Assert.Equal("Go On", desk.cmdOnOffLine.Text)
        CloseDesk(desk)
    End Sub

End Class
