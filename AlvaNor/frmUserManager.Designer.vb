Partial Class frmUserManager
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserManager))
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
        Me.tstbExit = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.twUsers = New System.Windows.Forms.TreeView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.grbSubMenuOpt = New System.Windows.Forms.GroupBox
        Me.txtSelectedKeyOptProgramOptions = New System.Windows.Forms.TextBox
        Me.txtSelectedDisplayProgramOptions = New System.Windows.Forms.TextBox
        Me.lstSelectedKeyOptProgramOptions = New System.Windows.Forms.ListBox
        Me.lstKeyOptProgramOptions = New System.Windows.Forms.ListBox
        Me.cmdRemoveAllProgramOptions = New System.Windows.Forms.Button
        Me.cmdRemoveProgramOptions = New System.Windows.Forms.Button
        Me.cmdAddAllProgramOptions = New System.Windows.Forms.Button
        Me.cmdAddProgramOptions = New System.Windows.Forms.Button
        Me.lstSelectedDisplayProgramOptions = New System.Windows.Forms.ListBox
        Me.lstDisplayProgramOptions = New System.Windows.Forms.ListBox
        Me.grbMenuOpt = New System.Windows.Forms.GroupBox
        Me.txtSelectedKeyOptMenuOptions = New System.Windows.Forms.TextBox
        Me.txtSelectedDisplayMenuOptions = New System.Windows.Forms.TextBox
        Me.lstSelectedKeyOptMenuOptions = New System.Windows.Forms.ListBox
        Me.lstKeyOptMenuOptions = New System.Windows.Forms.ListBox
        Me.cmdRemoveAllMenuOptions = New System.Windows.Forms.Button
        Me.cmdRemoveMenuOptions = New System.Windows.Forms.Button
        Me.cmdAddAllMenuOptions = New System.Windows.Forms.Button
        Me.cmdAddMenuOptions = New System.Windows.Forms.Button
        Me.lstSelectedDisplayMenuOptions = New System.Windows.Forms.ListBox
        Me.lstDisplayMenuOptions = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.chkTppymAm = New System.Windows.Forms.CheckBox
        Me.txtDispPym = New System.Windows.Forms.TextBox
        Me.cmbTypeComissionsNo = New System.Windows.Forms.ComboBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.txtCommissionbyPercent = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.txtCommisionByAmount = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbCallStatus = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkEnabledDisposition = New System.Windows.Forms.CheckBox
        Me.optPercentPayment = New System.Windows.Forms.RadioButton
        Me.optAmountPayment = New System.Windows.Forms.RadioButton
        Me.cmbTypeComissions = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbPayment = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtOvertimeprice = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtRegulaPrice = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtsalesmanname = New System.Windows.Forms.TextBox
        Me.txtSlsmId = New System.Windows.Forms.TextBox
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbCabinas = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtIdentification = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtContactPhone = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMobilephone = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFullName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIdEmployee = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnSetSipDefault = New System.Windows.Forms.Button
        Me.txtUserId = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtGroupTp = New System.Windows.Forms.TextBox
        Me.grdDisplayAgentGroups = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.duration = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.agent = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnNewQueue1 = New System.Windows.Forms.Button
        Me.btnDelQueue1 = New System.Windows.Forms.Button
        Me.cmbUserGroup = New System.Windows.Forms.ComboBox
        Me.lblGrouping = New System.Windows.Forms.Label
        Me.OptGroupingType2 = New System.Windows.Forms.RadioButton
        Me.OptGroupingType1 = New System.Windows.Forms.RadioButton
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.txtEnbldQId = New System.Windows.Forms.TextBox
        Me.txtEnbldQpin = New System.Windows.Forms.TextBox
        Me.txtQueueUserPin = New System.Windows.Forms.TextBox
        Me.txtQueueAgentId = New System.Windows.Forms.TextBox
        Me.chkUseQueueAgentId = New System.Windows.Forms.CheckBox
        Me.chkUseQueueUserPin = New System.Windows.Forms.CheckBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.txtNivel = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDescripcion = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.grbSubMenuOpt.SuspendLayout()
        Me.grbMenuOpt.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDisplayAgentGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 537)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(906, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(906, 24)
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
        Me.SipAccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CancelToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.SipAccountToolStripMenuItem.Name = "SipAccountToolStripMenuItem"
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(116, 20)
        Me.SipAccountToolStripMenuItem.Text = "User Management"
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
        Me.tstGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbNew, Me.ToolStripSeparator1, Me.tstbEdit, Me.ToolStripSeparator2, Me.tstbSave, Me.ToolStripSeparator3, Me.tstbCancel, Me.ToolStripSeparator4, Me.tstbDelete, Me.ToolStripSeparator5, Me.tstbExit})
        Me.tstGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tstGeneral.Location = New System.Drawing.Point(0, 24)
        Me.tstGeneral.Name = "tstGeneral"
        Me.tstGeneral.Size = New System.Drawing.Size(906, 25)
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
        'tstbExit
        '
        Me.tstbExit.Image = CType(resources.GetObject("tstbExit.Image"), System.Drawing.Image)
        Me.tstbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbExit.Name = "tstbExit"
        Me.tstbExit.Size = New System.Drawing.Size(45, 22)
        Me.tstbExit.Text = "Exit"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel29)
        Me.Panel1.Controls.Add(Me.twUsers)
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(159, 485)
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
        Me.Panel29.Size = New System.Drawing.Size(155, 25)
        Me.Panel29.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(136, 18)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Users"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'twUsers
        '
        Me.twUsers.Location = New System.Drawing.Point(1, 28)
        Me.twUsers.Name = "twUsers"
        Me.twUsers.Size = New System.Drawing.Size(153, 450)
        Me.twUsers.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(425, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(463, 486)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Settings"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(458, 462)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.grbSubMenuOpt)
        Me.TabPage10.Controls.Add(Me.grbMenuOpt)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(450, 436)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "User security"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'grbSubMenuOpt
        '
        Me.grbSubMenuOpt.Controls.Add(Me.txtSelectedKeyOptProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.txtSelectedDisplayProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.lstSelectedKeyOptProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.lstKeyOptProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.cmdRemoveAllProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.cmdRemoveProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.cmdAddAllProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.cmdAddProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.lstSelectedDisplayProgramOptions)
        Me.grbSubMenuOpt.Controls.Add(Me.lstDisplayProgramOptions)
        Me.grbSubMenuOpt.Location = New System.Drawing.Point(3, 220)
        Me.grbSubMenuOpt.Name = "grbSubMenuOpt"
        Me.grbSubMenuOpt.Size = New System.Drawing.Size(432, 209)
        Me.grbSubMenuOpt.TabIndex = 15
        Me.grbSubMenuOpt.TabStop = False
        Me.grbSubMenuOpt.Text = "Sub menu options"
        '
        'txtSelectedKeyOptProgramOptions
        '
        Me.txtSelectedKeyOptProgramOptions.Location = New System.Drawing.Point(335, 9)
        Me.txtSelectedKeyOptProgramOptions.Name = "txtSelectedKeyOptProgramOptions"
        Me.txtSelectedKeyOptProgramOptions.Size = New System.Drawing.Size(23, 20)
        Me.txtSelectedKeyOptProgramOptions.TabIndex = 220
        Me.txtSelectedKeyOptProgramOptions.TabStop = False
        Me.txtSelectedKeyOptProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@prgOptKEnbld"
        Me.txtSelectedKeyOptProgramOptions.Visible = False
        '
        'txtSelectedDisplayProgramOptions
        '
        Me.txtSelectedDisplayProgramOptions.Location = New System.Drawing.Point(305, 10)
        Me.txtSelectedDisplayProgramOptions.Name = "txtSelectedDisplayProgramOptions"
        Me.txtSelectedDisplayProgramOptions.Size = New System.Drawing.Size(23, 20)
        Me.txtSelectedDisplayProgramOptions.TabIndex = 219
        Me.txtSelectedDisplayProgramOptions.TabStop = False
        Me.txtSelectedDisplayProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@prgOptDEnbld"
        Me.txtSelectedDisplayProgramOptions.Visible = False
        '
        'lstSelectedKeyOptProgramOptions
        '
        Me.lstSelectedKeyOptProgramOptions.FormattingEnabled = True
        Me.lstSelectedKeyOptProgramOptions.IntegralHeight = False
        Me.lstSelectedKeyOptProgramOptions.Location = New System.Drawing.Point(169, 10)
        Me.lstSelectedKeyOptProgramOptions.Name = "lstSelectedKeyOptProgramOptions"
        Me.lstSelectedKeyOptProgramOptions.Size = New System.Drawing.Size(28, 26)
        Me.lstSelectedKeyOptProgramOptions.TabIndex = 218
        Me.lstSelectedKeyOptProgramOptions.TabStop = False
        Me.lstSelectedKeyOptProgramOptions.Visible = False
        '
        'lstKeyOptProgramOptions
        '
        Me.lstKeyOptProgramOptions.FormattingEnabled = True
        Me.lstKeyOptProgramOptions.IntegralHeight = False
        Me.lstKeyOptProgramOptions.Location = New System.Drawing.Point(146, 9)
        Me.lstKeyOptProgramOptions.Name = "lstKeyOptProgramOptions"
        Me.lstKeyOptProgramOptions.Size = New System.Drawing.Size(22, 26)
        Me.lstKeyOptProgramOptions.TabIndex = 217
        Me.lstKeyOptProgramOptions.TabStop = False
        Me.lstKeyOptProgramOptions.Visible = False
        '
        'cmdRemoveAllProgramOptions
        '
        Me.cmdRemoveAllProgramOptions.Location = New System.Drawing.Point(183, 141)
        Me.cmdRemoveAllProgramOptions.Name = "cmdRemoveAllProgramOptions"
        Me.cmdRemoveAllProgramOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAllProgramOptions.TabIndex = 12
        Me.cmdRemoveAllProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveAllProgramOptions.Text = "<<"
        Me.cmdRemoveAllProgramOptions.UseVisualStyleBackColor = True
        '
        'cmdRemoveProgramOptions
        '
        Me.cmdRemoveProgramOptions.Location = New System.Drawing.Point(183, 116)
        Me.cmdRemoveProgramOptions.Name = "cmdRemoveProgramOptions"
        Me.cmdRemoveProgramOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveProgramOptions.TabIndex = 11
        Me.cmdRemoveProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveProgramOptions.Text = "<"
        Me.cmdRemoveProgramOptions.UseVisualStyleBackColor = True
        '
        'cmdAddAllProgramOptions
        '
        Me.cmdAddAllProgramOptions.Location = New System.Drawing.Point(183, 88)
        Me.cmdAddAllProgramOptions.Name = "cmdAddAllProgramOptions"
        Me.cmdAddAllProgramOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAllProgramOptions.TabIndex = 10
        Me.cmdAddAllProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddAllProgramOptions.Text = ">>"
        Me.cmdAddAllProgramOptions.UseVisualStyleBackColor = True
        '
        'cmdAddProgramOptions
        '
        Me.cmdAddProgramOptions.Location = New System.Drawing.Point(183, 63)
        Me.cmdAddProgramOptions.Name = "cmdAddProgramOptions"
        Me.cmdAddProgramOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddProgramOptions.TabIndex = 9
        Me.cmdAddProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddProgramOptions.Text = ">"
        Me.cmdAddProgramOptions.UseVisualStyleBackColor = True
        '
        'lstSelectedDisplayProgramOptions
        '
        Me.lstSelectedDisplayProgramOptions.FormattingEnabled = True
        Me.lstSelectedDisplayProgramOptions.IntegralHeight = False
        Me.lstSelectedDisplayProgramOptions.Location = New System.Drawing.Point(218, 31)
        Me.lstSelectedDisplayProgramOptions.Name = "lstSelectedDisplayProgramOptions"
        Me.lstSelectedDisplayProgramOptions.Size = New System.Drawing.Size(158, 161)
        Me.lstSelectedDisplayProgramOptions.TabIndex = 204
        Me.lstSelectedDisplayProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        '
        'lstDisplayProgramOptions
        '
        Me.lstDisplayProgramOptions.FormattingEnabled = True
        Me.lstDisplayProgramOptions.IntegralHeight = False
        Me.lstDisplayProgramOptions.Location = New System.Drawing.Point(10, 32)
        Me.lstDisplayProgramOptions.Name = "lstDisplayProgramOptions"
        Me.lstDisplayProgramOptions.Size = New System.Drawing.Size(158, 161)
        Me.lstDisplayProgramOptions.TabIndex = 203
        Me.lstDisplayProgramOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        '
        'grbMenuOpt
        '
        Me.grbMenuOpt.Controls.Add(Me.txtSelectedKeyOptMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.txtSelectedDisplayMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.lstSelectedKeyOptMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.lstKeyOptMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.cmdRemoveAllMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.cmdRemoveMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.cmdAddAllMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.cmdAddMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.lstSelectedDisplayMenuOptions)
        Me.grbMenuOpt.Controls.Add(Me.lstDisplayMenuOptions)
        Me.grbMenuOpt.Location = New System.Drawing.Point(3, 6)
        Me.grbMenuOpt.Name = "grbMenuOpt"
        Me.grbMenuOpt.Size = New System.Drawing.Size(432, 208)
        Me.grbMenuOpt.TabIndex = 14
        Me.grbMenuOpt.TabStop = False
        Me.grbMenuOpt.Text = "Menu options"
        '
        'txtSelectedKeyOptMenuOptions
        '
        Me.txtSelectedKeyOptMenuOptions.Location = New System.Drawing.Point(335, 9)
        Me.txtSelectedKeyOptMenuOptions.Name = "txtSelectedKeyOptMenuOptions"
        Me.txtSelectedKeyOptMenuOptions.Size = New System.Drawing.Size(23, 20)
        Me.txtSelectedKeyOptMenuOptions.TabIndex = 218
        Me.txtSelectedKeyOptMenuOptions.TabStop = False
        Me.txtSelectedKeyOptMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@mnuOptKEnbld"
        Me.txtSelectedKeyOptMenuOptions.Visible = False
        '
        'txtSelectedDisplayMenuOptions
        '
        Me.txtSelectedDisplayMenuOptions.Location = New System.Drawing.Point(305, 10)
        Me.txtSelectedDisplayMenuOptions.Name = "txtSelectedDisplayMenuOptions"
        Me.txtSelectedDisplayMenuOptions.Size = New System.Drawing.Size(23, 20)
        Me.txtSelectedDisplayMenuOptions.TabIndex = 217
        Me.txtSelectedDisplayMenuOptions.TabStop = False
        Me.txtSelectedDisplayMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@mnuOptDEnbld"
        Me.txtSelectedDisplayMenuOptions.Visible = False
        '
        'lstSelectedKeyOptMenuOptions
        '
        Me.lstSelectedKeyOptMenuOptions.FormattingEnabled = True
        Me.lstSelectedKeyOptMenuOptions.IntegralHeight = False
        Me.lstSelectedKeyOptMenuOptions.Location = New System.Drawing.Point(191, 10)
        Me.lstSelectedKeyOptMenuOptions.Name = "lstSelectedKeyOptMenuOptions"
        Me.lstSelectedKeyOptMenuOptions.Size = New System.Drawing.Size(21, 21)
        Me.lstSelectedKeyOptMenuOptions.TabIndex = 216
        Me.lstSelectedKeyOptMenuOptions.TabStop = False
        Me.lstSelectedKeyOptMenuOptions.Visible = False
        '
        'lstKeyOptMenuOptions
        '
        Me.lstKeyOptMenuOptions.FormattingEnabled = True
        Me.lstKeyOptMenuOptions.IntegralHeight = False
        Me.lstKeyOptMenuOptions.Location = New System.Drawing.Point(150, 9)
        Me.lstKeyOptMenuOptions.Name = "lstKeyOptMenuOptions"
        Me.lstKeyOptMenuOptions.Size = New System.Drawing.Size(35, 21)
        Me.lstKeyOptMenuOptions.TabIndex = 215
        Me.lstKeyOptMenuOptions.TabStop = False
        Me.lstKeyOptMenuOptions.Visible = False
        '
        'cmdRemoveAllMenuOptions
        '
        Me.cmdRemoveAllMenuOptions.Location = New System.Drawing.Point(183, 135)
        Me.cmdRemoveAllMenuOptions.Name = "cmdRemoveAllMenuOptions"
        Me.cmdRemoveAllMenuOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAllMenuOptions.TabIndex = 12
        Me.cmdRemoveAllMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveAllMenuOptions.Text = "<<"
        Me.cmdRemoveAllMenuOptions.UseVisualStyleBackColor = True
        '
        'cmdRemoveMenuOptions
        '
        Me.cmdRemoveMenuOptions.Location = New System.Drawing.Point(183, 110)
        Me.cmdRemoveMenuOptions.Name = "cmdRemoveMenuOptions"
        Me.cmdRemoveMenuOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveMenuOptions.TabIndex = 11
        Me.cmdRemoveMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveMenuOptions.Text = "<"
        Me.cmdRemoveMenuOptions.UseVisualStyleBackColor = True
        '
        'cmdAddAllMenuOptions
        '
        Me.cmdAddAllMenuOptions.Location = New System.Drawing.Point(183, 82)
        Me.cmdAddAllMenuOptions.Name = "cmdAddAllMenuOptions"
        Me.cmdAddAllMenuOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAllMenuOptions.TabIndex = 10
        Me.cmdAddAllMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddAllMenuOptions.Text = ">>"
        Me.cmdAddAllMenuOptions.UseVisualStyleBackColor = True
        '
        'cmdAddMenuOptions
        '
        Me.cmdAddMenuOptions.Location = New System.Drawing.Point(183, 57)
        Me.cmdAddMenuOptions.Name = "cmdAddMenuOptions"
        Me.cmdAddMenuOptions.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddMenuOptions.TabIndex = 9
        Me.cmdAddMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddMenuOptions.Text = ">"
        Me.cmdAddMenuOptions.UseVisualStyleBackColor = True
        '
        'lstSelectedDisplayMenuOptions
        '
        Me.lstSelectedDisplayMenuOptions.FormattingEnabled = True
        Me.lstSelectedDisplayMenuOptions.IntegralHeight = False
        Me.lstSelectedDisplayMenuOptions.Location = New System.Drawing.Point(218, 25)
        Me.lstSelectedDisplayMenuOptions.Name = "lstSelectedDisplayMenuOptions"
        Me.lstSelectedDisplayMenuOptions.Size = New System.Drawing.Size(158, 164)
        Me.lstSelectedDisplayMenuOptions.TabIndex = 202
        Me.lstSelectedDisplayMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        '
        'lstDisplayMenuOptions
        '
        Me.lstDisplayMenuOptions.FormattingEnabled = True
        Me.lstDisplayMenuOptions.IntegralHeight = False
        Me.lstDisplayMenuOptions.Location = New System.Drawing.Point(10, 24)
        Me.lstDisplayMenuOptions.Name = "lstDisplayMenuOptions"
        Me.lstDisplayMenuOptions.Size = New System.Drawing.Size(158, 165)
        Me.lstDisplayMenuOptions.TabIndex = 201
        Me.lstDisplayMenuOptions.Tag = "SNSNSNSXX.dtAgScty25100@"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(450, 436)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "User informations"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.chkTppymAm)
        Me.GroupBox14.Controls.Add(Me.txtDispPym)
        Me.GroupBox14.Controls.Add(Me.cmbTypeComissionsNo)
        Me.GroupBox14.Controls.Add(Me.GroupBox17)
        Me.GroupBox14.Controls.Add(Me.GroupBox16)
        Me.GroupBox14.Controls.Add(Me.cmbCallStatus)
        Me.GroupBox14.Controls.Add(Me.Label38)
        Me.GroupBox14.Controls.Add(Me.chkEnabledDisposition)
        Me.GroupBox14.Controls.Add(Me.optPercentPayment)
        Me.GroupBox14.Controls.Add(Me.optAmountPayment)
        Me.GroupBox14.Controls.Add(Me.cmbTypeComissions)
        Me.GroupBox14.Controls.Add(Me.Label33)
        Me.GroupBox14.Controls.Add(Me.cmbPayment)
        Me.GroupBox14.Controls.Add(Me.Label30)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 242)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(432, 173)
        Me.GroupBox14.TabIndex = 33
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Commissions payment:"
        '
        'chkTppymAm
        '
        Me.chkTppymAm.AutoSize = True
        Me.chkTppymAm.Location = New System.Drawing.Point(102, 3)
        Me.chkTppymAm.Name = "chkTppymAm"
        Me.chkTppymAm.Size = New System.Drawing.Size(15, 14)
        Me.chkTppymAm.TabIndex = 230
        Me.chkTppymAm.TabStop = False
        Me.chkTppymAm.Tag = "BNSNSNSXX.dtAgScty25100@TppymAm"
        Me.chkTppymAm.UseVisualStyleBackColor = True
        Me.chkTppymAm.Visible = False
        '
        'txtDispPym
        '
        Me.txtDispPym.Location = New System.Drawing.Point(154, 141)
        Me.txtDispPym.Name = "txtDispPym"
        Me.txtDispPym.Size = New System.Drawing.Size(29, 20)
        Me.txtDispPym.TabIndex = 229
        Me.txtDispPym.TabStop = False
        Me.txtDispPym.Tag = "INSNSNSXX.dtAgScty25100@dspstnPym"
        Me.txtDispPym.Text = "0"
        Me.txtDispPym.Visible = False
        '
        'cmbTypeComissionsNo
        '
        Me.cmbTypeComissionsNo.FormattingEnabled = True
        Me.cmbTypeComissionsNo.Location = New System.Drawing.Point(370, 0)
        Me.cmbTypeComissionsNo.Name = "cmbTypeComissionsNo"
        Me.cmbTypeComissionsNo.Size = New System.Drawing.Size(50, 21)
        Me.cmbTypeComissionsNo.TabIndex = 228
        Me.cmbTypeComissionsNo.TabStop = False
        Me.cmbTypeComissionsNo.Tag = "INSNSNSXX.dtAgScty25100@TpCm"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.txtCommissionbyPercent)
        Me.GroupBox17.Controls.Add(Me.Label37)
        Me.GroupBox17.Location = New System.Drawing.Point(194, 70)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(201, 50)
        Me.GroupBox17.TabIndex = 38
        Me.GroupBox17.TabStop = False
        '
        'txtCommissionbyPercent
        '
        Me.txtCommissionbyPercent.Location = New System.Drawing.Point(83, 18)
        Me.txtCommissionbyPercent.Name = "txtCommissionbyPercent"
        Me.txtCommissionbyPercent.Size = New System.Drawing.Size(93, 20)
        Me.txtCommissionbyPercent.TabIndex = 39
        Me.txtCommissionbyPercent.Tag = "DNSNSNSXX.dtAgScty25100@cmPerc"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(2, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(75, 13)
        Me.Label37.TabIndex = 37
        Me.Label37.Text = "Sales percent:"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.txtCommisionByAmount)
        Me.GroupBox16.Controls.Add(Me.Label36)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 69)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(153, 50)
        Me.GroupBox16.TabIndex = 35
        Me.GroupBox16.TabStop = False
        '
        'txtCommisionByAmount
        '
        Me.txtCommisionByAmount.Location = New System.Drawing.Point(82, 18)
        Me.txtCommisionByAmount.Name = "txtCommisionByAmount"
        Me.txtCommisionByAmount.Size = New System.Drawing.Size(60, 20)
        Me.txtCommisionByAmount.TabIndex = 36
        Me.txtCommisionByAmount.Tag = "DNSNSNSXX.dtAgScty25100@cmAmo"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(2, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(74, 13)
        Me.Label36.TabIndex = 35
        Me.Label36.Text = "Sales amount:"
        '
        'cmbCallStatus
        '
        Me.cmbCallStatus.FormattingEnabled = True
        Me.cmbCallStatus.Location = New System.Drawing.Point(259, 130)
        Me.cmbCallStatus.Name = "cmbCallStatus"
        Me.cmbCallStatus.Size = New System.Drawing.Size(136, 21)
        Me.cmbCallStatus.TabIndex = 41
        Me.cmbCallStatus.Tag = "SNSNSNSXX.dtAgScty25100@dspstnSttus"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(191, 133)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(61, 13)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Disposition:"
        '
        'chkEnabledDisposition
        '
        Me.chkEnabledDisposition.AutoSize = True
        Me.chkEnabledDisposition.Location = New System.Drawing.Point(10, 131)
        Me.chkEnabledDisposition.Name = "chkEnabledDisposition"
        Me.chkEnabledDisposition.Size = New System.Drawing.Size(138, 17)
        Me.chkEnabledDisposition.TabIndex = 40
        Me.chkEnabledDisposition.Tag = "BNSNSNSXX.dtAgScty25100@"
        Me.chkEnabledDisposition.Text = "Payment by Disposition:"
        Me.chkEnabledDisposition.UseVisualStyleBackColor = True
        '
        'optPercentPayment
        '
        Me.optPercentPayment.AutoSize = True
        Me.optPercentPayment.Location = New System.Drawing.Point(194, 52)
        Me.optPercentPayment.Name = "optPercentPayment"
        Me.optPercentPayment.Size = New System.Drawing.Size(105, 17)
        Me.optPercentPayment.TabIndex = 37
        Me.optPercentPayment.TabStop = True
        Me.optPercentPayment.Text = "Percent payment"
        Me.optPercentPayment.UseVisualStyleBackColor = True
        '
        'optAmountPayment
        '
        Me.optAmountPayment.AutoSize = True
        Me.optAmountPayment.Checked = True
        Me.optAmountPayment.Location = New System.Drawing.Point(10, 51)
        Me.optAmountPayment.Name = "optAmountPayment"
        Me.optAmountPayment.Size = New System.Drawing.Size(104, 17)
        Me.optAmountPayment.TabIndex = 34
        Me.optAmountPayment.TabStop = True
        Me.optAmountPayment.Text = "Amount payment"
        Me.optAmountPayment.UseVisualStyleBackColor = True
        '
        'cmbTypeComissions
        '
        Me.cmbTypeComissions.FormattingEnabled = True
        Me.cmbTypeComissions.Location = New System.Drawing.Point(278, 22)
        Me.cmbTypeComissions.Name = "cmbTypeComissions"
        Me.cmbTypeComissions.Size = New System.Drawing.Size(117, 21)
        Me.cmbTypeComissions.TabIndex = 33
        Me.cmbTypeComissions.Tag = "SNSNSNSXX.dtAgScty25100@"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(194, 25)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(74, 13)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "Payment type:"
        '
        'cmbPayment
        '
        Me.cmbPayment.FormattingEnabled = True
        Me.cmbPayment.Location = New System.Drawing.Point(89, 21)
        Me.cmbPayment.Name = "cmbPayment"
        Me.cmbPayment.Size = New System.Drawing.Size(70, 21)
        Me.cmbPayment.TabIndex = 32
        Me.cmbPayment.Tag = "SNSNSNSXX.dtAgScty25100@dtpym"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 25)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 13)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Payment by:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtOvertimeprice)
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.txtRegulaPrice)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Location = New System.Drawing.Point(3, 187)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(432, 50)
        Me.GroupBox9.TabIndex = 32
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Hour prices:"
        '
        'txtOvertimeprice
        '
        Me.txtOvertimeprice.Location = New System.Drawing.Point(280, 24)
        Me.txtOvertimeprice.Name = "txtOvertimeprice"
        Me.txtOvertimeprice.Size = New System.Drawing.Size(86, 20)
        Me.txtOvertimeprice.TabIndex = 30
        Me.txtOvertimeprice.Tag = "DNSNSNSXX.dtAgScty25100@heprc"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(198, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Over time price:"
        '
        'txtRegulaPrice
        '
        Me.txtRegulaPrice.Location = New System.Drawing.Point(89, 19)
        Me.txtRegulaPrice.Name = "txtRegulaPrice"
        Me.txtRegulaPrice.Size = New System.Drawing.Size(70, 20)
        Me.txtRegulaPrice.TabIndex = 29
        Me.txtRegulaPrice.Tag = "DNSNSNSXX.dtAgScty25100@hprc"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(73, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Regular price:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtsalesmanname)
        Me.GroupBox4.Controls.Add(Me.txtSlsmId)
        Me.GroupBox4.Controls.Add(Me.cmbStatus)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.cmbCabinas)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtIdentification)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtEmail)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtContactPhone)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.txtMobilephone)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtPhone)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtAddress)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtFullName)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtIdEmployee)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(432, 178)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Messages"
        '
        'txtsalesmanname
        '
        Me.txtsalesmanname.Location = New System.Drawing.Point(163, 0)
        Me.txtsalesmanname.Name = "txtsalesmanname"
        Me.txtsalesmanname.Size = New System.Drawing.Size(101, 20)
        Me.txtsalesmanname.TabIndex = 230
        Me.txtsalesmanname.Tag = "SNSNSNSXX.dtAgScty25100@nm"
        Me.txtsalesmanname.Visible = False
        '
        'txtSlsmId
        '
        Me.txtSlsmId.Location = New System.Drawing.Point(270, 157)
        Me.txtSlsmId.Name = "txtSlsmId"
        Me.txtSlsmId.Size = New System.Drawing.Size(49, 20)
        Me.txtSlsmId.TabIndex = 229
        Me.txtSlsmId.TabStop = False
        Me.txtSlsmId.Tag = "SNSPSNSXX.dtAgScty25100@SlsmId"
        Me.txtSlsmId.Visible = False
        '
        'cmbStatus
        '
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(270, 125)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(126, 21)
        Me.cmbStatus.TabIndex = 26
        Me.cmbStatus.Tag = "SNSNSNSXX.dtAgScty25100@sttus"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(194, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 13)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Status:"
        '
        'cmbCabinas
        '
        Me.cmbCabinas.FormattingEnabled = True
        Me.cmbCabinas.Location = New System.Drawing.Point(270, 99)
        Me.cmbCabinas.Name = "cmbCabinas"
        Me.cmbCabinas.Size = New System.Drawing.Size(126, 21)
        Me.cmbCabinas.TabIndex = 25
        Me.cmbCabinas.Tag = "SNSNSNSXX.dtAgScty25100@cab"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(194, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Station:"
        '
        'txtIdentification
        '
        Me.txtIdentification.Location = New System.Drawing.Point(270, 74)
        Me.txtIdentification.Name = "txtIdentification"
        Me.txtIdentification.Size = New System.Drawing.Size(101, 20)
        Me.txtIdentification.TabIndex = 24
        Me.txtIdentification.Tag = "SNSNSNSXX.dtAgScty25100@cdula"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Identification:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(270, 48)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(125, 20)
        Me.txtEmail.TabIndex = 23
        Me.txtEmail.Tag = "SNSNSNSXX.dtAgScty25100@emal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Email:"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(270, 19)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(86, 20)
        Me.txtContactPhone.TabIndex = 22
        Me.txtContactPhone.Tag = "SNSNSNSXX.dtAgScty25100@ctctph"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Contact no:"
        '
        'txtMobilephone
        '
        Me.txtMobilephone.Location = New System.Drawing.Point(66, 146)
        Me.txtMobilephone.Name = "txtMobilephone"
        Me.txtMobilephone.Size = New System.Drawing.Size(93, 20)
        Me.txtMobilephone.TabIndex = 21
        Me.txtMobilephone.Tag = "SNSNSNSXX.dtAgScty25100@cel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Mobile:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(66, 120)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(93, 20)
        Me.txtPhone.TabIndex = 20
        Me.txtPhone.Tag = "SNSNSNSXX.dtAgScty25100@ph"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 123)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Phone:"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(66, 75)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(117, 40)
        Me.txtAddress.TabIndex = 19
        Me.txtAddress.Tag = "SNSNSNSXX.dtAgScty25100@addr"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Address:"
        '
        'txtFullName
        '
        Me.txtFullName.Location = New System.Drawing.Point(66, 49)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(117, 20)
        Me.txtFullName.TabIndex = 18
        Me.txtFullName.Tag = "SNSNSNSXX.dtAgScty25100@slsmn"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Full name:"
        '
        'txtIdEmployee
        '
        Me.txtIdEmployee.Location = New System.Drawing.Point(66, 23)
        Me.txtIdEmployee.Name = "txtIdEmployee"
        Me.txtIdEmployee.ReadOnly = True
        Me.txtIdEmployee.Size = New System.Drawing.Size(82, 20)
        Me.txtIdEmployee.TabIndex = 177
        Me.txtIdEmployee.TabStop = False
        Me.txtIdEmployee.Tag = "SNSNSNSXX.dtAgScty25100@IdEmp"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "User ID:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtPassword)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.btnSetSipDefault)
        Me.GroupBox2.Controls.Add(Me.txtUserId)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(167, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(252, 94)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Login Informations"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(75, 64)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(165, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Tag = "SNSPSNSXX.dtAgScty25100@Pass"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Password:"
        '
        'btnSetSipDefault
        '
        Me.btnSetSipDefault.Image = My.Resources.Resources.Search
        Me.btnSetSipDefault.Location = New System.Drawing.Point(201, 11)
        Me.btnSetSipDefault.Name = "btnSetSipDefault"
        Me.btnSetSipDefault.Size = New System.Drawing.Size(20, 22)
        Me.btnSetSipDefault.TabIndex = 2
        Me.btnSetSipDefault.TabStop = False
        Me.btnSetSipDefault.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnSetSipDefault.UseVisualStyleBackColor = True
        Me.btnSetSipDefault.Visible = False
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(75, 38)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(165, 20)
        Me.txtUserId.TabIndex = 2
        Me.txtUserId.Tag = "SNSNSNSXX.dtAgScty25100@usr"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Login User:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.txtGroupTp)
        Me.GroupBox3.Controls.Add(Me.grdDisplayAgentGroups)
        Me.GroupBox3.Controls.Add(Me.btnNewQueue1)
        Me.GroupBox3.Controls.Add(Me.btnDelQueue1)
        Me.GroupBox3.Controls.Add(Me.cmbUserGroup)
        Me.GroupBox3.Controls.Add(Me.lblGrouping)
        Me.GroupBox3.Controls.Add(Me.OptGroupingType2)
        Me.GroupBox3.Controls.Add(Me.OptGroupingType1)
        Me.GroupBox3.Controls.Add(Me.GroupBox15)
        Me.GroupBox3.Location = New System.Drawing.Point(168, 259)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(251, 277)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Group Informations"
        '
        'txtGroupTp
        '
        Me.txtGroupTp.Location = New System.Drawing.Point(174, 7)
        Me.txtGroupTp.Name = "txtGroupTp"
        Me.txtGroupTp.Size = New System.Drawing.Size(32, 20)
        Me.txtGroupTp.TabIndex = 225
        Me.txtGroupTp.TabStop = False
        Me.txtGroupTp.Tag = "INSNSNSXX.dtAgScty25100@GrpTp"
        Me.txtGroupTp.Text = "0"
        Me.txtGroupTp.Visible = False
        '
        'grdDisplayAgentGroups
        '
        Me.grdDisplayAgentGroups.AllowUserToAddRows = False
        Me.grdDisplayAgentGroups.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDisplayAgentGroups.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdDisplayAgentGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDisplayAgentGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.duration, Me.agent})
        Me.grdDisplayAgentGroups.Location = New System.Drawing.Point(6, 90)
        Me.grdDisplayAgentGroups.MultiSelect = False
        Me.grdDisplayAgentGroups.Name = "grdDisplayAgentGroups"
        Me.grdDisplayAgentGroups.RowHeadersVisible = False
        Me.grdDisplayAgentGroups.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDisplayAgentGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDisplayAgentGroups.Size = New System.Drawing.Size(233, 87)
        Me.grdDisplayAgentGroups.TabIndex = 223
        Me.grdDisplayAgentGroups.TabStop = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Queue"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Login"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'duration
        '
        Me.duration.HeaderText = "Logoff"
        Me.duration.Name = "duration"
        Me.duration.Width = 60
        '
        'agent
        '
        Me.agent.HeaderText = "Agentid"
        Me.agent.Name = "agent"
        Me.agent.Visible = False
        '
        'btnNewQueue1
        '
        Me.btnNewQueue1.Image = My.Resources.Resources.Accept
        Me.btnNewQueue1.Location = New System.Drawing.Point(212, 61)
        Me.btnNewQueue1.Name = "btnNewQueue1"
        Me.btnNewQueue1.Size = New System.Drawing.Size(27, 23)
        Me.btnNewQueue1.TabIndex = 222
        Me.btnNewQueue1.TabStop = False
        Me.btnNewQueue1.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnNewQueue1.UseVisualStyleBackColor = True
        '
        'btnDelQueue1
        '
        Me.btnDelQueue1.Image = My.Resources.Resources._Erase
        Me.btnDelQueue1.Location = New System.Drawing.Point(184, 61)
        Me.btnDelQueue1.Name = "btnDelQueue1"
        Me.btnDelQueue1.Size = New System.Drawing.Size(27, 23)
        Me.btnDelQueue1.TabIndex = 221
        Me.btnDelQueue1.TabStop = False
        Me.btnDelQueue1.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnDelQueue1.UseVisualStyleBackColor = True
        '
        'cmbUserGroup
        '
        Me.cmbUserGroup.FormattingEnabled = True
        Me.cmbUserGroup.Location = New System.Drawing.Point(74, 61)
        Me.cmbUserGroup.Name = "cmbUserGroup"
        Me.cmbUserGroup.Size = New System.Drawing.Size(106, 21)
        Me.cmbUserGroup.TabIndex = 11
        Me.cmbUserGroup.Tag = "SNSNSNSXX.dtAgScty25100@GrpNm"
        '
        'lblGrouping
        '
        Me.lblGrouping.AutoSize = True
        Me.lblGrouping.Location = New System.Drawing.Point(6, 66)
        Me.lblGrouping.Name = "lblGrouping"
        Me.lblGrouping.Size = New System.Drawing.Size(62, 13)
        Me.lblGrouping.TabIndex = 15
        Me.lblGrouping.Text = "User group:"
        '
        'OptGroupingType2
        '
        Me.OptGroupingType2.AutoSize = True
        Me.OptGroupingType2.Location = New System.Drawing.Point(104, 29)
        Me.OptGroupingType2.Name = "OptGroupingType2"
        Me.OptGroupingType2.Size = New System.Drawing.Size(63, 17)
        Me.OptGroupingType2.TabIndex = 10
        Me.OptGroupingType2.TabStop = True
        Me.OptGroupingType2.Text = "Skill Set"
        Me.OptGroupingType2.UseVisualStyleBackColor = True
        '
        'OptGroupingType1
        '
        Me.OptGroupingType1.AutoSize = True
        Me.OptGroupingType1.Checked = True
        Me.OptGroupingType1.Location = New System.Drawing.Point(8, 29)
        Me.OptGroupingType1.Name = "OptGroupingType1"
        Me.OptGroupingType1.Size = New System.Drawing.Size(79, 17)
        Me.OptGroupingType1.TabIndex = 9
        Me.OptGroupingType1.TabStop = True
        Me.OptGroupingType1.Text = "User Group"
        Me.OptGroupingType1.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txtEnbldQId)
        Me.GroupBox15.Controls.Add(Me.txtEnbldQpin)
        Me.GroupBox15.Controls.Add(Me.txtQueueUserPin)
        Me.GroupBox15.Controls.Add(Me.txtQueueAgentId)
        Me.GroupBox15.Controls.Add(Me.chkUseQueueAgentId)
        Me.GroupBox15.Controls.Add(Me.chkUseQueueUserPin)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 183)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(233, 78)
        Me.GroupBox15.TabIndex = 12
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Queue Login Key:"
        '
        'txtEnbldQId
        '
        Me.txtEnbldQId.Location = New System.Drawing.Point(63, 62)
        Me.txtEnbldQId.Name = "txtEnbldQId"
        Me.txtEnbldQId.Size = New System.Drawing.Size(29, 20)
        Me.txtEnbldQId.TabIndex = 33
        Me.txtEnbldQId.TabStop = False
        Me.txtEnbldQId.Tag = "INSNSNSXX.dtAgScty25100@lqEnbldUsrP"
        Me.txtEnbldQId.Text = "0"
        Me.txtEnbldQId.Visible = False
        '
        'txtEnbldQpin
        '
        Me.txtEnbldQpin.Location = New System.Drawing.Point(13, 62)
        Me.txtEnbldQpin.Name = "txtEnbldQpin"
        Me.txtEnbldQpin.Size = New System.Drawing.Size(29, 20)
        Me.txtEnbldQpin.TabIndex = 32
        Me.txtEnbldQpin.TabStop = False
        Me.txtEnbldQpin.Tag = "INSNSNSXX.dtAgScty25100@lqEnbldAId"
        Me.txtEnbldQpin.Text = "0"
        Me.txtEnbldQpin.Visible = False
        '
        'txtQueueUserPin
        '
        Me.txtQueueUserPin.Location = New System.Drawing.Point(116, 44)
        Me.txtQueueUserPin.Name = "txtQueueUserPin"
        Me.txtQueueUserPin.Size = New System.Drawing.Size(98, 20)
        Me.txtQueueUserPin.TabIndex = 16
        Me.txtQueueUserPin.Tag = "SNSNSNSXX.dtAgScty25100@lqueuUsrP"
        '
        'txtQueueAgentId
        '
        Me.txtQueueAgentId.Location = New System.Drawing.Point(115, 18)
        Me.txtQueueAgentId.Name = "txtQueueAgentId"
        Me.txtQueueAgentId.Size = New System.Drawing.Size(99, 20)
        Me.txtQueueAgentId.TabIndex = 14
        Me.txtQueueAgentId.Tag = "SNSNSNSXX.dtAgScty25100@lqueuAId"
        '
        'chkUseQueueAgentId
        '
        Me.chkUseQueueAgentId.AutoSize = True
        Me.chkUseQueueAgentId.Location = New System.Drawing.Point(6, 20)
        Me.chkUseQueueAgentId.Name = "chkUseQueueAgentId"
        Me.chkUseQueueAgentId.Size = New System.Drawing.Size(106, 17)
        Me.chkUseQueueAgentId.TabIndex = 13
        Me.chkUseQueueAgentId.Tag = "BNSNSNSXX.dtAgScty25100@"
        Me.chkUseQueueAgentId.Text = "Queue Agent ID:"
        Me.chkUseQueueAgentId.UseVisualStyleBackColor = True
        '
        'chkUseQueueUserPin
        '
        Me.chkUseQueueUserPin.AutoSize = True
        Me.chkUseQueueUserPin.Location = New System.Drawing.Point(6, 44)
        Me.chkUseQueueUserPin.Name = "chkUseQueueUserPin"
        Me.chkUseQueueUserPin.Size = New System.Drawing.Size(104, 17)
        Me.chkUseQueueUserPin.TabIndex = 15
        Me.chkUseQueueUserPin.Tag = "BNSNSNSXX.dtAgScty25100@"
        Me.chkUseQueueUserPin.Text = "Queue User Pin:"
        Me.chkUseQueueUserPin.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtNivel)
        Me.GroupBox13.Controls.Add(Me.Label15)
        Me.GroupBox13.Controls.Add(Me.txtDescripcion)
        Me.GroupBox13.Controls.Add(Me.Label16)
        Me.GroupBox13.Controls.Add(Me.cmbType)
        Me.GroupBox13.Controls.Add(Me.Label35)
        Me.GroupBox13.Location = New System.Drawing.Point(168, 150)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(251, 104)
        Me.GroupBox13.TabIndex = 4
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Roles Informations"
        '
        'txtNivel
        '
        Me.txtNivel.Location = New System.Drawing.Point(74, 69)
        Me.txtNivel.Name = "txtNivel"
        Me.txtNivel.Size = New System.Drawing.Size(81, 20)
        Me.txtNivel.TabIndex = 7
        Me.txtNivel.Tag = "SNSNSNSXX.dtAgScty25100@Levl"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "User level:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(74, 43)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(165, 20)
        Me.txtDescripcion.TabIndex = 6
        Me.txtDescripcion.Tag = "SNSNSNSXX.dtAgScty25100@dsc"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 46)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 13)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Description:"
        '
        'cmbType
        '
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Location = New System.Drawing.Point(74, 16)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(165, 21)
        Me.cmbType.TabIndex = 5
        Me.cmbType.Tag = "SNSNSNSXX.dtAgScty25100@tp"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "User type:"
        '
        'frmUserManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(906, 559)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmUserManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - User Management"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.grbSubMenuOpt.ResumeLayout(False)
        Me.grbSubMenuOpt.PerformLayout()
        Me.grbMenuOpt.ResumeLayout(False)
        Me.grbMenuOpt.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdDisplayAgentGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
