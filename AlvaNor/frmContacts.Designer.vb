Partial Class frmContacts
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContacts))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SipAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tstGeneral = New System.Windows.Forms.ToolStrip
        Me.tstbNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbImport = New System.Windows.Forms.ToolStripButton
        Me.tstbSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbExit = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSecurityIdPs = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtIdentificationPs = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtMasculinePs = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.chkChildrensPs = New System.Windows.Forms.CheckBox
        Me.chkMarriedPs = New System.Windows.Forms.CheckBox
        Me.txtNamesMasculinePs = New System.Windows.Forms.TextBox
        Me.txtNamesFemeninePs = New System.Windows.Forms.TextBox
        Me.txtFemeninePs = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtWifeHusbandPs = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.txtMotherPs = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtFatherPs = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtCustomerPhone = New System.Windows.Forms.TextBox
        Me.cmbSalutation = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSexPs = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtWeight = New System.Windows.Forms.TextBox
        Me.dtpDobPs = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.dtpDateCustomer = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtNotaVoz = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.txtEmail2 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFax2 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtFax1 = New System.Windows.Forms.TextBox
        Me.txtOtherPhone2 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtOtherPhone1 = New System.Windows.Forms.TextBox
        Me.txtCelularPs = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtOfficePhPs = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtBeeperPs = New System.Windows.Forms.TextBox
        Me.txtResidencialPhPs = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbAcdGroup = New System.Windows.Forms.ComboBox
        Me.cmbAcdAgent = New System.Windows.Forms.ComboBox
        Me.txtExtGrp = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtExtRep = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkEnabledClientPreferedCallTime = New System.Windows.Forms.CheckBox
        Me.dtpContactTimeFinPs = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpContactTimeIniPs = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkActivateContactThird = New System.Windows.Forms.CheckBox
        Me.chkActivateContactSecond = New System.Windows.Forms.CheckBox
        Me.chkActivateContactFirst = New System.Windows.Forms.CheckBox
        Me.cmbContactThird = New System.Windows.Forms.ComboBox
        Me.cmbContactFirst = New System.Windows.Forms.ComboBox
        Me.cmbContactSecond = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbRegion = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtClientZipCode = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtClientState = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtClientCity = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtAddressClient = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtProfessionClient = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.cmbGroupClient = New System.Windows.Forms.ComboBox
        Me.cmbSalesRegion = New System.Windows.Forms.ComboBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtJobTitleClient = New System.Windows.Forms.TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.txtOcupationClient = New System.Windows.Forms.TextBox
        Me.txtSalesPerson = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtDepartmentClient = New System.Windows.Forms.TextBox
        Me.txtAssistantClient = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.txtPositionClient = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.txtSupervisorClient = New System.Windows.Forms.TextBox
        Me.txtCompanyClient = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtTotalAmt = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtplus120daysamt = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.txt120daysamt = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.txt90daysAmt = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txt60daysAmt = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.txt30daysAmt = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.txtCurrentAmt = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.cmbDebtLimit = New System.Windows.Forms.TextBox
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.cmbCustomerType = New System.Windows.Forms.ComboBox
        Me.cmbTerritory = New System.Windows.Forms.ComboBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtContractNo = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtAccountNo = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtCustomerID = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtMonthlyPayment = New System.Windows.Forms.TextBox
        Me.txtYearPayment = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtPaymentAdvanced = New System.Windows.Forms.TextBox
        Me.txtQuotasArrears = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtPaymentArrears = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtPromissoryQuota = New System.Windows.Forms.TextBox
        Me.txtTotalDebt = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.txtUserDefined9 = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.txtUserDefined12 = New System.Windows.Forms.TextBox
        Me.txtUserDefined11 = New System.Windows.Forms.TextBox
        Me.txtUserDefined10 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUserDefined8 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtUserDefined7 = New System.Windows.Forms.TextBox
        Me.txtUserDefined6 = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.txtUserDefined3 = New System.Windows.Forms.TextBox
        Me.txtUserDefined5 = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.txtUserDefined2 = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtUserDefined4 = New System.Windows.Forms.TextBox
        Me.txtUserDefined1 = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtRelatedPearson = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.pictContactImg = New System.Windows.Forms.PictureBox
        Me.lblAddPicture = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnFind = New System.Windows.Forms.Button
        Me.TimerQuery = New System.Windows.Forms.Timer(Me.components)
        Me.txtCustomerPhoto = New System.Windows.Forms.TextBox
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 545)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1028, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1028, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SipAccountToolStripMenuItem
        '
        Me.SipAccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CancelToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.SipAccountToolStripMenuItem.Name = "SipAccountToolStripMenuItem"
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SipAccountToolStripMenuItem.Text = "Contact"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(110, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'tstGeneral
        '
        Me.tstGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbNew, Me.ToolStripSeparator1, Me.tstbEdit, Me.ToolStripSeparator2, Me.tstbSave, Me.ToolStripSeparator3, Me.tstbCancel, Me.ToolStripSeparator4, Me.tstbDelete, Me.ToolStripSeparator5, Me.tstbImport, Me.tstbSeparator6, Me.tstbExit})
        Me.tstGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tstGeneral.Location = New System.Drawing.Point(0, 24)
        Me.tstGeneral.Name = "tstGeneral"
        Me.tstGeneral.Size = New System.Drawing.Size(1028, 25)
        Me.tstGeneral.TabIndex = 4
        '
        'tstbNew
        '
        Me.tstbNew.Image = CType(resources.GetObject("tstbNew.Image"), System.Drawing.Image)
        Me.tstbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbNew.Name = "tstbNew"
        Me.tstbNew.Size = New System.Drawing.Size(51, 22)
        Me.tstbNew.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tstbEdit
        '
        Me.tstbEdit.Image = CType(resources.GetObject("tstbEdit.Image"), System.Drawing.Image)
        Me.tstbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbEdit.Name = "tstbEdit"
        Me.tstbEdit.Size = New System.Drawing.Size(47, 22)
        Me.tstbEdit.Text = "Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tstbSave
        '
        Me.tstbSave.Image = CType(resources.GetObject("tstbSave.Image"), System.Drawing.Image)
        Me.tstbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbSave.Name = "tstbSave"
        Me.tstbSave.Size = New System.Drawing.Size(51, 22)
        Me.tstbSave.Text = "Save"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tstbCancel
        '
        Me.tstbCancel.Image = CType(resources.GetObject("tstbCancel.Image"), System.Drawing.Image)
        Me.tstbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbCancel.Name = "tstbCancel"
        Me.tstbCancel.Size = New System.Drawing.Size(63, 22)
        Me.tstbCancel.Text = "Cancel"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tstbDelete
        '
        Me.tstbDelete.Image = CType(resources.GetObject("tstbDelete.Image"), System.Drawing.Image)
        Me.tstbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbDelete.Name = "tstbDelete"
        Me.tstbDelete.Size = New System.Drawing.Size(60, 22)
        Me.tstbDelete.Text = "Delete"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tstbImport
        '
        Me.tstbImport.Image = My.Resources.Resources.Add_page
        Me.tstbImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbImport.Name = "tstbImport"
        Me.tstbImport.Size = New System.Drawing.Size(63, 22)
        Me.tstbImport.Text = "Import"
        '
        'tstbSeparator6
        '
        Me.tstbSeparator6.Name = "tstbSeparator6"
        Me.tstbSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tstbExit
        '
        Me.tstbExit.Image = CType(resources.GetObject("tstbExit.Image"), System.Drawing.Image)
        Me.tstbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbExit.Name = "tstbExit"
        Me.tstbExit.Size = New System.Drawing.Size(45, 22)
        Me.tstbExit.Text = "Exit"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSecurityIdPs)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtIdentificationPs)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 196)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(531, 52)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other Informations"
        '
        'txtSecurityIdPs
        '
        Me.txtSecurityIdPs.Location = New System.Drawing.Point(283, 19)
        Me.txtSecurityIdPs.MaxLength = 40
        Me.txtSecurityIdPs.Name = "txtSecurityIdPs"
        Me.txtSecurityIdPs.Size = New System.Drawing.Size(179, 20)
        Me.txtSecurityIdPs.TabIndex = 11
        Me.txtSecurityIdPs.Tag = "SNSNSNSXX.dtctMstr10101@ScrtyId"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(242, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "SSN :"
        '
        'txtIdentificationPs
        '
        Me.txtIdentificationPs.Location = New System.Drawing.Point(65, 21)
        Me.txtIdentificationPs.MaxLength = 40
        Me.txtIdentificationPs.Name = "txtIdentificationPs"
        Me.txtIdentificationPs.Size = New System.Drawing.Size(164, 20)
        Me.txtIdentificationPs.TabIndex = 10
        Me.txtIdentificationPs.Tag = "SNSNSNSXX.dtctMstr10101@PrsnlId"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ID No. :"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.txtMasculinePs)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.chkChildrensPs)
        Me.GroupBox3.Controls.Add(Me.chkMarriedPs)
        Me.GroupBox3.Controls.Add(Me.txtNamesMasculinePs)
        Me.GroupBox3.Controls.Add(Me.txtNamesFemeninePs)
        Me.GroupBox3.Controls.Add(Me.txtFemeninePs)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtWifeHusbandPs)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.GroupBox15)
        Me.GroupBox3.Location = New System.Drawing.Point(546, 51)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(288, 305)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "User Details"
        '
        'txtMasculinePs
        '
        Me.txtMasculinePs.Location = New System.Drawing.Point(203, 77)
        Me.txtMasculinePs.MaxLength = 3
        Me.txtMasculinePs.Name = "txtMasculinePs"
        Me.txtMasculinePs.Size = New System.Drawing.Size(74, 20)
        Me.txtMasculinePs.TabIndex = 17
        Me.txtMasculinePs.Tag = "SNSNSNSXX.dtctMstr10101@Qmlne"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(145, 79)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(58, 13)
        Me.Label37.TabIndex = 33
        Me.Label37.Text = "Masculine:"
        '
        'chkChildrensPs
        '
        Me.chkChildrensPs.AutoSize = True
        Me.chkChildrensPs.Location = New System.Drawing.Point(8, 54)
        Me.chkChildrensPs.Name = "chkChildrensPs"
        Me.chkChildrensPs.Size = New System.Drawing.Size(69, 17)
        Me.chkChildrensPs.TabIndex = 15
        Me.chkChildrensPs.Tag = "BNSNSNSXX.dtctMstr10101@Chldrn"
        Me.chkChildrensPs.Text = "Childrens"
        Me.chkChildrensPs.UseVisualStyleBackColor = True
        '
        'chkMarriedPs
        '
        Me.chkMarriedPs.AutoSize = True
        Me.chkMarriedPs.Location = New System.Drawing.Point(8, 31)
        Me.chkMarriedPs.Name = "chkMarriedPs"
        Me.chkMarriedPs.Size = New System.Drawing.Size(61, 17)
        Me.chkMarriedPs.TabIndex = 13
        Me.chkMarriedPs.Tag = "BNSNSNSXX.dtctMstr10101@Mrrd"
        Me.chkMarriedPs.Text = "Married"
        Me.chkMarriedPs.UseVisualStyleBackColor = True
        '
        'txtNamesMasculinePs
        '
        Me.txtNamesMasculinePs.Location = New System.Drawing.Point(148, 111)
        Me.txtNamesMasculinePs.MaxLength = 250
        Me.txtNamesMasculinePs.Multiline = True
        Me.txtNamesMasculinePs.Name = "txtNamesMasculinePs"
        Me.txtNamesMasculinePs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNamesMasculinePs.Size = New System.Drawing.Size(129, 81)
        Me.txtNamesMasculinePs.TabIndex = 19
        Me.txtNamesMasculinePs.Tag = "SNSNSNSXX.dtctMstr10101@MlneNm"
        '
        'txtNamesFemeninePs
        '
        Me.txtNamesFemeninePs.Location = New System.Drawing.Point(6, 112)
        Me.txtNamesFemeninePs.MaxLength = 250
        Me.txtNamesFemeninePs.Multiline = True
        Me.txtNamesFemeninePs.Name = "txtNamesFemeninePs"
        Me.txtNamesFemeninePs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNamesFemeninePs.Size = New System.Drawing.Size(126, 80)
        Me.txtNamesFemeninePs.TabIndex = 18
        Me.txtNamesFemeninePs.Tag = "SNSNSNSXX.dtctMstr10101@FmneNm"
        '
        'txtFemeninePs
        '
        Me.txtFemeninePs.Location = New System.Drawing.Point(61, 78)
        Me.txtFemeninePs.MaxLength = 3
        Me.txtFemeninePs.Name = "txtFemeninePs"
        Me.txtFemeninePs.Size = New System.Drawing.Size(46, 20)
        Me.txtFemeninePs.TabIndex = 16
        Me.txtFemeninePs.Tag = "SNSNSNSXX.dtctMstr10101@Qfmne"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 80)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 23
        Me.Label29.Text = "Feminine:"
        '
        'txtWifeHusbandPs
        '
        Me.txtWifeHusbandPs.Location = New System.Drawing.Point(125, 28)
        Me.txtWifeHusbandPs.MaxLength = 150
        Me.txtWifeHusbandPs.Name = "txtWifeHusbandPs"
        Me.txtWifeHusbandPs.Size = New System.Drawing.Size(152, 20)
        Me.txtWifeHusbandPs.TabIndex = 14
        Me.txtWifeHusbandPs.Tag = "SNSNSNSXX.dtctMstr10101@wfeHbndNm"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(73, 31)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(46, 13)
        Me.Label31.TabIndex = 21
        Me.Label31.Text = "Spouse:"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txtMotherPs)
        Me.GroupBox15.Controls.Add(Me.Label33)
        Me.GroupBox15.Controls.Add(Me.txtFatherPs)
        Me.GroupBox15.Controls.Add(Me.Label30)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 202)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(271, 88)
        Me.GroupBox15.TabIndex = 20
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Parent Informations:"
        '
        'txtMotherPs
        '
        Me.txtMotherPs.Location = New System.Drawing.Point(55, 53)
        Me.txtMotherPs.MaxLength = 60
        Me.txtMotherPs.Name = "txtMotherPs"
        Me.txtMotherPs.Size = New System.Drawing.Size(203, 20)
        Me.txtMotherPs.TabIndex = 22
        Me.txtMotherPs.Tag = "SNSNSNSXX.dtctMstr10101@Mthr"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(1, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(46, 13)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "Mother :"
        '
        'txtFatherPs
        '
        Me.txtFatherPs.Location = New System.Drawing.Point(55, 27)
        Me.txtFatherPs.MaxLength = 60
        Me.txtFatherPs.Name = "txtFatherPs"
        Me.txtFatherPs.Size = New System.Drawing.Size(203, 20)
        Me.txtFatherPs.TabIndex = 21
        Me.txtFatherPs.Tag = "SNSNSNSXX.dtctMstr10101@Fthr"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1, 30)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(43, 13)
        Me.Label30.TabIndex = 25
        Me.Label30.Text = "Father :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 61)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 13)
        Me.Label23.TabIndex = 220
        Me.Label23.Text = "Contact Phone:"
        '
        'txtCustomerPhone
        '
        Me.txtCustomerPhone.Location = New System.Drawing.Point(90, 58)
        Me.txtCustomerPhone.MaxLength = 30
        Me.txtCustomerPhone.Name = "txtCustomerPhone"
        Me.txtCustomerPhone.Size = New System.Drawing.Size(132, 20)
        Me.txtCustomerPhone.TabIndex = 1
        Me.txtCustomerPhone.Tag = "SNSPSNSXX.dtctMstr10101@ph"
        '
        'cmbSalutation
        '
        Me.cmbSalutation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSalutation.FormattingEnabled = True
        Me.cmbSalutation.Location = New System.Drawing.Point(90, 110)
        Me.cmbSalutation.Name = "cmbSalutation"
        Me.cmbSalutation.Size = New System.Drawing.Size(147, 21)
        Me.cmbSalutation.TabIndex = 3
        Me.cmbSalutation.Tag = "SNSNSNSXX.dtctMstr10101@slttn"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 223
        Me.Label5.Text = "Salutation:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(90, 84)
        Me.txtCustomerName.MaxLength = 80
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(323, 20)
        Me.txtCustomerName.TabIndex = 2
        Me.txtCustomerName.Tag = "SNSNSNSXX.dtctMstr10101@nm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 225
        Me.Label2.Text = "Name:"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(202, 140)
        Me.txtHeight.MaxLength = 10
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(83, 20)
        Me.txtHeight.TabIndex = 5
        Me.txtHeight.Tag = "SNSNSNSXX.dtctMstr10101@Heigth"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 227
        Me.Label3.Text = "Sex:"
        '
        'cmbSexPs
        '
        Me.cmbSexPs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSexPs.FormattingEnabled = True
        Me.cmbSexPs.Location = New System.Drawing.Point(90, 137)
        Me.cmbSexPs.Name = "cmbSexPs"
        Me.cmbSexPs.Size = New System.Drawing.Size(60, 21)
        Me.cmbSexPs.TabIndex = 4
        Me.cmbSexPs.Tag = "SNSNSNSXX.dtctMstr10101@Sex"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(156, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 230
        Me.Label6.Text = "Height:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(291, 143)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 232
        Me.Label10.Text = "Weight:"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(337, 140)
        Me.txtWeight.MaxLength = 10
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(76, 20)
        Me.txtWeight.TabIndex = 6
        Me.txtWeight.Tag = "SNSNSNSXX.dtctMstr10101@Weigth"
        '
        'dtpDobPs
        '
        Me.dtpDobPs.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDobPs.Location = New System.Drawing.Point(90, 166)
        Me.dtpDobPs.Name = "dtpDobPs"
        Me.dtpDobPs.Size = New System.Drawing.Size(107, 20)
        Me.dtpDobPs.TabIndex = 7
        Me.dtpDobPs.Tag = "SNSNSNSXX.dtctMstr10101@Dob"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 170)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.TabIndex = 233
        Me.Label19.Text = "Birthday:"
        '
        'dtpDateCustomer
        '
        Me.dtpDateCustomer.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateCustomer.Location = New System.Drawing.Point(291, 166)
        Me.dtpDateCustomer.Name = "dtpDateCustomer"
        Me.dtpDateCustomer.Size = New System.Drawing.Size(104, 20)
        Me.dtpDateCustomer.TabIndex = 8
        Me.dtpDateCustomer.Tag = "SNSNSNSXX.dtctMstr10101@anvsry"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(220, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 235
        Me.Label11.Text = "Anniversary:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Location = New System.Drawing.Point(10, 254)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(529, 288)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(521, 262)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Contact"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(1, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(524, 259)
        Me.TabControl2.TabIndex = 26
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtNotaVoz)
        Me.TabPage4.Controls.Add(Me.Label83)
        Me.TabPage4.Controls.Add(Me.txtEmail2)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.txtEmail)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.txtFax2)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.txtFax1)
        Me.TabPage4.Controls.Add(Me.txtOtherPhone2)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.txtOtherPhone1)
        Me.TabPage4.Controls.Add(Me.txtCelularPs)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.txtOfficePhPs)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.txtBeeperPs)
        Me.TabPage4.Controls.Add(Me.txtResidencialPhPs)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(516, 233)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Details"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtNotaVoz
        '
        Me.txtNotaVoz.Location = New System.Drawing.Point(100, 174)
        Me.txtNotaVoz.Name = "txtNotaVoz"
        Me.txtNotaVoz.Size = New System.Drawing.Size(335, 20)
        Me.txtNotaVoz.TabIndex = 37
        Me.txtNotaVoz.Tag = "SNSNSNSXX.dtctMstr10101@"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(1, 173)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(69, 13)
        Me.Label83.TabIndex = 266
        Me.Label83.Text = "Nota de Voz:"
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(100, 148)
        Me.txtEmail2.MaxLength = 60
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(335, 20)
        Me.txtEmail2.TabIndex = 36
        Me.txtEmail2.Tag = "SNSNSNSXX.dtctMstr10101@eml2"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(1, 147)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(44, 13)
        Me.Label28.TabIndex = 264
        Me.Label28.Text = "Email 2:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(100, 122)
        Me.txtEmail.MaxLength = 60
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(335, 20)
        Me.txtEmail.TabIndex = 35
        Me.txtEmail.Tag = "SNSNSNSXX.dtctMstr10101@eml"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1, 121)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 13)
        Me.Label16.TabIndex = 262
        Me.Label16.Text = "Email 1:"
        '
        'txtFax2
        '
        Me.txtFax2.Location = New System.Drawing.Point(320, 96)
        Me.txtFax2.MaxLength = 20
        Me.txtFax2.Name = "txtFax2"
        Me.txtFax2.Size = New System.Drawing.Size(115, 20)
        Me.txtFax2.TabIndex = 34
        Me.txtFax2.Tag = "SNSNSNSXX.dtctMstr10101@fxno2"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(231, 98)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(36, 13)
        Me.Label22.TabIndex = 259
        Me.Label22.Text = "Fax 2:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(1, 95)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 13)
        Me.Label27.TabIndex = 257
        Me.Label27.Text = "Fax 1:"
        '
        'txtFax1
        '
        Me.txtFax1.Location = New System.Drawing.Point(100, 95)
        Me.txtFax1.MaxLength = 20
        Me.txtFax1.Name = "txtFax1"
        Me.txtFax1.Size = New System.Drawing.Size(120, 20)
        Me.txtFax1.TabIndex = 33
        Me.txtFax1.Tag = "SNSNSNSXX.dtctMstr10101@fxno"
        '
        'txtOtherPhone2
        '
        Me.txtOtherPhone2.Location = New System.Drawing.Point(320, 66)
        Me.txtOtherPhone2.MaxLength = 20
        Me.txtOtherPhone2.Name = "txtOtherPhone2"
        Me.txtOtherPhone2.Size = New System.Drawing.Size(115, 20)
        Me.txtOtherPhone2.TabIndex = 32
        Me.txtOtherPhone2.Tag = "SNSNSNSXX.dtctMstr10101@OthrPh2"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(231, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 13)
        Me.Label20.TabIndex = 255
        Me.Label20.Text = "Other Phone 2:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 13)
        Me.Label15.TabIndex = 253
        Me.Label15.Text = "Other Phone 1:"
        '
        'txtOtherPhone1
        '
        Me.txtOtherPhone1.Location = New System.Drawing.Point(100, 65)
        Me.txtOtherPhone1.MaxLength = 20
        Me.txtOtherPhone1.Name = "txtOtherPhone1"
        Me.txtOtherPhone1.Size = New System.Drawing.Size(120, 20)
        Me.txtOtherPhone1.TabIndex = 31
        Me.txtOtherPhone1.Tag = "SNSNSNSXX.dtctMstr10101@OthrPh1"
        '
        'txtCelularPs
        '
        Me.txtCelularPs.Location = New System.Drawing.Point(320, 40)
        Me.txtCelularPs.MaxLength = 20
        Me.txtCelularPs.Name = "txtCelularPs"
        Me.txtCelularPs.Size = New System.Drawing.Size(115, 20)
        Me.txtCelularPs.TabIndex = 30
        Me.txtCelularPs.Tag = "SNSNSNSXX.dtctMstr10101@celPh"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(231, 42)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(75, 13)
        Me.Label38.TabIndex = 251
        Me.Label38.Text = "Mobile Phone:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(1, 39)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 13)
        Me.Label36.TabIndex = 249
        Me.Label36.Text = "Office Phone:"
        '
        'txtOfficePhPs
        '
        Me.txtOfficePhPs.Location = New System.Drawing.Point(100, 39)
        Me.txtOfficePhPs.MaxLength = 20
        Me.txtOfficePhPs.Name = "txtOfficePhPs"
        Me.txtOfficePhPs.Size = New System.Drawing.Size(120, 20)
        Me.txtOfficePhPs.TabIndex = 29
        Me.txtOfficePhPs.Tag = "SNSNSNSXX.dtctMstr10101@bperPh"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(231, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(67, 13)
        Me.Label25.TabIndex = 247
        Me.Label25.Text = "WorkPhone:"
        '
        'txtBeeperPs
        '
        Me.txtBeeperPs.Location = New System.Drawing.Point(320, 9)
        Me.txtBeeperPs.MaxLength = 20
        Me.txtBeeperPs.Name = "txtBeeperPs"
        Me.txtBeeperPs.Size = New System.Drawing.Size(115, 20)
        Me.txtBeeperPs.TabIndex = 28
        Me.txtBeeperPs.Tag = "SNSNSNSXX.dtctMstr10101@OffcePh"
        '
        'txtResidencialPhPs
        '
        Me.txtResidencialPhPs.Location = New System.Drawing.Point(100, 8)
        Me.txtResidencialPhPs.MaxLength = 20
        Me.txtResidencialPhPs.Name = "txtResidencialPhPs"
        Me.txtResidencialPhPs.Size = New System.Drawing.Size(120, 20)
        Me.txtResidencialPhPs.TabIndex = 27
        Me.txtResidencialPhPs.Tag = "SNSNSNSXX.dtctMstr10101@Rsdtlph"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 13)
        Me.Label21.TabIndex = 245
        Me.Label21.Text = "Residential Phone:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Controls.Add(Me.GroupBox13)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(516, 233)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Preference"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbAcdGroup)
        Me.GroupBox6.Controls.Add(Me.cmbAcdAgent)
        Me.GroupBox6.Controls.Add(Me.txtExtGrp)
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Controls.Add(Me.txtExtRep)
        Me.GroupBox6.Controls.Add(Me.Label35)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 123)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(500, 84)
        Me.GroupBox6.TabIndex = 49
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Other Informations"
        '
        'cmbAcdGroup
        '
        Me.cmbAcdGroup.FormattingEnabled = True
        Me.cmbAcdGroup.Location = New System.Drawing.Point(312, 20)
        Me.cmbAcdGroup.Name = "cmbAcdGroup"
        Me.cmbAcdGroup.Size = New System.Drawing.Size(160, 21)
        Me.cmbAcdGroup.TabIndex = 52
        Me.cmbAcdGroup.Tag = "SNSNSNSXX.dtctMstr10101@AcdGrpNm"
        '
        'cmbAcdAgent
        '
        Me.cmbAcdAgent.FormattingEnabled = True
        Me.cmbAcdAgent.Location = New System.Drawing.Point(88, 20)
        Me.cmbAcdAgent.Name = "cmbAcdAgent"
        Me.cmbAcdAgent.Size = New System.Drawing.Size(147, 21)
        Me.cmbAcdAgent.TabIndex = 50
        Me.cmbAcdAgent.Tag = "SNSNSNSXX.dtctMstr10101@Rprsttv"
        '
        'txtExtGrp
        '
        Me.txtExtGrp.Location = New System.Drawing.Point(312, 47)
        Me.txtExtGrp.MaxLength = 20
        Me.txtExtGrp.Name = "txtExtGrp"
        Me.txtExtGrp.Size = New System.Drawing.Size(66, 20)
        Me.txtExtGrp.TabIndex = 53
        Me.txtExtGrp.Tag = "SNSNSNSXX.dtctMstr10101@AcdGrpExt"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(243, 49)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(56, 13)
        Me.Label39.TabIndex = 27
        Me.Label39.Text = "Extension:"
        '
        'txtExtRep
        '
        Me.txtExtRep.Location = New System.Drawing.Point(88, 47)
        Me.txtExtRep.MaxLength = 20
        Me.txtExtRep.Name = "txtExtRep"
        Me.txtExtRep.Size = New System.Drawing.Size(63, 20)
        Me.txtExtRep.TabIndex = 51
        Me.txtExtRep.Tag = "SNSNSNSXX.dtctMstr10101@ExtNo"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 49)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(56, 13)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "Extension:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(245, 25)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(61, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Acd Group:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(82, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Representative:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEnabledClientPreferedCallTime)
        Me.GroupBox1.Controls.Add(Me.dtpContactTimeFinPs)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.dtpContactTimeIniPs)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(272, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 111)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Contact me on:"
        '
        'chkEnabledClientPreferedCallTime
        '
        Me.chkEnabledClientPreferedCallTime.AutoSize = True
        Me.chkEnabledClientPreferedCallTime.Location = New System.Drawing.Point(9, 20)
        Me.chkEnabledClientPreferedCallTime.Name = "chkEnabledClientPreferedCallTime"
        Me.chkEnabledClientPreferedCallTime.Size = New System.Drawing.Size(68, 17)
        Me.chkEnabledClientPreferedCallTime.TabIndex = 46
        Me.chkEnabledClientPreferedCallTime.Tag = "BNSNSNSXX.dtctMstr10101@OnCntctTm"
        Me.chkEnabledClientPreferedCallTime.Text = "Enabled "
        Me.chkEnabledClientPreferedCallTime.UseVisualStyleBackColor = True
        '
        'dtpContactTimeFinPs
        '
        Me.dtpContactTimeFinPs.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpContactTimeFinPs.Location = New System.Drawing.Point(84, 66)
        Me.dtpContactTimeFinPs.Name = "dtpContactTimeFinPs"
        Me.dtpContactTimeFinPs.Size = New System.Drawing.Size(111, 20)
        Me.dtpContactTimeFinPs.TabIndex = 48
        Me.dtpContactTimeFinPs.Tag = "SNSNSNSXX.dtctMstr10101@CntctFinTm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 239
        Me.Label9.Text = "End Time:"
        '
        'dtpContactTimeIniPs
        '
        Me.dtpContactTimeIniPs.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpContactTimeIniPs.Location = New System.Drawing.Point(84, 40)
        Me.dtpContactTimeIniPs.Name = "dtpContactTimeIniPs"
        Me.dtpContactTimeIniPs.Size = New System.Drawing.Size(111, 20)
        Me.dtpContactTimeIniPs.TabIndex = 47
        Me.dtpContactTimeIniPs.Tag = "SNSNSNSXX.dtctMstr10101@CntctIniTm"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 237
        Me.Label7.Text = "Start Time:"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkActivateContactThird)
        Me.GroupBox13.Controls.Add(Me.chkActivateContactSecond)
        Me.GroupBox13.Controls.Add(Me.chkActivateContactFirst)
        Me.GroupBox13.Controls.Add(Me.cmbContactThird)
        Me.GroupBox13.Controls.Add(Me.cmbContactFirst)
        Me.GroupBox13.Controls.Add(Me.cmbContactSecond)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(260, 111)
        Me.GroupBox13.TabIndex = 38
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Prefered Contact Informations"
        '
        'chkActivateContactThird
        '
        Me.chkActivateContactThird.AutoSize = True
        Me.chkActivateContactThird.Location = New System.Drawing.Point(9, 77)
        Me.chkActivateContactThird.Name = "chkActivateContactThird"
        Me.chkActivateContactThird.Size = New System.Drawing.Size(98, 17)
        Me.chkActivateContactThird.TabIndex = 43
        Me.chkActivateContactThird.Tag = "BNSNSNSXX.dtctMstr10101@OnCntct3"
        Me.chkActivateContactThird.Text = "Else Call me at:"
        Me.chkActivateContactThird.UseVisualStyleBackColor = True
        '
        'chkActivateContactSecond
        '
        Me.chkActivateContactSecond.AutoSize = True
        Me.chkActivateContactSecond.Location = New System.Drawing.Point(9, 50)
        Me.chkActivateContactSecond.Name = "chkActivateContactSecond"
        Me.chkActivateContactSecond.Size = New System.Drawing.Size(98, 17)
        Me.chkActivateContactSecond.TabIndex = 41
        Me.chkActivateContactSecond.Tag = "BNSNSNSXX.dtctMstr10101@OnCntct2"
        Me.chkActivateContactSecond.Text = "Else Call me at:"
        Me.chkActivateContactSecond.UseVisualStyleBackColor = True
        '
        'chkActivateContactFirst
        '
        Me.chkActivateContactFirst.AutoSize = True
        Me.chkActivateContactFirst.Location = New System.Drawing.Point(9, 23)
        Me.chkActivateContactFirst.Name = "chkActivateContactFirst"
        Me.chkActivateContactFirst.Size = New System.Drawing.Size(95, 17)
        Me.chkActivateContactFirst.TabIndex = 39
        Me.chkActivateContactFirst.Tag = "BNSNSNSXX.dtctMstr10101@OnCntct1"
        Me.chkActivateContactFirst.Text = "Contact me at:"
        Me.chkActivateContactFirst.UseVisualStyleBackColor = True
        '
        'cmbContactThird
        '
        Me.cmbContactThird.FormattingEnabled = True
        Me.cmbContactThird.Location = New System.Drawing.Point(110, 75)
        Me.cmbContactThird.Name = "cmbContactThird"
        Me.cmbContactThird.Size = New System.Drawing.Size(133, 21)
        Me.cmbContactThird.TabIndex = 44
        Me.cmbContactThird.Tag = "SNSNSNSXX.dtctMstr10101@Cntct3"
        '
        'cmbContactFirst
        '
        Me.cmbContactFirst.FormattingEnabled = True
        Me.cmbContactFirst.Location = New System.Drawing.Point(110, 21)
        Me.cmbContactFirst.Name = "cmbContactFirst"
        Me.cmbContactFirst.Size = New System.Drawing.Size(133, 21)
        Me.cmbContactFirst.TabIndex = 40
        Me.cmbContactFirst.Tag = "SNSNSNSXX.dtctMstr10101@Cntct1"
        '
        'cmbContactSecond
        '
        Me.cmbContactSecond.FormattingEnabled = True
        Me.cmbContactSecond.Location = New System.Drawing.Point(110, 48)
        Me.cmbContactSecond.Name = "cmbContactSecond"
        Me.cmbContactSecond.Size = New System.Drawing.Size(133, 21)
        Me.cmbContactSecond.TabIndex = 42
        Me.cmbContactSecond.Tag = "SNSNSNSXX.dtctMstr10101@Cntct2"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.txtClientZipCode)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.txtClientState)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtClientCity)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtAddressClient)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(521, 262)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Address"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ComboBox3)
        Me.GroupBox5.Controls.Add(Me.cmbCountry)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.cmbRegion)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 136)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(425, 87)
        Me.GroupBox5.TabIndex = 58
        Me.GroupBox5.TabStop = False
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(40, 18)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(39, 21)
        Me.ComboBox3.TabIndex = 38
        Me.ComboBox3.Tag = "SNSNSNSXX.dtctMstr10101@"
        Me.ComboBox3.Visible = False
        '
        'cmbCountry
        '
        Me.cmbCountry.FormattingEnabled = True
        Me.cmbCountry.Location = New System.Drawing.Point(85, 23)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(267, 21)
        Me.cmbCountry.TabIndex = 59
        Me.cmbCountry.Tag = "SNSNSNSXX.dtctMstr10101@Cntry"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Region:"
        '
        'cmbRegion
        '
        Me.cmbRegion.FormattingEnabled = True
        Me.cmbRegion.Location = New System.Drawing.Point(85, 56)
        Me.cmbRegion.Name = "cmbRegion"
        Me.cmbRegion.Size = New System.Drawing.Size(267, 21)
        Me.cmbRegion.TabIndex = 60
        Me.cmbRegion.Tag = "SNSNSNSXX.dtctMstr10101@Rgn"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 29)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Country:"
        '
        'txtClientZipCode
        '
        Me.txtClientZipCode.Location = New System.Drawing.Point(354, 106)
        Me.txtClientZipCode.MaxLength = 15
        Me.txtClientZipCode.Name = "txtClientZipCode"
        Me.txtClientZipCode.Size = New System.Drawing.Size(80, 20)
        Me.txtClientZipCode.TabIndex = 57
        Me.txtClientZipCode.Tag = "SNSNSNSXX.dtctMstr10101@zpcd"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(292, 109)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(52, 13)
        Me.Label26.TabIndex = 218
        Me.Label26.Text = "Zip code:"
        '
        'txtClientState
        '
        Me.txtClientState.Location = New System.Drawing.Point(94, 107)
        Me.txtClientState.MaxLength = 60
        Me.txtClientState.Name = "txtClientState"
        Me.txtClientState.Size = New System.Drawing.Size(174, 20)
        Me.txtClientState.TabIndex = 56
        Me.txtClientState.Tag = "SNSNSNSXX.dtctMstr10101@st"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, 13)
        Me.Label18.TabIndex = 215
        Me.Label18.Text = "State/Province:"
        '
        'txtClientCity
        '
        Me.txtClientCity.Location = New System.Drawing.Point(94, 81)
        Me.txtClientCity.MaxLength = 100
        Me.txtClientCity.Name = "txtClientCity"
        Me.txtClientCity.Size = New System.Drawing.Size(340, 20)
        Me.txtClientCity.TabIndex = 55
        Me.txtClientCity.Tag = "SNSNSNSXX.dtctMstr10101@cty"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(27, 13)
        Me.Label17.TabIndex = 213
        Me.Label17.Text = "City:"
        '
        'txtAddressClient
        '
        Me.txtAddressClient.Location = New System.Drawing.Point(94, 19)
        Me.txtAddressClient.MaxLength = 180
        Me.txtAddressClient.Multiline = True
        Me.txtAddressClient.Name = "txtAddressClient"
        Me.txtAddressClient.Size = New System.Drawing.Size(340, 55)
        Me.txtAddressClient.TabIndex = 54
        Me.txtAddressClient.Tag = "SNSNSNSXX.dtctMstr10101@addr"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 23)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(38, 13)
        Me.Label24.TabIndex = 211
        Me.Label24.Text = "Street:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox11)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(521, 262)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Organization"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtProfessionClient)
        Me.GroupBox11.Controls.Add(Me.Label84)
        Me.GroupBox11.Controls.Add(Me.cmbGroupClient)
        Me.GroupBox11.Controls.Add(Me.cmbSalesRegion)
        Me.GroupBox11.Controls.Add(Me.Label62)
        Me.GroupBox11.Controls.Add(Me.txtJobTitleClient)
        Me.GroupBox11.Controls.Add(Me.Label65)
        Me.GroupBox11.Controls.Add(Me.Label66)
        Me.GroupBox11.Controls.Add(Me.Label67)
        Me.GroupBox11.Controls.Add(Me.txtOcupationClient)
        Me.GroupBox11.Controls.Add(Me.txtSalesPerson)
        Me.GroupBox11.Controls.Add(Me.Label68)
        Me.GroupBox11.Controls.Add(Me.Label69)
        Me.GroupBox11.Controls.Add(Me.txtDepartmentClient)
        Me.GroupBox11.Controls.Add(Me.txtAssistantClient)
        Me.GroupBox11.Controls.Add(Me.Label70)
        Me.GroupBox11.Controls.Add(Me.Label71)
        Me.GroupBox11.Controls.Add(Me.txtPositionClient)
        Me.GroupBox11.Controls.Add(Me.Label72)
        Me.GroupBox11.Controls.Add(Me.txtSupervisorClient)
        Me.GroupBox11.Controls.Add(Me.txtCompanyClient)
        Me.GroupBox11.Controls.Add(Me.Label73)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 9)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(508, 235)
        Me.GroupBox11.TabIndex = 60
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Organization Informations"
        '
        'txtProfessionClient
        '
        Me.txtProfessionClient.Location = New System.Drawing.Point(78, 138)
        Me.txtProfessionClient.MaxLength = 40
        Me.txtProfessionClient.Name = "txtProfessionClient"
        Me.txtProfessionClient.Size = New System.Drawing.Size(164, 20)
        Me.txtProfessionClient.TabIndex = 65
        Me.txtProfessionClient.Tag = "SNSNSNSXX.dtctMstr10101@Prfssn"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(6, 136)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(62, 13)
        Me.Label84.TabIndex = 308
        Me.Label84.Text = "Profession.:"
        '
        'cmbGroupClient
        '
        Me.cmbGroupClient.FormattingEnabled = True
        Me.cmbGroupClient.Location = New System.Drawing.Point(336, 140)
        Me.cmbGroupClient.Name = "cmbGroupClient"
        Me.cmbGroupClient.Size = New System.Drawing.Size(166, 21)
        Me.cmbGroupClient.TabIndex = 71
        Me.cmbGroupClient.Tag = "SNSNSNSXX.dtctMstr10101@grp"
        '
        'cmbSalesRegion
        '
        Me.cmbSalesRegion.FormattingEnabled = True
        Me.cmbSalesRegion.Location = New System.Drawing.Point(336, 112)
        Me.cmbSalesRegion.Name = "cmbSalesRegion"
        Me.cmbSalesRegion.Size = New System.Drawing.Size(166, 21)
        Me.cmbSalesRegion.TabIndex = 70
        Me.cmbSalesRegion.Tag = "SNSNSNSXX.dtctMstr10101@SlsRgn"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(261, 143)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(39, 13)
        Me.Label62.TabIndex = 304
        Me.Label62.Text = "Group:"
        '
        'txtJobTitleClient
        '
        Me.txtJobTitleClient.Location = New System.Drawing.Point(78, 166)
        Me.txtJobTitleClient.MaxLength = 40
        Me.txtJobTitleClient.Name = "txtJobTitleClient"
        Me.txtJobTitleClient.Size = New System.Drawing.Size(164, 20)
        Me.txtJobTitleClient.TabIndex = 66
        Me.txtJobTitleClient.Tag = "SNSNSNSXX.dtctMstr10101@Ttle"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 164)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(53, 13)
        Me.Label65.TabIndex = 303
        Me.Label65.Text = "Job Title.:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(259, 116)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(73, 13)
        Me.Label66.TabIndex = 301
        Me.Label66.Text = "Sales Region:"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(6, 111)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(68, 13)
        Me.Label67.TabIndex = 299
        Me.Label67.Text = "Occupation.:"
        '
        'txtOcupationClient
        '
        Me.txtOcupationClient.Location = New System.Drawing.Point(78, 112)
        Me.txtOcupationClient.MaxLength = 40
        Me.txtOcupationClient.Name = "txtOcupationClient"
        Me.txtOcupationClient.Size = New System.Drawing.Size(164, 20)
        Me.txtOcupationClient.TabIndex = 64
        Me.txtOcupationClient.Tag = "SNSNSNSXX.dtctMstr10101@Ocptn"
        '
        'txtSalesPerson
        '
        Me.txtSalesPerson.Location = New System.Drawing.Point(336, 84)
        Me.txtSalesPerson.MaxLength = 40
        Me.txtSalesPerson.Name = "txtSalesPerson"
        Me.txtSalesPerson.Size = New System.Drawing.Size(166, 20)
        Me.txtSalesPerson.TabIndex = 69
        Me.txtSalesPerson.Tag = "SNSNSNSXX.dtctMstr10101@Slsprsn"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(259, 86)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(68, 13)
        Me.Label68.TabIndex = 297
        Me.Label68.Text = "Salesperson:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 81)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(68, 13)
        Me.Label69.TabIndex = 295
        Me.Label69.Text = "Department.:"
        '
        'txtDepartmentClient
        '
        Me.txtDepartmentClient.Location = New System.Drawing.Point(78, 82)
        Me.txtDepartmentClient.MaxLength = 30
        Me.txtDepartmentClient.Name = "txtDepartmentClient"
        Me.txtDepartmentClient.Size = New System.Drawing.Size(164, 20)
        Me.txtDepartmentClient.TabIndex = 63
        Me.txtDepartmentClient.Tag = "SNSNSNSXX.dtctMstr10101@CmpnyDpto"
        '
        'txtAssistantClient
        '
        Me.txtAssistantClient.Location = New System.Drawing.Point(336, 58)
        Me.txtAssistantClient.MaxLength = 40
        Me.txtAssistantClient.Name = "txtAssistantClient"
        Me.txtAssistantClient.Size = New System.Drawing.Size(166, 20)
        Me.txtAssistantClient.TabIndex = 68
        Me.txtAssistantClient.Tag = "SNSNSNSXX.dtctMstr10101@CmpnyAsstnt"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(259, 60)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(55, 13)
        Me.Label70.TabIndex = 293
        Me.Label70.Text = "Assistant.:"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 55)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(50, 13)
        Me.Label71.TabIndex = 291
        Me.Label71.Text = "Position.:"
        '
        'txtPositionClient
        '
        Me.txtPositionClient.Location = New System.Drawing.Point(78, 56)
        Me.txtPositionClient.MaxLength = 40
        Me.txtPositionClient.Name = "txtPositionClient"
        Me.txtPositionClient.Size = New System.Drawing.Size(164, 20)
        Me.txtPositionClient.TabIndex = 62
        Me.txtPositionClient.Tag = "SNSNSNSXX.dtctMstr10101@CmpnyPstn"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(259, 29)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(60, 13)
        Me.Label72.TabIndex = 289
        Me.Label72.Text = "Supervisor:"
        '
        'txtSupervisorClient
        '
        Me.txtSupervisorClient.Location = New System.Drawing.Point(336, 27)
        Me.txtSupervisorClient.MaxLength = 40
        Me.txtSupervisorClient.Name = "txtSupervisorClient"
        Me.txtSupervisorClient.Size = New System.Drawing.Size(166, 20)
        Me.txtSupervisorClient.TabIndex = 67
        Me.txtSupervisorClient.Tag = "SNSNSNSXX.dtctMstr10101@CmpnyBss"
        '
        'txtCompanyClient
        '
        Me.txtCompanyClient.Location = New System.Drawing.Point(78, 25)
        Me.txtCompanyClient.MaxLength = 60
        Me.txtCompanyClient.Name = "txtCompanyClient"
        Me.txtCompanyClient.Size = New System.Drawing.Size(164, 20)
        Me.txtCompanyClient.TabIndex = 61
        Me.txtCompanyClient.Tag = "SNSNSNSXX.dtctMstr10101@Cmpny"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(6, 27)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(57, 13)
        Me.Label73.TabIndex = 287
        Me.Label73.Text = "Company :"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TabControl3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(521, 262)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Debt"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Location = New System.Drawing.Point(0, 0)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(525, 266)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox8)
        Me.TabPage7.Controls.Add(Me.cmbDebtLimit)
        Me.TabPage7.Controls.Add(Me.cmbCategory)
        Me.TabPage7.Controls.Add(Me.Label53)
        Me.TabPage7.Controls.Add(Me.Label54)
        Me.TabPage7.Controls.Add(Me.cmbCustomerType)
        Me.TabPage7.Controls.Add(Me.cmbTerritory)
        Me.TabPage7.Controls.Add(Me.Label51)
        Me.TabPage7.Controls.Add(Me.Label52)
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(517, 240)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Page 1"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtTotalAmt)
        Me.GroupBox8.Controls.Add(Me.Label61)
        Me.GroupBox8.Controls.Add(Me.txtplus120daysamt)
        Me.GroupBox8.Controls.Add(Me.Label60)
        Me.GroupBox8.Controls.Add(Me.txt120daysamt)
        Me.GroupBox8.Controls.Add(Me.Label59)
        Me.GroupBox8.Controls.Add(Me.txt90daysAmt)
        Me.GroupBox8.Controls.Add(Me.Label58)
        Me.GroupBox8.Controls.Add(Me.txt60daysAmt)
        Me.GroupBox8.Controls.Add(Me.Label55)
        Me.GroupBox8.Controls.Add(Me.txt30daysAmt)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.txtCurrentAmt)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 133)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(509, 80)
        Me.GroupBox8.TabIndex = 305
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Statements of Accounts"
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.Location = New System.Drawing.Point(437, 43)
        Me.txtTotalAmt.Name = "txtTotalAmt"
        Me.txtTotalAmt.Size = New System.Drawing.Size(65, 20)
        Me.txtTotalAmt.TabIndex = 14
        Me.txtTotalAmt.Tag = "DNSNSNSXX.dtctMstr10101@mtott"
        Me.txtTotalAmt.Text = "0.00"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(435, 27)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(34, 13)
        Me.Label61.TabIndex = 13
        Me.Label61.Text = "Total:"
        '
        'txtplus120daysamt
        '
        Me.txtplus120daysamt.Location = New System.Drawing.Point(366, 43)
        Me.txtplus120daysamt.Name = "txtplus120daysamt"
        Me.txtplus120daysamt.Size = New System.Drawing.Size(65, 20)
        Me.txtplus120daysamt.TabIndex = 12
        Me.txtplus120daysamt.Tag = "DNSNSNSXX.dtctMstr10101@mtoM120"
        Me.txtplus120daysamt.Text = "0.00"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(364, 27)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(64, 13)
        Me.Label60.TabIndex = 11
        Me.Label60.Text = "+ 120 Days:"
        '
        'txt120daysamt
        '
        Me.txt120daysamt.Location = New System.Drawing.Point(295, 43)
        Me.txt120daysamt.Name = "txt120daysamt"
        Me.txt120daysamt.Size = New System.Drawing.Size(65, 20)
        Me.txt120daysamt.TabIndex = 10
        Me.txt120daysamt.Tag = "DNSNSNSXX.dtctMstr10101@mto91120"
        Me.txt120daysamt.Text = "0.00"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(293, 27)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(55, 13)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "120 Days:"
        '
        'txt90daysAmt
        '
        Me.txt90daysAmt.Location = New System.Drawing.Point(224, 43)
        Me.txt90daysAmt.Name = "txt90daysAmt"
        Me.txt90daysAmt.Size = New System.Drawing.Size(65, 20)
        Me.txt90daysAmt.TabIndex = 8
        Me.txt90daysAmt.Tag = "DNSNSNSXX.dtctMstr10101@mto6190"
        Me.txt90daysAmt.Text = "0.00"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(222, 27)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(49, 13)
        Me.Label58.TabIndex = 7
        Me.Label58.Text = "90 Days:"
        '
        'txt60daysAmt
        '
        Me.txt60daysAmt.Location = New System.Drawing.Point(153, 43)
        Me.txt60daysAmt.Name = "txt60daysAmt"
        Me.txt60daysAmt.Size = New System.Drawing.Size(65, 20)
        Me.txt60daysAmt.TabIndex = 6
        Me.txt60daysAmt.Tag = "DNSNSNSXX.dtctMstr10101@mto3160"
        Me.txt60daysAmt.Text = "0.00"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(151, 27)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(49, 13)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "60 Days:"
        '
        'txt30daysAmt
        '
        Me.txt30daysAmt.Location = New System.Drawing.Point(82, 43)
        Me.txt30daysAmt.Name = "txt30daysAmt"
        Me.txt30daysAmt.Size = New System.Drawing.Size(65, 20)
        Me.txt30daysAmt.TabIndex = 4
        Me.txt30daysAmt.Tag = "DNSNSNSXX.dtctMstr10101@mto030"
        Me.txt30daysAmt.Text = "0.00"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(79, 27)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(49, 13)
        Me.Label56.TabIndex = 3
        Me.Label56.Text = "30 Days:"
        '
        'txtCurrentAmt
        '
        Me.txtCurrentAmt.Location = New System.Drawing.Point(9, 43)
        Me.txtCurrentAmt.Name = "txtCurrentAmt"
        Me.txtCurrentAmt.Size = New System.Drawing.Size(67, 20)
        Me.txtCurrentAmt.TabIndex = 2
        Me.txtCurrentAmt.Tag = "DNSNSNSXX.dtctMstr10101@Bce"
        Me.txtCurrentAmt.Text = "0.00"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(6, 27)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(44, 13)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "Current:"
        '
        'cmbDebtLimit
        '
        Me.cmbDebtLimit.Location = New System.Drawing.Point(337, 96)
        Me.cmbDebtLimit.Name = "cmbDebtLimit"
        Me.cmbDebtLimit.Size = New System.Drawing.Size(83, 20)
        Me.cmbDebtLimit.TabIndex = 304
        Me.cmbDebtLimit.Tag = "DNSNSNSXX.dtctMstr10101@LmtCr"
        Me.cmbDebtLimit.Text = "0.00"
        '
        'cmbCategory
        '
        Me.cmbCategory.FormattingEnabled = True
        Me.cmbCategory.Location = New System.Drawing.Point(337, 69)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(169, 21)
        Me.cmbCategory.TabIndex = 303
        Me.cmbCategory.Tag = "SNSNSNSXX.dtctMstr10101@ctgry"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(270, 100)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(57, 13)
        Me.Label53.TabIndex = 302
        Me.Label53.Text = "Debt Limit:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(268, 69)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 13)
        Me.Label54.TabIndex = 301
        Me.Label54.Text = "Category:"
        '
        'cmbCustomerType
        '
        Me.cmbCustomerType.FormattingEnabled = True
        Me.cmbCustomerType.Location = New System.Drawing.Point(85, 96)
        Me.cmbCustomerType.Name = "cmbCustomerType"
        Me.cmbCustomerType.Size = New System.Drawing.Size(166, 21)
        Me.cmbCustomerType.TabIndex = 300
        Me.cmbCustomerType.Tag = "SNSNSNSXX.dtctMstr10101@tpct"
        '
        'cmbTerritory
        '
        Me.cmbTerritory.FormattingEnabled = True
        Me.cmbTerritory.Location = New System.Drawing.Point(85, 68)
        Me.cmbTerritory.Name = "cmbTerritory"
        Me.cmbTerritory.Size = New System.Drawing.Size(166, 21)
        Me.cmbTerritory.TabIndex = 299
        Me.cmbTerritory.Tag = "SNSNSNSXX.dtctMstr10101@zne"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 99)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(81, 13)
        Me.Label51.TabIndex = 298
        Me.Label51.Text = "Customer Type:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(4, 68)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(48, 13)
        Me.Label52.TabIndex = 297
        Me.Label52.Text = "Territory:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtContractNo)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Controls.Add(Me.txtAccountNo)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.txtCustomerID)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(509, 52)
        Me.GroupBox7.TabIndex = 296
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Debt Informations"
        '
        'txtContractNo
        '
        Me.txtContractNo.Location = New System.Drawing.Point(377, 24)
        Me.txtContractNo.MaxLength = 40
        Me.txtContractNo.Name = "txtContractNo"
        Me.txtContractNo.Size = New System.Drawing.Size(65, 20)
        Me.txtContractNo.TabIndex = 6
        Me.txtContractNo.Tag = "SNSNSNSXX.dtctMstr10101@Cntrto"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(301, 27)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(70, 13)
        Me.Label50.TabIndex = 5
        Me.Label50.Text = "Contract No.:"
        '
        'txtAccountNo
        '
        Me.txtAccountNo.Location = New System.Drawing.Point(229, 24)
        Me.txtAccountNo.MaxLength = 30
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(65, 20)
        Me.txtAccountNo.TabIndex = 4
        Me.txtAccountNo.Tag = "SNSNSNSXX.dtctMstr10101@accntNo"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(153, 27)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(70, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Account No.:"
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(83, 24)
        Me.txtCustomerID.MaxLength = 60
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.Size = New System.Drawing.Size(67, 20)
        Me.txtCustomerID.TabIndex = 2
        Me.txtCustomerID.Tag = "SNSNSNSXX.dtctMstr10101@CdIntCt"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 27)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(71, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Customer ID.:"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox10)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(517, 240)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Page 2"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label41)
        Me.GroupBox10.Controls.Add(Me.txtMonthlyPayment)
        Me.GroupBox10.Controls.Add(Me.txtYearPayment)
        Me.GroupBox10.Controls.Add(Me.Label42)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.txtPaymentAdvanced)
        Me.GroupBox10.Controls.Add(Me.txtQuotasArrears)
        Me.GroupBox10.Controls.Add(Me.Label44)
        Me.GroupBox10.Controls.Add(Me.Label45)
        Me.GroupBox10.Controls.Add(Me.txtPaymentArrears)
        Me.GroupBox10.Controls.Add(Me.Label46)
        Me.GroupBox10.Controls.Add(Me.txtPromissoryQuota)
        Me.GroupBox10.Controls.Add(Me.txtTotalDebt)
        Me.GroupBox10.Controls.Add(Me.Label47)
        Me.GroupBox10.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(508, 224)
        Me.GroupBox10.TabIndex = 72
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Debt Informations"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 111)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(91, 13)
        Me.Label41.TabIndex = 299
        Me.Label41.Text = "Monthly Payment:"
        '
        'txtMonthlyPayment
        '
        Me.txtMonthlyPayment.Location = New System.Drawing.Point(111, 112)
        Me.txtMonthlyPayment.Name = "txtMonthlyPayment"
        Me.txtMonthlyPayment.Size = New System.Drawing.Size(118, 20)
        Me.txtMonthlyPayment.TabIndex = 76
        Me.txtMonthlyPayment.Tag = "DNSNSNSXX.dtctMstr10101@MntlyPmnt"
        Me.txtMonthlyPayment.Text = "0.00"
        '
        'txtYearPayment
        '
        Me.txtYearPayment.Location = New System.Drawing.Point(356, 112)
        Me.txtYearPayment.Name = "txtYearPayment"
        Me.txtYearPayment.Size = New System.Drawing.Size(121, 20)
        Me.txtYearPayment.TabIndex = 79
        Me.txtYearPayment.Tag = "DNSNSNSXX.dtctMstr10101@YrPmnt"
        Me.txtYearPayment.Text = "0.00"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(258, 115)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(76, 13)
        Me.Label42.TabIndex = 297
        Me.Label42.Text = "Year Payment:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 81)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(97, 13)
        Me.Label43.TabIndex = 295
        Me.Label43.Text = "Payment Advance:"
        '
        'txtPaymentAdvanced
        '
        Me.txtPaymentAdvanced.Location = New System.Drawing.Point(111, 82)
        Me.txtPaymentAdvanced.Name = "txtPaymentAdvanced"
        Me.txtPaymentAdvanced.Size = New System.Drawing.Size(118, 20)
        Me.txtPaymentAdvanced.TabIndex = 75
        Me.txtPaymentAdvanced.Tag = "DNSNSNSXX.dtctMstr10101@MtoPgdo"
        Me.txtPaymentAdvanced.Text = "0.00"
        '
        'txtQuotasArrears
        '
        Me.txtQuotasArrears.Location = New System.Drawing.Point(356, 56)
        Me.txtQuotasArrears.Name = "txtQuotasArrears"
        Me.txtQuotasArrears.Size = New System.Drawing.Size(121, 20)
        Me.txtQuotasArrears.TabIndex = 78
        Me.txtQuotasArrears.Tag = "DNSNSNSXX.dtctMstr10101@DctoVcdo"
        Me.txtQuotasArrears.Text = "0.00"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(258, 59)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(91, 13)
        Me.Label44.TabIndex = 293
        Me.Label44.Text = "Quotas in Arrears:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 55)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(98, 13)
        Me.Label45.TabIndex = 291
        Me.Label45.Text = "Payment in Arrears:"
        '
        'txtPaymentArrears
        '
        Me.txtPaymentArrears.Location = New System.Drawing.Point(111, 56)
        Me.txtPaymentArrears.Name = "txtPaymentArrears"
        Me.txtPaymentArrears.Size = New System.Drawing.Size(118, 20)
        Me.txtPaymentArrears.TabIndex = 74
        Me.txtPaymentArrears.Tag = "DNSNSNSXX.dtctMstr10101@MtoVcdo"
        Me.txtPaymentArrears.Text = "0.00"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(258, 28)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(92, 13)
        Me.Label46.TabIndex = 289
        Me.Label46.Text = "Promissory Quota:"
        '
        'txtPromissoryQuota
        '
        Me.txtPromissoryQuota.Location = New System.Drawing.Point(356, 25)
        Me.txtPromissoryQuota.Name = "txtPromissoryQuota"
        Me.txtPromissoryQuota.Size = New System.Drawing.Size(121, 20)
        Me.txtPromissoryQuota.TabIndex = 77
        Me.txtPromissoryQuota.Tag = "DNSNSNSXX.dtctMstr10101@DctoPdte"
        Me.txtPromissoryQuota.Text = "0.00"
        '
        'txtTotalDebt
        '
        Me.txtTotalDebt.Location = New System.Drawing.Point(111, 25)
        Me.txtTotalDebt.Name = "txtTotalDebt"
        Me.txtTotalDebt.Size = New System.Drawing.Size(118, 20)
        Me.txtTotalDebt.TabIndex = 73
        Me.txtTotalDebt.Tag = "DNSNSNSXX.dtctMstr10101@BcePdte"
        Me.txtTotalDebt.Text = "0.00"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 27)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(60, 13)
        Me.Label47.TabIndex = 287
        Me.Label47.Text = "Total Debt:"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox12)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(521, 262)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = "User defined"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label82)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined9)
        Me.GroupBox12.Controls.Add(Me.Label81)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined12)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined11)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined10)
        Me.GroupBox12.Controls.Add(Me.Label4)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined8)
        Me.GroupBox12.Controls.Add(Me.Label8)
        Me.GroupBox12.Controls.Add(Me.Label40)
        Me.GroupBox12.Controls.Add(Me.Label74)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined7)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined6)
        Me.GroupBox12.Controls.Add(Me.Label75)
        Me.GroupBox12.Controls.Add(Me.Label76)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined3)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined5)
        Me.GroupBox12.Controls.Add(Me.Label77)
        Me.GroupBox12.Controls.Add(Me.Label78)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined2)
        Me.GroupBox12.Controls.Add(Me.Label79)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined4)
        Me.GroupBox12.Controls.Add(Me.txtUserDefined1)
        Me.GroupBox12.Controls.Add(Me.Label80)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(508, 235)
        Me.GroupBox12.TabIndex = 300
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "User defined fields"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(261, 163)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(72, 13)
        Me.Label82.TabIndex = 310
        Me.Label82.Text = "User Defined:"
        '
        'txtUserDefined9
        '
        Me.txtUserDefined9.Location = New System.Drawing.Point(78, 165)
        Me.txtUserDefined9.Name = "txtUserDefined9"
        Me.txtUserDefined9.Size = New System.Drawing.Size(81, 20)
        Me.txtUserDefined9.TabIndex = 85
        Me.txtUserDefined9.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto3"
        Me.txtUserDefined9.Text = "0.00"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 163)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(72, 13)
        Me.Label81.TabIndex = 309
        Me.Label81.Text = "User Defined:"
        '
        'txtUserDefined12
        '
        Me.txtUserDefined12.Location = New System.Drawing.Point(337, 160)
        Me.txtUserDefined12.Name = "txtUserDefined12"
        Me.txtUserDefined12.Size = New System.Drawing.Size(78, 20)
        Me.txtUserDefined12.TabIndex = 91
        Me.txtUserDefined12.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto6"
        Me.txtUserDefined12.Text = "0.00"
        '
        'txtUserDefined11
        '
        Me.txtUserDefined11.Location = New System.Drawing.Point(337, 134)
        Me.txtUserDefined11.Name = "txtUserDefined11"
        Me.txtUserDefined11.Size = New System.Drawing.Size(78, 20)
        Me.txtUserDefined11.TabIndex = 90
        Me.txtUserDefined11.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto5"
        Me.txtUserDefined11.Text = "0.00"
        '
        'txtUserDefined10
        '
        Me.txtUserDefined10.Location = New System.Drawing.Point(336, 108)
        Me.txtUserDefined10.Name = "txtUserDefined10"
        Me.txtUserDefined10.Size = New System.Drawing.Size(79, 20)
        Me.txtUserDefined10.TabIndex = 89
        Me.txtUserDefined10.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto4"
        Me.txtUserDefined10.Text = "0.00"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(261, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 304
        Me.Label4.Text = "User Defined:"
        '
        'txtUserDefined8
        '
        Me.txtUserDefined8.Location = New System.Drawing.Point(78, 139)
        Me.txtUserDefined8.Name = "txtUserDefined8"
        Me.txtUserDefined8.Size = New System.Drawing.Size(81, 20)
        Me.txtUserDefined8.TabIndex = 84
        Me.txtUserDefined8.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto2"
        Me.txtUserDefined8.Text = "0.00"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 137)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 303
        Me.Label8.Text = "User Defined:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(259, 114)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(72, 13)
        Me.Label40.TabIndex = 301
        Me.Label40.Text = "User Defined:"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(6, 111)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(72, 13)
        Me.Label74.TabIndex = 299
        Me.Label74.Text = "User Defined:"
        '
        'txtUserDefined7
        '
        Me.txtUserDefined7.Location = New System.Drawing.Point(78, 112)
        Me.txtUserDefined7.Name = "txtUserDefined7"
        Me.txtUserDefined7.Size = New System.Drawing.Size(81, 20)
        Me.txtUserDefined7.TabIndex = 83
        Me.txtUserDefined7.Tag = "DNSNSNSXX.dtctMstr10101@UsrdfndFldMto1"
        Me.txtUserDefined7.Text = "0.00"
        '
        'txtUserDefined6
        '
        Me.txtUserDefined6.Location = New System.Drawing.Point(336, 82)
        Me.txtUserDefined6.MaxLength = 50
        Me.txtUserDefined6.Name = "txtUserDefined6"
        Me.txtUserDefined6.Size = New System.Drawing.Size(166, 20)
        Me.txtUserDefined6.TabIndex = 88
        Me.txtUserDefined6.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld6"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(259, 84)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(72, 13)
        Me.Label75.TabIndex = 297
        Me.Label75.Text = "User Defined:"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 81)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(72, 13)
        Me.Label76.TabIndex = 295
        Me.Label76.Text = "User Defined:"
        '
        'txtUserDefined3
        '
        Me.txtUserDefined3.Location = New System.Drawing.Point(78, 82)
        Me.txtUserDefined3.MaxLength = 50
        Me.txtUserDefined3.Name = "txtUserDefined3"
        Me.txtUserDefined3.Size = New System.Drawing.Size(164, 20)
        Me.txtUserDefined3.TabIndex = 82
        Me.txtUserDefined3.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld3"
        '
        'txtUserDefined5
        '
        Me.txtUserDefined5.Location = New System.Drawing.Point(336, 56)
        Me.txtUserDefined5.MaxLength = 50
        Me.txtUserDefined5.Name = "txtUserDefined5"
        Me.txtUserDefined5.Size = New System.Drawing.Size(166, 20)
        Me.txtUserDefined5.TabIndex = 87
        Me.txtUserDefined5.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld5"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(259, 58)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(72, 13)
        Me.Label77.TabIndex = 293
        Me.Label77.Text = "User Defined:"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(6, 55)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(72, 13)
        Me.Label78.TabIndex = 291
        Me.Label78.Text = "User Defined:"
        '
        'txtUserDefined2
        '
        Me.txtUserDefined2.Location = New System.Drawing.Point(78, 56)
        Me.txtUserDefined2.MaxLength = 50
        Me.txtUserDefined2.Name = "txtUserDefined2"
        Me.txtUserDefined2.Size = New System.Drawing.Size(164, 20)
        Me.txtUserDefined2.TabIndex = 81
        Me.txtUserDefined2.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld2"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(259, 27)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(72, 13)
        Me.Label79.TabIndex = 289
        Me.Label79.Text = "User Defined:"
        '
        'txtUserDefined4
        '
        Me.txtUserDefined4.Location = New System.Drawing.Point(336, 25)
        Me.txtUserDefined4.MaxLength = 50
        Me.txtUserDefined4.Name = "txtUserDefined4"
        Me.txtUserDefined4.Size = New System.Drawing.Size(166, 20)
        Me.txtUserDefined4.TabIndex = 86
        Me.txtUserDefined4.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld4"
        '
        'txtUserDefined1
        '
        Me.txtUserDefined1.Location = New System.Drawing.Point(78, 25)
        Me.txtUserDefined1.MaxLength = 50
        Me.txtUserDefined1.Name = "txtUserDefined1"
        Me.txtUserDefined1.Size = New System.Drawing.Size(164, 20)
        Me.txtUserDefined1.TabIndex = 80
        Me.txtUserDefined1.Tag = "SNSNSNSXX.dtctMstr10101@UsrdfndFld1"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(6, 27)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(72, 13)
        Me.Label80.TabIndex = 287
        Me.Label80.Text = "User Defined:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtRelatedPearson)
        Me.GroupBox4.Location = New System.Drawing.Point(546, 362)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 159)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Related Persons:"
        '
        'txtRelatedPearson
        '
        Me.txtRelatedPearson.Location = New System.Drawing.Point(6, 20)
        Me.txtRelatedPearson.MaxLength = 254
        Me.txtRelatedPearson.Multiline = True
        Me.txtRelatedPearson.Name = "txtRelatedPearson"
        Me.txtRelatedPearson.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRelatedPearson.Size = New System.Drawing.Size(271, 125)
        Me.txtRelatedPearson.TabIndex = 24
        Me.txtRelatedPearson.Tag = "SNSNSNSXX.dtctMstr10101@RltdPrsn"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.pictContactImg, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(441, 52)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(98, 88)
        Me.TableLayoutPanel2.TabIndex = 244
        '
        'pictContactImg
        '
        Me.pictContactImg.Location = New System.Drawing.Point(6, 6)
        Me.pictContactImg.Name = "pictContactImg"
        Me.pictContactImg.Size = New System.Drawing.Size(86, 76)
        Me.pictContactImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictContactImg.TabIndex = 0
        Me.pictContactImg.TabStop = False
        '
        'lblAddPicture
        '
        Me.lblAddPicture.BackColor = System.Drawing.Color.Transparent
        Me.lblAddPicture.Image = My.Resources.Resources.Pictplus
        Me.lblAddPicture.Location = New System.Drawing.Point(520, 142)
        Me.lblAddPicture.Name = "lblAddPicture"
        Me.lblAddPicture.Size = New System.Drawing.Size(21, 14)
        Me.lblAddPicture.TabIndex = 245
        Me.lblAddPicture.Text = "   "
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(454, 143)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(64, 13)
        Me.Label63.TabIndex = 246
        Me.Label63.Text = "Add picture:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnFind
        '
        Me.btnFind.Image = My.Resources.Resources.Search
        Me.btnFind.Location = New System.Drawing.Point(223, 56)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(23, 23)
        Me.btnFind.TabIndex = 373
        Me.btnFind.Text = "cb"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'TimerQuery
        '
        Me.TimerQuery.Interval = 500
        '
        'txtCustomerPhoto
        '
        Me.txtCustomerPhoto.Location = New System.Drawing.Point(452, 162)
        Me.txtCustomerPhoto.MaxLength = 10
        Me.txtCustomerPhoto.Name = "txtCustomerPhoto"
        Me.txtCustomerPhoto.Size = New System.Drawing.Size(83, 20)
        Me.txtCustomerPhoto.TabIndex = 374
        Me.txtCustomerPhoto.Tag = "SNSNSNSXX.dtctMstr10101@Phto"
        Me.txtCustomerPhoto.Visible = False
        '
        'frmContacts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1028, 567)
        Me.Controls.Add(Me.txtCustomerPhoto)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.lblAddPicture)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.dtpDateCustomer)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dtpDobPs)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtWeight)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbSexPs)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbSalutation)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCustomerPhone)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmContacts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - Add Contact"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
