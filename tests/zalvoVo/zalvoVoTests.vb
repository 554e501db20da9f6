Imports System.Data.Odbc
Imports Xunit

''' <summary>
''' The call distributor (zalvoVo) as the program runs it: frmSmartAcd shown from the config folder, on
''' the database and the SIP control stand-in.
''' </summary>
Public Class zalvoVoTests

    Private Shared Function StartAcd() As zalvoVo.frmSmartAcd
        ' Without MONO_IOMAP the data folder is not found and Load ends the process.
        Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))
        Dim acd As New zalvoVo.frmSmartAcd()
        acd.Show()
        Return acd
    End Function

    Private Shared Sub Sql(ByVal pSql As String)
        Using conn As New OdbcConnection("DSN=CCDEx;UID=ccdex;PWD=ccdex;"), cmd As New OdbcCommand(pSql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Sub WaitFor(ByVal pDone As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(20)
        While Not pDone() And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub StartsOnTheMenuAndRegistersItsAccount()
        Dim acd = StartAcd()
        WaitFor(Function() acd.tstLabelProgress.Text = "Registered successfully.")
        Assert.Equal("Registered successfully.", acd.tstLabelProgress.Text)
        Assert.Equal("MENU1", acd.txtMenuName.Text)
        Assert.Equal("SIP Ext.: 600", acd.tstLabelSipUserExt.Text)
        ' The account's four lines are open and the default line (the first) is selected.
        Assert.Equal(4, acd.cboLineSel.Items.Count)
        Assert.Equal(0, acd.cboLineSel.SelectedIndex)
        acd.Close()
    End Sub

    <Fact>
    Public Sub AppendsTheProfilesStatusesToTheStatusFile()
        Dim path As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config", "StatusCall.dat")
        Dim before As String = If(IO.File.Exists(path), IO.File.ReadAllText(path), "")
        Dim acd = StartAcd()
        Assert.Equal(before & "CALL BACKNO ANSWERSALE", IO.File.ReadAllText(path))
        acd.Close()
    End Sub

    <Fact>
    Public Sub ShowsTheMenusRoutingPathAndDnis()
        Dim acd = StartAcd()
        Assert.Equal({"Press 1 for sales", "     Press 2 for the queue"}, acd.lstRoutePath.Items.Cast(Of String)())
        Assert.Equal({"5550100", "5550101"}, acd.lstDnisList.Items.Cast(Of String)().OrderBy(Function(s) s))
        acd.Close()
    End Sub

    <Fact>
    Public Sub TakesTheCampaignFromTheSettings()
        Dim acd = StartAcd()
        Assert.Equal("SALES", zalvoVo.CCDExVariables.vgstrRunningCampaignName)
        acd.Close()
    End Sub

    ''' <summary>
    ''' The seed's agent logged in at the agent desktop (its only campaign) is on the board of the
    ''' seed's menu.
    ''' </summary>
    <Fact>
    Public Sub BoardListsTheAgentLoggedInAtTheDesk()
        Dim desks As Type = GetType(miroZaTests)
        Dim desk As miroZa.frmCMS = desks.GetMethod("LogIn", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {0, New String() {"ADMIN"}})
        Dim acd = StartAcd()
        Try
            WaitFor(Function() acd.dgrdListCallStatus.Rows.Count > 0)
            Assert.Contains("Admin Agent", acd.dgrdListCallStatus.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(0).Value)))
        Finally
            acd.Close()
            desks.GetMethod("CloseDesk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {desk})
        End Try
    End Sub

    ''' <summary>
    ''' A menu of its own group, so that other programs' stations do not count: the board and the
    ''' statistics follow the agents' rows on the refresh timer.
    ''' </summary>
    <Fact>
    Public Sub BoardAndStatisticsFollowTheAgentsRows()
        Sql("delete from dtAcaMnu55101 where MnuNm = 'ZMENU'; delete from dtLmSttn70101 where GrpNm = 'ZGRP';")
        Sql("insert into dtAcaMnu55101 (MnuNm, grpNm, ExtNo, ExtAuth, ExtPwd, ExtgrpQu, spAccNm) values ('ZMENU', 'ZGRP', '700', '700', '700', '700', 'LOCAL');
             insert into dtLmSttn70101 (hstnm, slsmn, usrExt, GrpNm, Sttus, oln) values ('zh1', 'Ana', '701', 'ZGRP', 'Idle', 1), ('zh2', 'Ben', '702', 'ZGRP', 'Idle', 1);")
        Dim acd = StartAcd()
        Try
            acd.FindSkillMenuSipRegister("ZMENU")
            WaitFor(Function() acd.dgrdListCallStatus.Rows.Count = 2 AndAlso acd.dgrdListCallStatus.Rows(0).Cells(5).Value = "ZGRP")
            Assert.Equal(2L, acd.vcntTotalFreeAgentPredictive)

            Sql("update dtLmSttn70101 set Sttus = 'Busy' where hstnm = 'zh2'")
            WaitFor(Function() acd.vcntTotalFreeAgentPredictive = 1)
            Assert.Equal("Busy", acd.dgrdListCallStatus.Rows(1).Cells(2).Value)
            Assert.Equal(2L, acd.vOPnumTotalAgentOnLinePred)
            Assert.Equal(1L, acd.vOPexp)
            Assert.Equal({"701"}, acd.lstFreeStationBeingDialedList.Items.Cast(Of String)())

            Sql("update dtLmSttn70101 set oln = 0 where hstnm = 'zh1'")
            WaitFor(Function() acd.dgrdListCallStatus.Rows.Count = 1)
            Assert.Equal(0L, acd.vcntTotalFreeAgentPredictive)
            Assert.Empty(acd.lstFreeStationBeingDialedList.Items)
        Finally
            acd.Close()
            Sql("delete from dtAcaMnu55101 where MnuNm = 'ZMENU'; delete from dtLmSttn70101 where GrpNm = 'ZGRP';")
        End Try
    End Sub

End Class
