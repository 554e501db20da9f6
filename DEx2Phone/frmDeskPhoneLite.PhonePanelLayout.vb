Imports System.ComponentModel
Imports System.IO

Imports System.IO.Ports

Imports System.Data.Odbc



Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeskPhoneLite))
        '
        'pictImgLine4
        '
        Me.pictImgLine4.Location = New System.Drawing.Point(114, 73)
        Me.pictImgLine4.Name = "pictImgLine4"
        Me.pictImgLine4.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine4.TabIndex = 209
        Me.pictImgLine4.TabStop = False
        Me.pictImgLine4.Visible = False
        '
        'pictImgLine3
        '
        Me.pictImgLine3.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine3.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine3.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine3.Location = New System.Drawing.Point(100, 73)
        Me.pictImgLine3.Name = "pictImgLine3"
        Me.pictImgLine3.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine3.TabIndex = 208
        Me.pictImgLine3.TabStop = False
        Me.pictImgLine3.Visible = False
        '
        'pictImgLine2
        '
        Me.pictImgLine2.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine2.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine2.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine2.Location = New System.Drawing.Point(86, 73)
        Me.pictImgLine2.Name = "pictImgLine2"
        Me.pictImgLine2.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine2.TabIndex = 207
        Me.pictImgLine2.TabStop = False
        Me.pictImgLine2.Visible = False
        '
        'pictImgLine1
        '
        Me.pictImgLine1.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictImgLine1.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictImgLine1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictImgLine1.Image = Global.DEx2Phone.My.Resources.Resources.ImgLine24
        Me.pictImgLine1.Location = New System.Drawing.Point(72, 73)
        Me.pictImgLine1.Name = "pictImgLine1"
        Me.pictImgLine1.Size = New System.Drawing.Size(13, 11)
        Me.pictImgLine1.TabIndex = 206
        Me.pictImgLine1.TabStop = False
        Me.pictImgLine1.Visible = False
        '
        'lblimgspk
        '
        Me.lblimgspk.BackColor = System.Drawing.Color.Transparent
        Me.lblimgspk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblimgspk.ForeColor = System.Drawing.Color.Red
        Me.lblimgspk.Location = New System.Drawing.Point(246, 48)
        Me.lblimgspk.Name = "lblimgspk"
        Me.lblimgspk.Size = New System.Drawing.Size(14, 17)
        Me.lblimgspk.TabIndex = 202
        '
        'lblTalkTime
        '
        Me.lblTalkTime.AutoSize = True
        Me.lblTalkTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTalkTime.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTalkTime.Location = New System.Drawing.Point(117, 45)
        Me.lblTalkTime.Name = "lblTalkTime"
        Me.lblTalkTime.Size = New System.Drawing.Size(0, 10)
        Me.lblTalkTime.TabIndex = 201
        '
        'PanelSpk
        '
        Me.PanelSpk.BackColor = System.Drawing.Color.Gray
        Me.PanelSpk.Controls.Add(Me.chkMuteSpk)
        Me.PanelSpk.Controls.Add(Me.tbSpeaker)
        Me.PanelSpk.Location = New System.Drawing.Point(240, 66)
        Me.PanelSpk.Name = "PanelSpk"
        Me.PanelSpk.Size = New System.Drawing.Size(23, 76)
        Me.PanelSpk.TabIndex = 200
        Me.PanelSpk.Visible = False
        '
        'chkMuteSpk
        '
        Me.chkMuteSpk.Location = New System.Drawing.Point(5, 59)
        Me.chkMuteSpk.Name = "chkMuteSpk"
        Me.chkMuteSpk.Size = New System.Drawing.Size(15, 13)
        Me.chkMuteSpk.TabIndex = 0
        Me.chkMuteSpk.UseVisualStyleBackColor = True
        '
        'tbSpeaker
        '
        Me.tbSpeaker.AutoSize = False
        Me.tbSpeaker.BackColor = System.Drawing.Color.Gray
        Me.tbSpeaker.Location = New System.Drawing.Point(2, 3)
        Me.tbSpeaker.Name = "tbSpeaker"
        Me.tbSpeaker.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbSpeaker.Size = New System.Drawing.Size(21, 59)
        Me.tbSpeaker.TabIndex = 198
        Me.tbSpeaker.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblimgmuteon
        '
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
        '
        'pictOffLine
        '
        Me.pictOffLine.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictOffLine.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictOffLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictOffLine.Image = Global.DEx2Phone.My.Resources.Resources.imgoffline
        Me.pictOffLine.Location = New System.Drawing.Point(244, 71)
        Me.pictOffLine.Name = "pictOffLine"
        Me.pictOffLine.Size = New System.Drawing.Size(11, 11)
        Me.pictOffLine.TabIndex = 91
        Me.pictOffLine.TabStop = False
        '
        'lblExtension
        '
        Me.lblExtension.AutoSize = True
        Me.lblExtension.BackColor = System.Drawing.Color.Transparent
        Me.lblExtension.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(215, 43)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(0, 10)
        Me.lblExtension.TabIndex = 90
        '
        'lblDisplayLine
        '
        Me.lblDisplayLine.AutoSize = True
        Me.lblDisplayLine.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplayLine.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayLine.Location = New System.Drawing.Point(41, 73)
        Me.lblDisplayLine.Name = "lblDisplayLine"
        Me.lblDisplayLine.Size = New System.Drawing.Size(22, 10)
        Me.lblDisplayLine.TabIndex = 89
        Me.lblDisplayLine.Text = "Line:"
        '
        'lblScrDisplay
        '
        Me.lblScrDisplay.AutoSize = True
        Me.lblScrDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblScrDisplay.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScrDisplay.Location = New System.Drawing.Point(42, 42)
        Me.lblScrDisplay.Name = "lblScrDisplay"
        Me.lblScrDisplay.Size = New System.Drawing.Size(35, 10)
        Me.lblScrDisplay.TabIndex = 88
        Me.lblScrDisplay.Text = "Number:"
        '
        'cmbNumberToDial
        '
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
        '
        'cmdOnOffLine
        '
        Me.cmdOnOffLine.Location = New System.Drawing.Point(208, 198)
        Me.cmdOnOffLine.Name = "cmdOnOffLine"
        Me.cmdOnOffLine.Size = New System.Drawing.Size(58, 20)
        Me.cmdOnOffLine.TabIndex = 78
        Me.cmdOnOffLine.Text = "Go On"
        Me.cmdOnOffLine.UseVisualStyleBackColor = True
        '
        'cmdHangupCall
        '
        Me.cmdHangupCall.Location = New System.Drawing.Point(160, 198)
        Me.cmdHangupCall.Name = "cmdHangupCall"
        Me.cmdHangupCall.Size = New System.Drawing.Size(45, 20)
        Me.cmdHangupCall.TabIndex = 77
        Me.cmdHangupCall.Text = "End"
        Me.cmdHangupCall.UseVisualStyleBackColor = True
        '
        'BtnDialPadNo
        '
        Me.BtnDialPadNo.Location = New System.Drawing.Point(126, 198)
        Me.BtnDialPadNo.Name = "BtnDialPadNo"
        Me.BtnDialPadNo.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPadNo.TabIndex = 76
        Me.BtnDialPadNo.Text = "#"
        Me.BtnDialPadNo.UseVisualStyleBackColor = True
        '
        'BtnDialPad0
        '
        Me.BtnDialPad0.Location = New System.Drawing.Point(85, 198)
        Me.BtnDialPad0.Name = "BtnDialPad0"
        Me.BtnDialPad0.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad0.TabIndex = 75
        Me.BtnDialPad0.Text = "0"
        Me.BtnDialPad0.UseVisualStyleBackColor = True
        '
        'BtnDialPadStar
        '
        Me.BtnDialPadStar.Location = New System.Drawing.Point(46, 198)
        Me.BtnDialPadStar.Name = "BtnDialPadStar"
        Me.BtnDialPadStar.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPadStar.TabIndex = 74
        Me.BtnDialPadStar.Text = "*"
        Me.BtnDialPadStar.UseVisualStyleBackColor = True
        '
        'BnThreeWay
        '
        Me.BnThreeWay.Location = New System.Drawing.Point(208, 163)
        Me.BnThreeWay.Name = "BnThreeWay"
        Me.BnThreeWay.Size = New System.Drawing.Size(58, 20)
        Me.BnThreeWay.TabIndex = 73
        Me.BnThreeWay.Text = "Confer."
        Me.BnThreeWay.UseVisualStyleBackColor = True
        '
        'cmdHold
        '
        Me.cmdHold.Location = New System.Drawing.Point(160, 163)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.Size = New System.Drawing.Size(45, 20)
        Me.cmdHold.TabIndex = 72
        Me.cmdHold.Text = "Hold"
        Me.cmdHold.UseVisualStyleBackColor = True
        '
        'BtnDialPad9
        '
        Me.BtnDialPad9.Location = New System.Drawing.Point(126, 163)
        Me.BtnDialPad9.Name = "BtnDialPad9"
        Me.BtnDialPad9.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad9.TabIndex = 71
        Me.BtnDialPad9.Text = "9"
        Me.BtnDialPad9.UseVisualStyleBackColor = True
        '
        'BtnDialPad8
        '
        Me.BtnDialPad8.Location = New System.Drawing.Point(85, 163)
        Me.BtnDialPad8.Name = "BtnDialPad8"
        Me.BtnDialPad8.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad8.TabIndex = 70
        Me.BtnDialPad8.Text = "8"
        Me.BtnDialPad8.UseVisualStyleBackColor = True
        '
        'BtnDialPad7
        '
        Me.BtnDialPad7.Location = New System.Drawing.Point(46, 163)
        Me.BtnDialPad7.Name = "BtnDialPad7"
        Me.BtnDialPad7.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad7.TabIndex = 69
        Me.BtnDialPad7.Text = "7"
        Me.BtnDialPad7.UseVisualStyleBackColor = True
        '
        'BnForwardTo
        '
        Me.BnForwardTo.Location = New System.Drawing.Point(208, 131)
        Me.BnForwardTo.Name = "BnForwardTo"
        Me.BnForwardTo.Size = New System.Drawing.Size(58, 20)
        Me.BnForwardTo.TabIndex = 68
        Me.BnForwardTo.Text = "Pause"
        Me.BnForwardTo.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(160, 131)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(45, 20)
        Me.Cancel.TabIndex = 67
        Me.Cancel.Text = "Clear"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'BtnDialPad6
        '
        Me.BtnDialPad6.Location = New System.Drawing.Point(126, 131)
        Me.BtnDialPad6.Name = "BtnDialPad6"
        Me.BtnDialPad6.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad6.TabIndex = 66
        Me.BtnDialPad6.Text = "6"
        Me.BtnDialPad6.UseVisualStyleBackColor = True
        '
        'BtnDialPad5
        '
        Me.BtnDialPad5.Location = New System.Drawing.Point(85, 131)
        Me.BtnDialPad5.Name = "BtnDialPad5"
        Me.BtnDialPad5.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad5.TabIndex = 65
        Me.BtnDialPad5.Text = "5"
        Me.BtnDialPad5.UseVisualStyleBackColor = True
        '
        'BtnDialPad4
        '
        Me.BtnDialPad4.Location = New System.Drawing.Point(46, 131)
        Me.BtnDialPad4.Name = "BtnDialPad4"
        Me.BtnDialPad4.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad4.TabIndex = SND_PURGE
        Me.BtnDialPad4.Text = "4"
        Me.BtnDialPad4.UseVisualStyleBackColor = True
        '
        'DialDirect
        '
        Me.DialDirect.Location = New System.Drawing.Point(160, 98)
        Me.DialDirect.Name = "DialDirect"
        Me.DialDirect.Size = New System.Drawing.Size(45, 20)
        Me.DialDirect.TabIndex = 61
        Me.DialDirect.Text = "Dial"
        Me.DialDirect.UseVisualStyleBackColor = True
        '
        'BtnDialPad2
        '
        Me.BtnDialPad2.Location = New System.Drawing.Point(85, 98)
        Me.BtnDialPad2.Name = "BtnDialPad2"
        Me.BtnDialPad2.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad2.TabIndex = 63
        Me.BtnDialPad2.Text = "2"
        Me.BtnDialPad2.UseVisualStyleBackColor = True
        '
        'BnTransferDial
        '
        Me.BnTransferDial.Location = New System.Drawing.Point(208, 98)
        Me.BnTransferDial.Name = "BnTransferDial"
        Me.BnTransferDial.Size = New System.Drawing.Size(58, 20)
        Me.BnTransferDial.TabIndex = 60
        Me.BnTransferDial.Text = "Transfer to"
        Me.BnTransferDial.UseVisualStyleBackColor = True
        '
        'BtnDialPad3
        '
        Me.BtnDialPad3.Location = New System.Drawing.Point(126, 98)
        Me.BtnDialPad3.Name = "BtnDialPad3"
        Me.BtnDialPad3.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad3.TabIndex = 62
        Me.BtnDialPad3.Text = "3"
        Me.BtnDialPad3.UseVisualStyleBackColor = True
        '
        'BtnDialPad1
        '
        Me.BtnDialPad1.Location = New System.Drawing.Point(46, 98)
        Me.BtnDialPad1.Name = "BtnDialPad1"
        Me.BtnDialPad1.Size = New System.Drawing.Size(25, 20)
        Me.BtnDialPad1.TabIndex = 59
        Me.BtnDialPad1.Text = "1"
        Me.BtnDialPad1.UseVisualStyleBackColor = True
        '
        'lblMicSel
        '
        Me.lblMicSel.BackColor = System.Drawing.Color.Transparent
        Me.lblMicSel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMicSel.ForeColor = System.Drawing.Color.Red
        Me.lblMicSel.Location = New System.Drawing.Point(243, 65)
        Me.lblMicSel.Name = "lblMicSel"
        Me.lblMicSel.Size = New System.Drawing.Size(14, 17)
        Me.lblMicSel.TabIndex = 214
        '
        'Panel30
        '
        Me.Panel30.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.ccdexhdr5
        Me.Panel30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel30.Controls.Add(Me.pictShowAuxPhone)
        Me.Panel30.Controls.Add(Me.Label46)
        Me.Panel30.Controls.Add(Me.Label30)
        Me.Panel30.Controls.Add(Me.Label15)
        Me.Panel30.Controls.Add(Me.lblClose)
        Me.Panel30.Controls.Add(Me.lblMaximize)
        Me.Panel30.Controls.Add(Me.lblMinimize)
        Me.Panel30.Location = New System.Drawing.Point(-17, 0)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(329, 41)
        Me.Panel30.TabIndex = 195
        '
        'pictShowAuxPhone
        '
        Me.pictShowAuxPhone.BackColor = System.Drawing.SystemColors.Desktop
        Me.pictShowAuxPhone.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.imgpanel3
        Me.pictShowAuxPhone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pictShowAuxPhone.Image = Global.DEx2Phone.My.Resources.Resources.AutoHide5
        Me.pictShowAuxPhone.Location = New System.Drawing.Point(217, 0)
        Me.pictShowAuxPhone.Name = "pictShowAuxPhone"
        Me.pictShowAuxPhone.Size = New System.Drawing.Size(14, 15)
        Me.pictShowAuxPhone.TabIndex = 223
        Me.pictShowAuxPhone.TabStop = False
        Me.pictShowAuxPhone.Visible = False
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(170, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(21, 14)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "   "
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(209, 2)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(21, 14)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "   "
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(22, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "CCDEx - Dex2Phone"
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Transparent
        Me.lblClose.Location = New System.Drawing.Point(284, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(38, 14)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "   "
        '
        'lblMaximize
        '
        Me.lblMaximize.BackColor = System.Drawing.Color.Transparent
        Me.lblMaximize.Location = New System.Drawing.Point(259, 2)
        Me.lblMaximize.Name = "lblMaximize"
        Me.lblMaximize.Size = New System.Drawing.Size(23, 14)
        Me.lblMaximize.TabIndex = 1
        Me.lblMaximize.Text = "   "
        '
        'lblMinimize
        '
        Me.lblMinimize.BackColor = System.Drawing.Color.Transparent
        Me.lblMinimize.Location = New System.Drawing.Point(236, 4)
        Me.lblMinimize.Name = "lblMinimize"
        Me.lblMinimize.Size = New System.Drawing.Size(21, 14)
        Me.lblMinimize.TabIndex = 0
        Me.lblMinimize.Text = "   "
        '
        'tstbtnFind
        '
        Me.tstbtnFind.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.Cardb1
        Me.tstbtnFind.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tstbtnFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstbtnFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnFind.Name = "tstbtnFind"
        Me.tstbtnFind.Size = New System.Drawing.Size(23, 19)
        Me.tstbtnFind.Text = "ToolStripButton1"
        Me.tstbtnFind.ToolTipText = "Find contact"
        '
        'tstbtnSave
        '
        Me.tstbtnSave.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.Account
        Me.tstbtnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tstbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstbtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnSave.Name = "tstbtnSave"
        Me.tstbtnSave.Size = New System.Drawing.Size(23, 19)
        Me.tstbtnSave.Text = "tstbtnSave"
        Me.tstbtnSave.ToolTipText = "Save changes"
        '
        'tstbtnAddimg
        '
        Me.tstbtnAddimg.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.User11
        Me.tstbtnAddimg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tstbtnAddimg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstbtnAddimg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnAddimg.Name = "tstbtnAddimg"
        Me.tstbtnAddimg.Size = New System.Drawing.Size(23, 19)
        Me.tstbtnAddimg.Text = "ToolStripButton1"
        Me.tstbtnAddimg.ToolTipText = "Add picture"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 19)
        Me.ToolStripButton1.Text = "tstSave"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 19)
        Me.ToolStripButton2.Text = "tstFind"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 19)
        Me.ToolStripButton3.Text = "tstImage"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.DataGridView1)
        Me.GroupBox9.Controls.Add(Me.Panel25)
        Me.GroupBox9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox9.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox9.Size = New System.Drawing.Size(283, 267)
        Me.GroupBox9.TabIndex = 121
        Me.GroupBox9.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.DataGridView1.Location = New System.Drawing.Point(3, 28)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(280, 233)
        Me.DataGridView1.TabIndex = 48
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Phone"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 80
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 120
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Path"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'Panel25
        '
        Me.Panel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel25.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.cell_blue
        Me.Panel25.Controls.Add(Me.Button1)
        Me.Panel25.Controls.Add(Me.Label1)
        Me.Panel25.Location = New System.Drawing.Point(1, 2)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(281, 25)
        Me.Panel25.TabIndex = 47
        '
        'Button1
        '
        Me.Button1.Image = Global.DEx2Phone.My.Resources.Resources.Refresh
        Me.Button1.Location = New System.Drawing.Point(256, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 23)
        Me.Button1.TabIndex = 374
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(2, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Call History"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpMicSound
        '
        Me.tbpMicSound.BackColor = System.Drawing.SystemColors.Control
        Me.tbpMicSound.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tbpMicSound.ColumnCount = 1
        Me.tbpMicSound.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbpMicSound.Controls.Add(Me.Panel27, 0, 0)
        Me.tbpMicSound.Location = New System.Drawing.Point(313, 526)
        Me.tbpMicSound.Name = "tbpMicSound"
        Me.tbpMicSound.RowCount = 1
        Me.tbpMicSound.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbpMicSound.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.tbpMicSound.Size = New System.Drawing.Size(89, 169)
        Me.tbpMicSound.TabIndex = 215
        Me.tbpMicSound.Visible = False
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.tbMicphone)
        Me.Panel27.Controls.Add(Me.Panel28)
        Me.Panel27.Controls.Add(Me.Label52)
        Me.Panel27.Location = New System.Drawing.Point(6, 6)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(77, 157)
        Me.Panel27.TabIndex = 0
        '
        'tbMicphone
        '
        Me.tbMicphone.AutoSize = False
        Me.tbMicphone.BackColor = System.Drawing.SystemColors.Control
        Me.tbMicphone.Location = New System.Drawing.Point(22, 48)
        Me.tbMicphone.Name = "tbMicphone"
        Me.tbMicphone.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbMicphone.Size = New System.Drawing.Size(42, 98)
        Me.tbMicphone.TabIndex = 206
        Me.tbMicphone.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel28.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.cell_blue
        Me.Panel28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel28.Controls.Add(Me.cmdCloseMic)
        Me.Panel28.Controls.Add(Me.Label44)
        Me.Panel28.Location = New System.Drawing.Point(0, 3)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(77, 22)
        Me.Panel28.TabIndex = 205
        '
        'cmdCloseMic
        '
        Me.cmdCloseMic.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseMic.Location = New System.Drawing.Point(59, 2)
        Me.cmdCloseMic.Name = "cmdCloseMic"
        Me.cmdCloseMic.Size = New System.Drawing.Size(17, 18)
        Me.cmdCloseMic.TabIndex = 226
        Me.cmdCloseMic.Text = "X"
        Me.cmdCloseMic.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(2, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(57, 14)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Volume"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(9, 31)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(52, 15)
        Me.Label52.TabIndex = 204
        Me.Label52.Text = "Mic"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpSetNewLabel
        '
        Me.tlpSetNewLabel.BackColor = System.Drawing.SystemColors.Control
        Me.tlpSetNewLabel.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.tlpSetNewLabel.ColumnCount = 1
        Me.tlpSetNewLabel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSetNewLabel.Controls.Add(Me.Panel31, 0, 0)
        Me.tlpSetNewLabel.Location = New System.Drawing.Point(445, 267)
        Me.tlpSetNewLabel.Name = "tlpSetNewLabel"
        Me.tlpSetNewLabel.RowCount = 1
        Me.tlpSetNewLabel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSetNewLabel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.tlpSetNewLabel.Size = New System.Drawing.Size(155, 213)
        Me.tlpSetNewLabel.TabIndex = 216
        Me.tlpSetNewLabel.Visible = False
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.btnSaveNewLabel)
        Me.Panel31.Controls.Add(Me.btnCancelNewLabel)
        Me.Panel31.Controls.Add(Me.txtCustomNewLabel)
        Me.Panel31.Controls.Add(Me.txtCustomLabel)
        Me.Panel31.Controls.Add(Me.Panel32)
        Me.Panel31.Controls.Add(Me.Label54)
        Me.Panel31.Controls.Add(Me.Label55)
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
        Me.Panel32.BackgroundImage = Global.DEx2Phone.My.Resources.Resources.cell_blue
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
        'TimerRefreshAux
        '
        Me.TimerRefreshAux.Interval = 50
        '
        'frmDeskPhoneLite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Desktop
        Me.ClientSize = New System.Drawing.Size(308, 747)
        Me.Controls.Add(Me.tlpSetNewLabel)
        Me.Controls.Add(Me.tbpMicSound)
        Me.Controls.Add(Me.tlpCallDispositions)
        Me.Controls.Add(Me.tpMoreFields)
        Me.Controls.Add(Me.tlpContactPhone)
        Me.Controls.Add(Me.tlpBirdday)
        Me.Controls.Add(Me.tlpBrowser)
        Me.Controls.Add(Me.cboOutputDevices)
        Me.Controls.Add(Me.cboInputDevices)
        Me.Controls.Add(Me.tlpWrapTime)
        Me.Controls.Add(Me.tlpBreakTime)
        Me.Controls.Add(Me.tlpQueueOffLine)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PanelScreen)
        Me.Controls.Add(Me.PanelData)
        Me.Controls.Add(Me.vsuao)
        Me.Controls.Add(Me.cboLineSel)
        Me.Controls.Add(Me.ListIncomingCall)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.ListIncomingCallIds)
        Me.Controls.Add(Me.CheckMuteMic)
        Me.Controls.Add(Me.SliderMicVol)
        Me.Controls.Add(Me.SliderSpkVol)
        Me.Controls.Add(Me.CheckSpkMute)
        Me.Controls.Add(Me.label21)
        Me.Controls.Add(Me.MicProgBar)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.SpkProgBar)
        Me.Controls.Add(Me.Panel30)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDeskPhoneLite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   CCDEx - Desk Phone"
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.PanelData.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel29.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.dgrdCallList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel22.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.dgrdCallHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.dgrdMissedCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel26.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        CType(Me.TrackBarRecording, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBalanceRec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarPlayback, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBalancePlayB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpQueueOffLine.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.tlpBreakTime.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.tlpWrapTime.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.tlpBrowser.ResumeLayout(False)
        Me.panelMap.ResumeLayout(False)
        Me.tlpBirdday.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.tlpContactPhone.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.tpMoreFields.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.tlpCallDispositions.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        CType(Me.vsuao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelScreen.ResumeLayout(False)
        Me.PanelScreen.PerformLayout()
        CType(Me.pictImgLine8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictImgLine1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSpk.ResumeLayout(False)
        CType(Me.tbSpeaker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictOffLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        CType(Me.pictShowAuxPhone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel25.ResumeLayout(False)
        Me.tbpMicSound.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        CType(Me.tbMicphone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel28.ResumeLayout(False)
        Me.tlpSetNewLabel.ResumeLayout(False)
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel32.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
