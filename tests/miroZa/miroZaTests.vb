Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' The agent desktop (miroZa) as the program runs it: frmCMS from the config folder, on the database
''' and the SIP control stand-in; its login timer opens frmLoginCMS. Calls from outside ring it as
''' SIP datagrams on the port it listens on.
''' </summary>
Public Class miroZaTests

    ''' <summary>
    ''' Shows frmCMS as the program does and answers its login dialog with each password in turn
    ''' (closing the refusal message in between); returns once the desk is on line.
    ''' </summary>
    Private Shared Function LogIn(ByRef refusals As Integer, ByVal ParamArray passwords() As String) As miroZa.frmCMS
        ' The run must have MONO_IOMAP set to "all"; checking it first stops a run without it
        ' before any form is created.
        Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))
        ' The working directory becomes the config folder four levels above the build output, so
        ' relative names read later, such as icaller.dat and ocaller.dat, resolve inside it.
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        ' Incoming-call popups left from an earlier test are closed, so IncomingCallPopup, which
        ' takes the first open one, only finds popups of the current test.
        For Each popup As Form In Application.OpenForms.OfType(Of miroZa.dlgIncomingCall)().ToList()
            popup.Close()
        Next
        ' A desk a failed test left open would keep its SIP port.
        For Each leftOver As miroZa.frmCMS In Application.OpenForms.OfType(Of miroZa.frmCMS)().ToList()
            CloseDesk(leftOver)
        Next
        ' A new program's state: nobody logged in, no call status carried over.
        miroZa.CCDExVariables.boolLoginUser = False
        ' Cleared so a status such as TRANSFERED, which TransfersAHeldCallToASecondLine reads from
        ' this shared variable, cannot carry into the next test.
        miroZa.CCDExVariables.varStrStatusUserAccionFromDialerAuto = ""
        ' attempts counts passwords typed and refused counts message boxes closed. A new password
        ' is typed only while the two are equal, that is, once the previous try has been refused.
        ' Trace for "WRONG", "ADMIN": the first tick types WRONG (attempts 1). The refusal box
        ' makes refused 1. The next tick types ADMIN (attempts 2). With no third password, the
        ' driver only closes boxes from then on.
        Dim attempts As Integer = 0, refused As Integer = 0
        ' Its ticks are handled through the message loop that WaitFor pumps below, so the driver
        ' acts on whatever forms are open at each 300 ms step.
        Dim driver As New Timer With {.Interval = 300}
        AddHandler driver.Tick,
            Sub()
                ' The open-forms list is copied first because closing a form inside the loop
                ' changes Application.OpenForms.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    ' Message boxes are recognised by the runtime's form type name. Every one
                    ' seen, whatever its text, counts as a refusal and is closed.
                    If f.GetType().Name = "MessageBoxForm" Then
                        refused += 1
                        f.Close()
                    ElseIf TypeOf f Is miroZa.frmLoginCMS AndAlso f.Visible AndAlso attempts = refused AndAlso attempts < passwords.Length Then
                        Dim dialog As miroZa.frmLoginCMS = DirectCast(f, miroZa.frmLoginCMS)
                        dialog.txtUsername.Text = "ADMIN"
                        dialog.txtPassword.Text = passwords(attempts)
                        attempts += 1
                        ' The OK click is posted to the dialog rather than performed inline, so it
                        ' runs after this tick handler has returned.
                        dialog.BeginInvoke(New MethodInvoker(AddressOf dialog.OK.PerformClick))
                    End If
                Next
            End Sub
        driver.Start()
        Dim desk As New miroZa.frmCMS()
        desk.Show()
        ' The "Go Off" caption on the on/off button is the sign that the desk is on line; login
        ' and registration get up to 40 seconds.
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off", 40)
        ' Stopped before returning, so message boxes a test raises later are neither closed nor
        ' counted.
        driver.Stop()
        refusals = refused
        Return desk
    End Function

    ''' <summary>
    ''' Closes the desk. The program ends when its main form closes; here the process goes on, so
    ''' the closed desk's timers (which frmCMS never disposes) are stopped as well.
    ''' </summary>
    Private Shared Sub CloseDesk(ByVal desk As miroZa.frmCMS)
        desk.Close()
        ' Every instance field of frmCMS, public or not, that is declared as Timer and holds a
        ' value is disposed after Close, so the closed form's ticks stop firing in the shared
        ' process.
        For Each field As Reflection.FieldInfo In GetType(miroZa.frmCMS).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If field.FieldType Is GetType(Timer) AndAlso field.GetValue(desk) IsNot Nothing Then DirectCast(field.GetValue(desk), Timer).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Polls condition every 20 ms while pumping the message loop, so form events, timers and
    ''' posted clicks keep running. On timeout it returns without error and leaves the caller's
    ''' assertions to fail. Called with a condition that is always False, it is a pause of the given
    ''' seconds that still pumps messages.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition() And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' readlink returns the number of bytes it placed in buffer, or -1 on failure, and adds no
    ''' terminating zero; only that many bytes are decoded.
    ''' </summary>
    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buffer() As Byte, ByVal size As Integer) As Integer

    ''' <summary>
    ''' The SIP port this process listens on (from 5060 up, the first free one): its UDP socket in
    ''' /proc/net/udp whose inode is one of this process's descriptors.
    ''' </summary>
    Private Shared Function SipPort() As Integer
        ' Collects the inodes of this process's sockets from the targets of the links in
        ' /proc/self/fd.
        Dim inodes As New HashSet(Of String)
        For Each fd As String In IO.Directory.GetFiles("/proc/self/fd")
            Dim buffer(255) As Byte
            ' Math.Max turns a failed readlink (-1) into an empty string, which the StartsWith
            ' check then skips.
            Dim target As String = System.Text.Encoding.ASCII.GetString(buffer, 0, Math.Max(readlink(fd, buffer, 256), 0))
            ' A socket link reads "socket:[inode]". Substring(8) drops the eight-character prefix
            ' and TrimEnd drops the bracket, so "socket:[48211]" gives "48211".
            If target.StartsWith("socket:[") Then inodes.Add(target.Substring(8).TrimEnd("]"c))
        Next
        ' /proc/net/udp has one header line, then one row per IPv4 UDP socket of the whole system,
        ' not only of this process.
        For Each line As String In IO.File.ReadAllLines("/proc/net/udp").Skip(1)
            Dim fields() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' Column 1 is the local address as hex "address:port", so a row whose address ends in
            ' ":13C4" yields port 0x13C4 = 5060.
            Dim port As Integer = Convert.ToInt32(fields(1).Split(":"c)(1), 16)
            ' Column 9 is the socket's inode. The first row in 5060–6999 whose inode belongs to
            ' this process gives the port, which keeps sockets of other processes on the machine
            ' out.
            If port >= 5060 And port < 7000 And inodes.Contains(fields(9)) Then Return port
        Next
        ' With no matching row, the first port of the range is assumed.
        Return 5060
    End Function

    ''' <summary>
    ''' Builds a minimal SIP request to user 101 at the desk's own port. The Call-ID ties a later
    ''' BYE, CANCEL or INFO to the INVITE of the same call, and the caller number travels in the
    ''' From header.
    ''' </summary>
    Private Shared Sub SendSip(ByVal method As String, ByVal callId As String, ByVal caller As String, Optional ByVal body As String = "")
        Dim port As Integer = SipPort()
        ' Content-Length uses body.Length, a character count; it equals the byte count here
        ' because the message is encoded as ASCII.
        Dim message As String = method & " sip:101@127.0.0.1:" & port & " SIP/2.0" & vbCrLf &
            "Via: SIP/2.0/UDP 127.0.0.1:5999" & vbCrLf & "From: ""Test Customer"" <sip:" & caller & "@127.0.0.1>;tag=1" & vbCrLf &
            "To: <sip:101@127.0.0.1>" & vbCrLf & "Call-ID: " & callId & vbCrLf & "CSeq: 1 " & method & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf & vbCrLf & body
        ' A new UDP socket is used for each message and nothing is read back, so a lost datagram
        ' only shows up as a later wait timing out.
        Using udp As New Net.Sockets.UdpClient()
            Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(message)
            udp.Send(data, data.Length, "127.0.0.1", port)
        End Using
    End Sub

    ''' <summary>
    ''' The status of the newest call record (dtLmCRcd70110) after row pAfterId for this phone or
    ''' call id ("" when none); for pAfterId = -1, the newest id so far.
    ''' </summary>
    Private Shared Function Recorded(ByVal pAfterId As Integer, Optional ByVal phone As String = "", Optional ByVal callId As String = "") As Object
        ' Each call opens its own ODBC connection, so polling Recorded from WaitFor reruns the
        ' query on a fresh connection every time.
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            ' With a negative id, the first query returns the highest id above it, or 0 for an
            ' empty table. Otherwise, rows after pAfterId matching either the phone or the call id
            ' are taken newest first, and ExecuteScalar keeps the first. Callers pass "-" for the
            ' key they do not want to match.
            Dim command As New OdbcCommand(If(pAfterId < 0, "select coalesce(max(id), 0) from dtLmCRcd70110 where id > ?",
                                              "select sttus from dtLmCRcd70110 where id > ? and (ph = ? or cllid = ?) order by id desc"), connection)
            ' ODBC binds "?" markers by position, not by name, so the parameters must be added in
            ' the order the markers appear.
            command.Parameters.AddWithValue("@id", pAfterId)
            If pAfterId >= 0 Then
                command.Parameters.AddWithValue("@ph", phone)
                command.Parameters.AddWithValue("@cllid", callId)
            End If
            ' ExecuteScalar gives Nothing when no row matches, which becomes "" here. Callers that
            ' poll for a record compare the result's text with "".
            Return If(command.ExecuteScalar(), "")
        End Using
    End Function

    ''' <summary>
    ''' Sets a campaign setting of the desk that no code of the program loads (frmCMS keeps it
    ''' in a private field).
    ''' </summary>
    Private Shared Sub SetSetting(ByVal desk As miroZa.frmCMS, ByVal name As String, ByVal value As Object)
        ' The field is looked up by name among instance fields of any visibility. A misspelt name
        ' yields Nothing, and SetValue then throws NullReferenceException; the value must also fit
        ' the field's type.
        GetType(miroZa.frmCMS).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).SetValue(desk, value)
    End Sub

    Private Shared Sub PressEnter(ByVal desk As miroZa.frmCMS)
        ' Calls frmCMS's non-public KeyDown handler of the number box directly, with the box as
        ' sender and an Enter KeyEventArgs, so no keyboard focus or real key message is needed.
        GetType(miroZa.frmCMS).GetMethod("cmbNumberToDial_KeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(desk, New Object() {desk.cmbNumberToDial, New KeyEventArgs(Keys.Enter)})
    End Sub

    Private Shared Sub DialAndConnect(ByVal desk As miroZa.frmCMS, ByVal pLine As Integer)
        ' The number stays in cmbNumberToDial, where callers read it back to look up the dialled
        ' call's record.
        desk.cmbNumberToDial.Text = NewPhone()
        desk.DialDirect.PerformClick()
        ' Waits up to the default 10 seconds for the given line to be busy and the display to
        ' report the connection; it returns either way.
        WaitFor(Function() desk.vsuao.IsLineBusy(pLine) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
    End Sub

    ''' <summary>A caller number of its own for each test (the database is shared).</summary>
    Private Shared Function NewPhone() As String
        ' "555" plus seven digits from 1000000 to 9999998 (the upper bound of Next is exclusive)
        ' always gives a ten-digit number.
        Return "555" & New Random().Next(1000000, 9999999).ToString()
    End Function

    Private Shared Function IncomingCallPopup() As miroZa.dlgIncomingCall
        Dim popup As miroZa.dlgIncomingCall = Nothing
        ' The lambda stores the popup it finds in the outer variable; if none opens within 10
        ' seconds, the function returns Nothing.
        WaitFor(Function()
                    popup = Application.OpenForms.OfType(Of miroZa.dlgIncomingCall)().FirstOrDefault()
                    Return popup IsNot Nothing
                End Function)
        Return popup
    End Function

    <Fact>
    Public Sub RefusesAWrongPasswordThenLogsInAndGoesOnLine()
        Dim refusals As Integer
        ' WRONG is refused once and ADMIN accepted, so the driver counts exactly one message box.
        Dim desk As miroZa.frmCMS = LogIn(refusals, "WRONG", "ADMIN")

        Assert.Equal(1, refusals)
        ' After login, the ADMIN user's salesman id is "001" and the host agent's registration
        ' flag is set.
        Assert.Equal("001", miroZa.CCDExVariables.varSalesmanId)
        Assert.Equal("Go Off", desk.cmdOnOffLine.Text)
        Assert.True(miroZa.ModuloVariables.m_gvboolHostAgentRegisteredOnline)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub GoesOffLineAndOnLineAgain()
        ' A literal 0 passed to the ByRef refusals parameter goes through a temporary, so the
        ' refusal count is discarded.
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")

        ' Going off line takes effect within the click: the caption and the disabled DialDirect
        ' are asserted at once, while going back on line is waited for.
        desk.cmdOnOffLine.PerformClick()
        Assert.Equal("Go On", desk.cmdOnOffLine.Text)
        Assert.False(desk.DialDirect.Enabled)
        desk.cmdOnOffLine.PerformClick()
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off")
        Assert.Equal("Go Off", desk.cmdOnOffLine.Text)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub DialsANumberKeyedOnThePadHoldsItAndHangsUp()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' Seven pad clicks each append their digit to the number box: 5, 5, 5, 0, 1, 2, 3 give
        ' "5550123".
        For Each key As Button In {desk.BtnDialPad5, desk.BtnDialPad5, desk.BtnDialPad5, desk.BtnDialPad0, desk.BtnDialPad1, desk.BtnDialPad2, desk.BtnDialPad3}
            key.PerformClick()
        Next
        Assert.Equal("5550123", desk.cmbNumberToDial.Text)

        desk.DialDirect.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        Assert.True(desk.vsuao.IsLineBusy(0))
        ' The connected call fills the client name box with "Test Customer".
        Assert.Equal("Test Customer", desk.txtClientName.Text)

        ' Hold and UnHold act within the click; the caption reads UnHold while the line is held.
        desk.cmdHold.PerformClick()
        Assert.True(desk.vsuao.IsLineHold(0))
        Assert.Equal("UnHold", desk.cmdHold.Text)
        desk.cmdHold.PerformClick()
        Assert.False(desk.vsuao.IsLineHold(0))

        desk.cmdHangupCall.PerformClick()
        WaitFor(Function() Not desk.vsuao.IsLineBusy(0))
        Assert.False(desk.vsuao.IsLineBusy(0))
        Assert.Equal("Hold", desk.cmdHold.Text)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub HoldWithNoCallLeavesTheButtonAtHold()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")

        desk.cmdHold.PerformClick()
        Assert.False(desk.vsuao.IsLineHold(0))
        Assert.Equal("Hold", desk.cmdHold.Text)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AnEmptyNumberDialsNothing()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        desk.cmbNumberToDial.Text = ""

        desk.DialDirect.PerformClick()
        WaitFor(Function() False, 1)
        Assert.False(desk.vsuao.IsLineBusy(0))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AnswersAnIncomingCallFromThePopupAndRecordsIt()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' A GUID makes the call id unique, so Recorded can find this call's row by call id in the
        ' shared database.
        Dim callId As String = "answer-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        ' Only rows written after this id are looked at.
        Dim before As Integer = Recorded(-1)
        SendSip("INVITE", callId, phone)
        Dim popup As miroZa.dlgIncomingCall = IncomingCallPopup()
        ' While the popup rings, the desk's phone box already shows the caller number sent in the
        ' From header.
        Assert.Equal(phone, desk.txtPhoneClient.Text)

        popup.OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        Assert.True(desk.vsuao.IsLineBusy(0))
        ' The call stays connected for two seconds before End.
        WaitFor(Function() False, 2)
        desk.cmdHangupCall.PerformClick()
        ' Polls up to 10 seconds for the call's row to appear, then checks its status.
        WaitFor(Function() Recorded(before, phone, callId).ToString() <> "")
        Assert.Equal("ACEPTED", Recorded(before, phone, callId))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsAnAnsweredCallWithItsCallersNumberWhenThePhoneBoxIsEmptied()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "known-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        Dim before As Integer = Recorded(-1)
        SendSip("INVITE", callId, phone)
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))

        ' The agent empties the card's phone box and clears the dial box before hanging up.
        desk.txtPhoneClient.Text = ""
        desk.Cancel.PerformClick()
        desk.cmdHangupCall.PerformClick()
        ' The wait matches by call id alone (phone "-") and the check by phone alone (call id
        ' "-"). The check therefore passes only if a row written after before carries the caller's
        ' number, although the phone box was emptied.
        WaitFor(Function() Recorded(before, "-", callId).ToString() <> "")
        Assert.Equal("ACEPTED", Recorded(before, phone, "-"))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RejectsAnIncomingCallFromThePopup()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "reject-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        Dim before As Integer = Recorded(-1)
        SendSip("INVITE", callId, phone)

        IncomingCallPopup().Cancel_Button.PerformClick()
        WaitFor(Function() Recorded(before, phone, callId).ToString() <> "")
        Assert.Equal("REJECTED", Recorded(before, phone, callId))
        Assert.False(desk.vsuao.IsLineBusy(0))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsACallRejectedAfterAnAnsweredOneWithItsOwnCaller()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        SendSip("INVITE", "answered-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", NewPhone())
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        desk.cmdHangupCall.PerformClick()
        ' before is taken after the first call has ended, so that call's record falls outside the
        ' lookup.
        Dim phone As String = NewPhone(), before As Integer = Recorded(-1)

        SendSip("INVITE", "reject-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", phone)
        IncomingCallPopup().Cancel_Button.PerformClick()
        ' The lookup matches by phone, so the rejection must be stored under the second caller's
        ' number, not under the one answered before.
        WaitFor(Function() Recorded(before, phone).ToString() <> "")
        Assert.Equal("REJECTED", Recorded(before, phone))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsACallDialledAfterOneTheCallerHungUpWithItsOwnStatus()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "hungup-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone(), before As Integer = Recorded(-1)
        SendSip("INVITE", callId, phone)
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        ' The caller hangs up first by sending BYE with the same call id; the record then reads
        ' CUSTOMER HANGUP.
        SendSip("BYE", callId, phone)
        WaitFor(Function() Recorded(before, phone, callId).ToString() <> "")
        Assert.Equal("CUSTOMER HANGUP", Recorded(before, phone, callId))
        ' This is the highest id once the hang-up record exists, so only rows written by the next
        ' call are looked at.
        Dim hungUp As Integer = Recorded(-1)

        ' The call the agent dials next and ends is stored as one with no hang-up before it.
        DialAndConnect(desk, 0)
        desk.cmdHangupCall.PerformClick()
        ' Waits for any new row at all.
        WaitFor(Function() Recorded(-1) > hungUp)
        ' The dialled number is read back from the dial box. The result must be "", so the
        ' CUSTOMER HANGUP status does not carry over to this call's record.
        Assert.Equal("", Recorded(hungUp, desk.cmbNumberToDial.Text))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ShowsTheSecondRingingCallInThePopup()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        SendSip("INVITE", "first-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", NewPhone())
        ' The first call is rejected so that the second rings on its own.
        IncomingCallPopup().Cancel_Button.PerformClick()
        Dim phone As String = NewPhone()

        SendSip("INVITE", "second-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", phone)
        Dim popup As miroZa.dlgIncomingCall = IncomingCallPopup()
        WaitFor(Function() popup.lblDisplayInfo.Text.StartsWith(phone), 3)
        ' The popup's text begins with the ringing caller's number followed by a space.
        Assert.StartsWith(phone & " ", popup.lblDisplayInfo.Text)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AnswersTheCallThePopupShowsWhenTwoRingAndTheOtherRingsOutWithItsOwnPhone()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim first As String = "first-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", second As String = "second-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim firstPhone As String = NewPhone(), phone As String = NewPhone(), before As Integer = Recorded(-1)
        SendSip("INVITE", first, firstPhone)
        Dim popup As miroZa.dlgIncomingCall = IncomingCallPopup()
        SendSip("INVITE", second, phone)
        ' The popup already open switches to the second call's number within 3 seconds.
        WaitFor(Function() popup.lblDisplayInfo.Text.StartsWith(phone), 3)

        ' OK answers the call the popup shows, which is the second one.
        popup.OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        ' The first call rings out by CANCEL while the second is connected; its record is waited
        ' for by phone before End.
        SendSip("CANCEL", first, firstPhone)
        WaitFor(Function() Recorded(before, firstPhone, "-").ToString() <> "")
        desk.cmdHangupCall.PerformClick()
        ' The second call's record is found by its call id alone.
        WaitFor(Function() Recorded(before, "-", second).ToString() <> "")
        Assert.Equal("ACEPTED", Recorded(before, "-", second))
        Assert.Equal("MISSED CALL", Recorded(before, firstPhone, "-"))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsACallThatRangOutAsMissed()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "missed-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        Dim before As Integer = Recorded(-1)
        SendSip("INVITE", callId, phone)
        ' The popup is only waited for, never clicked, so the call is still ringing when the
        ' CANCEL arrives.
        IncomingCallPopup()

        SendSip("CANCEL", callId, phone)
        WaitFor(Function() Recorded(before, phone, callId).ToString() <> "")
        Assert.Equal("MISSED CALL", Recorded(before, phone, callId))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub PausesTheQueueAndRestarts()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")

        ' Pausing shows the queue-off-line panel and sets the shared pause flag; Restart hides the
        ' panel within the click.
        desk.BnForwardTo.PerformClick()
        WaitFor(Function() desk.tlpQueueOffLine.Visible)
        Assert.True(desk.tlpQueueOffLine.Visible)
        Assert.True(miroZa.CCDExVariables.vboolPDAgentPausedQueueWebBrowserLoadDialogBox)
        desk.btnRestartQOff.PerformClick()
        Assert.False(desk.tlpQueueOffLine.Visible)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub TransfersAConnectedCallBlindAndRecordsIt()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' callId "-" makes the transfer record match by the target number only.
        Dim phone As String = NewPhone(), callId As String = "-"
        desk.cmbNumberToDial.Text = "5550123"
        desk.DialDirect.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        ' Taken once the call is connected, so only rows written from the transfer on are looked
        ' at.
        Dim before As Integer = Recorded(-1)

        ' "Transfer to", the number, then Enter in the number box; the record names where it went.
        desk.BnTransferDial.PerformClick()
        Assert.Equal("Transfer to", desk.lblScrDisplay.Text)
        desk.cmbNumberToDial.Text = phone
        PressEnter(desk)
        WaitFor(Function() Recorded(before, phone, callId).ToString() <> "")
        Assert.False(desk.vsuao.IsLineBusy(0))
        Assert.Equal("TRANSFERED", Recorded(before, phone, callId))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub WritesTheCallerIdFiles()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim caller As String = NewPhone(), called As String = NewPhone()
        SendSip("INVITE", "callerid-" & Guid.NewGuid().ToString("N") & "@127.0.0.1", caller)
        IncomingCallPopup().Cancel_Button.PerformClick()
        ' icaller.dat, in the working directory LogIn set, already has the incoming caller as its
        ' last line when the popup is dismissed; no wait is needed.
        Assert.Equal(caller, IO.File.ReadAllLines("icaller.dat").Last())

        desk.cmbNumberToDial.Text = called
        desk.DialDirect.PerformClick()
        ' ocaller.dat is polled because its last line only changes once the dial goes out.
        WaitFor(Function() IO.File.ReadAllLines("ocaller.dat").Last() = called)
        Assert.Equal(called, IO.File.ReadAllLines("ocaller.dat").Last())
        desk.cmdHangupCall.PerformClick()
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub SwitchesBetweenTwoLinesByTheirPictures()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        desk.cmbNumberToDial.Text = NewPhone()
        desk.DialDirect.PerformClick()
        WaitFor(Function() desk.pictImgLine1.Visible)
        desk.cmdHold.PerformClick()
        desk.cmbNumberToDial.Text = NewPhone()
        desk.DialDirect.PerformClick()
        WaitFor(Function() desk.pictImgLine2.Visible)
        Assert.Equal("1", desk.pictImgLine2.Tag)

        desk.pictImgLine1.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(desk.pictImgLine1, New Object() {EventArgs.Empty})
        Assert.Equal(0, desk.cboLineSel.SelectedIndex)
        Assert.False(desk.vsuao.IsLineHold(0))
        Assert.True(desk.vsuao.IsLineHold(1))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub TransfersAHeldCallToASecondLine()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        DialAndConnect(desk, 0)
        ' The first leg's number is read back from the dial box before it is overwritten.
        Dim first As String = desk.cmbNumberToDial.Text
        desk.cmdHold.PerformClick()

        desk.BnTransferDial.PerformClick()
        ' before is taken once the transfer has begun and before the second number is dialled.
        Dim phone As String = NewPhone(), before As Integer = Recorded(-1)
        desk.cmbNumberToDial.Text = phone
        PressEnter(desk)
        WaitFor(Function() desk.pictImgLine2.Visible)
        ' The second leg is on line index 1.
        Assert.Equal(1, desk.cboLineSel.SelectedIndex)
        ' A second press of the transfer button completes it: the shared status becomes TRANSFERED
        ' and the caption returns to Dial to.
        desk.BnTransferDial.PerformClick()
        Assert.Equal("TRANSFERED", miroZa.CCDExVariables.varStrStatusUserAccionFromDialerAuto)
        Assert.Equal("Dial to", desk.lblScrDisplay.Text)
        ' The second leg is recorded as the desk's own dial records a call.
        Assert.Equal("TRANSFERED", Recorded(before, phone))
        ' End ends the first leg: no line stays busy, and that leg has its record too.
        desk.cmdHangupCall.PerformClick()
        ' Both lines are free right after End, checked without waiting.
        Assert.False(desk.vsuao.IsLineBusy(0) Or desk.vsuao.IsLineBusy(1))
        Assert.Equal("TRANSFERED", Recorded(before, first))
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub ConferencesASecondNumberIn()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        DialAndConnect(desk, 0)

        ' The three-way button first asks for a number ("Conference to"); Enter dials it and the
        ' second press joins the legs.
        desk.BnThreeWay.PerformClick()
        Assert.Equal("Conference to", desk.lblScrDisplay.Text)
        Dim phone As String = NewPhone(), before As Integer = Recorded(-1)
        desk.cmbNumberToDial.Text = phone
        PressEnter(desk)
        desk.BnThreeWay.PerformClick()
        WaitFor(Function() desk.pictImgLine2.Visible)
        ' Both lines are busy and neither is held, so the legs are joined rather than switched.
        Assert.True(desk.vsuao.IsLineBusy(0) And desk.vsuao.IsLineBusy(1))
        Assert.False(desk.vsuao.IsLineHold(0) Or desk.vsuao.IsLineHold(1))

        ' The conference number is written to ocaller.dat like any outgoing dial.
        Assert.Equal(phone, IO.File.ReadAllLines("ocaller.dat").Last())

        ' End ends the second leg, frees its line and records it.
        desk.cmdHangupCall.PerformClick()
        Assert.False(desk.vsuao.IsLineBusy(1))
        ' Any new row after before counts as the second leg's record.
        Assert.True(Recorded(-1) > before)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub WrapsUpAfterACallAndRestarts()
        ' The campaign's wrap-up (dtcfCmpg35100), which the desk loads at log-in: 60 s after a call
        ' of any type.
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            ' Written before LogIn. The Finally below resets the three columns to 0 even when an
            ' assertion fails, because other tests share the campaign.
            Dim command As New OdbcCommand("update dtcfCmpg35100 set OnWrpTm = 1, WrpTm = 60, WrpTmTpCll = 2 where Cmpng = 'SALES'", connection)
            command.ExecuteNonQuery()
            Try
                Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
                DialAndConnect(desk, 0)

                desk.cmdHangupCall.PerformClick()
                WaitFor(Function() desk.tlpWrapTime.Visible)
                Assert.StartsWith("Wrap-up Elapsed Time", desk.lblWrapTime.Text)
                ' The station's status row is looked up by the host name the desk monitors under.
                Dim status As New OdbcCommand("select Sttus from dtLmSttn70101 where hstnm = ?", connection)
                status.Parameters.AddWithValue("@hstnm", miroZa.CCDExVariables.varStrStationHostNameMonitoring)
                Assert.Equal("Wrap-up", status.ExecuteScalar().ToString())
                ' Restart hides the panel at once, and the 2-second pause checks that the desk's
                ' timers do not show it again.
                desk.btnRestartWrap.PerformClick()
                Assert.False(desk.tlpWrapTime.Visible)
                WaitFor(Function() False, 2)
                Assert.False(desk.tlpWrapTime.Visible)
                ' The next call's wrap-up, begun (as set here) twelve hours back, ends at the next
                ' tick: as 12-hour "hh:mm:ss" text its start was now's, read as 0 s, never ending.
                DialAndConnect(desk, 0)
                desk.cmdHangupCall.PerformClick()
                WaitFor(Function() desk.tlpWrapTime.Visible)
                desk.m_vdteWrapupTimeStart = Now.AddHours(-12)
                WaitFor(Function() Not desk.tlpWrapTime.Visible)
                ' When the wrap-up ends by itself, the station status becomes Restarting.
                Assert.Equal("Restarting", status.ExecuteScalar().ToString())
                CloseDesk(desk)
            Finally
                command.CommandText = "update dtcfCmpg35100 set OnWrpTm = 0, WrpTm = 0, WrpTmTpCll = 0 where Cmpng = 'SALES'"
                command.ExecuteNonQuery()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GoesOnBreakAndRestarts()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' A break from a minute ago for half an hour, taken by the agent (no automatic break).
        SetSetting(desk, "varBoolEnabledLoggoffDialer", True)
        SetSetting(desk, "m_vboolDialerUserBrakTimeAlreadyStarted", True)
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeEnabled", True)
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeIni", Now.AddMinutes(-1))
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeFin", Now.AddMinutes(30))
        miroZa.CCDExVariables.varLogoffDialerOnBrakTime = True
        miroZa.CCDExVariables.varTimeTotalForLogoffTimer = 3600

        ' The caption "Go break " (with its trailing space) shows the desk's timer has found the
        ' break window open; the break panel is then visible.
        WaitFor(Function() desk.btnRestarBreakTime.Text = "Go break ")
        Assert.True(desk.tlpBreakTime.Visible)
        ' Logged in three hours ago: the break closes the login period, which ends now.
        desk.varLoginDialerStartTime = Now.AddHours(-3)
        desk.btnRestarBreakTime.PerformClick()
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            ' tmtDur of the newest login-time row is the three hours between
            ' varLoginDialerStartTime and the click.
            Assert.Equal("03:00:00", New OdbcCommand("select tmtDur from dtLmLgTm70125 order by id desc limit 1", connection).ExecuteScalar())
        End Using
        ' Starting the break takes the desk off line, and the button changes to Restart.
        Assert.Equal("Go On", desk.cmdOnOffLine.Text)
        Assert.Equal("Restart", desk.btnRestarBreakTime.Text)
        WaitFor(Function() desk.lblBreakTimeTimer.Text.StartsWith("Agent on break time"))
        ' The break ends 30 minutes after it was set up and some seconds have passed since, so
        ' time left reads 00:29:.., hence the "00:2" prefix.
        Assert.StartsWith("Agent on break time. Time left : 00:2", desk.lblBreakTimeTimer.Text)
        ' The second click, now on Restart, ends the break; the desk goes back on line and the
        ' panel hides.
        desk.btnRestarBreakTime.PerformClick()
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off")
        Assert.Equal("Go Off", desk.cmdOnOffLine.Text)
        Assert.False(desk.tlpBreakTime.Visible)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub GoesOnAnAutomaticBreakWhenTheLinesAreIdleCountsItDownAndRestarts()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' The same break, started by the campaign itself once no line is busy.
        SetSetting(desk, "varBoolEnabledLoggoffDialer", True)
        SetSetting(desk, "m_vboolDialerUserBrakTimeAlreadyStarted", True)
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeEnabled", True)
        SetSetting(desk, "m_vboolAgentAutoBreakTimeEnabledCampaign", True)
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeIni", Now.AddMinutes(-1))
        SetSetting(desk, "m_vdteDialerUserRunBrakTimeFin", Now.AddMinutes(30))
        miroZa.CCDExVariables.varLogoffDialerOnBrakTime = True
        miroZa.CCDExVariables.varTimeTotalForLogoffTimer = 3600

        ' No click starts this break: the desk's timers find no line busy and start it themselves.
        WaitFor(Function() desk.lblBreakTimeTimer.Text.StartsWith("Agent on break time"))
        Assert.Equal("Go On", desk.cmdOnOffLine.Text)
        Assert.StartsWith("Agent on break time. Time left : 00:2", desk.lblBreakTimeTimer.Text)
        Assert.Equal("Restart", desk.btnRestarBreakTime.Text)
        desk.btnRestarBreakTime.PerformClick()
        WaitFor(Function() desk.cmdOnOffLine.Text = "Go Off")
        ' The 2-second pause checks that the panel stays hidden while the timers keep running.
        WaitFor(Function() False, 2)
        Assert.False(desk.tlpBreakTime.Visible)
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub PricesALoginPeriodInsideTheStaffBandAndAfterIt()
        ' The seed's band runs from 08:00 to 17:00 at 10 an hour, and at 15 outside it.
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' From 09:00 to 18:00, the band hours 09:00–17:00 give 8 h × 10 = 80, and 17:00–18:00
        ' gives 1 h × 15 = 15, for a total of 95. The newest dtLmLgTm70125 row must show these as
        ' tmDur, hmto, tmeDur, hemto and ttMto, joined by spaces.
        desk.varLoginDialerStartTime = Today.AddHours(9)
        desk.varLoginDialerEndTime = Today.AddHours(18)
        ' CalculateLoginTimeDuration reads both desk fields; the check expects its result as the
        ' newest dtLmLgTm70125 row.
        desk.CalculateLoginTimeDuration()
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            Assert.Equal("08:00:00 80 01:00:00 15 95", New OdbcCommand("select concat_ws(' ', tmDur, hmto, tmeDur, hemto, ttMto) from dtLmLgTm70125 order by id desc limit 1", connection).ExecuteScalar())
        End Using
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub PricesALoginPeriodAroundTheWholeStaffBandAndOneOverTheYearEnd()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            ' Each call sets both times, prices the period and reads back the newest row. From
            ' 07:00 to 18:00, the band's 08:00–17:00 is 9 h × 10 = 90, and 07:00–08:00 plus
            ' 17:00–18:00 make 2 h × 15 = 30, so 90 + 30 = 120.
            Dim priced As Func(Of Date, Date, Object) =
                Function(login As Date, logout As Date)
                    desk.varLoginDialerStartTime = login
                    desk.varLoginDialerEndTime = logout
                    desk.CalculateLoginTimeDuration()
                    ' For 22:00 to 01:00 across the year boundary, 3 h × 15 = 45 and the band
                    ' fields add nothing, so the total is 45.
                    Return New OdbcCommand("select concat_ws(' ', tmDur, hmto, tmeDur, hemto, ttMto) from dtLmLgTm70125 order by id desc limit 1", connection).ExecuteScalar()
                End Function
            ' From 07:00 to 18:00 the band's nine hours take its own rate, and the two outside it
            ' the extra rate.
            Assert.Equal("09:00:00 90 02:00:00 30 120", priced(Today.AddHours(7), Today.AddHours(18)))
            ' Three hours over midnight at the year's end, all outside the band.
            Assert.Equal(" 0 03:00:00 45 45", priced(New Date(2026, 12, 31, 22, 0, 0), New Date(2027, 1, 1, 1, 0, 0)))
        End Using
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub AnswersByMachinePlaysTheGreetingAndRecordsTheMessage()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' The SIP account's auto answering mode (AnsMshOn), as the desk loads it; the shared
        ' account itself stays as it is.
        miroZa.CCDExVariables.gmboolvarAnswerMachineOn = True
        Try
            Dim callId As String = "machine-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
            Dim phone As String = NewPhone()
            SendSip("INVITE", callId, phone)
            WaitFor(Function() desk.vsuao.IsLineBusy(0))
            Assert.Empty(Application.OpenForms.OfType(Of miroZa.dlgIncomingCall)())

            ' The greeting (ccdex.ini [Queue] MesssagesWaveStart) ends, the line is held and the
            ' caller's message recorded under the account's message folder (MsgRecPath) until the
            ' caller hangs up.
            WaitFor(Function() desk.vsuao.IsLineHold(0))
            Assert.True(desk.vsuao.IsLineHold(0))
            Dim folder As String
            Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
                connection.Open()
                ' The message folder is the one of account LOCAL.
                folder = New OdbcCommand("select MsgRecPath from dtSpSrvr92101 where AccNm = 'LOCAL'", connection).ExecuteScalar().ToString()
            End Using
            SendSip("BYE", callId, phone)
            ' The message file is searched in all subfolders by a name ending in "~", the caller's
            ' number and ".wav"; exactly one must exist.
            WaitFor(Function() IO.Directory.GetFiles(folder, "*~" & phone & ".wav", IO.SearchOption.AllDirectories).Length > 0)
            Assert.Single(IO.Directory.GetFiles(folder, "*~" & phone & ".wav", IO.SearchOption.AllDirectories))
        Finally
            ' Reset even on failure, so later tests get the popup again.
            miroZa.CCDExVariables.gmboolvarAnswerMachineOn = False
        End Try
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub RecordsACallUnderTheAccountsRecordingFolder()
        ' The SIP account's call recording folder (CallRecPath), which the desk loads at log-in.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "calls-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using connection As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            connection.Open()
            ' Written before LogIn. The Finally empties the column and deletes the folder with its
            ' files whether the checks passed or not.
            Dim command As New OdbcCommand("update dtSpSrvr92101 set CallRecPath = ? where AccNm = 'LOCAL'", connection)
            command.Parameters.AddWithValue("@CallRecPath", folder)
            command.ExecuteNonQuery()
            Try
                Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
                DialAndConnect(desk, 0)
                desk.cmdHangupCall.PerformClick()
                ' Recording files appear after End, and there must be exactly one .wav for the one
                ' call.
                WaitFor(Function() IO.Directory.GetFiles(folder, "*.wav", IO.SearchOption.AllDirectories).Length > 0)
                Assert.Single(IO.Directory.GetFiles(folder, "*.wav", IO.SearchOption.AllDirectories))
                CloseDesk(desk)
            Finally
                command.Parameters(0).Value = ""
                command.ExecuteNonQuery()
                IO.Directory.Delete(folder, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TakesACardNumberKeyedByTheCaller()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "card-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        SendSip("INVITE", callId, phone)
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        ' Shared flags turn the card-number entry on for the call, set only once the call is
        ' connected.
        miroZa.CCDExVariables.vgboolStartVisaIvr = True
        miroZa.CCDExVariables.vgboolStartCreditCardNumberVisaIvr = True
        ' Three invalid entries are allowed; the one failure below stays under that limit.
        miroZa.CCDExVariables.vintTimeOutInvalidDataVisaIvr = 3
        Try
            ' A number failing the check is cleared and its prompt played again (below the limit of
            ' invalid entries); a good one passes.
            For Each digit As Char In "4111111111111112#"
                ' Each digit arrives as a SIP INFO with a "Signal=" body on the call's id, and "#"
                ' ends the number.
                SendSip("INFO", callId, phone, "Signal=" & digit & vbCrLf)
            Next
            ' The wrong number sets the invalid flag, clears the collected digits and plays the
            ' prompt again.
            WaitFor(Function() miroZa.CCDExVariables.vgboolCreditCardNumberVisaIvrInvalid)
            Assert.Equal("", miroZa.CCDExVariables.vgstrCreditCardNumberVisaIvr)
            Assert.True(miroZa.CCDExVariables.vgboolPlayingWaveVisaIvr)
            ' The second number differs only in its last digit and is accepted.
            For Each digit As Char In "4111111111111111#"
                SendSip("INFO", callId, phone, "Signal=" & digit & vbCrLf)
            Next
            WaitFor(Function() miroZa.CCDExVariables.vgboolCreditCardNumberVisaIvrValidated)
            Assert.True(miroZa.CCDExVariables.vgboolCreditCardNumberVisaIvrValidated)
            ' Digits taken for the card number are not echoed on the display as key presses.
            Assert.DoesNotContain("Key-pressed", desk.lblDisplayInfo.Text)
        Finally
            ' Reset in Finally so the card entry does not stay on for other tests sharing these
            ' statics.
            miroZa.CCDExVariables.vgboolStartVisaIvr = False
            miroZa.CCDExVariables.vgboolStartCreditCardNumberVisaIvr = False
            miroZa.CCDExVariables.vintTimeOutInvalidDataVisaIvr = 0
        End Try
        desk.cmdHangupCall.PerformClick()
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub DialsTheNextNumberOfTheListWhenADialerCallIsBusy()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        ' Shows the third tab and filters the call list, so the dialer has a list to take the next
        ' number from.
        desk.TabControl2.SelectedTab = desk.TabPage3
        desk.cmdFilterCalls.PerformClick()
        ' The dialled-number counter is read before the failure.
        Dim dialed As Long = miroZa.CCDExVariables.varDialedNumbers
        ' A dialer call (not dialled by hand) the server answers busy: Timer2 dials the next number.
        miroZa.CCDExVariables.CallingPhoneDialedDirect = False
        GetType(miroZa.frmCMS).GetMethod("vsuao_OnRequestFailureResponse", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(desk, New Object() {desk.vsuao, New AxVAXSIPUSERAGENTOCXLib._DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent(0, 486, "Busy Here")})
        ' The handler only arms Timer2; the next dial happens on a later tick.
        Assert.True(desk.Timer2.Enabled)

        WaitFor(Function() desk.vsuao.IsLineBusy(0))
        Assert.True(desk.vsuao.IsLineBusy(0))
        ' Once it has dialled, Timer2 is off again and the counter is one higher.
        Assert.False(desk.Timer2.Enabled)
        Assert.Equal(dialed + 1, miroZa.CCDExVariables.varDialedNumbers)
        desk.cmdHangupCall.PerformClick()
        CloseDesk(desk)
    End Sub

    <Fact>
    Public Sub CountsTheLineStillOpenWhenTheCallerOfTheOtherHangsUp()
        Dim desk As miroZa.frmCMS = LogIn(0, "ADMIN")
        Dim callId As String = "open-" & Guid.NewGuid().ToString("N") & "@127.0.0.1"
        Dim phone As String = NewPhone()
        SendSip("INVITE", callId, phone)
        IncomingCallPopup().OK_Button.PerformClick()
        WaitFor(Function() desk.vsuao.IsLineBusy(0) And desk.lblDisplayInfo.Text.Contains("Success to connect"))
        ' The first call is held so that a second can be dialled on another line.
        desk.cmdHold.PerformClick()
        desk.cmbNumberToDial.Text = NewPhone()
        desk.DialDirect.PerformClick()
        WaitFor(Function() desk.pictImgLine2.Visible)
        ' Two lines are open at this point.
        Assert.Equal(2L, miroZa.ModuloVariables.m_gvlngTotalLinesOpenNow)

        SendSip("BYE", callId, phone)
        WaitFor(Function() miroZa.ModuloVariables.m_gvlngTotalLinesOpenNow < 2)
        Assert.True(desk.vsuao.IsLineBusy(1))
        Assert.Equal(1L, miroZa.ModuloVariables.m_gvlngTotalLinesOpenNow)
        desk.cmdHangupCall.PerformClick()
        CloseDesk(desk)
    End Sub

End Class
