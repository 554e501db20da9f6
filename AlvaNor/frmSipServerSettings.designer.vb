Partial Class frmSipServerSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSipServerSettings))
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
        Me.twSipAccount = New System.Windows.Forms.TreeView
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPageDomain = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.btnSelectPathRec = New System.Windows.Forms.Button
        Me.txtCallRecordPath = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.txtRtpPort = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.txtSipPort = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtDomainName = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.chkUseGeneralSipProxy = New System.Windows.Forms.CheckBox
        Me.chkCheckRegisterToProxy = New System.Windows.Forms.CheckBox
        Me.txtEditOutBoundProxy = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtEditSIPProxy = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkAnswerMachineOn = New System.Windows.Forms.CheckBox
        Me.chkHangupOnDisconnect = New System.Windows.Forms.CheckBox
        Me.txtTotalLines = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTotalRingsToHangupOutb = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkEnabledHangupByRings = New System.Windows.Forms.CheckBox
        Me.chkPbxEnabled = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnNewDialPlan = New System.Windows.Forms.Button
        Me.btnEditDialPlan = New System.Windows.Forms.Button
        Me.txtDialPlan = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSetSipDefault = New System.Windows.Forms.Button
        Me.txtSipAccount = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.chkEnabledFailOver = New System.Windows.Forms.CheckBox
        Me.cmbDomainBackup = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.chkUseGeneralDisplayName = New System.Windows.Forms.CheckBox
        Me.chkUseGeneralSipInfo = New System.Windows.Forms.CheckBox
        Me.txtAuthenticateID = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtEditDisplayName = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtEditLoginPwd = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtEditLoginId = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtEditLoginPwdPre = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTotalLinesPre = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtEditLoginIdPre = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtEditLoginPwdBro = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtTotalLinesBro = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEditLoginIdBro = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtEditLoginPwdAcd = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtTotalLinesAcd = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtEditLoginIdAcd = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkAnswerModeOn = New System.Windows.Forms.CheckBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.txtCallMessagePath = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtEdPlayBackFile = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtRepeatmsg = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDeletemsg = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNextmsg = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPlaymsg = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPickupMessages = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.SliderMicVol = New System.Windows.Forms.TrackBar
        Me.Label27 = New System.Windows.Forms.Label
        Me.SliderSpkVol = New System.Windows.Forms.TrackBar
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.chkCheckDisturb = New System.Windows.Forms.CheckBox
        Me.chkCheckMicBoost = New System.Windows.Forms.CheckBox
        Me.chkCheckAGC = New System.Windows.Forms.CheckBox
        Me.chkCheckEchoCancel = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkCheckG711U = New System.Windows.Forms.CheckBox
        Me.chkCheckG711A = New System.Windows.Forms.CheckBox
        Me.chkCheckiLBC = New System.Windows.Forms.CheckBox
        Me.chkCheckGSM610 = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkShowIncCallsPopupIfBusy = New System.Windows.Forms.CheckBox
        Me.optDisalowMultipleCallsActions3 = New System.Windows.Forms.RadioButton
        Me.txtForwardOnBusyAgentsTo = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.optDisalowMultipleCallsActions2 = New System.Windows.Forms.RadioButton
        Me.optDisalowMultipleCallsActions = New System.Windows.Forms.RadioButton
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkDisalowMultipleCallsInbound = New System.Windows.Forms.CheckBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.dgrdSipUsers = New System.Windows.Forms.DataGrid
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.btnNewSipUser = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.chkUseFilter = New System.Windows.Forms.CheckBox
        Me.chkAutoSearch = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbSearchParams = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPageDomain.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.dgrdSipUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 544)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(889, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SipAccountToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(889, 24)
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
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.SipAccountToolStripMenuItem.Text = "SIP Domain"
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
        Me.tstGeneral.Size = New System.Drawing.Size(889, 25)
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
        Me.Panel1.Controls.Add(Me.twSipAccount)
        Me.Panel1.Location = New System.Drawing.Point(2, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 491)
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
        Me.Panel29.Size = New System.Drawing.Size(178, 25)
        Me.Panel29.TabIndex = 48
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(4, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(163, 18)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Domain Server"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'twSipAccount
        '
        Me.twSipAccount.Location = New System.Drawing.Point(1, 28)
        Me.twSipAccount.Name = "twSipAccount"
        Me.twSipAccount.Size = New System.Drawing.Size(176, 456)
        Me.twSipAccount.TabIndex = 3
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPageDomain)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Location = New System.Drawing.Point(188, 50)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(701, 491)
        Me.TabControl3.TabIndex = 22
        '
        'TabPageDomain
        '
        Me.TabPageDomain.Controls.Add(Me.GroupBox9)
        Me.TabPageDomain.Controls.Add(Me.GroupBox3)
        Me.TabPageDomain.Controls.Add(Me.GroupBox2)
        Me.TabPageDomain.Controls.Add(Me.GroupBox1)
        Me.TabPageDomain.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDomain.Name = "TabPageDomain"
        Me.TabPageDomain.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDomain.Size = New System.Drawing.Size(693, 465)
        Me.TabPageDomain.TabIndex = 1
        Me.TabPageDomain.Text = "Domain Server"
        Me.TabPageDomain.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnSelectPathRec)
        Me.GroupBox9.Controls.Add(Me.txtCallRecordPath)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Location = New System.Drawing.Point(297, 346)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(384, 80)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Recording Path"
        '
        'btnSelectPathRec
        '
        Me.btnSelectPathRec.Image = My.Resources.Resources.Folder_tree
        Me.btnSelectPathRec.Location = New System.Drawing.Point(343, 30)
        Me.btnSelectPathRec.Name = "btnSelectPathRec"
        Me.btnSelectPathRec.Size = New System.Drawing.Size(20, 23)
        Me.btnSelectPathRec.TabIndex = 16
        Me.btnSelectPathRec.Tag = "SNSNSNSXX.dtSpSrvr92101@"
        Me.btnSelectPathRec.UseVisualStyleBackColor = True
        '
        'txtCallRecordPath
        '
        Me.txtCallRecordPath.Location = New System.Drawing.Point(39, 31)
        Me.txtCallRecordPath.Name = "txtCallRecordPath"
        Me.txtCallRecordPath.Size = New System.Drawing.Size(298, 20)
        Me.txtCallRecordPath.TabIndex = 12
        Me.txtCallRecordPath.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 35)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Path:"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.GroupBox15)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 404)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Server Rules"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txtRtpPort)
        Me.GroupBox15.Controls.Add(Me.Label41)
        Me.GroupBox15.Controls.Add(Me.txtSipPort)
        Me.GroupBox15.Controls.Add(Me.Label40)
        Me.GroupBox15.Controls.Add(Me.txtDomainName)
        Me.GroupBox15.Controls.Add(Me.Label37)
        Me.GroupBox15.Controls.Add(Me.chkUseGeneralSipProxy)
        Me.GroupBox15.Controls.Add(Me.chkCheckRegisterToProxy)
        Me.GroupBox15.Controls.Add(Me.txtEditOutBoundProxy)
        Me.GroupBox15.Controls.Add(Me.Label33)
        Me.GroupBox15.Controls.Add(Me.txtEditSIPProxy)
        Me.GroupBox15.Controls.Add(Me.Label30)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 211)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(268, 168)
        Me.GroupBox15.TabIndex = 12
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Proxy:"
        '
        'txtRtpPort
        '
        Me.txtRtpPort.Location = New System.Drawing.Point(209, 103)
        Me.txtRtpPort.Name = "txtRtpPort"
        Me.txtRtpPort.Size = New System.Drawing.Size(51, 20)
        Me.txtRtpPort.TabIndex = 37
        Me.txtRtpPort.Tag = "INSNSNSXX.dtSpSrvr92101@rptPrt"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(150, 106)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 13)
        Me.Label41.TabIndex = 36
        Me.Label41.Text = "RPT Port:"
        '
        'txtSipPort
        '
        Me.txtSipPort.Location = New System.Drawing.Point(97, 103)
        Me.txtSipPort.Name = "txtSipPort"
        Me.txtSipPort.Size = New System.Drawing.Size(51, 20)
        Me.txtSipPort.TabIndex = 35
        Me.txtSipPort.Tag = "INSNSNSXX.dtSpSrvr92101@SpPrt"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(5, 106)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 34
        Me.Label40.Text = "SIP Port:"
        '
        'txtDomainName
        '
        Me.txtDomainName.Location = New System.Drawing.Point(97, 77)
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.Size = New System.Drawing.Size(163, 20)
        Me.txtDomainName.TabIndex = 33
        Me.txtDomainName.Tag = "SNSNSNSXX.dtSpSrvr92101@Locdom"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(5, 80)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(77, 13)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "Domain Name:"
        '
        'chkUseGeneralSipProxy
        '
        Me.chkUseGeneralSipProxy.AutoSize = True
        Me.chkUseGeneralSipProxy.Location = New System.Drawing.Point(129, 137)
        Me.chkUseGeneralSipProxy.Name = "chkUseGeneralSipProxy"
        Me.chkUseGeneralSipProxy.Size = New System.Drawing.Size(132, 17)
        Me.chkUseGeneralSipProxy.TabIndex = 31
        Me.chkUseGeneralSipProxy.Tag = "BNSNSNSXX.dtSpSrvr92101@OnGrlvopSpPxy"
        Me.chkUseGeneralSipProxy.Text = "All users use this proxy"
        Me.chkUseGeneralSipProxy.UseVisualStyleBackColor = True
        '
        'chkCheckRegisterToProxy
        '
        Me.chkCheckRegisterToProxy.AutoSize = True
        Me.chkCheckRegisterToProxy.Location = New System.Drawing.Point(9, 137)
        Me.chkCheckRegisterToProxy.Name = "chkCheckRegisterToProxy"
        Me.chkCheckRegisterToProxy.Size = New System.Drawing.Size(105, 17)
        Me.chkCheckRegisterToProxy.TabIndex = 29
        Me.chkCheckRegisterToProxy.Tag = "BNSNSNSXX.dtSpSrvr92101@OnRgstrSipPxy"
        Me.chkCheckRegisterToProxy.Text = "Register to proxy"
        Me.chkCheckRegisterToProxy.UseVisualStyleBackColor = True
        '
        'txtEditOutBoundProxy
        '
        Me.txtEditOutBoundProxy.Location = New System.Drawing.Point(97, 51)
        Me.txtEditOutBoundProxy.Name = "txtEditOutBoundProxy"
        Me.txtEditOutBoundProxy.Size = New System.Drawing.Size(163, 20)
        Me.txtEditOutBoundProxy.TabIndex = 28
        Me.txtEditOutBoundProxy.Tag = "SNSNSNSXX.dtSpSrvr92101@vopSpOPxy"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 51)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(86, 13)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "Outbound Proxy:"
        '
        'txtEditSIPProxy
        '
        Me.txtEditSIPProxy.Location = New System.Drawing.Point(97, 25)
        Me.txtEditSIPProxy.Name = "txtEditSIPProxy"
        Me.txtEditSIPProxy.Size = New System.Drawing.Size(163, 20)
        Me.txtEditSIPProxy.TabIndex = 26
        Me.txtEditSIPProxy.Tag = "SNSNSNSXX.dtSpSrvr92101@vopSpPxy"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 25
        Me.Label30.Text = "Proxy Server:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkAnswerMachineOn)
        Me.Panel2.Controls.Add(Me.chkHangupOnDisconnect)
        Me.Panel2.Controls.Add(Me.txtTotalLines)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txtTotalRingsToHangupOutb)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.chkEnabledHangupByRings)
        Me.Panel2.Controls.Add(Me.chkPbxEnabled)
        Me.Panel2.Location = New System.Drawing.Point(9, 90)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(265, 109)
        Me.Panel2.TabIndex = 11
        '
        'chkAnswerMachineOn
        '
        Me.chkAnswerMachineOn.AutoSize = True
        Me.chkAnswerMachineOn.Location = New System.Drawing.Point(11, 84)
        Me.chkAnswerMachineOn.Name = "chkAnswerMachineOn"
        Me.chkAnswerMachineOn.Size = New System.Drawing.Size(134, 17)
        Me.chkAnswerMachineOn.TabIndex = 12
        Me.chkAnswerMachineOn.Tag = "BNSNSNSXX.dtSpSrvr92101@AnsMshOn"
        Me.chkAnswerMachineOn.Text = "Enable auto answering"
        Me.chkAnswerMachineOn.UseVisualStyleBackColor = True
        '
        'chkHangupOnDisconnect
        '
        Me.chkHangupOnDisconnect.AutoSize = True
        Me.chkHangupOnDisconnect.Location = New System.Drawing.Point(11, 61)
        Me.chkHangupOnDisconnect.Name = "chkHangupOnDisconnect"
        Me.chkHangupOnDisconnect.Size = New System.Drawing.Size(174, 17)
        Me.chkHangupOnDisconnect.TabIndex = 9
        Me.chkHangupOnDisconnect.Tag = "BNSNSNSXX.dtSpSrvr92101@OnHgupDiscnnt"
        Me.chkHangupOnDisconnect.Text = "Hangup, if line is disconnected "
        Me.chkHangupOnDisconnect.UseVisualStyleBackColor = True
        '
        'txtTotalLines
        '
        Me.txtTotalLines.Location = New System.Drawing.Point(157, 8)
        Me.txtTotalLines.Name = "txtTotalLines"
        Me.txtTotalLines.Size = New System.Drawing.Size(59, 20)
        Me.txtTotalLines.TabIndex = 8
        Me.txtTotalLines.Tag = "SNSNSNSXX.dtSpSrvr92101@TtGrlLn"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(121, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Lines:"
        '
        'txtTotalRingsToHangupOutb
        '
        Me.txtTotalRingsToHangupOutb.Location = New System.Drawing.Point(158, 35)
        Me.txtTotalRingsToHangupOutb.Name = "txtTotalRingsToHangupOutb"
        Me.txtTotalRingsToHangupOutb.Size = New System.Drawing.Size(20, 20)
        Me.txtTotalRingsToHangupOutb.TabIndex = 3
        Me.txtTotalRingsToHangupOutb.Tag = "SNSNSNSXX.dtSpSrvr92101@TtRngsToHngpOutss"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(179, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "rings"
        '
        'chkEnabledHangupByRings
        '
        Me.chkEnabledHangupByRings.AutoSize = True
        Me.chkEnabledHangupByRings.Location = New System.Drawing.Point(11, 35)
        Me.chkEnabledHangupByRings.Name = "chkEnabledHangupByRings"
        Me.chkEnabledHangupByRings.Size = New System.Drawing.Size(151, 17)
        Me.chkEnabledHangupByRings.TabIndex = 1
        Me.chkEnabledHangupByRings.Tag = "BNSNSNSXX.dtSpSrvr92101@OnHngpOutss"
        Me.chkEnabledHangupByRings.Text = "Hangup, if no answer after"
        Me.chkEnabledHangupByRings.UseVisualStyleBackColor = True
        '
        'chkPbxEnabled
        '
        Me.chkPbxEnabled.AutoSize = True
        Me.chkPbxEnabled.Location = New System.Drawing.Point(11, 9)
        Me.chkPbxEnabled.Name = "chkPbxEnabled"
        Me.chkPbxEnabled.Size = New System.Drawing.Size(92, 17)
        Me.chkPbxEnabled.TabIndex = 0
        Me.chkPbxEnabled.Tag = "BNSNSNSXX.dtSpSrvr92101@DlrPBx"
        Me.chkPbxEnabled.Text = "Enabled PBX "
        Me.chkPbxEnabled.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnNewDialPlan)
        Me.GroupBox5.Controls.Add(Me.btnEditDialPlan)
        Me.GroupBox5.Controls.Add(Me.txtDialPlan)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 25)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(268, 49)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Dial Plan:"
        '
        'btnNewDialPlan
        '
        Me.btnNewDialPlan.Image = My.Resources.Resources.Drop_cap
        Me.btnNewDialPlan.Location = New System.Drawing.Point(229, 16)
        Me.btnNewDialPlan.Name = "btnNewDialPlan"
        Me.btnNewDialPlan.Size = New System.Drawing.Size(20, 23)
        Me.btnNewDialPlan.TabIndex = 4
        Me.btnNewDialPlan.Tag = "SNSNSNSXX.dtSpSrvr92101@"
        Me.btnNewDialPlan.UseVisualStyleBackColor = True
        '
        'btnEditDialPlan
        '
        Me.btnEditDialPlan.Image = My.Resources.Resources.Draft
        Me.btnEditDialPlan.Location = New System.Drawing.Point(209, 16)
        Me.btnEditDialPlan.Name = "btnEditDialPlan"
        Me.btnEditDialPlan.Size = New System.Drawing.Size(20, 23)
        Me.btnEditDialPlan.TabIndex = 3
        Me.btnEditDialPlan.Tag = "SNSNSNSXX.dtSpSrvr92101@"
        Me.btnEditDialPlan.UseVisualStyleBackColor = True
        '
        'txtDialPlan
        '
        Me.txtDialPlan.Location = New System.Drawing.Point(6, 19)
        Me.txtDialPlan.Name = "txtDialPlan"
        Me.txtDialPlan.Size = New System.Drawing.Size(198, 20)
        Me.txtDialPlan.TabIndex = 2
        Me.txtDialPlan.Tag = "SNSNSNSXX.dtSpSrvr92101@"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSetSipDefault)
        Me.GroupBox2.Controls.Add(Me.txtSipAccount)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(285, 47)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        '
        'btnSetSipDefault
        '
        Me.btnSetSipDefault.Image = My.Resources.Resources.Accept
        Me.btnSetSipDefault.Location = New System.Drawing.Point(255, 17)
        Me.btnSetSipDefault.Name = "btnSetSipDefault"
        Me.btnSetSipDefault.Size = New System.Drawing.Size(20, 22)
        Me.btnSetSipDefault.TabIndex = 2
        Me.btnSetSipDefault.Tag = "SNSNSNSXX.dtSpSrvr92101@"
        Me.btnSetSipDefault.UseVisualStyleBackColor = True
        '
        'txtSipAccount
        '
        Me.txtSipAccount.Location = New System.Drawing.Point(90, 17)
        Me.txtSipAccount.Name = "txtSipAccount"
        Me.txtSipAccount.Size = New System.Drawing.Size(159, 20)
        Me.txtSipAccount.TabIndex = 1
        Me.txtSipAccount.Tag = "SNSPSNSXX.dtSpSrvr92101@AccNm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Domain Server:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox13)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(297, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 334)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Settings"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkEnabledFailOver)
        Me.GroupBox13.Controls.Add(Me.cmbDomainBackup)
        Me.GroupBox13.Controls.Add(Me.Label35)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(363, 79)
        Me.GroupBox13.TabIndex = 17
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Fail over:"
        '
        'chkEnabledFailOver
        '
        Me.chkEnabledFailOver.AutoSize = True
        Me.chkEnabledFailOver.Location = New System.Drawing.Point(95, 46)
        Me.chkEnabledFailOver.Name = "chkEnabledFailOver"
        Me.chkEnabledFailOver.Size = New System.Drawing.Size(105, 17)
        Me.chkEnabledFailOver.TabIndex = 32
        Me.chkEnabledFailOver.Tag = "BNSNSNSXX.dtSpSrvr92101@done"
        Me.chkEnabledFailOver.Text = "Enabled fail over"
        Me.chkEnabledFailOver.UseVisualStyleBackColor = True
        '
        'cmbDomainBackup
        '
        Me.cmbDomainBackup.FormattingEnabled = True
        Me.cmbDomainBackup.Location = New System.Drawing.Point(95, 19)
        Me.cmbDomainBackup.Name = "cmbDomainBackup"
        Me.cmbDomainBackup.Size = New System.Drawing.Size(158, 21)
        Me.cmbDomainBackup.TabIndex = 2
        Me.cmbDomainBackup.Tag = "SNSNSNSXX.dtSpSrvr92101@DomPrt"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(81, 13)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Backup Server:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(6, 101)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(367, 213)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.chkUseGeneralDisplayName)
        Me.TabPage10.Controls.Add(Me.chkUseGeneralSipInfo)
        Me.TabPage10.Controls.Add(Me.txtAuthenticateID)
        Me.TabPage10.Controls.Add(Me.Label32)
        Me.TabPage10.Controls.Add(Me.txtEditDisplayName)
        Me.TabPage10.Controls.Add(Me.Label34)
        Me.TabPage10.Controls.Add(Me.txtEditLoginPwd)
        Me.TabPage10.Controls.Add(Me.Label29)
        Me.TabPage10.Controls.Add(Me.txtEditLoginId)
        Me.TabPage10.Controls.Add(Me.Label31)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(359, 187)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "Sip Account"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'chkUseGeneralDisplayName
        '
        Me.chkUseGeneralDisplayName.AutoSize = True
        Me.chkUseGeneralDisplayName.Location = New System.Drawing.Point(145, 83)
        Me.chkUseGeneralDisplayName.Name = "chkUseGeneralDisplayName"
        Me.chkUseGeneralDisplayName.Size = New System.Drawing.Size(163, 17)
        Me.chkUseGeneralDisplayName.TabIndex = 29
        Me.chkUseGeneralDisplayName.Tag = "BNSNSNSXX.dtSpSrvr92101@OnDplyNmGrl"
        Me.chkUseGeneralDisplayName.Text = "All user use this display name"
        Me.chkUseGeneralDisplayName.UseVisualStyleBackColor = True
        '
        'chkUseGeneralSipInfo
        '
        Me.chkUseGeneralSipInfo.AutoSize = True
        Me.chkUseGeneralSipInfo.Location = New System.Drawing.Point(8, 83)
        Me.chkUseGeneralSipInfo.Name = "chkUseGeneralSipInfo"
        Me.chkUseGeneralSipInfo.Size = New System.Drawing.Size(129, 17)
        Me.chkUseGeneralSipInfo.TabIndex = 28
        Me.chkUseGeneralSipInfo.Tag = "BNSNSNSXX.dtSpSrvr92101@OnGrlUsrSip"
        Me.chkUseGeneralSipInfo.Text = "All users use this login"
        Me.chkUseGeneralSipInfo.UseVisualStyleBackColor = True
        '
        'txtAuthenticateID
        '
        Me.txtAuthenticateID.Location = New System.Drawing.Point(190, 48)
        Me.txtAuthenticateID.Name = "txtAuthenticateID"
        Me.txtAuthenticateID.Size = New System.Drawing.Size(62, 20)
        Me.txtAuthenticateID.TabIndex = 26
        Me.txtAuthenticateID.Tag = "SNSNSNSXX.dtSpSrvr92101@SingDetMonTp"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(142, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 13)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "Auth:"
        '
        'txtEditDisplayName
        '
        Me.txtEditDisplayName.Location = New System.Drawing.Point(190, 22)
        Me.txtEditDisplayName.Name = "txtEditDisplayName"
        Me.txtEditDisplayName.Size = New System.Drawing.Size(62, 20)
        Me.txtEditDisplayName.TabIndex = 22
        Me.txtEditDisplayName.Tag = "SNSNSNSXX.dtSpSrvr92101@DplyNm"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(142, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(44, 13)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "Display:"
        '
        'txtEditLoginPwd
        '
        Me.txtEditLoginPwd.Location = New System.Drawing.Point(65, 48)
        Me.txtEditLoginPwd.Name = "txtEditLoginPwd"
        Me.txtEditLoginPwd.Size = New System.Drawing.Size(62, 20)
        Me.txtEditLoginPwd.TabIndex = 20
        Me.txtEditLoginPwd.Tag = "SNSNSNSXX.dtSpSrvr92101@Pwd"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 51)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Password:"
        '
        'txtEditLoginId
        '
        Me.txtEditLoginId.Location = New System.Drawing.Point(65, 22)
        Me.txtEditLoginId.Name = "txtEditLoginId"
        Me.txtEditLoginId.Size = New System.Drawing.Size(62, 20)
        Me.txtEditLoginId.TabIndex = 16
        Me.txtEditLoginId.Tag = "SNSNSNSXX.dtSpSrvr92101@LgUsr"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 25)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "Login:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(359, 187)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Server Account"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Location = New System.Drawing.Point(4, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(355, 181)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(347, 155)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Auto Dialer"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtEditLoginPwdPre)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtTotalLinesPre)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.txtEditLoginIdPre)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Location = New System.Drawing.Point(-4, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(323, 115)
        Me.GroupBox6.TabIndex = 19
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Sip Settings"
        '
        'txtEditLoginPwdPre
        '
        Me.txtEditLoginPwdPre.Location = New System.Drawing.Point(67, 49)
        Me.txtEditLoginPwdPre.Name = "txtEditLoginPwdPre"
        Me.txtEditLoginPwdPre.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginPwdPre.TabIndex = 14
        Me.txtEditLoginPwdPre.Tag = "SNSNSNSXX.dtSpSrvr92101@Pwdpre"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Password:"
        '
        'txtTotalLinesPre
        '
        Me.txtTotalLinesPre.Location = New System.Drawing.Point(67, 75)
        Me.txtTotalLinesPre.Name = "txtTotalLinesPre"
        Me.txtTotalLinesPre.Size = New System.Drawing.Size(59, 20)
        Me.txtTotalLinesPre.TabIndex = 12
        Me.txtTotalLinesPre.Tag = "SNSNSNSXX.dtSpSrvr92101@TtGrlLnpre"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 78)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Lines:"
        '
        'txtEditLoginIdPre
        '
        Me.txtEditLoginIdPre.Location = New System.Drawing.Point(67, 23)
        Me.txtEditLoginIdPre.Name = "txtEditLoginIdPre"
        Me.txtEditLoginIdPre.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginIdPre.TabIndex = 10
        Me.txtEditLoginIdPre.Tag = "SNSNSNSXX.dtSpSrvr92101@LgUsrpre"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(7, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Login:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(347, 155)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Voice Broadcast"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtEditLoginPwdBro)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.txtTotalLinesBro)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.txtEditLoginIdBro)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Location = New System.Drawing.Point(-4, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(324, 116)
        Me.GroupBox7.TabIndex = 20
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Sip Settings"
        '
        'txtEditLoginPwdBro
        '
        Me.txtEditLoginPwdBro.Location = New System.Drawing.Point(67, 49)
        Me.txtEditLoginPwdBro.Name = "txtEditLoginPwdBro"
        Me.txtEditLoginPwdBro.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginPwdBro.TabIndex = 14
        Me.txtEditLoginPwdBro.Tag = "SNSNSNSXX.dtSpSrvr92101@PwdBro"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Password:"
        '
        'txtTotalLinesBro
        '
        Me.txtTotalLinesBro.Location = New System.Drawing.Point(67, 75)
        Me.txtTotalLinesBro.Name = "txtTotalLinesBro"
        Me.txtTotalLinesBro.Size = New System.Drawing.Size(59, 20)
        Me.txtTotalLinesBro.TabIndex = 12
        Me.txtTotalLinesBro.Tag = "SNSNSNSXX.dtSpSrvr92101@TtGrlLnBro"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 78)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Lines:"
        '
        'txtEditLoginIdBro
        '
        Me.txtEditLoginIdBro.Location = New System.Drawing.Point(67, 23)
        Me.txtEditLoginIdBro.Name = "txtEditLoginIdBro"
        Me.txtEditLoginIdBro.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginIdBro.TabIndex = 10
        Me.txtEditLoginIdBro.Tag = "SNSNSNSXX.dtSpSrvr92101@LgUsrBro"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Login:"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(347, 155)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Smart ACD"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtEditLoginPwdAcd)
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Controls.Add(Me.txtTotalLinesAcd)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.txtEditLoginIdAcd)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Location = New System.Drawing.Point(-4, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(324, 114)
        Me.GroupBox8.TabIndex = 20
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Sip Settings"
        '
        'txtEditLoginPwdAcd
        '
        Me.txtEditLoginPwdAcd.Location = New System.Drawing.Point(69, 45)
        Me.txtEditLoginPwdAcd.Name = "txtEditLoginPwdAcd"
        Me.txtEditLoginPwdAcd.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginPwdAcd.TabIndex = 14
        Me.txtEditLoginPwdAcd.Tag = "SNSNSNSXX.dtSpSrvr92101@PwdAcd"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Password:"
        '
        'txtTotalLinesAcd
        '
        Me.txtTotalLinesAcd.Location = New System.Drawing.Point(69, 71)
        Me.txtTotalLinesAcd.Name = "txtTotalLinesAcd"
        Me.txtTotalLinesAcd.Size = New System.Drawing.Size(59, 20)
        Me.txtTotalLinesAcd.TabIndex = 12
        Me.txtTotalLinesAcd.Tag = "SNSNSNSXX.dtSpSrvr92101@TtGrlLnAcd"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 13)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Lines:"
        '
        'txtEditLoginIdAcd
        '
        Me.txtEditLoginIdAcd.Location = New System.Drawing.Point(69, 19)
        Me.txtEditLoginIdAcd.Name = "txtEditLoginIdAcd"
        Me.txtEditLoginIdAcd.Size = New System.Drawing.Size(140, 20)
        Me.txtEditLoginIdAcd.TabIndex = 10
        Me.txtEditLoginIdAcd.Tag = "SNSNSNSXX.dtSpSrvr92101@LgUsrAcd"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Login:"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkAnswerModeOn)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.txtCallMessagePath)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.txtEdPlayBackFile)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.txtPickupMessages)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(359, 187)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Messages"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkAnswerModeOn
        '
        Me.chkAnswerModeOn.AutoSize = True
        Me.chkAnswerModeOn.Location = New System.Drawing.Point(6, 89)
        Me.chkAnswerModeOn.Name = "chkAnswerModeOn"
        Me.chkAnswerModeOn.Size = New System.Drawing.Size(105, 17)
        Me.chkAnswerModeOn.TabIndex = 24
        Me.chkAnswerModeOn.Tag = "BNSNSNSXX.dtSpSrvr92101@AnsOn"
        Me.chkAnswerModeOn.Text = "Answer Machine"
        Me.chkAnswerModeOn.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(267, 132)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(20, 23)
        Me.Button4.TabIndex = 23
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtCallMessagePath
        '
        Me.txtCallMessagePath.Location = New System.Drawing.Point(113, 132)
        Me.txtCallMessagePath.Name = "txtCallMessagePath"
        Me.txtCallMessagePath.Size = New System.Drawing.Size(152, 20)
        Me.txtCallMessagePath.TabIndex = 22
        Me.txtCallMessagePath.Tag = "SNSNSNSXX.dtSpSrvr92101@MsgRecPath"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1, 135)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 13)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = "Messages Path:"
        '
        'txtEdPlayBackFile
        '
        Me.txtEdPlayBackFile.Location = New System.Drawing.Point(113, 106)
        Me.txtEdPlayBackFile.Name = "txtEdPlayBackFile"
        Me.txtEdPlayBackFile.Size = New System.Drawing.Size(152, 20)
        Me.txtEdPlayBackFile.TabIndex = 20
        Me.txtEdPlayBackFile.Tag = "SNSNSNSXX.dtSpSrvr92101@FileWavPB"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(1, 109)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Welcome Messages:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtRepeatmsg)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtDeletemsg)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtNextmsg)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtPlaymsg)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 26)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(340, 55)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Messages"
        '
        'txtRepeatmsg
        '
        Me.txtRepeatmsg.Location = New System.Drawing.Point(287, 23)
        Me.txtRepeatmsg.Name = "txtRepeatmsg"
        Me.txtRepeatmsg.Size = New System.Drawing.Size(40, 20)
        Me.txtRepeatmsg.TabIndex = 16
        Me.txtRepeatmsg.Tag = "SNSNSNSXX.dtSpSrvr92101@msgRpt"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(245, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Repeat:"
        '
        'txtDeletemsg
        '
        Me.txtDeletemsg.Location = New System.Drawing.Point(199, 23)
        Me.txtDeletemsg.Name = "txtDeletemsg"
        Me.txtDeletemsg.Size = New System.Drawing.Size(40, 20)
        Me.txtDeletemsg.TabIndex = 14
        Me.txtDeletemsg.Tag = "SNSNSNSXX.dtSpSrvr92101@msgDlt"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(157, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Delete:"
        '
        'txtNextmsg
        '
        Me.txtNextmsg.Location = New System.Drawing.Point(111, 23)
        Me.txtNextmsg.Name = "txtNextmsg"
        Me.txtNextmsg.Size = New System.Drawing.Size(40, 20)
        Me.txtNextmsg.TabIndex = 12
        Me.txtNextmsg.Tag = "SNSNSNSXX.dtSpSrvr92101@msgNxt"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(80, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Next:"
        '
        'txtPlaymsg
        '
        Me.txtPlaymsg.Location = New System.Drawing.Point(34, 23)
        Me.txtPlaymsg.Name = "txtPlaymsg"
        Me.txtPlaymsg.Size = New System.Drawing.Size(40, 20)
        Me.txtPlaymsg.TabIndex = 10
        Me.txtPlaymsg.Tag = "SNSNSNSXX.dtSpSrvr92101@msgPly"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Play:"
        '
        'txtPickupMessages
        '
        Me.txtPickupMessages.Location = New System.Drawing.Point(133, 5)
        Me.txtPickupMessages.Name = "txtPickupMessages"
        Me.txtPickupMessages.Size = New System.Drawing.Size(59, 20)
        Me.txtPickupMessages.TabIndex = 17
        Me.txtPickupMessages.Tag = "SNSNSNSXX.dtSpSrvr92101@MsgPckup"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Pick-up Messages, Dial:"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox12)
        Me.TabPage7.Controls.Add(Me.GroupBox11)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(359, 187)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Codec/Volume"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.SliderMicVol)
        Me.GroupBox12.Controls.Add(Me.Label27)
        Me.GroupBox12.Controls.Add(Me.SliderSpkVol)
        Me.GroupBox12.Location = New System.Drawing.Point(251, 13)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(104, 134)
        Me.GroupBox12.TabIndex = 15
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Default Volume"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(4, 71)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(97, 15)
        Me.Label26.TabIndex = 208
        Me.Label26.Text = "Microphone"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SliderMicVol
        '
        Me.SliderMicVol.AutoSize = False
        Me.SliderMicVol.Location = New System.Drawing.Point(7, 90)
        Me.SliderMicVol.Name = "SliderMicVol"
        Me.SliderMicVol.Size = New System.Drawing.Size(91, 29)
        Me.SliderMicVol.TabIndex = 207
        Me.SliderMicVol.Value = 5
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(4, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(95, 15)
        Me.Label27.TabIndex = 206
        Me.Label27.Text = "Speaker"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SliderSpkVol
        '
        Me.SliderSpkVol.AutoSize = False
        Me.SliderSpkVol.Location = New System.Drawing.Point(7, 34)
        Me.SliderSpkVol.Name = "SliderSpkVol"
        Me.SliderSpkVol.Size = New System.Drawing.Size(91, 29)
        Me.SliderSpkVol.TabIndex = 205
        Me.SliderSpkVol.Value = 5
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkCheckDisturb)
        Me.GroupBox11.Controls.Add(Me.chkCheckMicBoost)
        Me.GroupBox11.Controls.Add(Me.chkCheckAGC)
        Me.GroupBox11.Controls.Add(Me.chkCheckEchoCancel)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 83)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(245, 64)
        Me.GroupBox11.TabIndex = 14
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = " Other Settings "
        '
        'chkCheckDisturb
        '
        Me.chkCheckDisturb.AutoSize = True
        Me.chkCheckDisturb.Location = New System.Drawing.Point(156, 41)
        Me.chkCheckDisturb.Name = "chkCheckDisturb"
        Me.chkCheckDisturb.Size = New System.Drawing.Size(85, 17)
        Me.chkCheckDisturb.TabIndex = 5
        Me.chkCheckDisturb.Tag = "BNSNSNSXX.dtSpSrvr92101@vopNDisturb"
        Me.chkCheckDisturb.Text = "Don't disturb"
        Me.chkCheckDisturb.UseVisualStyleBackColor = True
        Me.chkCheckDisturb.Visible = False
        '
        'chkCheckMicBoost
        '
        Me.chkCheckMicBoost.AutoSize = True
        Me.chkCheckMicBoost.Location = New System.Drawing.Point(156, 19)
        Me.chkCheckMicBoost.Name = "chkCheckMicBoost"
        Me.chkCheckMicBoost.Size = New System.Drawing.Size(73, 17)
        Me.chkCheckMicBoost.TabIndex = 4
        Me.chkCheckMicBoost.Tag = "BNSNSNSXX.dtSpSrvr92101@vopMicBoost"
        Me.chkCheckMicBoost.Text = "Mic Boost"
        Me.chkCheckMicBoost.UseVisualStyleBackColor = True
        '
        'chkCheckAGC
        '
        Me.chkCheckAGC.AutoSize = True
        Me.chkCheckAGC.Location = New System.Drawing.Point(6, 42)
        Me.chkCheckAGC.Name = "chkCheckAGC"
        Me.chkCheckAGC.Size = New System.Drawing.Size(140, 17)
        Me.chkCheckAGC.TabIndex = 3
        Me.chkCheckAGC.Tag = "BNSNSNSXX.dtSpSrvr92101@vopAGC"
        Me.chkCheckAGC.Text = "AGC (Auto Gain Control)"
        Me.chkCheckAGC.UseVisualStyleBackColor = True
        '
        'chkCheckEchoCancel
        '
        Me.chkCheckEchoCancel.AutoSize = True
        Me.chkCheckEchoCancel.Location = New System.Drawing.Point(6, 19)
        Me.chkCheckEchoCancel.Name = "chkCheckEchoCancel"
        Me.chkCheckEchoCancel.Size = New System.Drawing.Size(144, 17)
        Me.chkCheckEchoCancel.TabIndex = 2
        Me.chkCheckEchoCancel.Tag = "BNSNSNSXX.dtSpSrvr92101@vopEchoCncl"
        Me.chkCheckEchoCancel.Text = "Echo/Noise Cancellation"
        Me.chkCheckEchoCancel.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkCheckG711U)
        Me.GroupBox10.Controls.Add(Me.chkCheckG711A)
        Me.GroupBox10.Controls.Add(Me.chkCheckiLBC)
        Me.GroupBox10.Controls.Add(Me.chkCheckGSM610)
        Me.GroupBox10.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(245, 64)
        Me.GroupBox10.TabIndex = 13
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = " Supported Voice Codecs "
        '
        'chkCheckG711U
        '
        Me.chkCheckG711U.AutoSize = True
        Me.chkCheckG711U.Location = New System.Drawing.Point(153, 41)
        Me.chkCheckG711U.Name = "chkCheckG711U"
        Me.chkCheckG711U.Size = New System.Drawing.Size(90, 17)
        Me.chkCheckG711U.TabIndex = 5
        Me.chkCheckG711U.Tag = "BNSNSNSXX.dtSpSrvr92101@cdcG711U"
        Me.chkCheckG711U.Text = "G711 U-LAW"
        Me.chkCheckG711U.UseVisualStyleBackColor = True
        '
        'chkCheckG711A
        '
        Me.chkCheckG711A.AutoSize = True
        Me.chkCheckG711A.Location = New System.Drawing.Point(153, 19)
        Me.chkCheckG711A.Name = "chkCheckG711A"
        Me.chkCheckG711A.Size = New System.Drawing.Size(89, 17)
        Me.chkCheckG711A.TabIndex = 4
        Me.chkCheckG711A.Tag = "BNSNSNSXX.dtSpSrvr92101@cdcG711A"
        Me.chkCheckG711A.Text = "G711 A-LAW"
        Me.chkCheckG711A.UseVisualStyleBackColor = True
        '
        'chkCheckiLBC
        '
        Me.chkCheckiLBC.AutoSize = True
        Me.chkCheckiLBC.Location = New System.Drawing.Point(6, 42)
        Me.chkCheckiLBC.Name = "chkCheckiLBC"
        Me.chkCheckiLBC.Size = New System.Drawing.Size(48, 17)
        Me.chkCheckiLBC.TabIndex = 3
        Me.chkCheckiLBC.Tag = "BNSNSNSXX.dtSpSrvr92101@cdcILBC"
        Me.chkCheckiLBC.Text = "iLBC"
        Me.chkCheckiLBC.UseVisualStyleBackColor = True
        '
        'chkCheckGSM610
        '
        Me.chkCheckGSM610.AutoSize = True
        Me.chkCheckGSM610.Location = New System.Drawing.Point(6, 19)
        Me.chkCheckGSM610.Name = "chkCheckGSM610"
        Me.chkCheckGSM610.Size = New System.Drawing.Size(74, 17)
        Me.chkCheckGSM610.TabIndex = 2
        Me.chkCheckGSM610.Tag = "BNSNSNSXX.dtSpSrvr92101@cdcGSM610"
        Me.chkCheckGSM610.Text = "GSM 6.10"
        Me.chkCheckGSM610.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.FlowLayoutPanel1)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.chkDisalowMultipleCallsInbound)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(359, 187)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Others"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkShowIncCallsPopupIfBusy)
        Me.Panel3.Controls.Add(Me.optDisalowMultipleCallsActions3)
        Me.Panel3.Controls.Add(Me.txtForwardOnBusyAgentsTo)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.optDisalowMultipleCallsActions2)
        Me.Panel3.Controls.Add(Me.optDisalowMultipleCallsActions)
        Me.Panel3.Location = New System.Drawing.Point(3, 57)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(346, 103)
        Me.Panel3.TabIndex = 0
        '
        'chkShowIncCallsPopupIfBusy
        '
        Me.chkShowIncCallsPopupIfBusy.AutoSize = True
        Me.chkShowIncCallsPopupIfBusy.Location = New System.Drawing.Point(294, 7)
        Me.chkShowIncCallsPopupIfBusy.Name = "chkShowIncCallsPopupIfBusy"
        Me.chkShowIncCallsPopupIfBusy.Size = New System.Drawing.Size(15, 14)
        Me.chkShowIncCallsPopupIfBusy.TabIndex = 12
        Me.chkShowIncCallsPopupIfBusy.UseVisualStyleBackColor = True
        Me.chkShowIncCallsPopupIfBusy.Visible = False
        '
        'optDisalowMultipleCallsActions3
        '
        Me.optDisalowMultipleCallsActions3.AutoSize = True
        Me.optDisalowMultipleCallsActions3.Location = New System.Drawing.Point(12, 56)
        Me.optDisalowMultipleCallsActions3.Name = "optDisalowMultipleCallsActions3"
        Me.optDisalowMultipleCallsActions3.Size = New System.Drawing.Size(250, 17)
        Me.optDisalowMultipleCallsActions3.TabIndex = 11
        Me.optDisalowMultipleCallsActions3.Tag = "BNSNSNSXX.dtSpSrvr92101@"
        Me.optDisalowMultipleCallsActions3.Text = "If there is any line busy, do nothing, let it ringing."
        Me.optDisalowMultipleCallsActions3.UseVisualStyleBackColor = True
        '
        'txtForwardOnBusyAgentsTo
        '
        Me.txtForwardOnBusyAgentsTo.Location = New System.Drawing.Point(302, 27)
        Me.txtForwardOnBusyAgentsTo.Name = "txtForwardOnBusyAgentsTo"
        Me.txtForwardOnBusyAgentsTo.Size = New System.Drawing.Size(36, 20)
        Me.txtForwardOnBusyAgentsTo.TabIndex = 10
        Me.txtForwardOnBusyAgentsTo.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(238, 31)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Forward to:"
        '
        'optDisalowMultipleCallsActions2
        '
        Me.optDisalowMultipleCallsActions2.AutoSize = True
        Me.optDisalowMultipleCallsActions2.Location = New System.Drawing.Point(12, 28)
        Me.optDisalowMultipleCallsActions2.Name = "optDisalowMultipleCallsActions2"
        Me.optDisalowMultipleCallsActions2.Size = New System.Drawing.Size(224, 17)
        Me.optDisalowMultipleCallsActions2.TabIndex = 8
        Me.optDisalowMultipleCallsActions2.Tag = "BNSNSNSXX.dtSpSrvr92101@"
        Me.optDisalowMultipleCallsActions2.Text = "If there is any line busy, then forward calls."
        Me.optDisalowMultipleCallsActions2.UseVisualStyleBackColor = True
        '
        'optDisalowMultipleCallsActions
        '
        Me.optDisalowMultipleCallsActions.AutoSize = True
        Me.optDisalowMultipleCallsActions.Checked = True
        Me.optDisalowMultipleCallsActions.Location = New System.Drawing.Point(12, 4)
        Me.optDisalowMultipleCallsActions.Name = "optDisalowMultipleCallsActions"
        Me.optDisalowMultipleCallsActions.Size = New System.Drawing.Size(257, 17)
        Me.optDisalowMultipleCallsActions.TabIndex = 7
        Me.optDisalowMultipleCallsActions.TabStop = True
        Me.optDisalowMultipleCallsActions.Tag = "BNSNSNSXX.dtSpSrvr92101@ActnOnMltplCllsInb"
        Me.optDisalowMultipleCallsActions.Text = "If there is any line busy, then reject incoming calls"
        Me.optDisalowMultipleCallsActions.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(6, 51)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(349, 109)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(111, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Incoming Call Actions:"
        '
        'chkDisalowMultipleCallsInbound
        '
        Me.chkDisalowMultipleCallsInbound.AutoSize = True
        Me.chkDisalowMultipleCallsInbound.Location = New System.Drawing.Point(6, 13)
        Me.chkDisalowMultipleCallsInbound.Name = "chkDisalowMultipleCallsInbound"
        Me.chkDisalowMultipleCallsInbound.Size = New System.Drawing.Size(176, 17)
        Me.chkDisalowMultipleCallsInbound.TabIndex = 1
        Me.chkDisalowMultipleCallsInbound.Tag = "BNSNSNSXX.dtSpSrvr92101@OnMltplCllsInb"
        Me.chkDisalowMultipleCallsInbound.Text = "Disallow Multiples Inbound Calls"
        Me.chkDisalowMultipleCallsInbound.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.dgrdSipUsers)
        Me.TabPage8.Controls.Add(Me.GroupBox14)
        Me.TabPage8.Controls.Add(Me.Label39)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(693, 465)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Sip User Details"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'dgrdSipUsers
        '
        Me.dgrdSipUsers.AllowSorting = False
        Me.dgrdSipUsers.DataMember = ""
        Me.dgrdSipUsers.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdSipUsers.Location = New System.Drawing.Point(6, 79)
        Me.dgrdSipUsers.Name = "dgrdSipUsers"
        Me.dgrdSipUsers.ReadOnly = True
        Me.dgrdSipUsers.Size = New System.Drawing.Size(666, 365)
        Me.dgrdSipUsers.TabIndex = 324
        Me.dgrdSipUsers.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.btnNewSipUser)
        Me.GroupBox14.Controls.Add(Me.btnRefresh)
        Me.GroupBox14.Controls.Add(Me.btnFind)
        Me.GroupBox14.Controls.Add(Me.chkUseFilter)
        Me.GroupBox14.Controls.Add(Me.chkAutoSearch)
        Me.GroupBox14.Controls.Add(Me.Label36)
        Me.GroupBox14.Controls.Add(Me.cmbSearchParams)
        Me.GroupBox14.Controls.Add(Me.Label38)
        Me.GroupBox14.Controls.Add(Me.cmbSearchBy)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 17)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(666, 57)
        Me.GroupBox14.TabIndex = 323
        Me.GroupBox14.TabStop = False
        '
        'btnNewSipUser
        '
        Me.btnNewSipUser.Image = My.Resources.Resources.New_document
        Me.btnNewSipUser.Location = New System.Drawing.Point(465, 28)
        Me.btnNewSipUser.Name = "btnNewSipUser"
        Me.btnNewSipUser.Size = New System.Drawing.Size(33, 23)
        Me.btnNewSipUser.TabIndex = 374
        Me.btnNewSipUser.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.Location = New System.Drawing.Point(428, 28)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(33, 23)
        Me.btnRefresh.TabIndex = 373
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Image = My.Resources.Resources.Search
        Me.btnFind.Location = New System.Drawing.Point(392, 28)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(33, 23)
        Me.btnFind.TabIndex = 372
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'chkUseFilter
        '
        Me.chkUseFilter.Location = New System.Drawing.Point(504, 33)
        Me.chkUseFilter.Name = "chkUseFilter"
        Me.chkUseFilter.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilter.TabIndex = 371
        Me.chkUseFilter.Text = "Use filter"
        '
        'chkAutoSearch
        '
        Me.chkAutoSearch.Location = New System.Drawing.Point(578, 33)
        Me.chkAutoSearch.Name = "chkAutoSearch"
        Me.chkAutoSearch.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearch.TabIndex = 370
        Me.chkAutoSearch.Text = "Auto Search"
        Me.chkAutoSearch.Visible = False
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(188, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(144, 16)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "Parameter"
        '
        'cmbSearchParams
        '
        Me.cmbSearchParams.Location = New System.Drawing.Point(188, 28)
        Me.cmbSearchParams.Name = "cmbSearchParams"
        Me.cmbSearchParams.Size = New System.Drawing.Size(200, 21)
        Me.cmbSearchParams.TabIndex = 21
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(14, 12)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(144, 16)
        Me.Label38.TabIndex = 17
        Me.Label38.Text = "Search by"
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchBy.Location = New System.Drawing.Point(14, 28)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(168, 21)
        Me.cmbSearchBy.TabIndex = 18
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(5, 4)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 16)
        Me.Label39.TabIndex = 322
        Me.Label39.Text = "Search Criteria"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(1012, 68)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton2.TabIndex = 25
        Me.RadioButton2.Text = "Pulse"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(955, 68)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(50, 17)
        Me.RadioButton1.TabIndex = 24
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Tone"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(892, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Dial using:"
        Me.Label3.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(1015, 90)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(59, 20)
        Me.TextBox4.TabIndex = 38
        Me.TextBox4.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(946, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Caller Type:"
        Me.Label6.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(895, 89)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(20, 20)
        Me.TextBox3.TabIndex = 36
        Me.TextBox3.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(915, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "rings"
        Me.Label5.Visible = False
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 1000
        '
        'frmSipServerSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(889, 566)
        Me.Controls.Add(Me.TabControl3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSipServerSettings"
        Me.Text = "CCDEx - Sip Domain Server"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPageDomain.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.dgrdSipUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
