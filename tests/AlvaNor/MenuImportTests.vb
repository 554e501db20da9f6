Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' Menu categories, menu options, queue settings, the list import and the DNC list, each opened
''' through Form1 as the admin program opens them and driven through their controls; the tables
''' are read back through the program's DSN. Rows made here use codes and phones starting T15/55515.
''' </summary>
Public Class MenuImportTests

    Private Shared Function Open(Of T As Form)(ByVal pButton As String) As T
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        Dim main As New AlvaNor.Form1()
        main.Show()
        CType(main.Controls(pButton), Button).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Private Shared Function Db(ByVal pSql As String, ParamArray pValues() As String) As Object
        Using conn As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;")
            conn.Open()
            Dim cmd As New OdbcCommand(pSql, conn)
            Array.ForEach(pValues, Sub(v) cmd.Parameters.AddWithValue("@v", v))
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs a timer that does pAction on the first open form whose type name has pName.</summary>
    Private Shared Sub OnNextForm(ByVal pName As String, ByVal pAction As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name.Contains(pName))
                               If f Is Nothing OrElse Not f.Visible Then Return
                               t.Stop()
                               pAction(f)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Clicks the button pText of pForm, wherever it sits in the form.</summary>
    Private Shared Sub Press(ByVal pForm As Control, ByVal pText As String)
        For Each c As Control In pForm.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = pText Then CType(c, Button).PerformClick() : Return
            Press(c, pText)
        Next
    End Sub

    Private Shared Sub PumpUntil(ByVal pDone As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        While Not pDone() And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Sub Pick(ByVal pTree As TreeView, ByVal pText As String)
        pTree.SelectedNode = pTree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = pText)
    End Sub

    <Fact>
    Public Sub MenuCategoryAddsAnItemToTheCategoryAndFindsIt()
        Db("delete from dtRtCitm75109 where itmcd = 'T15A'")
        Dim mc = Open(Of AlvaNor.frmMenuCategory)("btnMenuCategory")
        Pick(mc.twSipAccount, "Pizza")
        Assert.Equal("Pizza", mc.txtCategory.Text)
        mc.tstbNew.PerformClick()
        Dim dlg = Application.OpenForms.OfType(Of AlvaNor.dlgFindItemRest)().Last()
        Dim values() As String = {"T15A", "Quattro T15", "13", "1", "FOOD", "M1", "S1", "0", "0"}
        Dim boxes = dlg.Controls.OfType(Of TextBox)().ToList()
        For i As Integer = 0 To 8 : boxes(i).Text = values(i) : Next
        dlg.btnOK.PerformClick()
        PumpUntil(Function() Convert.ToInt32(Db("select count(*) from dtRtCitm75109 where itmcd = 'T15A'")) = 1)
        Assert.Equal("Pizza", Db("select sze from dtRtCitm75109 where itmcd = 'T15A'"))
        mc.btnRefresh.PerformClick()
        mc.cmbSearchBy.SelectedIndex = 1
        mc.cmbSearchParams.Text = "Quattro T15"
        mc.btnFind.PerformClick()
        Assert.Equal("T15A", mc.dgrdCategoryItems(mc.dgrdCategoryItems.CurrentRowIndex, 1).ToString())
        mc.Close()
        Db("delete from dtRtCitm75109 where itmcd = 'T15A'")
    End Sub

    <Fact>
    Public Sub MenuCategoryDeletesTheItemShown()
        Db("delete from dtRtCitm75109 where itmcd = 'T15D'")
        Db("insert into dtRtCitm75109 (itmcd, sze, Itmds) values ('T15D', 'Pizza', 'Delete T15')")
        Dim mc = Open(Of AlvaNor.frmMenuCategory)("btnMenuCategory")
        mc.cmbSearchBy.SelectedIndex = 1
        mc.cmbSearchParams.Text = "Delete T15"
        mc.btnFind.PerformClick()
        ' A double click on the row shows the item, as on the grid.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(mc.dgrdCategoryItems, {EventArgs.Empty})
        Assert.Equal("T15D", mc.vCtrlTextboxtxtItemCode.Text)
        OnNextForm("MessageBoxForm", Sub(f) Press(f, "Yes"))
        mc.tstbDelete.PerformClick()
        Assert.Equal(0, Convert.ToInt32(Db("select count(*) from dtRtCitm75109 where itmcd = 'T15D'")))
        mc.Close()
    End Sub

    <Fact>
    Public Sub MenuOptionsShowTheSelectedOption()
        Dim mo = Open(Of AlvaNor.frmMenuOptRest)("btnMenuOptRest")
        Pick(mo.TreeViewMenu, "M1")
        Assert.Equal("Food", mo.txtDescripcion.Text)
        Assert.True(mo.chkEnabledMenu.Checked)
        Assert.Equal("Pizza", mo.dgrdCategoryItems(0, 0).ToString())
        mo.Close()
    End Sub

    <Fact>
    Public Sub QueueSettingsShowTheSelectedQueue()
        Dim qs = Open(Of AlvaNor.frmQueueSettings)("btnQueueSettings")
        Pick(qs.TreeViewQueue, "MENU1")
        Assert.Equal("600", qs.txtMenuExtensionSipLogin.Text)
        Assert.Equal("20", qs.txtServicesLevel.Text)
        qs.Close()
    End Sub

    ''' <summary>
    ''' A CSV file of four lines: two new numeric phones land in the customer table; a phone that is
    ''' already there and a non-numeric one are skipped.
    ''' </summary>
    <Fact>
    Public Sub ListImportPutsTheNewNumericPhonesInTheCampaignTable()
        Db("delete from dtCtMstr10101 where ph like '55515%'")
        Db("insert into dtCtMstr10101 (ph, nm) values ('5551500', 'Old T15')")
        Dim csv As String = IO.Path.Combine(IO.Path.GetTempPath(), "list15.csv")
        IO.File.WriteAllLines(csv, {"5551501,Ann T15,Boston", "5551502,Bob T15,Denver", "5551500,Again T15,Reno", "55515X,Bad T15,Nowhere"})
        Dim il = Open(Of AlvaNor.frmImportList)("btnImportList")
        Pick(il.twCampaignList, "SALES")
        ' Mono's open-file dialog may start in the desktop folder and, where the home has none, stops on a message box.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' Types the whole path in the file name box of the open-file dialog and presses Open.
        OnNextForm("DialogForm", Sub(f)
                                     f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = csv
                                     Press(f, "Open")
                                 End Sub)
        il.btnSelectFileName.PerformClick()
        Assert.Contains("5551502,Bob T15,Denver", il.rtbFileToImport.Text)
        For Each field As String In {"Phone", "Name", "City"}
            il.lstClientFieldsDisplayName.SelectedItem = field
            il.cmdAddFieldClient.PerformClick()
        Next
        il.tstbInsertImport.PerformClick()
        Assert.Equal("Boston", Db("select cty from dtCtMstr10101 where ph = '5551501'"))
        Assert.Equal("Bob T15", Db("select nm from dtCtMstr10101 where ph = '5551502'"))
        Assert.Equal(1, Convert.ToInt32(Db("select count(*) from dtCtMstr10101 where ph = '5551500'")))
        Assert.Equal(0, Convert.ToInt32(Db("select count(*) from dtCtMstr10101 where ph = '55515X'")))
        Assert.Equal("2", il.lblLeadImported.Text)
        il.Close()
        Db("delete from dtCtMstr10101 where ph like '55515%'")
    End Sub

    ''' <summary>
    ''' The import's format check of a list file leaves the file free, so a corrected list can be
    ''' written over it at once.
    ''' </summary>
    <Fact>
    Public Sub ListImportCheckLeavesTheFileFree()
        Dim csv As String = IO.Path.Combine(IO.Path.GetTempPath(), "check15.csv")
        IO.File.WriteAllLines(csv, {"5551501,Ann T15,Boston"})
        Assert.False(AlvaNor.Modgrl.CheckFileImportError(csv, "ph,nm,cty", "Phone,Name,City", True))
        IO.File.WriteAllLines(csv, {"5551502,Bob T15,Denver"})
    End Sub

    <Fact>
    Public Sub DncListSearchFiltersByState()
        Db("delete from dtCtMstr10101 where ph = '5551599'")
        Db("insert into dtCtMstr10101 (ph, nm, st) values ('5551599', 'Dnc T15', 'FL')")
        Dim dn = Open(Of AlvaNor.frmImportDnc)("btnImportDnc")
        dn.TabControl1.SelectedTab = dn.TabPage1
        dn.cmbSearchBy.SelectedItem = "State"
        dn.cmbSearchParams.Text = "FL"
        dn.chkUseFilter.Checked = True
        dn.btnFind.PerformClick()
        Dim rows = CType(dn.dgrdContact.DataSource, DataView)
        Assert.True(rows.Count > 0)
        Assert.All(rows.Cast(Of DataRowView)(), Sub(r) Assert.Equal("FL", r("st").ToString()))
        dn.Close()
        Db("delete from dtCtMstr10101 where ph = '5551599'")
    End Sub

End Class
