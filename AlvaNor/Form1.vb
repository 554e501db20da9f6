Public Class Form1

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Start-up before the window shows: the data folder (the program ends when there is none),
    ''' the connection settings from CCDEx.ini, and the ODBC connections.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        varRutaDatos = ConnModule.vLoadRuta()
        If varRutaDatos = "" Then
            End
        End If
        ConnModule.SetConnectionString()
        ModuloConexion.StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
    End Sub

    ''' <summary>
    ''' Opens the admin screen of the button clicked.
    ''' </summary>
    Private Sub btnAdminScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserManager.Click, btnContacts.Click, btnCrmCallBack.Click, btnSipServerSettings.Click, btnSipSettingslte.Click, btnMenuCategory.Click, btnMenuOptRest.Click, btnQueueSettings.Click, btnQueueUsers.Click, btnImportList.Click, btnImportDnc.Click
        Dim objForm As Form
        Select Case True
            Case sender Is btnUserManager : objForm = New frmUserManager
            Case sender Is btnContacts : objForm = New frmContacts
            Case sender Is btnCrmCallBack : objForm = New frmCrmCallBack
            Case sender Is btnSipServerSettings : objForm = New frmSipServerSettings
            Case sender Is btnSipSettingslte : objForm = New frmSipSettingslte
            Case sender Is btnMenuCategory : objForm = New frmMenuCategory
            Case sender Is btnMenuOptRest : objForm = New frmMenuOptRest
            Case sender Is btnQueueSettings : objForm = New frmQueueSettings
            Case sender Is btnQueueUsers : objForm = New frmQueueUsers
            Case sender Is btnImportList : objForm = New frmImportList
            Case Else : objForm = New frmImportDnc
        End Select
        objForm.Show()
    End Sub

End Class
