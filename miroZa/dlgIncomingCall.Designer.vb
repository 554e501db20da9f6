<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgIncomingCall
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.lblRingin = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblMaximize = New System.Windows.Forms.Label()
        Me.lblMinimize = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.pictContactImg = New System.Windows.Forms.PictureBox()
        Me.lblCallerInfo = New System.Windows.Forms.Label()
        Me.lblDisplayInfo = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TimerCall = New System.Windows.Forms.Timer(Me.components)
        Me.Panel30.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.OK_Button.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.OK_Button.Image = My.Resources.Resources.Phone_number1
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(71, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Answer"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackgroundImage = My.Resources.Resources.imgpanel3
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Cancel_Button.Image = My.Resources.Resources.Reject
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(86, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(71, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Reject"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel30
        '
        Me.Panel30.BackgroundImage = My.Resources.Resources.ccdexhdr7
        Me.Panel30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel30.Controls.Add(Me.lblRingin)
        Me.Panel30.Controls.Add(Me.lblClose)
        Me.Panel30.Controls.Add(Me.lblMaximize)
        Me.Panel30.Controls.Add(Me.lblMinimize)
        Me.Panel30.Location = New System.Drawing.Point(0, 1)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(262, 38)
        Me.Panel30.TabIndex = 204
        '
        'lblRingin
        '
        Me.lblRingin.AutoSize = True
        Me.lblRingin.BackColor = System.Drawing.Color.Transparent
        Me.lblRingin.Location = New System.Drawing.Point(3, 21)
        Me.lblRingin.Name = "lblRingin"
        Me.lblRingin.Size = New System.Drawing.Size(70, 13)
        Me.lblRingin.TabIndex = 3
        Me.lblRingin.Text = "Incoming Call"
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Transparent
        Me.lblClose.Location = New System.Drawing.Point(270, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(34, 13)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "   "
        '
        'lblMaximize
        '
        Me.lblMaximize.BackColor = System.Drawing.Color.Transparent
        Me.lblMaximize.Location = New System.Drawing.Point(247, 2)
        Me.lblMaximize.Name = "lblMaximize"
        Me.lblMaximize.Size = New System.Drawing.Size(16, 13)
        Me.lblMaximize.TabIndex = 1
        Me.lblMaximize.Text = "   "
        '
        'lblMinimize
        '
        Me.lblMinimize.BackColor = System.Drawing.Color.Transparent
        Me.lblMinimize.Location = New System.Drawing.Point(224, 4)
        Me.lblMinimize.Name = "lblMinimize"
        Me.lblMinimize.Size = New System.Drawing.Size(16, 13)
        Me.lblMinimize.TabIndex = 0
        Me.lblMinimize.Text = "   "
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.ControlText
        Me.Panel8.Controls.Add(Me.pictContactImg)
        Me.Panel8.Controls.Add(Me.lblCallerInfo)
        Me.Panel8.Controls.Add(Me.lblDisplayInfo)
        Me.Panel8.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel8.Location = New System.Drawing.Point(0, 40)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(263, 52)
        Me.Panel8.TabIndex = 206
        '
        'pictContactImg
        '
        Me.pictContactImg.Location = New System.Drawing.Point(199, 3)
        Me.pictContactImg.Name = "pictContactImg"
        Me.pictContactImg.Size = New System.Drawing.Size(54, 42)
        Me.pictContactImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pictContactImg.TabIndex = 2
        Me.pictContactImg.TabStop = False
        '
        'lblCallerInfo
        '
        Me.lblCallerInfo.AutoSize = True
        Me.lblCallerInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallerInfo.ForeColor = System.Drawing.Color.Transparent
        Me.lblCallerInfo.Image = My.Resources.Resources.imgpanel3
        Me.lblCallerInfo.Location = New System.Drawing.Point(142, 11)
        Me.lblCallerInfo.Name = "lblCallerInfo"
        Me.lblCallerInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblCallerInfo.TabIndex = 1
        '
        'lblDisplayInfo
        '
        Me.lblDisplayInfo.AutoSize = True
        Me.lblDisplayInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayInfo.ForeColor = System.Drawing.Color.White
        Me.lblDisplayInfo.Location = New System.Drawing.Point(5, 3)
        Me.lblDisplayInfo.Name = "lblDisplayInfo"
        Me.lblDisplayInfo.Size = New System.Drawing.Size(172, 16)
        Me.lblDisplayInfo.TabIndex = 0
        Me.lblDisplayInfo.Text = "5550100123 John Sample"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(163, 30)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox2.Location = New System.Drawing.Point(-14, 92)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(326, 4)
        Me.PictureBox2.TabIndex = 205
        Me.PictureBox2.TabStop = False
        '
        'TimerCall
        '
        Me.TimerCall.Interval = 1000
        '
        'dlgIncomingCall
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(258, 103)
        Me.Controls.Add(Me.Panel30)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgIncomingCall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Incoming Call"
        Me.TopMost = True
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.pictContactImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lblCallerInfo As System.Windows.Forms.Label
    Friend WithEvents lblDisplayInfo As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel30 As System.Windows.Forms.Panel
    Friend WithEvents lblRingin As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblMaximize As System.Windows.Forms.Label
    Friend WithEvents lblMinimize As System.Windows.Forms.Label
    Friend WithEvents pictContactImg As System.Windows.Forms.PictureBox
    Friend WithEvents TimerCall As System.Windows.Forms.Timer

End Class
