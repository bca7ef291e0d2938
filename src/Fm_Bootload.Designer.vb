<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Fm_Bootload
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _M_FPPort_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_4 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_5 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_6 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_7 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPPort_8 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents M_PortSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _M_FPBaud_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents M_BitRateSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents replytmr As System.Windows.Forms.Timer
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents cmdOpen As System.Windows.Forms.Button
	Public WithEvents LoggerList As System.Windows.Forms.ListBox
	Public WithEvents txtokcnt As System.Windows.Forms.TextBox
	Public WithEvents txtnokcnt As System.Windows.Forms.TextBox
	Public WithEvents chkLoadFactoryDefaults As System.Windows.Forms.CheckBox
	Public WithEvents cmdGetErrorLog As System.Windows.Forms.Button
	Public WithEvents chkEraseLog As System.Windows.Forms.CheckBox
	Public WithEvents tmrGetLog As System.Windows.Forms.Timer
	Public WithEvents MSComm1 As AxMSCommLib.AxMSComm
	Public WithEvents tmrFindPort As System.Windows.Forms.Timer
	Public WithEvents Text111 As System.Windows.Forms.TextBox
	Public WithEvents Shape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Public WithEvents Shape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Public WithEvents Shape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
	Public WithEvents Label33 As System.Windows.Forms.Label
	Public WithEvents Label44 As System.Windows.Forms.Label
	Public WithEvents Label55 As System.Windows.Forms.Label
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents cmdUpgrade As System.Windows.Forms.Button
	Public WithEvents pgbErase As System.Windows.Forms.ProgressBar
	Public WithEvents pgbPGM As System.Windows.Forms.ProgressBar
	Public WithEvents pgbGetLog As System.Windows.Forms.ProgressBar
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblCommPort As System.Windows.Forms.Label
	Public WithEvents lblGetLog As System.Windows.Forms.Label
	Public WithEvents lblSWID As System.Windows.Forms.Label
	Public WithEvents lblRetry As System.Windows.Forms.Label
	Public WithEvents lblPackCnt As System.Windows.Forms.Label
	Public WithEvents lblRetryCnt As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents M_FPBaud As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents M_FPPort As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fm_Bootload))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
		Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
		Me.Shape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
		Me.Shape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.M_PortSettings = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_2 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_3 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_4 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_5 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_6 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_7 = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPPort_8 = New System.Windows.Forms.ToolStripMenuItem()
		Me.M_BitRateSettings = New System.Windows.Forms.ToolStripMenuItem()
		Me._M_FPBaud_1 = New System.Windows.Forms.ToolStripMenuItem()
		Me.replytmr = New System.Windows.Forms.Timer(Me.components)
		Me.Command1 = New System.Windows.Forms.Button()
		Me.cmdOpen = New System.Windows.Forms.Button()
		Me.LoggerList = New System.Windows.Forms.ListBox()
		Me.txtokcnt = New System.Windows.Forms.TextBox()
		Me.txtnokcnt = New System.Windows.Forms.TextBox()
		Me.chkLoadFactoryDefaults = New System.Windows.Forms.CheckBox()
		Me.cmdGetErrorLog = New System.Windows.Forms.Button()
		Me.chkEraseLog = New System.Windows.Forms.CheckBox()
		Me.tmrGetLog = New System.Windows.Forms.Timer(Me.components)
		Me.MSComm1 = New AxMSCommLib.AxMSComm()
		Me.tmrFindPort = New System.Windows.Forms.Timer(Me.components)
		Me.Text111 = New System.Windows.Forms.TextBox()
		Me.Frame5 = New System.Windows.Forms.GroupBox()
		Me.Label33 = New System.Windows.Forms.Label()
		Me.Label44 = New System.Windows.Forms.Label()
		Me.Label55 = New System.Windows.Forms.Label()
		Me.cmdUpgrade = New System.Windows.Forms.Button()
		Me.pgbErase = New System.Windows.Forms.ProgressBar()
		Me.pgbPGM = New System.Windows.Forms.ProgressBar()
		Me.pgbGetLog = New System.Windows.Forms.ProgressBar()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblCommPort = New System.Windows.Forms.Label()
		Me.lblGetLog = New System.Windows.Forms.Label()
		Me.lblSWID = New System.Windows.Forms.Label()
		Me.lblRetry = New System.Windows.Forms.Label()
		Me.lblPackCnt = New System.Windows.Forms.Label()
		Me.lblRetryCnt = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.M_FPBaud = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.M_FPPort = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me.MainMenu1.SuspendLayout()
		CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame5.SuspendLayout()
		CType(Me.M_FPBaud, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.M_FPPort, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ShapeContainer1
		'
		Me.ShapeContainer1.Location = New System.Drawing.Point(0, 13)
		Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer1.Name = "ShapeContainer1"
		Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Shape1, Me.Shape2, Me.Shape3})
		Me.ShapeContainer1.Size = New System.Drawing.Size(89, 60)
		Me.ShapeContainer1.TabIndex = 7
		Me.ShapeContainer1.TabStop = False
		'
		'Shape1
		'
		Me.Shape1.BackColor = System.Drawing.SystemColors.Window
		Me.Shape1.BorderColor = System.Drawing.SystemColors.WindowText
		Me.Shape1.FillColor = System.Drawing.Color.Yellow
		Me.Shape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
		Me.Shape1.Location = New System.Drawing.Point(8, 3)
		Me.Shape1.Name = "Shape1"
		Me.Shape1.Size = New System.Drawing.Size(17, 9)
		'
		'Shape2
		'
		Me.Shape2.BackColor = System.Drawing.SystemColors.Window
		Me.Shape2.BorderColor = System.Drawing.SystemColors.WindowText
		Me.Shape2.FillColor = System.Drawing.Color.Green
		Me.Shape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
		Me.Shape2.Location = New System.Drawing.Point(8, 35)
		Me.Shape2.Name = "Shape2"
		Me.Shape2.Size = New System.Drawing.Size(17, 9)
		'
		'Shape3
		'
		Me.Shape3.BackColor = System.Drawing.SystemColors.Window
		Me.Shape3.BorderColor = System.Drawing.SystemColors.WindowText
		Me.Shape3.FillColor = System.Drawing.Color.Red
		Me.Shape3.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
		Me.Shape3.Location = New System.Drawing.Point(8, 19)
		Me.Shape3.Name = "Shape3"
		Me.Shape3.Size = New System.Drawing.Size(17, 9)
		'
		'MainMenu1
		'
		Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_PortSettings, Me.M_BitRateSettings})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 663)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(681, 24)
		Me.MainMenu1.TabIndex = 27
		'
		'M_PortSettings
		'
		Me.M_PortSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._M_FPPort_1, Me._M_FPPort_2, Me._M_FPPort_3, Me._M_FPPort_4, Me._M_FPPort_5, Me._M_FPPort_6, Me._M_FPPort_7, Me._M_FPPort_8})
		Me.M_PortSettings.Name = "M_PortSettings"
		Me.M_PortSettings.Size = New System.Drawing.Size(83, 20)
		Me.M_PortSettings.Text = "PortSettings"
		Me.M_PortSettings.Visible = False
		'
		'_M_FPPort_1
		'
		Me._M_FPPort_1.Checked = True
		Me._M_FPPort_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.M_FPPort.SetIndex(Me._M_FPPort_1, CType(1, Short))
		Me._M_FPPort_1.Name = "_M_FPPort_1"
		Me._M_FPPort_1.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_1.Text = "COM1"
		'
		'_M_FPPort_2
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_2, CType(2, Short))
		Me._M_FPPort_2.Name = "_M_FPPort_2"
		Me._M_FPPort_2.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_2.Text = "COM2"
		'
		'_M_FPPort_3
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_3, CType(3, Short))
		Me._M_FPPort_3.Name = "_M_FPPort_3"
		Me._M_FPPort_3.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_3.Text = "COM3"
		'
		'_M_FPPort_4
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_4, CType(4, Short))
		Me._M_FPPort_4.Name = "_M_FPPort_4"
		Me._M_FPPort_4.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_4.Text = "COM4"
		'
		'_M_FPPort_5
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_5, CType(5, Short))
		Me._M_FPPort_5.Name = "_M_FPPort_5"
		Me._M_FPPort_5.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_5.Text = "COM5"
		'
		'_M_FPPort_6
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_6, CType(6, Short))
		Me._M_FPPort_6.Name = "_M_FPPort_6"
		Me._M_FPPort_6.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_6.Text = "COM6"
		'
		'_M_FPPort_7
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_7, CType(7, Short))
		Me._M_FPPort_7.Name = "_M_FPPort_7"
		Me._M_FPPort_7.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_7.Text = "COM7"
		'
		'_M_FPPort_8
		'
		Me.M_FPPort.SetIndex(Me._M_FPPort_8, CType(8, Short))
		Me._M_FPPort_8.Name = "_M_FPPort_8"
		Me._M_FPPort_8.Size = New System.Drawing.Size(108, 22)
		Me._M_FPPort_8.Text = "COM8"
		'
		'M_BitRateSettings
		'
		Me.M_BitRateSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._M_FPBaud_1})
		Me.M_BitRateSettings.Name = "M_BitRateSettings"
		Me.M_BitRateSettings.Size = New System.Drawing.Size(102, 20)
		Me.M_BitRateSettings.Text = "BitRatetSettings"
		Me.M_BitRateSettings.Visible = False
		'
		'_M_FPBaud_1
		'
		Me.M_FPBaud.SetIndex(Me._M_FPBaud_1, CType(1, Short))
		Me._M_FPBaud_1.Name = "_M_FPBaud_1"
		Me._M_FPBaud_1.Size = New System.Drawing.Size(110, 22)
		Me._M_FPBaud_1.Text = "115200"
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(360, 560)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(97, 33)
		Me.Command1.TabIndex = 25
		Me.Command1.Text = "DoALL"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'cmdOpen
		'
		Me.cmdOpen.Location = New System.Drawing.Point(464, 560)
		Me.cmdOpen.Name = "cmdOpen"
		Me.cmdOpen.Size = New System.Drawing.Size(97, 33)
		Me.cmdOpen.TabIndex = 28
		Me.cmdOpen.Text = "Convert BIN"
		'
		'LoggerList
		'
		Me.LoggerList.BackColor = System.Drawing.SystemColors.Window
		Me.LoggerList.Cursor = System.Windows.Forms.Cursors.Default
		Me.LoggerList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LoggerList.Location = New System.Drawing.Point(8, 520)
		Me.LoggerList.Name = "LoggerList"
		Me.LoggerList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LoggerList.Size = New System.Drawing.Size(257, 108)
		Me.LoggerList.TabIndex = 24
		'
		'txtokcnt
		'
		Me.txtokcnt.AcceptsReturn = True
		Me.txtokcnt.BackColor = System.Drawing.SystemColors.Window
		Me.txtokcnt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtokcnt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtokcnt.Location = New System.Drawing.Point(464, 184)
		Me.txtokcnt.MaxLength = 0
		Me.txtokcnt.Name = "txtokcnt"
		Me.txtokcnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtokcnt.Size = New System.Drawing.Size(65, 20)
		Me.txtokcnt.TabIndex = 23
		'
		'txtnokcnt
		'
		Me.txtnokcnt.AcceptsReturn = True
		Me.txtnokcnt.BackColor = System.Drawing.SystemColors.Window
		Me.txtnokcnt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtnokcnt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtnokcnt.Location = New System.Drawing.Point(464, 152)
		Me.txtnokcnt.MaxLength = 0
		Me.txtnokcnt.Name = "txtnokcnt"
		Me.txtnokcnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtnokcnt.Size = New System.Drawing.Size(65, 20)
		Me.txtnokcnt.TabIndex = 22
		'
		'chkLoadFactoryDefaults
		'
		Me.chkLoadFactoryDefaults.BackColor = System.Drawing.SystemColors.Control
		Me.chkLoadFactoryDefaults.Checked = True
		Me.chkLoadFactoryDefaults.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkLoadFactoryDefaults.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLoadFactoryDefaults.Enabled = False
		Me.chkLoadFactoryDefaults.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLoadFactoryDefaults.Location = New System.Drawing.Point(424, 216)
		Me.chkLoadFactoryDefaults.Name = "chkLoadFactoryDefaults"
		Me.chkLoadFactoryDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLoadFactoryDefaults.Size = New System.Drawing.Size(145, 17)
		Me.chkLoadFactoryDefaults.TabIndex = 21
		Me.chkLoadFactoryDefaults.Text = "Load Factory Defaults"
		Me.chkLoadFactoryDefaults.UseVisualStyleBackColor = False
		'
		'cmdGetErrorLog
		'
		Me.cmdGetErrorLog.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGetErrorLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGetErrorLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGetErrorLog.Location = New System.Drawing.Point(115, 5)
		Me.cmdGetErrorLog.Name = "cmdGetErrorLog"
		Me.cmdGetErrorLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGetErrorLog.Size = New System.Drawing.Size(121, 33)
		Me.cmdGetErrorLog.TabIndex = 20
		Me.cmdGetErrorLog.Text = "GET ERROR LOG"
		Me.cmdGetErrorLog.UseVisualStyleBackColor = False
		'
		'chkEraseLog
		'
		Me.chkEraseLog.BackColor = System.Drawing.SystemColors.Control
		Me.chkEraseLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEraseLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEraseLog.Location = New System.Drawing.Point(60, 231)
		Me.chkEraseLog.Name = "chkEraseLog"
		Me.chkEraseLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEraseLog.Size = New System.Drawing.Size(171, 21)
		Me.chkEraseLog.TabIndex = 19
		Me.chkEraseLog.Text = "Erase Error log after reading"
		Me.chkEraseLog.UseVisualStyleBackColor = False
		'
		'tmrGetLog
		'
		Me.tmrGetLog.Interval = 500
		'
		'MSComm1
		'
		Me.MSComm1.Enabled = True
		Me.MSComm1.Location = New System.Drawing.Point(352, 232)
		Me.MSComm1.Name = "MSComm1"
		Me.MSComm1.OcxState = CType(resources.GetObject("MSComm1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.MSComm1.Size = New System.Drawing.Size(38, 38)
		Me.MSComm1.TabIndex = 26
		'
		'Text111
		'
		Me.Text111.AcceptsReturn = True
		Me.Text111.BackColor = System.Drawing.SystemColors.Window
		Me.Text111.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text111.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text111.Location = New System.Drawing.Point(8, 280)
		Me.Text111.MaxLength = 0
		Me.Text111.Multiline = True
		Me.Text111.Name = "Text111"
		Me.Text111.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text111.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.Text111.Size = New System.Drawing.Size(457, 225)
		Me.Text111.TabIndex = 9
		'
		'Frame5
		'
		Me.Frame5.BackColor = System.Drawing.SystemColors.Control
		Me.Frame5.Controls.Add(Me.Label33)
		Me.Frame5.Controls.Add(Me.Label44)
		Me.Frame5.Controls.Add(Me.Label55)
		Me.Frame5.Controls.Add(Me.ShapeContainer1)
		Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame5.Location = New System.Drawing.Point(136, 12)
		Me.Frame5.Name = "Frame5"
		Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame5.Size = New System.Drawing.Size(89, 73)
		Me.Frame5.TabIndex = 3
		Me.Frame5.TabStop = False
		Me.Frame5.Text = "Status"
		'
		'Label33
		'
		Me.Label33.BackColor = System.Drawing.SystemColors.Control
		Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label33.Location = New System.Drawing.Point(32, 16)
		Me.Label33.Name = "Label33"
		Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label33.Size = New System.Drawing.Size(52, 17)
		Me.Label33.TabIndex = 6
		Me.Label33.Text = "Running"
		'
		'Label44
		'
		Me.Label44.BackColor = System.Drawing.SystemColors.Control
		Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label44.Location = New System.Drawing.Point(32, 48)
		Me.Label44.Name = "Label44"
		Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label44.Size = New System.Drawing.Size(49, 17)
		Me.Label44.TabIndex = 5
		Me.Label44.Text = "Finished"
		'
		'Label55
		'
		Me.Label55.BackColor = System.Drawing.SystemColors.Control
		Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label55.Location = New System.Drawing.Point(32, 32)
		Me.Label55.Name = "Label55"
		Me.Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label55.Size = New System.Drawing.Size(33, 17)
		Me.Label55.TabIndex = 4
		Me.Label55.Text = "Error"
		'
		'cmdUpgrade
		'
		Me.cmdUpgrade.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUpgrade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpgrade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpgrade.Location = New System.Drawing.Point(8, 12)
		Me.cmdUpgrade.Name = "cmdUpgrade"
		Me.cmdUpgrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpgrade.Size = New System.Drawing.Size(121, 33)
		Me.cmdUpgrade.TabIndex = 2
		Me.cmdUpgrade.TabStop = False
		Me.cmdUpgrade.Text = "UPGRADE"
		Me.cmdUpgrade.UseVisualStyleBackColor = False
		'
		'pgbErase
		'
		Me.pgbErase.Location = New System.Drawing.Point(60, 163)
		Me.pgbErase.Maximum = 65536
		Me.pgbErase.Name = "pgbErase"
		Me.pgbErase.Size = New System.Drawing.Size(153, 13)
		Me.pgbErase.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.pgbErase.TabIndex = 0
		'
		'pgbPGM
		'
		Me.pgbPGM.Location = New System.Drawing.Point(64, 88)
		Me.pgbPGM.Maximum = 65536
		Me.pgbPGM.Name = "pgbPGM"
		Me.pgbPGM.Size = New System.Drawing.Size(153, 13)
		Me.pgbPGM.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.pgbPGM.TabIndex = 1
		'
		'pgbGetLog
		'
		Me.pgbGetLog.Location = New System.Drawing.Point(67, 192)
		Me.pgbGetLog.Maximum = 65536
		Me.pgbGetLog.Name = "pgbGetLog"
		Me.pgbGetLog.Size = New System.Drawing.Size(153, 13)
		Me.pgbGetLog.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.pgbGetLog.TabIndex = 15
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(9, 70)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(49, 17)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "SW ID:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(9, 53)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.TabIndex = 17
		Me.Label1.Text = "Port:"
		'
		'lblCommPort
		'
		Me.lblCommPort.BackColor = System.Drawing.SystemColors.Control
		Me.lblCommPort.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCommPort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCommPort.Location = New System.Drawing.Point(64, 53)
		Me.lblCommPort.Name = "lblCommPort"
		Me.lblCommPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCommPort.Size = New System.Drawing.Size(57, 17)
		Me.lblCommPort.TabIndex = 16
		Me.lblCommPort.Text = "------"
		'
		'lblGetLog
		'
		Me.lblGetLog.BackColor = System.Drawing.SystemColors.Control
		Me.lblGetLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGetLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGetLog.Location = New System.Drawing.Point(8, 184)
		Me.lblGetLog.Name = "lblGetLog"
		Me.lblGetLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGetLog.Size = New System.Drawing.Size(53, 20)
		Me.lblGetLog.TabIndex = 14
		Me.lblGetLog.Text = "Error log:"
		'
		'lblSWID
		'
		Me.lblSWID.BackColor = System.Drawing.SystemColors.Control
		Me.lblSWID.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSWID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSWID.Location = New System.Drawing.Point(64, 70)
		Me.lblSWID.Name = "lblSWID"
		Me.lblSWID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSWID.Size = New System.Drawing.Size(65, 17)
		Me.lblSWID.TabIndex = 13
		Me.lblSWID.Text = "------"
		'
		'lblRetry
		'
		Me.lblRetry.BackColor = System.Drawing.SystemColors.Control
		Me.lblRetry.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRetry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRetry.Location = New System.Drawing.Point(456, 48)
		Me.lblRetry.Name = "lblRetry"
		Me.lblRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRetry.Size = New System.Drawing.Size(65, 17)
		Me.lblRetry.TabIndex = 12
		Me.lblRetry.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPackCnt
		'
		Me.lblPackCnt.BackColor = System.Drawing.SystemColors.Control
		Me.lblPackCnt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPackCnt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPackCnt.Location = New System.Drawing.Point(456, 72)
		Me.lblPackCnt.Name = "lblPackCnt"
		Me.lblPackCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPackCnt.Size = New System.Drawing.Size(65, 17)
		Me.lblPackCnt.TabIndex = 11
		Me.lblPackCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblRetryCnt
		'
		Me.lblRetryCnt.BackColor = System.Drawing.SystemColors.Control
		Me.lblRetryCnt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRetryCnt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRetryCnt.Location = New System.Drawing.Point(456, 96)
		Me.lblRetryCnt.Name = "lblRetryCnt"
		Me.lblRetryCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRetryCnt.Size = New System.Drawing.Size(65, 17)
		Me.lblRetryCnt.TabIndex = 10
		Me.lblRetryCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(9, 87)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(49, 17)
		Me.Label12.TabIndex = 8
		Me.Label12.Text = "Program:"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(5, 163)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(49, 17)
		Me.Label11.TabIndex = 7
		Me.Label11.Text = "Erase:"
		'
		'Fm_Bootload
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(681, 687)
		Me.Controls.Add(Me.cmdGetErrorLog)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.cmdOpen)
		Me.Controls.Add(Me.LoggerList)
		Me.Controls.Add(Me.txtokcnt)
		Me.Controls.Add(Me.txtnokcnt)
		Me.Controls.Add(Me.chkLoadFactoryDefaults)
		Me.Controls.Add(Me.chkEraseLog)
		Me.Controls.Add(Me.MSComm1)
		Me.Controls.Add(Me.Text111)
		Me.Controls.Add(Me.Frame5)
		Me.Controls.Add(Me.cmdUpgrade)
		Me.Controls.Add(Me.pgbErase)
		Me.Controls.Add(Me.pgbPGM)
		Me.Controls.Add(Me.pgbGetLog)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblCommPort)
		Me.Controls.Add(Me.lblGetLog)
		Me.Controls.Add(Me.lblSWID)
		Me.Controls.Add(Me.lblRetry)
		Me.Controls.Add(Me.lblPackCnt)
		Me.Controls.Add(Me.lblRetryCnt)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(10, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Fm_Bootload"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame5.ResumeLayout(False)
		CType(Me.M_FPBaud, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.M_FPPort, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
