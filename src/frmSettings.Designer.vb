Partial Class frmSettings
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tipGlobalSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIncludeGroups = New System.Windows.Forms.CheckBox
        Me.chkCloseCallFix = New System.Windows.Forms.CheckBox
        Me.chkResumeOnLoad = New System.Windows.Forms.CheckBox
        Me.chkAutoStart = New System.Windows.Forms.CheckBox
        Me.cboEDACS = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkFlowControl = New System.Windows.Forms.CheckBox
        Me.chkReloadImage = New System.Windows.Forms.CheckBox
        Me.cboRadio = New System.Windows.Forms.ComboBox
        Me.cboBaud = New System.Windows.Forms.ComboBox
        Me.cboPort = New System.Windows.Forms.ComboBox
        Me.txtSound2 = New System.Windows.Forms.TextBox
        Me.txtSound1 = New System.Windows.Forms.TextBox
        Me.cmdRename = New System.Windows.Forms.Button
        Me.cmdDeleteSystem = New System.Windows.Forms.Button
        Me.cmdResetCounts = New System.Windows.Forms.Button
        Me.cboDataPath = New System.Windows.Forms.ComboBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.chkAllSystems = New System.Windows.Forms.CheckBox
        Me.cboSysControlRows = New System.Windows.Forms.ComboBox
        Me.chkDisableCC = New System.Windows.Forms.CheckBox
        Me.txtRecordLevel = New System.Windows.Forms.TextBox
        Me.chkSingleAudio = New System.Windows.Forms.CheckBox
        Me.chkAudioRollover = New System.Windows.Forms.CheckBox
        Me.cmdUseCurrent = New System.Windows.Forms.Button
        Me.chkRecordLevel = New System.Windows.Forms.CheckBox
        Me.chkRecordOn = New System.Windows.Forms.CheckBox
        Me.chkLogOn = New System.Windows.Forms.CheckBox
        Me.chkAlwaysOnTop = New System.Windows.Forms.CheckBox
        Me.cmdUnidentified = New System.Windows.Forms.Button
        Me.cmdDefaultColors = New System.Windows.Forms.Button
        Me.cboTitleBar = New System.Windows.Forms.ComboBox
        Me.txtIDHoldTime = New System.Windows.Forms.TextBox
        Me.cboListTime = New System.Windows.Forms.ComboBox
        Me.cmdForeground = New System.Windows.Forms.Button
        Me.cmdBackground = New System.Windows.Forms.Button
        Me.chkMinimizeControls = New System.Windows.Forms.CheckBox
        Me.cboIndicatorRows = New System.Windows.Forms.ComboBox
        Me.chkTranslateUIDs = New System.Windows.Forms.CheckBox
        Me.chkTitleBarHold = New System.Windows.Forms.CheckBox
        Me.lblAudioPath = New System.Windows.Forms.Label
        Me.lblIniFile = New System.Windows.Forms.Label
        Me.lblDataPath = New System.Windows.Forms.Label
        Me.cmdBrowseSound2 = New System.Windows.Forms.Button
        Me.cmdBrowseSound1 = New System.Windows.Forms.Button
        Me.grdSystems = New System.Windows.Forms.DataGridView
        Me.colSystem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colIDCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSystemType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmsSystems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopySystems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.grdKeyMap = New System.Windows.Forms.DataGridView
        Me.colKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUser = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsKeyMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyKeyMap = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.tbcSettings = New System.Windows.Forms.TabControl
        Me.tabProgram = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.fraSounds = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.fraScanner = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.fraProgram = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtSaveDataInterval = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.tabDisplay = New System.Windows.Forms.TabPage
        Me.fraDisplay = New System.Windows.Forms.GroupBox
        Me.fraUserFormat = New System.Windows.Forms.GroupBox
        Me.lstTitleBarFormat = New System.Windows.Forms.ListBox
        Me.lstFormatItems = New System.Windows.Forms.ListBox
        Me.cmdFormatDown = New System.Windows.Forms.Button
        Me.cmdFormatUp = New System.Windows.Forms.Button
        Me.cmdFormatRight = New System.Windows.Forms.Button
        Me.cmdFormatLeft = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtUnidentified = New System.Windows.Forms.TextBox
        Me.txtColorSample = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tabLogRecord = New System.Windows.Forms.TabPage
        Me.fraLogging = New System.Windows.Forms.GroupBox
        Me.txtMaxRecordTime = New System.Windows.Forms.TextBox
        Me.cboPlayback = New System.Windows.Forms.ComboBox
        Me.cboRecord = New System.Windows.Forms.ComboBox
        Me.txtPlaybackTimer = New System.Windows.Forms.TextBox
        Me.cboSampleRate = New System.Windows.Forms.ComboBox
        Me.lblRecordLevel = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.tabSystems = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabSysControl = New System.Windows.Forms.TabPage
        Me.fraSystemControl = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.tabBankMapping = New System.Windows.Forms.TabPage
        Me.fraBankMapping = New System.Windows.Forms.GroupBox
        Me.cmdSetBank10 = New System.Windows.Forms.Button
        Me.cmdSetBank9 = New System.Windows.Forms.Button
        Me.cmdSetBank8 = New System.Windows.Forms.Button
        Me.cmdSetBank7 = New System.Windows.Forms.Button
        Me.cmdSetBank6 = New System.Windows.Forms.Button
        Me.cmdSetBank5 = New System.Windows.Forms.Button
        Me.cmdSetBank4 = New System.Windows.Forms.Button
        Me.cmdSetBank3 = New System.Windows.Forms.Button
        Me.cmdSetBank2 = New System.Windows.Forms.Button
        Me.cmdSetBank1 = New System.Windows.Forms.Button
        Me.cboSystem10 = New System.Windows.Forms.ComboBox
        Me.cboSystem9 = New System.Windows.Forms.ComboBox
        Me.cboSystem8 = New System.Windows.Forms.ComboBox
        Me.cboSystem7 = New System.Windows.Forms.ComboBox
        Me.cboSystem6 = New System.Windows.Forms.ComboBox
        Me.cboSystem5 = New System.Windows.Forms.ComboBox
        Me.cboSystem4 = New System.Windows.Forms.ComboBox
        Me.cboSystem3 = New System.Windows.Forms.ComboBox
        Me.cboSystem2 = New System.Windows.Forms.ComboBox
        Me.cboSystem1 = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblBankTag10 = New System.Windows.Forms.Label
        Me._lblBankNo_9 = New System.Windows.Forms.Label
        Me.lblBankTag9 = New System.Windows.Forms.Label
        Me._lblBankNo_8 = New System.Windows.Forms.Label
        Me.lblBankTag8 = New System.Windows.Forms.Label
        Me._lblBankNo_7 = New System.Windows.Forms.Label
        Me.lblBankTag7 = New System.Windows.Forms.Label
        Me._lblBankNo_6 = New System.Windows.Forms.Label
        Me.lblBankTag6 = New System.Windows.Forms.Label
        Me._lblBankNo_5 = New System.Windows.Forms.Label
        Me.lblBankTag5 = New System.Windows.Forms.Label
        Me._lblBankNo_4 = New System.Windows.Forms.Label
        Me.lblBankTag4 = New System.Windows.Forms.Label
        Me._lblBankNo_3 = New System.Windows.Forms.Label
        Me.lblBankTag3 = New System.Windows.Forms.Label
        Me._lblBankNo_2 = New System.Windows.Forms.Label
        Me.lblBankTag2 = New System.Windows.Forms.Label
        Me._lblBankNo_1 = New System.Windows.Forms.Label
        Me.lblBankTag1 = New System.Windows.Forms.Label
        Me.lblBankNo1 = New System.Windows.Forms.Label
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider
        CType(Me.grdSystems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSystems.SuspendLayout()
        CType(Me.grdKeyMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsKeyMap.SuspendLayout()
        Me.tbcSettings.SuspendLayout()
        Me.tabProgram.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraSounds.SuspendLayout()
        Me.fraScanner.SuspendLayout()
        Me.fraProgram.SuspendLayout()
        Me.tabDisplay.SuspendLayout()
        Me.fraDisplay.SuspendLayout()
        Me.fraUserFormat.SuspendLayout()
        Me.tabLogRecord.SuspendLayout()
        Me.fraLogging.SuspendLayout()
        Me.tabSystems.SuspendLayout()
        Me.tabSysControl.SuspendLayout()
        Me.fraSystemControl.SuspendLayout()
        Me.tabBankMapping.SuspendLayout()
        Me.fraBankMapping.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkIncludeGroups
        '
        Me.chkIncludeGroups.BackColor = System.Drawing.SystemColors.Control
        Me.chkIncludeGroups.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIncludeGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIncludeGroups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeGroups.Location = New System.Drawing.Point(31, 44)
        Me.chkIncludeGroups.Name = "chkIncludeGroups"
        Me.chkIncludeGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIncludeGroups.Size = New System.Drawing.Size(105, 20)
        Me.chkIncludeGroups.TabIndex = 4
        Me.chkIncludeGroups.Text = "Include Groups:"
        Me.tipGlobalSettings.SetToolTip(Me.chkIncludeGroups, "Include Groups from Scanner on New IDs")
        Me.chkIncludeGroups.UseVisualStyleBackColor = False
        '
        'chkCloseCallFix
        '
        Me.chkCloseCallFix.BackColor = System.Drawing.SystemColors.Control
        Me.chkCloseCallFix.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCloseCallFix.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCloseCallFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCloseCallFix.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCloseCallFix.Location = New System.Drawing.Point(264, 44)
        Me.chkCloseCallFix.Name = "chkCloseCallFix"
        Me.chkCloseCallFix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCloseCallFix.Size = New System.Drawing.Size(160, 20)
        Me.chkCloseCallFix.TabIndex = 3
        Me.chkCloseCallFix.Text = "Close Call Bug Fix"
        Me.tipGlobalSettings.SetToolTip(Me.chkCloseCallFix, "Enables Scanner Firmware Bug Fix (See Help)")
        Me.chkCloseCallFix.UseVisualStyleBackColor = False
        '
        'chkResumeOnLoad
        '
        Me.chkResumeOnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.chkResumeOnLoad.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResumeOnLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResumeOnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResumeOnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkResumeOnLoad.Location = New System.Drawing.Point(264, 20)
        Me.chkResumeOnLoad.Name = "chkResumeOnLoad"
        Me.chkResumeOnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResumeOnLoad.Size = New System.Drawing.Size(160, 20)
        Me.chkResumeOnLoad.TabIndex = 1
        Me.chkResumeOnLoad.Text = "Resume on System Load"
        Me.tipGlobalSettings.SetToolTip(Me.chkResumeOnLoad, "Enables Resume After System Load")
        Me.chkResumeOnLoad.UseVisualStyleBackColor = False
        '
        'chkAutoStart
        '
        Me.chkAutoStart.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoStart.Location = New System.Drawing.Point(31, 20)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoStart.Size = New System.Drawing.Size(105, 20)
        Me.chkAutoStart.TabIndex = 0
        Me.chkAutoStart.Text = "Auto Start:"
        Me.tipGlobalSettings.SetToolTip(Me.chkAutoStart, "Enables Tracking on Startup")
        Me.chkAutoStart.UseVisualStyleBackColor = False
        '
        'cboEDACS
        '
        Me.cboEDACS.BackColor = System.Drawing.SystemColors.Window
        Me.cboEDACS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEDACS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEDACS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEDACS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEDACS.Location = New System.Drawing.Point(123, 68)
        Me.cboEDACS.Name = "cboEDACS"
        Me.cboEDACS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEDACS.Size = New System.Drawing.Size(57, 21)
        Me.cboEDACS.TabIndex = 5
        Me.tipGlobalSettings.SetToolTip(Me.cboEDACS, "Set EDACS Display Format")
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(251, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Save Data Interval:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tipGlobalSettings.SetToolTip(Me.Label4, "Save Data Time in Minutes")
        '
        'chkFlowControl
        '
        Me.chkFlowControl.BackColor = System.Drawing.SystemColors.Control
        Me.chkFlowControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFlowControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFlowControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFlowControl.Location = New System.Drawing.Point(260, 44)
        Me.chkFlowControl.Name = "chkFlowControl"
        Me.chkFlowControl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkFlowControl.Size = New System.Drawing.Size(152, 20)
        Me.chkFlowControl.TabIndex = 74
        Me.chkFlowControl.Text = "Use Flow Control"
        Me.chkFlowControl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipGlobalSettings.SetToolTip(Me.chkFlowControl, "Enable DTR/RTS Flow Control")
        Me.chkFlowControl.UseVisualStyleBackColor = False
        '
        'chkReloadImage
        '
        Me.chkReloadImage.BackColor = System.Drawing.SystemColors.Control
        Me.chkReloadImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReloadImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReloadImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReloadImage.Location = New System.Drawing.Point(34, 74)
        Me.chkReloadImage.Name = "chkReloadImage"
        Me.chkReloadImage.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkReloadImage.Size = New System.Drawing.Size(132, 20)
        Me.chkReloadImage.TabIndex = 30
        Me.chkReloadImage.Text = "Reload GRE Image"
        Me.chkReloadImage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipGlobalSettings.SetToolTip(Me.chkReloadImage, "Reload GRE Image before Tracking")
        Me.chkReloadImage.UseVisualStyleBackColor = False
        '
        'cboRadio
        '
        Me.cboRadio.BackColor = System.Drawing.SystemColors.Window
        Me.cboRadio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRadio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRadio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRadio.Location = New System.Drawing.Point(75, 15)
        Me.cboRadio.Name = "cboRadio"
        Me.cboRadio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRadio.Size = New System.Drawing.Size(172, 21)
        Me.cboRadio.TabIndex = 29
        Me.tipGlobalSettings.SetToolTip(Me.cboRadio, "Serial Port")
        '
        'cboBaud
        '
        Me.cboBaud.BackColor = System.Drawing.SystemColors.Window
        Me.cboBaud.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaud.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBaud.Location = New System.Drawing.Point(351, 16)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBaud.Size = New System.Drawing.Size(61, 21)
        Me.cboBaud.TabIndex = 32
        Me.tipGlobalSettings.SetToolTip(Me.cboBaud, "Serial Port Baud Rate")
        '
        'cboPort
        '
        Me.cboPort.BackColor = System.Drawing.SystemColors.Window
        Me.cboPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPort.Location = New System.Drawing.Point(75, 44)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPort.Size = New System.Drawing.Size(61, 21)
        Me.cboPort.TabIndex = 31
        Me.tipGlobalSettings.SetToolTip(Me.cboPort, "Serial Port")
        '
        'txtSound2
        '
        Me.txtSound2.AcceptsReturn = True
        Me.txtSound2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSound2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSound2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSound2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSound2.Location = New System.Drawing.Point(80, 20)
        Me.txtSound2.MaxLength = 0
        Me.txtSound2.Name = "txtSound2"
        Me.txtSound2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSound2.Size = New System.Drawing.Size(344, 20)
        Me.txtSound2.TabIndex = 25
        Me.tipGlobalSettings.SetToolTip(Me.txtSound2, "Audio File for Priority Alerts")
        '
        'txtSound1
        '
        Me.txtSound1.AcceptsReturn = True
        Me.txtSound1.BackColor = System.Drawing.SystemColors.Window
        Me.txtSound1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSound1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSound1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSound1.Location = New System.Drawing.Point(80, 44)
        Me.txtSound1.MaxLength = 0
        Me.txtSound1.Name = "txtSound1"
        Me.txtSound1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSound1.Size = New System.Drawing.Size(344, 20)
        Me.txtSound1.TabIndex = 27
        Me.tipGlobalSettings.SetToolTip(Me.txtSound1, "Audio File for New ID Alerts")
        '
        'cmdRename
        '
        Me.cmdRename.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRename.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRename.Location = New System.Drawing.Point(404, 152)
        Me.cmdRename.Name = "cmdRename"
        Me.cmdRename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRename.Size = New System.Drawing.Size(57, 22)
        Me.cmdRename.TabIndex = 85
        Me.cmdRename.Text = "Rename"
        Me.tipGlobalSettings.SetToolTip(Me.cmdRename, "Rename System")
        Me.cmdRename.UseVisualStyleBackColor = False
        '
        'cmdDeleteSystem
        '
        Me.cmdDeleteSystem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteSystem.Location = New System.Drawing.Point(404, 182)
        Me.cmdDeleteSystem.Name = "cmdDeleteSystem"
        Me.cmdDeleteSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteSystem.Size = New System.Drawing.Size(57, 22)
        Me.cmdDeleteSystem.TabIndex = 83
        Me.cmdDeleteSystem.Text = "Delete"
        Me.tipGlobalSettings.SetToolTip(Me.cmdDeleteSystem, "Delete System")
        Me.cmdDeleteSystem.UseVisualStyleBackColor = False
        '
        'cmdResetCounts
        '
        Me.cmdResetCounts.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetCounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetCounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetCounts.Location = New System.Drawing.Point(404, 95)
        Me.cmdResetCounts.Name = "cmdResetCounts"
        Me.cmdResetCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetCounts.Size = New System.Drawing.Size(57, 37)
        Me.cmdResetCounts.TabIndex = 80
        Me.cmdResetCounts.Text = "Reset Counts"
        Me.tipGlobalSettings.SetToolTip(Me.cmdResetCounts, "Reset All Hit Counts")
        Me.cmdResetCounts.UseVisualStyleBackColor = False
        '
        'cboDataPath
        '
        Me.cboDataPath.BackColor = System.Drawing.SystemColors.Window
        Me.cboDataPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDataPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDataPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDataPath.Location = New System.Drawing.Point(80, 8)
        Me.cboDataPath.Name = "cboDataPath"
        Me.cboDataPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDataPath.Size = New System.Drawing.Size(252, 21)
        Me.cboDataPath.Sorted = True
        Me.cboDataPath.TabIndex = 76
        Me.tipGlobalSettings.SetToolTip(Me.cboDataPath, "Location of System Files")
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.BackgroundImage = CType(resources.GetObject("cmdBrowse.BackgroundImage"), System.Drawing.Image)
        Me.cmdBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(336, 8)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(21, 19)
        Me.cmdBrowse.TabIndex = 77
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipGlobalSettings.SetToolTip(Me.cmdBrowse, "Set Data Path")
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(404, 66)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(57, 22)
        Me.cmdClear.TabIndex = 79
        Me.cmdClear.Text = "Clear"
        Me.tipGlobalSettings.SetToolTip(Me.cmdClear, "Clear System")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(404, 36)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(57, 22)
        Me.cmdEdit.TabIndex = 78
        Me.cmdEdit.Text = "&Edit"
        Me.tipGlobalSettings.SetToolTip(Me.cmdEdit, "Edit System")
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'chkAllSystems
        '
        Me.chkAllSystems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllSystems.Location = New System.Drawing.Point(380, 8)
        Me.chkAllSystems.Name = "chkAllSystems"
        Me.chkAllSystems.Size = New System.Drawing.Size(84, 20)
        Me.chkAllSystems.TabIndex = 86
        Me.chkAllSystems.Text = "All Systems"
        Me.tipGlobalSettings.SetToolTip(Me.chkAllSystems, "Display All Systems in List")
        Me.chkAllSystems.UseVisualStyleBackColor = True
        '
        'cboSysControlRows
        '
        Me.cboSysControlRows.BackColor = System.Drawing.SystemColors.Window
        Me.cboSysControlRows.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSysControlRows.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSysControlRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSysControlRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSysControlRows.Location = New System.Drawing.Point(256, 12)
        Me.cboSysControlRows.Name = "cboSysControlRows"
        Me.cboSysControlRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSysControlRows.Size = New System.Drawing.Size(52, 21)
        Me.cboSysControlRows.TabIndex = 89
        Me.tipGlobalSettings.SetToolTip(Me.cboSysControlRows, "Maximum Number of System Control Rows")
        '
        'chkDisableCC
        '
        Me.chkDisableCC.BackColor = System.Drawing.SystemColors.Control
        Me.chkDisableCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisableCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisableCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDisableCC.Location = New System.Drawing.Point(260, 70)
        Me.chkDisableCC.Name = "chkDisableCC"
        Me.chkDisableCC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDisableCC.Size = New System.Drawing.Size(152, 20)
        Me.chkDisableCC.TabIndex = 75
        Me.chkDisableCC.Text = "Disable Control Channel"
        Me.chkDisableCC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipGlobalSettings.SetToolTip(Me.chkDisableCC, "Disable Control Channel Output (Uniden XT Only)")
        Me.chkDisableCC.UseVisualStyleBackColor = False
        Me.chkDisableCC.Visible = False
        '
        'txtRecordLevel
        '
        Me.txtRecordLevel.AcceptsReturn = True
        Me.txtRecordLevel.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecordLevel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecordLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecordLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecordLevel.Location = New System.Drawing.Point(196, 172)
        Me.txtRecordLevel.MaxLength = 0
        Me.txtRecordLevel.Name = "txtRecordLevel"
        Me.txtRecordLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecordLevel.Size = New System.Drawing.Size(35, 20)
        Me.txtRecordLevel.TabIndex = 23
        Me.txtRecordLevel.Text = "0"
        Me.tipGlobalSettings.SetToolTip(Me.txtRecordLevel, "Fixed Recording Volume Level")
        '
        'chkSingleAudio
        '
        Me.chkSingleAudio.BackColor = System.Drawing.SystemColors.Control
        Me.chkSingleAudio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSingleAudio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSingleAudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSingleAudio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSingleAudio.Location = New System.Drawing.Point(8, 148)
        Me.chkSingleAudio.Name = "chkSingleAudio"
        Me.chkSingleAudio.Size = New System.Drawing.Size(132, 20)
        Me.chkSingleAudio.TabIndex = 71
        Me.chkSingleAudio.Text = "Single Audio File:"
        Me.tipGlobalSettings.SetToolTip(Me.chkSingleAudio, "Record all audio in a single file for system.")
        Me.chkSingleAudio.UseVisualStyleBackColor = False
        '
        'chkAudioRollover
        '
        Me.chkAudioRollover.BackColor = System.Drawing.SystemColors.Control
        Me.chkAudioRollover.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAudioRollover.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAudioRollover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAudioRollover.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAudioRollover.Location = New System.Drawing.Point(212, 148)
        Me.chkAudioRollover.Name = "chkAudioRollover"
        Me.chkAudioRollover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAudioRollover.Size = New System.Drawing.Size(140, 20)
        Me.chkAudioRollover.TabIndex = 70
        Me.chkAudioRollover.Text = "Audio File Rollover:"
        Me.tipGlobalSettings.SetToolTip(Me.chkAudioRollover, "Record all audio in a single file for system.")
        Me.chkAudioRollover.UseVisualStyleBackColor = False
        '
        'cmdUseCurrent
        '
        Me.cmdUseCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUseCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUseCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUseCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUseCurrent.Location = New System.Drawing.Point(240, 172)
        Me.cmdUseCurrent.Name = "cmdUseCurrent"
        Me.cmdUseCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUseCurrent.Size = New System.Drawing.Size(85, 20)
        Me.cmdUseCurrent.TabIndex = 24
        Me.cmdUseCurrent.Text = "Get Current"
        Me.tipGlobalSettings.SetToolTip(Me.cmdUseCurrent, "Get current scanner volume level.")
        Me.cmdUseCurrent.UseVisualStyleBackColor = False
        '
        'chkRecordLevel
        '
        Me.chkRecordLevel.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecordLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRecordLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecordLevel.Location = New System.Drawing.Point(8, 172)
        Me.chkRecordLevel.Name = "chkRecordLevel"
        Me.chkRecordLevel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkRecordLevel.Size = New System.Drawing.Size(132, 20)
        Me.chkRecordLevel.TabIndex = 22
        Me.chkRecordLevel.Text = "Set Record Level"
        Me.chkRecordLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipGlobalSettings.SetToolTip(Me.chkRecordLevel, "Sets fixed recording volume level.")
        Me.chkRecordLevel.UseVisualStyleBackColor = False
        '
        'chkRecordOn
        '
        Me.chkRecordOn.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecordOn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRecordOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRecordOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecordOn.Location = New System.Drawing.Point(192, 20)
        Me.chkRecordOn.Name = "chkRecordOn"
        Me.chkRecordOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecordOn.Size = New System.Drawing.Size(125, 19)
        Me.chkRecordOn.TabIndex = 16
        Me.chkRecordOn.Text = "Recording Enabled:"
        Me.tipGlobalSettings.SetToolTip(Me.chkRecordOn, "Enables Recording")
        Me.chkRecordOn.UseVisualStyleBackColor = False
        '
        'chkLogOn
        '
        Me.chkLogOn.BackColor = System.Drawing.SystemColors.Control
        Me.chkLogOn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLogOn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLogOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLogOn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogOn.Location = New System.Drawing.Point(8, 20)
        Me.chkLogOn.Name = "chkLogOn"
        Me.chkLogOn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLogOn.Size = New System.Drawing.Size(116, 19)
        Me.chkLogOn.TabIndex = 15
        Me.chkLogOn.Text = "Logging Enabled:"
        Me.tipGlobalSettings.SetToolTip(Me.chkLogOn, "Enables File Logging")
        Me.chkLogOn.UseVisualStyleBackColor = False
        '
        'chkAlwaysOnTop
        '
        Me.chkAlwaysOnTop.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysOnTop.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysOnTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlwaysOnTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlwaysOnTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlwaysOnTop.Location = New System.Drawing.Point(12, 72)
        Me.chkAlwaysOnTop.Name = "chkAlwaysOnTop"
        Me.chkAlwaysOnTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlwaysOnTop.Size = New System.Drawing.Size(128, 20)
        Me.chkAlwaysOnTop.TabIndex = 10
        Me.chkAlwaysOnTop.Text = "Always on Top:"
        Me.tipGlobalSettings.SetToolTip(Me.chkAlwaysOnTop, "Keeps ID Tracker on top of other applications.")
        Me.chkAlwaysOnTop.UseVisualStyleBackColor = False
        '
        'cmdUnidentified
        '
        Me.cmdUnidentified.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnidentified.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUnidentified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnidentified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUnidentified.Location = New System.Drawing.Point(188, 44)
        Me.cmdUnidentified.Name = "cmdUnidentified"
        Me.cmdUnidentified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnidentified.Size = New System.Drawing.Size(76, 20)
        Me.cmdUnidentified.TabIndex = 8
        Me.cmdUnidentified.Text = "Unidentified"
        Me.tipGlobalSettings.SetToolTip(Me.cmdUnidentified, "Set Unidentified ID/Frequency Color")
        Me.cmdUnidentified.UseVisualStyleBackColor = False
        '
        'cmdDefaultColors
        '
        Me.cmdDefaultColors.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaultColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefaultColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefaultColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefaultColors.Location = New System.Drawing.Point(276, 44)
        Me.cmdDefaultColors.Name = "cmdDefaultColors"
        Me.cmdDefaultColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefaultColors.Size = New System.Drawing.Size(76, 20)
        Me.cmdDefaultColors.TabIndex = 9
        Me.cmdDefaultColors.Text = "Default"
        Me.tipGlobalSettings.SetToolTip(Me.cmdDefaultColors, "Set to Default Colors")
        Me.cmdDefaultColors.UseVisualStyleBackColor = False
        '
        'cboTitleBar
        '
        Me.cboTitleBar.BackColor = System.Drawing.SystemColors.Window
        Me.cboTitleBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTitleBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTitleBar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTitleBar.Location = New System.Drawing.Point(92, 156)
        Me.cboTitleBar.Name = "cboTitleBar"
        Me.cboTitleBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTitleBar.Size = New System.Drawing.Size(96, 21)
        Me.cboTitleBar.TabIndex = 13
        Me.tipGlobalSettings.SetToolTip(Me.cboTitleBar, "Title Bar Style")
        '
        'txtIDHoldTime
        '
        Me.txtIDHoldTime.AcceptsReturn = True
        Me.txtIDHoldTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtIDHoldTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIDHoldTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIDHoldTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIDHoldTime.Location = New System.Drawing.Point(124, 128)
        Me.txtIDHoldTime.MaxLength = 0
        Me.txtIDHoldTime.Name = "txtIDHoldTime"
        Me.txtIDHoldTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIDHoldTime.Size = New System.Drawing.Size(44, 20)
        Me.txtIDHoldTime.TabIndex = 12
        Me.txtIDHoldTime.Text = "10"
        Me.tipGlobalSettings.SetToolTip(Me.txtIDHoldTime, "Time in Seconds")
        '
        'cboListTime
        '
        Me.cboListTime.BackColor = System.Drawing.SystemColors.Window
        Me.cboListTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboListTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboListTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboListTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboListTime.Location = New System.Drawing.Point(308, 72)
        Me.cboListTime.Name = "cboListTime"
        Me.cboListTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboListTime.Size = New System.Drawing.Size(124, 21)
        Me.cboListTime.TabIndex = 67
        Me.tipGlobalSettings.SetToolTip(Me.cboListTime, "Time Format in ID List")
        '
        'cmdForeground
        '
        Me.cmdForeground.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForeground.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdForeground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForeground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdForeground.Location = New System.Drawing.Point(188, 20)
        Me.cmdForeground.Name = "cmdForeground"
        Me.cmdForeground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdForeground.Size = New System.Drawing.Size(76, 20)
        Me.cmdForeground.TabIndex = 71
        Me.cmdForeground.Text = "Foreground"
        Me.tipGlobalSettings.SetToolTip(Me.cmdForeground, "Set Foreground Color")
        Me.cmdForeground.UseVisualStyleBackColor = False
        '
        'cmdBackground
        '
        Me.cmdBackground.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBackground.Location = New System.Drawing.Point(276, 20)
        Me.cmdBackground.Name = "cmdBackground"
        Me.cmdBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBackground.Size = New System.Drawing.Size(76, 20)
        Me.cmdBackground.TabIndex = 72
        Me.cmdBackground.Text = "Background"
        Me.tipGlobalSettings.SetToolTip(Me.cmdBackground, "Set Background Color")
        Me.cmdBackground.UseVisualStyleBackColor = False
        '
        'chkMinimizeControls
        '
        Me.chkMinimizeControls.BackColor = System.Drawing.SystemColors.Control
        Me.chkMinimizeControls.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMinimizeControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMinimizeControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMinimizeControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMinimizeControls.Location = New System.Drawing.Point(12, 100)
        Me.chkMinimizeControls.Name = "chkMinimizeControls"
        Me.chkMinimizeControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMinimizeControls.Size = New System.Drawing.Size(128, 20)
        Me.chkMinimizeControls.TabIndex = 74
        Me.chkMinimizeControls.Text = "Minimize Controls:"
        Me.tipGlobalSettings.SetToolTip(Me.chkMinimizeControls, "Minimize Controls with Main Display")
        Me.chkMinimizeControls.UseVisualStyleBackColor = False
        '
        'cboIndicatorRows
        '
        Me.cboIndicatorRows.BackColor = System.Drawing.SystemColors.Window
        Me.cboIndicatorRows.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIndicatorRows.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndicatorRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndicatorRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIndicatorRows.Location = New System.Drawing.Point(328, 100)
        Me.cboIndicatorRows.Name = "cboIndicatorRows"
        Me.cboIndicatorRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIndicatorRows.Size = New System.Drawing.Size(52, 21)
        Me.cboIndicatorRows.TabIndex = 81
        Me.tipGlobalSettings.SetToolTip(Me.cboIndicatorRows, "Maximum Number of System Indicator Rows")
        '
        'chkTranslateUIDs
        '
        Me.chkTranslateUIDs.CheckAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkTranslateUIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTranslateUIDs.Location = New System.Drawing.Point(208, 128)
        Me.chkTranslateUIDs.Name = "chkTranslateUIDs"
        Me.chkTranslateUIDs.Size = New System.Drawing.Size(132, 20)
        Me.chkTranslateUIDs.TabIndex = 83
        Me.chkTranslateUIDs.Text = "Translate Unit IDs"
        Me.tipGlobalSettings.SetToolTip(Me.chkTranslateUIDs, "Translate Known Unit IDs")
        Me.chkTranslateUIDs.UseVisualStyleBackColor = True
        '
        'chkTitleBarHold
        '
        Me.chkTitleBarHold.BackColor = System.Drawing.SystemColors.Control
        Me.chkTitleBarHold.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTitleBarHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTitleBarHold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTitleBarHold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTitleBarHold.Location = New System.Drawing.Point(208, 156)
        Me.chkTitleBarHold.Name = "chkTitleBarHold"
        Me.chkTitleBarHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTitleBarHold.Size = New System.Drawing.Size(132, 20)
        Me.chkTitleBarHold.TabIndex = 85
        Me.chkTitleBarHold.Text = "Title Bar Hold:"
        Me.tipGlobalSettings.SetToolTip(Me.chkTitleBarHold, "Keeps ID Tracker on top of other applications.")
        Me.chkTitleBarHold.UseVisualStyleBackColor = False
        '
        'lblAudioPath
        '
        Me.lblAudioPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioPath.Location = New System.Drawing.Point(76, 71)
        Me.lblAudioPath.Name = "lblAudioPath"
        Me.lblAudioPath.Size = New System.Drawing.Size(371, 28)
        Me.lblAudioPath.TabIndex = 4
        Me.tipGlobalSettings.SetToolTip(Me.lblAudioPath, "Double-Click to View")
        '
        'lblIniFile
        '
        Me.lblIniFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIniFile.Location = New System.Drawing.Point(76, 16)
        Me.lblIniFile.Name = "lblIniFile"
        Me.lblIniFile.Size = New System.Drawing.Size(371, 28)
        Me.lblIniFile.TabIndex = 2
        Me.tipGlobalSettings.SetToolTip(Me.lblIniFile, "Double-Click to View")
        '
        'lblDataPath
        '
        Me.lblDataPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataPath.Location = New System.Drawing.Point(76, 43)
        Me.lblDataPath.Name = "lblDataPath"
        Me.lblDataPath.Size = New System.Drawing.Size(371, 28)
        Me.lblDataPath.TabIndex = 3
        Me.tipGlobalSettings.SetToolTip(Me.lblDataPath, "Double-Click to View")
        '
        'cmdBrowseSound2
        '
        Me.cmdBrowseSound2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseSound2.BackgroundImage = CType(resources.GetObject("cmdBrowseSound2.BackgroundImage"), System.Drawing.Image)
        Me.cmdBrowseSound2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBrowseSound2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseSound2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseSound2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseSound2.Location = New System.Drawing.Point(430, 20)
        Me.cmdBrowseSound2.Name = "cmdBrowseSound2"
        Me.cmdBrowseSound2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseSound2.Size = New System.Drawing.Size(20, 20)
        Me.cmdBrowseSound2.TabIndex = 26
        Me.cmdBrowseSound2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipGlobalSettings.SetToolTip(Me.cmdBrowseSound2, "Select Sound File")
        Me.cmdBrowseSound2.UseVisualStyleBackColor = False
        '
        'cmdBrowseSound1
        '
        Me.cmdBrowseSound1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseSound1.BackgroundImage = CType(resources.GetObject("cmdBrowseSound1.BackgroundImage"), System.Drawing.Image)
        Me.cmdBrowseSound1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBrowseSound1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseSound1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseSound1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseSound1.Location = New System.Drawing.Point(430, 44)
        Me.cmdBrowseSound1.Name = "cmdBrowseSound1"
        Me.cmdBrowseSound1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseSound1.Size = New System.Drawing.Size(20, 20)
        Me.cmdBrowseSound1.TabIndex = 28
        Me.cmdBrowseSound1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipGlobalSettings.SetToolTip(Me.cmdBrowseSound1, "Select Sound File")
        Me.cmdBrowseSound1.UseVisualStyleBackColor = False
        '
        'grdSystems
        '
        Me.grdSystems.AllowUserToAddRows = False
        Me.grdSystems.AllowUserToDeleteRows = False
        Me.grdSystems.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSystems.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSystems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSystems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSystem, Me.colIDCount, Me.colSystemType, Me.chkSelect})
        Me.grdSystems.ContextMenuStrip = Me.cmsSystems
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSystems.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdSystems.Location = New System.Drawing.Point(12, 36)
        Me.grdSystems.Name = "grdSystems"
        Me.grdSystems.RowHeadersVisible = False
        Me.grdSystems.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSystems.RowTemplate.Height = 18
        Me.grdSystems.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSystems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSystems.ShowCellToolTips = False
        Me.grdSystems.Size = New System.Drawing.Size(384, 364)
        Me.grdSystems.TabIndex = 84
        Me.tipGlobalSettings.SetToolTip(Me.grdSystems, "Right-Click for Options")
        '
        'colSystem
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSystem.DefaultCellStyle = DataGridViewCellStyle2
        Me.colSystem.HeaderText = "System"
        Me.colSystem.MinimumWidth = 50
        Me.colSystem.Name = "colSystem"
        Me.colSystem.ReadOnly = True
        Me.colSystem.Width = 175
        '
        'colIDCount
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colIDCount.DefaultCellStyle = DataGridViewCellStyle3
        Me.colIDCount.HeaderText = "IDs"
        Me.colIDCount.Name = "colIDCount"
        Me.colIDCount.ReadOnly = True
        Me.colIDCount.Width = 50
        '
        'colSystemType
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSystemType.DefaultCellStyle = DataGridViewCellStyle4
        Me.colSystemType.HeaderText = "System Type"
        Me.colSystemType.Name = "colSystemType"
        Me.colSystemType.ReadOnly = True
        '
        'chkSelect
        '
        Me.chkSelect.FalseValue = "False"
        Me.chkSelect.HeaderText = "Select"
        Me.chkSelect.IndeterminateValue = "True"
        Me.chkSelect.MinimumWidth = 10
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chkSelect.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chkSelect.TrueValue = "True"
        Me.chkSelect.Width = 40
        '
        'cmsSystems
        '
        Me.cmsSystems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopySystems, Me.ToolStripMenuItem1, Me.CancelToolStripMenuItem})
        Me.cmsSystems.Name = "cmsSystems"
        Me.cmsSystems.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopySystems
        '
        Me.mnuCopySystems.Name = "mnuCopySystems"
        Me.mnuCopySystems.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopySystems.Text = "Copy List"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'grdKeyMap
        '
        Me.grdKeyMap.AllowUserToAddRows = False
        Me.grdKeyMap.AllowUserToDeleteRows = False
        Me.grdKeyMap.AllowUserToResizeColumns = False
        Me.grdKeyMap.AllowUserToResizeRows = False
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdKeyMap.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKeyMap.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdKeyMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdKeyMap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colKey, Me.colUser, Me.colTitle})
        Me.grdKeyMap.ContextMenuStrip = Me.cmsKeyMap
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdKeyMap.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdKeyMap.Location = New System.Drawing.Point(8, 36)
        Me.grdKeyMap.Name = "grdKeyMap"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKeyMap.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdKeyMap.RowHeadersVisible = False
        Me.grdKeyMap.RowTemplate.Height = 20
        Me.grdKeyMap.ShowCellToolTips = False
        Me.grdKeyMap.Size = New System.Drawing.Size(300, 352)
        Me.grdKeyMap.TabIndex = 87
        Me.tipGlobalSettings.SetToolTip(Me.grdKeyMap, "Right-Click for Options")
        '
        'colKey
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colKey.DefaultCellStyle = DataGridViewCellStyle5
        Me.colKey.HeaderText = "Key"
        Me.colKey.Name = "colKey"
        Me.colKey.ReadOnly = True
        Me.colKey.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colKey.ToolTipText = "Scanner Key"
        Me.colKey.Width = 40
        '
        'colUser
        '
        Me.colUser.FalseValue = "0"
        Me.colUser.HeaderText = "User"
        Me.colUser.IndeterminateValue = "2"
        Me.colUser.MinimumWidth = 20
        Me.colUser.Name = "colUser"
        Me.colUser.ToolTipText = "User Defined Title"
        Me.colUser.TrueValue = "1"
        Me.colUser.Width = 40
        '
        'colTitle
        '
        Me.colTitle.HeaderText = "Title"
        Me.colTitle.Name = "colTitle"
        Me.colTitle.Width = 200
        '
        'cmsKeyMap
        '
        Me.cmsKeyMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyKeyMap, Me.ToolStripMenuItem2, Me.CancelToolStripMenuItem1})
        Me.cmsKeyMap.Name = "cmsKeyMap"
        Me.cmsKeyMap.Size = New System.Drawing.Size(153, 76)
        '
        'mnuCopyKeyMap
        '
        Me.mnuCopyKeyMap.Name = "mnuCopyKeyMap"
        Me.mnuCopyKeyMap.Size = New System.Drawing.Size(152, 22)
        Me.mnuCopyKeyMap.Text = "Copy List"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'CancelToolStripMenuItem1
        '
        Me.CancelToolStripMenuItem1.Name = "CancelToolStripMenuItem1"
        Me.CancelToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.CancelToolStripMenuItem1.Text = "Cancel"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(412, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 22)
        Me.cmdCancel.TabIndex = 39
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(340, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(61, 22)
        Me.cmdSave.TabIndex = 38
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'tbcSettings
        '
        Me.tbcSettings.Controls.Add(Me.tabProgram)
        Me.tbcSettings.Controls.Add(Me.tabDisplay)
        Me.tbcSettings.Controls.Add(Me.tabLogRecord)
        Me.tbcSettings.Controls.Add(Me.tabSystems)
        Me.tbcSettings.Controls.Add(Me.tabSysControl)
        Me.tbcSettings.Controls.Add(Me.tabBankMapping)
        Me.tbcSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbcSettings.Location = New System.Drawing.Point(4, 32)
        Me.tbcSettings.Name = "tbcSettings"
        Me.tbcSettings.SelectedIndex = 0
        Me.tbcSettings.Size = New System.Drawing.Size(476, 436)
        Me.tbcSettings.TabIndex = 56
        '
        'tabProgram
        '
        Me.tabProgram.Controls.Add(Me.GroupBox1)
        Me.tabProgram.Controls.Add(Me.fraSounds)
        Me.tabProgram.Controls.Add(Me.fraScanner)
        Me.tabProgram.Controls.Add(Me.fraProgram)
        Me.tabProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProgram.Location = New System.Drawing.Point(4, 22)
        Me.tabProgram.Name = "tabProgram"
        Me.tabProgram.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProgram.Size = New System.Drawing.Size(468, 410)
        Me.tabProgram.TabIndex = 0
        Me.tabProgram.Text = "Program"
        Me.tabProgram.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.lblAudioPath)
        Me.GroupBox1.Controls.Add(Me.lblDataPath)
        Me.GroupBox1.Controls.Add(Me.lblIniFile)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 104)
        Me.GroupBox1.TabIndex = 57
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Paths"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(7, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(62, 13)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Audio Path:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(7, 43)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Data Path:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Settings File:"
        '
        'fraSounds
        '
        Me.fraSounds.BackColor = System.Drawing.SystemColors.Control
        Me.fraSounds.Controls.Add(Me.cmdBrowseSound2)
        Me.fraSounds.Controls.Add(Me.cmdBrowseSound1)
        Me.fraSounds.Controls.Add(Me.txtSound2)
        Me.fraSounds.Controls.Add(Me.txtSound1)
        Me.fraSounds.Controls.Add(Me.Label11)
        Me.fraSounds.Controls.Add(Me.Label10)
        Me.fraSounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSounds.Location = New System.Drawing.Point(4, 324)
        Me.fraSounds.Name = "fraSounds"
        Me.fraSounds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSounds.Size = New System.Drawing.Size(456, 72)
        Me.fraSounds.TabIndex = 56
        Me.fraSounds.TabStop = False
        Me.fraSounds.Text = "Sounds"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(72, 20)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "Priority  Alert:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(72, 20)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "New ID Alert:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraScanner
        '
        Me.fraScanner.BackColor = System.Drawing.SystemColors.Control
        Me.fraScanner.Controls.Add(Me.chkDisableCC)
        Me.fraScanner.Controls.Add(Me.chkFlowControl)
        Me.fraScanner.Controls.Add(Me.chkReloadImage)
        Me.fraScanner.Controls.Add(Me.cboRadio)
        Me.fraScanner.Controls.Add(Me.cboBaud)
        Me.fraScanner.Controls.Add(Me.cboPort)
        Me.fraScanner.Controls.Add(Me.Label22)
        Me.fraScanner.Controls.Add(Me.Label3)
        Me.fraScanner.Controls.Add(Me.Label2)
        Me.fraScanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraScanner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraScanner.Location = New System.Drawing.Point(4, 116)
        Me.fraScanner.Name = "fraScanner"
        Me.fraScanner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraScanner.Size = New System.Drawing.Size(456, 100)
        Me.fraScanner.TabIndex = 48
        Me.fraScanner.TabStop = False
        Me.fraScanner.Text = "Scanner"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(39, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(32, 20)
        Me.Label22.TabIndex = 69
        Me.Label22.Text = "Type:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(283, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "Baud Rate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(39, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Port:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraProgram
        '
        Me.fraProgram.BackColor = System.Drawing.SystemColors.Control
        Me.fraProgram.Controls.Add(Me.Label23)
        Me.fraProgram.Controls.Add(Me.chkIncludeGroups)
        Me.fraProgram.Controls.Add(Me.chkCloseCallFix)
        Me.fraProgram.Controls.Add(Me.chkResumeOnLoad)
        Me.fraProgram.Controls.Add(Me.chkAutoStart)
        Me.fraProgram.Controls.Add(Me.txtSaveDataInterval)
        Me.fraProgram.Controls.Add(Me.cboEDACS)
        Me.fraProgram.Controls.Add(Me.Label4)
        Me.fraProgram.Controls.Add(Me.Label12)
        Me.fraProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraProgram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraProgram.Location = New System.Drawing.Point(4, 222)
        Me.fraProgram.Name = "fraProgram"
        Me.fraProgram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraProgram.Size = New System.Drawing.Size(456, 96)
        Me.fraProgram.TabIndex = 47
        Me.fraProgram.TabStop = False
        Me.fraProgram.Text = "Program"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(395, 68)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(24, 20)
        Me.Label23.TabIndex = 64
        Me.Label23.Text = "min"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSaveDataInterval
        '
        Me.txtSaveDataInterval.AcceptsReturn = True
        Me.txtSaveDataInterval.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaveDataInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaveDataInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaveDataInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSaveDataInterval.Location = New System.Drawing.Point(355, 68)
        Me.txtSaveDataInterval.MaxLength = 0
        Me.txtSaveDataInterval.Name = "txtSaveDataInterval"
        Me.txtSaveDataInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaveDataInterval.Size = New System.Drawing.Size(32, 20)
        Me.txtSaveDataInterval.TabIndex = 6
        Me.txtSaveDataInterval.Text = "8000"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(31, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(87, 20)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "EDACS Format:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDisplay
        '
        Me.tabDisplay.Controls.Add(Me.fraDisplay)
        Me.tabDisplay.Location = New System.Drawing.Point(4, 22)
        Me.tabDisplay.Name = "tabDisplay"
        Me.tabDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDisplay.Size = New System.Drawing.Size(468, 410)
        Me.tabDisplay.TabIndex = 1
        Me.tabDisplay.Text = "Display"
        Me.tabDisplay.UseVisualStyleBackColor = True
        '
        'fraDisplay
        '
        Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.fraDisplay.Controls.Add(Me.chkTitleBarHold)
        Me.fraDisplay.Controls.Add(Me.fraUserFormat)
        Me.fraDisplay.Controls.Add(Me.chkTranslateUIDs)
        Me.fraDisplay.Controls.Add(Me.cboIndicatorRows)
        Me.fraDisplay.Controls.Add(Me.Label16)
        Me.fraDisplay.Controls.Add(Me.chkMinimizeControls)
        Me.fraDisplay.Controls.Add(Me.txtUnidentified)
        Me.fraDisplay.Controls.Add(Me.cmdBackground)
        Me.fraDisplay.Controls.Add(Me.cmdForeground)
        Me.fraDisplay.Controls.Add(Me.txtColorSample)
        Me.fraDisplay.Controls.Add(Me.Label20)
        Me.fraDisplay.Controls.Add(Me.cboListTime)
        Me.fraDisplay.Controls.Add(Me.Label21)
        Me.fraDisplay.Controls.Add(Me.txtIDHoldTime)
        Me.fraDisplay.Controls.Add(Me.cboTitleBar)
        Me.fraDisplay.Controls.Add(Me.cmdDefaultColors)
        Me.fraDisplay.Controls.Add(Me.cmdUnidentified)
        Me.fraDisplay.Controls.Add(Me.chkAlwaysOnTop)
        Me.fraDisplay.Controls.Add(Me.Label19)
        Me.fraDisplay.Controls.Add(Me.Label15)
        Me.fraDisplay.Controls.Add(Me.Label6)
        Me.fraDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDisplay.Location = New System.Drawing.Point(12, 24)
        Me.fraDisplay.Name = "fraDisplay"
        Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDisplay.Size = New System.Drawing.Size(444, 340)
        Me.fraDisplay.TabIndex = 50
        Me.fraDisplay.TabStop = False
        '
        'fraUserFormat
        '
        Me.fraUserFormat.Controls.Add(Me.lstTitleBarFormat)
        Me.fraUserFormat.Controls.Add(Me.lstFormatItems)
        Me.fraUserFormat.Controls.Add(Me.cmdFormatDown)
        Me.fraUserFormat.Controls.Add(Me.cmdFormatUp)
        Me.fraUserFormat.Controls.Add(Me.cmdFormatRight)
        Me.fraUserFormat.Controls.Add(Me.cmdFormatLeft)
        Me.fraUserFormat.Location = New System.Drawing.Point(24, 192)
        Me.fraUserFormat.Name = "fraUserFormat"
        Me.fraUserFormat.Size = New System.Drawing.Size(384, 136)
        Me.fraUserFormat.TabIndex = 84
        Me.fraUserFormat.TabStop = False
        Me.fraUserFormat.Text = "Title Bar Format"
        '
        'lstTitleBarFormat
        '
        Me.lstTitleBarFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTitleBarFormat.FormattingEnabled = True
        Me.lstTitleBarFormat.Location = New System.Drawing.Point(8, 20)
        Me.lstTitleBarFormat.Name = "lstTitleBarFormat"
        Me.lstTitleBarFormat.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTitleBarFormat.Size = New System.Drawing.Size(160, 108)
        Me.lstTitleBarFormat.TabIndex = 5
        '
        'lstFormatItems
        '
        Me.lstFormatItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFormatItems.FormattingEnabled = True
        Me.lstFormatItems.Location = New System.Drawing.Point(216, 20)
        Me.lstFormatItems.Name = "lstFormatItems"
        Me.lstFormatItems.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFormatItems.Size = New System.Drawing.Size(160, 108)
        Me.lstFormatItems.TabIndex = 4
        '
        'cmdFormatDown
        '
        Me.cmdFormatDown.BackgroundImage = CType(resources.GetObject("cmdFormatDown.BackgroundImage"), System.Drawing.Image)
        Me.cmdFormatDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdFormatDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFormatDown.Location = New System.Drawing.Point(180, 104)
        Me.cmdFormatDown.Name = "cmdFormatDown"
        Me.cmdFormatDown.Size = New System.Drawing.Size(24, 24)
        Me.cmdFormatDown.TabIndex = 3
        Me.cmdFormatDown.UseVisualStyleBackColor = True
        '
        'cmdFormatUp
        '
        Me.cmdFormatUp.BackgroundImage = CType(resources.GetObject("cmdFormatUp.BackgroundImage"), System.Drawing.Image)
        Me.cmdFormatUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdFormatUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFormatUp.Location = New System.Drawing.Point(180, 76)
        Me.cmdFormatUp.Name = "cmdFormatUp"
        Me.cmdFormatUp.Size = New System.Drawing.Size(24, 24)
        Me.cmdFormatUp.TabIndex = 2
        Me.cmdFormatUp.UseVisualStyleBackColor = True
        '
        'cmdFormatRight
        '
        Me.cmdFormatRight.BackgroundImage = CType(resources.GetObject("cmdFormatRight.BackgroundImage"), System.Drawing.Image)
        Me.cmdFormatRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdFormatRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFormatRight.Location = New System.Drawing.Point(180, 48)
        Me.cmdFormatRight.Name = "cmdFormatRight"
        Me.cmdFormatRight.Size = New System.Drawing.Size(24, 24)
        Me.cmdFormatRight.TabIndex = 1
        Me.cmdFormatRight.UseVisualStyleBackColor = True
        '
        'cmdFormatLeft
        '
        Me.cmdFormatLeft.BackgroundImage = CType(resources.GetObject("cmdFormatLeft.BackgroundImage"), System.Drawing.Image)
        Me.cmdFormatLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdFormatLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFormatLeft.Location = New System.Drawing.Point(180, 20)
        Me.cmdFormatLeft.Name = "cmdFormatLeft"
        Me.cmdFormatLeft.Size = New System.Drawing.Size(24, 24)
        Me.cmdFormatLeft.TabIndex = 0
        Me.cmdFormatLeft.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(208, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(124, 20)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "System Indicator Rows:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnidentified
        '
        Me.txtUnidentified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnidentified.Location = New System.Drawing.Point(88, 44)
        Me.txtUnidentified.Name = "txtUnidentified"
        Me.txtUnidentified.ReadOnly = True
        Me.txtUnidentified.Size = New System.Drawing.Size(84, 20)
        Me.txtUnidentified.TabIndex = 73
        Me.txtUnidentified.Text = "ID Tracker III"
        Me.txtUnidentified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtColorSample
        '
        Me.txtColorSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColorSample.Location = New System.Drawing.Point(88, 20)
        Me.txtColorSample.Name = "txtColorSample"
        Me.txtColorSample.ReadOnly = True
        Me.txtColorSample.Size = New System.Drawing.Size(84, 20)
        Me.txtColorSample.TabIndex = 70
        Me.txtColorSample.Text = "ID Tracker III"
        Me.txtColorSample.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 20)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "Form Colors:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(208, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(96, 20)
        Me.Label21.TabIndex = 68
        Me.Label21.Text = "List Time Format:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(12, 128)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(112, 20)
        Me.Label19.TabIndex = 65
        Me.Label19.Text = "ID Hold Time (secs):"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(12, 156)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(80, 20)
        Me.Label15.TabIndex = 60
        Me.Label15.Text = "Title Bar Style:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(12, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(72, 20)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Unidentified:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabLogRecord
        '
        Me.tabLogRecord.Controls.Add(Me.fraLogging)
        Me.tabLogRecord.Location = New System.Drawing.Point(4, 22)
        Me.tabLogRecord.Name = "tabLogRecord"
        Me.tabLogRecord.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLogRecord.Size = New System.Drawing.Size(468, 410)
        Me.tabLogRecord.TabIndex = 5
        Me.tabLogRecord.Text = "Logging/Recording"
        Me.tabLogRecord.UseVisualStyleBackColor = True
        '
        'fraLogging
        '
        Me.fraLogging.BackColor = System.Drawing.SystemColors.Control
        Me.fraLogging.Controls.Add(Me.txtRecordLevel)
        Me.fraLogging.Controls.Add(Me.chkSingleAudio)
        Me.fraLogging.Controls.Add(Me.chkAudioRollover)
        Me.fraLogging.Controls.Add(Me.cmdUseCurrent)
        Me.fraLogging.Controls.Add(Me.chkRecordLevel)
        Me.fraLogging.Controls.Add(Me.txtMaxRecordTime)
        Me.fraLogging.Controls.Add(Me.cboPlayback)
        Me.fraLogging.Controls.Add(Me.cboRecord)
        Me.fraLogging.Controls.Add(Me.txtPlaybackTimer)
        Me.fraLogging.Controls.Add(Me.cboSampleRate)
        Me.fraLogging.Controls.Add(Me.chkRecordOn)
        Me.fraLogging.Controls.Add(Me.chkLogOn)
        Me.fraLogging.Controls.Add(Me.lblRecordLevel)
        Me.fraLogging.Controls.Add(Me.Label18)
        Me.fraLogging.Controls.Add(Me.Label17)
        Me.fraLogging.Controls.Add(Me.Label14)
        Me.fraLogging.Controls.Add(Me.Label13)
        Me.fraLogging.Controls.Add(Me.Label9)
        Me.fraLogging.Controls.Add(Me.Label8)
        Me.fraLogging.Controls.Add(Me.Label7)
        Me.fraLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLogging.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLogging.Location = New System.Drawing.Point(28, 20)
        Me.fraLogging.Name = "fraLogging"
        Me.fraLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLogging.Size = New System.Drawing.Size(412, 204)
        Me.fraLogging.TabIndex = 50
        Me.fraLogging.TabStop = False
        '
        'txtMaxRecordTime
        '
        Me.txtMaxRecordTime.AcceptsReturn = True
        Me.txtMaxRecordTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxRecordTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxRecordTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxRecordTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxRecordTime.Location = New System.Drawing.Point(340, 124)
        Me.txtMaxRecordTime.MaxLength = 0
        Me.txtMaxRecordTime.Name = "txtMaxRecordTime"
        Me.txtMaxRecordTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxRecordTime.Size = New System.Drawing.Size(32, 20)
        Me.txtMaxRecordTime.TabIndex = 21
        Me.txtMaxRecordTime.Text = "100"
        '
        'cboPlayback
        '
        Me.cboPlayback.BackColor = System.Drawing.SystemColors.Window
        Me.cboPlayback.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPlayback.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlayback.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPlayback.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPlayback.Location = New System.Drawing.Point(104, 96)
        Me.cboPlayback.Name = "cboPlayback"
        Me.cboPlayback.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPlayback.Size = New System.Drawing.Size(296, 21)
        Me.cboPlayback.TabIndex = 19
        '
        'cboRecord
        '
        Me.cboRecord.BackColor = System.Drawing.SystemColors.Window
        Me.cboRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRecord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRecord.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRecord.Location = New System.Drawing.Point(104, 72)
        Me.cboRecord.Name = "cboRecord"
        Me.cboRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRecord.Size = New System.Drawing.Size(296, 21)
        Me.cboRecord.TabIndex = 18
        '
        'txtPlaybackTimer
        '
        Me.txtPlaybackTimer.AcceptsReturn = True
        Me.txtPlaybackTimer.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlaybackTimer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlaybackTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaybackTimer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlaybackTimer.Location = New System.Drawing.Point(104, 124)
        Me.txtPlaybackTimer.MaxLength = 0
        Me.txtPlaybackTimer.Name = "txtPlaybackTimer"
        Me.txtPlaybackTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlaybackTimer.Size = New System.Drawing.Size(35, 20)
        Me.txtPlaybackTimer.TabIndex = 20
        Me.txtPlaybackTimer.Text = "1000"
        '
        'cboSampleRate
        '
        Me.cboSampleRate.BackColor = System.Drawing.SystemColors.Window
        Me.cboSampleRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSampleRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSampleRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSampleRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSampleRate.Location = New System.Drawing.Point(104, 44)
        Me.cboSampleRate.Name = "cboSampleRate"
        Me.cboSampleRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSampleRate.Size = New System.Drawing.Size(213, 21)
        Me.cboSampleRate.TabIndex = 17
        '
        'lblRecordLevel
        '
        Me.lblRecordLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecordLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecordLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecordLevel.Location = New System.Drawing.Point(144, 172)
        Me.lblRecordLevel.Name = "lblRecordLevel"
        Me.lblRecordLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordLevel.Size = New System.Drawing.Size(49, 19)
        Me.lblRecordLevel.TabIndex = 68
        Me.lblRecordLevel.Text = "Setting:"
        Me.lblRecordLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(212, 124)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(128, 20)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "Maximum Record Time:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(372, 124)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(24, 20)
        Me.Label17.TabIndex = 63
        Me.Label17.Text = "min"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 96)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(92, 20)
        Me.Label14.TabIndex = 59
        Me.Label14.Text = "Playback Device:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(88, 20)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "Record Device:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(140, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(21, 15)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "ms"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Playback Timer:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(77, 20)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Sample Rate:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSystems
        '
        Me.tabSystems.Controls.Add(Me.chkAllSystems)
        Me.tabSystems.Controls.Add(Me.cmdRename)
        Me.tabSystems.Controls.Add(Me.grdSystems)
        Me.tabSystems.Controls.Add(Me.cmdDeleteSystem)
        Me.tabSystems.Controls.Add(Me.cmdResetCounts)
        Me.tabSystems.Controls.Add(Me.cboDataPath)
        Me.tabSystems.Controls.Add(Me.cmdBrowse)
        Me.tabSystems.Controls.Add(Me.cmdClear)
        Me.tabSystems.Controls.Add(Me.cmdEdit)
        Me.tabSystems.Controls.Add(Me.Label1)
        Me.tabSystems.Location = New System.Drawing.Point(4, 22)
        Me.tabSystems.Name = "tabSystems"
        Me.tabSystems.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSystems.Size = New System.Drawing.Size(468, 410)
        Me.tabSystems.TabIndex = 2
        Me.tabSystems.Text = "Systems"
        Me.tabSystems.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Data Path:"
        '
        'tabSysControl
        '
        Me.tabSysControl.Controls.Add(Me.fraSystemControl)
        Me.tabSysControl.Location = New System.Drawing.Point(4, 22)
        Me.tabSysControl.Name = "tabSysControl"
        Me.tabSysControl.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSysControl.Size = New System.Drawing.Size(468, 410)
        Me.tabSysControl.TabIndex = 3
        Me.tabSysControl.Text = "System Control"
        Me.tabSysControl.UseVisualStyleBackColor = True
        '
        'fraSystemControl
        '
        Me.fraSystemControl.Controls.Add(Me.cboSysControlRows)
        Me.fraSystemControl.Controls.Add(Me.Label24)
        Me.fraSystemControl.Controls.Add(Me.Label25)
        Me.fraSystemControl.Controls.Add(Me.grdKeyMap)
        Me.fraSystemControl.Location = New System.Drawing.Point(74, 4)
        Me.fraSystemControl.Name = "fraSystemControl"
        Me.fraSystemControl.Size = New System.Drawing.Size(320, 396)
        Me.fraSystemControl.TabIndex = 87
        Me.fraSystemControl.TabStop = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(172, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 90
        Me.Label24.Text = "Display Rows:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(12, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(122, 16)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "System Control Titles"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabBankMapping
        '
        Me.tabBankMapping.Controls.Add(Me.fraBankMapping)
        Me.tabBankMapping.Location = New System.Drawing.Point(4, 22)
        Me.tabBankMapping.Name = "tabBankMapping"
        Me.tabBankMapping.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBankMapping.Size = New System.Drawing.Size(468, 410)
        Me.tabBankMapping.TabIndex = 4
        Me.tabBankMapping.Text = "Bank Mapping"
        Me.tabBankMapping.UseVisualStyleBackColor = True
        '
        'fraBankMapping
        '
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank10)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank9)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank8)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank7)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank6)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank5)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank4)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank3)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank2)
        Me.fraBankMapping.Controls.Add(Me.cmdSetBank1)
        Me.fraBankMapping.Controls.Add(Me.cboSystem10)
        Me.fraBankMapping.Controls.Add(Me.cboSystem9)
        Me.fraBankMapping.Controls.Add(Me.cboSystem8)
        Me.fraBankMapping.Controls.Add(Me.cboSystem7)
        Me.fraBankMapping.Controls.Add(Me.cboSystem6)
        Me.fraBankMapping.Controls.Add(Me.cboSystem5)
        Me.fraBankMapping.Controls.Add(Me.cboSystem4)
        Me.fraBankMapping.Controls.Add(Me.cboSystem3)
        Me.fraBankMapping.Controls.Add(Me.cboSystem2)
        Me.fraBankMapping.Controls.Add(Me.cboSystem1)
        Me.fraBankMapping.Controls.Add(Me.Label26)
        Me.fraBankMapping.Controls.Add(Me.Label27)
        Me.fraBankMapping.Controls.Add(Me.Label28)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag10)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_9)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag9)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_8)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag8)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_7)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag7)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_6)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag6)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_5)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag5)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_4)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag4)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_3)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag3)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_2)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag2)
        Me.fraBankMapping.Controls.Add(Me._lblBankNo_1)
        Me.fraBankMapping.Controls.Add(Me.lblBankTag1)
        Me.fraBankMapping.Controls.Add(Me.lblBankNo1)
        Me.fraBankMapping.Location = New System.Drawing.Point(34, 24)
        Me.fraBankMapping.Name = "fraBankMapping"
        Me.fraBankMapping.Size = New System.Drawing.Size(400, 284)
        Me.fraBankMapping.TabIndex = 88
        Me.fraBankMapping.TabStop = False
        '
        'cmdSetBank10
        '
        Me.cmdSetBank10.BackgroundImage = CType(resources.GetObject("cmdSetBank10.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank10.Location = New System.Drawing.Point(148, 252)
        Me.cmdSetBank10.Name = "cmdSetBank10"
        Me.cmdSetBank10.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank10.TabIndex = 87
        Me.cmdSetBank10.UseVisualStyleBackColor = True
        '
        'cmdSetBank9
        '
        Me.cmdSetBank9.BackgroundImage = CType(resources.GetObject("cmdSetBank9.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank9.Location = New System.Drawing.Point(148, 228)
        Me.cmdSetBank9.Name = "cmdSetBank9"
        Me.cmdSetBank9.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank9.TabIndex = 86
        Me.cmdSetBank9.UseVisualStyleBackColor = True
        '
        'cmdSetBank8
        '
        Me.cmdSetBank8.BackgroundImage = CType(resources.GetObject("cmdSetBank8.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank8.Location = New System.Drawing.Point(148, 204)
        Me.cmdSetBank8.Name = "cmdSetBank8"
        Me.cmdSetBank8.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank8.TabIndex = 85
        Me.cmdSetBank8.UseVisualStyleBackColor = True
        '
        'cmdSetBank7
        '
        Me.cmdSetBank7.BackgroundImage = CType(resources.GetObject("cmdSetBank7.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank7.Location = New System.Drawing.Point(148, 180)
        Me.cmdSetBank7.Name = "cmdSetBank7"
        Me.cmdSetBank7.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank7.TabIndex = 84
        Me.cmdSetBank7.UseVisualStyleBackColor = True
        '
        'cmdSetBank6
        '
        Me.cmdSetBank6.BackgroundImage = CType(resources.GetObject("cmdSetBank6.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank6.Location = New System.Drawing.Point(148, 156)
        Me.cmdSetBank6.Name = "cmdSetBank6"
        Me.cmdSetBank6.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank6.TabIndex = 83
        Me.cmdSetBank6.UseVisualStyleBackColor = True
        '
        'cmdSetBank5
        '
        Me.cmdSetBank5.BackgroundImage = CType(resources.GetObject("cmdSetBank5.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank5.Location = New System.Drawing.Point(148, 132)
        Me.cmdSetBank5.Name = "cmdSetBank5"
        Me.cmdSetBank5.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank5.TabIndex = 82
        Me.cmdSetBank5.UseVisualStyleBackColor = True
        '
        'cmdSetBank4
        '
        Me.cmdSetBank4.BackgroundImage = CType(resources.GetObject("cmdSetBank4.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank4.Location = New System.Drawing.Point(148, 108)
        Me.cmdSetBank4.Name = "cmdSetBank4"
        Me.cmdSetBank4.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank4.TabIndex = 81
        Me.cmdSetBank4.UseVisualStyleBackColor = True
        '
        'cmdSetBank3
        '
        Me.cmdSetBank3.BackgroundImage = CType(resources.GetObject("cmdSetBank3.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank3.Location = New System.Drawing.Point(148, 84)
        Me.cmdSetBank3.Name = "cmdSetBank3"
        Me.cmdSetBank3.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank3.TabIndex = 80
        Me.cmdSetBank3.UseVisualStyleBackColor = True
        '
        'cmdSetBank2
        '
        Me.cmdSetBank2.BackgroundImage = CType(resources.GetObject("cmdSetBank2.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank2.Location = New System.Drawing.Point(148, 60)
        Me.cmdSetBank2.Name = "cmdSetBank2"
        Me.cmdSetBank2.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank2.TabIndex = 79
        Me.cmdSetBank2.UseVisualStyleBackColor = True
        '
        'cmdSetBank1
        '
        Me.cmdSetBank1.BackgroundImage = CType(resources.GetObject("cmdSetBank1.BackgroundImage"), System.Drawing.Image)
        Me.cmdSetBank1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetBank1.Location = New System.Drawing.Point(148, 36)
        Me.cmdSetBank1.Name = "cmdSetBank1"
        Me.cmdSetBank1.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetBank1.TabIndex = 78
        Me.cmdSetBank1.UseVisualStyleBackColor = True
        '
        'cboSystem10
        '
        Me.cboSystem10.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem10.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem10.Location = New System.Drawing.Point(176, 252)
        Me.cboSystem10.Name = "cboSystem10"
        Me.cboSystem10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem10.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem10.Sorted = True
        Me.cboSystem10.TabIndex = 77
        '
        'cboSystem9
        '
        Me.cboSystem9.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem9.Location = New System.Drawing.Point(176, 228)
        Me.cboSystem9.Name = "cboSystem9"
        Me.cboSystem9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem9.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem9.Sorted = True
        Me.cboSystem9.TabIndex = 71
        '
        'cboSystem8
        '
        Me.cboSystem8.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem8.Location = New System.Drawing.Point(176, 204)
        Me.cboSystem8.Name = "cboSystem8"
        Me.cboSystem8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem8.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem8.Sorted = True
        Me.cboSystem8.TabIndex = 68
        '
        'cboSystem7
        '
        Me.cboSystem7.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem7.Location = New System.Drawing.Point(176, 180)
        Me.cboSystem7.Name = "cboSystem7"
        Me.cboSystem7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem7.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem7.Sorted = True
        Me.cboSystem7.TabIndex = 65
        '
        'cboSystem6
        '
        Me.cboSystem6.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem6.Location = New System.Drawing.Point(176, 156)
        Me.cboSystem6.Name = "cboSystem6"
        Me.cboSystem6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem6.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem6.Sorted = True
        Me.cboSystem6.TabIndex = 62
        '
        'cboSystem5
        '
        Me.cboSystem5.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem5.Location = New System.Drawing.Point(176, 132)
        Me.cboSystem5.Name = "cboSystem5"
        Me.cboSystem5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem5.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem5.Sorted = True
        Me.cboSystem5.TabIndex = 59
        '
        'cboSystem4
        '
        Me.cboSystem4.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem4.Location = New System.Drawing.Point(176, 108)
        Me.cboSystem4.Name = "cboSystem4"
        Me.cboSystem4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem4.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem4.Sorted = True
        Me.cboSystem4.TabIndex = 56
        '
        'cboSystem3
        '
        Me.cboSystem3.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem3.Location = New System.Drawing.Point(176, 84)
        Me.cboSystem3.Name = "cboSystem3"
        Me.cboSystem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem3.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem3.Sorted = True
        Me.cboSystem3.TabIndex = 53
        '
        'cboSystem2
        '
        Me.cboSystem2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem2.Location = New System.Drawing.Point(176, 60)
        Me.cboSystem2.Name = "cboSystem2"
        Me.cboSystem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem2.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem2.Sorted = True
        Me.cboSystem2.TabIndex = 50
        '
        'cboSystem1
        '
        Me.cboSystem1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem1.Location = New System.Drawing.Point(176, 36)
        Me.cboSystem1.Name = "cboSystem1"
        Me.cboSystem1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem1.Size = New System.Drawing.Size(213, 22)
        Me.cboSystem1.Sorted = True
        Me.cboSystem1.TabIndex = 47
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(180, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(205, 13)
        Me.Label26.TabIndex = 76
        Me.Label26.Text = "ID Tracker System"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(32, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(109, 13)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "Bank Tag"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(12, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(13, 13)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "#"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag10
        '
        Me.lblBankTag10.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag10.Location = New System.Drawing.Point(32, 256)
        Me.lblBankTag10.Name = "lblBankTag10"
        Me.lblBankTag10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag10.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag10.TabIndex = 73
        '
        '_lblBankNo_9
        '
        Me._lblBankNo_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_9.Location = New System.Drawing.Point(12, 256)
        Me._lblBankNo_9.Name = "_lblBankNo_9"
        Me._lblBankNo_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_9.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_9.TabIndex = 72
        Me._lblBankNo_9.Text = "0"
        Me._lblBankNo_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag9
        '
        Me.lblBankTag9.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag9.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag9.Location = New System.Drawing.Point(32, 232)
        Me.lblBankTag9.Name = "lblBankTag9"
        Me.lblBankTag9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag9.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag9.TabIndex = 70
        '
        '_lblBankNo_8
        '
        Me._lblBankNo_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_8.Location = New System.Drawing.Point(12, 232)
        Me._lblBankNo_8.Name = "_lblBankNo_8"
        Me._lblBankNo_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_8.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_8.TabIndex = 69
        Me._lblBankNo_8.Text = "9"
        Me._lblBankNo_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag8
        '
        Me.lblBankTag8.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag8.Location = New System.Drawing.Point(32, 208)
        Me.lblBankTag8.Name = "lblBankTag8"
        Me.lblBankTag8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag8.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag8.TabIndex = 67
        '
        '_lblBankNo_7
        '
        Me._lblBankNo_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_7.Location = New System.Drawing.Point(12, 208)
        Me._lblBankNo_7.Name = "_lblBankNo_7"
        Me._lblBankNo_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_7.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_7.TabIndex = 66
        Me._lblBankNo_7.Text = "8"
        Me._lblBankNo_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag7
        '
        Me.lblBankTag7.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag7.Location = New System.Drawing.Point(34, 184)
        Me.lblBankTag7.Name = "lblBankTag7"
        Me.lblBankTag7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag7.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag7.TabIndex = 64
        '
        '_lblBankNo_6
        '
        Me._lblBankNo_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_6.Location = New System.Drawing.Point(12, 184)
        Me._lblBankNo_6.Name = "_lblBankNo_6"
        Me._lblBankNo_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_6.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_6.TabIndex = 63
        Me._lblBankNo_6.Text = "7"
        Me._lblBankNo_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag6
        '
        Me.lblBankTag6.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag6.Location = New System.Drawing.Point(32, 160)
        Me.lblBankTag6.Name = "lblBankTag6"
        Me.lblBankTag6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag6.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag6.TabIndex = 61
        '
        '_lblBankNo_5
        '
        Me._lblBankNo_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_5.Location = New System.Drawing.Point(12, 160)
        Me._lblBankNo_5.Name = "_lblBankNo_5"
        Me._lblBankNo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_5.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_5.TabIndex = 60
        Me._lblBankNo_5.Text = "6"
        Me._lblBankNo_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag5
        '
        Me.lblBankTag5.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag5.Location = New System.Drawing.Point(32, 136)
        Me.lblBankTag5.Name = "lblBankTag5"
        Me.lblBankTag5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag5.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag5.TabIndex = 58
        '
        '_lblBankNo_4
        '
        Me._lblBankNo_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_4.Location = New System.Drawing.Point(12, 136)
        Me._lblBankNo_4.Name = "_lblBankNo_4"
        Me._lblBankNo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_4.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_4.TabIndex = 57
        Me._lblBankNo_4.Text = "5"
        Me._lblBankNo_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag4
        '
        Me.lblBankTag4.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag4.Location = New System.Drawing.Point(32, 112)
        Me.lblBankTag4.Name = "lblBankTag4"
        Me.lblBankTag4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag4.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag4.TabIndex = 55
        '
        '_lblBankNo_3
        '
        Me._lblBankNo_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_3.Location = New System.Drawing.Point(12, 112)
        Me._lblBankNo_3.Name = "_lblBankNo_3"
        Me._lblBankNo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_3.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_3.TabIndex = 54
        Me._lblBankNo_3.Text = "4"
        Me._lblBankNo_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag3
        '
        Me.lblBankTag3.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag3.Location = New System.Drawing.Point(32, 88)
        Me.lblBankTag3.Name = "lblBankTag3"
        Me.lblBankTag3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag3.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag3.TabIndex = 52
        '
        '_lblBankNo_2
        '
        Me._lblBankNo_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_2.Location = New System.Drawing.Point(12, 88)
        Me._lblBankNo_2.Name = "_lblBankNo_2"
        Me._lblBankNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_2.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_2.TabIndex = 51
        Me._lblBankNo_2.Text = "3"
        Me._lblBankNo_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag2
        '
        Me.lblBankTag2.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag2.Location = New System.Drawing.Point(32, 64)
        Me.lblBankTag2.Name = "lblBankTag2"
        Me.lblBankTag2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag2.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag2.TabIndex = 49
        '
        '_lblBankNo_1
        '
        Me._lblBankNo_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblBankNo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBankNo_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblBankNo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblBankNo_1.Location = New System.Drawing.Point(12, 64)
        Me._lblBankNo_1.Name = "_lblBankNo_1"
        Me._lblBankNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBankNo_1.Size = New System.Drawing.Size(13, 13)
        Me._lblBankNo_1.TabIndex = 48
        Me._lblBankNo_1.Text = "2"
        Me._lblBankNo_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBankTag1
        '
        Me.lblBankTag1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankTag1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankTag1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankTag1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankTag1.Location = New System.Drawing.Point(32, 40)
        Me.lblBankTag1.Name = "lblBankTag1"
        Me.lblBankTag1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankTag1.Size = New System.Drawing.Size(109, 13)
        Me.lblBankTag1.TabIndex = 46
        '
        'lblBankNo1
        '
        Me.lblBankNo1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankNo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBankNo1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankNo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankNo1.Location = New System.Drawing.Point(12, 40)
        Me.lblBankNo1.Name = "lblBankNo1"
        Me.lblBankNo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBankNo1.Size = New System.Drawing.Size(13, 13)
        Me.lblBankNo1.TabIndex = 45
        Me.lblBankNo1.Text = "1"
        Me.lblBankNo1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 472)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.tbcSettings)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerSettings.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(285, 114)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Global Settings"
        CType(Me.grdSystems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSystems.ResumeLayout(False)
        CType(Me.grdKeyMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsKeyMap.ResumeLayout(False)
        Me.tbcSettings.ResumeLayout(False)
        Me.tabProgram.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraSounds.ResumeLayout(False)
        Me.fraSounds.PerformLayout()
        Me.fraScanner.ResumeLayout(False)
        Me.fraProgram.ResumeLayout(False)
        Me.fraProgram.PerformLayout()
        Me.tabDisplay.ResumeLayout(False)
        Me.fraDisplay.ResumeLayout(False)
        Me.fraDisplay.PerformLayout()
        Me.fraUserFormat.ResumeLayout(False)
        Me.tabLogRecord.ResumeLayout(False)
        Me.fraLogging.ResumeLayout(False)
        Me.fraLogging.PerformLayout()
        Me.tabSystems.ResumeLayout(False)
        Me.tabSysControl.ResumeLayout(False)
        Me.fraSystemControl.ResumeLayout(False)
        Me.tabBankMapping.ResumeLayout(False)
        Me.fraBankMapping.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
