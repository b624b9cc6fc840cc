Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.OpenDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        Me.tmrDelayConnect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClr = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoRead = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrDispDelay = New System.Windows.Forms.Timer(Me.components)
        Me.PnlBase = New System.Windows.Forms.Panel()
        Me.tspTool = New System.Windows.Forms.ToolStrip()
        Me.tsbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbWrite = New System.Windows.Forms.ToolStripButton()
        Me.tsbRead = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbReboot = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCon = New System.Windows.Forms.ToolStripButton()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpgMonitor = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnMonRead = New System.Windows.Forms.Button()
        Me.txtDspValue = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDspAmbTmp = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDspRter = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDspMinScal = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtDspMaxScal = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtDspMinIn = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtDspMaxIn = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtDspType = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtDspUnit = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDspName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpgSetConfig = New System.Windows.Forms.TabPage()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.AiGroup = New System.Windows.Forms.GroupBox()
        Me.tabSetAi = New System.Windows.Forms.TabControl()
        Me.AiPage = New System.Windows.Forms.TabPage()
        Me.lblAiBias = New System.Windows.Forms.Label()
        Me.lblAiZero = New System.Windows.Forms.Label()
        Me.txtAiRter = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblAiSpan = New System.Windows.Forms.Label()
        Me.txtAiMinScal = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtAiMaxScal = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtAiMinIn = New System.Windows.Forms.TextBox()
        Me.txtAiMaxIn = New System.Windows.Forms.TextBox()
        Me.lblRter = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbAiType = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.nudAiPoint = New System.Windows.Forms.NumericUpDown()
        Me.txtAiUnit = New System.Windows.Forms.TextBox()
        Me.txtAiName = New System.Windows.Forms.TextBox()
        Me.gpbSetPort = New System.Windows.Forms.GroupBox()
        Me.cmbSetStation = New System.Windows.Forms.ComboBox()
        Me.cmbProtocol = New System.Windows.Forms.ComboBox()
        Me.cmbSetStopBit = New System.Windows.Forms.ComboBox()
        Me.cmbSetParity = New System.Windows.Forms.ComboBox()
        Me.cmbSetDataBit = New System.Windows.Forms.ComboBox()
        Me.cmbSetBaudRate = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.label273 = New System.Windows.Forms.Label()
        Me.label272 = New System.Windows.Forms.Label()
        Me.label271 = New System.Windows.Forms.Label()
        Me.label270 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tpgDebug = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTMOut = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.txtRead = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.MenuBar = New System.Windows.Forms.MenuStrip()
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiModule = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiReboot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCalAi = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCommunication = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiViewHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlBase.SuspendLayout()
        Me.tspTool.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpgMonitor.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpgSetConfig.SuspendLayout()
        Me.AiGroup.SuspendLayout()
        Me.tabSetAi.SuspendLayout()
        Me.AiPage.SuspendLayout()
        CType(Me.nudAiPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbSetPort.SuspendLayout()
        Me.tpgDebug.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenDialog
        '
        Me.OpenDialog.FileName = "RAI20"
        '
        'SaveDialog
        '
        Me.SaveDialog.FileName = "*.rai20"
        '
        'tmrDelayConnect
        '
        Me.tmrDelayConnect.Interval = 5000
        '
        'tmrClr
        '
        Me.tmrClr.Interval = 2000
        '
        'tmrAutoRead
        '
        Me.tmrAutoRead.Interval = 1000
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'tmrDispDelay
        '
        Me.tmrDispDelay.Interval = 1000
        '
        'PnlBase
        '
        Me.PnlBase.Controls.Add(Me.tspTool)
        Me.PnlBase.Controls.Add(Me.tabMain)
        Me.PnlBase.Controls.Add(Me.StatusStrip1)
        Me.PnlBase.Controls.Add(Me.MenuBar)
        Me.PnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBase.Location = New System.Drawing.Point(0, 0)
        Me.PnlBase.Name = "PnlBase"
        Me.PnlBase.Size = New System.Drawing.Size(594, 484)
        Me.PnlBase.TabIndex = 0
        '
        'tspTool
        '
        Me.tspTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpen, Me.tsbSave, Me.toolStripSeparator, Me.tsbWrite, Me.tsbRead, Me.ToolStripSeparator4, Me.tsbReboot, Me.ToolStripSeparator7, Me.tsbCon})
        Me.tspTool.Location = New System.Drawing.Point(0, 24)
        Me.tspTool.Name = "tspTool"
        Me.tspTool.Size = New System.Drawing.Size(594, 25)
        Me.tspTool.TabIndex = 72
        Me.tspTool.Text = "ToolStrip1"
        '
        'tsbOpen
        '
        Me.tsbOpen.Image = CType(resources.GetObject("tsbOpen.Image"), System.Drawing.Image)
        Me.tsbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpen.Name = "tsbOpen"
        Me.tsbOpen.Size = New System.Drawing.Size(53, 22)
        Me.tsbOpen.Text = "Open"
        '
        'tsbSave
        '
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(51, 22)
        Me.tsbSave.Text = "Save"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'tsbWrite
        '
        Me.tsbWrite.Enabled = False
        Me.tsbWrite.Image = CType(resources.GetObject("tsbWrite.Image"), System.Drawing.Image)
        Me.tsbWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWrite.Name = "tsbWrite"
        Me.tsbWrite.Size = New System.Drawing.Size(53, 22)
        Me.tsbWrite.Text = "Write"
        '
        'tsbRead
        '
        Me.tsbRead.Enabled = False
        Me.tsbRead.Image = CType(resources.GetObject("tsbRead.Image"), System.Drawing.Image)
        Me.tsbRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRead.Name = "tsbRead"
        Me.tsbRead.Size = New System.Drawing.Size(52, 22)
        Me.tsbRead.Text = "Read"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsbReboot
        '
        Me.tsbReboot.Enabled = False
        Me.tsbReboot.Image = CType(resources.GetObject("tsbReboot.Image"), System.Drawing.Image)
        Me.tsbReboot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReboot.Name = "tsbReboot"
        Me.tsbReboot.Size = New System.Drawing.Size(62, 22)
        Me.tsbReboot.Text = "Reboot"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tsbCon
        '
        Me.tsbCon.Image = My.Resources.Resources.PngDiscon
        Me.tsbCon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCon.Name = "tsbCon"
        Me.tsbCon.Size = New System.Drawing.Size(67, 22)
        Me.tsbCon.Text = "Connect"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpgMonitor)
        Me.tabMain.Controls.Add(Me.tpgSetConfig)
        Me.tabMain.Controls.Add(Me.tpgDebug)
        Me.tabMain.Location = New System.Drawing.Point(3, 52)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(591, 411)
        Me.tabMain.TabIndex = 69
        '
        'tpgMonitor
        '
        Me.tpgMonitor.Controls.Add(Me.GroupBox2)
        Me.tpgMonitor.Controls.Add(Me.GroupBox1)
        Me.tpgMonitor.Location = New System.Drawing.Point(4, 22)
        Me.tpgMonitor.Name = "tpgMonitor"
        Me.tpgMonitor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMonitor.Size = New System.Drawing.Size(583, 385)
        Me.tpgMonitor.TabIndex = 1
        Me.tpgMonitor.Text = "Monitor"
        Me.tpgMonitor.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox2.Controls.Add(Me.btnMonRead)
        Me.GroupBox2.Controls.Add(Me.txtDspValue)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(547, 79)
        Me.GroupBox2.TabIndex = 254
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Input Display"
        '
        'btnMonRead
        '
        Me.btnMonRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMonRead.Enabled = False
        Me.btnMonRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMonRead.Location = New System.Drawing.Point(381, 30)
        Me.btnMonRead.Name = "btnMonRead"
        Me.btnMonRead.Size = New System.Drawing.Size(69, 32)
        Me.btnMonRead.TabIndex = 10
        Me.btnMonRead.Text = "AutoRead"
        Me.btnMonRead.UseVisualStyleBackColor = False
        '
        'txtDspValue
        '
        Me.txtDspValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspValue.Location = New System.Drawing.Point(156, 29)
        Me.txtDspValue.Name = "txtDspValue"
        Me.txtDspValue.ReadOnly = True
        Me.txtDspValue.Size = New System.Drawing.Size(157, 29)
        Me.txtDspValue.TabIndex = 251
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupBox1.Controls.Add(Me.txtDspAmbTmp)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtDspRter)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDspMinScal)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.txtDspMaxScal)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.txtDspMinIn)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.txtDspMaxIn)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.txtDspType)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtDspUnit)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDspName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(547, 167)
        Me.GroupBox1.TabIndex = 253
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Config"
        '
        'txtDspAmbTmp
        '
        Me.txtDspAmbTmp.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspAmbTmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspAmbTmp.Location = New System.Drawing.Point(104, 133)
        Me.txtDspAmbTmp.Name = "txtDspAmbTmp"
        Me.txtDspAmbTmp.ReadOnly = True
        Me.txtDspAmbTmp.Size = New System.Drawing.Size(157, 20)
        Me.txtDspAmbTmp.TabIndex = 250
        Me.txtDspAmbTmp.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label31.Location = New System.Drawing.Point(19, 32)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 13)
        Me.Label31.TabIndex = 222
        Me.Label31.Text = "Name"
        '
        'txtDspRter
        '
        Me.txtDspRter.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspRter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspRter.Location = New System.Drawing.Point(372, 55)
        Me.txtDspRter.Name = "txtDspRter"
        Me.txtDspRter.ReadOnly = True
        Me.txtDspRter.Size = New System.Drawing.Size(157, 20)
        Me.txtDspRter.TabIndex = 249
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(19, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 241
        Me.Label4.Text = "Ambient Temp"
        Me.Label4.Visible = False
        '
        'txtDspMinScal
        '
        Me.txtDspMinScal.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspMinScal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspMinScal.Location = New System.Drawing.Point(372, 107)
        Me.txtDspMinScal.Name = "txtDspMinScal"
        Me.txtDspMinScal.ReadOnly = True
        Me.txtDspMinScal.Size = New System.Drawing.Size(157, 20)
        Me.txtDspMinScal.TabIndex = 248
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label36.Location = New System.Drawing.Point(19, 110)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(65, 13)
        Me.Label36.TabIndex = 227
        Me.Label36.Text = "Max Scaling"
        '
        'txtDspMaxScal
        '
        Me.txtDspMaxScal.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspMaxScal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspMaxScal.Location = New System.Drawing.Point(104, 107)
        Me.txtDspMaxScal.Name = "txtDspMaxScal"
        Me.txtDspMaxScal.ReadOnly = True
        Me.txtDspMaxScal.Size = New System.Drawing.Size(157, 20)
        Me.txtDspMaxScal.TabIndex = 247
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label37.Location = New System.Drawing.Point(287, 84)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 13)
        Me.Label37.TabIndex = 226
        Me.Label37.Text = "Min Input"
        '
        'txtDspMinIn
        '
        Me.txtDspMinIn.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspMinIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspMinIn.Location = New System.Drawing.Point(372, 81)
        Me.txtDspMinIn.Name = "txtDspMinIn"
        Me.txtDspMinIn.ReadOnly = True
        Me.txtDspMinIn.Size = New System.Drawing.Size(157, 20)
        Me.txtDspMinIn.TabIndex = 246
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label33.Location = New System.Drawing.Point(287, 110)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(62, 13)
        Me.Label33.TabIndex = 228
        Me.Label33.Text = "Min Scaling"
        '
        'txtDspMaxIn
        '
        Me.txtDspMaxIn.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspMaxIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspMaxIn.Location = New System.Drawing.Point(104, 81)
        Me.txtDspMaxIn.Name = "txtDspMaxIn"
        Me.txtDspMaxIn.ReadOnly = True
        Me.txtDspMaxIn.Size = New System.Drawing.Size(157, 20)
        Me.txtDspMaxIn.TabIndex = 245
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label38.Location = New System.Drawing.Point(19, 84)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 13)
        Me.Label38.TabIndex = 225
        Me.Label38.Text = "Max Input"
        '
        'txtDspType
        '
        Me.txtDspType.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspType.Location = New System.Drawing.Point(104, 55)
        Me.txtDspType.Name = "txtDspType"
        Me.txtDspType.ReadOnly = True
        Me.txtDspType.Size = New System.Drawing.Size(157, 20)
        Me.txtDspType.TabIndex = 244
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label32.Location = New System.Drawing.Point(287, 58)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(68, 13)
        Me.Label32.TabIndex = 229
        Me.Label32.Text = "R Terminator"
        '
        'txtDspUnit
        '
        Me.txtDspUnit.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspUnit.Location = New System.Drawing.Point(372, 29)
        Me.txtDspUnit.Name = "txtDspUnit"
        Me.txtDspUnit.ReadOnly = True
        Me.txtDspUnit.Size = New System.Drawing.Size(157, 20)
        Me.txtDspUnit.TabIndex = 243
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(19, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 224
        Me.Label1.Text = "Type"
        '
        'txtDspName
        '
        Me.txtDspName.BackColor = System.Drawing.SystemColors.Window
        Me.txtDspName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDspName.Location = New System.Drawing.Point(104, 29)
        Me.txtDspName.Name = "txtDspName"
        Me.txtDspName.ReadOnly = True
        Me.txtDspName.Size = New System.Drawing.Size(157, 20)
        Me.txtDspName.TabIndex = 242
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(287, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 223
        Me.Label3.Text = "Unit"
        '
        'tpgSetConfig
        '
        Me.tpgSetConfig.Controls.Add(Me.btnWrite)
        Me.tpgSetConfig.Controls.Add(Me.btnRead)
        Me.tpgSetConfig.Controls.Add(Me.AiGroup)
        Me.tpgSetConfig.Controls.Add(Me.gpbSetPort)
        Me.tpgSetConfig.Location = New System.Drawing.Point(4, 22)
        Me.tpgSetConfig.Name = "tpgSetConfig"
        Me.tpgSetConfig.Size = New System.Drawing.Size(583, 385)
        Me.tpgSetConfig.TabIndex = 3
        Me.tpgSetConfig.Text = "Set Config"
        Me.tpgSetConfig.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        Me.btnWrite.Enabled = False
        Me.btnWrite.Location = New System.Drawing.Point(314, 351)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 23)
        Me.btnWrite.TabIndex = 66
        Me.btnWrite.Text = "Write"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'btnRead
        '
        Me.btnRead.Enabled = False
        Me.btnRead.Location = New System.Drawing.Point(194, 351)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(75, 23)
        Me.btnRead.TabIndex = 65
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'AiGroup
        '
        Me.AiGroup.BackColor = System.Drawing.SystemColors.Control
        Me.AiGroup.Controls.Add(Me.tabSetAi)
        Me.AiGroup.Location = New System.Drawing.Point(5, 17)
        Me.AiGroup.Name = "AiGroup"
        Me.AiGroup.Size = New System.Drawing.Size(394, 328)
        Me.AiGroup.TabIndex = 5
        Me.AiGroup.TabStop = False
        Me.AiGroup.Text = "Set AnalogInput "
        '
        'tabSetAi
        '
        Me.tabSetAi.Controls.Add(Me.AiPage)
        Me.tabSetAi.Location = New System.Drawing.Point(11, 27)
        Me.tabSetAi.Name = "tabSetAi"
        Me.tabSetAi.SelectedIndex = 0
        Me.tabSetAi.Size = New System.Drawing.Size(373, 295)
        Me.tabSetAi.TabIndex = 6
        '
        'AiPage
        '
        Me.AiPage.BackColor = System.Drawing.Color.LightGray
        Me.AiPage.Controls.Add(Me.lblAiBias)
        Me.AiPage.Controls.Add(Me.lblAiZero)
        Me.AiPage.Controls.Add(Me.txtAiRter)
        Me.AiPage.Controls.Add(Me.Label59)
        Me.AiPage.Controls.Add(Me.lblAiSpan)
        Me.AiPage.Controls.Add(Me.txtAiMinScal)
        Me.AiPage.Controls.Add(Me.Label62)
        Me.AiPage.Controls.Add(Me.txtAiMaxScal)
        Me.AiPage.Controls.Add(Me.Label63)
        Me.AiPage.Controls.Add(Me.txtAiMinIn)
        Me.AiPage.Controls.Add(Me.txtAiMaxIn)
        Me.AiPage.Controls.Add(Me.lblRter)
        Me.AiPage.Controls.Add(Me.Label20)
        Me.AiPage.Controls.Add(Me.Label21)
        Me.AiPage.Controls.Add(Me.Label22)
        Me.AiPage.Controls.Add(Me.Label23)
        Me.AiPage.Controls.Add(Me.cmbAiType)
        Me.AiPage.Controls.Add(Me.Label24)
        Me.AiPage.Controls.Add(Me.Label25)
        Me.AiPage.Controls.Add(Me.Label26)
        Me.AiPage.Controls.Add(Me.Label27)
        Me.AiPage.Controls.Add(Me.nudAiPoint)
        Me.AiPage.Controls.Add(Me.txtAiUnit)
        Me.AiPage.Controls.Add(Me.txtAiName)
        Me.AiPage.Location = New System.Drawing.Point(4, 22)
        Me.AiPage.Name = "AiPage"
        Me.AiPage.Size = New System.Drawing.Size(365, 269)
        Me.AiPage.TabIndex = 2
        Me.AiPage.Text = "AnalogInput"
        '
        'lblAiBias
        '
        Me.lblAiBias.AutoSize = True
        Me.lblAiBias.BackColor = System.Drawing.Color.Transparent
        Me.lblAiBias.ForeColor = System.Drawing.Color.Black
        Me.lblAiBias.Location = New System.Drawing.Point(75, 239)
        Me.lblAiBias.Name = "lblAiBias"
        Me.lblAiBias.Size = New System.Drawing.Size(34, 13)
        Me.lblAiBias.TabIndex = 237
        Me.lblAiBias.Text = "Value"
        '
        'lblAiZero
        '
        Me.lblAiZero.AutoSize = True
        Me.lblAiZero.BackColor = System.Drawing.Color.Transparent
        Me.lblAiZero.ForeColor = System.Drawing.Color.Black
        Me.lblAiZero.Location = New System.Drawing.Point(75, 219)
        Me.lblAiZero.Name = "lblAiZero"
        Me.lblAiZero.Size = New System.Drawing.Size(34, 13)
        Me.lblAiZero.TabIndex = 236
        Me.lblAiZero.Text = "Value"
        '
        'txtAiRter
        '
        Me.txtAiRter.Location = New System.Drawing.Point(255, 92)
        Me.txtAiRter.Name = "txtAiRter"
        Me.txtAiRter.Size = New System.Drawing.Size(96, 20)
        Me.txtAiRter.TabIndex = 202
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label59.Location = New System.Drawing.Point(14, 199)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(32, 13)
        Me.Label59.TabIndex = 235
        Me.Label59.Text = "Span"
        '
        'lblAiSpan
        '
        Me.lblAiSpan.AutoSize = True
        Me.lblAiSpan.BackColor = System.Drawing.Color.Transparent
        Me.lblAiSpan.ForeColor = System.Drawing.Color.Black
        Me.lblAiSpan.Location = New System.Drawing.Point(75, 199)
        Me.lblAiSpan.Name = "lblAiSpan"
        Me.lblAiSpan.Size = New System.Drawing.Size(34, 13)
        Me.lblAiSpan.TabIndex = 232
        Me.lblAiSpan.Text = "Value"
        '
        'txtAiMinScal
        '
        Me.txtAiMinScal.Enabled = False
        Me.txtAiMinScal.Location = New System.Drawing.Point(255, 158)
        Me.txtAiMinScal.Name = "txtAiMinScal"
        Me.txtAiMinScal.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMinScal.TabIndex = 206
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label62.Location = New System.Drawing.Point(14, 239)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(27, 13)
        Me.Label62.TabIndex = 234
        Me.Label62.Text = "Bias"
        '
        'txtAiMaxScal
        '
        Me.txtAiMaxScal.Enabled = False
        Me.txtAiMaxScal.Location = New System.Drawing.Point(78, 158)
        Me.txtAiMaxScal.Name = "txtAiMaxScal"
        Me.txtAiMaxScal.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMaxScal.TabIndex = 205
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label63.Location = New System.Drawing.Point(14, 219)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(29, 13)
        Me.Label63.TabIndex = 233
        Me.Label63.Text = "Zero"
        '
        'txtAiMinIn
        '
        Me.txtAiMinIn.Enabled = False
        Me.txtAiMinIn.Location = New System.Drawing.Point(255, 125)
        Me.txtAiMinIn.Name = "txtAiMinIn"
        Me.txtAiMinIn.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMinIn.TabIndex = 204
        '
        'txtAiMaxIn
        '
        Me.txtAiMaxIn.Enabled = False
        Me.txtAiMaxIn.Location = New System.Drawing.Point(78, 125)
        Me.txtAiMaxIn.Name = "txtAiMaxIn"
        Me.txtAiMaxIn.Size = New System.Drawing.Size(96, 20)
        Me.txtAiMaxIn.TabIndex = 203
        '
        'lblRter
        '
        Me.lblRter.AutoSize = True
        Me.lblRter.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblRter.Location = New System.Drawing.Point(185, 96)
        Me.lblRter.Name = "lblRter"
        Me.lblRter.Size = New System.Drawing.Size(68, 13)
        Me.lblRter.TabIndex = 211
        Me.lblRter.Text = "R Terminator"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label20.Location = New System.Drawing.Point(185, 162)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 13)
        Me.Label20.TabIndex = 210
        Me.Label20.Text = "Min Scaling"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label21.Location = New System.Drawing.Point(14, 162)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 209
        Me.Label21.Text = "Max Scaling"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label22.Location = New System.Drawing.Point(185, 129)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(51, 13)
        Me.Label22.TabIndex = 208
        Me.Label22.Text = "Min Input"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label23.Location = New System.Drawing.Point(14, 129)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 13)
        Me.Label23.TabIndex = 207
        Me.Label23.Text = "Max Input"
        '
        'cmbAiType
        '
        Me.cmbAiType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAiType.FormattingEnabled = True
        Me.cmbAiType.Items.AddRange(New Object() {"Not Use", "--- TC ---", "TC Type R", "TC Type S", "TC Type K", "TC Type E", "TC Type J", "TC Type T", "TC Type B", "-- RTD --", "Cu 10", "Pt 100", "Pt 1000", "----- R -----", "0 - 600 Ohm", "0 - 1.2K Ohm", "0 - 4K Ohm", "--- Volt ---", "0 - 80mV", "0 - 150mV", "0 - 1V", "0 - 5V", "0 - 15V", "0 - 30V", "---- mA ----", "4 - 20mA", "0 - 20mA", "0 - 40mA"})
        Me.cmbAiType.Location = New System.Drawing.Point(78, 27)
        Me.cmbAiType.Name = "cmbAiType"
        Me.cmbAiType.Size = New System.Drawing.Size(96, 21)
        Me.cmbAiType.TabIndex = 198
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label24.Location = New System.Drawing.Point(14, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 13)
        Me.Label24.TabIndex = 205
        Me.Label24.Text = "Type"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label25.Location = New System.Drawing.Point(14, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(31, 13)
        Me.Label25.TabIndex = 204
        Me.Label25.Text = "Point"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label26.Location = New System.Drawing.Point(185, 63)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(26, 13)
        Me.Label26.TabIndex = 203
        Me.Label26.Text = "Unit"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label27.Location = New System.Drawing.Point(14, 63)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 13)
        Me.Label27.TabIndex = 202
        Me.Label27.Text = "Name"
        '
        'nudAiPoint
        '
        Me.nudAiPoint.Enabled = False
        Me.nudAiPoint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudAiPoint.Location = New System.Drawing.Point(78, 92)
        Me.nudAiPoint.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudAiPoint.Name = "nudAiPoint"
        Me.nudAiPoint.Size = New System.Drawing.Size(30, 20)
        Me.nudAiPoint.TabIndex = 201
        '
        'txtAiUnit
        '
        Me.txtAiUnit.Enabled = False
        Me.txtAiUnit.Location = New System.Drawing.Point(255, 59)
        Me.txtAiUnit.MaxLength = 10
        Me.txtAiUnit.Name = "txtAiUnit"
        Me.txtAiUnit.Size = New System.Drawing.Size(96, 20)
        Me.txtAiUnit.TabIndex = 200
        '
        'txtAiName
        '
        Me.txtAiName.Enabled = False
        Me.txtAiName.Location = New System.Drawing.Point(78, 59)
        Me.txtAiName.MaxLength = 12
        Me.txtAiName.Name = "txtAiName"
        Me.txtAiName.Size = New System.Drawing.Size(96, 20)
        Me.txtAiName.TabIndex = 199
        '
        'gpbSetPort
        '
        Me.gpbSetPort.BackColor = System.Drawing.SystemColors.Control
        Me.gpbSetPort.Controls.Add(Me.cmbSetStation)
        Me.gpbSetPort.Controls.Add(Me.cmbProtocol)
        Me.gpbSetPort.Controls.Add(Me.cmbSetStopBit)
        Me.gpbSetPort.Controls.Add(Me.cmbSetParity)
        Me.gpbSetPort.Controls.Add(Me.cmbSetDataBit)
        Me.gpbSetPort.Controls.Add(Me.cmbSetBaudRate)
        Me.gpbSetPort.Controls.Add(Me.Label34)
        Me.gpbSetPort.Controls.Add(Me.label273)
        Me.gpbSetPort.Controls.Add(Me.label272)
        Me.gpbSetPort.Controls.Add(Me.label271)
        Me.gpbSetPort.Controls.Add(Me.label270)
        Me.gpbSetPort.Controls.Add(Me.Label35)
        Me.gpbSetPort.Controls.Add(Me.Label12)
        Me.gpbSetPort.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.gpbSetPort.Location = New System.Drawing.Point(407, 17)
        Me.gpbSetPort.Name = "gpbSetPort"
        Me.gpbSetPort.Size = New System.Drawing.Size(168, 194)
        Me.gpbSetPort.TabIndex = 56
        Me.gpbSetPort.TabStop = False
        Me.gpbSetPort.Text = "Device Port Setting"
        '
        'cmbSetStation
        '
        Me.cmbSetStation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetStation.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetStation.FormattingEnabled = True
        Me.cmbSetStation.Location = New System.Drawing.Point(69, 32)
        Me.cmbSetStation.Name = "cmbSetStation"
        Me.cmbSetStation.Size = New System.Drawing.Size(46, 21)
        Me.cmbSetStation.TabIndex = 59
        '
        'cmbProtocol
        '
        Me.cmbProtocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtocol.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbProtocol.FormattingEnabled = True
        Me.cmbProtocol.Items.AddRange(New Object() {"Zaldedor ASCII", "Modbus ASCII", "Modbus RTU"})
        Me.cmbProtocol.Location = New System.Drawing.Point(69, 157)
        Me.cmbProtocol.Name = "cmbProtocol"
        Me.cmbProtocol.Size = New System.Drawing.Size(91, 21)
        Me.cmbProtocol.TabIndex = 64
        '
        'cmbSetStopBit
        '
        Me.cmbSetStopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetStopBit.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetStopBit.FormattingEnabled = True
        Me.cmbSetStopBit.Items.AddRange(New Object() {"1", "2"})
        Me.cmbSetStopBit.Location = New System.Drawing.Point(69, 132)
        Me.cmbSetStopBit.Name = "cmbSetStopBit"
        Me.cmbSetStopBit.Size = New System.Drawing.Size(35, 21)
        Me.cmbSetStopBit.TabIndex = 63
        '
        'cmbSetParity
        '
        Me.cmbSetParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetParity.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetParity.FormattingEnabled = True
        Me.cmbSetParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cmbSetParity.Location = New System.Drawing.Point(69, 107)
        Me.cmbSetParity.Name = "cmbSetParity"
        Me.cmbSetParity.Size = New System.Drawing.Size(51, 21)
        Me.cmbSetParity.TabIndex = 62
        '
        'cmbSetDataBit
        '
        Me.cmbSetDataBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetDataBit.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetDataBit.FormattingEnabled = True
        Me.cmbSetDataBit.Items.AddRange(New Object() {"8", "7"})
        Me.cmbSetDataBit.Location = New System.Drawing.Point(69, 82)
        Me.cmbSetDataBit.Name = "cmbSetDataBit"
        Me.cmbSetDataBit.Size = New System.Drawing.Size(35, 21)
        Me.cmbSetDataBit.TabIndex = 61
        '
        'cmbSetBaudRate
        '
        Me.cmbSetBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetBaudRate.ForeColor = System.Drawing.Color.RoyalBlue
        Me.cmbSetBaudRate.FormattingEnabled = True
        Me.cmbSetBaudRate.Items.AddRange(New Object() {"4800", "9600", "19200", "57600", "115200"})
        Me.cmbSetBaudRate.Location = New System.Drawing.Point(69, 57)
        Me.cmbSetBaudRate.Name = "cmbSetBaudRate"
        Me.cmbSetBaudRate.Size = New System.Drawing.Size(61, 21)
        Me.cmbSetBaudRate.TabIndex = 60
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label34.Location = New System.Drawing.Point(8, 160)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 58
        Me.Label34.Text = "Protocol"
        '
        'label273
        '
        Me.label273.AutoSize = True
        Me.label273.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label273.Location = New System.Drawing.Point(8, 135)
        Me.label273.Name = "label273"
        Me.label273.Size = New System.Drawing.Size(44, 13)
        Me.label273.TabIndex = 56
        Me.label273.Text = "Stop Bit"
        '
        'label272
        '
        Me.label272.AutoSize = True
        Me.label272.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label272.Location = New System.Drawing.Point(8, 110)
        Me.label272.Name = "label272"
        Me.label272.Size = New System.Drawing.Size(33, 13)
        Me.label272.TabIndex = 55
        Me.label272.Text = "Parity"
        '
        'label271
        '
        Me.label271.AutoSize = True
        Me.label271.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label271.Location = New System.Drawing.Point(8, 85)
        Me.label271.Name = "label271"
        Me.label271.Size = New System.Drawing.Size(50, 13)
        Me.label271.TabIndex = 54
        Me.label271.Text = "Data Bits"
        '
        'label270
        '
        Me.label270.AutoSize = True
        Me.label270.ForeColor = System.Drawing.Color.RoyalBlue
        Me.label270.Location = New System.Drawing.Point(8, 60)
        Me.label270.Name = "label270"
        Me.label270.Size = New System.Drawing.Size(58, 13)
        Me.label270.TabIndex = 53
        Me.label270.Text = "Baud Rate"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label35.Location = New System.Drawing.Point(8, 35)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Station"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Location = New System.Drawing.Point(118, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Hex"
        '
        'tpgDebug
        '
        Me.tpgDebug.Controls.Add(Me.Label2)
        Me.tpgDebug.Controls.Add(Me.txtTMOut)
        Me.tpgDebug.Controls.Add(Me.btnClear)
        Me.tpgDebug.Controls.Add(Me.btnSend)
        Me.tpgDebug.Controls.Add(Me.txtSend)
        Me.tpgDebug.Controls.Add(Me.txtRead)
        Me.tpgDebug.Location = New System.Drawing.Point(4, 22)
        Me.tpgDebug.Name = "tpgDebug"
        Me.tpgDebug.Size = New System.Drawing.Size(583, 385)
        Me.tpgDebug.TabIndex = 4
        Me.tpgDebug.Text = "Debug"
        Me.tpgDebug.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 357)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Time Out"
        '
        'txtTMOut
        '
        Me.txtTMOut.ForeColor = System.Drawing.Color.RoyalBlue
        Me.txtTMOut.Location = New System.Drawing.Point(84, 355)
        Me.txtTMOut.MaxLength = 6
        Me.txtTMOut.Name = "txtTMOut"
        Me.txtTMOut.Size = New System.Drawing.Size(47, 20)
        Me.txtTMOut.TabIndex = 67
        Me.txtTMOut.Text = "0.3"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(475, 353)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSend
        '
        Me.btnSend.Enabled = False
        Me.btnSend.Location = New System.Drawing.Point(357, 352)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'txtSend
        '
        Me.txtSend.Location = New System.Drawing.Point(31, 327)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(519, 20)
        Me.txtSend.TabIndex = 1
        '
        'txtRead
        '
        Me.txtRead.Location = New System.Drawing.Point(31, 13)
        Me.txtRead.Multiline = True
        Me.txtRead.Name = "txtRead"
        Me.txtRead.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRead.Size = New System.Drawing.Size(519, 308)
        Me.txtRead.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 462)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(594, 22)
        Me.StatusStrip1.TabIndex = 68
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(480, 17)
        Me.ToolStripStatusLabel3.Text = "TSSL3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Maximum = 20
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'MenuBar
        '
        Me.MenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiModule, Me.tsmiCommunication, Me.tsmiHelp})
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(594, 24)
        Me.MenuBar.TabIndex = 67
        Me.MenuBar.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpen, Me.toolStripSeparator2, Me.tsmiSave, Me.toolStripSeparator3, Me.tsmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmiFile.Text = "&File"
        '
        'tsmiOpen
        '
        Me.tsmiOpen.Image = CType(resources.GetObject("tsmiOpen.Image"), System.Drawing.Image)
        Me.tsmiOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmiOpen.Size = New System.Drawing.Size(140, 22)
        Me.tsmiOpen.Text = "&Open"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(137, 6)
        '
        'tsmiSave
        '
        Me.tsmiSave.Image = CType(resources.GetObject("tsmiSave.Image"), System.Drawing.Image)
        Me.tsmiSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiSave.Name = "tsmiSave"
        Me.tsmiSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmiSave.Size = New System.Drawing.Size(140, 22)
        Me.tsmiSave.Text = "&Save"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(137, 6)
        '
        'tsmiExit
        '
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(140, 22)
        Me.tsmiExit.Text = "E&xit"
        '
        'tsmiModule
        '
        Me.tsmiModule.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRead, Me.tsmiWrite, Me.ToolStripSeparator5, Me.tsmiReboot, Me.ToolStripSeparator6, Me.tsmiCal})
        Me.tsmiModule.Name = "tsmiModule"
        Me.tsmiModule.Size = New System.Drawing.Size(53, 20)
        Me.tsmiModule.Text = "&Module"
        '
        'tsmiRead
        '
        Me.tsmiRead.Enabled = False
        Me.tsmiRead.Image = CType(resources.GetObject("tsmiRead.Image"), System.Drawing.Image)
        Me.tsmiRead.Name = "tsmiRead"
        Me.tsmiRead.Size = New System.Drawing.Size(152, 22)
        Me.tsmiRead.Text = "&Read Module"
        '
        'tsmiWrite
        '
        Me.tsmiWrite.Enabled = False
        Me.tsmiWrite.Image = CType(resources.GetObject("tsmiWrite.Image"), System.Drawing.Image)
        Me.tsmiWrite.Name = "tsmiWrite"
        Me.tsmiWrite.Size = New System.Drawing.Size(152, 22)
        Me.tsmiWrite.Text = "&Write Module"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'tsmiReboot
        '
        Me.tsmiReboot.Enabled = False
        Me.tsmiReboot.Image = CType(resources.GetObject("tsmiReboot.Image"), System.Drawing.Image)
        Me.tsmiReboot.Name = "tsmiReboot"
        Me.tsmiReboot.Size = New System.Drawing.Size(152, 22)
        Me.tsmiReboot.Text = "Reboot"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(149, 6)
        '
        'tsmiCal
        '
        Me.tsmiCal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCalAi})
        Me.tsmiCal.Enabled = False
        Me.tsmiCal.Name = "tsmiCal"
        Me.tsmiCal.Size = New System.Drawing.Size(152, 22)
        Me.tsmiCal.Text = "Calibration"
        '
        'tsmiCalAi
        '
        Me.tsmiCalAi.Name = "tsmiCalAi"
        Me.tsmiCalAi.Size = New System.Drawing.Size(133, 22)
        Me.tsmiCalAi.Text = "AnalogInput"
        '
        'tsmiCommunication
        '
        Me.tsmiCommunication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSetup})
        Me.tsmiCommunication.Name = "tsmiCommunication"
        Me.tsmiCommunication.Size = New System.Drawing.Size(91, 20)
        Me.tsmiCommunication.Text = "&Communication"
        '
        'tsmiSetup
        '
        Me.tsmiSetup.Name = "tsmiSetup"
        Me.tsmiSetup.Size = New System.Drawing.Size(152, 22)
        Me.tsmiSetup.Text = "S&earch && Setup"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiViewHelp, Me.ToolStripSeparator1, Me.tsmiAbout})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(40, 20)
        Me.tsmiHelp.Text = "&Help"
        '
        'tsmiViewHelp
        '
        Me.tsmiViewHelp.Image = CType(resources.GetObject("tsmiViewHelp.Image"), System.Drawing.Image)
        Me.tsmiViewHelp.Name = "tsmiViewHelp"
        Me.tsmiViewHelp.Size = New System.Drawing.Size(136, 22)
        Me.tsmiViewHelp.Text = "&View Help"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(133, 6)
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(136, 22)
        Me.tsmiAbout.Text = "About RAI20"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 484)
        Me.Controls.Add(Me.PnlBase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RAI20"
        Me.PnlBase.ResumeLayout(False)
        Me.PnlBase.PerformLayout()
        Me.tspTool.ResumeLayout(False)
        Me.tspTool.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tpgMonitor.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpgSetConfig.ResumeLayout(False)
        Me.AiGroup.ResumeLayout(False)
        Me.tabSetAi.ResumeLayout(False)
        Me.AiPage.ResumeLayout(False)
        Me.AiPage.PerformLayout()
        CType(Me.nudAiPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbSetPort.ResumeLayout(False)
        Me.gpbSetPort.PerformLayout()
        Me.tpgDebug.ResumeLayout(False)
        Me.tpgDebug.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuBar.ResumeLayout(False)
        Me.MenuBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
