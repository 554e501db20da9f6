Partial Class frmSmartAcd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmartAcd))
        Me.TimerTick = New System.Windows.Forms.Timer(Me.components)
        Me.label21 = New System.Windows.Forms.Label
        Me.MicProgBar = New System.Windows.Forms.ProgressBar
        Me.label20 = New System.Windows.Forms.Label
        Me.SpkProgBar = New System.Windows.Forms.ProgressBar
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CheckSpkMute = New System.Windows.Forms.CheckBox
        Me.SliderSpkVol = New System.Windows.Forms.TrackBar
        Me.SliderMicVol = New System.Windows.Forms.TrackBar
        Me.CheckMuteMic = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblPriorityQueue = New System.Windows.Forms.Label
        Me.txtPriorityQueue = New System.Windows.Forms.TextBox
        Me.chkEnabledCallForward = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.dgrdGrdIncomingCall = New System.Windows.Forms.DataGridView
        Me.CallerID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Callername = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.callid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.lstCallProgress = New System.Windows.Forms.ListBox
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chkDisableRoutingToQueue = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMenuName = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ListAudioOut = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ListAudioIn = New System.Windows.Forms.ListBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.CheckForceInbandDTMF = New System.Windows.Forms.CheckBox
        Me.CheckAGC = New System.Windows.Forms.CheckBox
        Me.CheckDisturb = New System.Windows.Forms.CheckBox
        Me.CheckMicBoost = New System.Windows.Forms.CheckBox
        Me.CheckEchoCancel = New System.Windows.Forms.CheckBox
        Me.Frame6 = New System.Windows.Forms.GroupBox
        Me.CheckG729 = New System.Windows.Forms.CheckBox
        Me.CheckG711U = New System.Windows.Forms.CheckBox
        Me.CheckG711A = New System.Windows.Forms.CheckBox
        Me.CheckiLBC = New System.Windows.Forms.CheckBox
        Me.CheckGSM610 = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.lstDnisList = New System.Windows.Forms.ListBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lstRoutePath = New System.Windows.Forms.ListBox
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.lstFreeStationBeingDialedList2 = New System.Windows.Forms.ListBox
        Me.cmdViewDebug = New System.Windows.Forms.Button
        Me.lstNoFreeStationList = New System.Windows.Forms.ListBox
        Me.lstFreeStationHostNameDialedList = New System.Windows.Forms.ListBox
        Me.lstFreeStationAgentNameDialedList = New System.Windows.Forms.ListBox
        Me.lstFreeStationAgentIdDialedList = New System.Windows.Forms.ListBox
        Me.lstStatusStationBeingDialedList = New System.Windows.Forms.ListBox
        Me.lstFreeStationBeingDialedList = New System.Windows.Forms.ListBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btntSwitchUser = New System.Windows.Forms.ToolStripButton
        Me.btntExit = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tstLabelProgress = New System.Windows.Forms.ToolStripStatusLabel
        Me.tstLabelSipUserExt = New System.Windows.Forms.ToolStripStatusLabel
        Me.tstLabelProxy = New System.Windows.Forms.ToolStripStatusLabel
        Me.tstLabelInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.tstlabelTimer = New System.Windows.Forms.ToolStripStatusLabel
        Me.ListIncomingCallIds = New System.Windows.Forms.ListBox
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListViewLineStatus = New System.Windows.Forms.ListView
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.dgrdListQueueTime = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cllid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.intcall = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.dgrdListCallStatus = New System.Windows.Forms.DataGridView
        Me.Username = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Img = New System.Windows.Forms.DataGridViewImageColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TalkingTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ext = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Queue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ListIncomingCall = New System.Windows.Forms.ListBox
        Me.TimerTickTransfer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRemember = New System.Windows.Forms.Timer(Me.components)
        Me.dgrdGrdIncomingCallFailed = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgrdGrdIncomingCallQueue = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimerRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLogin = New System.Windows.Forms.Timer(Me.components)
        Me.cboLineSel = New System.Windows.Forms.ComboBox
        Me.TimerFillQueue = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTickQueue = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAutomatedAnsweringDevice = New System.Windows.Forms.Timer(Me.components)
        Me.vsuao = New AxVAXSIPUSERAGENTOCXLib.AxVaxSIPUserAgentOCX
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel20.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel16.SuspendLayout()
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel17.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel18.SuspendLayout()
        CType(Me.dgrdListCallStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgrdGrdIncomingCallFailed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgrdGrdIncomingCallQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsuao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerTick
        '
        Me.TimerTick.Interval = 1000
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label21.Location = New System.Drawing.Point(656, 798)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(77, 13)
        Me.label21.TabIndex = 154
        Me.label21.Text = "Microphone:"
        '
        'MicProgBar
        '
        Me.MicProgBar.Location = New System.Drawing.Point(659, 839)
        Me.MicProgBar.Name = "MicProgBar"
        Me.MicProgBar.Size = New System.Drawing.Size(213, 19)
        Me.MicProgBar.TabIndex = 153
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label20.Location = New System.Drawing.Point(659, 718)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(60, 13)
        Me.label20.TabIndex = 152
        Me.label20.Text = "Speaker:"
        '
        'SpkProgBar
        '
        Me.SpkProgBar.Location = New System.Drawing.Point(659, 761)
        Me.SpkProgBar.Name = "SpkProgBar"
        Me.SpkProgBar.Size = New System.Drawing.Size(213, 19)
        Me.SpkProgBar.TabIndex = 151
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Interval = 20
        '
        'CheckSpkMute
        '
        Me.CheckSpkMute.BackColor = System.Drawing.SystemColors.Control
        Me.CheckSpkMute.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckSpkMute.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckSpkMute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckSpkMute.Location = New System.Drawing.Point(819, 714)
        Me.CheckSpkMute.Name = "CheckSpkMute"
        Me.CheckSpkMute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckSpkMute.Size = New System.Drawing.Size(53, 17)
        Me.CheckSpkMute.TabIndex = 160
        Me.CheckSpkMute.Text = "Mute"
        Me.CheckSpkMute.UseVisualStyleBackColor = False
        '
        'SliderSpkVol
        '
        Me.SliderSpkVol.AutoSize = False
        Me.SliderSpkVol.Location = New System.Drawing.Point(659, 738)
        Me.SliderSpkVol.Name = "SliderSpkVol"
        Me.SliderSpkVol.Size = New System.Drawing.Size(215, 18)
        Me.SliderSpkVol.TabIndex = 161
        Me.SliderSpkVol.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'SliderMicVol
        '
        Me.SliderMicVol.AutoSize = False
        Me.SliderMicVol.Location = New System.Drawing.Point(659, 817)
        Me.SliderMicVol.Name = "SliderMicVol"
        Me.SliderMicVol.Size = New System.Drawing.Size(215, 21)
        Me.SliderMicVol.TabIndex = 162
        Me.SliderMicVol.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'CheckMuteMic
        '
        Me.CheckMuteMic.BackColor = System.Drawing.SystemColors.Control
        Me.CheckMuteMic.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckMuteMic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckMuteMic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckMuteMic.Location = New System.Drawing.Point(819, 794)
        Me.CheckMuteMic.Name = "CheckMuteMic"
        Me.CheckMuteMic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckMuteMic.Size = New System.Drawing.Size(53, 17)
        Me.CheckMuteMic.TabIndex = 163
        Me.CheckMuteMic.Text = "Mute"
        Me.CheckMuteMic.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(0, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 655)
        Me.TabControl1.TabIndex = 167
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(232, 629)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblPriorityQueue)
        Me.Panel1.Controls.Add(Me.txtPriorityQueue)
        Me.Panel1.Controls.Add(Me.chkEnabledCallForward)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.Panel10)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel1.Controls.Add(Me.Panel20)
        Me.Panel1.Controls.Add(Me.chkDisableRoutingToQueue)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtMenuName)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(2, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(226, 620)
        Me.Panel1.TabIndex = 0
        '
        'lblPriorityQueue
        '
        Me.lblPriorityQueue.BackColor = System.Drawing.Color.Transparent
        Me.lblPriorityQueue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriorityQueue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriorityQueue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriorityQueue.Location = New System.Drawing.Point(3, 126)
        Me.lblPriorityQueue.Name = "lblPriorityQueue"
        Me.lblPriorityQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriorityQueue.Size = New System.Drawing.Size(136, 17)
        Me.lblPriorityQueue.TabIndex = 185
        Me.lblPriorityQueue.Text = "Priority Queue Name:"
        '
        'txtPriorityQueue
        '
        Me.txtPriorityQueue.AcceptsReturn = True
        Me.txtPriorityQueue.BackColor = System.Drawing.SystemColors.Window
        Me.txtPriorityQueue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPriorityQueue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriorityQueue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPriorityQueue.Location = New System.Drawing.Point(5, 143)
        Me.txtPriorityQueue.MaxLength = 0
        Me.txtPriorityQueue.Name = "txtPriorityQueue"
        Me.txtPriorityQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPriorityQueue.Size = New System.Drawing.Size(212, 21)
        Me.txtPriorityQueue.TabIndex = 184
        '
        'chkEnabledCallForward
        '
        Me.chkEnabledCallForward.BackColor = System.Drawing.Color.Transparent
        Me.chkEnabledCallForward.Checked = True
        Me.chkEnabledCallForward.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabledCallForward.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabledCallForward.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabledCallForward.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnabledCallForward.Location = New System.Drawing.Point(4, 81)
        Me.chkEnabledCallForward.Name = "chkEnabledCallForward"
        Me.chkEnabledCallForward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabledCallForward.Size = New System.Drawing.Size(151, 17)
        Me.chkEnabledCallForward.TabIndex = 183
        Me.chkEnabledCallForward.Text = "Enabled Call Forward"
        Me.chkEnabledCallForward.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgrdGrdIncomingCall, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 419)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(222, 306)
        Me.TableLayoutPanel1.TabIndex = 182
        '
        'dgrdGrdIncomingCall
        '
        Me.dgrdGrdIncomingCall.AllowUserToAddRows = False
        Me.dgrdGrdIncomingCall.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdGrdIncomingCall.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdGrdIncomingCall.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdGrdIncomingCall.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CallerID, Me.Callername, Me.callid})
        Me.dgrdGrdIncomingCall.Location = New System.Drawing.Point(6, 6)
        Me.dgrdGrdIncomingCall.MultiSelect = False
        Me.dgrdGrdIncomingCall.Name = "dgrdGrdIncomingCall"
        Me.dgrdGrdIncomingCall.RowHeadersVisible = False
        Me.dgrdGrdIncomingCall.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdGrdIncomingCall.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdGrdIncomingCall.Size = New System.Drawing.Size(210, 186)
        Me.dgrdGrdIncomingCall.TabIndex = 3
        '
        'CallerID
        '
        Me.CallerID.HeaderText = "Caller ID"
        Me.CallerID.Name = "CallerID"
        Me.CallerID.Width = 90
        '
        'Callername
        '
        Me.Callername.HeaderText = "Caller Name"
        Me.Callername.Name = "Callername"
        Me.Callername.Width = 164
        '
        'callid
        '
        Me.callid.HeaderText = "Call Id"
        Me.callid.Name = "callid"
        Me.callid.Visible = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Gray
        Me.Panel10.BackgroundImage = CType(resources.GetObject("Panel10.BackgroundImage"), System.Drawing.Image)
        Me.Panel10.Controls.Add(Me.PictureBox3)
        Me.Panel10.Controls.Add(Me.Label7)
        Me.Panel10.Location = New System.Drawing.Point(1, 390)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(223, 29)
        Me.Panel10.TabIndex = 181
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox3.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Location = New System.Drawing.Point(2, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(211, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Incoming Call(s) Queue"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lstCallProgress, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 219)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.10169!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(222, 168)
        Me.TableLayoutPanel3.TabIndex = 180
        '
        'lstCallProgress
        '
        Me.lstCallProgress.BackColor = System.Drawing.SystemColors.Window
        Me.lstCallProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCallProgress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCallProgress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCallProgress.IntegralHeight = False
        Me.lstCallProgress.Location = New System.Drawing.Point(6, 6)
        Me.lstCallProgress.Name = "lstCallProgress"
        Me.lstCallProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCallProgress.Size = New System.Drawing.Size(210, 156)
        Me.lstCallProgress.TabIndex = 47
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Gray
        Me.Panel20.BackgroundImage = CType(resources.GetObject("Panel20.BackgroundImage"), System.Drawing.Image)
        Me.Panel20.Controls.Add(Me.PictureBox1)
        Me.Panel20.Controls.Add(Me.Label14)
        Me.Panel20.Location = New System.Drawing.Point(1, 189)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(221, 29)
        Me.Panel20.TabIndex = 179
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox1.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label14.Location = New System.Drawing.Point(2, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(188, 19)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Call Progress"
        '
        'chkDisableRoutingToQueue
        '
        Me.chkDisableRoutingToQueue.BackColor = System.Drawing.Color.Transparent
        Me.chkDisableRoutingToQueue.Checked = True
        Me.chkDisableRoutingToQueue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDisableRoutingToQueue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisableRoutingToQueue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisableRoutingToQueue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisableRoutingToQueue.Location = New System.Drawing.Point(4, 102)
        Me.chkDisableRoutingToQueue.Name = "chkDisableRoutingToQueue"
        Me.chkDisableRoutingToQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisableRoutingToQueue.Size = New System.Drawing.Size(174, 17)
        Me.chkDisableRoutingToQueue.TabIndex = 158
        Me.chkDisableRoutingToQueue.Text = "Disable Priority Queue "
        Me.chkDisableRoutingToQueue.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(2, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(74, 17)
        Me.Label4.TabIndex = 114
        Me.Label4.Text = "Name:"
        '
        'txtMenuName
        '
        Me.txtMenuName.AcceptsReturn = True
        Me.txtMenuName.BackColor = System.Drawing.SystemColors.Window
        Me.txtMenuName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMenuName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMenuName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMenuName.Location = New System.Drawing.Point(4, 50)
        Me.txtMenuName.MaxLength = 0
        Me.txtMenuName.Name = "txtMenuName"
        Me.txtMenuName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMenuName.Size = New System.Drawing.Size(212, 21)
        Me.txtMenuName.TabIndex = 89
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(1, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(221, 29)
        Me.Panel2.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox2.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(2, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACD Properties"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(232, 629)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Setting"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Location = New System.Drawing.Point(3, 323)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(226, 327)
        Me.Panel5.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.ListAudioOut)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(7, 177)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(209, 142)
        Me.GroupBox1.TabIndex = 158
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Audio OUT "
        '
        'ListAudioOut
        '
        Me.ListAudioOut.BackColor = System.Drawing.SystemColors.Window
        Me.ListAudioOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListAudioOut.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListAudioOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListAudioOut.Location = New System.Drawing.Point(6, 17)
        Me.ListAudioOut.Name = "ListAudioOut"
        Me.ListAudioOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListAudioOut.Size = New System.Drawing.Size(197, 121)
        Me.ListAudioOut.TabIndex = 45
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox2.Controls.Add(Me.ListAudioIn)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(7, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(209, 142)
        Me.GroupBox2.TabIndex = 157
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Audio IN"
        '
        'ListAudioIn
        '
        Me.ListAudioIn.BackColor = System.Drawing.SystemColors.Window
        Me.ListAudioIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListAudioIn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListAudioIn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListAudioIn.Location = New System.Drawing.Point(6, 17)
        Me.ListAudioIn.Name = "ListAudioIn"
        Me.ListAudioIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListAudioIn.Size = New System.Drawing.Size(197, 121)
        Me.ListAudioIn.TabIndex = 45
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Gray
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Location = New System.Drawing.Point(1, 1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(221, 29)
        Me.Panel6.TabIndex = 0
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox5.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox5.TabIndex = 10
        Me.PictureBox5.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label3.Location = New System.Drawing.Point(2, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(212, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Sound Device(s)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Frame5)
        Me.Panel3.Controls.Add(Me.Frame6)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(3, 11)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(226, 310)
        Me.Panel3.TabIndex = 1
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Window
        Me.Frame5.Controls.Add(Me.CheckForceInbandDTMF)
        Me.Frame5.Controls.Add(Me.CheckAGC)
        Me.Frame5.Controls.Add(Me.CheckDisturb)
        Me.Frame5.Controls.Add(Me.CheckMicBoost)
        Me.Frame5.Controls.Add(Me.CheckEchoCancel)
        Me.Frame5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(6, 147)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(209, 150)
        Me.Frame5.TabIndex = 110
        Me.Frame5.TabStop = False
        Me.Frame5.Text = " Other Settings "
        '
        'CheckForceInbandDTMF
        '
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
        '
        'CheckAGC
        '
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
        '
        'CheckDisturb
        '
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
        '
        'CheckMicBoost
        '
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
        '
        'CheckEchoCancel
        '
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
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Window
        Me.Frame6.Controls.Add(Me.CheckG729)
        Me.Frame6.Controls.Add(Me.CheckG711U)
        Me.Frame6.Controls.Add(Me.CheckG711A)
        Me.Frame6.Controls.Add(Me.CheckiLBC)
        Me.Frame6.Controls.Add(Me.CheckGSM610)
        Me.Frame6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(7, 36)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(209, 103)
        Me.Frame6.TabIndex = 109
        Me.Frame6.TabStop = False
        Me.Frame6.Text = " Supported Voice Codecs "
        '
        'CheckG729
        '
        Me.CheckG729.BackColor = System.Drawing.SystemColors.Window
        Me.CheckG729.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckG729.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckG729.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckG729.Location = New System.Drawing.Point(8, 70)
        Me.CheckG729.Name = "CheckG729"
        Me.CheckG729.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckG729.Size = New System.Drawing.Size(57, 17)
        Me.CheckG729.TabIndex = 51
        Me.CheckG729.Text = "G729"
        Me.CheckG729.UseVisualStyleBackColor = False
        '
        'CheckG711U
        '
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
        '
        'CheckG711A
        '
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
        '
        'CheckiLBC
        '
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
        '
        'CheckGSM610
        '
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
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Gray
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.Controls.Add(Me.PictureBox4)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(221, 29)
        Me.Panel4.TabIndex = 0
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox4.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox4.TabIndex = 9
        Me.PictureBox4.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label2.Location = New System.Drawing.Point(2, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(212, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Codec/Settings"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(232, 629)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Acd Info"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.lstDnisList)
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Controls.Add(Me.lstRoutePath)
        Me.Panel8.Controls.Add(Me.Panel19)
        Me.Panel8.Location = New System.Drawing.Point(3, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(226, 620)
        Me.Panel8.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(1, 239)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(74, 17)
        Me.Label16.TabIndex = 166
        Me.Label16.Text = "DNIS No.:"
        '
        'lstDnisList
        '
        Me.lstDnisList.BackColor = System.Drawing.SystemColors.Window
        Me.lstDnisList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDnisList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDnisList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDnisList.Location = New System.Drawing.Point(2, 256)
        Me.lstDnisList.Name = "lstDnisList"
        Me.lstDnisList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDnisList.Size = New System.Drawing.Size(213, 355)
        Me.lstDnisList.TabIndex = 165
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(5, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(74, 17)
        Me.Label12.TabIndex = 164
        Me.Label12.Text = "Call Route:"
        '
        'lstRoutePath
        '
        Me.lstRoutePath.BackColor = System.Drawing.SystemColors.Window
        Me.lstRoutePath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstRoutePath.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRoutePath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstRoutePath.Location = New System.Drawing.Point(3, 52)
        Me.lstRoutePath.Name = "lstRoutePath"
        Me.lstRoutePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstRoutePath.Size = New System.Drawing.Size(213, 173)
        Me.lstRoutePath.TabIndex = 163
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.Gray
        Me.Panel19.BackgroundImage = CType(resources.GetObject("Panel19.BackgroundImage"), System.Drawing.Image)
        Me.Panel19.Controls.Add(Me.PictureBox6)
        Me.Panel19.Controls.Add(Me.Label22)
        Me.Panel19.Location = New System.Drawing.Point(1, 1)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(221, 29)
        Me.Panel19.TabIndex = 0
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.imgpanel2
        Me.PictureBox6.Location = New System.Drawing.Point(-10, 25)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(230, 4)
        Me.PictureBox6.TabIndex = 10
        Me.PictureBox6.TabStop = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label22.Location = New System.Drawing.Point(2, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(188, 19)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "ACD Routing Details"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lstFreeStationBeingDialedList2)
        Me.TabPage5.Controls.Add(Me.cmdViewDebug)
        Me.TabPage5.Controls.Add(Me.lstNoFreeStationList)
        Me.TabPage5.Controls.Add(Me.lstFreeStationHostNameDialedList)
        Me.TabPage5.Controls.Add(Me.lstFreeStationAgentNameDialedList)
        Me.TabPage5.Controls.Add(Me.lstFreeStationAgentIdDialedList)
        Me.TabPage5.Controls.Add(Me.lstStatusStationBeingDialedList)
        Me.TabPage5.Controls.Add(Me.lstFreeStationBeingDialedList)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(232, 629)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Debug"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lstFreeStationBeingDialedList2
        '
        Me.lstFreeStationBeingDialedList2.BackColor = System.Drawing.SystemColors.Window
        Me.lstFreeStationBeingDialedList2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFreeStationBeingDialedList2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreeStationBeingDialedList2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFreeStationBeingDialedList2.Location = New System.Drawing.Point(3, 552)
        Me.lstFreeStationBeingDialedList2.Name = "lstFreeStationBeingDialedList2"
        Me.lstFreeStationBeingDialedList2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFreeStationBeingDialedList2.Size = New System.Drawing.Size(223, 69)
        Me.lstFreeStationBeingDialedList2.TabIndex = 53
        Me.lstFreeStationBeingDialedList2.Visible = False
        '
        'cmdViewDebug
        '
        Me.cmdViewDebug.Location = New System.Drawing.Point(172, 3)
        Me.cmdViewDebug.Name = "cmdViewDebug"
        Me.cmdViewDebug.Size = New System.Drawing.Size(53, 8)
        Me.cmdViewDebug.TabIndex = 52
        Me.cmdViewDebug.UseVisualStyleBackColor = True
        '
        'lstNoFreeStationList
        '
        Me.lstNoFreeStationList.BackColor = System.Drawing.SystemColors.Window
        Me.lstNoFreeStationList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstNoFreeStationList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstNoFreeStationList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstNoFreeStationList.Location = New System.Drawing.Point(6, 467)
        Me.lstNoFreeStationList.Name = "lstNoFreeStationList"
        Me.lstNoFreeStationList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNoFreeStationList.Size = New System.Drawing.Size(220, 82)
        Me.lstNoFreeStationList.TabIndex = 51
        Me.lstNoFreeStationList.Visible = False
        '
        'lstFreeStationHostNameDialedList
        '
        Me.lstFreeStationHostNameDialedList.BackColor = System.Drawing.SystemColors.Window
        Me.lstFreeStationHostNameDialedList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFreeStationHostNameDialedList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreeStationHostNameDialedList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFreeStationHostNameDialedList.Location = New System.Drawing.Point(6, 379)
        Me.lstFreeStationHostNameDialedList.Name = "lstFreeStationHostNameDialedList"
        Me.lstFreeStationHostNameDialedList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFreeStationHostNameDialedList.Size = New System.Drawing.Size(220, 82)
        Me.lstFreeStationHostNameDialedList.TabIndex = 50
        Me.lstFreeStationHostNameDialedList.Visible = False
        '
        'lstFreeStationAgentNameDialedList
        '
        Me.lstFreeStationAgentNameDialedList.BackColor = System.Drawing.SystemColors.Window
        Me.lstFreeStationAgentNameDialedList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFreeStationAgentNameDialedList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreeStationAgentNameDialedList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFreeStationAgentNameDialedList.Location = New System.Drawing.Point(6, 291)
        Me.lstFreeStationAgentNameDialedList.Name = "lstFreeStationAgentNameDialedList"
        Me.lstFreeStationAgentNameDialedList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFreeStationAgentNameDialedList.Size = New System.Drawing.Size(220, 82)
        Me.lstFreeStationAgentNameDialedList.TabIndex = 49
        Me.lstFreeStationAgentNameDialedList.Visible = False
        '
        'lstFreeStationAgentIdDialedList
        '
        Me.lstFreeStationAgentIdDialedList.BackColor = System.Drawing.SystemColors.Window
        Me.lstFreeStationAgentIdDialedList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFreeStationAgentIdDialedList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreeStationAgentIdDialedList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFreeStationAgentIdDialedList.Location = New System.Drawing.Point(6, 200)
        Me.lstFreeStationAgentIdDialedList.Name = "lstFreeStationAgentIdDialedList"
        Me.lstFreeStationAgentIdDialedList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFreeStationAgentIdDialedList.Size = New System.Drawing.Size(220, 82)
        Me.lstFreeStationAgentIdDialedList.TabIndex = 48
        Me.lstFreeStationAgentIdDialedList.Visible = False
        '
        'lstStatusStationBeingDialedList
        '
        Me.lstStatusStationBeingDialedList.BackColor = System.Drawing.SystemColors.Window
        Me.lstStatusStationBeingDialedList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstStatusStationBeingDialedList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstStatusStationBeingDialedList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstStatusStationBeingDialedList.Location = New System.Drawing.Point(6, 112)
        Me.lstStatusStationBeingDialedList.Name = "lstStatusStationBeingDialedList"
        Me.lstStatusStationBeingDialedList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstStatusStationBeingDialedList.Size = New System.Drawing.Size(220, 82)
        Me.lstStatusStationBeingDialedList.TabIndex = 47
        Me.lstStatusStationBeingDialedList.Visible = False
        '
        'lstFreeStationBeingDialedList
        '
        Me.lstFreeStationBeingDialedList.BackColor = System.Drawing.SystemColors.Window
        Me.lstFreeStationBeingDialedList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFreeStationBeingDialedList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreeStationBeingDialedList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFreeStationBeingDialedList.Location = New System.Drawing.Point(6, 24)
        Me.lstFreeStationBeingDialedList.Name = "lstFreeStationBeingDialedList"
        Me.lstFreeStationBeingDialedList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFreeStationBeingDialedList.Size = New System.Drawing.Size(220, 82)
        Me.lstFreeStationBeingDialedList.TabIndex = 46
        Me.lstFreeStationBeingDialedList.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btntSwitchUser, Me.btntExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1028, 25)
        Me.ToolStrip1.TabIndex = 168
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btntSwitchUser
        '
        Me.btntSwitchUser.Image = CType(resources.GetObject("btntSwitchUser.Image"), System.Drawing.Image)
        Me.btntSwitchUser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btntSwitchUser.Name = "btntSwitchUser"
        Me.btntSwitchUser.Size = New System.Drawing.Size(87, 22)
        Me.btntSwitchUser.Text = "Switch user"
        '
        'btntExit
        '
        Me.btntExit.Image = CType(resources.GetObject("btntExit.Image"), System.Drawing.Image)
        Me.btntExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btntExit.Name = "btntExit"
        Me.btntExit.Size = New System.Drawing.Size(45, 22)
        Me.btntExit.Text = "Exit"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstLabelProgress, Me.tstLabelSipUserExt, Me.tstLabelProxy, Me.tstLabelInfo, Me.tstlabelTimer})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 687)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1028, 22)
        Me.StatusStrip1.TabIndex = 169
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tstLabelProgress
        '
        Me.tstLabelProgress.AutoSize = False
        Me.tstLabelProgress.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tstLabelProgress.Name = "tstLabelProgress"
        Me.tstLabelProgress.Size = New System.Drawing.Size(300, 17)
        Me.tstLabelProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tstLabelSipUserExt
        '
        Me.tstLabelSipUserExt.AutoSize = False
        Me.tstLabelSipUserExt.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tstLabelSipUserExt.Name = "tstLabelSipUserExt"
        Me.tstLabelSipUserExt.Size = New System.Drawing.Size(200, 17)
        Me.tstLabelSipUserExt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tstLabelProxy
        '
        Me.tstLabelProxy.AutoSize = False
        Me.tstLabelProxy.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tstLabelProxy.Name = "tstLabelProxy"
        Me.tstLabelProxy.Size = New System.Drawing.Size(200, 17)
        Me.tstLabelProxy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tstLabelInfo
        '
        Me.tstLabelInfo.AutoSize = False
        Me.tstLabelInfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tstLabelInfo.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.tstLabelInfo.Name = "tstLabelInfo"
        Me.tstLabelInfo.Size = New System.Drawing.Size(200, 17)
        '
        'tstlabelTimer
        '
        Me.tstlabelTimer.AutoSize = False
        Me.tstlabelTimer.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tstlabelTimer.Name = "tstlabelTimer"
        Me.tstlabelTimer.Size = New System.Drawing.Size(110, 17)
        Me.tstlabelTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ListIncomingCallIds
        '
        Me.ListIncomingCallIds.BackColor = System.Drawing.SystemColors.Window
        Me.ListIncomingCallIds.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListIncomingCallIds.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListIncomingCallIds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListIncomingCallIds.Location = New System.Drawing.Point(1122, 286)
        Me.ListIncomingCallIds.Name = "ListIncomingCallIds"
        Me.ListIncomingCallIds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListIncomingCallIds.Size = New System.Drawing.Size(66, 17)
        Me.ListIncomingCallIds.TabIndex = 172
        Me.ListIncomingCallIds.Visible = False
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel12.Location = New System.Drawing.Point(243, 28)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(273, 318)
        Me.Panel12.TabIndex = 178
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(260, 306)
        Me.TableLayoutPanel4.TabIndex = 172
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.ListViewLineStatus)
        Me.GroupBox3.Controls.Add(Me.Panel13)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(248, 294)
        Me.GroupBox3.TabIndex = 117
        Me.GroupBox3.TabStop = False
        '
        'ListViewLineStatus
        '
        Me.ListViewLineStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListViewLineStatus.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewLineStatus.Location = New System.Drawing.Point(2, 41)
        Me.ListViewLineStatus.Name = "ListViewLineStatus"
        Me.ListViewLineStatus.Size = New System.Drawing.Size(245, 253)
        Me.ListViewLineStatus.TabIndex = 119
        Me.ListViewLineStatus.UseCompatibleStateImageBehavior = False
        Me.ListViewLineStatus.View = System.Windows.Forms.View.Details
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Label8)
        Me.Panel13.Location = New System.Drawing.Point(2, 9)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(245, 29)
        Me.Panel13.TabIndex = 118
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(2, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(212, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "ACD Line(s) Status "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel15
        '
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel15.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel15.Location = New System.Drawing.Point(242, 352)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(273, 331)
        Me.Panel15.TabIndex = 179
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox4, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(265, 323)
        Me.TableLayoutPanel5.TabIndex = 172
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Panel16)
        Me.GroupBox4.Controls.Add(Me.dgrdListQueueTime)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox4.Size = New System.Drawing.Size(253, 311)
        Me.GroupBox4.TabIndex = 118
        Me.GroupBox4.TabStop = False
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel16.Controls.Add(Me.Label10)
        Me.Panel16.Location = New System.Drawing.Point(1, 9)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(250, 29)
        Me.Panel16.TabIndex = 47
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(2, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(244, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Queue Status"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgrdListQueueTime
        '
        Me.dgrdListQueueTime.AllowDrop = True
        Me.dgrdListQueueTime.AllowUserToAddRows = False
        Me.dgrdListQueueTime.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdListQueueTime.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdListQueueTime.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdListQueueTime.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Time, Me.cllid, Me.intcall})
        Me.dgrdListQueueTime.Location = New System.Drawing.Point(1, 39)
        Me.dgrdListQueueTime.MultiSelect = False
        Me.dgrdListQueueTime.Name = "dgrdListQueueTime"
        Me.dgrdListQueueTime.RowHeadersVisible = False
        Me.dgrdListQueueTime.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdListQueueTime.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdListQueueTime.Size = New System.Drawing.Size(250, 272)
        Me.dgrdListQueueTime.TabIndex = 2
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Phone"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 90
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Lineno"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 164
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'Time
        '
        Me.Time.HeaderText = "Time"
        Me.Time.Name = "Time"
        '
        'cllid
        '
        Me.cllid.HeaderText = "callid"
        Me.cllid.Name = "cllid"
        Me.cllid.Visible = False
        '
        'intcall
        '
        Me.intcall.HeaderText = "Int Call"
        Me.intcall.Name = "intcall"
        Me.intcall.Visible = False
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel17.Controls.Add(Me.TableLayoutPanel6)
        Me.Panel17.Location = New System.Drawing.Point(519, 28)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(554, 655)
        Me.Panel17.TabIndex = 180
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox5, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(2, 2)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(545, 647)
        Me.TableLayoutPanel6.TabIndex = 172
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Panel18)
        Me.GroupBox5.Controls.Add(Me.dgrdListCallStatus)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox5.Size = New System.Drawing.Size(533, 633)
        Me.GroupBox5.TabIndex = 118
        Me.GroupBox5.TabStop = False
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel18.Controls.Add(Me.Label13)
        Me.Panel18.Location = New System.Drawing.Point(1, 9)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(531, 29)
        Me.Panel18.TabIndex = 47
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(2, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(526, 19)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Users Status"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgrdListCallStatus
        '
        Me.dgrdListCallStatus.AllowDrop = True
        Me.dgrdListCallStatus.AllowUserToAddRows = False
        Me.dgrdListCallStatus.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgrdListCallStatus.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdListCallStatus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdListCallStatus.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Username, Me.Img, Me.Status, Me.TalkingTo, Me.Ext, Me.Queue, Me.fDate})
        Me.dgrdListCallStatus.Location = New System.Drawing.Point(1, 39)
        Me.dgrdListCallStatus.MultiSelect = False
        Me.dgrdListCallStatus.Name = "dgrdListCallStatus"
        Me.dgrdListCallStatus.RowHeadersVisible = False
        Me.dgrdListCallStatus.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdListCallStatus.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdListCallStatus.Size = New System.Drawing.Size(532, 594)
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
        'ListIncomingCall
        '
        Me.ListIncomingCall.BackColor = System.Drawing.SystemColors.Window
        Me.ListIncomingCall.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListIncomingCall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListIncomingCall.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListIncomingCall.Location = New System.Drawing.Point(1182, 265)
        Me.ListIncomingCall.Name = "ListIncomingCall"
        Me.ListIncomingCall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListIncomingCall.Size = New System.Drawing.Size(90, 30)
        Me.ListIncomingCall.TabIndex = 181
        Me.ListIncomingCall.Visible = False
        '
        'TimerTickTransfer
        '
        Me.TimerTickTransfer.Interval = 1000
        '
        'TimerRemember
        '
        Me.TimerRemember.Interval = 1000
        '
        'dgrdGrdIncomingCallFailed
        '
        Me.dgrdGrdIncomingCallFailed.AllowUserToAddRows = False
        Me.dgrdGrdIncomingCallFailed.BackgroundColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dgrdGrdIncomingCallFailed.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdGrdIncomingCallFailed.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdGrdIncomingCallFailed.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgrdGrdIncomingCallFailed.Location = New System.Drawing.Point(1104, 41)
        Me.dgrdGrdIncomingCallFailed.MultiSelect = False
        Me.dgrdGrdIncomingCallFailed.Name = "dgrdGrdIncomingCallFailed"
        Me.dgrdGrdIncomingCallFailed.RowHeadersVisible = False
        Me.dgrdGrdIncomingCallFailed.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdGrdIncomingCallFailed.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdGrdIncomingCallFailed.Size = New System.Drawing.Size(166, 97)
        Me.dgrdGrdIncomingCallFailed.TabIndex = 182
        Me.dgrdGrdIncomingCallFailed.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Caller ID"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 90
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Caller Name"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 164
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Call Id"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'dgrdGrdIncomingCallQueue
        '
        Me.dgrdGrdIncomingCallQueue.AllowUserToAddRows = False
        Me.dgrdGrdIncomingCallQueue.BackgroundColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dgrdGrdIncomingCallQueue.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgrdGrdIncomingCallQueue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgrdGrdIncomingCallQueue.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9})
        Me.dgrdGrdIncomingCallQueue.Location = New System.Drawing.Point(1104, 206)
        Me.dgrdGrdIncomingCallQueue.MultiSelect = False
        Me.dgrdGrdIncomingCallQueue.Name = "dgrdGrdIncomingCallQueue"
        Me.dgrdGrdIncomingCallQueue.RowHeadersVisible = False
        Me.dgrdGrdIncomingCallQueue.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgrdGrdIncomingCallQueue.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgrdGrdIncomingCallQueue.Size = New System.Drawing.Size(166, 97)
        Me.dgrdGrdIncomingCallQueue.TabIndex = 183
        Me.dgrdGrdIncomingCallQueue.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Caller ID"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 90
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Caller Name"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 164
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Call Id"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'TimerRefresh
        '
        Me.TimerRefresh.Interval = 1000
        '
        'cboLineSel
        '
        Me.cboLineSel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLineSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLineSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineSel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLineSel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLineSel.Location = New System.Drawing.Point(1122, 309)
        Me.cboLineSel.Name = "cboLineSel"
        Me.cboLineSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLineSel.Size = New System.Drawing.Size(108, 21)
        Me.cboLineSel.TabIndex = 186
        Me.cboLineSel.Visible = False
        '
        'TimerFillQueue
        '
        Me.TimerFillQueue.Interval = 1000
        '
        'TimerTickQueue
        '
        Me.TimerTickQueue.Interval = 1000
        '
        'TimerAutomatedAnsweringDevice
        '
        Me.TimerAutomatedAnsweringDevice.Interval = 1000
        '
        'vsuao
        '
        Me.vsuao.Enabled = True
        Me.vsuao.Location = New System.Drawing.Point(1060, 29)
        Me.vsuao.Name = "vsuao"
        Me.vsuao.OcxState = CType(resources.GetObject("vsuao.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vsuao.Size = New System.Drawing.Size(14, 15)
        Me.vsuao.TabIndex = 185
        '
        'frmSmartAcd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1028, 709)
        Me.Controls.Add(Me.cboLineSel)
        Me.Controls.Add(Me.dgrdGrdIncomingCallQueue)
        Me.Controls.Add(Me.dgrdGrdIncomingCallFailed)
        Me.Controls.Add(Me.ListIncomingCall)
        Me.Controls.Add(Me.Panel17)
        Me.Controls.Add(Me.Panel15)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.ListIncomingCallIds)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CheckMuteMic)
        Me.Controls.Add(Me.SliderMicVol)
        Me.Controls.Add(Me.SliderSpkVol)
        Me.Controls.Add(Me.CheckSpkMute)
        Me.Controls.Add(Me.label21)
        Me.Controls.Add(Me.MicProgBar)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.SpkProgBar)
        Me.Controls.Add(Me.vsuao)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmartAcd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EvviTix - Smart Call Distributor"
        CType(Me.SliderSpkVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SliderMicVol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgrdGrdIncomingCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        CType(Me.dgrdListQueueTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel17.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        CType(Me.dgrdListCallStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgrdGrdIncomingCallFailed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgrdGrdIncomingCallQueue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsuao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
