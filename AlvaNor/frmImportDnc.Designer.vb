Partial Class frmImportDnc
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SipAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tstGeneral = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbInsertImport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tstbExit = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rtbFileToImport = New System.Windows.Forms.RichTextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblSelectedImportRealFields = New System.Windows.Forms.Label
        Me.txtSelectedClientRealFields = New System.Windows.Forms.TextBox
        Me.txtSelectedClientFieldsPosition = New System.Windows.Forms.TextBox
        Me.lblListItmClientTemp = New System.Windows.Forms.Label
        Me.cmdRemoveAllFieldClient = New System.Windows.Forms.Button
        Me.cmdRemoveFieldClient = New System.Windows.Forms.Button
        Me.cmdAddAllFieldClient = New System.Windows.Forms.Button
        Me.cmdAddFieldClient = New System.Windows.Forms.Button
        Me.lstSelectedClientFieldsDisplayName = New System.Windows.Forms.ListBox
        Me.lstClientFieldsDisplayName = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSelectedImportDisplayFields = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblProcessed = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lstImportProgress = New System.Windows.Forms.ListBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.btnSelectFileName = New System.Windows.Forms.Button
        Me.txtFileNameToImport = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dgrdContact = New System.Windows.Forms.DataGrid
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.cmbSearchBy = New System.Windows.Forms.ComboBox
        Me.cmbSearchParams = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtTotalList = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.chkUseFilter = New System.Windows.Forms.CheckBox
        Me.chkAutoSearch = New System.Windows.Forms.CheckBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtLongitud = New System.Windows.Forms.TextBox
        Me.txtFileType = New System.Windows.Forms.TextBox
        Me.lstSelectedClientFieldsLenght = New System.Windows.Forms.ListBox
        Me.lstSelectedClientFieldsRealName = New System.Windows.Forms.ListBox
        Me.lstClientFieldsLenght = New System.Windows.Forms.ListBox
        Me.lstClientFieldsRealName = New System.Windows.Forms.ListBox
        Me.txtCampaignNote = New System.Windows.Forms.TextBox
        Me.txtCampaignProfile = New System.Windows.Forms.TextBox
        Me.txtCampaignSelected = New System.Windows.Forms.TextBox
        Me.tstbNew = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.tstGeneral.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgrdContact, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 546)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(611, 22)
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
        Me.MenuStrip1.Size = New System.Drawing.Size(611, 24)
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
        Me.SipAccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.EditToolStripMenuItem, Me.CancelToolStripMenuItem, Me.SaveToolStripMenuItem, Me.InsertListToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.SipAccountToolStripMenuItem.Name = "SipAccountToolStripMenuItem"
        Me.SipAccountToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.SipAccountToolStripMenuItem.Text = "DNC Import"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditToolStripMenuItem.Text = "Open file"
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel Import"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Clean List"
        '
        'InsertListToolStripMenuItem
        '
        Me.InsertListToolStripMenuItem.Name = "InsertListToolStripMenuItem"
        Me.InsertListToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.InsertListToolStripMenuItem.Text = "Insert List"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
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
        Me.tstGeneral.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbNew, Me.ToolStripSeparator1, Me.tstbEdit, Me.ToolStripSeparator2, Me.tstbCancel, Me.ToolStripSeparator3, Me.tstbSave, Me.ToolStripSeparator4, Me.tstbInsertImport, Me.ToolStripSeparator5, Me.tstbExit})
        Me.tstGeneral.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tstGeneral.Location = New System.Drawing.Point(0, 24)
        Me.tstGeneral.Name = "tstGeneral"
        Me.tstGeneral.Size = New System.Drawing.Size(611, 25)
        Me.tstGeneral.TabIndex = 4
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tstbEdit
        '
        Me.tstbEdit.Image = My.Resources.Resources.Open_file
        Me.tstbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbEdit.Name = "tstbEdit"
        Me.tstbEdit.Size = New System.Drawing.Size(70, 22)
        Me.tstbEdit.Text = "Open file"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tstbCancel
        '
        Me.tstbCancel.Image = My.Resources.Resources.Undo
        Me.tstbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbCancel.Name = "tstbCancel"
        Me.tstbCancel.Size = New System.Drawing.Size(94, 22)
        Me.tstbCancel.Text = "Cancel Import"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tstbSave
        '
        Me.tstbSave.Image = My.Resources.Resources.Add_page
        Me.tstbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbSave.Name = "tstbSave"
        Me.tstbSave.Size = New System.Drawing.Size(83, 22)
        Me.tstbSave.Text = "Import DNC"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tstbInsertImport
        '
        Me.tstbInsertImport.Image = My.Resources.Resources.Accept
        Me.tstbInsertImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbInsertImport.Name = "tstbInsertImport"
        Me.tstbInsertImport.Size = New System.Drawing.Size(75, 22)
        Me.tstbInsertImport.Text = "Insert List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tstbExit
        '
        Me.tstbExit.Image = My.Resources.Resources._Exit
        Me.tstbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbExit.Name = "tstbExit"
        Me.tstbExit.Size = New System.Drawing.Size(45, 22)
        Me.tstbExit.Text = "Exit"
        Me.tstbExit.ToolTipText = "Exit"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(1, 50)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 496)
        Me.TabControl1.TabIndex = 22
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GroupBox5)
        Me.TabPage10.Controls.Add(Me.GroupBox6)
        Me.TabPage10.Controls.Add(Me.GroupBox2)
        Me.TabPage10.Controls.Add(Me.GroupBox9)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(602, 470)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "Import List"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rtbFileToImport)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 267)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(587, 87)
        Me.GroupBox5.TabIndex = 27
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "File preview"
        '
        'rtbFileToImport
        '
        Me.rtbFileToImport.Location = New System.Drawing.Point(6, 21)
        Me.rtbFileToImport.Name = "rtbFileToImport"
        Me.rtbFileToImport.Size = New System.Drawing.Size(462, 57)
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
        Me.GroupBox6.Location = New System.Drawing.Point(7, 66)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(587, 195)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select fields:"
        '
        'lblSelectedImportRealFields
        '
        Me.lblSelectedImportRealFields.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedImportRealFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedImportRealFields.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectedImportRealFields.Location = New System.Drawing.Point(154, 196)
        Me.lblSelectedImportRealFields.Name = "lblSelectedImportRealFields"
        Me.lblSelectedImportRealFields.Size = New System.Drawing.Size(95, 15)
        Me.lblSelectedImportRealFields.TabIndex = 210
        Me.lblSelectedImportRealFields.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSelectedImportRealFields.Visible = False
        '
        'txtSelectedClientRealFields
        '
        Me.txtSelectedClientRealFields.Location = New System.Drawing.Point(114, 198)
        Me.txtSelectedClientRealFields.Name = "txtSelectedClientRealFields"
        Me.txtSelectedClientRealFields.Size = New System.Drawing.Size(44, 20)
        Me.txtSelectedClientRealFields.TabIndex = 209
        Me.txtSelectedClientRealFields.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtSelectedClientRealFields.Visible = False
        '
        'txtSelectedClientFieldsPosition
        '
        Me.txtSelectedClientFieldsPosition.Location = New System.Drawing.Point(256, 194)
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
        Me.lblListItmClientTemp.Location = New System.Drawing.Point(155, 194)
        Me.lblListItmClientTemp.Name = "lblListItmClientTemp"
        Me.lblListItmClientTemp.Size = New System.Drawing.Size(95, 15)
        Me.lblListItmClientTemp.TabIndex = 207
        Me.lblListItmClientTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblListItmClientTemp.Visible = False
        '
        'cmdRemoveAllFieldClient
        '
        Me.cmdRemoveAllFieldClient.Location = New System.Drawing.Point(276, 125)
        Me.cmdRemoveAllFieldClient.Name = "cmdRemoveAllFieldClient"
        Me.cmdRemoveAllFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveAllFieldClient.TabIndex = 6
        Me.cmdRemoveAllFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdRemoveAllFieldClient.Text = "<<"
        Me.cmdRemoveAllFieldClient.UseVisualStyleBackColor = True
        '
        'cmdRemoveFieldClient
        '
        Me.cmdRemoveFieldClient.Location = New System.Drawing.Point(276, 100)
        Me.cmdRemoveFieldClient.Name = "cmdRemoveFieldClient"
        Me.cmdRemoveFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdRemoveFieldClient.TabIndex = 5
        Me.cmdRemoveFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdRemoveFieldClient.Text = "<"
        Me.cmdRemoveFieldClient.UseVisualStyleBackColor = True
        '
        'cmdAddAllFieldClient
        '
        Me.cmdAddAllFieldClient.Location = New System.Drawing.Point(276, 72)
        Me.cmdAddAllFieldClient.Name = "cmdAddAllFieldClient"
        Me.cmdAddAllFieldClient.Size = New System.Drawing.Size(29, 22)
        Me.cmdAddAllFieldClient.TabIndex = 4
        Me.cmdAddAllFieldClient.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.cmdAddAllFieldClient.Text = ">>"
        Me.cmdAddAllFieldClient.UseVisualStyleBackColor = True
        '
        'cmdAddFieldClient
        '
        Me.cmdAddFieldClient.Location = New System.Drawing.Point(276, 47)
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
        Me.lstSelectedClientFieldsDisplayName.Location = New System.Drawing.Point(334, 17)
        Me.lstSelectedClientFieldsDisplayName.Name = "lstSelectedClientFieldsDisplayName"
        Me.lstSelectedClientFieldsDisplayName.Size = New System.Drawing.Size(236, 162)
        Me.lstSelectedClientFieldsDisplayName.TabIndex = 1
        Me.lstSelectedClientFieldsDisplayName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'lstClientFieldsDisplayName
        '
        Me.lstClientFieldsDisplayName.FormattingEnabled = True
        Me.lstClientFieldsDisplayName.IntegralHeight = False
        Me.lstClientFieldsDisplayName.Location = New System.Drawing.Point(11, 17)
        Me.lstClientFieldsDisplayName.Name = "lstClientFieldsDisplayName"
        Me.lstClientFieldsDisplayName.Size = New System.Drawing.Size(238, 164)
        Me.lstClientFieldsDisplayName.TabIndex = 0
        Me.lstClientFieldsDisplayName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSelectedImportDisplayFields)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.lstImportProgress)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 360)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(587, 92)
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
        Me.GroupBox4.Controls.Add(Me.lblProcessed)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(408, 15)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(162, 65)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Import Result"
        '
        'lblProcessed
        '
        Me.lblProcessed.Location = New System.Drawing.Point(76, 34)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(62, 20)
        Me.lblProcessed.TabIndex = 12
        Me.lblProcessed.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 38)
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
        Me.lstImportProgress.Size = New System.Drawing.Size(396, 57)
        Me.lstImportProgress.TabIndex = 1
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnSelectFileName)
        Me.GroupBox9.Controls.Add(Me.txtFileNameToImport)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Location = New System.Drawing.Point(7, 9)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(587, 51)
        Me.GroupBox9.TabIndex = 22
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "File to Import"
        '
        'btnSelectFileName
        '
        Me.btnSelectFileName.Location = New System.Drawing.Point(550, 17)
        Me.btnSelectFileName.Name = "btnSelectFileName"
        Me.btnSelectFileName.Size = New System.Drawing.Size(20, 23)
        Me.btnSelectFileName.TabIndex = 16
        Me.btnSelectFileName.Tag = "SNSNSNSXX.dtCtMsTm10101@"
        Me.btnSelectFileName.UseVisualStyleBackColor = True
        '
        'txtFileNameToImport
        '
        Me.txtFileNameToImport.Location = New System.Drawing.Point(68, 19)
        Me.txtFileNameToImport.Name = "txtFileNameToImport"
        Me.txtFileNameToImport.Size = New System.Drawing.Size(478, 20)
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
        Me.TabPage1.Controls.Add(Me.dgrdContact)
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(602, 470)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "List Viewer"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgrdContact
        '
        Me.dgrdContact.AllowSorting = False
        Me.dgrdContact.DataMember = ""
        Me.dgrdContact.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdContact.Location = New System.Drawing.Point(2, 83)
        Me.dgrdContact.Name = "dgrdContact"
        Me.dgrdContact.ReadOnly = True
        Me.dgrdContact.Size = New System.Drawing.Size(592, 379)
        Me.dgrdContact.TabIndex = 327
        Me.dgrdContact.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.cmbSearchBy)
        Me.GroupBox14.Controls.Add(Me.cmbSearchParams)
        Me.GroupBox14.Controls.Add(Me.Label36)
        Me.GroupBox14.Controls.Add(Me.GroupBox3)
        Me.GroupBox14.Controls.Add(Me.btnRefresh)
        Me.GroupBox14.Controls.Add(Me.btnFind)
        Me.GroupBox14.Controls.Add(Me.chkUseFilter)
        Me.GroupBox14.Controls.Add(Me.chkAutoSearch)
        Me.GroupBox14.Controls.Add(Me.Label38)
        Me.GroupBox14.Location = New System.Drawing.Point(2, 18)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(592, 60)
        Me.GroupBox14.TabIndex = 326
        Me.GroupBox14.TabStop = False
        '
        'cmbSearchBy
        '
        Me.cmbSearchBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchBy.Location = New System.Drawing.Point(6, 27)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(114, 21)
        Me.cmbSearchBy.TabIndex = 18
        '
        'cmbSearchParams
        '
        Me.cmbSearchParams.Location = New System.Drawing.Point(126, 27)
        Me.cmbSearchParams.Name = "cmbSearchParams"
        Me.cmbSearchParams.Size = New System.Drawing.Size(180, 21)
        Me.cmbSearchParams.TabIndex = 21
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(123, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(110, 16)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "Parameter"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTotalList)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(467, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(114, 46)
        Me.GroupBox3.TabIndex = 374
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "List"
        '
        'txtTotalList
        '
        Me.txtTotalList.Location = New System.Drawing.Point(46, 19)
        Me.txtTotalList.Name = "txtTotalList"
        Me.txtTotalList.Size = New System.Drawing.Size(55, 20)
        Me.txtTotalList.TabIndex = 12
        Me.txtTotalList.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Total:"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(348, 28)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(33, 23)
        Me.btnRefresh.TabIndex = 373
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(312, 28)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(33, 23)
        Me.btnFind.TabIndex = 372
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'chkUseFilter
        '
        Me.chkUseFilter.Location = New System.Drawing.Point(387, 33)
        Me.chkUseFilter.Name = "chkUseFilter"
        Me.chkUseFilter.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilter.TabIndex = 371
        Me.chkUseFilter.Text = "Use filter"
        '
        'chkAutoSearch
        '
        Me.chkAutoSearch.Location = New System.Drawing.Point(245, 5)
        Me.chkAutoSearch.Name = "chkAutoSearch"
        Me.chkAutoSearch.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearch.TabIndex = 370
        Me.chkAutoSearch.Text = "Auto Search"
        Me.chkAutoSearch.Visible = False
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(2, 12)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(107, 16)
        Me.Label38.TabIndex = 17
        Me.Label38.Text = "Search by"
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
        'txtLongitud
        '
        Me.txtLongitud.Location = New System.Drawing.Point(1057, 81)
        Me.txtLongitud.Name = "txtLongitud"
        Me.txtLongitud.Size = New System.Drawing.Size(23, 20)
        Me.txtLongitud.TabIndex = 227
        Me.txtLongitud.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        Me.txtLongitud.Visible = False
        '
        'txtFileType
        '
        Me.txtFileType.Location = New System.Drawing.Point(1029, 80)
        Me.txtFileType.Name = "txtFileType"
        Me.txtFileType.Size = New System.Drawing.Size(23, 20)
        Me.txtFileType.TabIndex = 226
        Me.txtFileType.Tag = "SNSNSNSXX.dtSpSrvr92101@CallRecPath"
        Me.txtFileType.Visible = False
        '
        'lstSelectedClientFieldsLenght
        '
        Me.lstSelectedClientFieldsLenght.FormattingEnabled = True
        Me.lstSelectedClientFieldsLenght.IntegralHeight = False
        Me.lstSelectedClientFieldsLenght.Location = New System.Drawing.Point(984, 107)
        Me.lstSelectedClientFieldsLenght.Name = "lstSelectedClientFieldsLenght"
        Me.lstSelectedClientFieldsLenght.Size = New System.Drawing.Size(28, 26)
        Me.lstSelectedClientFieldsLenght.TabIndex = 225
        Me.lstSelectedClientFieldsLenght.Visible = False
        '
        'lstSelectedClientFieldsRealName
        '
        Me.lstSelectedClientFieldsRealName.FormattingEnabled = True
        Me.lstSelectedClientFieldsRealName.IntegralHeight = False
        Me.lstSelectedClientFieldsRealName.Location = New System.Drawing.Point(961, 106)
        Me.lstSelectedClientFieldsRealName.Name = "lstSelectedClientFieldsRealName"
        Me.lstSelectedClientFieldsRealName.Size = New System.Drawing.Size(22, 26)
        Me.lstSelectedClientFieldsRealName.TabIndex = 224
        Me.lstSelectedClientFieldsRealName.Visible = False
        '
        'lstClientFieldsLenght
        '
        Me.lstClientFieldsLenght.FormattingEnabled = True
        Me.lstClientFieldsLenght.IntegralHeight = False
        Me.lstClientFieldsLenght.Location = New System.Drawing.Point(934, 107)
        Me.lstClientFieldsLenght.Name = "lstClientFieldsLenght"
        Me.lstClientFieldsLenght.Size = New System.Drawing.Size(21, 21)
        Me.lstClientFieldsLenght.TabIndex = 223
        Me.lstClientFieldsLenght.Visible = False
        '
        'lstClientFieldsRealName
        '
        Me.lstClientFieldsRealName.FormattingEnabled = True
        Me.lstClientFieldsRealName.IntegralHeight = False
        Me.lstClientFieldsRealName.Location = New System.Drawing.Point(893, 106)
        Me.lstClientFieldsRealName.Name = "lstClientFieldsRealName"
        Me.lstClientFieldsRealName.Size = New System.Drawing.Size(35, 21)
        Me.lstClientFieldsRealName.TabIndex = 222
        Me.lstClientFieldsRealName.Visible = False
        '
        'txtCampaignNote
        '
        Me.txtCampaignNote.Location = New System.Drawing.Point(940, 80)
        Me.txtCampaignNote.Name = "txtCampaignNote"
        Me.txtCampaignNote.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignNote.TabIndex = 221
        Me.txtCampaignNote.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignNote.Visible = False
        '
        'txtCampaignProfile
        '
        Me.txtCampaignProfile.Location = New System.Drawing.Point(910, 81)
        Me.txtCampaignProfile.Name = "txtCampaignProfile"
        Me.txtCampaignProfile.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignProfile.TabIndex = 220
        Me.txtCampaignProfile.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignProfile.Visible = False
        '
        'txtCampaignSelected
        '
        Me.txtCampaignSelected.Location = New System.Drawing.Point(999, 80)
        Me.txtCampaignSelected.Name = "txtCampaignSelected"
        Me.txtCampaignSelected.Size = New System.Drawing.Size(23, 20)
        Me.txtCampaignSelected.TabIndex = 219
        Me.txtCampaignSelected.Tag = "SNSNSNSXX.dtSpSrvr92101@ExtOnMltplCllsInb"
        Me.txtCampaignSelected.Visible = False
        '
        'tstbNew
        '
        Me.tstbNew.Image = My.Resources.Resources.New_document2
        Me.tstbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbNew.Name = "tstbNew"
        Me.tstbNew.Size = New System.Drawing.Size(83, 22)
        Me.tstbNew.Text = "New Import"
        '
        'frmImportDnc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(611, 568)
        Me.Controls.Add(Me.txtLongitud)
        Me.Controls.Add(Me.txtFileType)
        Me.Controls.Add(Me.lstSelectedClientFieldsLenght)
        Me.Controls.Add(Me.lstSelectedClientFieldsRealName)
        Me.Controls.Add(Me.lstClientFieldsLenght)
        Me.Controls.Add(Me.lstClientFieldsRealName)
        Me.Controls.Add(Me.txtCampaignNote)
        Me.Controls.Add(Me.txtCampaignProfile)
        Me.Controls.Add(Me.txtCampaignSelected)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tstGeneral)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmImportDnc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCDEx - DNC Import "
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tstGeneral.ResumeLayout(False)
        Me.tstGeneral.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgrdContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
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
    Friend WithEvents lstClientFieldsDisplayName As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectedImportDisplayFields As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProcessed As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstImportProgress As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectFileName As System.Windows.Forms.Button
    Friend WithEvents txtFileNameToImport As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalList As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtLongitud As System.Windows.Forms.TextBox
    Friend WithEvents txtFileType As System.Windows.Forms.TextBox
    Friend WithEvents lstClientFieldsLenght As System.Windows.Forms.ListBox
    Friend WithEvents lstClientFieldsRealName As System.Windows.Forms.ListBox
    Friend WithEvents txtCampaignNote As System.Windows.Forms.TextBox
    Friend WithEvents txtCampaignProfile As System.Windows.Forms.TextBox
    Friend WithEvents txtCampaignSelected As System.Windows.Forms.TextBox
    Friend WithEvents tstbNew As System.Windows.Forms.ToolStripButton
End Class
