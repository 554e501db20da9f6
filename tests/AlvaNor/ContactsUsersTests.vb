Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' Contacts, CRM call-backs, queue users and the user manager, each opened through Form1 as the
''' admin program opens them, driven through their toolbar buttons and controls; the tables are
''' read back through the program's DSN.
''' </summary>
Public Class ContactsUsersTests
    Implements IDisposable

    ''' <summary>
    ''' Timers made by Answer are kept here so Dispose can stop the ones whose message box never
    ''' came; otherwise they would keep polling and could click a box shown by a later test.
    ''' </summary>
    Private ReadOnly timers As New List(Of Timer)

    ''' <summary>Stops the test's timers and closes every form left open (Form1 and the screens).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In timers
            t.Stop()
            t.Dispose()
        Next
        ' OpenForms is copied with ToList first, because closing a form removes it from the
        ' collection being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
            f.Dispose()
        Next
    End Sub

    Private Shared Function Scalar(ByVal pSql As String, ParamArray pValues() As String) As Object
        Using conn As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            conn.Open()
            Dim cmd As New OdbcCommand(pSql, conn)
            For Each v As String In pValues
                cmd.Parameters.AddWithValue("@p", v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Clicks pAnswer on the next message box; returns a function telling whether one came.</summary>
    Private Function Answer(ByVal pAnswer As String) As Func(Of Boolean)
        ' Captured by the tick handler and by the returned function, so the caller can check,
        ' after its click returns, whether a box appeared.
        Dim shown As Boolean = False
        Dim t As New Timer With {.Interval = 200}
        timers.Add(t)
        ' A Windows Forms timer ticks on the UI thread, and it also ticks inside the modal loop of
        ' a message box. The box is then found and answered while the PerformClick that showed it
        ' is still waiting. Answer must therefore be set up before the click.
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        shown = True
                        t.Stop()
                        ' Button captions may carry "&" mnemonics, so "&Yes" matches "Yes". When
                        ' no caption matches, the box is closed instead, and the test goes on with
                        ' whatever closing returns.
                        Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer)
                        If b IsNot Nothing Then b.PerformClick() Else f.Close()
                    End If
                Next
            End Sub
        t.Start()
        Return Function() shown
    End Function

    Private Shared Sub Pump(ByVal pDone As Func(Of Boolean))
        ' Gives up after ten seconds, so a condition that never comes true ends in the caller's
        ' assert rather than a hang.
        Dim until As Date = Now.AddSeconds(10)
        While Not pDone() And Now < until
            ' DoEvents lets timers and queued form work run, and the 20 ms sleep keeps the loop
            ' from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Clicks the root, then the node named pText (a click on the node already selected loads nothing).</summary>
    Private Shared Sub SelectNode(ByVal pTree As TreeView, ByVal pText As String)
        pTree.SelectedNode = pTree.Nodes(0)
        ' First throws when no child of the root has that text, which fails the test at this
        ' point.
        pTree.SelectedNode = pTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = pText)
    End Sub

    <Fact>
    Public Sub UserManagerSavesEditsAndDeletesAUserWithItsMenuOption()
        ' Removes a row left by an earlier failed run, so the insert and the counts below start
        ' from no T14USR row.
        Scalar("delete from dtAgScty25100 where usr = ?", "T14USR")
        Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
        um.tstbNew.PerformClick()
        um.txtUserId.Text = "T14USR"
        um.txtPassword.Text = "PW14"
        um.txtFullName.Text = "Test Fourteen"
        ' The first option in the list is moved to the selected list. The test expects that option
        ' to be "Administration", as stored in mnuOptDEnbld.
        um.lstDisplayMenuOptions.SelectedIndex = 0
        um.cmdAddMenuOptions.PerformClick()
        um.tstbSave.PerformClick()
        Assert.Equal("Administration", Scalar("select mnuOptDEnbld from dtAgScty25100 where usr = ?", "T14USR"))
        Assert.Equal("Test Fourteen", Scalar("select nm from dtAgScty25100 where usr = ?", "T14USR"))
        Assert.Equal({"Agent", "Supervisor", "Administrator"}, um.cmbType.Items.Cast(Of String)().ToArray())

        SelectNode(um.twUsers, "T14USR")
        Assert.Equal("Test Fourteen", um.txtFullName.Text)
        Assert.Contains("Administration", um.lstSelectedDisplayMenuOptions.Items.Cast(Of String)())
        um.tstbEdit.PerformClick()
        um.txtFullName.Text = "Test Changed"
        um.tstbSave.PerformClick()
        ' A count of one shows the edit updated the existing row and did not insert a second one.
        Assert.Equal(1L, CLng(Scalar("select count(*) from dtAgScty25100 where usr = ?", "T14USR")))
        ' After the edit, the full name is expected in the slsmn column; at first save it was read
        ' from nm.
        Assert.Equal("Test Changed", Scalar("select slsmn from dtAgScty25100 where usr = ?", "T14USR"))

        SelectNode(um.twUsers, "T14USR")
        ' Set up before the delete click, because the confirmation box is modal and the click
        ' returns only after it is answered.
        Answer("Yes")
        um.tstbDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from dtAgScty25100 where usr = ?", "T14USR")))
        um.Close()
    End Sub

    <Fact>
    Public Sub UserManagerRefusesAnEmptyUserId()
        Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
        ' Taken before the attempt, so the check below shows that the refused save added no row.
        Dim users As Long = CLng(Scalar("select count(*) from dtAgScty25100"))
        um.tstbNew.PerformClick()
        um.txtFullName.Text = "No Login"
        Dim refused As Func(Of Boolean) = Answer("OK")
        um.tstbSave.PerformClick()
        ' True only if a message box appeared, which here is the refusal.
        Assert.True(refused())
        Assert.Equal(users, CLng(Scalar("select count(*) from dtAgScty25100")))
        um.Close()
    End Sub

    <Fact>
    Public Sub UserManagerListsOnlyTheProfilesProgramsAndAddsThemAll()
        Scalar("delete from dtMnOpls95002 where KeyOpt = ?", "T39")
        ' A program option tagged with profile 'P10' is inserted so the list must leave it out.
        ' Finally removes it even when an assert fails.
        Scalar("insert into dtMnOpls95002 (grp, dsc, KeyOpt, ImgIdx, tagPrfle) values ('A', 'Not mine', ?, 0, 'P10')", "T39")
        Try
            Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
            Assert.Equal({"Users", "Queues"}, um.lstDisplayProgramOptions.Items.Cast(Of String)().ToArray())
            um.tstbNew.PerformClick()
            um.lstDisplayProgramOptions.SelectedIndex = 0
            um.cmdAddAllProgramOptions.PerformClick()
            ' The key codes of both listed programs are joined by a comma with no spaces: "A1" and
            ' "A2" give "A1,A2".
            Assert.Equal("A1,A2", um.txtSelectedKeyOptProgramOptions.Text)
            um.Close()
        Finally
            Scalar("delete from dtMnOpls95002 where KeyOpt = ?", "T39")
        End Try
    End Sub

    <Fact>
    Public Sub UserManagerGroupingOptionsChooseTheGroupList()
        Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
        Assert.Contains("MENU1", um.cmbUserGroup.Items.Cast(Of String)())
        SelectNode(um.twUsers, "ADMIN")
        um.tstbEdit.PerformClick()
        ' Grouping type 2 swaps in a list that holds SALES but not MENU1. Switching back to type 1
        ' still shows SALES.
        um.OptGroupingType2.Checked = True
        Assert.Contains("SALES", um.cmbUserGroup.Items.Cast(Of String)())
        Assert.DoesNotContain("MENU1", um.cmbUserGroup.Items.Cast(Of String)())
        um.OptGroupingType1.Checked = True
        Assert.Contains("SALES", um.cmbUserGroup.Items.Cast(Of String)())
        um.tstbCancel.PerformClick()
        um.Close()
    End Sub

    <Fact>
    Public Sub UserManagerAddsASecondQueueAndDeletesTheFirst()
        Scalar("delete from dtAgScty25100 where SlsmId = ?", "T14Q")
        Scalar("delete from dtAgQuLs25101 where SlsmId = ?", "T14Q")
        ' The user and its OLDGRP queue row are seeded directly, so the grid has a known first
        ' row.
        Scalar("insert into dtAgScty25100 (SlsmId, usr, IdEmp, slsmn) values (?, 'T14QUSR', 'T14Q', 'Queue Tester')", "T14Q")
        Scalar("insert into dtAgQuLs25101 (SlsmId, Slsmn, GrpNm) values (?, 'Queue Tester', 'OLDGRP')", "T14Q")
        Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
        SelectNode(um.twUsers, "T14QUSR")
        um.tstbEdit.PerformClick()
        ' DataGridView cells are indexed column first, then row. This is column 0 of row 0; (0, 1)
        ' below is the second row.
        Assert.Equal("OLDGRP", um.grdDisplayAgentGroups(0, 0).Value)

        ' Setting Checked on a radio button that is already checked raises no change. Going to
        ' type 2 and back makes type 1's change run before SALES is picked.
        um.OptGroupingType2.Checked = True
        um.OptGroupingType1.Checked = True
        um.cmbUserGroup.SelectedItem = "SALES"
        um.btnNewQueue1.PerformClick()
        Assert.Equal("SALES", um.grdDisplayAgentGroups(0, 1).Value)
        ' The queue row is in the table straight after the button, before any Save. That is why
        ' the test removes its rows itself at the end, and why Cancel leaves them.
        Assert.Equal("*46", Scalar("select lqueuOff from dtAgQuLs25101 where SlsmId = ? and GrpNm = 'SALES'", "T14Q"))

        ' Makes the OLDGRP row current, so the delete removes it; SALES then moves up to row 0.
        um.grdDisplayAgentGroups.CurrentCell = um.grdDisplayAgentGroups(0, 0)
        um.btnDelQueue1.PerformClick()
        Assert.Equal("SALES", um.grdDisplayAgentGroups(0, 0).Value)
        Assert.Equal(1L, CLng(Scalar("select count(*) from dtAgQuLs25101 where SlsmId = ?", "T14Q")))
        ' A group typed in that has no group row keeps none of SALES's extension and queues.
        um.cmbUserGroup.Text = "T47NEW"
        um.btnNewQueue1.PerformClick()
        ' concat_ws with an empty separator skips NULLs, so "" means all four columns are NULL or
        ' empty. For example, a GrpExt of '600' would give "600".
        Assert.Equal("", Scalar("select concat_ws('', GrpExt, lqueuDs, lqueuOn, lqueuOff) from dtAgQuLs25101 where SlsmId = ? and GrpNm = 'T47NEW'", "T14Q"))
        um.tstbCancel.PerformClick()
        um.Close()
        Scalar("delete from dtAgScty25100 where SlsmId = ?", "T14Q")
        Scalar("delete from dtAgQuLs25101 where SlsmId = ?", "T14Q")
    End Sub

    <Fact>
    Public Sub UserManagerAddsASkillSetQueueWithTheSkillSetsCodes()
        Scalar("delete from dtAgQuLs25101 where SlsmId = '001' and GrpNm = ?", "T23SKILL")
        Scalar("delete from dtAcaMnu55101 where grpNm = ?", "T23SKILL")
        ' A skill-set row with an extension and three queue codes that the new queue row is
        ' expected to copy.
        Scalar("insert into dtAcaMnu55101 (MnuNm, grpNm, ExtNo, lqueuDs, lqueuOn, lqueuOff) values ('T23MENU', ?, '623', 'T23Q', '*47', '*48')", "T23SKILL")
        Dim um As AlvaNor.frmUserManager = AlvaNorTests.OpenThroughForm1("btnUserManager")
        SelectNode(um.twUsers, "ADMIN")
        um.tstbEdit.PerformClick()
        um.OptGroupingType2.Checked = True
        um.cmbUserGroup.SelectedItem = "T23SKILL"
        um.btnNewQueue1.PerformClick()
        ' The row is read under SlsmId '001', the id the test uses for the ADMIN user. With a ' '
        ' separator, ExtNo 623 in GrpExt followed by the three codes gives "623 T23Q *47 *48".
        Assert.Equal("623 T23Q *47 *48", Scalar("select concat_ws(' ', GrpExt, lqueuDs, lqueuOn, lqueuOff) from dtAgQuLs25101 where SlsmId = '001' and GrpNm = ?", "T23SKILL"))
        um.tstbCancel.PerformClick()
        um.Close()
        Scalar("delete from dtAgQuLs25101 where SlsmId = '001' and GrpNm = ?", "T23SKILL")
        Scalar("delete from dtAcaMnu55101 where grpNm = ?", "T23SKILL")
    End Sub

    <Fact>
    Public Sub ContactsSavesFindsEditsAndDeletesAContact()
        Scalar("delete from dtCtMstr10101 where ph = ?", "5550914")
        Dim ct As AlvaNor.frmContacts = AlvaNorTests.OpenThroughForm1("btnContacts")
        ct.tstbNew.PerformClick()
        ct.txtCustomerPhone.Text = "5550914"
        ct.txtCustomerName.Text = "Fourteen Contact"
        ct.txtCelularPs.Text = "5551234"
        ct.tstbSave.PerformClick()
        ' The mobile number typed in txtCelularPs is stored in celPh, found by the main phone.
        Assert.Equal("5551234", Scalar("select celPh from dtCtMstr10101 where ph = ?", "5550914"))

        FindContact(ct, "Fourteen Contact")
        Assert.Equal("5551234", ct.txtCelularPs.Text)
        ct.tstbEdit.PerformClick()
        ct.txtCelularPs.Text = "5554321"
        ct.tstbSave.PerformClick()
        Assert.Equal("5554321", Scalar("select celPh from dtCtMstr10101 where ph = ?", "5550914"))

        FindContact(ct, "Fourteen Contact")
        Answer("Yes")
        ct.tstbDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from dtCtMstr10101 where ph = ?", "5550914")))
        ct.Close()
    End Sub

    ''' <summary>Find button, then the name picked in the search dialog; waits for the form's timer to show it.</summary>
    Private Shared Sub FindContact(ByVal ct As AlvaNor.frmContacts, ByVal pName As String)
        ct.btnFind.PerformClick()
        ' PerformClick has returned with the dialog still open, so it is modeless. Last picks the
        ' instance just opened if an older one is still around.
        Dim dlg As AlvaNor.dlgFindStations = Application.OpenForms.OfType(Of AlvaNor.dlgFindStations)().Last()
        Application.DoEvents()
        dlg.cmbContacts.SelectedItem = pName
        dlg.btnOK.PerformClick()
        ' If the name never shows within Pump's ten seconds, the assert below fails and reports
        ' the text that was shown.
        Pump(Function() ct.txtCustomerName.Text = pName)
        Assert.Equal(pName, ct.txtCustomerName.Text)
    End Sub

    <Fact>
    Public Sub ContactsPhonesAndAmountsTakeDigitsOnly()
        Dim ct As AlvaNor.frmContacts = AlvaNorTests.OpenThroughForm1("btnContacts")
        ' OnKeyPress is protected, so it is called through reflection. This raises KeyPress as
        ' typing would, and the box's handler rejects a key by setting Handled.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each box As TextBox In {ct.txtCelularPs, ct.txtTotalAmt}
            Dim letter As New KeyPressEventArgs("a"c)
            Dim digit As New KeyPressEventArgs("7"c)
            ' Each box is expected to reject "a" and let "7" through.
            onKeyPress.Invoke(box, {letter})
            onKeyPress.Invoke(box, {digit})
            Assert.True(letter.Handled)
            Assert.False(digit.Handled)
        Next
        ct.Close()
    End Sub

    <Fact>
    Public Sub ContactsAddsAPictureAndOpensTheListImport()
        Dim ct As AlvaNor.frmContacts = AlvaNorTests.OpenThroughForm1("btnContacts")
        ' An 8 by 8 PNG in the temp folder gives the picture dialog a real image file to load.
        Dim picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "contact14.png")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(picture, Imaging.ImageFormat.Png)
        End Using
        ct.tstbNew.PerformClick()
        ' Mono's open-file dialog may start in the desktop folder and, where the home has none, stops on a message box.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' Types the file name in the open-file dialog and presses Open, as a user would.
        Dim t As New Timer With {.Interval = 300}
        timers.Add(t)
        AddHandler t.Tick,
            Sub()
                ' Gathers every control of every open form, nested ones included, because the file
                ' dialog's controls sit inside panels.
                Dim all As New List(Of Control)
                Dim walk As Action(Of Control) = Sub(c)
                                                     all.Add(c)
                                                     For Each k As Control In c.Controls : walk(k) : Next
                                                 End Sub
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList() : walk(f) : Next
                ' The dialog's file name box is recognised by the text it starts with; until it
                ' appears, each tick ends here.
                Dim fileName As ComboBox = all.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Text = "OpenFileDialog1")
                If fileName Is Nothing Then Exit Sub
                t.Stop()
                all.Clear()
                ' After the dialog is found, only its own controls are searched for the Open
                ' button.
                walk(fileName.FindForm())
                fileName.Text = picture
                all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
            End Sub
        t.Start()
        ' A Label has no PerformClick, so OnClick is raised by reflection. The file dialog it
        ' opens is modal, and the timer fills it from inside that modal loop.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ct.lblAddPicture, {EventArgs.Empty})
        ' The chosen path is kept in txtCustomerPhoto and the image is loaded into the picture
        ' box.
        Assert.Equal(picture, ct.txtCustomerPhoto.Text)
        Assert.NotNull(ct.pictContactImg.Image)
        ct.tstbCancel.PerformClick()

        ct.tstbImport.PerformClick()
        Dim import As Form = Application.OpenForms.OfType(Of AlvaNor.frmImportList)().Last()
        Assert.True(import.Visible)
        import.Close()
        ct.Close()
    End Sub

    <Fact>
    Public Sub CrmCallBackNewSaveEditCancelDeleteExit()
        Scalar("delete from dtCrAtty60100 where ph = ?", "3055550114")
        Dim cb As AlvaNor.frmCrmCallBack = AlvaNorTests.OpenThroughForm1("btnCrmCallBack")
        cb.tstbNew.PerformClick()
        cb.txtSubject.Text = "Call Jane"
        cb.cmbRelatedTo.Text = "Customer"
        cb.txtContactPhone.Text = "3055550114"
        cb.tstbSave.PerformClick()
        ' The new call-back got the next id number.
        Dim id As String = CStr(Scalar("select iddc from dtCrAtty60100 where ph = ?", "3055550114"))
        ' The new id is expected to be exactly six digits.
        Assert.Matches("^[0-9]{6}$", id)

        ' Tree nodes are labelled with the call-back id.
        SelectNode(cb.TreeViewCallBack, id)
        Assert.Equal("Call Jane", cb.txtSubject.Text)
        ' A stored value the list lacks is added to it and shown.
        Assert.Equal("Customer", cb.cmbRelatedTo.Text)
        cb.tstbEdit.PerformClick()
        cb.txtSubject.Text = "Not kept"
        ' Cancel locks the boxes again and leaves the stored subject unchanged.
        cb.tstbCancel.PerformClick()
        Assert.False(cb.txtSubject.Enabled)
        Assert.Equal("Call Jane", Scalar("select Sbjct from dtCrAtty60100 where iddc = ?", id))
        cb.tstbEdit.PerformClick()
        cb.txtSubject.Text = "Call Jane again"
        cb.tstbSave.PerformClick()
        Assert.Equal("Call Jane again", Scalar("select Sbjct from dtCrAtty60100 where iddc = ?", id))

        SelectNode(cb.TreeViewCallBack, id)
        Answer("Yes")
        cb.tstbDelete.PerformClick()
        Assert.Equal(0L, CLng(Scalar("select count(*) from dtCrAtty60100 where iddc = ?", id)))
        ' The deleted id must be gone from the tree as well as from the table.
        Assert.DoesNotContain(id, cb.TreeViewCallBack.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        cb.tstbExit.PerformClick()
        ' Exit closes the form, and a modeless form that is closed is disposed.
        Assert.True(cb.IsDisposed)
    End Sub

    <Fact>
    Public Sub CrmCallBackReminderShowsAfternoonHours()
        Dim cb As AlvaNor.frmCrmCallBack = AlvaNorTests.OpenThroughForm1("btnCrmCallBack")
        cb.dtpRemindDate.Value = New Date(2026, 3, 5, 15, 30, 0)
        ' Day comes before month and hours run to 24: 5 March at 3:30 pm shows as "05/03/2026
        ' 15:30", not "03:30".
        Assert.Equal("05/03/2026 15:30", cb.dtpRemindDate.Text)
        cb.Close()
    End Sub

    <Fact>
    Public Sub QueueUsersShowsTheGroupsAndTheirUsers()
        Dim qu As AlvaNor.frmQueueUsers = AlvaNorTests.OpenThroughForm1("btnQueueUsers")
        Assert.Contains("SALES", qu.TreeViewQueue.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' Column 0 of row 0 in the agent grid, and column 1 of row 0 in the selected grid, are
        ' read against the seed data.
        Assert.Equal("Admin Agent", qu.grdDisplayAgentGroups(0, 0).Value)
        Assert.Equal("SALES", qu.grdSelectedDisplayAgentGroups(1, 0).Value)
        qu.Close()
    End Sub

End Class
