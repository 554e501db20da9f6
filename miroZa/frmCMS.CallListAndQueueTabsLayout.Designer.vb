Partial Class frmCMS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMS))
        Me.Label48.Size = New System.Drawing.Size(84, 16)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "Parameter"
        Me.cmbSearchParams.Location = New System.Drawing.Point(8, 67)
        Me.cmbSearchParams.Name = "cmbSearchParams"
        Me.cmbSearchParams.Size = New System.Drawing.Size(126, 21)
        Me.cmbSearchParams.TabIndex = 21
        Me.Label49.Location = New System.Drawing.Point(4, 10)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(144, 16)
        Me.Label49.TabIndex = 17
        Me.Label49.Text = "Search by"
        Me.cmbSearchBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchBy.Location = New System.Drawing.Point(7, 26)
        Me.cmbSearchBy.Name = "cmbSearchBy"
        Me.cmbSearchBy.Size = New System.Drawing.Size(127, 21)
        Me.cmbSearchBy.TabIndex = 18
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.ProgressBarWave)
        Me.GroupBox8.Controls.Add(Me.dgrdCallList)
        Me.GroupBox8.Controls.Add(Me.ToolStrip2)
        Me.GroupBox8.Controls.Add(Me.Panel22)
        Me.GroupBox8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox8.Location = New System.Drawing.Point(3, 113)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox8.Size = New System.Drawing.Size(645, 226)
        Me.GroupBox8.TabIndex = 122
        Me.GroupBox8.TabStop = False
        Me.ProgressBarWave.Location = New System.Drawing.Point(531, 205)
        Me.ProgressBarWave.Name = "ProgressBarWave"
        Me.ProgressBarWave.Size = New System.Drawing.Size(105, 11)
        Me.ProgressBarWave.TabIndex = 206
        Me.ProgressBarWave.Visible = False
        Me.dgrdCallList.AllowSorting = False
        Me.dgrdCallList.CaptionVisible = False
        Me.dgrdCallList.DataMember = ""
        Me.dgrdCallList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdCallList.Location = New System.Drawing.Point(1, 27)
        Me.dgrdCallList.Name = "dgrdCallList"
        Me.dgrdCallList.ReadOnly = True
        Me.dgrdCallList.Size = New System.Drawing.Size(645, 170)
        Me.dgrdCallList.TabIndex = 325
        Me.dgrdCallList.TabStop = False
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstbtnPlayWave, Me.ToolStripLabel7, Me.tstbtnPauseWave, Me.tstbtnStopWave, Me.ToolStripLabel8, Me.tstBtnExportSel, Me.ToolStripLabel9, Me.tstBtnExportAll, Me.tstbtnCallRecExportXls})
        Me.ToolStrip2.Location = New System.Drawing.Point(2, 198)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(646, 25)
        Me.ToolStrip2.TabIndex = 205
        Me.tstbtnPlayWave.Image = CType(resources.GetObject("tstbtnPlayWave.Image"), System.Drawing.Image)
        Me.tstbtnPlayWave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnPlayWave.Name = "tstbtnPlayWave"
        Me.tstbtnPlayWave.Size = New System.Drawing.Size(49, 22)
        Me.tstbtnPlayWave.Text = "Play"
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(0, 22)
        Me.tstbtnPauseWave.Image = CType(resources.GetObject("tstbtnPauseWave.Image"), System.Drawing.Image)
        Me.tstbtnPauseWave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnPauseWave.Name = "tstbtnPauseWave"
        Me.tstbtnPauseWave.Size = New System.Drawing.Size(58, 22)
        Me.tstbtnPauseWave.Text = "Pause"
        Me.tstbtnStopWave.Image = CType(resources.GetObject("tstbtnStopWave.Image"), System.Drawing.Image)
        Me.tstbtnStopWave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnStopWave.Name = "tstbtnStopWave"
        Me.tstbtnStopWave.Size = New System.Drawing.Size(51, 22)
        Me.tstbtnStopWave.Text = "Stop"
        Me.tstbtnStopWave.ToolTipText = "Stop"
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(0, 22)
        Me.tstBtnExportSel.Image = CType(resources.GetObject("tstBtnExportSel.Image"), System.Drawing.Image)
        Me.tstBtnExportSel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExportSel.Name = "tstBtnExportSel"
        Me.tstBtnExportSel.Size = New System.Drawing.Size(107, 22)
        Me.tstBtnExportSel.Text = "Export Selected"
        Me.tstBtnExportSel.ToolTipText = "Export selected"
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(0, 22)
        Me.tstBtnExportAll.Image = CType(resources.GetObject("tstBtnExportAll.Image"), System.Drawing.Image)
        Me.tstBtnExportAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExportAll.Name = "tstBtnExportAll"
        Me.tstBtnExportAll.Size = New System.Drawing.Size(77, 22)
        Me.tstBtnExportAll.Text = "Export All"
        Me.tstBtnExportAll.ToolTipText = "Export all"
        Me.tstbtnCallRecExportXls.Image = CType(resources.GetObject("tstbtnCallRecExportXls.Image"), System.Drawing.Image)
        Me.tstbtnCallRecExportXls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnCallRecExportXls.Name = "tstbtnCallRecExportXls"
        Me.tstbtnCallRecExportXls.Size = New System.Drawing.Size(103, 22)
        Me.tstbtnCallRecExportXls.Text = "Export to Excel"
        Me.tstbtnCallRecExportXls.ToolTipText = "Export excel"
        Me.Panel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel22.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel22.Controls.Add(Me.Label47)
        Me.Panel22.Location = New System.Drawing.Point(1, 2)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(644, 25)
        Me.Panel22.TabIndex = 47
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(2, 3)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(636, 16)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Call Recdorded"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.Controls.Add(Me.ToolStrip3)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Controls.Add(Me.GroupBox5)
        Me.TabPage7.Controls.Add(Me.GroupBox7)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(654, 339)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Queue Activities"
        Me.TabPage7.UseVisualStyleBackColor = True
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip3.CanOverflow = False
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel10, Me.ToolStripLabel11, Me.ToolStripLabel12, Me.tstbtnCallQueueExportXls})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 309)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(646, 25)
        Me.ToolStrip3.TabIndex = 326
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        Me.ToolStripLabel11.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel12.Name = "ToolStripLabel12"
        Me.ToolStripLabel12.Size = New System.Drawing.Size(0, 22)
        Me.tstbtnCallQueueExportXls.Image = CType(resources.GetObject("tstbtnCallQueueExportXls.Image"), System.Drawing.Image)
        Me.tstbtnCallQueueExportXls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnCallQueueExportXls.Name = "tstbtnCallQueueExportXls"
        Me.tstbtnCallQueueExportXls.Size = New System.Drawing.Size(103, 22)
        Me.tstbtnCallQueueExportXls.Text = "Export to Excel"
        Me.tstbtnCallQueueExportXls.ToolTipText = "Export excel"
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox10.Controls.Add(Me.dgrdQueueCalls)
        Me.GroupBox10.Controls.Add(Me.Panel1)
        Me.GroupBox10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox10.Location = New System.Drawing.Point(1, 112)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox10.Size = New System.Drawing.Size(645, 225)
        Me.GroupBox10.TabIndex = 330
        Me.GroupBox10.TabStop = False
        Me.dgrdQueueCalls.AllowSorting = False
        Me.dgrdQueueCalls.CaptionVisible = False
        Me.dgrdQueueCalls.DataMember = ""
        Me.dgrdQueueCalls.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdQueueCalls.Location = New System.Drawing.Point(1, 27)
        Me.dgrdQueueCalls.Name = "dgrdQueueCalls"
        Me.dgrdQueueCalls.ReadOnly = True
        Me.dgrdQueueCalls.Size = New System.Drawing.Size(645, 170)
        Me.dgrdQueueCalls.TabIndex = 325
        Me.dgrdQueueCalls.TabStop = False
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Location = New System.Drawing.Point(1, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(644, 25)
        Me.Panel1.TabIndex = 47
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Location = New System.Drawing.Point(2, 3)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(636, 16)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "Queue Calls"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GroupBox5.Controls.Add(Me.cmbUserIDFilterQ)
        Me.GroupBox5.Controls.Add(Me.cmbDispositionQ)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.cmbQueueList)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.dtpEndTimeQ)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.dtpInitTimeQ)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.dtpEndDateQ)
        Me.GroupBox5.Controls.Add(Me.cmbUserFilterQ)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.chkusedatetimeQ)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Controls.Add(Me.dtpInitDateQ)
        Me.GroupBox5.Controls.Add(Me.cmdFilterCallsQ)
        Me.GroupBox5.Controls.Add(Me.Label51)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(461, 106)
        Me.GroupBox5.TabIndex = 329
        Me.GroupBox5.TabStop = False
        Me.cmbUserIDFilterQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserIDFilterQ.Location = New System.Drawing.Point(183, 90)
        Me.cmbUserIDFilterQ.Name = "cmbUserIDFilterQ"
        Me.cmbUserIDFilterQ.Size = New System.Drawing.Size(81, 21)
        Me.cmbUserIDFilterQ.TabIndex = 393
        Me.cmbUserIDFilterQ.Visible = False
        Me.cmbDispositionQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDispositionQ.Location = New System.Drawing.Point(58, 75)
        Me.cmbDispositionQ.Name = "cmbDispositionQ"
        Me.cmbDispositionQ.Size = New System.Drawing.Size(134, 21)
        Me.cmbDispositionQ.TabIndex = 392
        Me.Label5.Location = New System.Drawing.Point(3, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 16)
        Me.Label5.TabIndex = 391
        Me.Label5.Text = "Status :"
        Me.cmbQueueList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueueList.Location = New System.Drawing.Point(58, 19)
        Me.cmbQueueList.Name = "cmbQueueList"
        Me.cmbQueueList.Size = New System.Drawing.Size(134, 21)
        Me.cmbQueueList.TabIndex = 383
        Me.Label7.Location = New System.Drawing.Point(310, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 389
        Me.Label7.Text = "Time To:"
        Me.dtpEndTimeQ.Enabled = False
        Me.dtpEndTimeQ.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndTimeQ.Location = New System.Drawing.Point(313, 71)
        Me.dtpEndTimeQ.Name = "dtpEndTimeQ"
        Me.dtpEndTimeQ.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndTimeQ.TabIndex = 388
        Me.Label22.Location = New System.Drawing.Point(310, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 16)
        Me.Label22.TabIndex = 387
        Me.Label22.Text = "Time From:"
        Me.dtpInitTimeQ.Enabled = False
        Me.dtpInitTimeQ.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpInitTimeQ.Location = New System.Drawing.Point(313, 28)
        Me.dtpInitTimeQ.Name = "dtpInitTimeQ"
        Me.dtpInitTimeQ.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitTimeQ.TabIndex = 386
        Me.Label43.Location = New System.Drawing.Point(202, 53)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(68, 16)
        Me.Label43.TabIndex = 385
        Me.Label43.Text = "Date To:"
        Me.dtpEndDateQ.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDateQ.Location = New System.Drawing.Point(205, 70)
        Me.dtpEndDateQ.Name = "dtpEndDateQ"
        Me.dtpEndDateQ.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndDateQ.TabIndex = 384
        Me.cmbUserFilterQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserFilterQ.Location = New System.Drawing.Point(58, 46)
        Me.cmbUserFilterQ.Name = "cmbUserFilterQ"
        Me.cmbUserFilterQ.Size = New System.Drawing.Size(134, 21)
        Me.cmbUserFilterQ.TabIndex = 18
        Me.Label45.Location = New System.Drawing.Point(3, 19)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(62, 16)
        Me.Label45.TabIndex = 382
        Me.Label45.Text = "Queue :"
        Me.chkusedatetimeQ.Location = New System.Drawing.Point(385, 9)
        Me.chkusedatetimeQ.Name = "chkusedatetimeQ"
        Me.chkusedatetimeQ.Size = New System.Drawing.Size(70, 16)
        Me.chkusedatetimeQ.TabIndex = 378
        Me.chkusedatetimeQ.Text = "Use time"
        Me.Label46.Location = New System.Drawing.Point(202, 10)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(68, 16)
        Me.Label46.TabIndex = 376
        Me.Label46.Text = "Date From:"
        Me.dtpInitDateQ.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInitDateQ.Location = New System.Drawing.Point(205, 27)
        Me.dtpInitDateQ.Name = "dtpInitDateQ"
        Me.dtpInitDateQ.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitDateQ.TabIndex = 375
        Me.cmdFilterCallsQ.Image = My.Resources.Resources.Accept
        Me.cmdFilterCallsQ.Location = New System.Drawing.Point(424, 29)
        Me.cmdFilterCallsQ.Name = "cmdFilterCallsQ"
        Me.cmdFilterCallsQ.Size = New System.Drawing.Size(31, 60)
        Me.cmdFilterCallsQ.TabIndex = 373
        Me.cmdFilterCallsQ.UseVisualStyleBackColor = True
        Me.Label51.Location = New System.Drawing.Point(3, 47)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(56, 16)
        Me.Label51.TabIndex = 17
        Me.Label51.Text = "User :"
        Me.GroupBox7.Controls.Add(Me.chkAutoSearchQ)
        Me.GroupBox7.Controls.Add(Me.chkUseFilterQ)
        Me.GroupBox7.Controls.Add(Me.btnFindQ)
        Me.GroupBox7.Controls.Add(Me.Label56)
        Me.GroupBox7.Controls.Add(Me.cmbSearchParamsQ)
        Me.GroupBox7.Controls.Add(Me.Label57)
        Me.GroupBox7.Controls.Add(Me.cmbSearchByQ)
        Me.GroupBox7.Location = New System.Drawing.Point(470, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(180, 106)
        Me.GroupBox7.TabIndex = 328
        Me.GroupBox7.TabStop = False
        Me.chkAutoSearchQ.Location = New System.Drawing.Point(67, 5)
        Me.chkAutoSearchQ.Name = "chkAutoSearchQ"
        Me.chkAutoSearchQ.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearchQ.TabIndex = 375
        Me.chkAutoSearchQ.Text = "Auto Search"
        Me.chkAutoSearchQ.Visible = False
        Me.chkUseFilterQ.Checked = True
        Me.chkUseFilterQ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFilterQ.Location = New System.Drawing.Point(102, 9)
        Me.chkUseFilterQ.Name = "chkUseFilterQ"
        Me.chkUseFilterQ.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseFilterQ.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilterQ.TabIndex = 374
        Me.chkUseFilterQ.Text = "Use filter"
        Me.chkUseFilterQ.Visible = False
        Me.btnFindQ.Image = My.Resources.Resources.Search
        Me.btnFindQ.Location = New System.Drawing.Point(140, 30)
        Me.btnFindQ.Name = "btnFindQ"
        Me.btnFindQ.Size = New System.Drawing.Size(32, 57)
        Me.btnFindQ.TabIndex = 372
        Me.btnFindQ.UseVisualStyleBackColor = True
        Me.Label56.Location = New System.Drawing.Point(6, 51)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(84, 16)
        Me.Label56.TabIndex = 22
        Me.Label56.Text = "Parameter"
        Me.cmbSearchParamsQ.Location = New System.Drawing.Point(8, 67)
        Me.cmbSearchParamsQ.Name = "cmbSearchParamsQ"
        Me.cmbSearchParamsQ.Size = New System.Drawing.Size(126, 21)
        Me.cmbSearchParamsQ.TabIndex = 21
        Me.Label57.Location = New System.Drawing.Point(4, 10)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(144, 16)
        Me.Label57.TabIndex = 17
        Me.Label57.Text = "Search by"
        Me.cmbSearchByQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchByQ.Location = New System.Drawing.Point(7, 26)
        Me.cmbSearchByQ.Name = "cmbSearchByQ"
        Me.cmbSearchByQ.Size = New System.Drawing.Size(127, 21)
        Me.cmbSearchByQ.TabIndex = 18
        Me.TabPage4.Controls.Add(Me.GroupBox17)
        Me.TabPage4.Controls.Add(Me.ToolStrip5)
        Me.TabPage4.Controls.Add(Me.Panel26)
        Me.TabPage4.Controls.Add(Me.ListView2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(654, 339)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Queue Statistics"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.GroupBox17.Controls.Add(Me.cmbQueueStatistics)
        Me.GroupBox17.Controls.Add(Me.Label70)
        Me.GroupBox17.Controls.Add(Me.dtpInitTimeQS)
        Me.GroupBox17.Controls.Add(Me.Label71)
        Me.GroupBox17.Controls.Add(Me.dtpEndDateQS)
        Me.GroupBox17.Controls.Add(Me.cmbQueueRangeBy)
        Me.GroupBox17.Controls.Add(Me.Label72)
        Me.GroupBox17.Controls.Add(Me.chkEnableQS)
        Me.GroupBox17.Controls.Add(Me.Label73)
        Me.GroupBox17.Controls.Add(Me.dtpInitDateQS)
        Me.GroupBox17.Controls.Add(Me.btnShowQStatistics)
        Me.GroupBox17.Controls.Add(Me.Label74)
        Me.GroupBox17.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(644, 106)
        Me.GroupBox17.TabIndex = 370
        Me.GroupBox17.TabStop = False
        Me.cmbQueueStatistics.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueueStatistics.Location = New System.Drawing.Point(58, 19)
        Me.cmbQueueStatistics.Name = "cmbQueueStatistics"
        Me.cmbQueueStatistics.Size = New System.Drawing.Size(134, 21)
        Me.cmbQueueStatistics.TabIndex = 383
        Me.Label70.Location = New System.Drawing.Point(312, 56)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(68, 16)
        Me.Label70.TabIndex = 387
        Me.Label70.Text = "Time From:"
        Me.dtpInitTimeQS.Enabled = False
        Me.dtpInitTimeQS.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpInitTimeQS.Location = New System.Drawing.Point(315, 73)
        Me.dtpInitTimeQS.Name = "dtpInitTimeQS"
        Me.dtpInitTimeQS.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitTimeQS.TabIndex = 386
        Me.Label71.Location = New System.Drawing.Point(202, 56)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(68, 16)
        Me.Label71.TabIndex = 385
        Me.Label71.Text = "Date To:"
        Me.dtpEndDateQS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDateQS.Location = New System.Drawing.Point(205, 73)
        Me.dtpEndDateQS.Name = "dtpEndDateQS"
        Me.dtpEndDateQS.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndDateQS.TabIndex = 384
        Me.cmbQueueRangeBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueueRangeBy.Location = New System.Drawing.Point(58, 53)
        Me.cmbQueueRangeBy.Name = "cmbQueueRangeBy"
        Me.cmbQueueRangeBy.Size = New System.Drawing.Size(134, 21)
        Me.cmbQueueRangeBy.TabIndex = 18
        Me.Label72.Location = New System.Drawing.Point(3, 19)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(62, 16)
        Me.Label72.TabIndex = 382
        Me.Label72.Text = "Queue :"
        Me.chkEnableQS.Location = New System.Drawing.Point(5, 84)
        Me.chkEnableQS.Name = "chkEnableQS"
        Me.chkEnableQS.Size = New System.Drawing.Size(70, 16)
        Me.chkEnableQS.TabIndex = 378
        Me.chkEnableQS.Text = "Use time"
        Me.Label73.Location = New System.Drawing.Point(202, 10)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(68, 16)
        Me.Label73.TabIndex = 376
        Me.Label73.Text = "Date From:"
        Me.dtpInitDateQS.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInitDateQS.Location = New System.Drawing.Point(205, 27)
        Me.dtpInitDateQS.Name = "dtpInitDateQS"
        Me.dtpInitDateQS.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitDateQS.TabIndex = 375
        Me.btnShowQStatistics.Image = My.Resources.Resources.Accept
        Me.btnShowQStatistics.Location = New System.Drawing.Point(423, 23)
        Me.btnShowQStatistics.Name = "btnShowQStatistics"
        Me.btnShowQStatistics.Size = New System.Drawing.Size(37, 70)
        Me.btnShowQStatistics.TabIndex = 373
        Me.btnShowQStatistics.UseVisualStyleBackColor = True
        Me.Label74.Location = New System.Drawing.Point(3, 54)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(56, 16)
        Me.Label74.TabIndex = 17
        Me.Label74.Text = "Range by :"
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip5.CanOverflow = False
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel16, Me.ToolStripLabel17, Me.ToolStripLabel18, Me.tstBtnExportQS})
        Me.ToolStrip5.Location = New System.Drawing.Point(3, 312)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(646, 25)
        Me.ToolStrip5.TabIndex = 369
        Me.ToolStripLabel16.Name = "ToolStripLabel16"
        Me.ToolStripLabel16.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel17.Name = "ToolStripLabel17"
        Me.ToolStripLabel17.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel18.Name = "ToolStripLabel18"
        Me.ToolStripLabel18.Size = New System.Drawing.Size(0, 22)
        Me.tstBtnExportQS.Image = CType(resources.GetObject("tstBtnExportQS.Image"), System.Drawing.Image)
        Me.tstBtnExportQS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExportQS.Name = "tstBtnExportQS"
        Me.tstBtnExportQS.Size = New System.Drawing.Size(103, 22)
        Me.tstBtnExportQS.Text = "Export to Excel"
        Me.tstBtnExportQS.ToolTipText = "Export excel"
        Me.Panel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel26.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel26.Controls.Add(Me.Label67)
        Me.Panel26.Location = New System.Drawing.Point(3, 115)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(644, 25)
        Me.Panel26.TabIndex = 368
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(2, 3)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(636, 16)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Queue Statistics"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ListView2.Location = New System.Drawing.Point(3, 142)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Scrollable = False
        Me.ListView2.Size = New System.Drawing.Size(645, 168)
        Me.ListView2.TabIndex = 367
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.TabPage5.Controls.Add(Me.ToolStrip7)
        Me.TabPage5.Controls.Add(Me.GroupBox20)
        Me.TabPage5.Controls.Add(Me.GroupBox21)
        Me.TabPage5.Controls.Add(Me.GroupBox18)
        Me.TabPage5.Controls.Add(Me.GroupBox19)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(654, 339)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Supervised Calls"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackgroundImage = My.Resources.Resources.cell_blue
        Me.ToolStrip7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip7.CanOverflow = False
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel22, Me.ToolStripLabel23, Me.ToolStripLabel24, Me.tstBtnExportQualityViewer})
        Me.ToolStrip7.Location = New System.Drawing.Point(2, 310)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(646, 25)
        Me.ToolStrip7.TabIndex = 332
        Me.ToolStripLabel22.Name = "ToolStripLabel22"
        Me.ToolStripLabel22.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel23.Name = "ToolStripLabel23"
        Me.ToolStripLabel23.Size = New System.Drawing.Size(0, 22)
        Me.ToolStripLabel24.Name = "ToolStripLabel24"
        Me.ToolStripLabel24.Size = New System.Drawing.Size(0, 22)
        Me.tstBtnExportQualityViewer.Image = CType(resources.GetObject("tstBtnExportQualityViewer.Image"), System.Drawing.Image)
        Me.tstBtnExportQualityViewer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstBtnExportQualityViewer.Name = "tstBtnExportQualityViewer"
        Me.tstBtnExportQualityViewer.Size = New System.Drawing.Size(103, 22)
        Me.tstBtnExportQualityViewer.Text = "Export to Excel"
        Me.tstBtnExportQualityViewer.ToolTipText = "Export excel"
        Me.GroupBox20.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox20.Controls.Add(Me.dgrdSupervisions)
        Me.GroupBox20.Controls.Add(Me.Panel34)
        Me.GroupBox20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox20.Location = New System.Drawing.Point(3, 113)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox20.Size = New System.Drawing.Size(645, 225)
        Me.GroupBox20.TabIndex = 334
        Me.GroupBox20.TabStop = False
        Me.dgrdSupervisions.AllowSorting = False
        Me.dgrdSupervisions.CaptionVisible = False
        Me.dgrdSupervisions.DataMember = ""
        Me.dgrdSupervisions.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgrdSupervisions.Location = New System.Drawing.Point(1, 27)
        Me.dgrdSupervisions.Name = "dgrdSupervisions"
        Me.dgrdSupervisions.ReadOnly = True
        Me.dgrdSupervisions.Size = New System.Drawing.Size(645, 170)
        Me.dgrdSupervisions.TabIndex = 325
        Me.dgrdSupervisions.TabStop = False
        Me.Panel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel34.BackgroundImage = My.Resources.Resources.cell_blue
        Me.Panel34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel34.Controls.Add(Me.Label84)
        Me.Panel34.Location = New System.Drawing.Point(1, 2)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(644, 25)
        Me.Panel34.TabIndex = 47
        Me.Label84.BackColor = System.Drawing.Color.Transparent
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(2, 3)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(636, 16)
        Me.Label84.TabIndex = 0
        Me.Label84.Text = "Supervisions"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GroupBox21.Controls.Add(Me.chkAutoSearchQV)
        Me.GroupBox21.Controls.Add(Me.chkUseFilterQV)
        Me.GroupBox21.Controls.Add(Me.btnFindQV)
        Me.GroupBox21.Controls.Add(Me.Label85)
        Me.GroupBox21.Controls.Add(Me.cmbSearchParamsQV)
        Me.GroupBox21.Controls.Add(Me.Label86)
        Me.GroupBox21.Controls.Add(Me.cmbSearchByQV)
        Me.GroupBox21.Location = New System.Drawing.Point(472, 4)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(180, 106)
        Me.GroupBox21.TabIndex = 333
        Me.GroupBox21.TabStop = False
        Me.chkAutoSearchQV.Location = New System.Drawing.Point(67, 5)
        Me.chkAutoSearchQV.Name = "chkAutoSearchQV"
        Me.chkAutoSearchQV.Size = New System.Drawing.Size(88, 16)
        Me.chkAutoSearchQV.TabIndex = 375
        Me.chkAutoSearchQV.Text = "Auto Search"
        Me.chkAutoSearchQV.Visible = False
        Me.chkUseFilterQV.Checked = True
        Me.chkUseFilterQV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseFilterQV.Location = New System.Drawing.Point(102, 9)
        Me.chkUseFilterQV.Name = "chkUseFilterQV"
        Me.chkUseFilterQV.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseFilterQV.Size = New System.Drawing.Size(70, 16)
        Me.chkUseFilterQV.TabIndex = 374
        Me.chkUseFilterQV.Text = "Use filter"
        Me.chkUseFilterQV.Visible = False
        Me.btnFindQV.Image = My.Resources.Resources.Search
        Me.btnFindQV.Location = New System.Drawing.Point(140, 30)
        Me.btnFindQV.Name = "btnFindQV"
        Me.btnFindQV.Size = New System.Drawing.Size(32, 57)
        Me.btnFindQV.TabIndex = 372
        Me.btnFindQV.UseVisualStyleBackColor = True
        Me.Label85.Location = New System.Drawing.Point(6, 51)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(84, 16)
        Me.Label85.TabIndex = 22
        Me.Label85.Text = "Parameter"
        Me.cmbSearchParamsQV.Location = New System.Drawing.Point(8, 67)
        Me.cmbSearchParamsQV.Name = "cmbSearchParamsQV"
        Me.cmbSearchParamsQV.Size = New System.Drawing.Size(126, 21)
        Me.cmbSearchParamsQV.TabIndex = 21
        Me.Label86.Location = New System.Drawing.Point(4, 10)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(144, 16)
        Me.Label86.TabIndex = 17
        Me.Label86.Text = "Search by"
        Me.cmbSearchByQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchByQV.Location = New System.Drawing.Point(7, 26)
        Me.cmbSearchByQV.Name = "cmbSearchByQV"
        Me.cmbSearchByQV.Size = New System.Drawing.Size(127, 21)
        Me.cmbSearchByQV.TabIndex = 18
        Me.GroupBox18.Controls.Add(Me.cmbSupervIDFilterQV)
        Me.GroupBox18.Controls.Add(Me.cmbUserIDFilterQV)
        Me.GroupBox18.Controls.Add(Me.cmbSupervFilterQV)
        Me.GroupBox18.Controls.Add(Me.Label59)
        Me.GroupBox18.Controls.Add(Me.cmbQueueQV)
        Me.GroupBox18.Controls.Add(Me.Label76)
        Me.GroupBox18.Controls.Add(Me.dtpEndTimeQv)
        Me.GroupBox18.Controls.Add(Me.Label77)
        Me.GroupBox18.Controls.Add(Me.dtpInitTimeQV)
        Me.GroupBox18.Controls.Add(Me.Label78)
        Me.GroupBox18.Controls.Add(Me.dtpEndDateQV)
        Me.GroupBox18.Controls.Add(Me.cmbUserFilterQV)
        Me.GroupBox18.Controls.Add(Me.Label79)
        Me.GroupBox18.Controls.Add(Me.chkusedatetimeQV)
        Me.GroupBox18.Controls.Add(Me.Label80)
        Me.GroupBox18.Controls.Add(Me.dtpInitDateQV)
        Me.GroupBox18.Controls.Add(Me.cmdFilterCallsQV)
        Me.GroupBox18.Controls.Add(Me.Label81)
        Me.GroupBox18.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(461, 106)
        Me.GroupBox18.TabIndex = 331
        Me.GroupBox18.TabStop = False
        Me.cmbSupervIDFilterQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupervIDFilterQV.Location = New System.Drawing.Point(268, 88)
        Me.cmbSupervIDFilterQV.Name = "cmbSupervIDFilterQV"
        Me.cmbSupervIDFilterQV.Size = New System.Drawing.Size(81, 21)
        Me.cmbSupervIDFilterQV.TabIndex = 394
        Me.cmbSupervIDFilterQV.Visible = False
        Me.cmbUserIDFilterQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserIDFilterQV.Location = New System.Drawing.Point(183, 90)
        Me.cmbUserIDFilterQV.Name = "cmbUserIDFilterQV"
        Me.cmbUserIDFilterQV.Size = New System.Drawing.Size(81, 21)
        Me.cmbUserIDFilterQV.TabIndex = 393
        Me.cmbUserIDFilterQV.Visible = False
        Me.cmbSupervFilterQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupervFilterQV.Location = New System.Drawing.Point(58, 75)
        Me.cmbSupervFilterQV.Name = "cmbSupervFilterQV"
        Me.cmbSupervFilterQV.Size = New System.Drawing.Size(134, 21)
        Me.cmbSupervFilterQV.TabIndex = 392
        Me.Label59.Location = New System.Drawing.Point(3, 74)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(62, 16)
        Me.Label59.TabIndex = 391
        Me.Label59.Text = "Supervisor:"
        Me.cmbQueueQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQueueQV.Location = New System.Drawing.Point(58, 19)
        Me.cmbQueueQV.Name = "cmbQueueQV"
        Me.cmbQueueQV.Size = New System.Drawing.Size(134, 21)
        Me.cmbQueueQV.TabIndex = 383
        Me.Label76.Location = New System.Drawing.Point(310, 54)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(68, 16)
        Me.Label76.TabIndex = 389
        Me.Label76.Text = "Time To:"
        Me.dtpEndTimeQv.Enabled = False
        Me.dtpEndTimeQv.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndTimeQv.Location = New System.Drawing.Point(313, 71)
        Me.dtpEndTimeQv.Name = "dtpEndTimeQv"
        Me.dtpEndTimeQv.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndTimeQv.TabIndex = 388
        Me.Label77.Location = New System.Drawing.Point(310, 11)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(68, 16)
        Me.Label77.TabIndex = 387
        Me.Label77.Text = "Time From:"
        Me.dtpInitTimeQV.Enabled = False
        Me.dtpInitTimeQV.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpInitTimeQV.Location = New System.Drawing.Point(313, 28)
        Me.dtpInitTimeQV.Name = "dtpInitTimeQV"
        Me.dtpInitTimeQV.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitTimeQV.TabIndex = 386
        Me.Label78.Location = New System.Drawing.Point(202, 53)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(68, 16)
        Me.Label78.TabIndex = 385
        Me.Label78.Text = "Date To:"
        Me.dtpEndDateQV.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDateQV.Location = New System.Drawing.Point(205, 70)
        Me.dtpEndDateQV.Name = "dtpEndDateQV"
        Me.dtpEndDateQV.Size = New System.Drawing.Size(94, 20)
        Me.dtpEndDateQV.TabIndex = 384
        Me.cmbUserFilterQV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUserFilterQV.Location = New System.Drawing.Point(58, 46)
        Me.cmbUserFilterQV.Name = "cmbUserFilterQV"
        Me.cmbUserFilterQV.Size = New System.Drawing.Size(134, 21)
        Me.cmbUserFilterQV.TabIndex = 18
        Me.Label79.Location = New System.Drawing.Point(3, 19)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(62, 16)
        Me.Label79.TabIndex = 382
        Me.Label79.Text = "Queue :"
        Me.chkusedatetimeQV.Location = New System.Drawing.Point(385, 9)
        Me.chkusedatetimeQV.Name = "chkusedatetimeQV"
        Me.chkusedatetimeQV.Size = New System.Drawing.Size(70, 16)
        Me.chkusedatetimeQV.TabIndex = 378
        Me.chkusedatetimeQV.Text = "Use time"
        Me.Label80.Location = New System.Drawing.Point(202, 10)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(68, 16)
        Me.Label80.TabIndex = 376
        Me.Label80.Text = "Date From:"
        Me.dtpInitDateQV.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInitDateQV.Location = New System.Drawing.Point(205, 27)
        Me.dtpInitDateQV.Name = "dtpInitDateQV"
        Me.dtpInitDateQV.Size = New System.Drawing.Size(94, 20)
        Me.dtpInitDateQV.TabIndex = 375
        Me.cmdFilterCallsQV.Image = My.Resources.Resources.Accept
        Me.cmdFilterCallsQV.Location = New System.Drawing.Point(424, 29)
        Me.cmdFilterCallsQV.Name = "cmdFilterCallsQV"
        Me.cmdFilterCallsQV.Size = New System.Drawing.Size(31, 60)
        Me.cmdFilterCallsQV.TabIndex = 373
        Me.cmdFilterCallsQV.UseVisualStyleBackColor = True
        Me.Label81.Location = New System.Drawing.Point(3, 47)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(56, 16)
        Me.Label81.TabIndex = 17
        Me.Label81.Text = "User :"
        Me.GroupBox19.Controls.Add(Me.CheckBox2)
        Me.GroupBox19.Controls.Add(Me.CheckBox3)
        Me.GroupBox19.Controls.Add(Me.Button3)
        Me.GroupBox19.Controls.Add(Me.Label82)
        Me.GroupBox19.Controls.Add(Me.ComboBox5)
        Me.GroupBox19.Controls.Add(Me.Label83)
        Me.GroupBox19.Controls.Add(Me.ComboBox6)
        Me.GroupBox19.Location = New System.Drawing.Point(470, 6)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(180, 106)
        Me.GroupBox19.TabIndex = 330
        Me.GroupBox19.TabStop = False
        Me.CheckBox2.Location = New System.Drawing.Point(67, 5)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(88, 16)
        Me.CheckBox2.TabIndex = 375
        Me.CheckBox2.Text = "Auto Search"
        Me.CheckBox2.Visible = False
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(102, 9)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBox3.Size = New System.Drawing.Size(70, 16)
        Me.CheckBox3.TabIndex = 374
        Me.CheckBox3.Text = "Use filter"
        Me.CheckBox3.Visible = False
        Me.Button3.Image = My.Resources.Resources.Search
        Me.Button3.Location = New System.Drawing.Point(140, 30)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 57)
        Me.Button3.TabIndex = 372
        Me.Button3.UseVisualStyleBackColor = True
        Me.Label82.Location = New System.Drawing.Point(6, 51)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(84, 16)
        Me.Label82.TabIndex = 22
        Me.Label82.Text = "Parameter"
        Me.ComboBox5.Location = New System.Drawing.Point(8, 67)
        Me.ComboBox5.Name = "ComboBox5"
    End Sub
End Class
