Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Diagnostics
Imports Microsoft.Office.Interop
Imports NAudio
Imports System.Drawing

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> 
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCMS))
        '
        'lblQueueWaiting
        '
        Me.lblQueueWaiting.Size = New System.Drawing.Size(0, 12)
        Me.lblQueueWaiting.TabIndex = 2

        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(8, 3)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(0, 13)
        Me.Label61.TabIndex = 1

        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(8, 17)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(0, 13)
        Me.Label62.TabIndex = 0

        '
        'tstbtnFind
        '
        Me.tstbtnFind.BackgroundImage = My.Resources.Resources.Cardb1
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
        Me.tstbtnSave.BackgroundImage = My.Resources.Resources.Account
        Me.tstbtnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tstbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tstbtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstbtnSave.Name = "tstbtnSave"
        Me.tstbtnSave.Size = New System.Drawing.Size(23, 19)
        Me.tstbtnSave.Text = "tstbtnSave"
        Me.tstbtnSave.ToolTipText = "Save changes"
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
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1014, 736)

        Me.Controls.Add(Me.ToolStrip6)
        Me.Controls.Add(Me.tlpSettings)
        Me.Controls.Add(Me.PanelData)
        Me.Controls.Add(Me.Panel30)
        Me.Controls.Add(Me.stbStatus)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.tlpSetNewLabel)
        Me.Controls.Add(Me.tbpMicSound)
        Me.Controls.Add(Me.tlpCallDispositions)
        Me.Controls.Add(Me.tlpBreakTime)
        Me.Controls.Add(Me.tpMoreFields)
        Me.Controls.Add(Me.tlpContactPhone)
        Me.Controls.Add(Me.tlpBirdday)
        Me.Controls.Add(Me.tlpBrowser)
        Me.Controls.Add(Me.cboOutputDevices)
        Me.Controls.Add(Me.cboInputDevices)
        Me.Controls.Add(Me.tlpWrapTime)
        Me.Controls.Add(Me.tlpQueueOffLine)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PanelScreen)
        Me.Controls.Add(Me.PanelCampaign)
        Me.Controls.Add(Me.vsuao)
        Me.Controls.Add(Me.cboLineSel)
        Me.Controls.Add(Me.ListIncomingCall)
        Me.Controls.Add(Me.PanelIncomingCall)
        Me.Controls.Add(Me.Panel12Lines)
        Me.Controls.Add(Me.ListIncomingCallIds)
        Me.Controls.Add(Me.CheckMuteMic)
        Me.Controls.Add(Me.SliderMicVol)
        Me.Controls.Add(Me.SliderSpkVol)
        Me.Controls.Add(Me.CheckSpkMute)
        Me.Controls.Add(Me.label21)
        Me.Controls.Add(Me.MicProgBar)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.SpkProgBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = (CType(resources.GetObject("$this.Icon"), System.Drawing.Icon))

        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmCMS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   CCDEx - Call Monitoring System"
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12Lines.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.PanelIncomingCall.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.PanelCampaign.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel30.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        CType(Me.dgrdListCallStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelData.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Panel29.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.grpboxSearcFilter.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.dgrdCallList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.dgrdQueueCalls, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        CType(Me.dgrdSupervisions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel34.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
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
        Me.tlpSettings.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.stbStatus.ResumeLayout(False)
        Me.stbStatus.PerformLayout()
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
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
