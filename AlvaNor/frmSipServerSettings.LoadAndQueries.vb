' Loads and sets up the SIP server account form, and runs the SIP user list query beneath it. The
' Load handler picks one of two data paths from two global flags: SQL Server stored procedures
' when both flags equal 1, and OLE DB SQL text otherwise. Every data helper call in the file
' repeats that same branch. Load picks the account to show from the form's Tag or from a stored
' default checked against the table. That choice sets whether the toolbar, menu and controls open
' for editing an existing record or only for creating a new one.
Imports AlvaNor.ModuloConexion
Imports AlvaNor.CCDExVariables
Imports AlvaNor.ModuloControl
Imports System.Data.SqlClient
Imports AlvaNor.ClassDataControles


Partial Public Class frmSipServerSettings
    Inherits System.Windows.Forms.Form

#Region "Eventos Load, Activate, Desactivate, FormClosing frmSipServerSettings"
    Private Sub frmSipServerSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty data path ends the whole application through End before any connection or
        ' control is touched.
        varRutaDatos = vLoadRuta()
        If varRutaDatos = "" Then
            End
        End If
        SetConnectionString()
        ' Both flags must equal 1 for the SQL Server branch; any other combination falls through
        ' to the OLE DB connections used below.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            StartConCCDExOdbc(m_gvSTRWorkingDatabase_SQLServer_DSNname, m_gvSTRWorkingDatabase_SQLServer_DSNuid, m_gvSTRWorkingDatabase_SQLServer_DSNpwd)
        End If
        vCtrlTextboxtxtSipAccountDefault.Name = "vCtrlTextboxtxtSipAccountDefault"
        ' The textbox is created at runtime with this Tag string and empty Text before any record
        ' is displayed.
        vCtrlTextboxtxtSipAccountDefault.Tag = "SNSNSNSXX.dtSpSrvr92101@SpAccntDef"
        Me.Controls.Add(vCtrlTextboxtxtSipAccountDefault)
        vCtrlTextboxtxtSipAccountDefault.Text = ""

        dsSpSrvr92101 = New DataSet

        Dim objCtrlData As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' The stored-procedure branch passes 2 and the OLE DB branch passes 1 as the fourth
            ' argument; the tree is keyed on AccNm in both.
            objCtrlData.FillTreeveiewSql(twSipAccount, "AccNm", "spGetSQLSpAccNmSrvr92101AllFlds", 2, "SIP Domain", sqlConncnConCCDEx, 0)
        Else
            objCtrlData.FillTreeveiewOledb(twSipAccount, "AccNm", "select * from dtSpSrvr92101", 1, "SIP Domain", OledbConnCCDEx3, 0)
        End If

        ' StartQueryParams must run first because it creates varComboIndicesReales(0), whose Text
        ' StartQuerySipUserDetails reads as the search column.
        StartQueryParams()
        StartQuerySipUserDetails("")
        vstrTempSelectedSipAccountServer = ""
        ' If Tag is Nothing, ToString throws and the empty catch leaves the selection blank, so
        ' the stored default is used instead.
        Try
            If Me.Tag.ToString.Trim <> "" Then
                vstrTempSelectedSipAccountServer = Me.Tag.ToString.Trim
            End If
        Catch ex As Exception

        End Try

        If vstrTempSelectedSipAccountServer.Trim = "" Then
            ' The stored default is kept only if an AccNm row matches it; a missing match clears
            ' it, so the form opens in the NEW/EXIT state.
            vstrSipServerAccountSelectedDefault = FindIdFieldValue("SpAccntDef")
            Try
                Dim existFound As Boolean = False
                Dim strFieldsArray As String() = {"AccNm"}
                Dim strFieldsValuesArray As Object() = {vstrSipServerAccountSelectedDefault.Trim}
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    existFound = objCtrlData.FindIfExistFieldDataTableSp(strFieldsArray, strFieldsValuesArray, "spGetSQLTablesdtSpSrvr92101", sqlConncnConCCDEx)
                Else
                    existFound = objCtrlData.GetIfUpdateOrInsertDataTableOledb("dtSpSrvr92101", "*", "accnm", vstrSipServerAccountSelectedDefault.Trim, OledbConnCCDEx3)
                End If
                If existFound = False Then
                    vstrSipServerAccountSelectedDefault = ""
                End If
            Catch ex As Exception

            End Try
        Else
            ' A non-empty Tag overrides the stored default and skips the existence check entirely.
            vstrSipServerAccountSelectedDefault = vstrTempSelectedSipAccountServer.Trim
        End If


        If vstrSipServerAccountSelectedDefault.Trim <> "" Then
            ' The table's controls are cleared before the account name is written, so the display
            ' call fills them from a known empty state.
            ModuloControl.fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
            txtSipAccount.Text = vstrSipServerAccountSelectedDefault.Trim
            clctrl = New ClassDataControles
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                clctrl.DisplayDataTableSp(Me, "dtSpSrvr92101", "P", dsSpSrvr92101, "spGetSQLTablesdtSpSrvr92101", sqlConncnConCCDEx)
            Else
                clctrl.DisplayDataTableOledb(Me, "dtSpSrvr92101", "*", "accnm", Me.txtSipAccount.Text.Trim, OledbConnCCDEx3)
            End If
            ' The dial plan box is rebuilt from the account name after the record is displayed,
            ' not read straight from the table.
            Me.txtDialPlan.Text = EditDialPlan(Me.txtSipAccount.Text)
            SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
            SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT;DELETE")
            fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
            ' The account tree is locked while a record is open for editing and unlocked only in
            ' the NEW/EXIT state below.
            twSipAccount.Enabled = False
        Else
            SetearToolBarPrincipal(Me.tstGeneral, "NEW;EXIT", 1)
            SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "NEW;EXIT")
            fnSetEnabledDisableControlsTableRecursive(Me, False, "dtSpSrvr92101")
            twSipAccount.Enabled = True
        End If

        Dim toolTip1 As New ToolTip()
        toolTip1.SetToolTip(Me.txtDialPlan, "Example: <1>(xxxxxxxxxx){9}|(xxx){0}")
        Dim toolTip2 As New ToolTip()
        toolTip2.SetToolTip(Me.btnNewDialPlan, "Add new dial plan")
        Dim toolTip3 As New ToolTip()
        toolTip3.SetToolTip(Me.btnEditDialPlan, "Edit dial plan")
        Dim toolTip4 As New ToolTip()
        toolTip4.SetToolTip(Me.btnSetSipDefault, "Set as default")
    End Sub
#End Region

#Region "Iniciar Querys, Desplegar Datos, fillList, findList, Volver a cargar tablas relacionadas"
    Public Sub StartQueryParams()
        Try

            'SipUsers
            Me.cmbSearchBy.Items.Add("User id")
            Me.cmbSearchBy.Items.Add("Host name")
            Me.cmbSearchBy.Items.Add("Agent name")
            Me.cmbSearchBy.Items.Add("Agent id")
            Me.cmbSearchBy.SelectedIndex = 0
            ' This hidden combo lists column names in the same order as the visible captions, so
            ' position 0 ("User id") maps to lgusr and position 3 ("Agent id") to slsmid.
            Me.varComboIndicesReales(0) = New System.Windows.Forms.ComboBox
            Me.varComboIndicesReales(0).Items.Add("lgusr")
            Me.varComboIndicesReales(0).Items.Add("hstnm")
            Me.varComboIndicesReales(0).Items.Add("slsmn")
            Me.varComboIndicesReales(0).Items.Add("slsmid")
            Me.varComboIndicesReales(0).SelectedIndex = 0
            Me.chkAutoSearch.CheckState = CheckState.Checked
        Catch ex As Exception
            ' Errors are written to Logfile.txt in the current directory rather than shown, and
            ' the combos keep whatever items were added before the failure.
            UpdateLog("Error 3901002 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Public Sub StartQuerySipUserDetails(ByVal pstrSearchString As String)

        ' Slot 0 of the shared per-query arrays belongs to the SIP user grid; each call replaces
        ' its DataSet, DataView and DataTable.
        Const intND As Integer = 0


        Dim objCtrlData As New ClassDataControles

        strTabla(intND) = "dtLgnVopHstNm"
        strIndiceTabla(intND) = "hstnm"
        ' The stored-procedure path receives this list with a trailing comma and the select list
        ' without one; both name the same 18 fields.
        strCamposTabla(intND) = "hstnm,lgusr,pwd,lgauth,vopdom,vopsppxy,vopspopxy,accnm,dplynm,spprt,rptprt,fwdon,fwdto,fwdbsy,slsmid,slsmn,cab,id,"
        strCamposTablaSelect(intND) = "hstnm,lgusr,pwd,lgauth,vopdom,vopsppxy,vopspopxy,accnm,dplynm,spprt,rptprt,fwdon,fwdto,fwdbsy,slsmid,slsmn,cab,id"
        strTitulosColumnasTabla(intND) = "Host name,User Id,Password,Auth Id,Domain,Proxy,Outbound Proxy,Server Account,Display,SIP Port,RPT Port,Enabled Forward,Forward To,Busy Forward To,Agent Id,Agent Name,Station,ID"
        ' Titles, widths and formats each hold 18 entries matching the field order; the 17
        ' semicolons give 18 empty formats.
        strSizeColumnasTabla(intND) = "100,120,100,100,120,120,120,90,100,80,80,100,100,100,80,200,90,60,"
        strFormatoColumnasTabla(intND) = ";;;;;;;;;;;;;;;;;"

        ds(intND) = New DataSet
        dv(intND) = New DataView
        dtb(intND) = New DataTable
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                objCtrlData.RellenarVistaConsultaContact(strTabla(intND), strIndiceTabla(intND), "", "", "", strCamposTabla(intND), strCamposTablaSelect(intND), strTitulosColumnasTabla(intND), strSizeColumnasTabla(intND), strFormatoColumnasTabla(intND), ds(intND), dtb(intND), dv(intND), dgrdSipUsers, True, False, pstrSearchString, varComboIndicesReales(0).Text, "", sqlConncnConCCDEx3)
            Else
                ' The OLE DB path trims the search text and compares with "="; an empty string
                ' from Load is passed through as the search value.
                objCtrlData.FillQueryViewOledbWithCompare(strTabla(intND), strIndiceTabla(intND), varComboIndicesReales(0).Text, pstrSearchString.Trim, strCamposTabla(intND), strCamposTablaSelect(intND), strTitulosColumnasTabla(intND), strSizeColumnasTabla(intND), strFormatoColumnasTabla(intND), ds(intND), dtb(intND), dv(intND), dgrdSipUsers, True, False, "=", OledbConnCCDEx4Query2)
            End If
        Catch ex As Exception
            UpdateLog("Error 3901001 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
#End Region

#Region "New, Edit, txchange"

    ''' <summary>
    ''' New enables and clears the table's controls, then sets SIP port 5060 and RTP port 7000
    ''' afterwards so the clear does not wipe them.
    ''' </summary>
    Private Sub tstbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbNew.Click, NewToolStripMenuItem.Click
        SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT", 1)
        SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT")
        ModuloControl.fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
        ModuloControl.fnClearControlsTableRecursive(Me, "dtSpSrvr92101")
        Me.txtSipAccount.Focus()
        Me.txtSipPort.Text = "5060"
        Me.txtRtpPort.Text = "7000"
        twSipAccount.Enabled = False

    End Sub

    ''' <summary>
    ''' Edit gives the same toolbar and menu as a loaded record but leaves field values as they are.
    ''' </summary>
    Private Sub tstbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbEdit.Click, EditToolStripMenuItem.Click
        SetearToolBarPrincipal(Me.tstGeneral, "SAVE;CANCEL;EXIT;DELETE", 1)
        SetearMenuStripItems(Me.MenuStrip1, "SIP DOMAIN", "SAVE;CANCEL;EXIT;DELETE")
        ModuloControl.fnSetEnabledDisableControlsTableRecursive(Me, True, "dtSpSrvr92101")
        twSipAccount.Enabled = False
    End Sub

#End Region

End Class
