Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' The SIP server settings screens (table dtSpSrvr92101, dial plans dtSpDpln92001), opened through
''' Form1 and driven through their toolbar buttons, tree and boxes; the tables are read back
''' through the program's DSN. The accounts made here are named T13*.
''' </summary>
Public Class SipSettingsTests

    ''' <summary>
    ''' Relative paths the program opens resolve in the config folder four levels above the test
    ''' binaries. Last picks the form just opened, since earlier tests in this class may leave
    ''' instances in OpenForms.
    ''' </summary>
    Private Shared Function OpenScreen(Of T As Form)(ByVal pButton As String) As T
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        Dim main As New AlvaNor.Form1()
        main.Show()
        ' Controls(name) looks only at Form1's direct children, so the button must sit directly on
        ' the form.
        CType(main.Controls(pButton), Button).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Runs pSql with the values for its "?" marks; the first column of its first row.</summary>
    Private Shared Function Db(ByVal pSql As String, ParamArray pValues() As String) As Object
        Using conn As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            conn.Open()
            Dim cmd As New OdbcCommand(pSql, conn)
            ' The values fill the "?" marks by position; the ODBC provider ignores the parameter
            ' name.
            Array.ForEach(pValues, Sub(v) cmd.Parameters.AddWithValue("@v", v))
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A new account T13pName (only its name, domain and proxy set), as a row of its own.</summary>
    Private Shared Sub MakeAccount(ByVal pName As String)
        ' Removes a row left by an earlier run, so each test starts from one fresh row.
        Db("delete from dtSpSrvr92101 where AccNm = ?", pName)
        Db("insert into dtSpSrvr92101 (AccNm, Locdom, vopSpPxy) values (?, '127.0.0.1', '127.0.0.1')", pName)
    End Sub

    ''' <summary>Selects pName in the account tree, as a click on its node does.</summary>
    Private Shared Sub Pick(ByVal pTree As TreeView, ByVal pName As String)
        ' Setting the node directly raises no selection event when that node is already selected.
        pTree.SelectedNode = pTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = pName)
    End Sub

    ''' <summary>The server settings screen as Form1 opens it, its edit cancelled and pAccount selected.</summary>
    Private Shared Function OpenServerSettingsOn(ByVal pAccount As String) As AlvaNor.frmSipServerSettings
        Dim screen = OpenScreen(Of AlvaNor.frmSipServerSettings)("btnSipServerSettings")
        screen.tstbCancel.PerformClick()
        Pick(screen.twSipAccount, pAccount)
        Return screen
    End Function

    ''' <summary>Presses pButton on the next message box the screen shows.</summary>
    Private Shared Sub PressOnMessageBox(ByVal pButton As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The box's form is found by its class name. The timer stops at the
                               ' first box, so each call answers one box.
                               Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                               If box Is Nothing Then Return
                               t.Stop()
                               box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = pButton).PerformClick()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub SelectingAnAccountShowsItsFields()
        Dim screen = OpenServerSettingsOn("LOCAL")
        ' The seeded LOCAL account is expected to have login 101.
        Assert.Equal("101", screen.txtEditLoginId.Text)
        Assert.Equal("127.0.0.1", screen.txtEditSIPProxy.Text)
        Assert.True(screen.tstbEdit.Enabled)
        screen.Close()
    End Sub

    <Fact>
    Public Sub NewAccountIsSavedWithItsDialPlan()
        Db("delete from dtSpSrvr92101 where AccNm = 'T13NEW'")
        Dim screen = OpenScreen(Of AlvaNor.frmSipServerSettings)("btnSipServerSettings")
        screen.tstbCancel.PerformClick()
        screen.tstbNew.PerformClick()
        screen.txtSipAccount.Text = "T13NEW"
        screen.txtDomainName.Text = "127.0.0.1"
        screen.txtEditSIPProxy.Text = "127.0.0.1"
        screen.txtEditLoginId.Text = "113"
        screen.txtDialPlan.Text = "<1>(xxxxxxxxxx){9}"
        screen.tstbSave.PerformClick()
        Assert.Equal("113", Db("select LgUsr from dtSpSrvr92101 where AccNm = 'T13NEW'"))
        ' The trunk stored in the dial-plan table is expected to be "9", the number in the plan's
        ' braces.
        Assert.Equal("9", Db("select trk from dtSpDpln92001 where AccNm = 'T13NEW'"))
        Assert.Contains("T13NEW", screen.twSipAccount.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' After a save, the dial plan box is expected to be empty.
        Assert.Equal("", screen.txtDialPlan.Text)
        screen.Close()
    End Sub

    <Fact>
    Public Sub ADialPlanThatFailsItsCheckStaysOnTheForm()
        MakeAccount("T23BAD")
        Dim screen = OpenServerSettingsOn("T23BAD")
        screen.tstbEdit.PerformClick()
        ' The ">" after "<1" is left out, so the plan check fails.
        screen.txtDialPlan.Text = "<1(xxxxxxxxxx){9}"
        ' Set up before Save, because the check's message box is modal.
        PressOnMessageBox("OK")
        screen.tstbSave.PerformClick()
        ' After the refusal, the account and the bad plan are still on the form, so the user can
        ' correct the plan and save again.
        Assert.Equal("T23BAD", screen.txtSipAccount.Text)
        Assert.Equal("<1(xxxxxxxxxx){9}", screen.txtDialPlan.Text)
        screen.txtDialPlan.Text = "<1>(xxxxxxxxxx){9}"
        screen.tstbSave.PerformClick()
        Assert.Equal("9", Db("select trk from dtSpDpln92001 where AccNm = 'T23BAD'"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub EditedAccountIsSavedAndCancelledEditIsNot()
        MakeAccount("T13EDIT")
        Dim screen = OpenServerSettingsOn("T13EDIT")
        screen.tstbEdit.PerformClick()
        screen.txtEditDisplayName.Text = "Edited"
        screen.tstbSave.PerformClick()
        Assert.Equal("Edited", Db("select DplyNm from dtSpSrvr92101 where AccNm = 'T13EDIT'"))

        Pick(screen.twSipAccount, "T13EDIT")
        screen.tstbEdit.PerformClick()
        screen.txtEditDisplayName.Text = "Cancelled"
        screen.tstbCancel.PerformClick()
        ' Cancel locks the edit boxes, and the stored name stays the one saved before.
        Assert.False(screen.txtEditDisplayName.Enabled)
        Assert.Equal("Edited", Db("select DplyNm from dtSpSrvr92101 where AccNm = 'T13EDIT'"))
        screen.Close()
    End Sub

    <Fact>
    Public Sub DeletedAccountLeavesTheTableAndTheTree()
        MakeAccount("T13DEL")
        Dim screen = OpenServerSettingsOn("T13DEL")
        PressOnMessageBox("Yes")
        screen.tstbDelete.PerformClick()
        Assert.Equal(0L, Convert.ToInt64(Db("select count(*) from dtSpSrvr92101 where AccNm = 'T13DEL'")))
        Assert.DoesNotContain("T13DEL", screen.twSipAccount.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        screen.Close()
    End Sub

    <Fact>
    Public Sub SetDefaultStoresTheAccountTheScreenOpensWith()
        MakeAccount("T13DEF")
        Dim screen = OpenServerSettingsOn("T13DEF")
        screen.tstbEdit.PerformClick()
        screen.btnSetSipDefault.PerformClick()
        screen.Close()
        Try
            ' Finally puts back 'LOCAL' even if an assert fails, so the other tests open the
            ' screen on the usual account.
            Assert.Equal("T13DEF", Db("select SpAccntDef from dtCfCfgn35001"))
            Dim again = OpenScreen(Of AlvaNor.frmSipServerSettings)("btnSipServerSettings")
            ' The reopened screen starts on the account stored as the default.
            Assert.Equal("T13DEF", again.txtSipAccount.Text)
            again.Close()
        Finally
            Db("update dtCfCfgn35001 set SpAccntDef = 'LOCAL'")
        End Try
    End Sub

    <Fact>
    Public Sub FindFiltersTheStationLoginsAndRefreshBringsThemBack()
        Dim screen = OpenScreen(Of AlvaNor.frmSipServerSettings)("btnSipServerSettings")
        screen.TabControl3.SelectedTab = screen.TabPage8
        screen.chkUseFilter.Checked = True
        screen.cmbSearchParams.Text = "999"
        screen.btnFind.PerformClick()
        ' With the filter on, "999" matches no station login, so the first table is empty.
        Assert.Equal(0, screen.dtb(0).Rows.Count)
        screen.btnRefresh.PerformClick()
        ' The grid is read as first row, second column, and is expected to hold login 101 again
        ' after the refresh.
        Assert.Equal("101", screen.dgrdSipUsers(0, 1).ToString())
        screen.Close()
    End Sub

    <Fact>
    Public Sub AProxyThatIsNoAddressIsRefused()
        Dim screen = OpenScreen(Of AlvaNor.frmSipServerSettings)("btnSipServerSettings")
        ' "999" is over 255, so this is no IPv4 address. The box's validation shows a message,
        ' answered ahead of time.
        screen.txtEditOutBoundProxy.Text = "999.1.1.1"
        PressOnMessageBox("OK")
        ' ValidateChildren runs each child's validation and returns False when one of them
        ' cancels.
        Assert.False(screen.ValidateChildren())
        screen.txtEditOutBoundProxy.Text = "127.0.0.2"
        Assert.True(screen.ValidateChildren())
        screen.Close()
    End Sub

    <Fact>
    Public Sub SipSettingsLiteSavesTheAccountItShows()
        MakeAccount("T13LTE")
        Dim screen = OpenScreen(Of AlvaNor.frmSipSettingslte)("btnSipSettingslte")
        screen.tstbCancel.PerformClick()
        Pick(screen.twSipAccount, "T13LTE")
        screen.tstbEdit.PerformClick()
        screen.txtEditLoginId.Text = "213"
        screen.tstbSave.PerformClick()
        Assert.Equal("213", Db("select LgUsr from dtSpSrvr92101 where AccNm = 'T13LTE'"))
        screen.Close()
    End Sub

End Class
