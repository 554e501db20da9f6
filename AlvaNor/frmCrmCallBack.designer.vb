Partial Class frmCrmCallBack
    Inherits System.Windows.Forms.Form

     'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrmCallBack))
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
        Me.TreeViewCallBack = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSetSipDefault = New System.Windows.Forms.Button
        Me.txtIdDC = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbRelatedTo = New System.Windows.Forms.ComboBox
        Me.txtRelatedToName = New System.Windows.Forms.TextBox
        Me.txtContactPhone = New System.Windows.Forms.TextBox
        Me.txtRelatedToContactName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblGrouping = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.cmdSendNotification = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtOwnerTask = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpRemindDate = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 523)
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
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SipAccountToolStripMenuItem
        '
        Me.SipAccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CancelToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.SipAccountToolStripMenuItem.Name = "SipAccountToolStripMenuItem"
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SipAccountToolStripMenuItem.Text = "Call Back"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(117, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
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
        Me.tstbNew.Size = New System.Drawing.Size(48, 22)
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
        Me.tstbEdit.Size = New System.Drawing.Size(45, 22)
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
        Me.tstbCancel.Size = New System.Drawing.Size(59, 22)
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
        Me.tstbDelete.Size = New System.Drawing.Size(58, 22)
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
        Me.Panel1.Controls.Add(Me.TreeViewCallBack)
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(263, 470)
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
        Me.Label28.Text = "Call Back"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeViewCallBack
        '
        Me.TreeViewCallBack.Location = New System.Drawing.Point(1, 28)
        Me.TreeViewCallBack.Name = "TreeViewCallBack"
        Me.TreeViewCallBack.Size = New System.Drawing.Size(255, 435)
        Me.TreeViewCallBack.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSubject)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtNote)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.btnSetSipDefault)
        Me.GroupBox2.Controls.Add(Me.txtIdDC)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(274, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 118)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(100, 38)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(201, 20)
        Me.txtSubject.TabIndex = 2
        Me.txtSubject.Tag = "SNSNSNSXX.dtCrAtty60100@Sbjct"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Note:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(100, 64)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(201, 39)
        Me.txtNote.TabIndex = 3
        Me.txtNote.Tag = "SNSNSNSXX.dtCrAtty60100@Nte"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Call Back Informations"
        '
        'btnSetSipDefault
        '
        Me.btnSetSipDefault.Image = My.Resources.Resources.Search
        Me.btnSetSipDefault.Location = New System.Drawing.Point(236, 11)
        Me.btnSetSipDefault.Name = "btnSetSipDefault"
        Me.btnSetSipDefault.Size = New System.Drawing.Size(20, 22)
        Me.btnSetSipDefault.TabIndex = 2
        Me.btnSetSipDefault.Tag = "SNSNSNSXX.dtAgScty25100@"
        Me.btnSetSipDefault.UseVisualStyleBackColor = True
        Me.btnSetSipDefault.Visible = False
        '
        'txtIdDC
        '
        Me.txtIdDC.Location = New System.Drawing.Point(9, 92)
        Me.txtIdDC.Name = "txtIdDC"
        Me.txtIdDC.Size = New System.Drawing.Size(44, 20)
        Me.txtIdDC.TabIndex = 2
        Me.txtIdDC.TabStop = False
        Me.txtIdDC.Tag = "SNSPSNSXX.dtCrAtty60100@iddc"
        Me.txtIdDC.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Subject:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.cmbRelatedTo)
        Me.GroupBox3.Controls.Add(Me.txtRelatedToName)
        Me.GroupBox3.Controls.Add(Me.txtContactPhone)
        Me.GroupBox3.Controls.Add(Me.txtRelatedToContactName)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblGrouping)
        Me.GroupBox3.Location = New System.Drawing.Point(273, 299)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(321, 121)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Related To:"
        '
        'cmbRelatedTo
        '
        Me.cmbRelatedTo.FormattingEnabled = True
        Me.cmbRelatedTo.Location = New System.Drawing.Point(9, 31)
        Me.cmbRelatedTo.Name = "cmbRelatedTo"
        Me.cmbRelatedTo.Size = New System.Drawing.Size(85, 21)
        Me.cmbRelatedTo.TabIndex = 9
        Me.cmbRelatedTo.Tag = "SNSNSNSXX.dtCrAtty60100@tpRlted"
        '
        'txtRelatedToName
        '
        Me.txtRelatedToName.Location = New System.Drawing.Point(103, 32)
        Me.txtRelatedToName.Name = "txtRelatedToName"
        Me.txtRelatedToName.Size = New System.Drawing.Size(199, 20)
        Me.txtRelatedToName.TabIndex = 10
        Me.txtRelatedToName.Tag = "SNSNSNSXX.dtCrAtty60100@RltedNm"
        '
        'txtContactPhone
        '
        Me.txtContactPhone.Location = New System.Drawing.Point(103, 84)
        Me.txtContactPhone.Name = "txtContactPhone"
        Me.txtContactPhone.Size = New System.Drawing.Size(118, 20)
        Me.txtContactPhone.TabIndex = 12
        Me.txtContactPhone.Tag = "SNSNSNSXX.dtCrAtty60100@ph"
        '
        'txtRelatedToContactName
        '
        Me.txtRelatedToContactName.Location = New System.Drawing.Point(103, 58)
        Me.txtRelatedToContactName.Name = "txtRelatedToContactName"
        Me.txtRelatedToContactName.Size = New System.Drawing.Size(199, 20)
        Me.txtRelatedToContactName.TabIndex = 11
        Me.txtRelatedToContactName.Tag = "SNSNSNSXX.dtCrAtty60100@nm"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 226
        Me.Label7.Text = "Contact Phone :"
        '
        'lblGrouping
        '
        Me.lblGrouping.AutoSize = True
        Me.lblGrouping.Location = New System.Drawing.Point(9, 58)
        Me.lblGrouping.Name = "lblGrouping"
        Me.lblGrouping.Size = New System.Drawing.Size(81, 13)
        Me.lblGrouping.TabIndex = 15
        Me.lblGrouping.Text = "Contact Name :"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cmbStatus)
        Me.GroupBox13.Controls.Add(Me.Label35)
        Me.GroupBox13.Location = New System.Drawing.Point(271, 241)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(323, 52)
        Me.GroupBox13.TabIndex = 6
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Status :"
        '
        'cmbStatus
        '
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(105, 17)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(199, 21)
        Me.cmbStatus.TabIndex = 7
        Me.cmbStatus.Tag = "SNSNSNSXX.dtCrAtty60100@sttus"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Status :"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.cmdSendNotification)
        Me.GroupBox15.Controls.Add(Me.Label6)
        Me.GroupBox15.Controls.Add(Me.Label14)
        Me.GroupBox15.Controls.Add(Me.txtOwnerTask)
        Me.GroupBox15.Location = New System.Drawing.Point(275, 429)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(319, 92)
        Me.GroupBox15.TabIndex = 13
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Owner Informations"
        '
        'cmdSendNotification
        '
        Me.cmdSendNotification.FormattingEnabled = True
        Me.cmdSendNotification.Location = New System.Drawing.Point(103, 55)
        Me.cmdSendNotification.Name = "cmdSendNotification"
        Me.cmdSendNotification.Size = New System.Drawing.Size(197, 21)
        Me.cmdSendNotification.TabIndex = 15
        Me.cmdSendNotification.Tag = "SNSNSNSXX.dtCrAtty60100@NtfTp"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 231
        Me.Label6.Text = "Send Notification :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 13)
        Me.Label14.TabIndex = 227
        Me.Label14.Text = "Assigned To :"
        '
        'txtOwnerTask
        '
        Me.txtOwnerTask.FormattingEnabled = True
        Me.txtOwnerTask.Location = New System.Drawing.Point(103, 28)
        Me.txtOwnerTask.Name = "txtOwnerTask"
        Me.txtOwnerTask.Size = New System.Drawing.Size(197, 21)
        Me.txtOwnerTask.TabIndex = 14
        Me.txtOwnerTask.Tag = "SNSNSNSXX.dtCrAtty60100@slsmn"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpRemindDate)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(271, 174)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 63)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Remind At :"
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
        'frmCrmCallBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(606, 545)
        Me.Controls.Add(Me.GroupBox1)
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
        Me.Name = "frmCrmCallBack"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - Call-Backs"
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
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
