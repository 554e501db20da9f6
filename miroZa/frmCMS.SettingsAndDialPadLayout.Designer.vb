Partial Class frmCMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMS))
        Me.ComboBox5.Size = New System.Drawing.Size(126, 21)
        Me.ComboBox5.TabIndex = 21
        Me.Label83.Location = New System.Drawing.Point(4, 10)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(144, 16)
        Me.Label83.TabIndex = 17
        Me.Label83.Text = "Search by"
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Location = New System.Drawing.Point(7, 26)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(127, 21)
        Me.ComboBox6.TabIndex = 18
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(291, 302)
        Me.TabControl1.TabIndex = 200
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(283, 276)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Codec/Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.Panel3.BackColor = System.Drawing.SystemColors.Window
        Me.Panel3.Controls.Add(Me.Frame5)
        Me.Panel3.Controls.Add(Me.Frame6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(-1, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(283, 269)
        Me.Panel3.TabIndex = 3
        Me.Frame5.BackColor = System.Drawing.SystemColors.Window
        Me.Frame5.Controls.Add(Me.CheckForceInbandDTMF)
        Me.Frame5.Controls.Add(Me.CheckAGC)
        Me.Frame5.Controls.Add(Me.CheckDisturb)
        Me.Frame5.Controls.Add(Me.CheckMicBoost)
        Me.Frame5.Controls.Add(Me.CheckEchoCancel)
        Me.Frame5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(6, 109)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(269, 139)
        Me.Frame5.TabIndex = 110
        Me.Frame5.TabStop = False
        Me.Frame5.Text = " Other Settings "
        Me.CheckForceInbandDTMF.BackColor = System.Drawing.SystemColors.Window
        Me.CheckForceInbandDTMF.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckForceInbandDTMF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckForceInbandDTMF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckForceInbandDTMF.Location = New System.Drawing.Point(8, 117)
        Me.CheckForceInbandDTMF.Name = "CheckForceInbandDTMF"
        Me.CheckForceInbandDTMF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckForceInbandDTMF.Size = New System.Drawing.Size(146, 17)
        Me.CheckForceInbandDTMF.TabIndex = 80
        Me.CheckForceInbandDTMF.Text = "Force Inband DTMF"
        Me.CheckForceInbandDTMF.UseVisualStyleBackColor = False
        Me.CheckForceInbandDTMF.Visible = False
        Me.CheckAGC.BackColor = System.Drawing.SystemColors.Window
        Me.CheckAGC.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAGC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAGC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAGC.Location = New System.Drawing.Point(8, 45)
        Me.CheckAGC.Name = "CheckAGC"
        Me.CheckAGC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckAGC.Size = New System.Drawing.Size(169, 17)
        Me.CheckAGC.TabIndex = 79
        Me.CheckAGC.Text = "AGC (Auto Gain Control)"
        Me.CheckAGC.UseVisualStyleBackColor = False
        Me.CheckDisturb.BackColor = System.Drawing.SystemColors.Window
        Me.CheckDisturb.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckDisturb.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDisturb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckDisturb.Location = New System.Drawing.Point(8, 93)
        Me.CheckDisturb.Name = "CheckDisturb"
        Me.CheckDisturb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckDisturb.Size = New System.Drawing.Size(100, 17)
        Me.CheckDisturb.TabIndex = 53
        Me.CheckDisturb.Text = "Don't disturb"
        Me.CheckDisturb.UseVisualStyleBackColor = False
        Me.CheckDisturb.Visible = False
        Me.CheckMicBoost.BackColor = System.Drawing.SystemColors.Window
        Me.CheckMicBoost.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckMicBoost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMicBoost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckMicBoost.Location = New System.Drawing.Point(8, 69)
        Me.CheckMicBoost.Name = "CheckMicBoost"
        Me.CheckMicBoost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckMicBoost.Size = New System.Drawing.Size(161, 17)
        Me.CheckMicBoost.TabIndex = 52
        Me.CheckMicBoost.Text = "Mic Boost"
        Me.CheckMicBoost.UseVisualStyleBackColor = False
        Me.CheckEchoCancel.BackColor = System.Drawing.SystemColors.Window
        Me.CheckEchoCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckEchoCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckEchoCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckEchoCancel.Location = New System.Drawing.Point(8, 21)
        Me.CheckEchoCancel.Name = "CheckEchoCancel"
        Me.CheckEchoCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckEchoCancel.Size = New System.Drawing.Size(163, 17)
        Me.CheckEchoCancel.TabIndex = 51
        Me.CheckEchoCancel.Text = "Echo/Noise Cancellation"
        Me.CheckEchoCancel.UseVisualStyleBackColor = False
        Me.Frame6.BackColor = System.Drawing.SystemColors.Window
        Me.Frame6.Controls.Add(Me.CheckG729)
        Me.Frame6.Controls.Add(Me.CheckG711U)
        Me.Frame6.Controls.Add(Me.CheckG711A)
        Me.Frame6.Controls.Add(Me.CheckiLBC)
        Me.Frame6.Controls.Add(Me.CheckGSM610)
        Me.Frame6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(3, 31)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(273, 69)
        Me.Frame6.TabIndex = 109
        Me.Frame6.TabStop = False
        Me.Frame6.Text = " Supported Voice Codecs "
        Me.CheckG729.BackColor = System.Drawing.SystemColors.Window
        Me.CheckG729.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckG729.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckG729.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckG729.Location = New System.Drawing.Point(199, 24)
        Me.CheckG729.Name = "CheckG729"
        Me.CheckG729.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckG729.Size = New System.Drawing.Size(57, 17)
        Me.CheckG729.TabIndex = 51
        Me.CheckG729.Text = "G729"
        Me.CheckG729.UseVisualStyleBackColor = False
        Me.CheckG711U.BackColor = System.Drawing.SystemColors.Window
        Me.CheckG711U.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckG711U.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckG711U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckG711U.Location = New System.Drawing.Point(95, 24)
        Me.CheckG711U.Name = "CheckG711U"
        Me.CheckG711U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckG711U.Size = New System.Drawing.Size(98, 17)
        Me.CheckG711U.TabIndex = 50
        Me.CheckG711U.Text = "G711 U-LAW"
        Me.CheckG711U.UseVisualStyleBackColor = False
        Me.CheckG711A.BackColor = System.Drawing.SystemColors.Window
        Me.CheckG711A.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckG711A.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckG711A.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckG711A.Location = New System.Drawing.Point(95, 47)
        Me.CheckG711A.Name = "CheckG711A"
        Me.CheckG711A.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckG711A.Size = New System.Drawing.Size(98, 17)
        Me.CheckG711A.TabIndex = 49
        Me.CheckG711A.Text = "G711 A-LAW"
        Me.CheckG711A.UseVisualStyleBackColor = False
        Me.CheckiLBC.BackColor = System.Drawing.SystemColors.Window
        Me.CheckiLBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckiLBC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckiLBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckiLBC.Location = New System.Drawing.Point(8, 47)
        Me.CheckiLBC.Name = "CheckiLBC"
        Me.CheckiLBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckiLBC.Size = New System.Drawing.Size(57, 17)
        Me.CheckiLBC.TabIndex = 48
        Me.CheckiLBC.Text = "iLBC"
        Me.CheckiLBC.UseVisualStyleBackColor = False
        Me.CheckGSM610.BackColor = System.Drawing.SystemColors.Window
        Me.CheckGSM610.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckGSM610.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckGSM610.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckGSM610.Location = New System.Drawing.Point(8, 24)
        Me.CheckGSM610.Name = "CheckGSM610"
        Me.CheckGSM610.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckGSM610.Size = New System.Drawing.Size(81, 17)
        Me.CheckGSM610.TabIndex = 47
        Me.CheckGSM610.Text = "GSM 6.10"
        Me.CheckGSM610.UseVisualStyleBackColor = False
        Me.Panel4.BackColor = System.Drawing.Color.Silver
        Me.Panel4.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(281, 21)
        Me.Panel4.TabIndex = 0
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(2, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(275, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Codec/Settings"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(283, 276)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sound(s)"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Location = New System.Drawing.Point(-1, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(286, 267)
        Me.Panel5.TabIndex = 2
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.ListAudioOut)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(7, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(272, 119)
        Me.GroupBox1.TabIndex = 158
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Audio OUT "
        Me.ListAudioOut.BackColor = System.Drawing.SystemColors.Window
        Me.ListAudioOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListAudioOut.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListAudioOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListAudioOut.Location = New System.Drawing.Point(6, 17)
        Me.ListAudioOut.Name = "ListAudioOut"
        Me.ListAudioOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListAudioOut.Size = New System.Drawing.Size(260, 95)
        Me.ListAudioOut.TabIndex = 45
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox2.Controls.Add(Me.ListAudioIn)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(7, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(272, 111)
        Me.GroupBox2.TabIndex = 157
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Audio IN"
        Me.ListAudioIn.BackColor = System.Drawing.SystemColors.Window
        Me.ListAudioIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListAudioIn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListAudioIn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListAudioIn.Location = New System.Drawing.Point(6, 17)
        Me.ListAudioIn.Name = "ListAudioIn"
        Me.ListAudioIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListAudioIn.Size = New System.Drawing.Size(260, 82)
        Me.ListAudioIn.TabIndex = 45
        Me.Panel6.BackColor = System.Drawing.Color.Silver
        Me.Panel6.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(283, 22)
        Me.Panel6.TabIndex = 0
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Location = New System.Drawing.Point(2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(275, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Sound Device(s)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tlpSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tlpSettings.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpSettings.ColumnCount = 1
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSettings.Controls.Add(Me.Panel7, 0, 0)
        Me.tlpSettings.Location = New System.Drawing.Point(1007, 622)
        Me.tlpSettings.Name = "tlpSettings"
        Me.tlpSettings.RowCount = 1
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 375.0!))
        Me.tlpSettings.Size = New System.Drawing.Size(303, 378)
        Me.tlpSettings.TabIndex = 226
        Me.tlpSettings.Visible = False
        Me.Panel7.BackColor = System.Drawing.SystemColors.Window
        Me.Panel7.Controls.Add(Me.TabControl1)
        Me.Panel7.Controls.Add(Me.cmbCloseSettings)
        Me.Panel7.Controls.Add(Me.Panel15)
        Me.Panel7.Location = New System.Drawing.Point(6, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(291, 365)
        Me.Panel7.TabIndex = 0
        Me.cmbCloseSettings.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCloseSettings.Location = New System.Drawing.Point(238, 333)
        Me.cmbCloseSettings.Name = "cmbCloseSettings"
        Me.cmbCloseSettings.Size = New System.Drawing.Size(50, 28)
        Me.cmbCloseSettings.TabIndex = 231
        Me.cmbCloseSettings.Text = "Close"
        Me.cmbCloseSettings.UseVisualStyleBackColor = True
        Me.Panel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel15.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel15.Controls.Add(Me.Label31)
        Me.Panel15.Location = New System.Drawing.Point(0, 3)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(288, 22)
        Me.Panel15.TabIndex = 205
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(2, 2)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(283, 17)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Settings"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TimerRefreshUsers.Interval = 1000
        Me.Timer3.Interval = 1000
        Me.TimerSupMonitoring.Interval = 1000
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip6.CanOverflow = False
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbtnServerPROXY, Me.ToolStripSeparator1, Me.tstBtnExit})
        Me.ToolStrip6.Location = New System.Drawing.Point(856, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(158, 21)
        Me.ToolStrip6.TabIndex = 229
        Me.tstbtnServerPROXY.Image = My.Resources.Resources.Server
        Me.tstbtnServerPROXY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnServerPROXY.Name = "tstbtnServerPROXY"
        Me.tstbtnServerPROXY.Size = New System.Drawing.Size(91, 18)
        Me.tstbtnServerPROXY.Text = "Sip Account"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 21)
        Me.tstBtnExit.Image = CType(resources.GetObject("tstBtnExit.Image"), System.Drawing.Image)
        Me.tstBtnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExit.Name = "tstBtnExit"
        Me.tstBtnExit.Size = New System.Drawing.Size(45, 18)
        Me.tstBtnExit.Text = "Exit"
        Me.stbStatus.BackColor = System.Drawing.Color.Transparent
        Me.stbStatus.BackgroundImage = My.Resources.Resources.captchabg
        Me.stbStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.stbStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblStationInf, Me.lblUserInf, Me.lblProxyInf})
        Me.stbStatus.Location = New System.Drawing.Point(0, 714)
        Me.stbStatus.Name = "stbStatus"
        Me.stbStatus.Size = New System.Drawing.Size(1014, 22)
        Me.stbStatus.TabIndex = 220
        Me.stbStatus.Text = "StatusStrip1"
        Me.lblStatus.AutoSize = False
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(200, 17)
        Me.lblStationInf.AutoSize = False
        Me.lblStationInf.Image = My.Resources.Resources.Checking_area
        Me.lblStationInf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStationInf.Name = "lblStationInf"
        Me.lblStationInf.Size = New System.Drawing.Size(120, 17)
        Me.lblUserInf.AutoSize = False
        Me.lblUserInf.Image = My.Resources.Resources.User
        Me.lblUserInf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUserInf.Name = "lblUserInf"
        Me.lblUserInf.Size = New System.Drawing.Size(120, 17)
        Me.lblProxyInf.AutoSize = False
        Me.lblProxyInf.Image = My.Resources.Resources.Server
        Me.lblProxyInf.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProxyInf.Name = "lblProxyInf"
        Me.lblProxyInf.Size = New System.Drawing.Size(120, 17)
        Me.PictureBox1.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox1.Location = New System.Drawing.Point(351, 309)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 4)
        Me.PictureBox1.TabIndex = 202
        Me.PictureBox1.TabStop = False
        Me.PictureBox2.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox2.Location = New System.Drawing.Point(350, 50)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(320, 4)
        Me.PictureBox2.TabIndex = 200
        Me.PictureBox2.TabStop = False
        Me.PanelScreen.AllowDrop = True
        Me.PanelScreen.BackgroundImage = My.Resources.Resources.ccdexscrnew3
        Me.PanelScreen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelScreen.Controls.Add(Me.lblDuration)
        Me.PanelScreen.Controls.Add(Me.lblCallerInfo)
        Me.PanelScreen.Controls.Add(Me.pictImgLine8)
        Me.PanelScreen.Controls.Add(Me.pictImgLine7)
        Me.PanelScreen.Controls.Add(Me.pictImgLine6)
        Me.PanelScreen.Controls.Add(Me.pictImgLine5)
        Me.PanelScreen.Controls.Add(Me.pictImgLine4)
        Me.PanelScreen.Controls.Add(Me.pictImgLine3)
        Me.PanelScreen.Controls.Add(Me.pictImgLine2)
        Me.PanelScreen.Controls.Add(Me.pictImgLine1)
        Me.PanelScreen.Controls.Add(Me.lblimgspk)
        Me.PanelScreen.Controls.Add(Me.lblTalkTime)
        Me.PanelScreen.Controls.Add(Me.PanelSpk)
        Me.PanelScreen.Controls.Add(Me.lblimgmuteon)
        Me.PanelScreen.Controls.Add(Me.pictOffLine)
        Me.PanelScreen.Controls.Add(Me.lblExtension)
        Me.PanelScreen.Controls.Add(Me.lblDisplayLine)
        Me.PanelScreen.Controls.Add(Me.lblScrDisplay)
        Me.PanelScreen.Controls.Add(Me.cmbNumberToDial)
        Me.PanelScreen.Controls.Add(Me.cmdOnOffLine)
        Me.PanelScreen.Controls.Add(Me.cmdHangupCall)
        Me.PanelScreen.Controls.Add(Me.BtnDialPadNo)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad0)
        Me.PanelScreen.Controls.Add(Me.BtnDialPadStar)
        Me.PanelScreen.Controls.Add(Me.BnThreeWay)
        Me.PanelScreen.Controls.Add(Me.cmdHold)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad9)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad8)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad7)
        Me.PanelScreen.Controls.Add(Me.BnForwardTo)
        Me.PanelScreen.Controls.Add(Me.Cancel)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad6)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad5)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad4)
        Me.PanelScreen.Controls.Add(Me.DialDirect)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad2)
        Me.PanelScreen.Controls.Add(Me.BnTransferDial)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad3)
        Me.PanelScreen.Controls.Add(Me.BtnDialPad1)
        Me.PanelScreen.Controls.Add(Me.lblMicSel)
        Me.PanelScreen.Location = New System.Drawing.Point(358, 54)
        Me.PanelScreen.Name = "PanelScreen"
        Me.PanelScreen.Size = New System.Drawing.Size(308, 256)
        Me.PanelScreen.TabIndex = 198
        Me.lblDuration.AutoSize = True
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.Location = New System.Drawing.Point(216, 73)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(17, 10)
        Me.lblDuration.TabIndex = 216
        Me.lblDuration.Text = "    "
        Me.lblCallerInfo.AutoSize = True
        Me.lblCallerInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCallerInfo.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallerInfo.Location = New System.Drawing.Point(121, 43)
        Me.lblCallerInfo.Name = "lblCallerInfo"
        Me.lblCallerInfo.Size = New System.Drawing.Size(17, 10)
        Me.lblCallerInfo.TabIndex = 215
        Me.lblCallerInfo.Text = "    "
        Me.pictImgLine8.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine8.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine8.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine8.Location = New System.Drawing.Point(170, 73)
        Me.pictImgLine8.Name = "pictImgLine8"
        Me.pictImgLine8.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine8.TabIndex = 213
        Me.pictImgLine8.TabStop = False
        Me.pictImgLine8.Visible = False
        Me.pictImgLine7.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine7.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine7.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine7.Location = New System.Drawing.Point(156, 73)
        Me.pictImgLine7.Name = "pictImgLine7"
        Me.pictImgLine7.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine7.TabIndex = 212
        Me.pictImgLine7.TabStop = False
        Me.pictImgLine7.Visible = False
        Me.pictImgLine6.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine6.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine6.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine6.Location = New System.Drawing.Point(142, 73)
        Me.pictImgLine6.Name = "pictImgLine6"
        Me.pictImgLine6.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine6.TabIndex = 211
        Me.pictImgLine6.TabStop = False
        Me.pictImgLine6.Visible = False
        Me.pictImgLine5.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine5.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine5.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine5.Location = New System.Drawing.Point(128, 73)
        Me.pictImgLine5.Name = "pictImgLine5"
        Me.pictImgLine5.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine5.TabIndex = 210
        Me.pictImgLine5.TabStop = False
        Me.pictImgLine5.Visible = False
        Me.pictImgLine4.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine4.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine4.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine4.Location = New System.Drawing.Point(114, 73)
        Me.pictImgLine4.Name = "pictImgLine4"
        Me.pictImgLine4.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine4.TabIndex = 209
        Me.pictImgLine4.TabStop = False
        Me.pictImgLine4.Visible = False
        Me.pictImgLine3.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine3.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine3.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine3.Location = New System.Drawing.Point(100, 73)
        Me.pictImgLine3.Name = "pictImgLine3"
        Me.pictImgLine3.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine3.TabIndex = 208
        Me.pictImgLine3.TabStop = False
        Me.pictImgLine3.Visible = False
        Me.pictImgLine2.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine2.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine2.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine2.Location = New System.Drawing.Point(86, 73)
        Me.pictImgLine2.Name = "pictImgLine2"
        Me.pictImgLine2.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine2.TabIndex = 207
        Me.pictImgLine2.TabStop = False
        Me.pictImgLine2.Visible = False
        Me.pictImgLine1.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine1.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictImgLine1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine1.Image = My.Resources.Resources.ImgLine24
        Me.pictImgLine1.Location = New System.Drawing.Point(72, 73)
        Me.pictImgLine1.Name = "pictImgLine1"
        Me.pictImgLine1.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine1.TabIndex = 206
        Me.pictImgLine1.TabStop = False
        Me.pictImgLine1.Visible = False
        Me.lblimgspk.BackColor = System.Drawing.Color.Transparent
        Me.lblimgspk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimgspk.ForeColor = System.Drawing.Color.Red
        Me.lblimgspk.Location = New System.Drawing.Point(246, 48)
        Me.lblimgspk.Name = "lblimgspk"
        Me.lblimgspk.Size = New System.Drawing.Size(14, 17)
        Me.lblimgspk.TabIndex = 202
        Me.lblTalkTime.AutoSize = True
        Me.lblTalkTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTalkTime.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTalkTime.Location = New System.Drawing.Point(79, 43)
        Me.lblTalkTime.Name = "lblTalkTime"
        Me.lblTalkTime.Size = New System.Drawing.Size(14, 10)
        Me.lblTalkTime.TabIndex = 201
        Me.lblTalkTime.Text = "   "
        Me.PanelSpk.BackColor = System.Drawing.Color.Gray
        Me.PanelSpk.Controls.Add(Me.chkMuteSpk)
        Me.PanelSpk.Controls.Add(Me.tbSpeaker)
        Me.PanelSpk.Location = New System.Drawing.Point(240, 66)
        Me.PanelSpk.Name = "PanelSpk"
        Me.PanelSpk.Size = New System.Drawing.Size(23, 76)
        Me.PanelSpk.TabIndex = 200
        Me.PanelSpk.Visible = False
        Me.chkMuteSpk.Location = New System.Drawing.Point(5, 59)
        Me.chkMuteSpk.Name = "chkMuteSpk"
        Me.chkMuteSpk.Size = New System.Drawing.Size(15, 13)
        Me.chkMuteSpk.TabIndex = 0
        Me.chkMuteSpk.UseVisualStyleBackColor = True
        Me.tbSpeaker.AutoSize = False
        Me.tbSpeaker.BackColor = System.Drawing.Color.Gray
        Me.tbSpeaker.Location = New System.Drawing.Point(2, 3)
        Me.tbSpeaker.Name = "tbSpeaker"
        Me.tbSpeaker.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbSpeaker.Size = New System.Drawing.Size(21, 59)
        Me.tbSpeaker.TabIndex = 198
        Me.tbSpeaker.TickStyle = System.Windows.Forms.TickStyle.None
        Me.lblimgmuteon.AutoSize = True
        Me.lblimgmuteon.BackColor = System.Drawing.Color.Transparent
        Me.lblimgmuteon.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimgmuteon.ForeColor = System.Drawing.Color.Red
        Me.lblimgmuteon.Location = New System.Drawing.Point(246, 48)
        Me.lblimgmuteon.Name = "lblimgmuteon"
        Me.lblimgmuteon.Size = New System.Drawing.Size(14, 14)
        Me.lblimgmuteon.TabIndex = 92
        Me.lblimgmuteon.Text = "x"
        Me.lblimgmuteon.Visible = False
        Me.pictOffLine.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictOffLine.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.pictOffLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictOffLine.Image = My.Resources.Resources.imgoffline
        Me.pictOffLine.Location = New System.Drawing.Point(244, 71)
        Me.pictOffLine.Name = "pictOffLine"
        Me.pictOffLine.Size = New System.Drawing.Size(11, 11)
        Me.pictOffLine.TabIndex = 91
        Me.pictOffLine.TabStop = False
        Me.lblExtension.AutoSize = True
        Me.lblExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblExtension.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(215, 43)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(0, 10)
        Me.lblExtension.TabIndex = 90
        Me.lblDisplayLine.AutoSize = True
        Me.lblDisplayLine.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplayLine.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayLine.Location = New System.Drawing.Point(41, 73)
        Me.lblDisplayLine.Name = "lblDisplayLine"
        Me.lblDisplayLine.Size = New System.Drawing.Size(22, 10)
        Me.lblDisplayLine.TabIndex = 89
        Me.lblDisplayLine.Text = "Line:"
        Me.lblScrDisplay.AutoSize = True
        Me.lblScrDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblScrDisplay.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrDisplay.Location = New System.Drawing.Point(42, 42)
        Me.lblScrDisplay.Name = "lblScrDisplay"
        Me.lblScrDisplay.Size = New System.Drawing.Size(35, 10)
        Me.lblScrDisplay.TabIndex = 88
        Me.lblScrDisplay.Text = "Number:"
        Me.cmbNumberToDial.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbNumberToDial.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.HistoryList
        Me.cmbNumberToDial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbNumberToDial.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNumberToDial.FormattingEnabled = True
        Me.cmbNumberToDial.IntegralHeight = False
        Me.cmbNumberToDial.Location = New System.Drawing.Point(43, 53)
        Me.cmbNumberToDial.Name = "cmbNumberToDial"
        Me.cmbNumberToDial.Size = New System.Drawing.Size(195, 20)
        Me.cmbNumberToDial.TabIndex = 87
        Me.cmdOnOffLine.Location = New System.Drawing.Point(208, 198)
        Me.cmdOnOffLine.Name = "cmdOnOffLine"
        Me.cmdOnOffLine.Size = New System.Drawing.Size(58, 20)
        Me.cmdOnOffLine.TabIndex = 78
        Me.cmdOnOffLine.Text = "Go On"
        Me.cmdOnOffLine.UseVisualStyleBackColor = True
        Me.cmdHangupCall.Location = New System.Drawing.Point(160, 198)
        Me.cmdHangupCall.Name = "cmdHangupCall"
        Me.cmdHangupCall.Size = New System.Drawing.Size(45, 20)
        Me.cmdHangupCall.TabIndex = 77
        Me.cmdHangupCall.Text = "End"
        Me.cmdHangupCall.UseVisualStyleBackColor = True
        Me.BtnDialPadNo.Location = New System.Drawing.Point(126, 198)
        Me.BtnDialPadNo.Name = "BtnDialPadNo"
        Me.BtnDialPadNo.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPadNo.TabIndex = 76
        Me.BtnDialPadNo.Text = "#"
        Me.BtnDialPadNo.UseVisualStyleBackColor = True
        Me.BtnDialPad0.Location = New System.Drawing.Point(85, 198)
        Me.BtnDialPad0.Name = "BtnDialPad0"
        Me.BtnDialPad0.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad0.TabIndex = 75
        Me.BtnDialPad0.Text = "0"
        Me.BtnDialPad0.UseVisualStyleBackColor = True
        Me.BtnDialPadStar.Location = New System.Drawing.Point(46, 198)
        Me.BtnDialPadStar.Name = "BtnDialPadStar"
        Me.BtnDialPadStar.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPadStar.TabIndex = 74
        Me.BtnDialPadStar.Text = "*"
        Me.BtnDialPadStar.UseVisualStyleBackColor = True
        Me.BnThreeWay.Location = New System.Drawing.Point(208, 163)
        Me.BnThreeWay.Name = "BnThreeWay"
        Me.BnThreeWay.Size = New System.Drawing.Size(58, 20)
        Me.BnThreeWay.TabIndex = 73
        Me.BnThreeWay.Text = "Confer."
        Me.BnThreeWay.UseVisualStyleBackColor = True
        Me.cmdHold.Location = New System.Drawing.Point(160, 163)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(45, 20)
        Me.cmdHold.TabIndex = 72
        Me.cmdHold.Text = "Hold"
        Me.cmdHold.UseVisualStyleBackColor = True
        Me.BtnDialPad9.Location = New System.Drawing.Point(126, 163)
        Me.BtnDialPad9.Name = "BtnDialPad9"
        Me.BtnDialPad9.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad9.TabIndex = 71
        Me.BtnDialPad9.Text = "9"
        Me.BtnDialPad9.UseVisualStyleBackColor = True
        Me.BtnDialPad8.Location = New System.Drawing.Point(85, 163)
        Me.BtnDialPad8.Name = "BtnDialPad8"
        Me.BtnDialPad8.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad8.TabIndex = 70
        Me.BtnDialPad8.Text = "8"
        Me.BtnDialPad8.UseVisualStyleBackColor = True
        Me.BtnDialPad7.Location = New System.Drawing.Point(46, 163)
        Me.BtnDialPad7.Name = "BtnDialPad7"
        Me.BtnDialPad7.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad7.TabIndex = 69
        Me.BtnDialPad7.Text = "7"
        Me.BtnDialPad7.UseVisualStyleBackColor = True
        Me.BnForwardTo.Location = New System.Drawing.Point(208, 131)
        Me.BnForwardTo.Name = "BnForwardTo"
        Me.BnForwardTo.Size = New System.Drawing.Size(58, 20)
        Me.BnForwardTo.TabIndex = 68
        Me.BnForwardTo.Text = "Pause"
        Me.BnForwardTo.UseVisualStyleBackColor = True
        Me.Cancel.Location = New System.Drawing.Point(160, 131)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(45, 20)
        Me.Cancel.TabIndex = 67
        Me.Cancel.Text = "Clear"
        Me.Cancel.UseVisualStyleBackColor = True
        Me.BtnDialPad6.Location = New System.Drawing.Point(126, 131)
        Me.BtnDialPad6.Name = "BtnDialPad6"
        Me.BtnDialPad6.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad6.TabIndex = 66
        Me.BtnDialPad6.Text = "6"
        Me.BtnDialPad6.UseVisualStyleBackColor = True
        Me.BtnDialPad5.Location = New System.Drawing.Point(85, 131)
        Me.BtnDialPad5.Name = "BtnDialPad5"
        Me.BtnDialPad5.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad5.TabIndex = 65
        Me.BtnDialPad5.Text = "5"
        Me.BtnDialPad5.UseVisualStyleBackColor = True
        Me.BtnDialPad4.Location = New System.Drawing.Point(46, 131)
        Me.BtnDialPad4.Name = "BtnDialPad4"
        Me.BtnDialPad4.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad4.TabIndex = 64
        Me.BtnDialPad4.Text = "4"
        Me.BtnDialPad4.UseVisualStyleBackColor = True
        Me.DialDirect.Location = New System.Drawing.Point(160, 98)
        Me.DialDirect.Name = "DialDirect"
        Me.DialDirect.Size = New System.Drawing.Size(45, 20)
        Me.DialDirect.TabIndex = 61
        Me.DialDirect.Text = "Dial"
        Me.DialDirect.UseVisualStyleBackColor = True
        Me.BtnDialPad2.Location = New System.Drawing.Point(85, 98)
        Me.BtnDialPad2.Name = "BtnDialPad2"
        Me.BtnDialPad2.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad2.TabIndex = 63
        Me.BtnDialPad2.Text = "2"
        Me.BtnDialPad2.UseVisualStyleBackColor = True
        Me.BnTransferDial.Location = New System.Drawing.Point(208, 98)
        Me.BnTransferDial.Name = "BnTransferDial"
        Me.BnTransferDial.Size = New System.Drawing.Size(58, 20)
        Me.BnTransferDial.TabIndex = 60
        Me.BnTransferDial.Text = "Transfer to"
        Me.BnTransferDial.UseVisualStyleBackColor = True
        Me.BtnDialPad3.Location = New System.Drawing.Point(126, 98)
        Me.BtnDialPad3.Name = "BtnDialPad3"
        Me.BtnDialPad3.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad3.TabIndex = 62
        Me.BtnDialPad3.Text = "3"
        Me.BtnDialPad3.UseVisualStyleBackColor = True
        Me.BtnDialPad1.Location = New System.Drawing.Point(46, 98)
        Me.BtnDialPad1.Name = "BtnDialPad1"
        Me.BtnDialPad1.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad1.TabIndex = 59
        Me.BtnDialPad1.Text = "1"
        Me.BtnDialPad1.UseVisualStyleBackColor = True
        Me.lblMicSel.BackColor = System.Drawing.Color.Transparent
        Me.lblMicSel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMicSel.ForeColor = System.Drawing.Color.Red
        Me.lblMicSel.Location = New System.Drawing.Point(243, 65)
        Me.lblMicSel.Name = "lblMicSel"
        Me.lblMicSel.Size = New System.Drawing.Size(14, 17)
        Me.lblMicSel.TabIndex = 214
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.cell_blue
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(352, 24)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(320, 4)
        Me.PictureBox3.TabIndex = 227
        Me.PictureBox3.TabStop = False
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.BackgroundImage = My.Resources.Resources.captchabg
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.Label69)
        Me.Panel2.Controls.Add(Me.Label75)
        Me.Panel2.Controls.Add(Me.lblDisplayInfo)
        Me.Panel2.Controls.Add(Me.lblQueueWaiting)
        Me.Panel2.Controls.Add(Me.Label61)
        Me.Panel2.Controls.Add(Me.Label62)
        Me.Panel2.Location = New System.Drawing.Point(355, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(315, 23)
        Me.Panel2.TabIndex = 228
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label69.Location = New System.Drawing.Point(218, 10)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(0, 13)
        Me.Label69.TabIndex = 198
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Transparent
        Me.Label75.Location = New System.Drawing.Point(218, 9)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(0, 13)
        Me.Label75.TabIndex = 197
        Me.lblDisplayInfo.AutoSize = True
        Me.lblDisplayInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplayInfo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblDisplayInfo.Location = New System.Drawing.Point(8, 4)
        Me.lblDisplayInfo.Name = "lblDisplayInfo"
        Me.lblDisplayInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblDisplayInfo.TabIndex = 196
        Me.lblQueueWaiting.AutoSize = True
        Me.lblQueueWaiting.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQueueWaiting.ForeColor = System.Drawing.Color.Transparent
        Me.lblQueueWaiting.Location = New System.Drawing.Point(173, 6)
        Me.lblQueueWaiting.Name = "lblQueueWaiting"
    End Sub

End Class
