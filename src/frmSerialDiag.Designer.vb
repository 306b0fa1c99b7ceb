<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSerialDiag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSerialDiag))
        Me.cbComPorts = New System.Windows.Forms.ComboBox()
        Me.cbBaudRate = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbSerialIO = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgvLines = New System.Windows.Forms.DataGridView()
        Me.dgvLine = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvIO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvRing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoopbackTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDeviceManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetLineCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ApplyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSetTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDeluxeUnitToBasicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadDataToFenmeMexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDataLocallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusCom = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsDeluxeUnit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnRetToggles = New System.Windows.Forms.Button()
        Me.btnRetJumpers = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnUE = New System.Windows.Forms.Button()
        Me.btnUC = New System.Windows.Forms.Button()
        Me.btnUX = New System.Windows.Forms.Button()
        Me.InternalBlockOffButton = New System.Windows.Forms.Button()
        Me.btnUD = New System.Windows.Forms.Button()
        Me.btnUA = New System.Windows.Forms.Button()
        Me.btnUS = New System.Windows.Forms.Button()
        Me.InboundOnlyButton = New System.Windows.Forms.Button()
        Me.btnUB = New System.Windows.Forms.Button()
        Me.btnUK = New System.Windows.Forms.Button()
        Me.btnUT = New System.Windows.Forms.Button()
        Me.btnLE = New System.Windows.Forms.Button()
        Me.DollarLeadOnButton = New System.Windows.Forms.Button()
        Me.btnLA = New System.Windows.Forms.Button()
        Me.LimitedFormatButton = New System.Windows.Forms.Button()
        Me.btnLS = New System.Windows.Forms.Button()
        Me.InternalBlockOnButton = New System.Windows.Forms.Button()
        Me.btnLO = New System.Windows.Forms.Button()
        Me.btnLD = New System.Windows.Forms.Button()
        Me.FirstRingBlockOffButton = New System.Windows.Forms.Button()
        Me.btnLK = New System.Windows.Forms.Button()
        Me.btnLT = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.timerGUI = New System.Windows.Forms.Timer(Me.components)
        Me.ttTogleExpl = New System.Windows.Forms.ToolTip(Me.components)
        Me.timerRepeater = New System.Windows.Forms.Timer(Me.components)
        Me.timerMultiUnit = New System.Windows.Forms.Timer(Me.components)
        Me.sfdSaveLocal = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbComPorts
        '
        Me.cbComPorts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbComPorts.FormattingEnabled = True
        Me.cbComPorts.Location = New System.Drawing.Point(71, 38)
        Me.cbComPorts.Name = "cbComPorts"
        Me.cbComPorts.Size = New System.Drawing.Size(148, 21)
        Me.cbComPorts.TabIndex = 0
        '
        'cbBaudRate
        '
        Me.cbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaudRate.FormattingEnabled = True
        Me.cbBaudRate.Items.AddRange(New Object() {"9600 (Default)", "1200 (Pulse)", "38400 (PJs)"})
        Me.cbBaudRate.Location = New System.Drawing.Point(71, 66)
        Me.cbBaudRate.Name = "cbBaudRate"
        Me.cbBaudRate.Size = New System.Drawing.Size(148, 21)
        Me.cbBaudRate.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "COM Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Baud Rate"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(9, 123)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnClearAll)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tbSerialIO)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvLines)
        Me.SplitContainer1.Size = New System.Drawing.Size(741, 340)
        Me.SplitContainer1.SplitterDistance = 168
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 4
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(677, 0)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(64, 24)
        Me.btnClearAll.TabIndex = 12
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "RAW Data"
        '
        'tbSerialIO
        '
        Me.tbSerialIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tbSerialIO.BackColor = System.Drawing.Color.White
        Me.tbSerialIO.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSerialIO.Location = New System.Drawing.Point(3, 28)
        Me.tbSerialIO.Multiline = True
        Me.tbSerialIO.Name = "tbSerialIO"
        Me.tbSerialIO.ReadOnly = True
        Me.tbSerialIO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbSerialIO.Size = New System.Drawing.Size(735, 127)
        Me.tbSerialIO.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, -2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Formatted Phone Records"
        '
        'dgvLines
        '
        Me.dgvLines.AllowUserToAddRows = False
        Me.dgvLines.AllowUserToDeleteRows = False
        Me.dgvLines.AllowUserToOrderColumns = True
        Me.dgvLines.AllowUserToResizeRows = False
        Me.dgvLines.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.dgvLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLines.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvLine, Me.dgvIO, Me.dgvSE, Me.dgvDur, Me.dgvStatus, Me.dgvRing, Me.dgvDate, Me.dgvTime, Me.dgvNumber, Me.dgvName})
        Me.dgvLines.Location = New System.Drawing.Point(3, 19)
        Me.dgvLines.Name = "dgvLines"
        Me.dgvLines.ReadOnly = True
        Me.dgvLines.RowHeadersVisible = False
        Me.dgvLines.Size = New System.Drawing.Size(735, 148)
        Me.dgvLines.TabIndex = 0
        '
        'dgvLine
        '
        Me.dgvLine.FillWeight = 20.0!
        Me.dgvLine.HeaderText = "Ln"
        Me.dgvLine.Name = "dgvLine"
        Me.dgvLine.ReadOnly = True
        Me.dgvLine.Width = 40
        '
        'dgvIO
        '
        Me.dgvIO.FillWeight = 20.0!
        Me.dgvIO.HeaderText = "IO"
        Me.dgvIO.Name = "dgvIO"
        Me.dgvIO.ReadOnly = True
        Me.dgvIO.Width = 40
        '
        'dgvSE
        '
        Me.dgvSE.HeaderText = "S/E"
        Me.dgvSE.Name = "dgvSE"
        Me.dgvSE.ReadOnly = True
        Me.dgvSE.Width = 40
        '
        'dgvDur
        '
        Me.dgvDur.HeaderText = "Dur"
        Me.dgvDur.Name = "dgvDur"
        Me.dgvDur.ReadOnly = True
        Me.dgvDur.Width = 50
        '
        'dgvStatus
        '
        Me.dgvStatus.HeaderText = "Status"
        Me.dgvStatus.Name = "dgvStatus"
        Me.dgvStatus.ReadOnly = True
        Me.dgvStatus.Width = 60
        '
        'dgvRing
        '
        Me.dgvRing.HeaderText = "Ring"
        Me.dgvRing.Name = "dgvRing"
        Me.dgvRing.ReadOnly = True
        Me.dgvRing.Width = 60
        '
        'dgvDate
        '
        Me.dgvDate.HeaderText = "Date"
        Me.dgvDate.Name = "dgvDate"
        Me.dgvDate.ReadOnly = True
        Me.dgvDate.Width = 80
        '
        'dgvTime
        '
        Me.dgvTime.HeaderText = "Time"
        Me.dgvTime.Name = "dgvTime"
        Me.dgvTime.ReadOnly = True
        Me.dgvTime.Width = 80
        '
        'dgvNumber
        '
        Me.dgvNumber.HeaderText = "Number"
        Me.dgvNumber.Name = "dgvNumber"
        Me.dgvNumber.ReadOnly = True
        Me.dgvNumber.Width = 140
        '
        'dgvName
        '
        Me.dgvName.HeaderText = "Name"
        Me.dgvName.Name = "dgvName"
        Me.dgvName.ReadOnly = True
        Me.dgvName.Width = 140
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(762, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoopbackTestToolStripMenuItem, Me.OpenDeviceManagerToolStripMenuItem, Me.ResetToDefaultsToolStripMenuItem, Me.SetLineCountToolStripMenuItem, Me.ToolStripMenuItemSetTime, Me.SetDeluxeUnitToBasicToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'LoopbackTestToolStripMenuItem
        '
        Me.LoopbackTestToolStripMenuItem.Name = "LoopbackTestToolStripMenuItem"
        Me.LoopbackTestToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LoopbackTestToolStripMenuItem.Text = "Port Scan"
        '
        'OpenDeviceManagerToolStripMenuItem
        '
        Me.OpenDeviceManagerToolStripMenuItem.Name = "OpenDeviceManagerToolStripMenuItem"
        Me.OpenDeviceManagerToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.OpenDeviceManagerToolStripMenuItem.Text = "Launch Device Manager"
        '
        'ResetToDefaultsToolStripMenuItem
        '
        Me.ResetToDefaultsToolStripMenuItem.Name = "ResetToDefaultsToolStripMenuItem"
        Me.ResetToDefaultsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ResetToDefaultsToolStripMenuItem.Text = "Reset to Defaults"
        '
        'SetLineCountToolStripMenuItem
        '
        Me.SetLineCountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ApplyToolStripMenuItem})
        Me.SetLineCountToolStripMenuItem.Name = "SetLineCountToolStripMenuItem"
        Me.SetLineCountToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SetLineCountToolStripMenuItem.Text = "Set Starting Line Count"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Enabled = False
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"1", "5", "9", "17", "21", "25", "33"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'ApplyToolStripMenuItem
        '
        Me.ApplyToolStripMenuItem.Enabled = False
        Me.ApplyToolStripMenuItem.Name = "ApplyToolStripMenuItem"
        Me.ApplyToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ApplyToolStripMenuItem.Text = "Apply"
        '
        'ToolStripMenuItemSetTime
        '
        Me.ToolStripMenuItemSetTime.Name = "ToolStripMenuItemSetTime"
        Me.ToolStripMenuItemSetTime.Size = New System.Drawing.Size(201, 22)
        Me.ToolStripMenuItemSetTime.Text = "Set Current Time"
        '
        'SetDeluxeUnitToBasicToolStripMenuItem
        '
        Me.SetDeluxeUnitToBasicToolStripMenuItem.Name = "SetDeluxeUnitToBasicToolStripMenuItem"
        Me.SetDeluxeUnitToBasicToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SetDeluxeUnitToBasicToolStripMenuItem.Text = "Set Deluxe Unit To Basic"
        Me.SetDeluxeUnitToBasicToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.UploadDataToFenmeMexToolStripMenuItem, Me.SaveDataLocallyToolStripMenuItem, Me.HelpManualToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'UploadDataToFenmeMexToolStripMenuItem
        '
        Me.UploadDataToFenmeMexToolStripMenuItem.Name = "UploadDataToFenmeMexToolStripMenuItem"
        Me.UploadDataToFenmeMexToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.UploadDataToFenmeMexToolStripMenuItem.Text = "Upload data to support.example"
        Me.UploadDataToFenmeMexToolStripMenuItem.Visible = False
        '
        'SaveDataLocallyToolStripMenuItem
        '
        Me.SaveDataLocallyToolStripMenuItem.Name = "SaveDataLocallyToolStripMenuItem"
        Me.SaveDataLocallyToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.SaveDataLocallyToolStripMenuItem.Text = "Save data locally"
        Me.SaveDataLocallyToolStripMenuItem.Visible = False
        '
        'HelpManualToolStripMenuItem
        '
        Me.HelpManualToolStripMenuItem.Name = "HelpManualToolStripMenuItem"
        Me.HelpManualToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.HelpManualToolStripMenuItem.Text = "Help/Manual"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusCom, Me.ToolStripStatusLabel3, Me.tsDeluxeUnit, Me.ToolStripStatusLabel4})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 471)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(762, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusCom
        '
        Me.ToolStripStatusCom.Name = "ToolStripStatusCom"
        Me.ToolStripStatusCom.Size = New System.Drawing.Size(88, 17)
        Me.ToolStripStatusCom.Text = "Not Connected"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(572, 17)
        Me.ToolStripStatusLabel3.Spring = True
        '
        'tsDeluxeUnit
        '
        Me.tsDeluxeUnit.Name = "tsDeluxeUnit"
        Me.tsDeluxeUnit.Size = New System.Drawing.Size(59, 17)
        Me.tsDeluxeUnit.Text = "Basic Unit"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(28, 17)
        Me.ToolStripStatusLabel4.Text = "v2.1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 24)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 447)
        Me.Splitter1.TabIndex = 7
        Me.Splitter1.TabStop = False
        '
        'btnRetToggles
        '
        Me.btnRetToggles.Location = New System.Drawing.Point(12, 94)
        Me.btnRetToggles.Name = "btnRetToggles"
        Me.btnRetToggles.Size = New System.Drawing.Size(125, 23)
        Me.btnRetToggles.TabIndex = 8
        Me.btnRetToggles.Text = "Retreive Toggles (V)"
        Me.btnRetToggles.UseVisualStyleBackColor = True
        '
        'btnRetJumpers
        '
        Me.btnRetJumpers.Location = New System.Drawing.Point(143, 94)
        Me.btnRetJumpers.Name = "btnRetJumpers"
        Me.btnRetJumpers.Size = New System.Drawing.Size(136, 23)
        Me.btnRetJumpers.TabIndex = 9
        Me.btnRetJumpers.Text = "Retreive Jumpers (v)"
        Me.btnRetJumpers.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(285, 94)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "Reset Unit"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnUE
        '
        Me.btnUE.Location = New System.Drawing.Point(225, 36)
        Me.btnUE.Name = "btnUE"
        Me.btnUE.Size = New System.Drawing.Size(24, 23)
        Me.btnUE.TabIndex = 11
        Me.btnUE.Text = "E"
        Me.ttTogleExpl.SetToolTip(Me.btnUE, "Echo OFF")
        Me.btnUE.UseVisualStyleBackColor = True
        '
        'btnUC
        '
        Me.btnUC.Location = New System.Drawing.Point(255, 36)
        Me.btnUC.Name = "btnUC"
        Me.btnUC.Size = New System.Drawing.Size(24, 23)
        Me.btnUC.TabIndex = 11
        Me.btnUC.Text = "C"
        Me.ttTogleExpl.SetToolTip(Me.btnUC, "$ sign not sent as leading character in data stream & dashes inserted in phone nu" & _
        "mber." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnUC.UseVisualStyleBackColor = True
        '
        'btnUX
        '
        Me.btnUX.Location = New System.Drawing.Point(285, 36)
        Me.btnUX.Name = "btnUX"
        Me.btnUX.Size = New System.Drawing.Size(24, 23)
        Me.btnUX.TabIndex = 11
        Me.btnUX.Text = "X"
        Me.ttTogleExpl.SetToolTip(Me.btnUX, "Comprehensive format with duration and checksum.")
        Me.btnUX.UseVisualStyleBackColor = True
        '
        'InternalBlockOffButton
        '
        Me.InternalBlockOffButton.Location = New System.Drawing.Point(315, 36)
        Me.InternalBlockOffButton.Name = "InternalBlockOffButton"
        Me.InternalBlockOffButton.Size = New System.Drawing.Size(24, 23)
        Me.InternalBlockOffButton.TabIndex = 11
        Me.InternalBlockOffButton.Text = "U"
        Me.ttTogleExpl.SetToolTip(Me.InternalBlockOffButton, "Internal blocking/passing OFF.")
        Me.InternalBlockOffButton.UseVisualStyleBackColor = True
        '
        'btnUD
        '
        Me.btnUD.Location = New System.Drawing.Point(345, 36)
        Me.btnUD.Name = "btnUD"
        Me.btnUD.Size = New System.Drawing.Size(24, 23)
        Me.btnUD.TabIndex = 11
        Me.btnUD.Text = "D"
        Me.ttTogleExpl.SetToolTip(Me.btnUD, "Detail information for call not sent." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnUD.UseVisualStyleBackColor = True
        '
        'btnUA
        '
        Me.btnUA.Location = New System.Drawing.Point(375, 36)
        Me.btnUA.Name = "btnUA"
        Me.btnUA.Size = New System.Drawing.Size(24, 23)
        Me.btnUA.TabIndex = 11
        Me.btnUA.Text = "A"
        Me.ttTogleExpl.SetToolTip(Me.btnUA, "Data sent BEFORE and AFTER call.")
        Me.btnUA.UseVisualStyleBackColor = True
        '
        'btnUS
        '
        Me.btnUS.Location = New System.Drawing.Point(405, 36)
        Me.btnUS.Name = "btnUS"
        Me.btnUS.Size = New System.Drawing.Size(24, 23)
        Me.btnUS.TabIndex = 11
        Me.btnUS.Text = "S"
        Me.ttTogleExpl.SetToolTip(Me.btnUS, "Data sent at the Start of call only. (If ""a"" set above)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnUS.UseVisualStyleBackColor = True
        '
        'InboundOnlyButton
        '
        Me.InboundOnlyButton.Location = New System.Drawing.Point(435, 36)
        Me.InboundOnlyButton.Name = "InboundOnlyButton"
        Me.InboundOnlyButton.Size = New System.Drawing.Size(24, 23)
        Me.InboundOnlyButton.TabIndex = 11
        Me.InboundOnlyButton.Text = "O"
        Me.ttTogleExpl.SetToolTip(Me.InboundOnlyButton, "Inbound call information sent only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.InboundOnlyButton.UseVisualStyleBackColor = True
        '
        'btnUB
        '
        Me.btnUB.Location = New System.Drawing.Point(465, 36)
        Me.btnUB.Name = "btnUB"
        Me.btnUB.Size = New System.Drawing.Size(24, 23)
        Me.btnUB.TabIndex = 11
        Me.btnUB.Text = "B"
        Me.ttTogleExpl.SetToolTip(Me.btnUB, "Block first ring to output jack." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnUB.UseVisualStyleBackColor = True
        '
        'btnUK
        '
        Me.btnUK.Location = New System.Drawing.Point(495, 36)
        Me.btnUK.Name = "btnUK"
        Me.btnUK.Size = New System.Drawing.Size(24, 23)
        Me.btnUK.TabIndex = 11
        Me.btnUK.Text = "K"
        Me.ttTogleExpl.SetToolTip(Me.btnUK, "Internal blocking/passing ON. (Block or pass is determined by ""K,k"" toggle).")
        Me.btnUK.UseVisualStyleBackColor = True
        '
        'btnUT
        '
        Me.btnUT.Location = New System.Drawing.Point(525, 36)
        Me.btnUT.Name = "btnUT"
        Me.btnUT.Size = New System.Drawing.Size(24, 23)
        Me.btnUT.TabIndex = 11
        Me.btnUT.Text = "T"
        Me.ttTogleExpl.SetToolTip(Me.btnUT, "Do not capture DTMF on inbound calls." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnUT.UseVisualStyleBackColor = True
        '
        'btnLE
        '
        Me.btnLE.Location = New System.Drawing.Point(225, 64)
        Me.btnLE.Name = "btnLE"
        Me.btnLE.Size = New System.Drawing.Size(24, 23)
        Me.btnLE.TabIndex = 11
        Me.btnLE.Text = "e"
        Me.ttTogleExpl.SetToolTip(Me.btnLE, "Echo ON")
        Me.btnLE.UseVisualStyleBackColor = True
        '
        'DollarLeadOnButton
        '
        Me.DollarLeadOnButton.Location = New System.Drawing.Point(255, 64)
        Me.DollarLeadOnButton.Name = "DollarLeadOnButton"
        Me.DollarLeadOnButton.Size = New System.Drawing.Size(24, 23)
        Me.DollarLeadOnButton.TabIndex = 11
        Me.DollarLeadOnButton.Text = "c"
        Me.ttTogleExpl.SetToolTip(Me.DollarLeadOnButton, "$ sign sent as leading character in data stream & dashes inserted in phone number" & _
        "." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.DollarLeadOnButton.UseVisualStyleBackColor = True
        '
        'btnLA
        '
        Me.btnLA.Location = New System.Drawing.Point(375, 64)
        Me.btnLA.Name = "btnLA"
        Me.btnLA.Size = New System.Drawing.Size(24, 23)
        Me.btnLA.TabIndex = 11
        Me.btnLA.Text = "a"
        Me.ttTogleExpl.SetToolTip(Me.btnLA, "Data sent as defined by ""S,s"" toggle." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLA.UseVisualStyleBackColor = True
        '
        'LimitedFormatButton
        '
        Me.LimitedFormatButton.Location = New System.Drawing.Point(285, 64)
        Me.LimitedFormatButton.Name = "LimitedFormatButton"
        Me.LimitedFormatButton.Size = New System.Drawing.Size(24, 23)
        Me.LimitedFormatButton.TabIndex = 11
        Me.LimitedFormatButton.Text = "x"
        Me.ttTogleExpl.SetToolTip(Me.LimitedFormatButton, "Limited format denoting only inbound and outbound (not suggested for most applica" & _
        "tions).")
        Me.LimitedFormatButton.UseVisualStyleBackColor = True
        '
        'btnLS
        '
        Me.btnLS.Location = New System.Drawing.Point(405, 64)
        Me.btnLS.Name = "btnLS"
        Me.btnLS.Size = New System.Drawing.Size(24, 23)
        Me.btnLS.TabIndex = 11
        Me.btnLS.Text = "s"
        Me.ttTogleExpl.SetToolTip(Me.btnLS, "Data sent at the End of call only. (If ""a"" set above)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLS.UseVisualStyleBackColor = True
        '
        'InternalBlockOnButton
        '
        Me.InternalBlockOnButton.Location = New System.Drawing.Point(315, 64)
        Me.InternalBlockOnButton.Name = "InternalBlockOnButton"
        Me.InternalBlockOnButton.Size = New System.Drawing.Size(24, 23)
        Me.InternalBlockOnButton.TabIndex = 11
        Me.InternalBlockOnButton.Text = "u"
        Me.ttTogleExpl.SetToolTip(Me.InternalBlockOnButton, "Internal blocking/passing ON. (Block or pass is determined by ""K,k"" toggle).")
        Me.InternalBlockOnButton.UseVisualStyleBackColor = True
        '
        'btnLO
        '
        Me.btnLO.Location = New System.Drawing.Point(435, 64)
        Me.btnLO.Name = "btnLO"
        Me.btnLO.Size = New System.Drawing.Size(24, 23)
        Me.btnLO.TabIndex = 11
        Me.btnLO.Text = "o"
        Me.ttTogleExpl.SetToolTip(Me.btnLO, "Outbound and Inbound information sent." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLO.UseVisualStyleBackColor = True
        '
        'btnLD
        '
        Me.btnLD.Location = New System.Drawing.Point(345, 64)
        Me.btnLD.Name = "btnLD"
        Me.btnLD.Size = New System.Drawing.Size(24, 23)
        Me.btnLD.TabIndex = 11
        Me.btnLD.Text = "d"
        Me.ttTogleExpl.SetToolTip(Me.btnLD, "Detail information sent." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLD.UseVisualStyleBackColor = True
        '
        'FirstRingBlockOffButton
        '
        Me.FirstRingBlockOffButton.Location = New System.Drawing.Point(465, 64)
        Me.FirstRingBlockOffButton.Name = "FirstRingBlockOffButton"
        Me.FirstRingBlockOffButton.Size = New System.Drawing.Size(24, 23)
        Me.FirstRingBlockOffButton.TabIndex = 11
        Me.FirstRingBlockOffButton.Text = "b"
        Me.ttTogleExpl.SetToolTip(Me.FirstRingBlockOffButton, "Block first ring set to OFF." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.FirstRingBlockOffButton.UseVisualStyleBackColor = True
        '
        'btnLK
        '
        Me.btnLK.Location = New System.Drawing.Point(495, 64)
        Me.btnLK.Name = "btnLK"
        Me.btnLK.Size = New System.Drawing.Size(24, 23)
        Me.btnLK.TabIndex = 11
        Me.btnLK.Text = "k"
        Me.ttTogleExpl.SetToolTip(Me.btnLK, "Block calls until notified by Internal Memory routine (""u"") or by W command.")
        Me.btnLK.UseVisualStyleBackColor = True
        '
        'btnLT
        '
        Me.btnLT.Location = New System.Drawing.Point(525, 64)
        Me.btnLT.Name = "btnLT"
        Me.btnLT.Size = New System.Drawing.Size(24, 23)
        Me.btnLT.TabIndex = 11
        Me.btnLT.Text = "t"
        Me.ttTogleExpl.SetToolTip(Me.btnLT, "Capture DTMF on inbound calls. (Used mostly for Voice Mail and IVR applications)" & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btnLT.UseVisualStyleBackColor = True
        '
        'timerGUI
        '
        '
        'ttTogleExpl
        '
        '
        'timerRepeater
        '
        Me.timerRepeater.Enabled = True
        Me.timerRepeater.Interval = 3000
        '
        'timerMultiUnit
        '
        Me.timerMultiUnit.Interval = 800
        '
        'frmSerialDiag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 493)
        Me.Controls.Add(Me.btnLT)
        Me.Controls.Add(Me.btnUT)
        Me.Controls.Add(Me.btnLK)
        Me.Controls.Add(Me.btnUK)
        Me.Controls.Add(Me.FirstRingBlockOffButton)
        Me.Controls.Add(Me.btnUB)
        Me.Controls.Add(Me.btnLD)
        Me.Controls.Add(Me.btnUD)
        Me.Controls.Add(Me.btnLO)
        Me.Controls.Add(Me.InboundOnlyButton)
        Me.Controls.Add(Me.InternalBlockOnButton)
        Me.Controls.Add(Me.InternalBlockOffButton)
        Me.Controls.Add(Me.btnLS)
        Me.Controls.Add(Me.btnUS)
        Me.Controls.Add(Me.LimitedFormatButton)
        Me.Controls.Add(Me.btnUX)
        Me.Controls.Add(Me.btnLA)
        Me.Controls.Add(Me.btnUA)
        Me.Controls.Add(Me.DollarLeadOnButton)
        Me.Controls.Add(Me.btnUC)
        Me.Controls.Add(Me.btnLE)
        Me.Controls.Add(Me.btnUE)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnRetJumpers)
        Me.Controls.Add(Me.btnRetToggles)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbBaudRate)
        Me.Controls.Add(Me.cbComPorts)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSerialDiag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Serial Loop II"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbComPorts As System.Windows.Forms.ComboBox
    Friend WithEvents cbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tbSerialIO As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoopbackTestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDeviceManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents dgvLines As System.Windows.Forms.DataGridView
    Friend WithEvents ResetToDefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusCom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnRetToggles As System.Windows.Forms.Button
    Friend WithEvents btnRetJumpers As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnUE As System.Windows.Forms.Button
    Friend WithEvents btnUC As System.Windows.Forms.Button
    Friend WithEvents btnUX As System.Windows.Forms.Button
    Friend WithEvents InternalBlockOffButton As System.Windows.Forms.Button
    Friend WithEvents btnUD As System.Windows.Forms.Button
    Friend WithEvents btnUA As System.Windows.Forms.Button
    Friend WithEvents btnUS As System.Windows.Forms.Button
    Friend WithEvents InboundOnlyButton As System.Windows.Forms.Button
    Friend WithEvents btnUB As System.Windows.Forms.Button
    Friend WithEvents btnUK As System.Windows.Forms.Button
    Friend WithEvents btnUT As System.Windows.Forms.Button
    Friend WithEvents btnLE As System.Windows.Forms.Button
    Friend WithEvents DollarLeadOnButton As System.Windows.Forms.Button
    Friend WithEvents btnLA As System.Windows.Forms.Button
    Friend WithEvents LimitedFormatButton As System.Windows.Forms.Button
    Friend WithEvents btnLS As System.Windows.Forms.Button
    Friend WithEvents InternalBlockOnButton As System.Windows.Forms.Button
    Friend WithEvents btnLO As System.Windows.Forms.Button
    Friend WithEvents btnLD As System.Windows.Forms.Button
    Friend WithEvents FirstRingBlockOffButton As System.Windows.Forms.Button
    Friend WithEvents btnLK As System.Windows.Forms.Button
    Friend WithEvents btnLT As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents SetLineCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents timerGUI As System.Windows.Forms.Timer
    Friend WithEvents ttTogleExpl As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItemSetTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadDataToFenmeMexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDataLocallyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvLine As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvIO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvDur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvRing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents timerRepeater As System.Windows.Forms.Timer
    Friend WithEvents ApplyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timerMultiUnit As System.Windows.Forms.Timer
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sfdSaveLocal As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDeluxeUnit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SetDeluxeUnitToBasicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


End Class
