Imports Xunit

''' <summary>
''' The agent desktop (001) as the program runs it: frmCMS from the config folder, on the database
''' and the SIP control stand-in; its login timer opens frmLoginCMS.
''' </summary>
Public Class miroZaTests

    <Fact>
    Public Sub RefusesAWrongPasswordThenLogsInAndGoesOnLine()
        ' Without MONO_IOMAP the data folder is not found and Load ends the process.
        Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))
        IO.Directory.SetCurrentDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "config"))

        ' Answers the login dialog the way a user would: first a wrong password, then, once the
        ' refusal has been shown and closed, the seed agent's own.
        Dim attempts As Integer = 0
        Dim refused As Boolean = False
        Dim driver As New Timer With {.Interval = 300}
        AddHandler driver.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        refused = True
                        f.Close()
                    ElseIf TypeOf f Is miroZa.frmLoginCMS AndAlso f.Visible AndAlso attempts = If(refused, 1, 0) Then
                        Dim login As miroZa.frmLoginCMS = DirectCast(f, miroZa.frmLoginCMS)
                        attempts += 1
                        login.txtUsername.Text = "ADMIN"
                        login.txtPassword.Text = If(refused, "ADMIN", "WRONG")
                        login.BeginInvoke(New MethodInvoker(AddressOf login.OK.PerformClick))
                    End If
                Next
            End Sub
        driver.Start()

        Dim desk As New miroZa.frmCMS()
        desk.Show()
        Dim until As Date = Now.AddSeconds(40)
        While desk.cmdOnOffLine.Text <> "Go Off" And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        driver.Stop()

        Assert.True(refused)
        Assert.Equal(2, attempts)
        Assert.Equal("001", miroZa.CCDExVariables.varSalesmanId)
        Assert.Equal("Go Off", desk.cmdOnOffLine.Text)
        Assert.True(miroZa.ModuloVariables.m_gvboolHostAgentRegisteredOnline)
        desk.Close()
    End Sub

End Class
