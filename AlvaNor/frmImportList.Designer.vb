Partial Class frmImportList
    Inherits System.Windows.Forms.Form

    'NOTA: il codice che segue è richiesto da Progettazione Windows Form
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportList))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SipAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tstGeneral = New System.Windows.Forms.ToolStrip()
        Me.tstbNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbInsertImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tstbExit = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.twCampaignList = New System.Windows.Forms.TreeView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rtbFileToImport = New System.Windows.Forms.RichTextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblSelectedImportRealFields = New System.Windows.Forms.Label()
        Me.txtSelectedClientRealFields = New System.Windows.Forms.TextBox()
        Me.txtSelectedClientFieldsPosition = New System.Windows.Forms.TextBox()
        Me.lblListItmClientTemp = New System.Windows.Forms.Label()
        Me.cmdRemoveAllFieldClient = New System.Windows.Forms.Button()
        Me.cmdRemoveFieldClient = New System.Windows.Forms.Button()
        Me.cmdAddAllFieldClient = New System.Windows.Forms.Button()
        Me.cmdAddFieldClient = New System.Windows.Forms.Button()
        Me.lstSelectedClientFieldsDisplayName = New System.Windows.Forms.ListBox()
        Me.lstClientFieldsDisplayName = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblSelectedImportDisplayFields = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblLeadImported = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblProcessed = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstImportProgress = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnNewAgent = New System.Windows.Forms.Button()
        Me.btnNewGroups = New System.Windows.Forms.Button()
        Me.btnDelGroup = New System.Windows.Forms.Button()
        Me.btnNewStation = New System.Windows.Forms.Button()
        Me.btnDelStation = New System.Windows.Forms.Button()
        Me.txtLongitud = New System.Windows.Forms.TextBox()
        Me.txtFileType = New System.Windows.Forms.TextBox()
        Me.lstSelectedClientFieldsLenght = New System.Windows.Forms.ListBox()
        Me.lstSelectedClientFieldsRealName = New System.Windows.Forms.ListBox()
        Me.lstClientFieldsLenght = New System.Windows.Forms.ListBox()
        Me.lstClientFieldsRealName = New System.Windows.Forms.ListBox()
        Me.txtCampaignNote = New System.Windows.Forms.TextBox()
        Me.txtCampaignProfile = New System.Windows.Forms.TextBox()
        Me.txtCampaignSelected = New System.Windows.Forms.TextBox()
        Me.cmbIdAgent = New System.Windows.Forms.ComboBox()
        Me.chkEnabledCriteria = New System.Windows.Forms.CheckBox()
        Me.cmbAgent = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbGrouping = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbNewStation = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.btnSelectFileName = New System.Windows.Forms.Button()
        Me.txtFileNameToImport = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpboxReplace = New System.Windows.Forms.GroupBox()
        Me.cmbReplaceValueAgnt = New System.Windows.Forms.ComboBox()
        Me.btnReplaceNext = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtReplaceNext = New System.Windows.Forms.TextBox()
        Me.btnRAll = New System.Windows.Forms.Button()
        Me.btnRSelected = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbReplaceValue = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbReplaceTo = New System.Windows.Forms.ComboBox()
        Me.dgrdContact = New System.Windows.Forms.DataGrid()
        Me.grpboxSearcFilter = New System.Windows.Forms.GroupBox()
        Me.cmbCompare = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSearchDateBy = New System.Windows.Forms.ComboBox()
        Me.chkusedate = New System.Windows.Forms.CheckBox()
        Me.cmbCompareDate = New System.Windows.Forms.ComboBox()
        Me.lblDateFilter = New System.Windows.Forms.Label()
        Me.dtpLastOrderDate = New System.Windows.Forms.DateTimePicker()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.chkUseFilter = New System.Windows.Forms.CheckBox()
        Me.chkAutoSearch = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmbSearchParams = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtTotalList = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpboxReplace.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgrdContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpboxSearcFilter.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 578)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(808, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StBarGeneral"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(808, 24)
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
        Me.SipAccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.CancelToolStripMenuItem, Me.SaveToolStripMenuItem, Me.InsertListToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.SipAccountToolStripMenuItem.Name = "SipAccountToolStripMenuItem"
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.SipAccountToolStripMenuItem.Text = "List Import"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.EditToolStripMenuItem.Text = "Open file"
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel Import"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SaveToolStripMenuItem.Text = "Clean List"
        '
        'InsertListToolStripMenuItem
        '
        Me.InsertListToolStripMenuItem.Name = "InsertListToolStripMenuItem"
        Me.InsertListToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.InsertListToolStripMenuItem.Text = "Insert List"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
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
        Me.tstGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbNew, Me.ToolStripSeparator1, Me.tstbEdit, Me.ToolStripSeparator2, Me.tstbCancel, Me.ToolStripSeparator3, Me.tstbSave, Me.ToolStripSeparator4, Me.tstbInsertImport, Me.ToolStripSeparator5, Me.tstbExit})
        Me.tstGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tstGeneral.Location = New System.Drawing.Point(0, 24)
        Me.tstGeneral.Name = "tstGeneral"
        Me.tstGeneral.Size = New System.Drawing.Size(808, 25)
        Me.tstGeneral.TabIndex = 4
        '
        'tstbNew
        '
        Me.tstbNew.Image = CType(resources.GetObject("tstbNew.Image"), System.Drawing.Image)
        Me.tstbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbNew.Name = "tstbNew"
        Me.tstbNew.Size = New System.Drawing.Size(90, 22)
        Me.tstbNew.Text = "New Import"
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
        Me.tstbEdit.Size = New System.Drawing.Size(75, 22)
        Me.tstbEdit.Text = "Open file"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tstbCancel
        '
        Me.tstbCancel.Image = CType(resources.GetObject("tstbCancel.Image"), System.Drawing.Image)
        Me.tstbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbCancel.Name = "tstbCancel"
        Me.tstbCancel.Size = New System.Drawing.Size(102, 22)
        Me.tstbCancel.Text = "Cancel Import"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tstbSave
        '
        Me.tstbSave.Image = CType(resources.GetObject("tstbSave.Image"), System.Drawing.Image)
        Me.tstbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbSave.Name = "tstbSave"
        Me.tstbSave.Size = New System.Drawing.Size(78, 22)
        Me.tstbSave.Text = "Clean List"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tstbInsertImport
        '
        Me.tstbInsertImport.Image = CType(resources.GetObject("tstbInsertImport.Image"), System.Drawing.Image)
        Me.tstbInsertImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbInsertImport.Name = "tstbInsertImport"
        Me.tstbInsertImport.Size = New System.Drawing.Size(77, 22)
        Me.tstbInsertImport.Text = "Insert List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tstbExit
        '
        Me.tstbExit.Image = CType(resources.GetObject("tstbExit.Image"), System.Drawing.Image)
        Me.tstbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbExit.Name = "tstbExit"
        Me.tstbExit.Size = New System.Drawing.Size(45, 22)
        Me.tstbExit.Text = "Exit"
        Me.tstbExit.ToolTipText = "Exit"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel29)
        Me.Panel1.Controls.Add(Me.twCampaignList)
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(178, 516)
        Me.Panel1.TabIndex = 5
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel29.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel29.Controls.Add(Me.Label28)
        Me.Panel29.Location = New System.Drawing.Point(-1, 1)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(173, 25)
        Me.Panel29.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(169, 18)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Campaign List"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'twCampaignList
        '
        Me.twCampaignList.Location = New System.Drawing.Point(1, 28)
        Me.twCampaignList.Name = "twCampaignList"
        Me.twCampaignList.Size = New System.Drawing.Size(171, 481)
        Me.twCampaignList.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(186, 55)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(616, 511)
        Me.TabControl1.TabIndex = 22
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GroupBox5)
        Me.TabPage10.Controls.Add(Me.GroupBox6)
        Me.TabPage10.Controls.Add(Me.GroupBox2)
        Me.TabPage10.Controls.Add(Me.GroupBox1)
        Me.TabPage10.Controls.Add(Me.GroupBox9)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(608, 485)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "Import List"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rtbFileToImport)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 265)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(569, 87)
        Me.GroupBox5.TabIndex = 27
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "File preview"
        '
        'rtbFileToImport
        '
        Me.rtbFileToImport.Location = New System.Drawing.Point(6, 21)
        Me.rtbFileToImport.Name = "rtbFileToImport"
        Me.rtbFileToImport.Size = New System.Drawing.Size(554, 57)
        Me.rtbFileToImport.TabIndex = 13
        Me.rtbFileToImport.Text = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblSelectedImportRealFields)
        Me.GroupBox6.Controls.Add(Me.txtSelectedClientRealFields)
        Me.GroupBox6.Controls.Add(Me.txtSelectedClientFieldsPosition)
        Me.GroupBox6.Controls.Add(Me.lblListItmClientTemp)
        Me.GroupBox6.Controls.Add(Me.cmdRemoveAllFieldClient)
        Me.GroupBox6.Controls.Add(Me.cmdRemoveFieldClient)
        Me.GroupBox6.Controls.Add(Me.cmdAddAllFieldClient)
        Me.GroupBox6.Controls.Add(Me.cmdAddFieldClient)
        Me.GroupBox6.Controls.Add(Me.lstSelectedClientFieldsDisplayName)
        Me.GroupBox6.Controls.Add(Me.lstClientFieldsDisplayName)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 65)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(313, 193)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select fields:"
        '
        'lblSelectedImportRealFields
        '
        Me.lblSelectedImportRealFields.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedImportRealFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedImportRealFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedImportRealFields.Location = New System.Drawing.Point(154, 175)
        Me.lblSelectedImportRealFields.Name = "lblSelectedImportRealFields"
        Me.lblSelectedImportRealFields.Size = New System.Drawing.Size(95, 15)
        Me.lblSelectedImportRealFields.TabIndex = 210
        Me.lblSelectedImportRealFields.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSelectedImportRealFields.Visible = False
        '
        'txtSelectedClientRealFields
        '
        Me.txtSelectedClientRealFields.Location = New System.Drawing.Point(114, 177)
        Me.txtSelectedClientRealFields.Name = "txtSelectedClientRealFields"
        Me.txtSelectedClientRealFields.Size = New System.Drawing.Size(44, 20)
        Me.txtSelectedClientRealFields.TabIndex = 209
        Me.txtSelectedClientRealFields.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtSelectedClientRealFields.Visible = False
        '
        'txtSelectedClientFieldsPosition
        '
        Me.txtSelectedClientFieldsPosition.Location = New System.Drawing.Point(256, 173)
        Me.txtSelectedClientFieldsPosition.Name = "txtSelectedClientFieldsPosition"
        Me.txtSelectedClientFieldsPosition.Size = New System.Drawing.Size(112, 20)
        Me.txtSelectedClientFieldsPosition.TabIndex = 208
        Me.txtSelectedClientFieldsPosition.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtSelectedClientFieldsPosition.Visible = False
        '
        'lblListItmClientTemp
        '
        Me.lblListItmClientTemp.BackColor = System.Drawing.Color.Transparent
        Me.lblListItmClientTemp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListItmClientTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListItmClientTemp.Location = New System.Drawing.Point(155, 173)
        Me.lblListItmClientTemp.Name = "lblListItmClientTemp"
        Me.lblListItmClientTemp.Size = New System.Drawing.Size(95, 15)
        Me.lblListItmClientTemp.TabIndex = 207
        Me.lblListItmClientTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblListItmClientTemp.Visible = False
        '
        'cmdRemoveAllFieldClient
        '
        Me.cmdRemoveAllFieldClient.Location = New System.Drawing.Point(143, 135)
        Me.cmdRemoveAllFieldClient.Name = "cmdRemoveAllFieldClient"
        Me.cmdRemoveAllFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAllFieldClient.TabIndex = 6
        Me.cmdRemoveAllFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdRemoveAllFieldClient.Text = "<<"
        Me.cmdRemoveAllFieldClient.UseVisualStyleBackColor = True
        '
        'cmdRemoveFieldClient
        '
        Me.cmdRemoveFieldClient.Location = New System.Drawing.Point(143, 110)
        Me.cmdRemoveFieldClient.Name = "cmdRemoveFieldClient"
        Me.cmdRemoveFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveFieldClient.TabIndex = 5
        Me.cmdRemoveFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdRemoveFieldClient.Text = "<"
        Me.cmdRemoveFieldClient.UseVisualStyleBackColor = True
        '
        'cmdAddAllFieldClient
        '
        Me.cmdAddAllFieldClient.Location = New System.Drawing.Point(143, 82)
        Me.cmdAddAllFieldClient.Name = "cmdAddAllFieldClient"
        Me.cmdAddAllFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAllFieldClient.TabIndex = 4
        Me.cmdAddAllFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdAddAllFieldClient.Text = ">>"
        Me.cmdAddAllFieldClient.UseVisualStyleBackColor = True
        '
        'cmdAddFieldClient
        '
        Me.cmdAddFieldClient.Location = New System.Drawing.Point(143, 57)
        Me.cmdAddFieldClient.Name = "cmdAddFieldClient"
        Me.cmdAddFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddFieldClient.TabIndex = 3
        Me.cmdAddFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdAddFieldClient.Text = ">"
        Me.cmdAddFieldClient.UseVisualStyleBackColor = True
        '
        'lstSelectedClientFieldsDisplayName
        '
        Me.lstSelectedClientFieldsDisplayName.FormattingEnabled = True
        Me.lstSelectedClientFieldsDisplayName.IntegralHeight = False
        Me.lstSelectedClientFieldsDisplayName.Location = New System.Drawing.Point(178, 23)
        Me.lstSelectedClientFieldsDisplayName.Name = "lstSelectedClientFieldsDisplayName"
        Me.lstSelectedClientFieldsDisplayName.Size = New System.Drawing.Size(127, 157)
        Me.lstSelectedClientFieldsDisplayName.TabIndex = 1
        Me.lstSelectedClientFieldsDisplayName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'lstClientFieldsDisplayName
        '
        Me.lstClientFieldsDisplayName.FormattingEnabled = True
        Me.lstClientFieldsDisplayName.IntegralHeight = False
        Me.lstClientFieldsDisplayName.Location = New System.Drawing.Point(11, 23)
        Me.lstClientFieldsDisplayName.Name = "lstClientFieldsDisplayName"
        Me.lstClientFieldsDisplayName.Size = New System.Drawing.Size(127, 157)
        Me.lstClientFieldsDisplayName.TabIndex = 0
        Me.lstClientFieldsDisplayName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSelectedImportDisplayFields)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.lstImportProgress)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 358)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(570, 101)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Import Progress"
        '
        'lblSelectedImportDisplayFields
        '
        Me.lblSelectedImportDisplayFields.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedImportDisplayFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedImportDisplayFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedImportDisplayFields.Location = New System.Drawing.Point(225, 5)
        Me.lblSelectedImportDisplayFields.Name = "lblSelectedImportDisplayFields"
        Me.lblSelectedImportDisplayFields.Size = New System.Drawing.Size(95, 15)
        Me.lblSelectedImportDisplayFields.TabIndex = 211
        Me.lblSelectedImportDisplayFields.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSelectedImportDisplayFields.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblLeadImported)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblProcessed)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(397, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(164, 80)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Import Result"
        '
        'lblLeadImported
        '
        Me.lblLeadImported.Location = New System.Drawing.Point(76, 45)
        Me.lblLeadImported.Name = "lblLeadImported"
        Me.lblLeadImported.Size = New System.Drawing.Size(62, 20)
        Me.lblLeadImported.TabIndex = 14
        Me.lblLeadImported.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Imported:"
        '
        'lblProcessed
        '
        Me.lblProcessed.Location = New System.Drawing.Point(76, 19)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(62, 20)
        Me.lblProcessed.TabIndex = 12
        Me.lblProcessed.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Total:"
        '
        'lstImportProgress
        '
        Me.lstImportProgress.FormattingEnabled = True
        Me.lstImportProgress.IntegralHeight = False
        Me.lstImportProgress.Location = New System.Drawing.Point(6, 23)
        Me.lstImportProgress.Name = "lstImportProgress"
        Me.lstImportProgress.Size = New System.Drawing.Size(385, 70)
        Me.lstImportProgress.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnNewAgent)
        Me.GroupBox1.Controls.Add(Me.btnNewGroups)
        Me.GroupBox1.Controls.Add(Me.btnDelGroup)
        Me.GroupBox1.Controls.Add(Me.btnNewStation)
        Me.GroupBox1.Controls.Add(Me.btnDelStation)
        Me.GroupBox1.Controls.Add(Me.txtLongitud)
        Me.GroupBox1.Controls.Add(Me.txtFileType)
        Me.GroupBox1.Controls.Add(Me.lstSelectedClientFieldsLenght)
        Me.GroupBox1.Controls.Add(Me.lstSelectedClientFieldsRealName)
        Me.GroupBox1.Controls.Add(Me.lstClientFieldsLenght)
        Me.GroupBox1.Controls.Add(Me.lstClientFieldsRealName)
        Me.GroupBox1.Controls.Add(Me.txtCampaignNote)
        Me.GroupBox1.Controls.Add(Me.txtCampaignProfile)
        Me.GroupBox1.Controls.Add(Me.txtCampaignSelected)
        Me.GroupBox1.Controls.Add(Me.cmbIdAgent)
        Me.GroupBox1.Controls.Add(Me.chkEnabledCriteria)
        Me.GroupBox1.Controls.Add(Me.cmbAgent)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbGrouping)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbNewStation)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(326, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 250)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Grouping Criteria"
        '
        'btnNewAgent
        '
        Me.btnNewAgent.Image = My.Resources.Resources.New_document
        Me.btnNewAgent.Location = New System.Drawing.Point(219, 101)
        Me.btnNewAgent.Name = "btnNewAgent"
        Me.btnNewAgent.Size = New System.Drawing.Size(27, 23)
        Me.btnNewAgent.TabIndex = 224
        Me.btnNewAgent.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnNewAgent.UseVisualStyleBackColor = True
        '
        'btnNewGroups
        '
        Me.btnNewGroups.Image = My.Resources.Resources.New_document
        Me.btnNewGroups.Location = New System.Drawing.Point(219, 74)
        Me.btnNewGroups.Name = "btnNewGroups"
        Me.btnNewGroups.Size = New System.Drawing.Size(27, 23)
        Me.btnNewGroups.TabIndex = 222
        Me.btnNewGroups.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnNewGroups.UseVisualStyleBackColor = True
        '
        'btnDelGroup
        '
        Me.btnDelGroup.Image = My.Resources.Resources._Erase
        Me.btnDelGroup.Location = New System.Drawing.Point(191, 74)
        Me.btnDelGroup.Name = "btnDelGroup"
        Me.btnDelGroup.Size = New System.Drawing.Size(27, 25)
        Me.btnDelGroup.TabIndex = 221
        Me.btnDelGroup.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnDelGroup.UseVisualStyleBackColor = True
        '
        'btnNewStation
        '
        Me.btnNewStation.Image = My.Resources.Resources.New_document
        Me.btnNewStation.Location = New System.Drawing.Point(219, 45)
        Me.btnNewStation.Name = "btnNewStation"
        Me.btnNewStation.Size = New System.Drawing.Size(27, 23)
        Me.btnNewStation.TabIndex = 220
        Me.btnNewStation.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnNewStation.UseVisualStyleBackColor = True
        '
        'btnDelStation
        '
        Me.btnDelStation.Image = My.Resources.Resources._Erase
        Me.btnDelStation.Location = New System.Drawing.Point(191, 45)
        Me.btnDelStation.Name = "btnDelStation"
        Me.btnDelStation.Size = New System.Drawing.Size(27, 25)
        Me.btnDelStation.TabIndex = 219
        Me.btnDelStation.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnDelStation.UseVisualStyleBackColor = True
        '
        'txtLongitud
        '
        Me.txtLongitud.Location = New System.Drawing.Point(179, 125)
        Me.txtLongitud.Name = "txtLongitud"
        Me.txtLongitud.Size = New System.Drawing.Size(23, 20)
        Me.txtLongitud.TabIndex = 218
        Me.txtLongitud.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        Me.txtLongitud.Visible = False
        '
        'txtFileType
        '
        Me.txtFileType.Location = New System.Drawing.Point(151, 124)
        Me.txtFileType.Name = "txtFileType"
        Me.txtFileType.Size = New System.Drawing.Size(23, 20)
        Me.txtFileType.TabIndex = 217
        Me.txtFileType.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        Me.txtFileType.Visible = False
        '
        'lstSelectedClientFieldsLenght
        '
        Me.lstSelectedClientFieldsLenght.FormattingEnabled = True
        Me.lstSelectedClientFieldsLenght.IntegralHeight = False
        Me.lstSelectedClientFieldsLenght.Location = New System.Drawing.Point(106, 151)
        Me.lstSelectedClientFieldsLenght.Name = "lstSelectedClientFieldsLenght"
        Me.lstSelectedClientFieldsLenght.Size = New System.Drawing.Size(28, 26)
        Me.lstSelectedClientFieldsLenght.TabIndex = 216
        Me.lstSelectedClientFieldsLenght.Visible = False
        '
        'lstSelectedClientFieldsRealName
        '
        Me.lstSelectedClientFieldsRealName.FormattingEnabled = True
        Me.lstSelectedClientFieldsRealName.IntegralHeight = False
        Me.lstSelectedClientFieldsRealName.Location = New System.Drawing.Point(83, 150)
        Me.lstSelectedClientFieldsRealName.Name = "lstSelectedClientFieldsRealName"
        Me.lstSelectedClientFieldsRealName.Size = New System.Drawing.Size(22, 26)
        Me.lstSelectedClientFieldsRealName.TabIndex = 215
        Me.lstSelectedClientFieldsRealName.Visible = False
        '
        'lstClientFieldsLenght
        '
        Me.lstClientFieldsLenght.FormattingEnabled = True
        Me.lstClientFieldsLenght.IntegralHeight = False
        Me.lstClientFieldsLenght.Location = New System.Drawing.Point(56, 151)
        Me.lstClientFieldsLenght.Name = "lstClientFieldsLenght"
        Me.lstClientFieldsLenght.Size = New System.Drawing.Size(21, 21)
        Me.lstClientFieldsLenght.TabIndex = 214
        Me.lstClientFieldsLenght.Visible = False
        '
        'lstClientFieldsRealName
        '
        Me.lstClientFieldsRealName.FormattingEnabled = True
        Me.lstClientFieldsRealName.IntegralHeight = False
        Me.lstClientFieldsRealName.Location = New System.Drawing.Point(15, 150)
        Me.lstClientFieldsRealName.Name = "lstClientFieldsRealName"
        Me.lstClientFieldsRealName.Size = New System.Drawing.Size(35, 21)
        Me.lstClientFieldsRealName.TabIndex = 213
        Me.lstClientFieldsRealName.Visible = False
        '
        'txtCampaignNote
        '
        Me.txtCampaignNote.Location = New System.Drawing.Point(62, 124)
        Me.txtCampaignNote.Name = "txtCampaignNote"
        Me.txtCampaignNote.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignNote.TabIndex = 212
        Me.txtCampaignNote.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignNote.Visible = False
        '
        'txtCampaignProfile
        '
        Me.txtCampaignProfile.Location = New System.Drawing.Point(32, 125)
        Me.txtCampaignProfile.Name = "txtCampaignProfile"
        Me.txtCampaignProfile.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignProfile.TabIndex = 211
        Me.txtCampaignProfile.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignProfile.Visible = False
        '
        'txtCampaignSelected
        '
        Me.txtCampaignSelected.Location = New System.Drawing.Point(121, 124)
        Me.txtCampaignSelected.Name = "txtCampaignSelected"
        Me.txtCampaignSelected.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignSelected.TabIndex = 210
        Me.txtCampaignSelected.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignSelected.Visible = False
        '
        'cmbIdAgent
        '
        Me.cmbIdAgent.FormattingEnabled = True
        Me.cmbIdAgent.Location = New System.Drawing.Point(143, 156)
        Me.cmbIdAgent.Name = "cmbIdAgent"
        Me.cmbIdAgent.Size = New System.Drawing.Size(31, 21)
        Me.cmbIdAgent.TabIndex = 18
        Me.cmbIdAgent.Visible = False
        '
        'chkEnabledCriteria
        '
        Me.chkEnabledCriteria.AutoSize = True
        Me.chkEnabledCriteria.Location = New System.Drawing.Point(48, 21)
        Me.chkEnabledCriteria.Name = "chkEnabledCriteria"
        Me.chkEnabledCriteria.Size = New System.Drawing.Size(100, 17)
        Me.chkEnabledCriteria.TabIndex = 17
        Me.chkEnabledCriteria.Tag = "BNSNSNSXX.dtCtMsTm10101@"
        Me.chkEnabledCriteria.Text = "Enabled Criteria"
        Me.chkEnabledCriteria.UseVisualStyleBackColor = True
        '
        'cmbAgent
        '
        Me.cmbAgent.FormattingEnabled = True
        Me.cmbAgent.Location = New System.Drawing.Point(48, 98)
        Me.cmbAgent.Name = "cmbAgent"
        Me.cmbAgent.Size = New System.Drawing.Size(137, 21)
        Me.cmbAgent.TabIndex = 16
        Me.cmbAgent.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Agent:"
        '
        'cmbGrouping
        '
        Me.cmbGrouping.FormattingEnabled = True
        Me.cmbGrouping.Location = New System.Drawing.Point(48, 71)
        Me.cmbGrouping.Name = "cmbGrouping"
        Me.cmbGrouping.Size = New System.Drawing.Size(137, 21)
        Me.cmbGrouping.TabIndex = 14
        Me.cmbGrouping.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Group:"
        '
        'cmbNewStation
        '
        Me.cmbNewStation.FormattingEnabled = True
        Me.cmbNewStation.Location = New System.Drawing.Point(48, 44)
        Me.cmbNewStation.Name = "cmbNewStation"
        Me.cmbNewStation.Size = New System.Drawing.Size(137, 21)
        Me.cmbNewStation.TabIndex = 12
        Me.cmbNewStation.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Station:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnSelectFileName)
        Me.GroupBox9.Controls.Add(Me.txtFileNameToImport)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Location = New System.Drawing.Point(7, 9)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(313, 51)
        Me.GroupBox9.TabIndex = 22
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "File to Import"
        '
        'btnSelectFileName
        '
        Me.btnSelectFileName.Image = My.Resources.Resources.Folder_tree
        Me.btnSelectFileName.Location = New System.Drawing.Point(277, 16)
        Me.btnSelectFileName.Name = "btnSelectFileName"
        Me.btnSelectFileName.Size = New System.Drawing.Size(20, 23)
        Me.btnSelectFileName.TabIndex = 16
        Me.btnSelectFileName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnSelectFileName.UseVisualStyleBackColor = True
        '
        'txtFileNameToImport
        '
        Me.txtFileNameToImport.Location = New System.Drawing.Point(65, 19)
        Me.txtFileNameToImport.Name = "txtFileNameToImport"
        Me.txtFileNameToImport.Size = New System.Drawing.Size(206, 20)
        Me.txtFileNameToImport.TabIndex = 12
        Me.txtFileNameToImport.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "File name:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.grpboxReplace)
        Me.TabPage1.Controls.Add(Me.dgrdContact)
        Me.TabPage1.Controls.Add(Me.grpboxSearcFilter)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(608, 485)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "List Viewer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grpboxReplace
        '
        Me.grpboxReplace.Controls.Add(Me.cmbReplaceValueAgnt)
        Me.grpboxReplace.Controls.Add(Me.btnReplaceNext)
        Me.grpboxReplace.Controls.Add(Me.GroupBox8)
        Me.grpboxReplace.Controls.Add(Me.btnRAll)
        Me.grpboxReplace.Controls.Add(Me.btnRSelected)
        Me.grpboxReplace.Controls.Add(Me.Label8)
        Me.grpboxReplace.Controls.Add(Me.cmbReplaceValue)
        Me.grpboxReplace.Controls.Add(Me.Label9)
        Me.grpboxReplace.Controls.Add(Me.cmbReplaceTo)
        Me.grpboxReplace.Location = New System.Drawing.Point(2, 94)
        Me.grpboxReplace.Name = "grpboxReplace"
        Me.grpboxReplace.Size = New System.Drawing.Size(580, 60)
        Me.grpboxReplace.TabIndex = 328
        Me.grpboxReplace.TabStop = False
        '
        'cmbReplaceValueAgnt
        '
        Me.cmbReplaceValueAgnt.Location = New System.Drawing.Point(615, 19)
        Me.cmbReplaceValueAgnt.Name = "cmbReplaceValueAgnt"
        Me.cmbReplaceValueAgnt.Size = New System.Drawing.Size(82, 21)
        Me.cmbReplaceValueAgnt.TabIndex = 376
        Me.cmbReplaceValueAgnt.Visible = False
        '
        'btnReplaceNext
        '
        Me.btnReplaceNext.Image = My.Resources.Resources.Lookup
        Me.btnReplaceNext.Location = New System.Drawing.Point(463, 28)
        Me.btnReplaceNext.Name = "btnReplaceNext"
        Me.btnReplaceNext.Size = New System.Drawing.Size(33, 23)
        Me.btnReplaceNext.TabIndex = 375
        Me.btnReplaceNext.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtReplaceNext)
        Me.GroupBox8.Location = New System.Drawing.Point(500, 7)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(62, 46)
        Me.GroupBox8.TabIndex = 374
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Next"
        '
        'txtReplaceNext
        '
        Me.txtReplaceNext.Location = New System.Drawing.Point(10, 19)
        Me.txtReplaceNext.Name = "txtReplaceNext"
        Me.txtReplaceNext.Size = New System.Drawing.Size(29, 20)
        Me.txtReplaceNext.TabIndex = 12
        Me.txtReplaceNext.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        Me.txtReplaceNext.Text = "0"
        '
        'btnRAll
        '
        Me.btnRAll.Image = My.Resources.Resources.Add
        Me.btnRAll.Location = New System.Drawing.Point(424, 28)
        Me.btnRAll.Name = "btnRAll"
        Me.btnRAll.Size = New System.Drawing.Size(33, 23)
        Me.btnRAll.TabIndex = 373
        Me.btnRAll.UseVisualStyleBackColor = True
        '
        'btnRSelected
        '
        Me.btnRSelected.Image = My.Resources.Resources.Post1
        Me.btnRSelected.Location = New System.Drawing.Point(388, 28)
        Me.btnRSelected.Name = "btnRSelected"
        Me.btnRSelected.Size = New System.Drawing.Size(33, 23)
        Me.btnRSelected.TabIndex = 372
        Me.btnRSelected.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(184, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(144, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Value:"
        '
        'cmbReplaceValue
        '
        Me.cmbReplaceValue.Location = New System.Drawing.Point(188, 30)
        Me.cmbReplaceValue.Name = "cmbReplaceValue"
        Me.cmbReplaceValue.Size = New System.Drawing.Size(194, 21)
        Me.cmbReplaceValue.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(14, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 16)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Replace to:"
        '
        'cmbReplaceTo
        '
        Me.cmbReplaceTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReplaceTo.Location = New System.Drawing.Point(14, 28)
        Me.cmbReplaceTo.Name = "cmbReplaceTo"
        Me.cmbReplaceTo.Size = New System.Drawing.Size(161, 21)
        Me.cmbReplaceTo.TabIndex = 18
        '
        'dgrdContact
        '
        Me.dgrdContact.AllowSorting = False
        Me.dgrdContact.DataMember = ""
        Me.dgrdContact.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdContact.Location = New System.Drawing.Point(2, 160)
        Me.dgrdContact.Name = "dgrdContact"
        Me.dgrdContact.ReadOnly = True
        Me.dgrdContact.Size = New System.Drawing.Size(580, 259)
        Me.dgrdContact.TabIndex = 327
        Me.dgrdContact.TabStop = False
        '
        'grpboxSearcFilter
        '
        Me.grpboxSearcFilter.Controls.Add(Me.cmbCompare)
        Me.grpboxSearcFilter.Controls.Add(Me.Label6)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbSearchDateBy)
        Me.grpboxSearcFilter.Controls.Add(Me.chkusedate)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbCompareDate)
        Me.grpboxSearcFilter.Controls.Add(Me.lblDateFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.dtpLastOrderDate)
        Me.grpboxSearcFilter.Controls.Add(Me.btnRefresh)
        Me.grpboxSearcFilter.Controls.Add(Me.btnFind)
        Me.grpboxSearcFilter.Controls.Add(Me.chkUseFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.chkAutoSearch)
        Me.grpboxSearcFilter.Controls.Add(Me.Label36)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbSearchParams)
        Me.grpboxSearcFilter.Controls.Add(Me.Label38)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbSearchBy)
        Me.grpboxSearcFilter.Location = New System.Drawing.Point(2, 18)
        Me.grpboxSearcFilter.Name = "grpboxSearcFilter"
        Me.grpboxSearcFilter.Size = New System.Drawing.Size(580, 72)
        Me.grpboxSearcFilter.TabIndex = 326
        Me.grpboxSearcFilter.TabStop = False
        '
        'cmbCompare
        '
        Me.cmbCompare.Location = New System.Drawing.Point(189, 26)
        Me.cmbCompare.Name = "cmbCompare"
        Me.cmbCompare.Size = New System.Drawing.Size(46, 21)
        Me.cmbCompare.TabIndex = 381
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(186, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 380
        Me.Label6.Text = "Compare"
        '
        'cmbSearchDateBy
        '
        Me.cmbSearchDateBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchDateBy.Location = New System.Drawing.Point(78, 51)
        Me.cmbSearchDateBy.Name = "cmbSearchDateBy"
        Me.cmbSearchDateBy.Size = New System.Drawing.Size(97, 21)
        Me.cmbSearchDateBy.TabIndex = 379
        Me.cmbSearchDateBy.Visible = False
        '
        'chkusedate
        '
        Me.chkusedate.Enabled = False
        Me.chkusedate.Location = New System.Drawing.Point(14, 52)
        Me.chkusedate.Name = "chkusedate"
        Me.chkusedate.Size = New System.Drawing.Size(70, 16)
        Me.chkusedate.TabIndex = 378
        Me.chkusedate.Text = "Use date"
        '
        'cmbCompareDate
        '
        Me.cmbCompareDate.Location = New System.Drawing.Point(222, 52)
        Me.cmbCompareDate.Name = "cmbCompareDate"
        Me.cmbCompareDate.Size = New System.Drawing.Size(46, 21)
        Me.cmbCompareDate.TabIndex = 377
        Me.cmbCompareDate.Visible = False
        '
        'lblDateFilter
        '
        Me.lblDateFilter.Location = New System.Drawing.Point(185, 54)
        Me.lblDateFilter.Name = "lblDateFilter"
        Me.lblDateFilter.Size = New System.Drawing.Size(33, 16)
        Me.lblDateFilter.TabIndex = 376
        Me.lblDateFilter.Text = "Date:"
        Me.lblDateFilter.Visible = False
        '
        'dtpLastOrderDate
        '
        Me.dtpLastOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLastOrderDate.Location = New System.Drawing.Point(276, 53)
        Me.dtpLastOrderDate.Name = "dtpLastOrderDate"
        Me.dtpLastOrderDate.Size = New System.Drawing.Size(128, 20)
        Me.dtpLastOrderDate.TabIndex = 375
        Me.dtpLastOrderDate.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.Location = New System.Drawing.Point(424, 23)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(33, 23)
        Me.btnRefresh.TabIndex = 373
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Image = My.Resources.Resources.Search
        Me.btnFind.Location = New System.Drawing.Point(388, 24)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(33, 23)
        Me.btnFind.TabIndex = 372
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'chkUseFilter
        '
        Me.chkUseFilter.Location = New System.Drawing.Point(463, 29)
        Me.chkUseFilter.Name = "chkUseFilter"
        Me.chkUseFilter.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilter.TabIndex = 371
        Me.chkUseFilter.Text = "Use filter"
        '
        'chkAutoSearch
        '
        Me.chkAutoSearch.Location = New System.Drawing.Point(364, 6)
        Me.chkAutoSearch.Name = "chkAutoSearch"
        Me.chkAutoSearch.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearch.TabIndex = 370
        Me.chkAutoSearch.Text = "Auto Search"
        Me.chkAutoSearch.Visible = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(244, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(77, 16)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "Parameter"
        '
        'cmbSearchParams
        '
        Me.cmbSearchParams.Location = New System.Drawing.Point(245, 26)
        Me.cmbSearchParams.Name = "cmbSearchParams"
        Me.cmbSearchParams.Size = New System.Drawing.Size(137, 21)
        Me.cmbSearchParams.TabIndex = 21
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(14, 10)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(144, 16)
        Me.Label38.TabIndex = 17
        Me.Label38.Text = "Search by"
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchBy.Location = New System.Drawing.Point(14, 26)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(161, 21)
        Me.cmbSearchBy.TabIndex = 18
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(1, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 16)
        Me.Label39.TabIndex = 325
        Me.Label39.Text = "Search Criteria"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTotalList)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(440, 425)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(142, 46)
        Me.GroupBox3.TabIndex = 375
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "List"
        '
        'txtTotalList
        '
        Me.txtTotalList.Location = New System.Drawing.Point(47, 17)
        Me.txtTotalList.Name = "txtTotalList"
        Me.txtTotalList.Size = New System.Drawing.Size(62, 20)
        Me.txtTotalList.TabIndex = 12
        Me.txtTotalList.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Total:"
        '
        'frmImportList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(808, 600)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmImportList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - List Import"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.grpboxReplace.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.dgrdContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpboxSearcFilter.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SipAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents tstbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbInsertImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents twCampaignList As System.Windows.Forms.TreeView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rtbFileToImport As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectedImportRealFields As System.Windows.Forms.Label
    Friend WithEvents txtSelectedClientRealFields As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedClientFieldsPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblListItmClientTemp As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveAllFieldClient As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveFieldClient As System.Windows.Forms.Button
    Friend WithEvents cmdAddAllFieldClient As System.Windows.Forms.Button
    Friend WithEvents cmdAddFieldClient As System.Windows.Forms.Button
    Friend WithEvents lstSelectedClientFieldsDisplayName As System.Windows.Forms.ListBox
    Friend WithEvents lstClientFieldsDisplayName As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectedImportDisplayFields As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLeadImported As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblProcessed As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstImportProgress As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNewAgent As System.Windows.Forms.Button
    Friend WithEvents btnNewGroups As System.Windows.Forms.Button
    Friend WithEvents btnDelGroup As System.Windows.Forms.Button
    Friend WithEvents btnNewStation As System.Windows.Forms.Button
    Friend WithEvents btnDelStation As System.Windows.Forms.Button
    Friend WithEvents txtLongitud As System.Windows.Forms.TextBox
    Friend WithEvents txtFileType As System.Windows.Forms.TextBox
    Friend WithEvents lstSelectedClientFieldsLenght As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedClientFieldsRealName As System.Windows.Forms.ListBox
    Friend WithEvents lstClientFieldsLenght As System.Windows.Forms.ListBox
    Friend WithEvents lstClientFieldsRealName As System.Windows.Forms.ListBox
    Friend WithEvents txtCampaignNote As System.Windows.Forms.TextBox
    Friend WithEvents txtCampaignProfile As System.Windows.Forms.TextBox
    Friend WithEvents txtCampaignSelected As System.Windows.Forms.TextBox
    Friend WithEvents cmbIdAgent As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnabledCriteria As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAgent As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbGrouping As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbNewStation As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectFileName As System.Windows.Forms.Button
    Friend WithEvents txtFileNameToImport As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grpboxReplace As System.Windows.Forms.GroupBox
    Friend WithEvents cmbReplaceValueAgnt As System.Windows.Forms.ComboBox
    Friend WithEvents btnReplaceNext As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReplaceNext As System.Windows.Forms.TextBox
    Friend WithEvents btnRAll As System.Windows.Forms.Button
    Friend WithEvents btnRSelected As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbReplaceValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbReplaceTo As System.Windows.Forms.ComboBox
    Friend WithEvents dgrdContact As System.Windows.Forms.DataGrid
    Friend WithEvents grpboxSearcFilter As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCompare As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchDateBy As System.Windows.Forms.ComboBox
    Friend WithEvents chkusedate As System.Windows.Forms.CheckBox
    Friend WithEvents cmbCompareDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateFilter As System.Windows.Forms.Label
    Friend WithEvents dtpLastOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents chkUseFilter As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSearch As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchParams As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalList As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
