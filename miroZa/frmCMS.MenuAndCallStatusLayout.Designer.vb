Partial Class frmCMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMS))
        '
        'Panel31
        '
        Me.Panel31.Location = New System.Drawing.Point(6, 6)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(143, 201)
        Me.Panel31.TabIndex = 0
        '
        'btnSaveNewLabel
        '
        Me.btnSaveNewLabel.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNewLabel.Location = New System.Drawing.Point(23, 158)
        Me.btnSaveNewLabel.Name = "btnSaveNewLabel"
        Me.btnSaveNewLabel.Size = New System.Drawing.Size(50, 28)
        Me.btnSaveNewLabel.TabIndex = 232
        Me.btnSaveNewLabel.Text = "Save"
        Me.btnSaveNewLabel.UseVisualStyleBackColor = True
        '
        'btnCancelNewLabel
        '
        Me.btnCancelNewLabel.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelNewLabel.Location = New System.Drawing.Point(75, 158)
        Me.btnCancelNewLabel.Name = "btnCancelNewLabel"
        Me.btnCancelNewLabel.Size = New System.Drawing.Size(50, 28)
        Me.btnCancelNewLabel.TabIndex = 231
        Me.btnCancelNewLabel.Text = "Cancel"
        Me.btnCancelNewLabel.UseVisualStyleBackColor = True
        '
        'txtCustomNewLabel
        '
        Me.txtCustomNewLabel.Location = New System.Drawing.Point(4, 123)
        Me.txtCustomNewLabel.Name = "txtCustomNewLabel"
        Me.txtCustomNewLabel.Size = New System.Drawing.Size(134, 20)
        Me.txtCustomNewLabel.TabIndex = 230
        '
        'txtCustomLabel
        '
        Me.txtCustomLabel.Enabled = False
        Me.txtCustomLabel.Location = New System.Drawing.Point(4, 68)
        Me.txtCustomLabel.Name = "txtCustomLabel"
        Me.txtCustomLabel.Size = New System.Drawing.Size(134, 20)
        Me.txtCustomLabel.TabIndex = 229
        '
        'Panel32
        '
        Me.Panel32.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel32.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel32.Controls.Add(Me.Label53)
        Me.Panel32.Location = New System.Drawing.Point(0, 3)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(140, 22)
        Me.Panel32.TabIndex = 205
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(2, 2)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(135, 17)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Custom Label"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(4, 103)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(136, 15)
        Me.Label54.TabIndex = 204
        Me.Label54.Text = "New Label:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(4, 47)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(133, 15)
        Me.Label55.TabIndex = 200
        Me.Label55.Text = "Current Label:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CMSToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1014, 24)
        Me.MenuStrip1.TabIndex = 218
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbtnMnuExit})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'tstbtnMnuExit
        '
        Me.tstbtnMnuExit.Name = "tstbtnMnuExit"
        Me.tstbtnMnuExit.Size = New System.Drawing.Size(92, 22)
        Me.tstbtnMnuExit.Text = "&Exit"
        '
        'CMSToolStripMenuItem
        '
        Me.CMSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstmnuRegister, Me.tstmnuSipAccount})
        Me.CMSToolStripMenuItem.Name = "CMSToolStripMenuItem"
        Me.CMSToolStripMenuItem.Size = New System.Drawing.Size(120, 20)
        Me.CMSToolStripMenuItem.Text = "&Monitoring System"
        '
        'tstmnuRegister
        '
        Me.tstmnuRegister.Name = "tstmnuRegister"
        Me.tstmnuRegister.Size = New System.Drawing.Size(132, 22)
        Me.tstmnuRegister.Text = "Register"
        '
        'tstmnuSipAccount
        '
        Me.tstmnuSipAccount.Name = "tstmnuSipAccount"
        Me.tstmnuSipAccount.Size = New System.Drawing.Size(132, 22)
        Me.tstmnuSipAccount.Text = "SIP Acount"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstmnuHelpAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'tstmnuHelpAbout
        '
        Me.tstmnuHelpAbout.Name = "tstmnuHelpAbout"
        Me.tstmnuHelpAbout.Size = New System.Drawing.Size(107, 22)
        Me.tstmnuHelpAbout.Text = "&About"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel8.Location = New System.Drawing.Point(667, 24)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(358, 317)
        Me.Panel8.TabIndex = 219
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox11, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(349, 308)
        Me.TableLayoutPanel3.TabIndex = 172
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox11.Controls.Add(Me.dgrdListQueueTime)
        Me.GroupBox11.Controls.Add(Me.Panel12)
        Me.GroupBox11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox11.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox11.Size = New System.Drawing.Size(337, 289)
        Me.GroupBox11.TabIndex = 118
        Me.GroupBox11.TabStop = False
        '
        'dgrdListQueueTime
        '
        Me.dgrdListQueueTime.AllowDrop = True
        Me.dgrdListQueueTime.AllowUserToAddRows = False
        Me.dgrdListQueueTime.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdListQueueTime.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdListQueueTime.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdListQueueTime.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.duration})
        Me.dgrdListQueueTime.Location = New System.Drawing.Point(1, 40)
        Me.dgrdListQueueTime.MultiSelect = False
        Me.dgrdListQueueTime.Name = "dgrdListQueueTime"
        Me.dgrdListQueueTime.RowHeadersVisible = False
        Me.dgrdListQueueTime.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdListQueueTime.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdListQueueTime.Size = New System.Drawing.Size(334, 249)
        Me.dgrdListQueueTime.TabIndex = 49
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Phone"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 130
        '
        'duration
        '
        Me.duration.HeaderText = "Time"
        Me.duration.Name = "duration"
        Me.duration.Width = 90
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel12.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel12.Controls.Add(Me.Label15)
        Me.Panel12.Location = New System.Drawing.Point(1, 9)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(336, 29)
        Me.Panel12.TabIndex = 47
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(2, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(325, 24)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Queue Status"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel30
        '
        Me.Panel30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel30.Controls.Add(Me.TableLayoutPanel10)
        Me.Panel30.Location = New System.Drawing.Point(0, 24)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(359, 682)
        Me.Panel30.TabIndex = 221
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.GroupBox12, 0, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(347, 673)
        Me.TableLayoutPanel10.TabIndex = 172
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.GroupBox16)
        Me.GroupBox12.Controls.Add(Me.ToolStrip4)
        Me.GroupBox12.Controls.Add(Me.Panel33)
        Me.GroupBox12.Controls.Add(Me.dgrdListCallStatus)
        Me.GroupBox12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox12.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox12.Size = New System.Drawing.Size(335, 661)
        Me.GroupBox12.TabIndex = 118
        Me.GroupBox12.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox16.Controls.Add(Me.Label66)
        Me.GroupBox16.Controls.Add(Me.txtTotalUserQueued)
        Me.GroupBox16.Controls.Add(Me.Label64)
        Me.GroupBox16.Controls.Add(Me.txtTotalUserIdle)
        Me.GroupBox16.Controls.Add(Me.txtTotalUserBusy)
        Me.GroupBox16.Controls.Add(Me.Label65)
        Me.GroupBox16.Location = New System.Drawing.Point(1, 546)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(331, 65)
        Me.GroupBox16.TabIndex = 226
        Me.GroupBox16.TabStop = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(3, 19)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(75, 13)
        Me.Label66.TabIndex = 217
        Me.Label66.Text = "Total users:"
        '
        'txtTotalUserQueued
        '
        Me.txtTotalUserQueued.Location = New System.Drawing.Point(6, 35)
        Me.txtTotalUserQueued.Name = "txtTotalUserQueued"
        Me.txtTotalUserQueued.Size = New System.Drawing.Size(76, 21)
        Me.txtTotalUserQueued.TabIndex = 216
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(85, 19)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(34, 13)
        Me.Label64.TabIndex = 213
        Me.Label64.Text = "Idle:"
        '
        'txtTotalUserIdle
        '
        Me.txtTotalUserIdle.Location = New System.Drawing.Point(88, 35)
        Me.txtTotalUserIdle.Name = "txtTotalUserIdle"
        Me.txtTotalUserIdle.Size = New System.Drawing.Size(77, 21)
        Me.txtTotalUserIdle.TabIndex = 212
        '
        'txtTotalUserBusy
        '
        Me.txtTotalUserBusy.Location = New System.Drawing.Point(171, 35)
        Me.txtTotalUserBusy.Name = "txtTotalUserBusy"
        Me.txtTotalUserBusy.Size = New System.Drawing.Size(79, 21)
        Me.txtTotalUserBusy.TabIndex = 214
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(168, 19)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(40, 13)
        Me.Label65.TabIndex = 211
        Me.Label65.Text = "Busy:"
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip4.CanOverflow = False
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbtnStartSession, Me.ToolStripLabel13, Me.tstbtnEndSession, Me.tstbtnBargeIn, Me.ToolStripLabel14, Me.tstbtnIntercept, Me.ToolStripLabel15, Me.tstbtnWhisper})
        Me.ToolStrip4.Location = New System.Drawing.Point(2, 611)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(330, 46)
        Me.ToolStrip4.TabIndex = 206
        '
        'tstbtnStartSession
        '
        Me.tstbtnStartSession.Image = CType(resources.GetObject("tstbtnStartSession.Image"), System.Drawing.Image)
        Me.tstbtnStartSession.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnStartSession.Name = "tstbtnStartSession"
        Me.tstbtnStartSession.Size = New System.Drawing.Size(51, 43)
        Me.tstbtnStartSession.Text = "Start"
        Me.tstbtnStartSession.ToolTipText = "Start session"
        '
        'ToolStripLabel13
        '
        Me.ToolStripLabel13.Name = "ToolStripLabel13"
        Me.ToolStripLabel13.Size = New System.Drawing.Size(0, 43)
        '
        'tstbtnEndSession
        '
        Me.tstbtnEndSession.Image = My.Resources.Resources.User_logout1
        Me.tstbtnEndSession.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnEndSession.Name = "tstbtnEndSession"
        Me.tstbtnEndSession.Size = New System.Drawing.Size(47, 43)
        Me.tstbtnEndSession.Text = "End"
        Me.tstbtnEndSession.ToolTipText = "End session"
        '
        'tstbtnBargeIn
        '
        Me.tstbtnBargeIn.Image = CType(resources.GetObject("tstbtnBargeIn.Image"), System.Drawing.Image)
        Me.tstbtnBargeIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnBargeIn.Name = "tstbtnBargeIn"
        Me.tstbtnBargeIn.Size = New System.Drawing.Size(72, 43)
        Me.tstbtnBargeIn.Text = "Barge-In"
        Me.tstbtnBargeIn.ToolTipText = "Barge-In"
        '
        'ToolStripLabel14
        '
        Me.ToolStripLabel14.Name = "ToolStripLabel14"
        Me.ToolStripLabel14.Size = New System.Drawing.Size(0, 43)
        '
        'tstbtnIntercept
        '
        Me.tstbtnIntercept.Image = CType(resources.GetObject("tstbtnIntercept.Image"), System.Drawing.Image)
        Me.tstbtnIntercept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnIntercept.Name = "tstbtnIntercept"
        Me.tstbtnIntercept.Size = New System.Drawing.Size(74, 43)
        Me.tstbtnIntercept.Text = "Intercept"
        '
        'ToolStripLabel15
        '
        Me.ToolStripLabel15.Name = "ToolStripLabel15"
        Me.ToolStripLabel15.Size = New System.Drawing.Size(0, 43)
        '
        'tstbtnWhisper
        '
        Me.tstbtnWhisper.Image = CType(resources.GetObject("tstbtnWhisper.Image"), System.Drawing.Image)
        Me.tstbtnWhisper.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnWhisper.Name = "tstbtnWhisper"
        Me.tstbtnWhisper.Size = New System.Drawing.Size(70, 43)
        Me.tstbtnWhisper.Text = "Whisper"
        Me.tstbtnWhisper.ToolTipText = "Whisper"
        '
        'Panel33
        '
        Me.Panel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel33.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel33.Controls.Add(Me.Label30)
        Me.Panel33.Location = New System.Drawing.Point(1, 9)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(335, 29)
        Me.Panel33.TabIndex = 47
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(2, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(326, 24)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "User Status"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgrdListCallStatus
        '
        Me.dgrdListCallStatus.AllowDrop = True
        Me.dgrdListCallStatus.AllowUserToAddRows = False
        Me.dgrdListCallStatus.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdListCallStatus.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdListCallStatus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdListCallStatus.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Username, Me.Img, Me.Status, Me.TalkingTo, Me.Ext, Me.Queue, Me.fDate, Me.Userid, Me.Hostname, Me.Station, Me.TalkTime, Me.Phone, Me.CustName, Me.PhotoPath})
        Me.dgrdListCallStatus.Location = New System.Drawing.Point(1, 40)
        Me.dgrdListCallStatus.MultiSelect = False
        Me.dgrdListCallStatus.Name = "dgrdListCallStatus"
        Me.dgrdListCallStatus.RowHeadersVisible = False
        Me.dgrdListCallStatus.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdListCallStatus.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdListCallStatus.Size = New System.Drawing.Size(331, 506)
        Me.dgrdListCallStatus.TabIndex = 2
        '
        'Username
        '
        Me.Username.HeaderText = "User name"
        Me.Username.Name = "Username"
        Me.Username.Width = 110
        '
        'Img
        '
        Me.Img.HeaderText = ""
        Me.Img.Name = "Img"
        Me.Img.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Img.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Img.Width = 30
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.Width = 90
        '
        'TalkingTo
        '
        Me.TalkingTo.HeaderText = "Talking To"
        Me.TalkingTo.Name = "TalkingTo"
        Me.TalkingTo.Width = 130
        '
        'Ext
        '
        Me.Ext.HeaderText = "Ext."
        Me.Ext.Name = "Ext"
        Me.Ext.Width = 70
        '
        'Queue
        '
        Me.Queue.HeaderText = "Queue"
        Me.Queue.Name = "Queue"
        Me.Queue.Width = 130
        '
        'fDate
        '
        Me.fDate.HeaderText = "Date"
        Me.fDate.Name = "fDate"
        Me.fDate.Visible = False
        '
        'Userid
        '
        Me.Userid.HeaderText = "Userid"
        Me.Userid.Name = "Userid"
        Me.Userid.Visible = False
        '
        'Hostname
        '
        Me.Hostname.HeaderText = "Hostname"
        Me.Hostname.Name = "Hostname"
        Me.Hostname.Visible = False
        '
        'Station
        '
        Me.Station.HeaderText = "Station"
        Me.Station.Name = "Station"
        Me.Station.Visible = False
        '
        'TalkTime
        '
        Me.TalkTime.HeaderText = "TalkTime"
        Me.TalkTime.Name = "TalkTime"
        Me.TalkTime.Visible = False
        '
        'Phone
        '
        Me.Phone.HeaderText = "Phone"
        Me.Phone.Name = "Phone"
        Me.Phone.Visible = False
        '
        'CustName
        '
        Me.CustName.HeaderText = "CustName"
        Me.CustName.Name = "CustName"
        Me.CustName.Visible = False
        '
        'PhotoPath
        '
        Me.PhotoPath.HeaderText = "PhotoPath"
        Me.PhotoPath.Name = "PhotoPath"
        Me.PhotoPath.Visible = False
        '
        'PanelData
        '
        Me.PanelData.Controls.Add(Me.TabControl2)
        Me.PanelData.Location = New System.Drawing.Point(361, 342)
        Me.PanelData.Name = "PanelData"
        Me.PanelData.Size = New System.Drawing.Size(662, 364)
        Me.PanelData.TabIndex = 222
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(662, 365)
        Me.TabControl2.TabIndex = 202
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(654, 339)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Supervision"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.ToolStrip1)
        Me.GroupBox6.Controls.Add(Me.GroupBox15)
        Me.GroupBox6.Controls.Add(Me.GroupBox13)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.txtNote)
        Me.GroupBox6.Controls.Add(Me.Panel29)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox6.Size = New System.Drawing.Size(648, 347)
        Me.GroupBox6.TabIndex = 119
        Me.GroupBox6.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.tstSave, Me.ToolStripLabel5, Me.ToolStripLabel6, Me.tstEraser})
        Me.ToolStrip1.Location = New System.Drawing.Point(2, 310)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(635, 25)
        Me.ToolStrip1.TabIndex = 204
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(0, 22)
        '
        'tstSave
        '
        Me.tstSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstSave.Image = CType(resources.GetObject("tstSave.Image"), System.Drawing.Image)
        Me.tstSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSave.Name = "tstSave"
        Me.tstSave.Size = New System.Drawing.Size(23, 22)
        Me.tstSave.ToolTipText = "Save changes"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(0, 22)
        '
        'tstEraser
        '
        Me.tstEraser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstEraser.Image = CType(resources.GetObject("tstEraser.Image"), System.Drawing.Image)
        Me.tstEraser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstEraser.Name = "tstEraser"
        Me.tstEraser.Size = New System.Drawing.Size(23, 22)
        Me.tstEraser.ToolTipText = "Clear"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblDialUser)
        Me.GroupBox15.Controls.Add(Me.cmbValuation)
        Me.GroupBox15.Controls.Add(Me.Label68)
        Me.GroupBox15.Controls.Add(Me.txtQueueSelected)
        Me.GroupBox15.Controls.Add(Me.txtHostnameSelected)
        Me.GroupBox15.Controls.Add(Me.txtUserIDSelected)
        Me.GroupBox15.Controls.Add(Me.txtStationSelected)
        Me.GroupBox15.Controls.Add(Me.Label63)
        Me.GroupBox15.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox15.Controls.Add(Me.txtSuperisorName)
        Me.GroupBox15.Controls.Add(Me.Label18)
        Me.GroupBox15.Controls.Add(Me.txtExtensionSelected)
        Me.GroupBox15.Controls.Add(Me.Label16)
        Me.GroupBox15.Controls.Add(Me.txtUserSelected)
        Me.GroupBox15.Controls.Add(Me.Label17)
        Me.GroupBox15.Location = New System.Drawing.Point(3, 31)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(344, 161)
        Me.GroupBox15.TabIndex = 226
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "User Informations:"
        '
        'lblDialUser
        '
        Me.lblDialUser.Image = My.Resources.Resources.Phone_number1
        Me.lblDialUser.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDialUser.Location = New System.Drawing.Point(6, 65)
        Me.lblDialUser.Name = "lblDialUser"
        Me.lblDialUser.Size = New System.Drawing.Size(21, 16)
        Me.lblDialUser.TabIndex = 232
        Me.lblDialUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbValuation
        '
        Me.cmbValuation.Location = New System.Drawing.Point(230, 134)
        Me.cmbValuation.Name = "cmbValuation"
        Me.cmbValuation.Size = New System.Drawing.Size(103, 21)
        Me.cmbValuation.TabIndex = 231
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(228, 119)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(65, 13)
        Me.Label68.TabIndex = 230
        Me.Label68.Text = "Valuation:"
        '
        'txtQueueSelected
        '
        Me.txtQueueSelected.Location = New System.Drawing.Point(209, 6)
        Me.txtQueueSelected.Name = "txtQueueSelected"
        Me.txtQueueSelected.Size = New System.Drawing.Size(51, 21)
        Me.txtQueueSelected.TabIndex = 228
        Me.txtQueueSelected.Visible = False
        '
        'txtHostnameSelected
        '
        Me.txtHostnameSelected.Location = New System.Drawing.Point(167, 6)
        Me.txtHostnameSelected.Name = "txtHostnameSelected"
        Me.txtHostnameSelected.Size = New System.Drawing.Size(62, 21)
        Me.txtHostnameSelected.TabIndex = 227
        Me.txtHostnameSelected.Visible = False
        '
        'txtUserIDSelected
        '
        Me.txtUserIDSelected.Location = New System.Drawing.Point(94, 11)
        Me.txtUserIDSelected.Name = "txtUserIDSelected"
        Me.txtUserIDSelected.Size = New System.Drawing.Size(62, 21)
        Me.txtUserIDSelected.TabIndex = 226
        Me.txtUserIDSelected.Visible = False
        '
        'txtStationSelected
        '
        Me.txtStationSelected.Location = New System.Drawing.Point(101, 83)
        Me.txtStationSelected.Name = "txtStationSelected"
        Me.txtStationSelected.Size = New System.Drawing.Size(122, 21)
        Me.txtStationSelected.TabIndex = 224
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(97, 67)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(52, 13)
        Me.Label63.TabIndex = 225
        Me.Label63.Text = "Station:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.pictContactImg, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(235, 24)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(98, 88)
        Me.TableLayoutPanel2.TabIndex = 223
        '
        'pictContactImg
        '
        Me.pictContactImg.Image = My.Resources.Resources.Person
        Me.pictContactImg.Location = New System.Drawing.Point(6, 6)
        Me.pictContactImg.Name = "pictContactImg"
        Me.pictContactImg.Size = New System.Drawing.Size(86, 76)
        Me.pictContactImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictContactImg.TabIndex = 0
        Me.pictContactImg.TabStop = False
        '
        'txtSuperisorName
        '
        Me.txtSuperisorName.Location = New System.Drawing.Point(7, 134)
        Me.txtSuperisorName.Name = "txtSuperisorName"
        Me.txtSuperisorName.Size = New System.Drawing.Size(217, 21)
        Me.txtSuperisorName.TabIndex = 222
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 118)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 13)
        Me.Label18.TabIndex = 221
        Me.Label18.Text = "Supervisor:"
        '
        'txtExtensionSelected
        '
        Me.txtExtensionSelected.Location = New System.Drawing.Point(8, 83)
        Me.txtExtensionSelected.Name = "txtExtensionSelected"
        Me.txtExtensionSelected.Size = New System.Drawing.Size(87, 21)
        Me.txtExtensionSelected.TabIndex = 217
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(23, 67)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 218
        Me.Label16.Text = "Extension:"
        '
        'txtUserSelected
        '
        Me.txtUserSelected.Location = New System.Drawing.Point(6, 38)
        Me.txtUserSelected.Name = "txtUserSelected"
        Me.txtUserSelected.Size = New System.Drawing.Size(218, 21)
        Me.txtUserSelected.TabIndex = 214
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 213
        Me.Label17.Text = "Name:"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtTalkTime)
        Me.GroupBox13.Controls.Add(Me.Label26)
        Me.GroupBox13.Controls.Add(Me.Label23)
        Me.GroupBox13.Controls.Add(Me.txtPhoneClient)
        Me.GroupBox13.Controls.Add(Me.txtClientName)
        Me.GroupBox13.Controls.Add(Me.Label4)
        Me.GroupBox13.Controls.Add(Me.lblClickDial)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 198)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(344, 110)
        Me.GroupBox13.TabIndex = 225
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Caller Informations:"
        '
        'txtTalkTime
        '
        Me.txtTalkTime.Location = New System.Drawing.Point(260, 40)
        Me.txtTalkTime.Name = "txtTalkTime"
        Me.txtTalkTime.Size = New System.Drawing.Size(73, 21)
        Me.txtTalkTime.TabIndex = 221
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(259, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(68, 13)
        Me.Label26.TabIndex = 222
        Me.Label26.Text = "Talk Time:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(23, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 13)
        Me.Label23.TabIndex = 213
        Me.Label23.Text = "Phone:"
        '
        'txtPhoneClient
        '
        Me.txtPhoneClient.Location = New System.Drawing.Point(8, 40)
        Me.txtPhoneClient.Name = "txtPhoneClient"
        Me.txtPhoneClient.Size = New System.Drawing.Size(242, 21)
        Me.txtPhoneClient.TabIndex = 212
        '
        'txtClientName
        '
        Me.txtClientName.Location = New System.Drawing.Point(7, 79)
        Me.txtClientName.Name = "txtClientName"
        Me.txtClientName.Size = New System.Drawing.Size(245, 21)
        Me.txtClientName.TabIndex = 214
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 211
        Me.Label4.Text = "Name:"
        '
        'lblClickDial
        '
        Me.lblClickDial.Image = My.Resources.Resources.Phone_number1
        Me.lblClickDial.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblClickDial.Location = New System.Drawing.Point(5, 22)
        Me.lblClickDial.Name = "lblClickDial"
        Me.lblClickDial.Size = New System.Drawing.Size(21, 16)
        Me.lblClickDial.TabIndex = 210
        Me.lblClickDial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(351, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 223
        Me.Label19.Text = "Observations:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(353, 48)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(284, 260)
        Me.txtNote.TabIndex = 210
        '
        'Panel29
        '
        Me.Panel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel29.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel29.Controls.Add(Me.Label28)
        Me.Panel29.Location = New System.Drawing.Point(1, 2)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(647, 22)
        Me.Panel29.TabIndex = 47
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(2, 3)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(151, 14)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Call Informations"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grpboxSearcFilter)
        Me.TabPage3.Controls.Add(Me.GroupBox14)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(654, 339)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Recorded Calls "
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'grpboxSearcFilter
        '
        Me.grpboxSearcFilter.Controls.Add(Me.cmbDisposition)
        Me.grpboxSearcFilter.Controls.Add(Me.Label60)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbCallTypeFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbUserIDFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.Label25)
        Me.grpboxSearcFilter.Controls.Add(Me.dtpEndTime)
        Me.grpboxSearcFilter.Controls.Add(Me.Label42)
        Me.grpboxSearcFilter.Controls.Add(Me.dtpInitTime)
        Me.grpboxSearcFilter.Controls.Add(Me.Label24)
        Me.grpboxSearcFilter.Controls.Add(Me.dtpEndDate)
        Me.grpboxSearcFilter.Controls.Add(Me.cmbUserFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.Label41)
        Me.grpboxSearcFilter.Controls.Add(Me.chkusedatetime)
        Me.grpboxSearcFilter.Controls.Add(Me.lblDateFilter)
        Me.grpboxSearcFilter.Controls.Add(Me.dtpInitDate)
        Me.grpboxSearcFilter.Controls.Add(Me.cmdFilterCalls)
        Me.grpboxSearcFilter.Controls.Add(Me.Label40)
        Me.grpboxSearcFilter.Location = New System.Drawing.Point(3, 3)
        Me.grpboxSearcFilter.Name = "grpboxSearcFilter"
        Me.grpboxSearcFilter.Size = New System.Drawing.Size(461, 106)
        Me.grpboxSearcFilter.TabIndex = 327
        Me.grpboxSearcFilter.TabStop = False
        '
        'cmbDisposition
        '
        Me.cmbDisposition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisposition.Location = New System.Drawing.Point(58, 75)
        Me.cmbDisposition.Name = "cmbDisposition"
        Me.cmbDisposition.Size = New System.Drawing.Size(134, 21)
        Me.cmbDisposition.TabIndex = 392
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(3, 74)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(62, 16)
        Me.Label60.TabIndex = 391
        Me.Label60.Text = "Status :"
        '
        'cmbCallTypeFilter
        '
        Me.cmbCallTypeFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCallTypeFilter.Location = New System.Drawing.Point(58, 44)
        Me.cmbCallTypeFilter.Name = "cmbCallTypeFilter"
        Me.cmbCallTypeFilter.Size = New System.Drawing.Size(134, 21)
        Me.cmbCallTypeFilter.TabIndex = 383
        '
        'cmbUserIDFilter
        '
        Me.cmbUserIDFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserIDFilter.Location = New System.Drawing.Point(205, 85)
        Me.cmbUserIDFilter.Name = "cmbUserIDFilter"
        Me.cmbUserIDFilter.Size = New System.Drawing.Size(120, 21)
        Me.cmbUserIDFilter.TabIndex = 390
        Me.cmbUserIDFilter.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(310, 54)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(68, 16)
        Me.Label25.TabIndex = 389
        Me.Label25.Text = "Time To:"
        '
        'dtpEndTime
        '
        Me.dtpEndTime.Enabled = False
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndTime.Location = New System.Drawing.Point(313, 71)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndTime.TabIndex = 388
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(310, 11)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(68, 16)
        Me.Label42.TabIndex = 387
        Me.Label42.Text = "Time From:"
        '
        'dtpInitTime
        '
        Me.dtpInitTime.Enabled = False
        Me.dtpInitTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpInitTime.Location = New System.Drawing.Point(313, 28)
        Me.dtpInitTime.Name = "dtpInitTime"
        Me.dtpInitTime.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitTime.TabIndex = 386
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(202, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(68, 16)
        Me.Label24.TabIndex = 385
        Me.Label24.Text = "Date To:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(205, 70)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndDate.TabIndex = 384
        '
        'cmbUserFilter
        '
        Me.cmbUserFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserFilter.Location = New System.Drawing.Point(58, 13)
        Me.cmbUserFilter.Name = "cmbUserFilter"
        Me.cmbUserFilter.Size = New System.Drawing.Size(134, 21)
        Me.cmbUserFilter.TabIndex = 18
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(3, 44)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(62, 16)
        Me.Label41.TabIndex = 382
        Me.Label41.Text = "Call Type :"
        '
        'chkusedatetime
        '
        Me.chkusedatetime.Location = New System.Drawing.Point(385, 9)
        Me.chkusedatetime.Name = "chkusedatetime"
        Me.chkusedatetime.Size = New System.Drawing.Size(70, 16)
        Me.chkusedatetime.TabIndex = 378
        Me.chkusedatetime.Text = "Use time"
        '
        'lblDateFilter
        '
        Me.lblDateFilter.Location = New System.Drawing.Point(202, 10)
        Me.lblDateFilter.Name = "lblDateFilter"
        Me.lblDateFilter.Size = New System.Drawing.Size(68, 16)
        Me.lblDateFilter.TabIndex = 376
        Me.lblDateFilter.Text = "Date From:"
        '
        'dtpInitDate
        '
        Me.dtpInitDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInitDate.Location = New System.Drawing.Point(205, 27)
        Me.dtpInitDate.Name = "dtpInitDate"
        Me.dtpInitDate.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitDate.TabIndex = 375
        '
        'cmdFilterCalls
        '
        Me.cmdFilterCalls.Image = My.Resources.Resources.Accept
        Me.cmdFilterCalls.Location = New System.Drawing.Point(425, 29)
        Me.cmdFilterCalls.Name = "cmdFilterCalls"
        Me.cmdFilterCalls.Size = New System.Drawing.Size(30, 60)
        Me.cmdFilterCalls.TabIndex = 373
        Me.cmdFilterCalls.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(3, 14)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(56, 16)
        Me.Label40.TabIndex = 17
        Me.Label40.Text = "User :"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.chkAutoSearch)
        Me.GroupBox14.Controls.Add(Me.chkUseFilter)
        Me.GroupBox14.Controls.Add(Me.btnFind)
        Me.GroupBox14.Controls.Add(Me.Label48)
        Me.GroupBox14.Controls.Add(Me.cmbSearchParams)
        Me.GroupBox14.Controls.Add(Me.Label49)
        Me.GroupBox14.Controls.Add(Me.cmbSearchBy)
        Me.GroupBox14.Location = New System.Drawing.Point(470, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(180, 106)
        Me.GroupBox14.TabIndex = 325
        Me.GroupBox14.TabStop = False
        '
        'chkAutoSearch
        '
        Me.chkAutoSearch.Location = New System.Drawing.Point(67, 5)
        Me.chkAutoSearch.Name = "chkAutoSearch"
        Me.chkAutoSearch.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearch.TabIndex = 375
        Me.chkAutoSearch.Text = "Auto Search"
        Me.chkAutoSearch.Visible = False
        '
        'chkUseFilter
        '
        Me.chkUseFilter.Checked = True
        Me.chkUseFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFilter.Location = New System.Drawing.Point(102, 9)
        Me.chkUseFilter.Name = "chkUseFilter"
        Me.chkUseFilter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseFilter.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilter.TabIndex = 374
        Me.chkUseFilter.Text = "Use filter"
        Me.chkUseFilter.Visible = False
        '
        'btnFind
        '
        Me.btnFind.Image = My.Resources.Resources.Search
        Me.btnFind.Location = New System.Drawing.Point(140, 30)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(32, 57)
        Me.btnFind.TabIndex = 372
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(6, 51)
        Me.Label48.Name = "Label48"
    End Sub

End Class
