Imports Xunit

''' <summary>
''' The desk phone (004) as the program runs it: from the config folder, on the database and the
''' SIP control stand-in.
''' </summary>
Public Class DEx2PhoneTests

    <Fact>
    Public Sub StartsLogsTheStationAgentInAndGoesOnLine()
        ' Without MONO_IOMAP the data folder is not found and Load ends the process.
        Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))

        Dim phone As New DEx2Phone.frmDeskPhoneLite()
        phone.Show()
        Dim until As Date = Now.AddSeconds(20)
        While phone.cmdOnOffLine.Text <> "Go Off" And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While

        Assert.Equal("001", DEx2Phone.CCDExVariables.varSalesmanId)
        Assert.Equal("Go Off", phone.cmdOnOffLine.Text)
        Assert.True(phone.DialDirect.Enabled)
        Assert.Equal(4, phone.cboLineSel.Items.Count)
        phone.Close()
    End Sub

End Class
