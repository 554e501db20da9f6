''' <summary>
''' Login form that, on load, resolves a data path, starts the ODBC connection from shared settings
''' and reads a default campaign. On OK it checks the typed credentials and publishes the user name,
''' SIP accounts and default campaign into the shared CCDExVariables state before closing. Cancel
''' clears that login state and either just closes (module login) or also deletes the Dialer.use
''' file and ends the process. SetClientCampaignTable fills the shared client table names from
''' per-campaign or default settings. Load must run before OK, which uses the campaign read at load.
''' </summary>
Public Class frmLoginProgram
    Dim varstrCampaingDefault As String = ""
    Private Sub frmLoginAcd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CCDExVariables.varRutaDatos = vLoadRuta()
        ' An empty data path stops the whole process at once, so no connection is attempted.
        If CCDExVariables.varRutaDatos = "" Then
            End
        End If
        SetConnectionString()
        StartConCCDExOdbc(CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNname, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNuid, CCDExVariables.m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        ' Cached for OK_Click, which assigns it as the selected campaign without asking the user.
        varstrCampaingDefault = FindIdFieldValueVariant("CmpngDef", 0)
    End Sub

    Private Sub cmbAcdOptions_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    Public Sub SetClientCampaignTable(sctCampaign As String)
        Try
            CCDExVariables.vgboolEnabledClientTableNameByCampaign = FindIdFieldValueVariant("CltTblByCmpngOn", 0)
            ' When the flag is on, each of the three table names is looked up for the trimmed
            ' campaign by its own key; otherwise the three global defaults are used.
            If CCDExVariables.vgboolEnabledClientTableNameByCampaign = True Then
                CCDExVariables.vgstrClientTableNameCampaign = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmclt")
                CCDExVariables.vgstrClientTableNameCampaignBack = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmcltbk")
                CCDExVariables.vgstrClientDetailsTableNameCampaign = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmcltDtil")
            Else
                CCDExVariables.vgstrClientTableNameCampaign = FindIdFieldValueVariant("CltTblDef", 0)
                CCDExVariables.vgstrClientTableNameCampaignBack = FindIdFieldValueVariant("CltTblbkDef", 0)
                CCDExVariables.vgstrClientDetailsTableNameCampaign = FindIdFieldValueVariant("CltDtilTblDef", 0)
            End If
        Catch ex As Exception
            ' Errors are only logged, not rethrown, so any table names set before the failure keep
            ' their new values and the rest keep their old ones.
            WriteLogFilesACD("logAcd.log", "Error 401002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        CCDExVariables.vartxtNombreUsuarioGeneralLogiado = ""
        CCDExVariables.LoginSucceeded = False
        CCDExVariables.boolVarLoginGarantizado = False
        ' In module login only the form closes; the process keeps running and Dialer.use is left
        ' in place.
        If CCDExVariables.boolLoginModulos = True Then
            Me.Close()
            Exit Sub
        End If
        ' The file is looked for in the current working directory, not the executable's folder.
        If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory & "\Dialer.use") Then
            System.IO.File.Delete(System.IO.Directory.GetCurrentDirectory & "\Dialer.use")
        End If
        Me.Close()
        End
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Both values are trimmed and uppercased before checking, so a case difference alone does
        ' not cause a failure; on failure the form stays open with focus on the password.
        If Not VerificaUsuarioClaveCenter(txtUsername.Text.Trim.ToUpper, txtPassword.Text.Trim.ToUpper) Then
            txtPassword.Focus()
            Exit Sub
        End If
        ' The stored user name is trimmed but keeps the case the user typed.
        CCDExVariables.vartxtNombreUsuarioGeneralLogiado = txtUsername.Text.Trim
        CCDExVariables.varUserNameLoginDialer = txtUsername.Text.Trim
        CCDExVariables.vstrSipServerAccountSelectedGroup = FindAgentGroupSipAccount(CCDExVariables.vstrSipUserSelectedGroupName.Trim)
        CCDExVariables.gvarDialerCampaignSelected = varstrCampaingDefault
        CCDExVariables.vstrSipServerAccountSelectedCampaign = FindSipServerAccountCampaign(CCDExVariables.gvarDialerCampaignSelected)
        ' Cleared so the password does not stay in the control after the form closes.
        txtPassword.Text = ""
        Me.Close()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box takes the same path as clicking OK.
            OK_Click(sender, e)
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub txtUsername_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsername.KeyDown
        If Not Me.Controls.Count = 0 Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrlcurr As Control
                ctrlcurr = Me.ActiveControl
                Dim goingdown As Boolean
                goingdown = e.KeyCode = Keys.Down
                ' Enter moves focus forward, to the next tab-stop control.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                    goingdown = True
                End If
                Do
                    'browses thru controls til finds one we can focus
                    ctrlcurr = Me.GetNextControl(ctrlcurr, goingdown)
                    ' Controls that cannot take focus or have TabStop off are skipped, and the
                    ' walk goes on to the next one.
                    If Not ctrlcurr Is Nothing AndAlso ctrlcurr.CanFocus AndAlso ctrlcurr.TabStop Then
                        ctrlcurr.Focus()
                        Exit Do
                    End If
                Loop
            End If
        End If
    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged

    End Sub
End Class
