Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' The desk phone (DEx2Phone) as the program runs it: frmDeskPhoneLite from the config folder, on the
''' database and the SIP control stand-in. Calls from outside ring it as SIP datagrams on the port
''' it listens on.
''' </summary>
Public Class DEx2PhoneTests
    Implements IDisposable

    ''' <summary>
    ''' Shared so that the static helpers and the instance Dispose, which xUnit runs after each
    ''' test, all reach the one phone StartedPhone built. Dispose sets it back to Nothing, so each
    ''' test starts with no phone.
    ''' </summary>
    Private Shared phone As DEx2Phone.frmDeskPhoneLite
    ''' <summary>
    ''' The UDP port the running phone listens on, and where SendSip sends every datagram. It is 0
    ''' when no new port from 5060 to 6999 appeared.
    ''' </summary>
    Private Shared phonePort As Integer

    ''' <summary>
    ''' The phone as the program starts it, on line.
    ''' </summary>
    Private Shared Function StartedPhone() As DEx2Phone.frmDeskPhoneLite
        ' Without MONO_IOMAP the data folder is not found and Load ends the process.
        Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))
        ' The working directory is process-wide, so relative paths resolve inside the config
        ' folder for the phone and for every later test, such as the ocaller.dat read in
        ' ConferencesASecondNumberIn.
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        ' The snapshot comes before the form exists. The set difference after going on line then
        ' singles out the port the new phone opened, even if an older port is still held.
        Dim before As HashSet(Of Integer) = SipPorts()
        phone = New DEx2Phone.frmDeskPhoneLite()
        phone.Show()
        ' The button reading "Go Off" is the on-line state. The wait allows 20 seconds and does
        ' not fail on timeout, so a phone that never comes up shows as a failed assertion or a
        ' port of 0.
        WaitFor(Function() phone.cmdOnOffLine.Text = "Go Off", 20)
        ' Except leaves only the ports opened since the snapshot. FirstOrDefault takes one of
        ' them, or 0 when none appeared.
        phonePort = SipPorts().Except(before).FirstOrDefault()
        Return phone
    End Function

    ''' <summary>
    ''' After each test the phone goes off line (its SIP port is free again) and closes, with any
    ''' popup it left.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the matches first, because closing a form removes it from OpenForms while
        ' it is being enumerated.
        For Each popup As Form In Application.OpenForms.OfType(Of DEx2Phone.dlgIncomingCall)().ToList()
            popup.Close()
        Next
        If phone IsNot Nothing Then
            ' Going off line frees the SIP port before the next test's snapshot. Clicking while
            ' the button reads "Go On" would put the phone back on line, hence the check.
            If phone.cmdOnOffLine.Text = "Go Off" Then phone.cmdOnOffLine.PerformClick()
            phone.Close()
            ' The form has no Dispose of its own for its components (the program ends with End), so
            ' its timers are disposed here: one left ticking would take the next phone's shared
            ' incoming-call flags.
            DirectCast(GetType(DEx2Phone.frmDeskPhoneLite).GetField("components", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(phone), IDisposable).Dispose()
            ' Clearing the field afterwards tells the next Dispose that no phone is running.
            phone.Dispose()
            phone = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Polls condition every 20 ms until it holds or the seconds pass, and returns either way, so
    ''' the caller's own assertion decides. WaitFor(Function() False, n) is a plain n-second pause
    ''' that keeps events running.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition() And Now < until
            ' The tests run on the thread that owns the forms. DoEvents lets the forms' timers and
            ' queued messages run while the test waits; without it the awaited state could not
            ' change.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' libc readlink writes a link's target into buffer with no terminating zero and returns the
    ''' byte count, or -1 on failure.
    ''' </summary>
    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buffer() As Byte, ByVal size As Integer) As Integer

    ''' <summary>
    ''' The SIP ports (5060 to 6999) this process listens on: its UDP sockets in /proc/net/udp.
    ''' </summary>
    Private Shared Function SipPorts() As HashSet(Of Integer)
        Dim inodes As New HashSet(Of String)
        ' Each entry of /proc/self/fd links to what the descriptor holds; for a socket the target
        ' reads "socket:[inode]".
        For Each fd As String In IO.Directory.GetFiles("/proc/self/fd")
            Dim buffer(255) As Byte
            ' Only the returned byte count is decoded. Math.Max turns a failure (-1) into an empty
            ' string, which matches no socket.
            Dim target As String = System.Text.Encoding.ASCII.GetString(buffer, 0, Math.Max(readlink(fd, buffer, 256), 0))
            ' "socket:[" is eight characters: "socket:[48211]" leaves "48211]", and TrimEnd gives
            ' the inode 48211.
            If target.StartsWith("socket:[") Then inodes.Add(target.Substring(8).TrimEnd("]"c))
        Next
        Dim ports As New HashSet(Of Integer)
        For Each line As String In IO.File.ReadAllLines("/proc/net/udp").Skip(1)
            Dim fields() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' Field 1 is the local address as hex IP:port. For example, "0100007F:13C4" gives port
            ' 0x13C4 = 5060.
            Dim port As Integer = Convert.ToInt32(fields(1).Split(":"c)(1), 16)
            ' Field 9 is the socket's inode. Requiring it among this process's inodes keeps out
            ' the SIP ports of other processes.
            If port >= 5060 And port < 7000 And inodes.Contains(fields(9)) Then ports.Add(port)
        Next
        Return ports
    End Function

    ''' <summary>
    ''' Sends a bare SIP request to extension 101, with CRLF line ends, a blank line ending the
    ''' headers and no body. The From name and number, "Test Customer" and 5550123, are what the
    ''' tests expect on cards and records. A later CANCEL or BYE with the same Call-ID refers to the
    ''' INVITE's call.
    ''' </summary>
    Private Shared Sub SendSip(ByVal method As String, ByVal callId As String)
        Dim message As String = method & " sip:101@127.0.0.1:" & phonePort & " SIP/2.0" & vbCrLf &
            "Via: SIP/2.0/UDP 127.0.0.1:5999" & vbCrLf & "From: ""Test Customer"" <sip:5550123@127.0.0.1>;tag=1" & vbCrLf &
            "To: <sip:101@127.0.0.1>" & vbCrLf & "Call-ID: " & callId & vbCrLf & "CSeq: 1 " & method & vbCrLf &
            "Content-Length: 0" & vbCrLf & vbCrLf
        ' The client is disposed right after sending, so any reply to the Via address goes unread.
        Using udp As New Net.Sockets.UdpClient()
            Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(message)
            udp.Send(data, data.Length, "127.0.0.1", phonePort)
        End Using
    End Sub

    ''' <summary>One value of the database, "" when there is none.</summary>
    Private Shared Function DbValue(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            Dim command As New OdbcCommand(sql, connection)
            For Each value As Object In values
                ' ODBC binds parameters by position to the ? markers, not by name. The values must
                ' therefore come in marker order; "@p0", "@p1" only number them.
                command.Parameters.AddWithValue("@p" & command.Parameters.Count, value)
            Next
            ' ExecuteScalar gives Nothing for no row or a statement without a result set, and
            ' DBNull for NULL. Both become "", which callers read as "not saved yet".
            Return If(command.ExecuteScalar(), "").ToString()
        End Using
    End Function

    Private Shared Sub PressEnter(ByVal phone As DEx2Phone.frmDeskPhoneLite)
        ' Calls the dial box's private KeyDown handler with the box as sender and an Enter key.
        ' This takes the typed-Enter path without needing keyboard focus.
        GetType(DEx2Phone.frmDeskPhoneLite).GetMethod("cmbNumberToDial_KeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(phone, New Object() {phone.cmbNumberToDial, New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>
    ''' Waits for the state the tests take as a connected call. It does not assert, so a call that
    ''' never connects fails later.
    ''' </summary>
    Private Shared Sub DialAndConnect(ByVal phone As DEx2Phone.frmDeskPhoneLite)
        phone.cmbNumberToDial.Text = "5550123"
        phone.DialDirect.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0) And phone.cmdHangupCall.Enabled)
    End Sub

    Private Shared Function IncomingCallPopup() As DEx2Phone.dlgIncomingCall
        Dim popup As DEx2Phone.dlgIncomingCall = Nothing
        ' The lambda stores each round's find in the captured popup. After 10 seconds with no
        ' popup the result is Nothing.
        WaitFor(Function()
                    popup = Application.OpenForms.OfType(Of DEx2Phone.dlgIncomingCall)().FirstOrDefault()
                    Return popup IsNot Nothing
                End Function)
        Return popup
    End Function

    ''' <summary>Rings the phone with a new call and gives its Call-ID.</summary>
    Private Shared Function Ring(ByVal kind As String) As String
        Dim callId As String = kind & "-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        SendSip("INVITE", callId)
        Return callId
    End Function

    ''' <summary>The status the call's record is saved with, once it is saved.</summary>
    Private Shared Function RecordedStatus(ByVal callId As String) As String
        ' Polls until the call's row exists with a non-empty sttus, then reads it again to return
        ' it. With no row after 10 seconds, the result is "".
        WaitFor(Function() DbValue("select sttus from dtLmCRcd70110 where cllid = ?", callId) <> "")
        Return DbValue("select sttus from dtLmCRcd70110 where cllid = ?", callId)
    End Function

    <Fact>
    Public Sub StartsLogsTheStationAgentInAndGoesOnLine()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()

        ' The log-in at start puts the station's agent, "001", into the shared variables.
        Assert.Equal("001", DEx2Phone.CCDExVariables.varSalesmanId)
        Assert.Equal("Go Off", phone.cmdOnOffLine.Text)
        Assert.True(phone.DialDirect.Enabled)
        Assert.Equal(4, phone.cboLineSel.Items.Count)
    End Sub

    <Fact>
    Public Sub WritesTheStationsStatusRowOnLineThroughARungOutCallAndOffLine()
        Dim host As String = Net.Dns.GetHostName()
        ' Deleting this host's row first means "Registered" can only come from this run. oln <> 0
        ' further requires the row to be flagged on line.
        DbValue("delete from dtLmSttn70101 where hstnm = ?", host)
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Assert.Equal("Registered", DbValue("select Sttus from dtLmSttn70101 where hstnm = ? and oln <> 0", host))

        Dim callId As String = Ring("rowring")
        IncomingCallPopup()
        SendSip("CANCEL", callId)
        ' Waits for the row to leave "Incoming Call", then requires exactly "Disconnected Call".
        WaitFor(Function() DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", host) <> "Incoming Call")
        Assert.Equal("Disconnected Call", DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", host))

        phone.cmdOnOffLine.PerformClick()
        ' Read without waiting, so "Off line" must be written before PerformClick returns.
        Assert.Equal("Off line", DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", host))
    End Sub

    <Fact>
    Public Sub FollowsItsSettingsAndPublishesItsLiveStatus()
        StartedPhone()
        ' 1L and 5L match the Long type of the shared variables the phone fills from its settings.
        Assert.Equal(1L, DEx2Phone.CCDExVariables.m_gvlongTimerForCallQueueRefresh)
        Assert.Equal(5L, DEx2Phone.CCDExVariables.m_vlongTimeInSecondsForStatusUpdate)
        ' "Idle" comes from the periodic status update, so the test waits for it rather than
        ' reading at once.
        WaitFor(Function() DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", Net.Dns.GetHostName()) = "Idle")
        Assert.Equal("Idle", DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", Net.Dns.GetHostName()))
    End Sub

    <Fact>
    Public Sub GoesOffLineAndOnLineAgain()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()

        phone.cmdOnOffLine.PerformClick()
        WaitFor(Function() phone.cmdOnOffLine.Text = "Go On")
        Assert.Equal("Go On", phone.cmdOnOffLine.Text)
        Assert.False(phone.DialDirect.Enabled)
        ' The snapshot is taken while off line, so the difference after going on again finds the
        ' newly opened port.
        Dim before As HashSet(Of Integer) = SipPorts()
        phone.cmdOnOffLine.PerformClick()
        WaitFor(Function() phone.cmdOnOffLine.Text = "Go Off")
        Assert.Equal("Go Off", phone.cmdOnOffLine.Text)
        ' Keeps SendSip aimed at the port the phone now listens on.
        phonePort = SipPorts().Except(before).FirstOrDefault()
    End Sub

    <Fact>
    Public Sub DialsANumberKeyedOnThePadHoldsItAndHangsUp()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' Each key adds one digit; 5 is pressed three times.
        For Each key As Button In {phone.BtnDialPad5, phone.BtnDialPad5, phone.BtnDialPad5, phone.BtnDialPad0, phone.BtnDialPad1, phone.BtnDialPad2, phone.BtnDialPad3}
            key.PerformClick()
        Next
        Assert.Equal("5550123", phone.cmbNumberToDial.Text)

        phone.DialDirect.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0) And phone.cmdHangupCall.Enabled)
        Assert.True(phone.vsuao.IsLineBusy(0))
        Assert.Equal("Test Customer", phone.txtClientName.Text)

        ' Both hold states are read straight after the click, so hold and the "UnHold" caption
        ' change before PerformClick returns.
        phone.cmdHold.PerformClick()
        Assert.True(phone.vsuao.IsLineHold(0))
        Assert.Equal("UnHold", phone.cmdHold.Text)
        phone.cmdHold.PerformClick()
        Assert.False(phone.vsuao.IsLineHold(0))

        phone.cmdHangupCall.PerformClick()
        WaitFor(Function() Not phone.vsuao.IsLineBusy(0))
        Assert.False(phone.vsuao.IsLineBusy(0))
    End Sub

    <Fact>
    Public Sub EnterDialsTheTypedNumberAndClearEmptiesTheBox()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        phone.cmbNumberToDial.Text = "5550123"

        PressEnter(phone)
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        Assert.True(phone.vsuao.IsLineBusy(0))
        phone.cmdHangupCall.PerformClick()
        WaitFor(Function() Not phone.vsuao.IsLineBusy(0))

        ' Cancel empties the box. DialDirect with nothing to dial must start no call, which the
        ' one-second pause gives time to show.
        phone.Cancel.PerformClick()
        Assert.Equal("", phone.cmbNumberToDial.Text)
        phone.DialDirect.PerformClick()
        WaitFor(Function() False, 1)
        Assert.False(phone.vsuao.IsLineBusy(0))
    End Sub

    <Fact>
    Public Sub AnswersAnIncomingCallFromThePopup()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Ring("answer")
        Dim popup As DEx2Phone.dlgIncomingCall = IncomingCallPopup()
        Assert.NotNull(popup)

        ' OK answers the ringing call; the card's phone box then shows the caller's number.
        popup.OK_Button.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        Assert.True(phone.vsuao.IsLineBusy(0))
        Assert.Equal("5550123", phone.txtPhoneClient.Text)
        phone.cmdHangupCall.PerformClick()
        WaitFor(Function() Not phone.vsuao.IsLineBusy(0))
        Assert.False(phone.vsuao.IsLineBusy(0))
    End Sub

    <Fact>
    Public Sub AnswersByMachinePlaysTheGreetingAndRecordsTheMessage()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' The SIP account's auto answering mode (AnsMshOn), as the phone loads it; the shared
        ' account itself stays as it is.
        DEx2Phone.CCDExVariables.gmboolvarAnswerMachineOn = True
        ' Finally resets the shared flag even if an assertion fails. The flag lives in module
        ' state that Dispose does not reset.
        Try
            ' The caller's message file is named by caller; an earlier run's is older than the call.
            Dim folder As String = DbValue("select MsgRecPath from dtSpSrvr92101 where AccNm = 'LOCAL'")
            ' Files written since one second before the call count; older recordings of the same
            ' caller do not.
            Dim rung As Date = Now.AddSeconds(-1)
            ' Counts files in every subfolder whose names end in "~5550123.wav", the caller's
            ' number, written after rung.
            Dim messages As Func(Of Integer) = Function() IO.Directory.GetFiles(folder, "*~5550123.wav", IO.SearchOption.AllDirectories).Count(Function(file) IO.File.GetLastWriteTime(file) > rung)
            Dim callId As String = Ring("machine")
            WaitFor(Function() phone.vsuao.IsLineBusy(0))
            ' When the machine answers, no popup opens.
            Assert.Empty(Application.OpenForms.OfType(Of DEx2Phone.dlgIncomingCall)())

            ' The greeting (ccdex.ini [Queue] MesssagesWaveStart) ends, the line is held and the
            ' caller's message recorded under the account's message folder (MsgRecPath) until the
            ' caller hangs up.
            WaitFor(Function() phone.vsuao.IsLineHold(0))
            Assert.True(phone.vsuao.IsLineHold(0))
            SendSip("BYE", callId)
            WaitFor(Function() messages() > 0)
            ' Exactly one recording must appear for the one call.
            Assert.Equal(1, messages())
        Finally
            DEx2Phone.CCDExVariables.gmboolvarAnswerMachineOn = False
        End Try
    End Sub

    <Fact>
    Public Sub FillsTheCardForAKnownCallerAndEmptiesItForAnUnknownNumber()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Ring("card")
        IncomingCallPopup()
        ' The card is filled with the seeded customer while the call still rings.
        Assert.Equal("1 Main St", phone.txtAddressClient.Text)
        Assert.Equal("Springfield", phone.txtClientCity.Text)

        phone.txtPhoneClient.Text = "5559999"
        ' OnValidating is protected on Control, so reflection raises the box's Validating event as
        ' leaving the box would. The unknown number then empties the card.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(phone.txtPhoneClient, New Object() {New ComponentModel.CancelEventArgs()})
        Assert.Equal("", phone.txtClientName.Text)
        Assert.Equal("", phone.txtAddressClient.Text)
    End Sub

    <Fact>
    Public Sub RecordsAnAnsweredCallWithItsCallersNumberWhenThePhoneBoxIsEmptied()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Dim callId As String = Ring("known")
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        ' Two seconds of talk before the boxes are emptied.
        WaitFor(Function() False, 2)

        ' The agent empties the card's phone box and clears the dial box before hanging up.
        phone.txtPhoneClient.Text = ""
        phone.Cancel.PerformClick()
        phone.cmdHangupCall.PerformClick()
        ' ACEPTED, spelled as the code stores it. The number is still the caller's, though both
        ' boxes were emptied.
        Assert.Equal("ACEPTED", RecordedStatus(callId))
        Assert.Equal("5550123", DbValue("select ph from dtLmCRcd70110 where cllid = ?", callId))
    End Sub

    <Fact>
    Public Sub AddsEachPredictiveCallsDurationToTheStationsTotal()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' This monitoring host name keys dtDlSHst94020. Its row is deleted first, so ttDur holds
        ' this call's duration alone.
        Dim host As String = DEx2Phone.CCDExVariables.varStrStationHostNameMonitoring
        DbValue("delete from dtDlSHst94020 where HostName = ?", host)
        ' A call taken (without the popup) while a predictive campaign runs, three seconds long.
        DEx2Phone.CCDExVariables.vgBoolPredictiveDialerCampaignStarted = True
        Try
            Dim callId As String = Ring("predictive")
            WaitFor(Function() phone.vsuao.IsLineBusy(0))
            WaitFor(Function() False, 3)
            SendSip("BYE", callId)
            WaitFor(Function() DbValue("select ttDur from dtDlSHst94020 where HostName = ?", host) <> "")
            ' At least the three seconds waited; up to 8 allows for the time between answering and
            ' the BYE being handled.
            Assert.InRange(CInt(DbValue("select ttDur from dtDlSHst94020 where HostName = ?", host)), 3, 8)
        Finally
            DEx2Phone.CCDExVariables.vgBoolPredictiveDialerCampaignStarted = False
        End Try
    End Sub

    <Fact>
    Public Sub PricesALoginPeriodAroundTheWholeShiftAndOneOverTheYearEnd()
        ' The seed's shift runs from 08:00 to 17:00 at 10 an hour, and at 15 outside it.
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' Sets the private login start and end fields through reflection and runs
        ' CalculateLoginTimeDuration. It then returns the newest dtLmLgTm70125 row as in-shift
        ' time, its amount, out-of-shift time, its amount and the total.
        Dim priced As Func(Of Date, Date, String) =
            Function(login As Date, logout As Date)
                For Each field As String In {"varLoginDialerStartTime", "varLoginDialerEndTime"}
                    GetType(DEx2Phone.frmDeskPhoneLite).GetField(field, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(phone, If(field.EndsWith("StartTime"), login, logout))
                Next
                phone.CalculateLoginTimeDuration()
                ' concat_ws skips only NULLs, so an empty column still leaves its separator.
                Return DbValue("select concat_ws(' ', tmDur, hmto, tmeDur, hemto, ttMto) from dtLmLgTm70125 order by id desc limit 1")
            End Function
        ' 07:00 to 18:00 gives 9 h in shift (08:00 to 17:00) at 10 = 90, plus 2 h outside at 15 =
        ' 30, for a total of 120.
        Assert.Equal("09:00:00 90 02:00:00 30 120", priced(Today.AddHours(7), Today.AddHours(18)))
        ' 22:00 to 01:00 across the year end is 3 h, all outside the shift, at 15 = 45. The
        ' in-shift time is empty, hence the leading space, and its amount is 0.
        Assert.Equal(" 0 03:00:00 45 45", priced(New Date(2026, 12, 31, 22, 0, 0), New Date(2027, 1, 1, 1, 0, 0)))
    End Sub

    <Fact>
    Public Sub RecordsAnIncomingCallAfterAnOutboundOneAsInbound()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' The outbound call ends before the incoming one rings; the next record must not take its
        ' call type.
        DialAndConnect(phone)
        phone.cmdHangupCall.PerformClick()
        WaitFor(Function() Not phone.vsuao.IsLineBusy(0))

        Dim callId As String = Ring("inbound")
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        WaitFor(Function() False, 2)
        phone.cmdHangupCall.PerformClick()
        Assert.Equal("ACEPTED", RecordedStatus(callId))
        Assert.Equal("InBound", DbValue("select clltp from dtLmCRcd70110 where cllid = ?", callId))
    End Sub

    <Fact>
    Public Sub RecordsACallDialledAfterOneTheCallerHungUpWithItsOwnStatus()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Dim callId As String = Ring("hungup")
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        SendSip("BYE", callId)
        Assert.Equal("CUSTOMER HANGUP", RecordedStatus(callId))
        ' Highest id before the next call; coalesce gives 0 on an empty table. "id > before" then
        ' picks only later rows.
        Dim before As String = DbValue("select coalesce(max(id), 0) from dtLmCRcd70110")

        ' The call the agent dials next and ends is stored as one with no hang-up before it,
        ' with the number dialled though the dial box was cleared before the hang-up.
        DialAndConnect(phone)
        WaitFor(Function() phone.pictImgLine1.Visible)
        phone.Cancel.PerformClick()
        phone.cmdHangupCall.PerformClick()
        WaitFor(Function() DbValue("select count(*) from dtLmCRcd70110 where id > ?", before) <> "0")
        Assert.Equal("", DbValue("select sttus from dtLmCRcd70110 where id > ?", before))
        Assert.Equal("5550123", DbValue("select ph from dtLmCRcd70110 where id > ?", before))
    End Sub

    <Fact>
    Public Sub RecordsACallThatRangOutAsMissed()
        StartedPhone()
        ' Built like Ring's ids. The same id goes into the queue row first, so the phone's
        ' handling of the call updates that row.
        Dim callId As String = "missed-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        DbValue("insert into dtLmCRQu70112 (ph, sttus, ExtTrnsfrd, cllid, dt, tm, InctmIni) values ('5550123', 'QUEUE', '101', ?, now(), now(), now())", callId)
        SendSip("INVITE", callId)
        IncomingCallPopup()
        ' Two seconds of ringing before the CANCEL, so the record's start and end times must
        ' differ.
        WaitFor(Function() False, 2)

        SendSip("CANCEL", callId)
        Assert.Equal("MISSED CALL", RecordedStatus(callId))
        Assert.NotEqual(DbValue("select InctmIni from dtLmCRcd70110 where cllid = ?", callId), DbValue("select InctmFin from dtLmCRcd70110 where cllid = ?", callId))
        ' The queue row keeps the extension the call went to and gets the time it ended.
        Assert.Equal("101", DbValue("select ExtTrnsfrd from dtLmCRQu70112 where cllid = ?", callId))
        Assert.Matches("^\d\d:\d\d:\d\d$", DbValue("select InctmFin from dtLmCRQu70112 where cllid = ?", callId))
        DbValue("delete from dtLmCRQu70112 where cllid = ?", callId)
    End Sub

    <Fact>
    Public Sub AnswersTheCallThePopupShowsWhenTwoRing()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Ring("first")
        Dim popup As DEx2Phone.dlgIncomingCall = IncomingCallPopup()
        Dim callId As String = Ring("second")
        ' Both calls are listed in the incoming grid before the popup is answered.
        WaitFor(Function() phone.dgrdGrdIncomingCall.Rows.Count = 2)

        popup.OK_Button.PerformClick()
        WaitFor(Function() phone.vsuao.IsLineBusy(0) And phone.lblDisplayInfo.Text.Contains("Success to connect"))
        phone.cmdHangupCall.PerformClick()
        ' The test requires the second call's record to be ACEPTED. The popup opened for the first
        ' call therefore answers the call that rang last.
        Assert.Equal("ACEPTED", RecordedStatus(callId))
    End Sub

    <Fact>
    Public Sub RejectsAnIncomingCallFromThePopup()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        Dim callId As String = Ring("reject")

        ' Cancel rejects the call: the record is saved as REJECTED with the caller's number, and
        ' the incoming grid is left empty.
        IncomingCallPopup().Cancel_Button.PerformClick()
        Assert.Equal("REJECTED", RecordedStatus(callId))
        Assert.Equal("5550123", DbValue("select ph from dtLmCRcd70110 where cllid = ?", callId))
        Assert.Equal(0, phone.dgrdGrdIncomingCall.Rows.Count)
    End Sub

    <Fact>
    Public Sub PausesTheQueueShowingTheElapsedTimeAndRestarts()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()

        ' Pausing the queue shows its panel with a running timer. "00:00:0" holds during the first
        ' ten seconds.
        phone.BnForwardTo.PerformClick()
        WaitFor(Function() phone.tlpQueueOffLine.Visible)
        Assert.True(phone.tlpQueueOffLine.Visible)
        Assert.StartsWith("Elapsed Time : 00:00:0", phone.lblQueueOffTimer.Text)

        phone.btnRestartQOff.PerformClick()
        Assert.False(phone.tlpQueueOffLine.Visible)
    End Sub

    <Fact>
    Public Sub ShowsTheCallBacksDueOnTheDisplayEveryFifteenSeconds()
        DbValue("update dtCtMstr10101 set sttus = 'CALL BACK' where ph = '5550123'")
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' The form's own timer is stopped, so only the fifteen direct calls below advance the
        ' reminder.
        phone.TimerRemember.Enabled = False

        For second As Integer = 1 To 15
            ' TimerRemember_Tick is private and is invoked with the timer as sender. The fifteenth
            ' call must show the reminder.
            phone.GetType().GetMethod("TimerRemember_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(phone, New Object() {phone.TimerRemember, EventArgs.Empty})
        Next
        Assert.Equal("Call back pending: 5550123 Test Customer", phone.lblDisplayInfo.Text)
        DbValue("update dtCtMstr10101 set sttus = '' where ph = '5550123'")
    End Sub

    <Fact>
    Public Sub DialsTheCustomersNumberFromTheCard()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        phone.txtPhoneClient.Text = "5550123"

        ' lblClickDial_Click is private. Invoked here, it copies the card's number into the dial
        ' box and dials it.
        phone.GetType().GetMethod("lblClickDial_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(phone, New Object() {phone.lblClickDial, EventArgs.Empty})
        WaitFor(Function() phone.vsuao.IsLineBusy(0))
        Assert.Equal("5550123", phone.cmbNumberToDial.Text)
        Assert.True(phone.vsuao.IsLineBusy(0))
    End Sub

    <Fact>
    Public Sub MutesTheSpeakerFromTheMarkOnTheScreen()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()

        phone.GetType().GetMethod("lblimgmuteon_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(phone, New Object() {phone.lblimgmuteon, EventArgs.Empty})
        Assert.True(phone.chkMuteSpk.Checked)
        Assert.True(phone.lblimgmuteon.Visible)
    End Sub

    <Fact>
    Public Sub SetsTheSpeakersVolumeFromItsSlider()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' Raising OnMouseHover on the speaker icon shows its volume panel.
        GetType(Control).GetMethod("OnMouseHover", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(phone.lblimgspk, New Object() {EventArgs.Empty})
        Assert.True(phone.PanelSpk.Visible)

        ' The expected 0.5 ties a slider value of 32768 to half of the master volume.
        phone.tbSpeaker.Value = 32768
        ' DevCol is the form's private device collection. Its items and their FriendlyName and
        ' AudioEndpointVolume members are reached late-bound on Object.
        Dim speakers As Object = DirectCast(GetType(DEx2Phone.frmDeskPhoneLite).GetField("DevCol", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(phone), IEnumerable).
            Cast(Of Object)().First(Function(device) device.FriendlyName = "Speakers")
        Assert.Equal(0.5F, speakers.AudioEndpointVolume.MasterVolumeLevelScalar)
    End Sub

    <Fact>
    Public Sub TransfersAConnectedCallBlind()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        DialAndConnect(phone)

        ' "Transfer to" means the next Enter transfers the connected call rather than dialling.
        phone.BnTransferDial.PerformClick()
        Assert.Equal("Transfer to", phone.lblScrDisplay.Text)
        phone.cmbNumberToDial.Text = "5550199"
        PressEnter(phone)
        WaitFor(Function() Not phone.vsuao.IsLineBusy(0))
        Assert.False(phone.vsuao.IsLineBusy(0))
        Assert.Equal("TRANSFERED", DEx2Phone.CCDExVariables.varStrStatusUserAccionFromDialerAuto)
        Assert.Equal("Dial to", phone.lblScrDisplay.Text)
    End Sub

    <Fact>
    Public Sub TransfersAHeldCallToASecondLineAndEndsBothLegs()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        DialAndConnect(phone)
        WaitFor(Function() phone.pictImgLine1.Visible)
        phone.cmdHold.PerformClick()
        Dim before As String = DbValue("select coalesce(max(id), 0) from dtLmCRcd70110")

        phone.BnTransferDial.PerformClick()
        phone.cmbNumberToDial.Text = "5550199"
        PressEnter(phone)
        WaitFor(Function() phone.pictImgLine2.Visible)
        phone.BnTransferDial.PerformClick()
        ' End ends the first leg: no line stays busy, and each leg has its record.
        phone.cmdHangupCall.PerformClick()
        Assert.False(phone.vsuao.IsLineBusy(0) Or phone.vsuao.IsLineBusy(1))
        ' group_concat orders the numbers, so the check holds whichever leg is recorded first.
        Assert.Equal("5550123 5550199", DbValue("select group_concat(ph order by ph separator ' ') from dtLmCRcd70110 where id > ?", before))
    End Sub

    <Fact>
    Public Sub ConferencesASecondNumberIn()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        DialAndConnect(phone)

        ' Three-way switches the display; Enter dials the second number and the second press joins
        ' it.
        phone.BnThreeWay.PerformClick()
        Assert.Equal("Conference to", phone.lblScrDisplay.Text)
        Dim before As String = DbValue("select coalesce(max(id), 0) from dtLmCRcd70110")
        phone.cmbNumberToDial.Text = "5550199"
        PressEnter(phone)
        phone.BnThreeWay.PerformClick()
        WaitFor(Function() phone.pictImgLine2.Visible)
        Assert.True(phone.vsuao.IsLineBusy(0) And phone.vsuao.IsLineBusy(1))
        ' ocaller.dat is read from the config folder StartedPhone made current. It ends with the
        ' number added.
        Assert.Equal("5550199", IO.File.ReadAllLines("ocaller.dat").Last())

        ' End ends the second leg, frees its line and records it.
        phone.cmdHangupCall.PerformClick()
        ' The second leg's line (1) is free, and the only record newer than before is that leg's.
        Assert.False(phone.vsuao.IsLineBusy(1))
        Assert.Equal("5550199", DbValue("select ph from dtLmCRcd70110 where id > ?", before))
    End Sub

    <Fact>
    Public Sub WrapsUpAfterACallAndRestarts()
        ' The campaign's wrap-up (dtcfCmpg35100), which the phone loads when it starts: 60 s after a
        ' call of any type.
        DbValue("update dtcfCmpg35100 set OnWrpTm = 1, WrpTm = 60, WrpTmTpCll = 2 where Cmpng = 'SALES'")
        Try
            Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
            DialAndConnect(phone)
            Dim status As Func(Of String) = Function() DbValue("select Sttus from dtLmSttn70101 where hstnm = ?", DEx2Phone.CCDExVariables.varStrStationHostNameMonitoring)
            WaitFor(Function() status() = "Call connected")

            phone.cmdHangupCall.PerformClick()
            ' Hang-up opens the wrap-up panel with its elapsed time and sets the station status to
            ' "Wrap-up".
            WaitFor(Function() phone.tlpWrapTime.Visible)
            Assert.StartsWith("Wrap-up Elapsed Time", phone.lblWrapTime.Text)
            Assert.Equal("Wrap-up", status())
            phone.btnRestartWrap.PerformClick()
            WaitFor(Function() False, 2)
            Assert.False(phone.tlpWrapTime.Visible)
            ' The next call's wrap-up, begun (as set here) twelve hours back, ends at the next tick:
            ' as 12-hour "hh:mm:ss" text its start was now's, read as 0 s, never ending.
            DialAndConnect(phone)
            WaitFor(Function() status() = "Call connected")
            phone.cmdHangupCall.PerformClick()
            WaitFor(Function() phone.tlpWrapTime.Visible)
            ' The start field is public. 43200 s past it is far beyond the 60 s WrpTm, so the next
            ' tick must end the wrap-up.
            phone.m_vdteWrapupTimeStart = Now.AddHours(-12)
            WaitFor(Function() Not phone.tlpWrapTime.Visible)
            ' Ending the wrap-up on the timer writes "Restarting".
            Assert.Equal("Restarting", status())
        Finally
            DbValue("update dtcfCmpg35100 set OnWrpTm = 0, WrpTm = 0, WrpTmTpCll = 0 where Cmpng = 'SALES'")
        End Try
    End Sub

    <Fact>
    Public Sub ListsAWaitingCallAndTakesItDraggedOntoThePhoneScreen()
        Dim phone As DEx2Phone.frmDeskPhoneLite = StartedPhone()
        ' The row carries the logged-in agent's group, so it shows in this station's waiting list
        ' once the list refreshes.
        DbValue("insert into dtLmCRQu70112 (ph, Nm, Grp, sttus, dt, tm, InctmIni) values ('5559004', 'Waiting', ?, 'QUEUE', now(), now(), now())", DEx2Phone.CCDExVariables.gvstrGralUserLoggedInEnployeeGroup)
        WaitFor(Function() phone.dgrdListQueueTime.Rows.Count > 0)
        Assert.Equal("5559004", phone.dgrdListQueueTime.Rows(0).Cells(0).Value)

        Dim drop As New DragEventArgs(New DataObject(phone.dgrdListQueueTime.Rows(0)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' Control.OnDragDrop, raised through reflection, drops the grid row wrapped in a
        ' DataObject onto the phone screen.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(phone.PanelScreen, New Object() {drop})
        ' A drop on the phone's own screen forwards the call to its extension 101 in group SALES.
        ' The test's rows are then removed.
        Assert.Equal("101 SALES", DbValue("select concat(ExtNo, ' ', grp) from dtCtFrwd10901 where Ph = '5559004'"))
        DbValue("delete from dtCtFrwd10901 where Ph = '5559004'")
        DbValue("delete from dtLmCRQu70112 where ph = '5559004'")
    End Sub

End Class
