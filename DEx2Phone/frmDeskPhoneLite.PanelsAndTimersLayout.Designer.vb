Partial Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeskPhoneLite))
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Location = New System.Drawing.Point(0, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(140, 22)
        Me.Panel11.TabIndex = 205
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(2, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 14)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Sound Volumen"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(77, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 15)
        Me.Label9.TabIndex = 204
        Me.Label9.Text = "Mic"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkMuteRecording
        '
        Me.chkMuteRecording.AutoSize = True
        Me.chkMuteRecording.Location = New System.Drawing.Point(80, 176)
        Me.chkMuteRecording.Name = "chkMuteRecording"
        Me.chkMuteRecording.Size = New System.Drawing.Size(56, 17)
        Me.chkMuteRecording.TabIndex = 203
        Me.chkMuteRecording.Text = "Select"
        Me.chkMuteRecording.UseVisualStyleBackColor = True
        '
        'TrackBarRecording
        '
        Me.TrackBarRecording.AutoSize = False
        Me.TrackBarRecording.Location = New System.Drawing.Point(84, 76)
        Me.TrackBarRecording.Name = "TrackBarRecording"
        Me.TrackBarRecording.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarRecording.Size = New System.Drawing.Size(42, 98)
        Me.TrackBarRecording.TabIndex = 202
        Me.TrackBarRecording.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tbBalanceRec
        '
        Me.tbBalanceRec.AutoSize = False
        Me.tbBalanceRec.Location = New System.Drawing.Point(82, 50)
        Me.tbBalanceRec.Name = "tbBalanceRec"
        Me.tbBalanceRec.Size = New System.Drawing.Size(51, 29)
        Me.tbBalanceRec.TabIndex = 201
        Me.tbBalanceRec.Value = 5
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(4, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.TabIndex = 200
        Me.Label6.Text = "Spk"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkMutePlayBack
        '
        Me.chkMutePlayBack.AutoSize = True
        Me.chkMutePlayBack.Location = New System.Drawing.Point(8, 176)
        Me.chkMutePlayBack.Name = "chkMutePlayBack"
        Me.chkMutePlayBack.Size = New System.Drawing.Size(50, 17)
        Me.chkMutePlayBack.TabIndex = 199
        Me.chkMutePlayBack.Text = "Mute"
        Me.chkMutePlayBack.UseVisualStyleBackColor = True
        '
        'TrackBarPlayback
        '
        Me.TrackBarPlayback.AutoSize = False
        Me.TrackBarPlayback.Location = New System.Drawing.Point(11, 76)
        Me.TrackBarPlayback.Name = "TrackBarPlayback"
        Me.TrackBarPlayback.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarPlayback.Size = New System.Drawing.Size(42, 98)
        Me.TrackBarPlayback.TabIndex = 198
        Me.TrackBarPlayback.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'tbBalancePlayB
        '
        Me.tbBalancePlayB.AutoSize = False
        Me.tbBalancePlayB.Location = New System.Drawing.Point(7, 50)
        Me.tbBalancePlayB.Name = "tbBalancePlayB"
        Me.tbBalancePlayB.Size = New System.Drawing.Size(51, 29)
        Me.tbBalancePlayB.TabIndex = 197
        Me.tbBalancePlayB.Value = 5
        '
        'tlpQueueOffLine
        '
        Me.tlpQueueOffLine.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpQueueOffLine.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpQueueOffLine.ColumnCount = 1
        Me.tlpQueueOffLine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQueueOffLine.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpQueueOffLine.Controls.Add(Me.Panel14, 0, 0)
        Me.tlpQueueOffLine.Location = New System.Drawing.Point(474, 399)
        Me.tlpQueueOffLine.Name = "tlpQueueOffLine"
        Me.tlpQueueOffLine.RowCount = 1
        Me.tlpQueueOffLine.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpQueueOffLine.Size = New System.Drawing.Size(289, 85)
        Me.tlpQueueOffLine.TabIndex = 205
        Me.tlpQueueOffLine.Visible = False
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel14.Controls.Add(Me.Label12)
        Me.Panel14.Controls.Add(Me.btnRestartQOff)
        Me.Panel14.Controls.Add(Me.TableLayoutPanel7)
        Me.Panel14.Location = New System.Drawing.Point(6, 6)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(277, 67)
        Me.Panel14.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(3, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 15)
        Me.Label12.TabIndex = 205
        Me.Label12.Text = "Off line :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRestartQOff
        '
        Me.btnRestartQOff.Location = New System.Drawing.Point(224, 14)
        Me.btnRestartQOff.Name = "btnRestartQOff"
        Me.btnRestartQOff.Size = New System.Drawing.Size(50, 34)
        Me.btnRestartQOff.TabIndex = 195
        Me.btnRestartQOff.Text = "Restart"
        Me.btnRestartQOff.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.lblQueueOffTimer, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(4, 22)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(214, 24)
        Me.TableLayoutPanel7.TabIndex = 194
        '
        'lblQueueOffTimer
        '
        Me.lblQueueOffTimer.AutoSize = True
        Me.lblQueueOffTimer.Location = New System.Drawing.Point(6, 3)
        Me.lblQueueOffTimer.Name = "lblQueueOffTimer"
        Me.lblQueueOffTimer.Size = New System.Drawing.Size(127, 13)
        Me.lblQueueOffTimer.TabIndex = 186
        Me.lblQueueOffTimer.Text = "Queue time coming soon:"
        '
        'TimerNotify
        '
        Me.TimerNotify.Interval = 1000
        '
        'tlpBreakTime
        '
        Me.tlpBreakTime.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpBreakTime.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpBreakTime.ColumnCount = 1
        Me.tlpBreakTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBreakTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBreakTime.Controls.Add(Me.Panel17, 0, 0)
        Me.tlpBreakTime.Location = New System.Drawing.Point(474, 484)
        Me.tlpBreakTime.Name = "tlpBreakTime"
        Me.tlpBreakTime.RowCount = 1
        Me.tlpBreakTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpBreakTime.Size = New System.Drawing.Size(289, 79)
        Me.tlpBreakTime.TabIndex = 206
        Me.tlpBreakTime.Visible = False
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel17.Controls.Add(Me.Label13)
        Me.Panel17.Controls.Add(Me.btnRestarBreakTime)
        Me.Panel17.Controls.Add(Me.TableLayoutPanel8)
        Me.Panel17.Location = New System.Drawing.Point(6, 6)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(277, 67)
        Me.Panel17.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(3, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 15)
        Me.Label13.TabIndex = 205
        Me.Label13.Text = "Break Time :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRestarBreakTime
        '
        Me.btnRestarBreakTime.Location = New System.Drawing.Point(224, 14)
        Me.btnRestarBreakTime.Name = "btnRestarBreakTime"
        Me.btnRestarBreakTime.Size = New System.Drawing.Size(50, 34)
        Me.btnRestarBreakTime.TabIndex = 195
        Me.btnRestarBreakTime.Text = "Restart"
        Me.btnRestarBreakTime.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblBreakTimeTimer, 0, 0)
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(4, 22)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(214, 24)
        Me.TableLayoutPanel8.TabIndex = 194
        '
        'lblBreakTimeTimer
        '
        Me.lblBreakTimeTimer.AutoSize = True
        Me.lblBreakTimeTimer.Location = New System.Drawing.Point(6, 3)
        Me.lblBreakTimeTimer.Name = "lblBreakTimeTimer"
        Me.lblBreakTimeTimer.Size = New System.Drawing.Size(60, 13)
        Me.lblBreakTimeTimer.TabIndex = 186
        Me.lblBreakTimeTimer.Text = "Break time:"
        '
        'TimerIncomingCall
        '
        Me.TimerIncomingCall.Interval = 1000
        '
        'TimerWrapup
        '
        Me.TimerWrapup.Interval = 1000
        '
        'tlpWrapTime
        '
        Me.tlpWrapTime.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpWrapTime.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpWrapTime.ColumnCount = 1
        Me.tlpWrapTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpWrapTime.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpWrapTime.Controls.Add(Me.Panel18, 0, 0)
        Me.tlpWrapTime.Location = New System.Drawing.Point(474, 569)
        Me.tlpWrapTime.Name = "tlpWrapTime"
        Me.tlpWrapTime.RowCount = 1
        Me.tlpWrapTime.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpWrapTime.Size = New System.Drawing.Size(289, 79)
        Me.tlpWrapTime.TabIndex = 207
        Me.tlpWrapTime.Visible = False
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel18.Controls.Add(Me.Label14)
        Me.Panel18.Controls.Add(Me.btnRestartWrap)
        Me.Panel18.Controls.Add(Me.TableLayoutPanel9)
        Me.Panel18.Location = New System.Drawing.Point(6, 6)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(277, 67)
        Me.Panel18.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(3, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 15)
        Me.Label14.TabIndex = 205
        Me.Label14.Text = "Wrap Time :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRestartWrap
        '
        Me.btnRestartWrap.Location = New System.Drawing.Point(224, 14)
        Me.btnRestartWrap.Name = "btnRestartWrap"
        Me.btnRestartWrap.Size = New System.Drawing.Size(50, 34)
        Me.btnRestartWrap.TabIndex = 195
        Me.btnRestartWrap.Text = "Restart"
        Me.btnRestartWrap.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.lblWrapTime, 0, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(4, 22)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(214, 24)
        Me.TableLayoutPanel9.TabIndex = 194
        '
        'lblWrapTime
        '
        Me.lblWrapTime.AutoSize = True
        Me.lblWrapTime.Location = New System.Drawing.Point(6, 3)
        Me.lblWrapTime.Name = "lblWrapTime"
        Me.lblWrapTime.Size = New System.Drawing.Size(58, 13)
        Me.lblWrapTime.TabIndex = 186
        Me.lblWrapTime.Text = "Wrap time:"
        '
        'cboOutputDevices
        '
        Me.cboOutputDevices.FormattingEnabled = True
        Me.cboOutputDevices.Location = New System.Drawing.Point(390, 657)
        Me.cboOutputDevices.Name = "cboOutputDevices"
        Me.cboOutputDevices.Size = New System.Drawing.Size(23, 21)
        Me.cboOutputDevices.TabIndex = 209
        Me.cboOutputDevices.Visible = False
        '
        'cboInputDevices
        '
        Me.cboInputDevices.FormattingEnabled = True
        Me.cboInputDevices.Location = New System.Drawing.Point(369, 657)
        Me.cboInputDevices.Name = "cboInputDevices"
        Me.cboInputDevices.Size = New System.Drawing.Size(24, 21)
        Me.cboInputDevices.TabIndex = 208
        Me.cboInputDevices.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 19)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(0, 19)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(0, 19)
        '
        'tlpBrowser
        '
        Me.tlpBrowser.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpBrowser.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpBrowser.ColumnCount = 1
        Me.tlpBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBrowser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBrowser.Controls.Add(Me.panelMap, 0, 0)
        Me.tlpBrowser.Location = New System.Drawing.Point(794, 503)
        Me.tlpBrowser.Name = "tlpBrowser"
        Me.tlpBrowser.RowCount = 1
        Me.tlpBrowser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpBrowser.Size = New System.Drawing.Size(289, 207)
        Me.tlpBrowser.TabIndex = 210
        Me.tlpBrowser.Visible = False
        '
        'panelMap
        '
        Me.panelMap.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.panelMap.Controls.Add(Me.btnCloseMap)
        Me.panelMap.Controls.Add(Me.WebBrowserMap)
        Me.panelMap.Location = New System.Drawing.Point(6, 6)
        Me.panelMap.Name = "panelMap"
        Me.panelMap.Size = New System.Drawing.Size(277, 195)
        Me.panelMap.TabIndex = 0
        '
        'btnCloseMap
        '
        Me.btnCloseMap.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseMap.Location = New System.Drawing.Point(222, 171)
        Me.btnCloseMap.Name = "btnCloseMap"
        Me.btnCloseMap.Size = New System.Drawing.Size(50, 18)
        Me.btnCloseMap.TabIndex = 195
        Me.btnCloseMap.Text = "Close"
        Me.btnCloseMap.UseVisualStyleBackColor = True
        '
        'WebBrowserMap
        '
        Me.WebBrowserMap.Location = New System.Drawing.Point(6, 6)
        Me.WebBrowserMap.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserMap.Name = "WebBrowserMap"
        Me.WebBrowserMap.ScrollBarsEnabled = False
        Me.WebBrowserMap.Size = New System.Drawing.Size(270, 185)
        Me.WebBrowserMap.TabIndex = 207
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tlpBirdday
        '
        Me.tlpBirdday.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpBirdday.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpBirdday.ColumnCount = 1
        Me.tlpBirdday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBirdday.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBirdday.Controls.Add(Me.Panel19, 0, 0)
        Me.tlpBirdday.Location = New System.Drawing.Point(474, 644)
        Me.tlpBirdday.Name = "tlpBirdday"
        Me.tlpBirdday.RowCount = 1
        Me.tlpBirdday.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpBirdday.Size = New System.Drawing.Size(289, 79)
        Me.tlpBirdday.TabIndex = 211
        Me.tlpBirdday.Visible = False
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel19.Controls.Add(Me.Label27)
        Me.Panel19.Controls.Add(Me.btnCloseBird)
        Me.Panel19.Controls.Add(Me.TableLayoutPanel6)
        Me.Panel19.Location = New System.Drawing.Point(6, 6)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(277, 67)
        Me.Panel19.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(3, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(156, 15)
        Me.Label27.TabIndex = 205
        Me.Label27.Text = "Happy Bird Day:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCloseBird
        '
        Me.btnCloseBird.Location = New System.Drawing.Point(224, 14)
        Me.btnCloseBird.Name = "btnCloseBird"
        Me.btnCloseBird.Size = New System.Drawing.Size(50, 34)
        Me.btnCloseBird.TabIndex = 195
        Me.btnCloseBird.Text = "Close"
        Me.btnCloseBird.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label29, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(4, 22)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(214, 24)
        Me.TableLayoutPanel6.TabIndex = 194
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(161, 13)
        Me.Label29.TabIndex = 186
        Me.Label29.Text = "Congratulations for your bird day:"
        '
        'tlpContactPhone
        '
        Me.tlpContactPhone.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tlpContactPhone.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpContactPhone.ColumnCount = 1
        Me.tlpContactPhone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpContactPhone.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpContactPhone.Controls.Add(Me.Panel20, 0, 0)
        Me.tlpContactPhone.Location = New System.Drawing.Point(770, 339)
        Me.tlpContactPhone.Name = "tlpContactPhone"
        Me.tlpContactPhone.RowCount = 1
        Me.tlpContactPhone.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tlpContactPhone.Size = New System.Drawing.Size(289, 139)
        Me.tlpContactPhone.TabIndex = 212
        Me.tlpContactPhone.Visible = False
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel20.Controls.Add(Me.Label38)
        Me.Panel20.Controls.Add(Me.txtMobilePhone)
        Me.Panel20.Controls.Add(Me.Label39)
        Me.Panel20.Controls.Add(Me.Label36)
        Me.Panel20.Controls.Add(Me.txtOfficePhone)
        Me.Panel20.Controls.Add(Me.Label37)
        Me.Panel20.Controls.Add(Me.Label34)
        Me.Panel20.Controls.Add(Me.txtWorkPhone)
        Me.Panel20.Controls.Add(Me.Label35)
        Me.Panel20.Controls.Add(Me.Label32)
        Me.Panel20.Controls.Add(Me.txtResidentialPhone)
        Me.Panel20.Controls.Add(Me.Label33)
        Me.Panel20.Controls.Add(Me.btnCloseContactPhone)
        Me.Panel20.Location = New System.Drawing.Point(6, 6)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(277, 127)
        Me.Panel20.TabIndex = 0
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(157, 54)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(75, 13)
        Me.Label38.TabIndex = 221
        Me.Label38.Text = "Mobile Phone:"
        '
        'txtMobilePhone
        '
        Me.txtMobilePhone.Location = New System.Drawing.Point(142, 70)
        Me.txtMobilePhone.Name = "txtMobilePhone"
        Me.txtMobilePhone.Size = New System.Drawing.Size(125, 20)
        Me.txtMobilePhone.TabIndex = 223
        '
        'Label39
        '
        Me.Label39.Image = Global.DEx2Phone.My.Resources.Resources.Phone_number1
        Me.Label39.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label39.Location = New System.Drawing.Point(139, 52)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(21, 16)
        Me.Label39.TabIndex = 219
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(21, 54)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 13)
        Me.Label36.TabIndex = 218
        Me.Label36.Text = "Office Phone:"
        '
        'txtOfficePhone
        '
        Me.txtOfficePhone.Location = New System.Drawing.Point(6, 70)
        Me.txtOfficePhone.Name = "txtOfficePhone"
        Me.txtOfficePhone.Size = New System.Drawing.Size(125, 20)
        Me.txtOfficePhone.TabIndex = 222
        '
        'Label37
        '
        Me.Label37.Image = Global.DEx2Phone.My.Resources.Resources.Phone_number1
        Me.Label37.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label37.Location = New System.Drawing.Point(3, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(21, 16)
        Me.Label37.TabIndex = 216
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(157, 9)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(67, 13)
        Me.Label34.TabIndex = 215
        Me.Label34.Text = "WorkPhone:"
        '
        'txtWorkPhone
        '
        Me.txtWorkPhone.Location = New System.Drawing.Point(142, 25)
        Me.txtWorkPhone.Name = "txtWorkPhone"
        Me.txtWorkPhone.Size = New System.Drawing.Size(125, 20)
        Me.txtWorkPhone.TabIndex = 221
        '
        'Label35
        '
        Me.Label35.Image = Global.DEx2Phone.My.Resources.Resources.Phone_number1
        Me.Label35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label35.Location = New System.Drawing.Point(139, 7)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(21, 16)
        Me.Label35.TabIndex = 213
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(21, 9)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 13)
        Me.Label32.TabIndex = 212
        Me.Label32.Text = "Residential Phone:"
        '
        'txtResidentialPhone
        '
        Me.txtResidentialPhone.Location = New System.Drawing.Point(6, 25)
        Me.txtResidentialPhone.Name = "txtResidentialPhone"
        Me.txtResidentialPhone.Size = New System.Drawing.Size(125, 20)
        Me.txtResidentialPhone.TabIndex = 220
        '
        'Label33
        '
        Me.Label33.Image = Global.DEx2Phone.My.Resources.Resources.Phone_number1
        Me.Label33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label33.Location = New System.Drawing.Point(3, 7)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(21, 16)
        Me.Label33.TabIndex = 210
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCloseContactPhone
        '
        Me.btnCloseContactPhone.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseContactPhone.Location = New System.Drawing.Point(215, 100)
        Me.btnCloseContactPhone.Name = "btnCloseContactPhone"
        Me.btnCloseContactPhone.Size = New System.Drawing.Size(50, 18)
        Me.btnCloseContactPhone.TabIndex = 224
        Me.btnCloseContactPhone.Text = "Close"
        Me.btnCloseContactPhone.UseVisualStyleBackColor = True
        '
        'tpMoreFields
        '
        Me.tpMoreFields.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.tpMoreFields.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tpMoreFields.ColumnCount = 1
        Me.tpMoreFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpMoreFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tpMoreFields.Controls.Add(Me.Panel21, 0, 0)
        Me.tpMoreFields.Location = New System.Drawing.Point(770, 95)
        Me.tpMoreFields.Name = "tpMoreFields"
        Me.tpMoreFields.RowCount = 1
        Me.tpMoreFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.tpMoreFields.Size = New System.Drawing.Size(289, 240)
        Me.tpMoreFields.TabIndex = 213
        Me.tpMoreFields.Visible = False
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel21.Controls.Add(Me.lblCustomLabel6)
        Me.Panel21.Controls.Add(Me.txtUserdefined6)
        Me.Panel21.Controls.Add(Me.lblCustomLabel5)
        Me.Panel21.Controls.Add(Me.txtUserdefined5)
        Me.Panel21.Controls.Add(Me.lblCustomLabel4)
        Me.Panel21.Controls.Add(Me.txtUserdefined4)
        Me.Panel21.Controls.Add(Me.lblCustomLabel3)
        Me.Panel21.Controls.Add(Me.txtUserdefined3)
        Me.Panel21.Controls.Add(Me.lblCustomLabel2)
        Me.Panel21.Controls.Add(Me.txtUserdefined2)
        Me.Panel21.Controls.Add(Me.lblCustomLabel1)
        Me.Panel21.Controls.Add(Me.txtUserdefined1)
        Me.Panel21.Controls.Add(Me.btnMoreFields)
        Me.Panel21.Location = New System.Drawing.Point(6, 6)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(277, 228)
        Me.Panel21.TabIndex = 0
        '
        'lblCustomLabel6
        '
        Me.lblCustomLabel6.AutoSize = True
        Me.lblCustomLabel6.Location = New System.Drawing.Point(6, 146)
        Me.lblCustomLabel6.Name = "lblCustomLabel6"
        Me.lblCustomLabel6.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel6.TabIndex = 227
        Me.lblCustomLabel6.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld6"
        Me.lblCustomLabel6.Text = "User defined 6:"
        '
        'txtUserdefined6
        '
        Me.txtUserdefined6.Location = New System.Drawing.Point(9, 164)
        Me.txtUserdefined6.Name = "txtUserdefined6"
        Me.txtUserdefined6.Size = New System.Drawing.Size(258, 20)
        Me.txtUserdefined6.TabIndex = 228
        Me.txtUserdefined6.Tag = ""
        '
        'lblCustomLabel5
        '
        Me.lblCustomLabel5.AutoSize = True
        Me.lblCustomLabel5.Location = New System.Drawing.Point(6, 101)
        Me.lblCustomLabel5.Name = "lblCustomLabel5"
        Me.lblCustomLabel5.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel5.TabIndex = 225
        Me.lblCustomLabel5.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld5"
        Me.lblCustomLabel5.Text = "User defined 5:"
        '
        'txtUserdefined5
        '
        Me.txtUserdefined5.Location = New System.Drawing.Point(9, 119)
        Me.txtUserdefined5.Name = "txtUserdefined5"
        Me.txtUserdefined5.Size = New System.Drawing.Size(258, 20)
        Me.txtUserdefined5.TabIndex = 226
        Me.txtUserdefined5.Tag = ""
        '
        'lblCustomLabel4
        '
        Me.lblCustomLabel4.AutoSize = True
        Me.lblCustomLabel4.Location = New System.Drawing.Point(139, 54)
        Me.lblCustomLabel4.Name = "lblCustomLabel4"
        Me.lblCustomLabel4.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel4.TabIndex = 221
        Me.lblCustomLabel4.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld4"
        Me.lblCustomLabel4.Text = "User defined 4:"
        '
        'txtUserdefined4
        '
        Me.txtUserdefined4.Location = New System.Drawing.Point(142, 70)
        Me.txtUserdefined4.Name = "txtUserdefined4"
        Me.txtUserdefined4.Size = New System.Drawing.Size(125, 20)
        Me.txtUserdefined4.TabIndex = 223
        Me.txtUserdefined4.Tag = ""
        '
        'lblCustomLabel3
        '
        Me.lblCustomLabel3.AutoSize = True
        Me.lblCustomLabel3.Location = New System.Drawing.Point(3, 52)
        Me.lblCustomLabel3.Name = "lblCustomLabel3"
        Me.lblCustomLabel3.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel3.TabIndex = 218
        Me.lblCustomLabel3.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld3"
        Me.lblCustomLabel3.Text = "User defined 3:"
        '
        'txtUserdefined3
        '
        Me.txtUserdefined3.Location = New System.Drawing.Point(6, 70)
        Me.txtUserdefined3.Name = "txtUserdefined3"
        Me.txtUserdefined3.Size = New System.Drawing.Size(125, 20)
        Me.txtUserdefined3.TabIndex = 222
        Me.txtUserdefined3.Tag = ""
        '
        'lblCustomLabel2
        '
        Me.lblCustomLabel2.AutoSize = True
        Me.lblCustomLabel2.Location = New System.Drawing.Point(139, 7)
        Me.lblCustomLabel2.Name = "lblCustomLabel2"
        Me.lblCustomLabel2.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel2.TabIndex = 215
        Me.lblCustomLabel2.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld2"
        Me.lblCustomLabel2.Text = "User defined 2:"
        '
        'txtUserdefined2
        '
        Me.txtUserdefined2.Location = New System.Drawing.Point(142, 25)
        Me.txtUserdefined2.Name = "txtUserdefined2"
        Me.txtUserdefined2.Size = New System.Drawing.Size(125, 20)
        Me.txtUserdefined2.TabIndex = 221
        Me.txtUserdefined2.Tag = ""
        '
        'lblCustomLabel1
        '
        Me.lblCustomLabel1.AutoSize = True
        Me.lblCustomLabel1.Location = New System.Drawing.Point(3, 7)
        Me.lblCustomLabel1.Name = "lblCustomLabel1"
        Me.lblCustomLabel1.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomLabel1.TabIndex = 212
        Me.lblCustomLabel1.Tag = "SNSNSNSXX.dtDcMstr45101@UsrdfndFld1"
        Me.lblCustomLabel1.Text = "User defined 1:"
        '
        'txtUserdefined1
        '
        Me.txtUserdefined1.Location = New System.Drawing.Point(6, 25)
        Me.txtUserdefined1.Name = "txtUserdefined1"
        Me.txtUserdefined1.Size = New System.Drawing.Size(125, 20)
        Me.txtUserdefined1.TabIndex = 220
        '
        'btnMoreFields
        '
        Me.btnMoreFields.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoreFields.Location = New System.Drawing.Point(227, 205)
        Me.btnMoreFields.Name = "btnMoreFields"
        Me.btnMoreFields.Size = New System.Drawing.Size(50, 18)
        Me.btnMoreFields.TabIndex = 224
        Me.btnMoreFields.Text = "Close"
        Me.btnMoreFields.UseVisualStyleBackColor = True
        '
        'tlpCallDispositions
        '
        Me.tlpCallDispositions.BackColor = System.Drawing.SystemColors.Control
        Me.tlpCallDispositions.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpCallDispositions.ColumnCount = 1
        Me.tlpCallDispositions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCallDispositions.Controls.Add(Me.Panel23, 0, 0)
        Me.tlpCallDispositions.Location = New System.Drawing.Point(768, 471)
        Me.tlpCallDispositions.Name = "tlpCallDispositions"
        Me.tlpCallDispositions.RowCount = 1
        Me.tlpCallDispositions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCallDispositions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.tlpCallDispositions.Size = New System.Drawing.Size(190, 213)
        Me.tlpCallDispositions.TabIndex = 214
        Me.tlpCallDispositions.Visible = False
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.lstCallDisposition)
        Me.Panel23.Controls.Add(Me.Panel24)
        Me.Panel23.Location = New System.Drawing.Point(6, 6)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(178, 201)
        Me.Panel23.TabIndex = 0
        '
        'lstCallDisposition
        '
        Me.lstCallDisposition.FormattingEnabled = True
        Me.lstCallDisposition.IntegralHeight = False
        Me.lstCallDisposition.Location = New System.Drawing.Point(0, 25)
        Me.lstCallDisposition.Name = "lstCallDisposition"
        Me.lstCallDisposition.Size = New System.Drawing.Size(177, 172)
        Me.lstCallDisposition.TabIndex = 206
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel24.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.cell_blue
        Me.Panel24.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel24.Controls.Add(Me.btnCloseDisposition)
        Me.Panel24.Controls.Add(Me.Label50)
        Me.Panel24.Location = New System.Drawing.Point(0, 3)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(177, 22)
        Me.Panel24.TabIndex = 205
        '
        'btnCloseDisposition
        '
        Me.btnCloseDisposition.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseDisposition.Location = New System.Drawing.Point(150, 1)
        Me.btnCloseDisposition.Name = "btnCloseDisposition"
        Me.btnCloseDisposition.Size = New System.Drawing.Size(24, 18)
        Me.btnCloseDisposition.TabIndex = 225
        Me.btnCloseDisposition.Text = "X"
        Me.btnCloseDisposition.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(2, 2)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(SND_APPLICATION, 14)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Call Disposition :"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'TimerQuery
        '
        Me.TimerQuery.Interval = 500
        '
        'vsuao
        '
        Me.vsuao.Enabled = True
        Me.vsuao.Location = New System.Drawing.Point(1055, 205)
        Me.vsuao.Name = "vsuao"
        Me.vsuao.OcxState = CType(resources.GetObject("vsuao.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vsuao.Size = New System.Drawing.Size(20, 20)
        Me.vsuao.TabIndex = 187
        '
        'TimerKeepAliveAgent
        '
        Me.TimerKeepAliveAgent.Interval = 800
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel8.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.Panel8.Controls.Add(Me.lblQueueWaiting)
        Me.Panel8.Controls.Add(Me.lblCallerInfo)
        Me.Panel8.Controls.Add(Me.lblDisplayInfo)
        Me.Panel8.Location = New System.Drawing.Point(0, 41)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(309, 35)
        Me.Panel8.TabIndex = 203
        '
        'lblQueueWaiting
        '
        Me.lblQueueWaiting.AllowDrop = True
        Me.lblQueueWaiting.AutoSize = True
        Me.lblQueueWaiting.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQueueWaiting.ForeColor = System.Drawing.Color.Transparent
        Me.lblQueueWaiting.Image = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.lblQueueWaiting.Location = New System.Drawing.Point(212, 12)
        Me.lblQueueWaiting.Name = "lblQueueWaiting"
        Me.lblQueueWaiting.Size = New System.Drawing.Size(15, 12)
        Me.lblQueueWaiting.TabIndex = 2
        Me.lblQueueWaiting.Text = "     "
        '
        'lblCallerInfo
        '
        Me.lblCallerInfo.AutoSize = True
        Me.lblCallerInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallerInfo.ForeColor = System.Drawing.Color.Transparent
        Me.lblCallerInfo.Image = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.lblCallerInfo.Location = New System.Drawing.Point(8, 3)
        Me.lblCallerInfo.Name = "lblCallerInfo"
        Me.lblCallerInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblCallerInfo.TabIndex = 1
        '
        'lblDisplayInfo
        '
        Me.lblDisplayInfo.AutoSize = True
        Me.lblDisplayInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayInfo.ForeColor = System.Drawing.Color.White
        Me.lblDisplayInfo.Image = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.lblDisplayInfo.Location = New System.Drawing.Point(8, 17)
        Me.lblDisplayInfo.Name = "lblDisplayInfo"
        Me.lblDisplayInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblDisplayInfo.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.DEx2Phone.My.Resources.Resources.imgpanel2
        Me.PictureBox1.Location = New System.Drawing.Point(-8, 334)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 4)
        Me.PictureBox1.TabIndex = 202
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.DEx2Phone.My.Resources.Resources.imgpanel2
        Me.PictureBox2.Location = New System.Drawing.Point(-14, 75)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(326, 4)
        Me.PictureBox2.TabIndex = 200
        Me.PictureBox2.TabStop = False
        '
        'PanelScreen
        '
        Me.PanelScreen.AllowDrop = True
        Me.PanelScreen.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.ccdexscrnew32
        Me.PanelScreen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelScreen.Controls.Add(Me.lblDuration)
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
        Me.PanelScreen.Location = New System.Drawing.Point(-1, 79)
        Me.PanelScreen.Name = "PanelScreen"
        Me.PanelScreen.Size = New System.Drawing.Size(308, 256)
        Me.PanelScreen.TabIndex = 198
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuration.Location = New System.Drawing.Point(205, 73)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(29, 10)
        Me.lblDuration.TabIndex = 215
        Me.lblDuration.Text = "        "
        '
        'pictImgLine8
        '
        Me.pictImgLine8.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine8.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine8.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine8.Location = New System.Drawing.Point(170, 73)
        Me.pictImgLine8.Name = "pictImgLine8"
        Me.pictImgLine8.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine8.TabIndex = 213
        Me.pictImgLine8.TabStop = False
        Me.pictImgLine8.Visible = False
        '
        'pictImgLine7
        '
        Me.pictImgLine7.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine7.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine7.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine7.Location = New System.Drawing.Point(156, 73)
        Me.pictImgLine7.Name = "pictImgLine7"
        Me.pictImgLine7.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine7.TabIndex = 212
        Me.pictImgLine7.TabStop = False
        Me.pictImgLine7.Visible = False
        '
        'pictImgLine6
        '
        Me.pictImgLine6.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine6.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine6.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine6.Location = New System.Drawing.Point(142, 73)
        Me.pictImgLine6.Name = "pictImgLine6"
        Me.pictImgLine6.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine6.TabIndex = 211
        Me.pictImgLine6.TabStop = False
        Me.pictImgLine6.Visible = False
        '
        'pictImgLine5
        '
        Me.pictImgLine5.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine5.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine5.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine5.Location = New System.Drawing.Point(SND_APPLICATION, 73)
        Me.pictImgLine5.Name = "pictImgLine5"
        Me.pictImgLine5.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine5.TabIndex = 210
        Me.pictImgLine5.TabStop = False
        Me.pictImgLine5.Visible = False
        '
        'pictImgLine4
        '
        Me.pictImgLine4.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine4.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine4.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
    End Sub
End Class
