' Login form that fills three selection lists on load, checks the user's credentials and copies
' the chosen queue, campaign and station into shared global variables for the rest of the program.
' On load it first resolves the data path, then sets up the connections, then fills cmbQueue,
' cmbCampaigns and the two station lists in that order. Each fill method chooses between an ODBC
' stored-procedure call and a plain OLE DB table query using the same two global flags. Each fill
' opens and closes its connection itself. OK_Click verifies the credentials, then derives the
' campaign-specific client table names through SetClientCampaignTable. Cancel_Click clears the
' login state and either closes only this window or ends the whole process.
Imports System.Data.Odbc
Imports System.IO
Public Class frmLoginCMS

    Private Sub frmLoginAcd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty path from vLoadRuta makes End terminate the whole process at once, before any
        ' connection or list is set up.
        varRutaDatos = ConnModule.vLoadRuta()
        If varRutaDatos = "" Then 'No existe el folder
            End
            Exit Sub
        End If

        ' The connection setup must run before the three fill calls below, because they read the
        ' shared connection objects and connection string.
        ConnModule.SetConnectionString() 'Aqui asigna la ruta en el modulo de conexiones al connectionstring y setea varibles

        ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        InitLoginParameters()

        fnFillcampaignlist()
        fnFillStationlist()
    End Sub
    ''' <summary>
    ''' Loads menu names from column MnuNm into cmbQueue and selects the first one. The stored
    ''' procedure is used only when both global flags equal 1. Otherwise the table is queried
    ''' through OLE DB, ordered by MnuNm.
    ''' </summary>
    Public Sub InitLoginParameters()
        Dim intRecordAffected As Integer
        Dim intReaderRecordAffected As Integer

        Dim strSentence As String = ""
        Dim sqlDataReader As Odbc.OdbcDataReader
        Dim oledbDataReader As OleDb.OleDbDataReader
        Dim strBaseSentence As String = ""


        'Checar el tipo de acceso a la base de datos
        ' Inicializar variables
        intReaderRecordAffected = 0
        intRecordAffected = 0


        Try
            ' Both flags must be exactly 1. For example, flags 1 and 0 take the OLE DB branch.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then '    - - - - - - - PROCEDIMIENTOS DE ALMACENADO ODBC
                strSentence = "{call spGetSQLAllACDMnu55101 " & "}" 'Sentencia base
                ' The command reuses the shared ODBC connection sqlConncnConCCDEx. The connection
                ' has to be closed on entry, because Open throws on an already open connection and
                ' the inner Catch would then leave the list empty.
                Dim sqlCmd As New OdbcCommand(strSentence, sqlConncnConCCDEx)

                sqlCmd.CommandType = CommandType.StoredProcedure
                'open the database
                Try
                    ' Opening and closing inside each method lets fnFillcampaignlist and
                    ' fnFillStationlist reuse the same connection one after another.
                    sqlConncnConCCDEx.Open()
                    sqlDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If sqlDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        While sqlDataReader.Read() 'Mientras

                            ' A DBNull value gives an empty string from ToString, so null and
                            ' empty names are both skipped.
                            If Not String.IsNullOrEmpty(sqlDataReader("MnuNm").ToString()) Then '
                                cmbQueue.Items.Add(sqlDataReader("MnuNm")) '
                            End If

                        End While
                    Else
                        'NO HAY REGISTROS

                    End If 'tiene registros



                    'close the connection 
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    ' On the ODBC branch a failure only closes the connection and is not written
                    ' to the log.
                    sqlConncnConCCDEx.Close()
                End Try
            Else

                strBaseSentence = "select * from dtAcaMnu55101 order by MnuNm "
                Try
                    ' A new OleDbConnection replaces the shared OledbConnCCDEx1 on each call. If
                    ' building it fails, the error is logged and the code goes on with whatever
                    ' OledbConnCCDEx1 held before.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim sqlCmd As New OleDb.OleDbCommand(strBaseSentence, OledbConnCCDEx1)

                sqlCmd.CommandType = CommandType.Text
                'open the database
                Try
                    OledbConnCCDEx1.Open()

                    oledbDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If oledbDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        Do While oledbDataReader.Read 'Mientras
                            If Not String.IsNullOrEmpty(oledbDataReader("MnuNm").ToString()) Then '
                                cmbQueue.Items.Add(oledbDataReader("MnuNm")) '
                            End If
                        Loop
                    Else
                        'NO HAY REGISTROS
                    End If 'tiene registros

                    'close the connection 
                    OledbConnCCDEx1.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    ' OLE DB failures are appended to logAcd.log through WriteLogFilesAcd, with
                    ' the exception message at the end.
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try
            End If

            ' With no rows the SelectedIndex stays -1 and Text stays empty, and OK_Click then
            ' copies that empty text into the globals.
            If cmbQueue.Items.Count > 0 Then
                cmbQueue.SelectedIndex = 0
            End If

        Catch ex As Exception
            WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as InitLoginParameters, reading column cmpng into cmbCampaigns. The ODBC branch
    ''' adds trimmed strings, while the OLE DB branch adds the raw field value; OK_Click trims the
    ''' selected text either way.
    ''' </summary>
    Public Sub fnFillcampaignlist()
        '
        Dim intRecordAffected As Integer
        Dim intReaderRecordAffected As Integer
        Dim strSentence As String = ""
        Dim sqlDataReader As Odbc.OdbcDataReader
        Dim oledbDataReader As OleDb.OleDbDataReader
        Dim strBaseSentence As String = ""


        'Checar el tipo de acceso a la base de datos
        ' Inicializar variables
        intReaderRecordAffected = 0
        intRecordAffected = 0


        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then '    - - - - - - - PROCEDIMIENTOS DE ALMACENADO ODBC
                strSentence = "{call spGetcmpgnlstdtcfCmpg35100 " & "}" 'Sentencia base
                Dim sqlCmd As New OdbcCommand(strSentence, sqlConncnConCCDEx)

                sqlCmd.CommandType = CommandType.StoredProcedure
                'open the database
                Try
                    sqlConncnConCCDEx.Open()
                    sqlDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If sqlDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        While sqlDataReader.Read() 'Mientras

                            If Not String.IsNullOrEmpty(sqlDataReader("cmpng").ToString()) Then '
                                cmbCampaigns.Items.Add(sqlDataReader("cmpng").ToString.Trim) '
                            End If

                        End While
                    Else
                        'NO HAY REGISTROS

                    End If 'tiene registros



                    'close the connection 
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try
            Else

                ' This query has no ORDER BY, so campaigns appear in whatever order the provider
                ' returns them.
                strBaseSentence = "select * from dtcfCmpg35100  "
                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim sqlCmd As New OleDb.OleDbCommand(strBaseSentence, OledbConnCCDEx1)

                sqlCmd.CommandType = CommandType.Text
                'open the database
                Try
                    OledbConnCCDEx1.Open()

                    oledbDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If oledbDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        Do While oledbDataReader.Read 'Mientras
                            If Not String.IsNullOrEmpty(oledbDataReader("cmpng").ToString()) Then '
                                cmbCampaigns.Items.Add(oledbDataReader("cmpng")) '
                            End If
                        Loop
                    Else
                        'NO HAY REGISTROS
                    End If 'tiene registros

                    'close the connection 
                    OledbConnCCDEx1.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try
            End If

            If cmbCampaigns.Items.Count > 0 Then
                cmbCampaigns.SelectedIndex = 0
            End If

        Catch ex As Exception
            WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills two parallel lists from each row: cmdStations gets the description dsc and
    ''' cmdCodStations gets the code cab. Each column is skipped independently when empty, so the
    ''' indexes stay aligned only while both columns are filled. For example, rows (A,1), ("",2),
    ''' (C,3) give stations [A,C] and codes [1,2,3], so C at index 1 pairs with code 2.
    ''' </summary>
    Public Sub fnFillStationlist()
        '
        Dim intRecordAffected As Integer
        Dim intReaderRecordAffected As Integer
        Dim strSentence As String = ""
        Dim sqlDataReader As Odbc.OdbcDataReader
        Dim oledbDataReader As OleDb.OleDbDataReader
        Dim strBaseSentence As String = ""


        'Checar el tipo de acceso a la base de datos
        ' Inicializar variables
        intReaderRecordAffected = 0
        intRecordAffected = 0


        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then '    - - - - - - - PROCEDIMIENTOS DE ALMACENADO ODBC
                strSentence = "{call spGetSttonlstdtCfcabn35115 " & "}" 'Sentencia base
                Dim sqlCmd As New OdbcCommand(strSentence, sqlConncnConCCDEx)

                sqlCmd.CommandType = CommandType.StoredProcedure
                'open the database
                Try
                    sqlConncnConCCDEx.Open()
                    sqlDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If sqlDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        While sqlDataReader.Read() 'Mientras
                            If Not String.IsNullOrEmpty(sqlDataReader("dsc").ToString()) Then '
                                cmdStations.Items.Add(sqlDataReader("dsc")) '
                            End If
                            If Not String.IsNullOrEmpty(sqlDataReader("cab").ToString()) Then '
                                cmdCodStations.Items.Add(sqlDataReader("cab")) '
                            End If
                        End While
                    Else
                        'NO HAY REGISTROS

                    End If 'tiene registros



                    'close the connection 
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try
            Else

                strBaseSentence = "select * from dtCfcabn35115  "
                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim sqlCmd As New OleDb.OleDbCommand(strBaseSentence, OledbConnCCDEx1)

                sqlCmd.CommandType = CommandType.Text
                'open the database
                Try
                    OledbConnCCDEx1.Open()

                    oledbDataReader = sqlCmd.ExecuteReader()
                    intReaderRecordAffected = 4
                    If oledbDataReader.HasRows() Then
                        intReaderRecordAffected = 9
                        Do While oledbDataReader.Read 'Mientras
                            If Not String.IsNullOrEmpty(oledbDataReader("dsc").ToString()) Then '
                                cmdStations.Items.Add(oledbDataReader("dsc")) '
                            End If
                            If Not String.IsNullOrEmpty(oledbDataReader("cab").ToString()) Then '
                                cmdCodStations.Items.Add(oledbDataReader("cab")) '
                            End If
                        Loop
                    Else
                        'NO HAY REGISTROS
                    End If 'tiene registros

                    'close the connection 
                    OledbConnCCDEx1.Close()

                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
                End Try
            End If

            ' Only the visible station list gets a default selection here; cmdCodStations is not
            ' given one by this method.
            If cmdStations.Items.Count > 0 Then
                cmdStations.SelectedIndex = 0
            End If

        Catch ex As Exception
            WriteLogFilesAcd("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub

    Private Sub cmbAcdOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Sets the three client table names for a campaign. When the setting CltTblByCmpngOn is true,
    ''' the main, backup and detail names are looked up per trimmed campaign. Otherwise the default
    ''' names come from the settings CltTblDef, CltTblbkDef and CltDtilTblDef.
    ''' </summary>
    Public Sub SetClientCampaignTable(ByVal sctCampaign As String)
        Try
            ' CBool throws if the stored value cannot be converted. The Catch then logs the error
            ' and leaves all three table-name globals as they were.
            vgboolEnabledClientTableNameByCampaign = CBool(FindIdFieldValueVariant("CltTblByCmpngOn", 0))

            If vgboolEnabledClientTableNameByCampaign Then
                vgstrClientTableNameCampaign = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmclt")
                vgstrClientTableNameCampaignBack = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmcltbk")
                vgstrClientDetailsTableNameCampaign = FindCampaignCustomerTableName(sctCampaign.Trim, "iddblsnmcltDtil")
            Else 'Asigna el defaul
                vgstrClientTableNameCampaign = CStr(FindIdFieldValueVariant("CltTblDef", 0))
                vgstrClientTableNameCampaignBack = CStr(FindIdFieldValueVariant("CltTblbkDef", 0))
                vgstrClientDetailsTableNameCampaign = CStr(FindIdFieldValueVariant("CltDtilTblDef", 0))
            End If
        Catch ex As Exception
            WriteLogFilesAcd("logAcd.log", "Error 401002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub
    Private Sub cmdStations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies the index so the code list follows the station list; this relies on the parallel
        ' fill in fnFillStationlist.
        cmdCodStations.SelectedIndex = cmdStations.SelectedIndex
    End Sub

    ''' <summary>
    ''' Clears the logged-in user name and both login flags, so callers see a failed login.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        vartxtNombreUsuarioGeneralLogiado = ""

        LoginSucceeded = False
        boolVarLoginGarantizado = False

        If boolLoginModulos Then
            'Si viene del login individual no hay que agarrar el control de la aplicacion
            '  entonces se cierra solo la ventana
            Me.Close()
        Else
            ' The marker file Dialer.use is looked for in the current working directory, which
            ' need not be the executable's folder.
            If File.Exists(Directory.GetCurrentDirectory & "\Dialer.use") Then
                File.Delete(Directory.GetCurrentDirectory & "\Dialer.use")
            End If

            ' End after Close terminates the process, so nothing in the caller runs after a cancel
            ' from the main login.
            Me.Close()
            End
        End If
    End Sub
    ''' <summary>
    ''' Username and password are trimmed and upper-cased before verification, but the stored user
    ''' names keep the original case, trimmed only.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If VerificaUsuarioClaveCenter(Me.txtUsername.Text.Trim.ToUpper, Me.txtPassword.Text.Trim.ToUpper) Then
            vartxtNombreUsuarioGeneralLogiado = Me.txtUsername.Text.Trim
            varUserNameLoginDialer = Me.txtUsername.Text.Trim
            varStationOnSales = Trim(cmdStations.Text)
            ' The SIP account comes from the global vstrSipUserSelectedGroupName, not from any
            ' control on this form.
            vstrSipServerAccountSelectedGroup = FindAgentGroupSipAccount(vstrSipUserSelectedGroupName.Trim)
            gvstrGralUserLoggedInEnployeeGroupMonitoring = cmbQueue.Text.Trim

            gvarDialerCampaignSelected = cmbCampaigns.Text.Trim

            ' The default campaign is filled only while it is blank, so later logins keep the
            ' first campaign chosen.
            If varDialerCampaingDefault.Trim = "" Then
                varDialerCampaingDefault = gvarDialerCampaignSelected.Trim
            End If
            ' Has to run after gvarDialerCampaignSelected is assigned, since the table names are
            ' derived from that campaign.
            SetClientCampaignTable(gvarDialerCampaignSelected)

            vstrSipServerAccountSelectedCampaign = FindSipServerAccountCampaign(gvarDialerCampaignSelected)

            ' On success the password box is cleared before closing. On failure the form stays
            ' open with focus back on the password.
            txtPassword.Text = ""
            Me.Close()
        Else
            txtPassword.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the password box runs the same verification as the OK button, passing the
    ''' KeyEventArgs on as the EventArgs.
    ''' </summary>
    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK_Click(sender, e)
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub cmbCampaigns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbCampaigns.KeyDown
        ' With no child controls there is no focus target, so the handler returns at once.
        If Me.Controls.Count = 0 Then Return
        ' Only Enter gets past this check, so forward always ends up True and focus moves to the
        ' next focusable tab stop.
        If e.KeyCode = Keys.Enter Then

            Dim control As Control = Me.ActiveControl
            Dim forward As Boolean = e.KeyCode = Keys.Down
            If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                forward = True
            End If
            Do
                ' GetNextControl returns Nothing after the last control in tab order. The next
                ' pass starts again from the first, so the loop wraps around until it finds a
                ' control that can take focus and is a tab stop.
                control = Me.GetNextControl(control, forward)
                If control IsNot Nothing AndAlso control.CanFocus AndAlso control.TabStop Then
                    control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub cmbCampaigns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCampaigns.SelectedIndexChanged

    End Sub

    Private Sub cmdStations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdStations.KeyDown
        If Me.Controls.Count = 0 Then Return
        ' Same forward tab move as cmbCampaigns_KeyDown, triggered only by Enter.
        If e.KeyCode = Keys.Enter Then

            Dim control As Control = Me.ActiveControl
            Dim forward As Boolean = e.KeyCode = Keys.Down
            If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                forward = True
            End If
            Do
                control = Me.GetNextControl(control, forward)
                If control IsNot Nothing AndAlso control.CanFocus AndAlso control.TabStop Then
                    control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub cmdStations_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStations.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Up, Down and Enter all move focus forward. Up also sets forward to True, so pressing Up in
    ''' the username box goes to the next control, not the previous one.
    ''' </summary>
    Private Sub txtUsername_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsername.KeyDown
        If Me.Controls.Count = 0 Then Return
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down) Or (e.KeyCode = Keys.Enter) Then
            Dim control As Control = Me.ActiveControl
            Dim forward As Boolean = e.KeyCode = Keys.Down
            If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Up) Then
                forward = True
            End If
            Do
                control = Me.GetNextControl(control, forward)
                If control IsNot Nothing AndAlso control.CanFocus AndAlso control.TabStop Then
                    control.Focus()
                    Exit Do
                End If
            Loop

        End If
    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged

    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

End Class
