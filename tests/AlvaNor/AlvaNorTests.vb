Imports Xunit

''' <summary>
''' The admin program (AlvaNor) as it runs: from the config folder, Form1 starts up (data folder,
''' connection settings, ODBC connections) and each of its buttons opens an admin screen.
''' </summary>
Public Class AlvaNorTests

    ''' <summary>
    ''' Shows Form1 as the program does, clicks the button, returns the screen it opened. Closing
    ''' the screen closes that Form1 too.
    ''' </summary>
    Friend Shared Function OpenThroughForm1(ByVal pButton As String) As Form
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        Dim main As New AlvaNor.Form1()
        main.Show()
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        CType(main.Controls(pButton), Button).PerformClick()
        Application.DoEvents()
        Dim screen As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) Not before.Contains(f) AndAlso Not f.InvokeRequired)
        AddHandler screen.FormClosed, Sub() main.Close()
        Return screen
    End Function

    <Fact>
    Public Sub UserManagerListsTheUsers()
        Dim screen As AlvaNor.frmUserManager = OpenThroughForm1("btnUserManager")
        Assert.Contains("ADMIN", screen.twUsers.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        screen.Close()
    End Sub

    <Fact>
    Public Sub SipServerSettingsListsTheAccountsAndStationLogins()
        Dim screen As AlvaNor.frmSipServerSettings = OpenThroughForm1("btnSipServerSettings")
        Assert.Equal("LOCAL", screen.twSipAccount.Nodes(0).Nodes(0).Text)
        Assert.Equal("101", screen.dgrdSipUsers(0, 1).ToString())
        screen.Close()
    End Sub

    ''' <summary>The other screens open from Form1 with their controls made.</summary>
    <Theory>
    <InlineData("btnContacts", "frmContacts")>
    <InlineData("btnCrmCallBack", "frmCrmCallBack")>
    <InlineData("btnSipSettingslte", "frmSipSettingslte")>
    <InlineData("btnMenuCategory", "frmMenuCategory")>
    <InlineData("btnMenuOptRest", "frmMenuOptRest")>
    <InlineData("btnQueueSettings", "frmQueueSettings")>
    <InlineData("btnQueueUsers", "frmQueueUsers")>
    <InlineData("btnImportList", "frmImportList")>
    <InlineData("btnImportDnc", "frmImportDnc")>
    Public Sub AdminScreenOpens(ByVal pButton As String, ByVal pForm As String)
        Dim screen As Form = OpenThroughForm1(pButton)
        Assert.Equal(pForm, screen.GetType().Name)
        Assert.True(screen.Visible)
        Assert.NotNull(screen.Controls("tstGeneral"))
        screen.Close()
    End Sub

    ''' <summary>
    ''' The activation dialog as miroZa opens it for this machine's MAC address (no licence row in the
    ''' database): a made-up key does not verify, so it is refused and nothing is activated.
    ''' </summary>
    <Fact>
    Public Sub ActivationRefusesAKeyThatDoesNotVerify()
        Dim screen As Form = OpenThroughForm1("btnContacts")
        AlvaNor.ModuloVariables.m_vgstrActivationKeyMacAddressSelected = AlvaNor.Modgrl.GetMacAddress()
        Dim dialog As New AlvaNor.FrmActivationKey()
        dialog.Show()
        dialog.txtRegistrationKey.Text = "1A2B3C-4D5E6F"
        dialog.cmdnext.PerformClick()
        Assert.Equal("Invalid Activation Key.", dialog.txtStatus.Text)
        Assert.False(AlvaNor.ModuloVariables.m_gvBoolAutorizationKeyAllreadyActivated)
        dialog.Close()
        screen.Close()
    End Sub

    ''' <summary>The data controls' search of a dataset by two fields finds a row that holds both values.</summary>
    <Fact>
    Public Sub FindsARecordByTwoFieldsOnlyWhereOneRowHoldsBoth()
        Dim data As New DataSet()
        Dim table As DataTable = data.Tables.Add("dtCtMstr10101")
        table.Columns.Add("ph")
        table.Columns.Add("nm")
        table.Rows.Add("5550123", "Ann")
        table.Rows.Add("5550124", "Bob")
        Dim controls As New AlvaNor.ClassDataControles()
        Assert.False(controls.BuscarRegistroDataSet2Campos("ph", "nm", "5550123", "Bob", "dtCtMstr10101", data))
        Assert.True(controls.BuscarRegistroDataSet2Campos("ph", "nm", "5550124", "Bob", "dtCtMstr10101", data))
    End Sub

    ''' <summary>A value whose commas went in as « comes back with its commas and its spaces.</summary>
    <Fact>
    Public Sub RestoresTheCommasOfAValueKeepingItsSpaces()
        Dim controls As New AlvaNor.ClassDataControles()
        Assert.Equal("12 Main St, Akron", controls.RetornarComaDatosCampos(controls.RemoverComaDatosCampos("12 Main St, Akron")))
    End Sub

End Class
