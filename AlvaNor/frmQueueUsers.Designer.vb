Partial Class frmQueueUsers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueueUsers))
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
        Me.TreeViewQueue = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtExtension = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtDescripcion = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSetSipDefault = New System.Windows.Forms.Button
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtQueueName = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtQueueRemove = New System.Windows.Forms.TextBox
        Me.txtQueueAdd = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblGrouping = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.cmbSipServerAccount = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.cmbIdEmployee = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbEmployeeName = New System.Windows.Forms.ComboBox
        Me.grbMenuOpt = New System.Windows.Forms.GroupBox
        Me.grdSelectedDisplayAgentGroups = New System.Windows.Forms.DataGridView
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdDisplayAgentGroups = New System.Windows.Forms.DataGridView
        Me.cmdRemoveAllAgentGroups = New System.Windows.Forms.Button
        Me.cmdRemoveAgentGroups = New System.Windows.Forms.Button
        Me.cmdAddAllAgentGroups = New System.Windows.Forms.Button
        Me.cmdAddAgentGroups = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Userid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.grbMenuOpt.SuspendLayout()
        CType(Me.grdSelectedDisplayAgentGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDisplayAgentGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 525)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(870, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(870, 24)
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
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.SipAccountToolStripMenuItem.Text = "Queue"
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
        Me.tstGeneral.Size = New System.Drawing.Size(870, 25)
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
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(187, 472)
        Me.Panel1.TabIndex = 5
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel29.BackgroundImage = Global.AlvaNor.My.Resources.Resources.cell_blue
        Me.Panel29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel29.Controls.Add(Me.Label28)
        Me.Panel29.Location = New System.Drawing.Point(-1, 1)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(183, 25)
        Me.Panel29.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(176, 18)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Group List"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeViewQueue
        '
        Me.TreeViewQueue.Location = New System.Drawing.Point(10, 80)
        Me.TreeViewQueue.Name = "TreeViewQueue"
        Me.TreeViewQueue.Size = New System.Drawing.Size(174, 437)
        Me.TreeViewQueue.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtExtension)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtDescripcion)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.btnSetSipDefault)
        Me.GroupBox2.Controls.Add(Me.txtGroupName)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(192, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(241, 184)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(86, 138)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(66, 20)
        Me.txtExtension.TabIndex = 4
        Me.txtExtension.Tag = "SNSNSNSXX.dtAcAGrp55106@ExtNo"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1, 138)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Extension:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(86, 64)
        Me.txtDescripcion.Multiline = True
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(146, 68)
        Me.txtDescripcion.TabIndex = 3
        Me.txtDescripcion.Tag = "SNSNSNSXX.dtAcAGrp55106@GrpDs"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 67)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Description:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Group Informations"
        '
        'btnSetSipDefault
        '
        Me.btnSetSipDefault.Image = Global.AlvaNor.My.Resources.Resources.Search
        Me.btnSetSipDefault.Location = New System.Drawing.Point(212, 6)
        Me.btnSetSipDefault.Name = "btnSetSipDefault"
        Me.btnSetSipDefault.Size = New System.Drawing.Size(20, 22)
        Me.btnSetSipDefault.TabIndex = 2
        Me.btnSetSipDefault.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnSetSipDefault.UseVisualStyleBackColor = True
        Me.btnSetSipDefault.Visible = False
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(87, 38)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(145, 20)
        Me.txtGroupName.TabIndex = 2
        Me.txtGroupName.Tag = "SNSPSNSXX.dtAcAGrp55106@GrpNm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Group Name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.txtQueueName)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtQueueRemove)
        Me.GroupBox3.Controls.Add(Me.txtQueueAdd)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblGrouping)
        Me.GroupBox3.Location = New System.Drawing.Point(191, 312)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(242, 128)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "User Login Informations"
        '
        'txtQueueName
        '
        Me.txtQueueName.Location = New System.Drawing.Point(79, 36)
        Me.txtQueueName.Name = "txtQueueName"
        Me.txtQueueName.Size = New System.Drawing.Size(154, 20)
        Me.txtQueueName.TabIndex = 8
        Me.txtQueueName.Tag = "SNSNSNSXX.dtAcAGrp55106@lqueuDs"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(5, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 13)
        Me.Label15.TabIndex = 229
        Me.Label15.Text = "Name:"
        '
        'txtQueueRemove
        '
        Me.txtQueueRemove.Location = New System.Drawing.Point(80, 91)
        Me.txtQueueRemove.Name = "txtQueueRemove"
        Me.txtQueueRemove.Size = New System.Drawing.Size(107, 20)
        Me.txtQueueRemove.TabIndex = 10
        Me.txtQueueRemove.Tag = "SNSNSNSXX.dtAcAGrp55106@lqueuOff"
        '
        'txtQueueAdd
        '
        Me.txtQueueAdd.Location = New System.Drawing.Point(79, 65)
        Me.txtQueueAdd.Name = "txtQueueAdd"
        Me.txtQueueAdd.Size = New System.Drawing.Size(108, 20)
        Me.txtQueueAdd.TabIndex = 9
        Me.txtQueueAdd.Tag = "SNSNSNSXX.dtAcAGrp55106@lqueuOn"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 226
        Me.Label7.Text = "Logout:"
        '
        'lblGrouping
        '
        Me.lblGrouping.AutoSize = True
        Me.lblGrouping.Location = New System.Drawing.Point(4, 65)
        Me.lblGrouping.Name = "lblGrouping"
        Me.lblGrouping.Size = New System.Drawing.Size(36, 13)
        Me.lblGrouping.TabIndex = 15
        Me.lblGrouping.Text = "Login:"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cmbSipServerAccount)
        Me.GroupBox13.Controls.Add(Me.Label35)
        Me.GroupBox13.Location = New System.Drawing.Point(192, 240)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(241, 62)
        Me.GroupBox13.TabIndex = 5
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Sip Informations"
        '
        'cmbSipServerAccount
        '
        Me.cmbSipServerAccount.FormattingEnabled = True
        Me.cmbSipServerAccount.Location = New System.Drawing.Point(84, 27)
        Me.cmbSipServerAccount.Name = "cmbSipServerAccount"
        Me.cmbSipServerAccount.Size = New System.Drawing.Size(148, 21)
        Me.cmbSipServerAccount.TabIndex = 6
        Me.cmbSipServerAccount.Tag = "SNSNSNSXX.dtAcAGrp55106@SpAccNm"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(4, 30)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(62, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Sip Server :"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.cmbIdEmployee)
        Me.GroupBox15.Controls.Add(Me.Label14)
        Me.GroupBox15.Controls.Add(Me.cmbEmployeeName)
        Me.GroupBox15.Location = New System.Drawing.Point(191, 449)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(242, 68)
        Me.GroupBox15.TabIndex = 11
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Owner Informations"
        '
        'cmbIdEmployee
        '
        Me.cmbIdEmployee.FormattingEnabled = True
        Me.cmbIdEmployee.Location = New System.Drawing.Point(161, 5)
        Me.cmbIdEmployee.Name = "cmbIdEmployee"
        Me.cmbIdEmployee.Size = New System.Drawing.Size(53, 21)
        Me.cmbIdEmployee.TabIndex = 228
        Me.cmbIdEmployee.TabStop = False
        Me.cmbIdEmployee.Tag = "SNSNSNSXX.dtAcAGrp55106@OwnrId"
        Me.cmbIdEmployee.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 227
        Me.Label14.Text = "Owner :"
        '
        'cmbEmployeeName
        '
        Me.cmbEmployeeName.FormattingEnabled = True
        Me.cmbEmployeeName.Location = New System.Drawing.Point(79, 29)
        Me.cmbEmployeeName.Name = "cmbEmployeeName"
        Me.cmbEmployeeName.Size = New System.Drawing.Size(154, 21)
        Me.cmbEmployeeName.TabIndex = 12
        Me.cmbEmployeeName.Tag = "SNSNSNSXX.dtAcAGrp55106@OwnrNm"
        '
        'grbMenuOpt
        '
        Me.grbMenuOpt.Controls.Add(Me.grdSelectedDisplayAgentGroups)
        Me.grbMenuOpt.Controls.Add(Me.Label3)
        Me.grbMenuOpt.Controls.Add(Me.Label2)
        Me.grbMenuOpt.Controls.Add(Me.grdDisplayAgentGroups)
        Me.grbMenuOpt.Controls.Add(Me.cmdRemoveAllAgentGroups)
        Me.grbMenuOpt.Controls.Add(Me.cmdRemoveAgentGroups)
        Me.grbMenuOpt.Controls.Add(Me.cmdAddAllAgentGroups)
        Me.grbMenuOpt.Controls.Add(Me.cmdAddAgentGroups)
        Me.grbMenuOpt.Location = New System.Drawing.Point(439, 60)
        Me.grbMenuOpt.Name = "grbMenuOpt"
        Me.grbMenuOpt.Size = New System.Drawing.Size(419, 467)
        Me.grbMenuOpt.TabIndex = 13
        Me.grbMenuOpt.TabStop = False
        Me.grbMenuOpt.Text = "Queue Users"
        '
        'grdSelectedDisplayAgentGroups
        '
        Me.grdSelectedDisplayAgentGroups.AllowUserToAddRows = False
        Me.grdSelectedDisplayAgentGroups.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSelectedDisplayAgentGroups.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdSelectedDisplayAgentGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSelectedDisplayAgentGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.grdSelectedDisplayAgentGroups.Location = New System.Drawing.Point(223, 42)
        Me.grdSelectedDisplayAgentGroups.MultiSelect = False
        Me.grdSelectedDisplayAgentGroups.Name = "grdSelectedDisplayAgentGroups"
        Me.grdSelectedDisplayAgentGroups.RowHeadersVisible = False
        Me.grdSelectedDisplayAgentGroups.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdSelectedDisplayAgentGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSelectedDisplayAgentGroups.Size = New System.Drawing.Size(185, 407)
        Me.grdSelectedDisplayAgentGroups.TabIndex = 229
        Me.grdSelectedDisplayAgentGroups.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(220, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 228
        Me.Label3.Text = "Selected users"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 227
        Me.Label2.Text = "Available users"
        '
        'grdDisplayAgentGroups
        '
        Me.grdDisplayAgentGroups.AllowUserToAddRows = False
        Me.grdDisplayAgentGroups.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDisplayAgentGroups.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdDisplayAgentGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDisplayAgentGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.Userid})
        Me.grdDisplayAgentGroups.Location = New System.Drawing.Point(4, 42)
        Me.grdDisplayAgentGroups.MultiSelect = False
        Me.grdDisplayAgentGroups.Name = "grdDisplayAgentGroups"
        Me.grdDisplayAgentGroups.RowHeadersVisible = False
        Me.grdDisplayAgentGroups.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdDisplayAgentGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDisplayAgentGroups.Size = New System.Drawing.Size(178, 407)
        Me.grdDisplayAgentGroups.TabIndex = 225
        Me.grdDisplayAgentGroups.TabStop = False
        '
        'cmdRemoveAllAgentGroups
        '
        Me.cmdRemoveAllAgentGroups.Location = New System.Drawing.Point(188, 278)
        Me.cmdRemoveAllAgentGroups.Name = "cmdRemoveAllAgentGroups"
        Me.cmdRemoveAllAgentGroups.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAllAgentGroups.TabIndex = 12
        Me.cmdRemoveAllAgentGroups.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveAllAgentGroups.Text = "<<"
        Me.cmdRemoveAllAgentGroups.UseVisualStyleBackColor = True
        '
        'cmdRemoveAgentGroups
        '
        Me.cmdRemoveAgentGroups.Location = New System.Drawing.Point(188, 253)
        Me.cmdRemoveAgentGroups.Name = "cmdRemoveAgentGroups"
        Me.cmdRemoveAgentGroups.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAgentGroups.TabIndex = 11
        Me.cmdRemoveAgentGroups.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdRemoveAgentGroups.Text = "<"
        Me.cmdRemoveAgentGroups.UseVisualStyleBackColor = True
        '
        'cmdAddAllAgentGroups
        '
        Me.cmdAddAllAgentGroups.Location = New System.Drawing.Point(188, 225)
        Me.cmdAddAllAgentGroups.Name = "cmdAddAllAgentGroups"
        Me.cmdAddAllAgentGroups.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAllAgentGroups.TabIndex = 10
        Me.cmdAddAllAgentGroups.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddAllAgentGroups.Text = ">>"
        Me.cmdAddAllAgentGroups.UseVisualStyleBackColor = True
        '
        'cmdAddAgentGroups
        '
        Me.cmdAddAgentGroups.Location = New System.Drawing.Point(188, 200)
        Me.cmdAddAgentGroups.Name = "cmdAddAgentGroups"
        Me.cmdAddAgentGroups.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAgentGroups.TabIndex = 9
        Me.cmdAddAgentGroups.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.cmdAddAgentGroups.Text = ">"
        Me.cmdAddAgentGroups.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Full name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "User type"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 75
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "User ID"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Full name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "User type"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 75
        '
        'Userid
        '
        Me.Userid.HeaderText = "User ID"
        Me.Userid.Name = "Userid"
        Me.Userid.Visible = False
        '
        'frmQueueUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(870, 547)
        Me.Controls.Add(Me.grbMenuOpt)
        Me.Controls.Add(Me.TreeViewQueue)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmQueueUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - User Groups"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.grbMenuOpt.ResumeLayout(False)
        Me.grbMenuOpt.PerformLayout()
        CType(Me.grdSelectedDisplayAgentGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDisplayAgentGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
