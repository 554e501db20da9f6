Partial Class frmMenuOptRest
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenuOptRest))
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpRemindDate = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TreeViewOptions = New System.Windows.Forms.TreeView
        Me.Panel29 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.TreeViewMenu = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtMenuSelected = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSetSipDefault = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIdDC = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtForeColor = New System.Windows.Forms.TextBox
        Me.txtBackColor = New System.Windows.Forms.TextBox
        Me.chkMenuID = New System.Windows.Forms.CheckBox
        Me.cmbMenu = New System.Windows.Forms.ComboBox
        Me.btnForeColor = New System.Windows.Forms.Button
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.shpForeColor = New System.Windows.Forms.Label
        Me.shpBackColor = New System.Windows.Forms.Label
        Me.chkEnabledMenu = New System.Windows.Forms.CheckBox
        Me.chkMenuOfers = New System.Windows.Forms.CheckBox
        Me.chkMenuIngredients = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbImageId = New System.Windows.Forms.ComboBox
        Me.txtDescripcion = New System.Windows.Forms.TextBox
        Me.txtOptionID = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblGrouping = New System.Windows.Forms.Label
        Me.txtRelatedToName = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.dgrdCategoryItems = New System.Windows.Forms.DataGrid
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdCategoryType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.cmbMenuCode = New System.Windows.Forms.ComboBox
        Me.cmbOptionName = New System.Windows.Forms.ComboBox
        Me.cmbOptionID = New System.Windows.Forms.ComboBox
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.dgrdCategoryItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 717)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(606, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(606, 24)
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
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SipAccountToolStripMenuItem.Text = "Options"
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
        Me.tstGeneral.Size = New System.Drawing.Size(606, 25)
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
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.TreeViewOptions)
        Me.Panel1.Controls.Add(Me.Panel29)
        Me.Panel1.Controls.Add(Me.TreeViewMenu)
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(263, 655)
        Me.Panel1.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpRemindDate)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(261, 208)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 63)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Option Details"
        '
        'dtpRemindDate
        '
        Me.dtpRemindDate.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtpRemindDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRemindDate.Location = New System.Drawing.Point(104, 26)
        Me.dtpRemindDate.Name = "dtpRemindDate"
        Me.dtpRemindDate.Size = New System.Drawing.Size(136, 20)
        Me.dtpRemindDate.TabIndex = 5
        Me.dtpRemindDate.Tag = "SNSNSNSXX.dtCrAtty60100@"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Date && Time:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(1, 251)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(257, 25)
        Me.Panel3.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Option List"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeViewOptions
        '
        Me.TreeViewOptions.Location = New System.Drawing.Point(3, 278)
        Me.TreeViewOptions.Name = "TreeViewOptions"
        Me.TreeViewOptions.Size = New System.Drawing.Size(255, 369)
        Me.TreeViewOptions.TabIndex = 49
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel29.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel29.Controls.Add(Me.Label28)
        Me.Panel29.Location = New System.Drawing.Point(-1, 1)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(257, 25)
        Me.Panel29.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(186, 18)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Menu List"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeViewMenu
        '
        Me.TreeViewMenu.Location = New System.Drawing.Point(1, 28)
        Me.TreeViewMenu.Name = "TreeViewMenu"
        Me.TreeViewMenu.Size = New System.Drawing.Size(255, 219)
        Me.TreeViewMenu.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbMenuCode)
        Me.GroupBox2.Controls.Add(Me.txtMenuSelected)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.btnSetSipDefault)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbMenu)
        Me.GroupBox2.Location = New System.Drawing.Point(274, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 76)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'txtMenuSelected
        '
        Me.txtMenuSelected.Location = New System.Drawing.Point(100, 38)
        Me.txtMenuSelected.Name = "txtMenuSelected"
        Me.txtMenuSelected.Size = New System.Drawing.Size(194, 20)
        Me.txtMenuSelected.TabIndex = 2
        Me.txtMenuSelected.Tag = "SNSNSNSXX.dtRtOpGr75103@"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Menu Informations"
        '
        'btnSetSipDefault
        '
        Me.btnSetSipDefault.Image = My.Resources.Resources.Search
        Me.btnSetSipDefault.Location = New System.Drawing.Point(291, 36)
        Me.btnSetSipDefault.Name = "btnSetSipDefault"
        Me.btnSetSipDefault.Size = New System.Drawing.Size(20, 22)
        Me.btnSetSipDefault.TabIndex = 2
        Me.btnSetSipDefault.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnSetSipDefault.UseVisualStyleBackColor = True
        Me.btnSetSipDefault.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Menu Name:"
        '
        'txtIdDC
        '
        Me.txtIdDC.Location = New System.Drawing.Point(103, 25)
        Me.txtIdDC.Name = "txtIdDC"
        Me.txtIdDC.Size = New System.Drawing.Size(197, 20)
        Me.txtIdDC.TabIndex = 2
        Me.txtIdDC.TabStop = False
        Me.txtIdDC.Tag = "SNSNSNSXX.dtRtMSze75104@iddc"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.cmbOptionName)
        Me.GroupBox3.Controls.Add(Me.cmbOptionID)
        Me.GroupBox3.Controls.Add(Me.txtForeColor)
        Me.GroupBox3.Controls.Add(Me.txtBackColor)
        Me.GroupBox3.Controls.Add(Me.chkMenuID)
        Me.GroupBox3.Controls.Add(Me.btnForeColor)
        Me.GroupBox3.Controls.Add(Me.btnBackColor)
        Me.GroupBox3.Controls.Add(Me.shpForeColor)
        Me.GroupBox3.Controls.Add(Me.shpBackColor)
        Me.GroupBox3.Controls.Add(Me.chkEnabledMenu)
        Me.GroupBox3.Controls.Add(Me.chkMenuOfers)
        Me.GroupBox3.Controls.Add(Me.chkMenuIngredients)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cmbImageId)
        Me.GroupBox3.Controls.Add(Me.txtDescripcion)
        Me.GroupBox3.Controls.Add(Me.txtOptionID)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblGrouping)
        Me.GroupBox3.Location = New System.Drawing.Point(274, 132)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(321, 214)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Option Details"
        '
        'txtForeColor
        '
        Me.txtForeColor.Location = New System.Drawing.Point(249, 138)
        Me.txtForeColor.Name = "txtForeColor"
        Me.txtForeColor.Size = New System.Drawing.Size(39, 20)
        Me.txtForeColor.TabIndex = 242
        Me.txtForeColor.Tag = "SNSNSNSXX.dtRtOpGr75103@fclor"
        '
        'txtBackColor
        '
        Me.txtBackColor.Location = New System.Drawing.Point(204, 140)
        Me.txtBackColor.Name = "txtBackColor"
        Me.txtBackColor.Size = New System.Drawing.Size(41, 20)
        Me.txtBackColor.TabIndex = 241
        Me.txtBackColor.Tag = "SNSNSNSXX.dtRtOpGr75103@bclor"
        '
        'chkMenuID
        '
        Me.chkMenuID.AutoSize = True
        Me.chkMenuID.Location = New System.Drawing.Point(204, 111)
        Me.chkMenuID.Name = "chkMenuID"
        Me.chkMenuID.Size = New System.Drawing.Size(65, 17)
        Me.chkMenuID.TabIndex = 240
        Me.chkMenuID.Tag = "BNSNSNSXX.dtRtOpGr75103@idmnu"
        Me.chkMenuID.Text = "Enabled"
        Me.chkMenuID.UseVisualStyleBackColor = True
        '
        'cmbMenu
        '
        Me.cmbMenu.FormattingEnabled = True
        Me.cmbMenu.Location = New System.Drawing.Point(107, 10)
        Me.cmbMenu.Name = "cmbMenu"
        Me.cmbMenu.Size = New System.Drawing.Size(85, 21)
        Me.cmbMenu.TabIndex = 239
        Me.cmbMenu.Tag = "SNSNSNSXX.dtRtOpGr75103@GRP"
        '
        'btnForeColor
        '
        Me.btnForeColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnForeColor.Location = New System.Drawing.Point(144, 138)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.Size = New System.Drawing.Size(42, 22)
        Me.btnForeColor.TabIndex = 238
        Me.btnForeColor.Text = "..."
        Me.btnForeColor.UseVisualStyleBackColor = True
        '
        'btnBackColor
        '
        Me.btnBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackColor.Location = New System.Drawing.Point(144, 110)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(42, 22)
        Me.btnBackColor.TabIndex = 237
        Me.btnBackColor.Text = "..."
        Me.btnBackColor.UseVisualStyleBackColor = True
        '
        'shpForeColor
        '
        Me.shpForeColor.BackColor = System.Drawing.SystemColors.Window
        Me.shpForeColor.Location = New System.Drawing.Point(104, 138)
        Me.shpForeColor.Name = "shpForeColor"
        Me.shpForeColor.Size = New System.Drawing.Size(34, 20)
        Me.shpForeColor.TabIndex = 236
        Me.shpForeColor.Tag = "SNSNSNSXX.dtRtOpGr75103@"
        Me.shpForeColor.Text = "          "
        '
        'shpBackColor
        '
        Me.shpBackColor.BackColor = System.Drawing.SystemColors.Window
        Me.shpBackColor.Location = New System.Drawing.Point(104, 112)
        Me.shpBackColor.Name = "shpBackColor"
        Me.shpBackColor.Size = New System.Drawing.Size(34, 20)
        Me.shpBackColor.TabIndex = 235
        Me.shpBackColor.Tag = "SNSNSNSXX.dtRtOpGr75103@"
        Me.shpBackColor.Text = "          "
        '
        'chkEnabledMenu
        '
        Me.chkEnabledMenu.AutoSize = True
        Me.chkEnabledMenu.Location = New System.Drawing.Point(172, 176)
        Me.chkEnabledMenu.Name = "chkEnabledMenu"
        Me.chkEnabledMenu.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabledMenu.TabIndex = 234
        Me.chkEnabledMenu.Tag = "BNSNSNSXX.dtRtOpGr75103@MnuGrVsbld"
        Me.chkEnabledMenu.Text = "Enabled"
        Me.chkEnabledMenu.UseVisualStyleBackColor = True
        '
        'chkMenuOfers
        '
        Me.chkMenuOfers.AutoSize = True
        Me.chkMenuOfers.Location = New System.Drawing.Point(79, 176)
        Me.chkMenuOfers.Name = "chkMenuOfers"
        Me.chkMenuOfers.Size = New System.Drawing.Size(87, 17)
        Me.chkMenuOfers.TabIndex = 233
        Me.chkMenuOfers.Tag = "BNSNSNSXX.dtRtOpGr75103@ofrs"
        Me.chkMenuOfers.Text = "Special Offer"
        Me.chkMenuOfers.UseVisualStyleBackColor = True
        '
        'chkMenuIngredients
        '
        Me.chkMenuIngredients.AutoSize = True
        Me.chkMenuIngredients.Location = New System.Drawing.Point(8, 176)
        Me.chkMenuIngredients.Name = "chkMenuIngredients"
        Me.chkMenuIngredients.Size = New System.Drawing.Size(65, 17)
        Me.chkMenuIngredients.TabIndex = 232
        Me.chkMenuIngredients.Tag = "BNSNSNSXX.dtRtOpGr75103@Ingdt"
        Me.chkMenuIngredients.Text = "Topping"
        Me.chkMenuIngredients.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 229
        Me.Label4.Text = "Button Forecolor :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 13)
        Me.Label8.TabIndex = 228
        Me.Label8.Text = "Button Backcolor:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 227
        Me.Label3.Text = "Image ID :"
        '
        'cmbImageId
        '
        Me.cmbImageId.FormattingEnabled = True
        Me.cmbImageId.Location = New System.Drawing.Point(101, 81)
        Me.cmbImageId.Name = "cmbImageId"
        Me.cmbImageId.Size = New System.Drawing.Size(85, 21)
        Me.cmbImageId.TabIndex = 9
        Me.cmbImageId.Tag = "INSNSNSXX.dtRtOpGr75103@ImgIdx"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(101, 55)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(201, 20)
        Me.txtDescripcion.TabIndex = 12
        Me.txtDescripcion.Tag = "SNSNSNSXX.dtRtOpGr75103@dsc"
        '
        'txtOptionID
        '
        Me.txtOptionID.Location = New System.Drawing.Point(101, 29)
        Me.txtOptionID.Name = "txtOptionID"
        Me.txtOptionID.Size = New System.Drawing.Size(199, 20)
        Me.txtOptionID.TabIndex = 11
        Me.txtOptionID.Tag = "SNSPSNSXX.dtRtOpGr75103@KeyOpt"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 226
        Me.Label7.Text = "Description :"
        '
        'lblGrouping
        '
        Me.lblGrouping.AutoSize = True
        Me.lblGrouping.Location = New System.Drawing.Point(7, 29)
        Me.lblGrouping.Name = "lblGrouping"
        Me.lblGrouping.Size = New System.Drawing.Size(55, 13)
        Me.lblGrouping.TabIndex = 15
        Me.lblGrouping.Text = "Option ID:"
        '
        'txtRelatedToName
        '
        Me.txtRelatedToName.Location = New System.Drawing.Point(103, 55)
        Me.txtRelatedToName.Name = "txtRelatedToName"
        Me.txtRelatedToName.Size = New System.Drawing.Size(197, 20)
        Me.txtRelatedToName.TabIndex = 10
        Me.txtRelatedToName.Tag = "SNSNSNSXX.dtRtMSze75104@RltedNm"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.dgrdCategoryItems)
        Me.GroupBox13.Location = New System.Drawing.Point(9, 124)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(302, 210)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Category List:"
        '
        'dgrdCategoryItems
        '
        Me.dgrdCategoryItems.AllowSorting = False
        Me.dgrdCategoryItems.DataMember = ""
        Me.dgrdCategoryItems.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdCategoryItems.Location = New System.Drawing.Point(6, 19)
        Me.dgrdCategoryItems.Name = "dgrdCategoryItems"
        Me.dgrdCategoryItems.ReadOnly = True
        Me.dgrdCategoryItems.Size = New System.Drawing.Size(290, 186)
        Me.dgrdCategoryItems.TabIndex = 325
        Me.dgrdCategoryItems.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label9)
        Me.GroupBox15.Controls.Add(Me.GroupBox13)
        Me.GroupBox15.Controls.Add(Me.cmdCategoryType)
        Me.GroupBox15.Controls.Add(Me.Label6)
        Me.GroupBox15.Controls.Add(Me.txtRelatedToName)
        Me.GroupBox15.Controls.Add(Me.Label14)
        Me.GroupBox15.Controls.Add(Me.txtIdDC)
        Me.GroupBox15.Location = New System.Drawing.Point(274, 352)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(321, 353)
        Me.GroupBox15.TabIndex = 13
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Category Details"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 89)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 232
        Me.Label9.Text = "Category Type :"
        '
        'cmdCategoryType
        '
        Me.cmdCategoryType.FormattingEnabled = True
        Me.cmdCategoryType.Location = New System.Drawing.Point(103, 81)
        Me.cmdCategoryType.Name = "cmdCategoryType"
        Me.cmdCategoryType.Size = New System.Drawing.Size(197, 21)
        Me.cmdCategoryType.TabIndex = 15
        Me.cmdCategoryType.Tag = "SNSNSNSXX.dtRtMSze75104@NtfTp"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 231
        Me.Label6.Text = "Category Name :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 13)
        Me.Label14.TabIndex = 227
        Me.Label14.Text = "Category ID:"
        '
        'cmbMenuCode
        '
        Me.cmbMenuCode.FormattingEnabled = True
        Me.cmbMenuCode.Location = New System.Drawing.Point(198, 10)
        Me.cmbMenuCode.Name = "cmbMenuCode"
        Me.cmbMenuCode.Size = New System.Drawing.Size(85, 21)
        Me.cmbMenuCode.TabIndex = 243
        Me.cmbMenuCode.Tag = "SNSNSNSXX.dtRtOpGr75103@GRP"
        '
        'cmbOptionName
        '
        Me.cmbOptionName.FormattingEnabled = True
        Me.cmbOptionName.Location = New System.Drawing.Point(235, 176)
        Me.cmbOptionName.Name = "cmbOptionName"
        Me.cmbOptionName.Size = New System.Drawing.Size(85, 21)
        Me.cmbOptionName.TabIndex = 245
        Me.cmbOptionName.Tag = "SNSNSNSXX.dtRtOpGr75103@GRP"
        '
        'cmbOptionID
        '
        Me.cmbOptionID.FormattingEnabled = True
        Me.cmbOptionID.Location = New System.Drawing.Point(226, 84)
        Me.cmbOptionID.Name = "cmbOptionID"
        Me.cmbOptionID.Size = New System.Drawing.Size(85, 21)
        Me.cmbOptionID.TabIndex = 244
        Me.cmbOptionID.Tag = "SNSNSNSXX.dtRtOpGr75103@GRP"
        '
        'frmMenuOptRest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(606, 739)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMenuOptRest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - Menu Options"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.dgrdCategoryItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SipAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents tstbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpRemindDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TreeViewOptions As System.Windows.Forms.TreeView
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TreeViewMenu As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMenuSelected As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSetSipDefault As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIdDC As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtForeColor As System.Windows.Forms.TextBox
    Friend WithEvents txtBackColor As System.Windows.Forms.TextBox
    Friend WithEvents chkMenuID As System.Windows.Forms.CheckBox
    Friend WithEvents cmbMenu As System.Windows.Forms.ComboBox
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents shpForeColor As System.Windows.Forms.Label
    Friend WithEvents shpBackColor As System.Windows.Forms.Label
    Friend WithEvents chkEnabledMenu As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuOfers As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuIngredients As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbImageId As System.Windows.Forms.ComboBox
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents txtOptionID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblGrouping As System.Windows.Forms.Label
    Friend WithEvents txtRelatedToName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents dgrdCategoryItems As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdCategoryType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmbMenuCode As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOptionName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOptionID As System.Windows.Forms.ComboBox
End Class
