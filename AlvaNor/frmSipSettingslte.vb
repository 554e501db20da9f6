' Loads and edits SIP domain account records: on load it picks the data source (SQL Server stored
' procedures or an OleDb query) from two global settings, fills the account tree, and opens one
' account chosen by the form's Tag or by a stored default. The toolbar and menu handlers form a
' small state machine that switches between browsing, where the tree is enabled and the fields
' locked, and editing, where the tree is locked and the fields are enabled. All of them act on the
' controls bound to the "dtSpSrvr92101" table through shared helper routines.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmSipSettingslte
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend WithEvents txtEditLoginPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtEditLoginId As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkUseGeneralDisplayName As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseGeneralSipInfo As System.Windows.Forms.CheckBox
    Friend WithEvents txtAuthenticateID As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtEditDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkAnswerModeOn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAnswerMachineOn As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDomainBackup As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseGeneralSipProxy As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckRegisterToProxy As System.Windows.Forms.CheckBox
    Friend WithEvents txtEditOutBoundProxy As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtEditSIPProxy As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkEnabledFailOver As System.Windows.Forms.CheckBox
    Friend WithEvents txtRtpPort As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtSipPort As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public so callers can read the rows loaded for the current account; it is recreated on every
    ''' Load and filled only on the stored-procedure path.
    ''' </summary>
    Public dsSpSrvr92101 As DataSet
    Dim clctrl As ClassDataControles
    ''' <summary>
    ''' Set to True only by the Cancel handler in this form and never reset here.
    ''' </summary>
    Dim vboolCancelingAction As Boolean = False
    ''' <summary>
    ''' Holds the account name passed in through the form's Tag, or an empty string when none was
    ''' given.
    ''' </summary>
    Dim vstrTempSelectedSipAccountServer As String = ""
    Dim vboolNewDialPlan As Boolean = False

    ''' <summary>
    ''' The order matters: the connection must exist before the tree is filled, and the account is
    ''' chosen before its record is displayed and the toolbar mode is set.
    ''' </summary>
    Private Sub frmSipServerSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        varRutaDatos = vLoadRuta()
        ' An empty data path stops the whole application with End, so no later step runs without a
        ' data location.
        If varRutaDatos = "" Then End
        Call SetConnectionString()
        ' Both flags must equal 1 to use SQL Server stored procedures; any other combination falls
        ' back to the OleDb connection. The same test is repeated at each data access below.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        End If
        dsSpSrvr92101 = New DataSet
        Dim clsDataControlesSpSrvr92101 As ClassDataControles
        clsDataControlesSpSrvr92101 = New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clsDataControlesSpSrvr92101.FillTreeveiewSql(twSipAccount, "AccNm", "spGetSQLSpAccNmSrvr92101AllFlds", 2, "SIP Domain", sqlConncnConCCDEx, 0)
        Else
            clsDataControlesSpSrvr92101.FillTreeveiewOledb(twSipAccount, "AccNm", "select * from dtSpSrvr92101", 1, "SIP Domain", OledbConnCCDEx3, 0)
        End If
        vstrTempSelectedSipAccountServer = ""
        ' If Tag is Nothing, ToString throws, and the empty Catch leaves the selection empty so
        ' the stored default is used instead.
        Try
            If Me.Tag.ToString.Trim <> "" Then
                vstrTempSelectedSipAccountServer = Me.Tag.ToString.Trim
            End If
        Catch ex As Exception

        End Try

        ' A non-blank Tag overrides the default taken from the "SpAccntDef" field, so a caller can
        ' open a specific account.
        If vstrTempSelectedSipAccountServer.Trim = "" Then
            vstrSipServerAccountSelectedDefault = FindIdFieldValue("SpAccntDef")
        Else
            vstrSipServerAccountSelectedDefault = vstrTempSelectedSipAccountServer.Trim
        End If
        If vstrSipServerAccountSelectedDefault.Trim <> "" Then
            ' Clearing runs before the account name is written, so that name survives and, on the
            ' OleDb path, acts as the lookup value for "accnm".
            fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
            txtSipAccount.Text = vstrSipServerAccountSelectedDefault.Trim
            clctrl = New ClassDataControles
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                clctrl.DisplayDataTableSp(Me, "dtSpSrvr92101", "P", dsSpSrvr92101, "spGetSQLTablesdtSpSrvr92101", sqlConncnConCCDEx)
            Else
                clctrl.DisplayDataTableOledb(Me, "dtSpSrvr92101", "*", "accnm", txtSipAccount.Text.Trim, OledbConnCCDEx3)
            End If
            ' The dial plan box is filled separately from the table-bound controls, using the
            ' account name as its key.
            txtDialPlan.Text = EditDialPlan(txtSipAccount.Text)
            Call SetearToolBarPrincipal(tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
            Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT;DELETE")
            fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
            ' The tree stays locked while a record is open, so the selection cannot change under
            ' unsaved edits.
            twSipAccount.Enabled = False
        Else
            ' With no account chosen, the form opens in browse mode and offers only NEW and EXIT.
            Call SetearToolBarPrincipal(tstGeneral, "NEW;EXIT", 1)
            Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
            fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
            twSipAccount.Enabled = True
        End If

        ' Each hint uses its own ToolTip instance; the dial plan hint shows an example of the
        ' expected pattern syntax.
        Dim ts1 As New ToolTip
        ts1.SetToolTip(Me.txtDialPlan, "Example: <1>(xxxxxxxxxx){9}|(xxx){0}")
        Dim ts2 As New ToolTip
        ts2.SetToolTip(Me.btnNewDialPlan, "Add new dial plan")
        Dim ts3 As New ToolTip
        ts3.SetToolTip(Me.btnEditDialPlan, "Edit dial plan")
        Dim ts4 As New ToolTip
        ts4.SetToolTip(Me.btnSetSipDefault, "Set as default")

    End Sub

    ''' <summary>
    ''' Fields are enabled before they are cleared and focus moves to the account name, so a new
    ''' record starts blank and editable. DELETE is left out because nothing has been saved yet.
    ''' </summary>
    Private Sub tstbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbNew.Click, NewToolStripMenuItem.Click

        Call SetearToolBarPrincipal(tstGeneral, "SAVE;CANCEL;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
        fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        txtSipAccount.Focus()
        twSipAccount.Enabled = False

    End Sub

    ''' <summary>
    ''' Unlike New, the loaded values are kept; only the edit mode and the tree lock change.
    ''' </summary>
    Private Sub tstbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbEdit.Click, EditToolStripMenuItem.Click

        Call SetearToolBarPrincipal(tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
        Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT;DELETE")
        fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
        twSipAccount.Enabled = False

    End Sub

    ''' <summary>
    ''' Cancel restores browse mode by locking the fields and freeing the tree, but it does not
    ''' reload or clear the values already shown.
    ''' </summary>
    Private Sub tstbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbCancel.Click, CancelToolStripMenuItem.Click

        vboolCancelingAction = True
        Call SetearToolBarPrincipal(tstGeneral, "NEW;EDIT;DELETE;EXIT", 1)
        Call SetearMenuStripItems(MenuStrip1, "SIP DOMAIN", "NEW;EDIT;DELETE;EXIT")
        fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
        twSipAccount.Enabled = True

    End Sub

    Private Sub GridRecordNavigationControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
