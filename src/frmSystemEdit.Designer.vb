Partial Class frmSystemEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemEdit))
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tipSystemSettings = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSeparateAudio = New System.Windows.Forms.CheckBox()
        Me.chkSkipEncrypted = New System.Windows.Forms.CheckBox()
        Me.chkTrackSquelch = New System.Windows.Forms.CheckBox()
        Me.chkIDLimits = New System.Windows.Forms.CheckBox()
        Me.cmdLimitAdd = New System.Windows.Forms.Button()
        Me.cmdLimitEdit = New System.Windows.Forms.Button()
        Me.cmdLimitDelete = New System.Windows.Forms.Button()
        Me.chkStatusBit = New System.Windows.Forms.CheckBox()
        Me.chkSkipIdentified = New System.Windows.Forms.CheckBox()
        Me.chkTimeLockout = New System.Windows.Forms.CheckBox()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.chkAutoLockout = New System.Windows.Forms.CheckBox()
        Me.chkScannerLockout = New System.Windows.Forms.CheckBox()
        Me.chkSingleAudio = New System.Windows.Forms.CheckBox()
        Me.txtLogFile = New System.Windows.Forms.TextBox()
        Me.txtMinLogTime = New System.Windows.Forms.TextBox()
        Me.cmdResetColors = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdResetCounts = New System.Windows.Forms.Button()
        Me.cmdDeleteRadioIDs = New System.Windows.Forms.Button()
        Me.cmdDeleteAllRadioIDs = New System.Windows.Forms.Button()
        Me.cmdDeleteAllFrequencies = New System.Windows.Forms.Button()
        Me.cmdDeleteFrequencies = New System.Windows.Forms.Button()
        Me.lblIDColor = New System.Windows.Forms.Label()
        Me.cmdIDColor = New System.Windows.Forms.Button()
        Me.cmdRRImport = New System.Windows.Forms.Button()
        Me.grdUIDs = New System.Windows.Forms.DataGridView()
        Me.colRadioID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRadioDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsUnitIDs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyUIDs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grdFrequencies = New System.Windows.Forms.DataGridView()
        Me.colSite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFrequency = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdFrequencies = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyFrequencies = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grdChannels = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIdentified = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPriority = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSquelch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComments = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSites = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsChannels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyChannels = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.grdLockouts = New System.Windows.Forms.DataGridView()
        Me.colLO_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLO_Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLO_Time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLO_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdLockouts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyLockouts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblSystemFile = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSystemType = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSystemName = New System.Windows.Forms.Label()
        Me.tabSystem = New System.Windows.Forms.TabControl()
        Me.tabIDs = New System.Windows.Forms.TabPage()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.chkPriority = New System.Windows.Forms.CheckBox()
        Me.chkIdentified = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lstSites = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.fraLogging = New System.Windows.Forms.GroupBox()
        Me.cmdViewLog = New System.Windows.Forms.Button()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cboLogMode = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fraRecording = New System.Windows.Forms.GroupBox()
        Me.cboRecordMode = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmdDeleteAllLockouts = New System.Windows.Forms.Button()
        Me.cmdDeleteLockout = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lstIDLimits = New System.Windows.Forms.CheckedListBox()
        Me.cboAlerts = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabTrunking = New System.Windows.Forms.TabPage()
        Me.fraFrequencies = New System.Windows.Forms.GroupBox()
        Me.fraUIDs = New System.Windows.Forms.GroupBox()
        Me.lblTalkGroups = New System.Windows.Forms.Label()
        Me.lstTalkGroups = New System.Windows.Forms.ListBox()
        Me.chkConventional = New System.Windows.Forms.CheckBox()
        Me.chkDisplay = New System.Windows.Forms.CheckBox()
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.grdUIDs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsUnitIDs.SuspendLayout()
        CType(Me.grdFrequencies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmdFrequencies.SuspendLayout()
        CType(Me.grdChannels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsChannels.SuspendLayout()
        CType(Me.grdLockouts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmdLockouts.SuspendLayout()
        Me.tabSystem.SuspendLayout()
        Me.tabIDs.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.fraLogging.SuspendLayout()
        Me.fraRecording.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.tabTrunking.SuspendLayout()
        Me.fraFrequencies.SuspendLayout()
        Me.fraUIDs.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSeparateAudio
        '
        Me.chkSeparateAudio.BackColor = System.Drawing.SystemColors.Control
        Me.chkSeparateAudio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSeparateAudio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeparateAudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeparateAudio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSeparateAudio.Location = New System.Drawing.Point(156, 39)
        Me.chkSeparateAudio.Name = "chkSeparateAudio"
        Me.chkSeparateAudio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeparateAudio.Size = New System.Drawing.Size(113, 20)
        Me.chkSeparateAudio.TabIndex = 63
        Me.chkSeparateAudio.Text = "Separate Audio:"
        Me.tipSystemSettings.SetToolTip(Me.chkSeparateAudio, "Enables CTCSS/DCS Tracking")
        Me.chkSeparateAudio.UseVisualStyleBackColor = False
        '
        'chkSkipEncrypted
        '
        Me.chkSkipEncrypted.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkipEncrypted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSkipEncrypted.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipEncrypted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipEncrypted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipEncrypted.Location = New System.Drawing.Point(156, 63)
        Me.chkSkipEncrypted.Name = "chkSkipEncrypted"
        Me.chkSkipEncrypted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipEncrypted.Size = New System.Drawing.Size(113, 20)
        Me.chkSkipEncrypted.TabIndex = 1
        Me.chkSkipEncrypted.Text = "Skip Encrypted:"
        Me.tipSystemSettings.SetToolTip(Me.chkSkipEncrypted, "Skip Encrypted Signals")
        Me.chkSkipEncrypted.UseVisualStyleBackColor = False
        '
        'chkTrackSquelch
        '
        Me.chkTrackSquelch.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrackSquelch.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTrackSquelch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrackSquelch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrackSquelch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrackSquelch.Location = New System.Drawing.Point(8, 40)
        Me.chkTrackSquelch.Name = "chkTrackSquelch"
        Me.chkTrackSquelch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrackSquelch.Size = New System.Drawing.Size(104, 20)
        Me.chkTrackSquelch.TabIndex = 3
        Me.chkTrackSquelch.Text = "Track Squelch:"
        Me.tipSystemSettings.SetToolTip(Me.chkTrackSquelch, "Enables CTCSS/DCS Tracking")
        Me.chkTrackSquelch.UseVisualStyleBackColor = False
        '
        'chkIDLimits
        '
        Me.chkIDLimits.BackColor = System.Drawing.SystemColors.Control
        Me.chkIDLimits.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIDLimits.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIDLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIDLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIDLimits.Location = New System.Drawing.Point(8, 64)
        Me.chkIDLimits.Name = "chkIDLimits"
        Me.chkIDLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIDLimits.Size = New System.Drawing.Size(104, 20)
        Me.chkIDLimits.TabIndex = 2
        Me.chkIDLimits.Text = "ID Limits:"
        Me.tipSystemSettings.SetToolTip(Me.chkIDLimits, "Enables ID Limit Searches")
        Me.chkIDLimits.UseVisualStyleBackColor = False
        '
        'cmdLimitAdd
        '
        Me.cmdLimitAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimitAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimitAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimitAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimitAdd.Location = New System.Drawing.Point(8, 121)
        Me.cmdLimitAdd.Name = "cmdLimitAdd"
        Me.cmdLimitAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimitAdd.Size = New System.Drawing.Size(60, 22)
        Me.cmdLimitAdd.TabIndex = 5
        Me.cmdLimitAdd.Text = "Add"
        Me.tipSystemSettings.SetToolTip(Me.cmdLimitAdd, "Add ID Limit Range")
        Me.cmdLimitAdd.UseVisualStyleBackColor = False
        '
        'cmdLimitEdit
        '
        Me.cmdLimitEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimitEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimitEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimitEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimitEdit.Location = New System.Drawing.Point(8, 147)
        Me.cmdLimitEdit.Name = "cmdLimitEdit"
        Me.cmdLimitEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimitEdit.Size = New System.Drawing.Size(60, 22)
        Me.cmdLimitEdit.TabIndex = 6
        Me.cmdLimitEdit.Text = "Edit"
        Me.tipSystemSettings.SetToolTip(Me.cmdLimitEdit, "Edit ID Limit Range")
        Me.cmdLimitEdit.UseVisualStyleBackColor = False
        '
        'cmdLimitDelete
        '
        Me.cmdLimitDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimitDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimitDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimitDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimitDelete.Location = New System.Drawing.Point(8, 173)
        Me.cmdLimitDelete.Name = "cmdLimitDelete"
        Me.cmdLimitDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimitDelete.Size = New System.Drawing.Size(60, 22)
        Me.cmdLimitDelete.TabIndex = 7
        Me.cmdLimitDelete.Text = "Delete"
        Me.tipSystemSettings.SetToolTip(Me.cmdLimitDelete, "Delete ID Limit Range")
        Me.cmdLimitDelete.UseVisualStyleBackColor = False
        '
        'chkStatusBit
        '
        Me.chkStatusBit.BackColor = System.Drawing.SystemColors.Control
        Me.chkStatusBit.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStatusBit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatusBit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatusBit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStatusBit.Location = New System.Drawing.Point(8, 40)
        Me.chkStatusBit.Name = "chkStatusBit"
        Me.chkStatusBit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatusBit.Size = New System.Drawing.Size(104, 19)
        Me.chkStatusBit.TabIndex = 4
        Me.chkStatusBit.Text = "Status Bits:"
        Me.tipSystemSettings.SetToolTip(Me.chkStatusBit, "Enable/Disable Mot Type II Status Bit")
        Me.chkStatusBit.UseVisualStyleBackColor = False
        '
        'chkSkipIdentified
        '
        Me.chkSkipIdentified.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkipIdentified.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSkipIdentified.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipIdentified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipIdentified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipIdentified.Location = New System.Drawing.Point(8, 16)
        Me.chkSkipIdentified.Name = "chkSkipIdentified"
        Me.chkSkipIdentified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipIdentified.Size = New System.Drawing.Size(140, 20)
        Me.chkSkipIdentified.TabIndex = 9
        Me.chkSkipIdentified.Text = "Resume on Identified:"
        Me.tipSystemSettings.SetToolTip(Me.chkSkipIdentified, "Enables Resume Scanning On Identified IDs")
        Me.chkSkipIdentified.UseVisualStyleBackColor = False
        '
        'chkTimeLockout
        '
        Me.chkTimeLockout.BackColor = System.Drawing.SystemColors.Control
        Me.chkTimeLockout.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTimeLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTimeLockout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTimeLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTimeLockout.Location = New System.Drawing.Point(8, 64)
        Me.chkTimeLockout.Name = "chkTimeLockout"
        Me.chkTimeLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTimeLockout.Size = New System.Drawing.Size(140, 20)
        Me.chkTimeLockout.TabIndex = 12
        Me.chkTimeLockout.Text = "Time Lockout:"
        Me.tipSystemSettings.SetToolTip(Me.chkTimeLockout, "Enables Time Lockouts")
        Me.chkTimeLockout.UseVisualStyleBackColor = False
        '
        'txtTimeout
        '
        Me.txtTimeout.AcceptsReturn = True
        Me.txtTimeout.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimeout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeout.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeout.Location = New System.Drawing.Point(88, 112)
        Me.txtTimeout.MaxLength = 0
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimeout.Size = New System.Drawing.Size(48, 20)
        Me.txtTimeout.TabIndex = 13
        Me.txtTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tipSystemSettings.SetToolTip(Me.txtTimeout, "Time before scanning is resumed.")
        '
        'chkAutoLockout
        '
        Me.chkAutoLockout.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoLockout.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoLockout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoLockout.Location = New System.Drawing.Point(8, 40)
        Me.chkAutoLockout.Name = "chkAutoLockout"
        Me.chkAutoLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoLockout.Size = New System.Drawing.Size(140, 20)
        Me.chkAutoLockout.TabIndex = 10
        Me.chkAutoLockout.Text = "Auto Lockout:"
        Me.tipSystemSettings.SetToolTip(Me.chkAutoLockout, "Enables Auto Lockouts")
        Me.chkAutoLockout.UseVisualStyleBackColor = False
        '
        'chkScannerLockout
        '
        Me.chkScannerLockout.BackColor = System.Drawing.SystemColors.Control
        Me.chkScannerLockout.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScannerLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScannerLockout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScannerLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScannerLockout.Location = New System.Drawing.Point(8, 88)
        Me.chkScannerLockout.Name = "chkScannerLockout"
        Me.chkScannerLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScannerLockout.Size = New System.Drawing.Size(140, 20)
        Me.chkScannerLockout.TabIndex = 11
        Me.chkScannerLockout.Text = "Scanner Lockout:"
        Me.tipSystemSettings.SetToolTip(Me.chkScannerLockout, "Enables Scanner Lockouts")
        Me.chkScannerLockout.UseVisualStyleBackColor = False
        '
        'chkSingleAudio
        '
        Me.chkSingleAudio.BackColor = System.Drawing.SystemColors.Control
        Me.chkSingleAudio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSingleAudio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSingleAudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSingleAudio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSingleAudio.Location = New System.Drawing.Point(4, 40)
        Me.chkSingleAudio.Name = "chkSingleAudio"
        Me.chkSingleAudio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSingleAudio.Size = New System.Drawing.Size(168, 20)
        Me.chkSingleAudio.TabIndex = 16
        Me.chkSingleAudio.Text = "Single Audio File for System:"
        Me.tipSystemSettings.SetToolTip(Me.chkSingleAudio, "Record all audio in a single file for system.")
        Me.chkSingleAudio.UseVisualStyleBackColor = False
        '
        'txtLogFile
        '
        Me.txtLogFile.AcceptsReturn = True
        Me.txtLogFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtLogFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLogFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLogFile.Location = New System.Drawing.Point(56, 41)
        Me.txtLogFile.MaxLength = 0
        Me.txtLogFile.Name = "txtLogFile"
        Me.txtLogFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLogFile.Size = New System.Drawing.Size(224, 20)
        Me.txtLogFile.TabIndex = 18
        Me.tipSystemSettings.SetToolTip(Me.txtLogFile, "Log File Name")
        '
        'txtMinLogTime
        '
        Me.txtMinLogTime.AcceptsReturn = True
        Me.txtMinLogTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinLogTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinLogTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinLogTime.Location = New System.Drawing.Point(112, 64)
        Me.txtMinLogTime.MaxLength = 0
        Me.txtMinLogTime.Name = "txtMinLogTime"
        Me.txtMinLogTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinLogTime.Size = New System.Drawing.Size(41, 20)
        Me.txtMinLogTime.TabIndex = 20
        Me.txtMinLogTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tipSystemSettings.SetToolTip(Me.txtMinLogTime, "Minimum Time ID required to be Logged")
        '
        'cmdResetColors
        '
        Me.cmdResetColors.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetColors.Location = New System.Drawing.Point(564, 231)
        Me.cmdResetColors.Name = "cmdResetColors"
        Me.cmdResetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetColors.Size = New System.Drawing.Size(57, 37)
        Me.cmdResetColors.TabIndex = 74
        Me.cmdResetColors.Text = "Reset Colors"
        Me.tipSystemSettings.SetToolTip(Me.cmdResetColors, "Reset All Colors to Default")
        Me.cmdResetColors.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(564, 37)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(57, 22)
        Me.cmdDelete.TabIndex = 70
        Me.cmdDelete.Text = "&Delete"
        Me.tipSystemSettings.SetToolTip(Me.cmdDelete, "Delete Selected Entries")
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdResetCounts
        '
        Me.cmdResetCounts.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetCounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetCounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetCounts.Location = New System.Drawing.Point(564, 184)
        Me.cmdResetCounts.Name = "cmdResetCounts"
        Me.cmdResetCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetCounts.Size = New System.Drawing.Size(57, 38)
        Me.cmdResetCounts.TabIndex = 73
        Me.cmdResetCounts.Text = "Reset Counts"
        Me.tipSystemSettings.SetToolTip(Me.cmdResetCounts, "Reset All Hit Counts")
        Me.cmdResetCounts.UseVisualStyleBackColor = False
        '
        'cmdDeleteRadioIDs
        '
        Me.cmdDeleteRadioIDs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteRadioIDs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteRadioIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteRadioIDs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteRadioIDs.Location = New System.Drawing.Point(168, 15)
        Me.cmdDeleteRadioIDs.Name = "cmdDeleteRadioIDs"
        Me.cmdDeleteRadioIDs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteRadioIDs.Size = New System.Drawing.Size(68, 22)
        Me.cmdDeleteRadioIDs.TabIndex = 71
        Me.cmdDeleteRadioIDs.Text = "&Delete"
        Me.tipSystemSettings.SetToolTip(Me.cmdDeleteRadioIDs, "Delete Selected Entries")
        Me.cmdDeleteRadioIDs.UseVisualStyleBackColor = False
        '
        'cmdDeleteAllRadioIDs
        '
        Me.cmdDeleteAllRadioIDs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteAllRadioIDs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteAllRadioIDs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteAllRadioIDs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteAllRadioIDs.Location = New System.Drawing.Point(240, 15)
        Me.cmdDeleteAllRadioIDs.Name = "cmdDeleteAllRadioIDs"
        Me.cmdDeleteAllRadioIDs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteAllRadioIDs.Size = New System.Drawing.Size(69, 22)
        Me.cmdDeleteAllRadioIDs.TabIndex = 72
        Me.cmdDeleteAllRadioIDs.Text = "Delete &All"
        Me.tipSystemSettings.SetToolTip(Me.cmdDeleteAllRadioIDs, "Delete Selected Entries")
        Me.cmdDeleteAllRadioIDs.UseVisualStyleBackColor = False
        '
        'cmdDeleteAllFrequencies
        '
        Me.cmdDeleteAllFrequencies.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteAllFrequencies.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteAllFrequencies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteAllFrequencies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteAllFrequencies.Location = New System.Drawing.Point(220, 15)
        Me.cmdDeleteAllFrequencies.Name = "cmdDeleteAllFrequencies"
        Me.cmdDeleteAllFrequencies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteAllFrequencies.Size = New System.Drawing.Size(69, 22)
        Me.cmdDeleteAllFrequencies.TabIndex = 74
        Me.cmdDeleteAllFrequencies.Text = "Delete &All"
        Me.tipSystemSettings.SetToolTip(Me.cmdDeleteAllFrequencies, "Delete Selected Entries")
        Me.cmdDeleteAllFrequencies.UseVisualStyleBackColor = False
        '
        'cmdDeleteFrequencies
        '
        Me.cmdDeleteFrequencies.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteFrequencies.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteFrequencies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteFrequencies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteFrequencies.Location = New System.Drawing.Point(148, 15)
        Me.cmdDeleteFrequencies.Name = "cmdDeleteFrequencies"
        Me.cmdDeleteFrequencies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteFrequencies.Size = New System.Drawing.Size(68, 22)
        Me.cmdDeleteFrequencies.TabIndex = 73
        Me.cmdDeleteFrequencies.Text = "&Delete"
        Me.tipSystemSettings.SetToolTip(Me.cmdDeleteFrequencies, "Delete Selected Entries")
        Me.cmdDeleteFrequencies.UseVisualStyleBackColor = False
        '
        'lblIDColor
        '
        Me.lblIDColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIDColor.Location = New System.Drawing.Point(564, 7)
        Me.lblIDColor.Name = "lblIDColor"
        Me.lblIDColor.Size = New System.Drawing.Size(24, 22)
        Me.lblIDColor.TabIndex = 82
        Me.tipSystemSettings.SetToolTip(Me.lblIDColor, "Entry Color")
        '
        'cmdIDColor
        '
        Me.cmdIDColor.BackgroundImage = CType(resources.GetObject("cmdIDColor.BackgroundImage"), System.Drawing.Image)
        Me.cmdIDColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIDColor.Location = New System.Drawing.Point(596, 7)
        Me.cmdIDColor.Name = "cmdIDColor"
        Me.cmdIDColor.Size = New System.Drawing.Size(28, 22)
        Me.cmdIDColor.TabIndex = 81
        Me.tipSystemSettings.SetToolTip(Me.cmdIDColor, "Set Entry Color")
        Me.cmdIDColor.UseVisualStyleBackColor = True
        '
        'cmdRRImport
        '
        Me.cmdRRImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRRImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRRImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRRImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRRImport.Location = New System.Drawing.Point(564, 136)
        Me.cmdRRImport.Name = "cmdRRImport"
        Me.cmdRRImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRRImport.Size = New System.Drawing.Size(57, 38)
        Me.cmdRRImport.TabIndex = 85
        Me.cmdRRImport.Text = "RR Import"
        Me.tipSystemSettings.SetToolTip(Me.cmdRRImport, "Reset All Hit Counts")
        Me.cmdRRImport.UseVisualStyleBackColor = False
        '
        'grdUIDs
        '
        Me.grdUIDs.AllowUserToAddRows = False
        Me.grdUIDs.AllowUserToDeleteRows = False
        Me.grdUIDs.AllowUserToResizeRows = False
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUIDs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.grdUIDs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUIDs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRadioID, Me.colRadioDesc})
        Me.grdUIDs.ContextMenuStrip = Me.cmsUnitIDs
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUIDs.DefaultCellStyle = DataGridViewCellStyle21
        Me.grdUIDs.Location = New System.Drawing.Point(8, 41)
        Me.grdUIDs.Name = "grdUIDs"
        Me.grdUIDs.RowHeadersVisible = False
        Me.grdUIDs.RowTemplate.Height = 18
        Me.grdUIDs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdUIDs.ShowCellToolTips = False
        Me.grdUIDs.Size = New System.Drawing.Size(304, 278)
        Me.grdUIDs.TabIndex = 0
        Me.tipSystemSettings.SetToolTip(Me.grdUIDs, "Right-Click for Options")
        '
        'colRadioID
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colRadioID.DefaultCellStyle = DataGridViewCellStyle22
        Me.colRadioID.HeaderText = "ID"
        Me.colRadioID.Name = "colRadioID"
        Me.colRadioID.ReadOnly = True
        Me.colRadioID.Width = 80
        '
        'colRadioDesc
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colRadioDesc.DefaultCellStyle = DataGridViewCellStyle23
        Me.colRadioDesc.HeaderText = "Description"
        Me.colRadioDesc.Name = "colRadioDesc"
        Me.colRadioDesc.Width = 220
        '
        'cmsUnitIDs
        '
        Me.cmsUnitIDs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyUIDs, Me.ToolStripMenuItem1, Me.CancelToolStripMenuItem})
        Me.cmsUnitIDs.Name = "cmsUnitIDs"
        Me.cmsUnitIDs.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopyUIDs
        '
        Me.mnuCopyUIDs.Name = "mnuCopyUIDs"
        Me.mnuCopyUIDs.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopyUIDs.Text = "Copy List"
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
        'grdFrequencies
        '
        Me.grdFrequencies.AllowUserToAddRows = False
        Me.grdFrequencies.AllowUserToDeleteRows = False
        Me.grdFrequencies.AllowUserToResizeRows = False
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFrequencies.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grdFrequencies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFrequencies.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSite, Me.colFrequency})
        Me.grdFrequencies.ContextMenuStrip = Me.cmdFrequencies
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFrequencies.DefaultCellStyle = DataGridViewCellStyle29
        Me.grdFrequencies.Location = New System.Drawing.Point(8, 41)
        Me.grdFrequencies.Name = "grdFrequencies"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFrequencies.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.grdFrequencies.RowHeadersVisible = False
        Me.grdFrequencies.RowTemplate.Height = 18
        Me.grdFrequencies.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdFrequencies.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFrequencies.ShowCellToolTips = False
        Me.grdFrequencies.Size = New System.Drawing.Size(280, 373)
        Me.grdFrequencies.TabIndex = 75
        Me.tipSystemSettings.SetToolTip(Me.grdFrequencies, "Right-Click for Options")
        '
        'colSite
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colSite.DefaultCellStyle = DataGridViewCellStyle25
        Me.colSite.HeaderText = "Site"
        Me.colSite.Name = "colSite"
        Me.colSite.ReadOnly = True
        Me.colSite.Width = 160
        '
        'colFrequency
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colFrequency.DefaultCellStyle = DataGridViewCellStyle26
        Me.colFrequency.HeaderText = "Frequency"
        Me.colFrequency.Name = "colFrequency"
        Me.colFrequency.ReadOnly = True
        '
        'cmdFrequencies
        '
        Me.cmdFrequencies.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyFrequencies, Me.ToolStripMenuItem2, Me.CancelToolStripMenuItem1})
        Me.cmdFrequencies.Name = "cmdFrequencies"
        Me.cmdFrequencies.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopyFrequencies
        '
        Me.mnuCopyFrequencies.Name = "mnuCopyFrequencies"
        Me.mnuCopyFrequencies.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopyFrequencies.Text = "Copy List"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem1
        '
        Me.CancelToolStripMenuItem1.Name = "CancelToolStripMenuItem1"
        Me.CancelToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem1.Text = "Cancel"
        '
        'grdChannels
        '
        Me.grdChannels.AllowUserToResizeRows = False
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdChannels.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdChannels.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdChannels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdChannels.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colDescription, Me.colIdentified, Me.colPriority, Me.colSquelch, Me.colComments, Me.colSites})
        Me.grdChannels.ContextMenuStrip = Me.cmsChannels
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdChannels.DefaultCellStyle = DataGridViewCellStyle12
        Me.grdChannels.Location = New System.Drawing.Point(8, 36)
        Me.grdChannels.Name = "grdChannels"
        Me.grdChannels.RowHeadersVisible = False
        Me.grdChannels.RowTemplate.Height = 20
        Me.grdChannels.ShowCellToolTips = False
        Me.grdChannels.Size = New System.Drawing.Size(548, 385)
        Me.grdChannels.TabIndex = 77
        Me.tipSystemSettings.SetToolTip(Me.grdChannels, "Right-Click for Option")
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Width = 80
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Width = 200
        '
        'colIdentified
        '
        Me.colIdentified.FalseValue = "0"
        Me.colIdentified.HeaderText = "I"
        Me.colIdentified.IndeterminateValue = "2"
        Me.colIdentified.MinimumWidth = 20
        Me.colIdentified.Name = "colIdentified"
        Me.colIdentified.ToolTipText = "Identified"
        Me.colIdentified.TrueValue = "1"
        Me.colIdentified.Width = 20
        '
        'colPriority
        '
        Me.colPriority.FalseValue = "0"
        Me.colPriority.HeaderText = "P"
        Me.colPriority.IndeterminateValue = "2"
        Me.colPriority.MinimumWidth = 20
        Me.colPriority.Name = "colPriority"
        Me.colPriority.ToolTipText = "Priority"
        Me.colPriority.TrueValue = "1"
        Me.colPriority.Width = 20
        '
        'colSquelch
        '
        Me.colSquelch.HeaderText = "SQL"
        Me.colSquelch.Name = "colSquelch"
        Me.colSquelch.Width = 40
        '
        'colComments
        '
        Me.colComments.HeaderText = "Comments"
        Me.colComments.Name = "colComments"
        Me.colComments.Width = 200
        '
        'colSites
        '
        Me.colSites.HeaderText = "Sites"
        Me.colSites.Name = "colSites"
        Me.colSites.Visible = False
        '
        'cmsChannels
        '
        Me.cmsChannels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyChannels, Me.ToolStripMenuItem3, Me.CancelToolStripMenuItem2})
        Me.cmsChannels.Name = "cmsChannels"
        Me.cmsChannels.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopyChannels
        '
        Me.mnuCopyChannels.Name = "mnuCopyChannels"
        Me.mnuCopyChannels.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopyChannels.Text = "Copy List"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem2
        '
        Me.CancelToolStripMenuItem2.Name = "CancelToolStripMenuItem2"
        Me.CancelToolStripMenuItem2.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem2.Text = "Cancel"
        '
        'grdLockouts
        '
        Me.grdLockouts.AllowUserToAddRows = False
        Me.grdLockouts.AllowUserToDeleteRows = False
        Me.grdLockouts.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLockouts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdLockouts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLockouts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLO_ID, Me.colLO_Description, Me.colLO_Time, Me.colLO_Type})
        Me.grdLockouts.ContextMenuStrip = Me.cmdLockouts
        Me.grdLockouts.Location = New System.Drawing.Point(156, 15)
        Me.grdLockouts.Name = "grdLockouts"
        Me.grdLockouts.ReadOnly = True
        Me.grdLockouts.RowHeadersVisible = False
        Me.grdLockouts.RowTemplate.Height = 18
        Me.grdLockouts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLockouts.ShowCellToolTips = False
        Me.grdLockouts.Size = New System.Drawing.Size(448, 175)
        Me.grdLockouts.TabIndex = 60
        Me.tipSystemSettings.SetToolTip(Me.grdLockouts, "Right-Click for Options")
        '
        'colLO_ID
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLO_ID.DefaultCellStyle = DataGridViewCellStyle2
        Me.colLO_ID.HeaderText = "ID"
        Me.colLO_ID.Name = "colLO_ID"
        Me.colLO_ID.ReadOnly = True
        Me.colLO_ID.Width = 80
        '
        'colLO_Description
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colLO_Description.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLO_Description.HeaderText = "Description"
        Me.colLO_Description.Name = "colLO_Description"
        Me.colLO_Description.ReadOnly = True
        Me.colLO_Description.Width = 150
        '
        'colLO_Time
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colLO_Time.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLO_Time.HeaderText = "Date/Time"
        Me.colLO_Time.Name = "colLO_Time"
        Me.colLO_Time.ReadOnly = True
        '
        'colLO_Type
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colLO_Type.DefaultCellStyle = DataGridViewCellStyle5
        Me.colLO_Type.HeaderText = "Type"
        Me.colLO_Type.Name = "colLO_Type"
        Me.colLO_Type.ReadOnly = True
        '
        'cmdLockouts
        '
        Me.cmdLockouts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyLockouts, Me.ToolStripMenuItem4, Me.CancelToolStripMenuItem3})
        Me.cmdLockouts.Name = "cmdLockouts"
        Me.cmdLockouts.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopyLockouts
        '
        Me.mnuCopyLockouts.Name = "mnuCopyLockouts"
        Me.mnuCopyLockouts.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopyLockouts.Text = "Copy List"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem3
        '
        Me.CancelToolStripMenuItem3.Name = "CancelToolStripMenuItem3"
        Me.CancelToolStripMenuItem3.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem3.Text = "Cancel"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectAll.Location = New System.Drawing.Point(8, 95)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll.Size = New System.Drawing.Size(60, 22)
        Me.cmdSelectAll.TabIndex = 65
        Me.cmdSelectAll.Text = "Select All"
        Me.tipSystemSettings.SetToolTip(Me.cmdSelectAll, "Delete ID Limit Range")
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(580, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(57, 22)
        Me.cmdCancel.TabIndex = 37
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(516, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(57, 22)
        Me.cmdSave.TabIndex = 36
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblSystemFile
        '
        Me.lblSystemFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystemFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystemFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystemFile.Location = New System.Drawing.Point(48, 28)
        Me.lblSystemFile.Name = "lblSystemFile"
        Me.lblSystemFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystemFile.Size = New System.Drawing.Size(474, 28)
        Me.lblSystemFile.TabIndex = 65
        Me.lblSystemFile.Text = "System File"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(37, 20)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "File:"
        '
        'lblSystemType
        '
        Me.lblSystemType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystemType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystemType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystemType.Location = New System.Drawing.Point(312, 4)
        Me.lblSystemType.Name = "lblSystemType"
        Me.lblSystemType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystemType.Size = New System.Drawing.Size(100, 20)
        Me.lblSystemType.TabIndex = 55
        Me.lblSystemType.Text = "Custom Search"
        Me.lblSystemType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(240, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(76, 20)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "System Type:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "System:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSystemName
        '
        Me.lblSystemName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystemName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystemName.Location = New System.Drawing.Point(48, 4)
        Me.lblSystemName.Name = "lblSystemName"
        Me.lblSystemName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystemName.Size = New System.Drawing.Size(188, 20)
        Me.lblSystemName.TabIndex = 52
        Me.lblSystemName.Text = "System Name"
        Me.lblSystemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSystem
        '
        Me.tabSystem.Controls.Add(Me.tabIDs)
        Me.tabSystem.Controls.Add(Me.tabSettings)
        Me.tabSystem.Controls.Add(Me.tabTrunking)
        Me.tabSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSystem.Location = New System.Drawing.Point(4, 59)
        Me.tabSystem.Name = "tabSystem"
        Me.tabSystem.SelectedIndex = 0
        Me.tabSystem.Size = New System.Drawing.Size(636, 453)
        Me.tabSystem.TabIndex = 66
        '
        'tabIDs
        '
        Me.tabIDs.Controls.Add(Me.cmdImport)
        Me.tabIDs.Controls.Add(Me.cmdRRImport)
        Me.tabIDs.Controls.Add(Me.chkPriority)
        Me.tabIDs.Controls.Add(Me.chkIdentified)
        Me.tabIDs.Controls.Add(Me.lblIDColor)
        Me.tabIDs.Controls.Add(Me.cmdIDColor)
        Me.tabIDs.Controls.Add(Me.lblInfo)
        Me.tabIDs.Controls.Add(Me.lstSites)
        Me.tabIDs.Controls.Add(Me.Label5)
        Me.tabIDs.Controls.Add(Me.grdChannels)
        Me.tabIDs.Controls.Add(Me.cmdResetColors)
        Me.tabIDs.Controls.Add(Me.cmdDelete)
        Me.tabIDs.Controls.Add(Me.cmdResetCounts)
        Me.tabIDs.Location = New System.Drawing.Point(4, 22)
        Me.tabIDs.Name = "tabIDs"
        Me.tabIDs.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIDs.Size = New System.Drawing.Size(628, 427)
        Me.tabIDs.TabIndex = 1
        Me.tabIDs.Text = "IDs / Frequencies"
        Me.tabIDs.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(564, 104)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(57, 24)
        Me.cmdImport.TabIndex = 86
        Me.cmdImport.Text = "Import"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'chkPriority
        '
        Me.chkPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPriority.Location = New System.Drawing.Point(484, 8)
        Me.chkPriority.Name = "chkPriority"
        Me.chkPriority.Size = New System.Drawing.Size(60, 20)
        Me.chkPriority.TabIndex = 84
        Me.chkPriority.Text = "Priority"
        Me.chkPriority.ThreeState = True
        Me.chkPriority.UseVisualStyleBackColor = True
        '
        'chkIdentified
        '
        Me.chkIdentified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIdentified.Location = New System.Drawing.Point(400, 8)
        Me.chkIdentified.Name = "chkIdentified"
        Me.chkIdentified.Size = New System.Drawing.Size(69, 20)
        Me.chkIdentified.TabIndex = 83
        Me.chkIdentified.Text = "Identified"
        Me.chkIdentified.ThreeState = True
        Me.chkIdentified.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(260, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(132, 20)
        Me.lblInfo.TabIndex = 80
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstSites
        '
        Me.lstSites.BackColor = System.Drawing.SystemColors.Window
        Me.lstSites.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSites.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSites.IntegralHeight = False
        Me.lstSites.Location = New System.Drawing.Point(48, 8)
        Me.lstSites.Name = "lstSites"
        Me.lstSites.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSites.Size = New System.Drawing.Size(204, 20)
        Me.lstSites.Sorted = True
        Me.lstSites.TabIndex = 78
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Sites:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.fraLogging)
        Me.tabSettings.Controls.Add(Me.fraRecording)
        Me.tabSettings.Controls.Add(Me.Frame2)
        Me.tabSettings.Controls.Add(Me.Frame1)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(628, 427)
        Me.tabSettings.TabIndex = 0
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'fraLogging
        '
        Me.fraLogging.BackColor = System.Drawing.SystemColors.Control
        Me.fraLogging.Controls.Add(Me.cmdViewLog)
        Me.fraLogging.Controls.Add(Me.txtLogFile)
        Me.fraLogging.Controls.Add(Me.cmdBrowse)
        Me.fraLogging.Controls.Add(Me.txtMinLogTime)
        Me.fraLogging.Controls.Add(Me.cboLogMode)
        Me.fraLogging.Controls.Add(Me.Label12)
        Me.fraLogging.Controls.Add(Me.Label13)
        Me.fraLogging.Controls.Add(Me.Label14)
        Me.fraLogging.Controls.Add(Me.Label9)
        Me.fraLogging.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLogging.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLogging.Location = New System.Drawing.Point(307, 104)
        Me.fraLogging.Name = "fraLogging"
        Me.fraLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLogging.Size = New System.Drawing.Size(313, 93)
        Me.fraLogging.TabIndex = 60
        Me.fraLogging.TabStop = False
        Me.fraLogging.Text = "Logging"
        '
        'cmdViewLog
        '
        Me.cmdViewLog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewLog.Location = New System.Drawing.Point(204, 64)
        Me.cmdViewLog.Name = "cmdViewLog"
        Me.cmdViewLog.Size = New System.Drawing.Size(76, 22)
        Me.cmdViewLog.TabIndex = 47
        Me.cmdViewLog.Text = "View Log"
        Me.cmdViewLog.UseVisualStyleBackColor = True
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.BackgroundImage = CType(resources.GetObject("cmdBrowse.BackgroundImage"), System.Drawing.Image)
        Me.cmdBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(286, 40)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(20, 20)
        Me.cmdBrowse.TabIndex = 19
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cboLogMode
        '
        Me.cboLogMode.BackColor = System.Drawing.SystemColors.Window
        Me.cboLogMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLogMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLogMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLogMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLogMode.Location = New System.Drawing.Point(56, 16)
        Me.cboLogMode.Name = "cboLogMode"
        Me.cboLogMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLogMode.Size = New System.Drawing.Size(160, 21)
        Me.cboLogMode.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(49, 20)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "Log File:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(104, 20)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "Minimum Log Time:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(160, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(25, 20)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "ms"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(40, 20)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Mode:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraRecording
        '
        Me.fraRecording.BackColor = System.Drawing.SystemColors.Control
        Me.fraRecording.Controls.Add(Me.chkSingleAudio)
        Me.fraRecording.Controls.Add(Me.cboRecordMode)
        Me.fraRecording.Controls.Add(Me.Label8)
        Me.fraRecording.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraRecording.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRecording.Location = New System.Drawing.Point(307, 9)
        Me.fraRecording.Name = "fraRecording"
        Me.fraRecording.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRecording.Size = New System.Drawing.Size(224, 64)
        Me.fraRecording.TabIndex = 59
        Me.fraRecording.TabStop = False
        Me.fraRecording.Text = "Recording"
        '
        'cboRecordMode
        '
        Me.cboRecordMode.BackColor = System.Drawing.SystemColors.Window
        Me.cboRecordMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRecordMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRecordMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRecordMode.Location = New System.Drawing.Point(56, 15)
        Me.cboRecordMode.Name = "cboRecordMode"
        Me.cboRecordMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRecordMode.Size = New System.Drawing.Size(156, 21)
        Me.cboRecordMode.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(44, 20)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Mode:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cmdDeleteAllLockouts)
        Me.Frame2.Controls.Add(Me.cmdDeleteLockout)
        Me.Frame2.Controls.Add(Me.grdLockouts)
        Me.Frame2.Controls.Add(Me.chkSkipIdentified)
        Me.Frame2.Controls.Add(Me.chkTimeLockout)
        Me.Frame2.Controls.Add(Me.txtTimeout)
        Me.Frame2.Controls.Add(Me.chkAutoLockout)
        Me.Frame2.Controls.Add(Me.chkScannerLockout)
        Me.Frame2.Controls.Add(Me.Label17)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 224)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(612, 197)
        Me.Frame2.TabIndex = 58
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Lockouts"
        '
        'cmdDeleteAllLockouts
        '
        Me.cmdDeleteAllLockouts.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteAllLockouts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteAllLockouts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteAllLockouts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteAllLockouts.Location = New System.Drawing.Point(24, 168)
        Me.cmdDeleteAllLockouts.Name = "cmdDeleteAllLockouts"
        Me.cmdDeleteAllLockouts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteAllLockouts.Size = New System.Drawing.Size(113, 22)
        Me.cmdDeleteAllLockouts.TabIndex = 62
        Me.cmdDeleteAllLockouts.Text = "Delete All Lockouts"
        Me.cmdDeleteAllLockouts.UseVisualStyleBackColor = False
        '
        'cmdDeleteLockout
        '
        Me.cmdDeleteLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDeleteLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteLockout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteLockout.Location = New System.Drawing.Point(24, 140)
        Me.cmdDeleteLockout.Name = "cmdDeleteLockout"
        Me.cmdDeleteLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteLockout.Size = New System.Drawing.Size(113, 22)
        Me.cmdDeleteLockout.TabIndex = 61
        Me.cmdDeleteLockout.Text = "Delete Lockout"
        Me.cmdDeleteLockout.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(73, 20)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "Time Out (s):"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdSelectAll)
        Me.Frame1.Controls.Add(Me.lstIDLimits)
        Me.Frame1.Controls.Add(Me.chkSeparateAudio)
        Me.Frame1.Controls.Add(Me.chkSkipEncrypted)
        Me.Frame1.Controls.Add(Me.chkTrackSquelch)
        Me.Frame1.Controls.Add(Me.chkIDLimits)
        Me.Frame1.Controls.Add(Me.cmdLimitAdd)
        Me.Frame1.Controls.Add(Me.cmdLimitEdit)
        Me.Frame1.Controls.Add(Me.cmdLimitDelete)
        Me.Frame1.Controls.Add(Me.cboAlerts)
        Me.Frame1.Controls.Add(Me.chkStatusBit)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 9)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(289, 209)
        Me.Frame1.TabIndex = 39
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Tracking"
        '
        'lstIDLimits
        '
        Me.lstIDLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIDLimits.FormattingEnabled = True
        Me.lstIDLimits.IntegralHeight = False
        Me.lstIDLimits.Location = New System.Drawing.Point(74, 92)
        Me.lstIDLimits.Name = "lstIDLimits"
        Me.lstIDLimits.Size = New System.Drawing.Size(206, 111)
        Me.lstIDLimits.TabIndex = 64
        '
        'cboAlerts
        '
        Me.cboAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.cboAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAlerts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlerts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAlerts.Location = New System.Drawing.Point(68, 16)
        Me.cboAlerts.Name = "cboAlerts"
        Me.cboAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAlerts.Size = New System.Drawing.Size(215, 21)
        Me.cboAlerts.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Alerts:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabTrunking
        '
        Me.tabTrunking.Controls.Add(Me.fraFrequencies)
        Me.tabTrunking.Controls.Add(Me.fraUIDs)
        Me.tabTrunking.Location = New System.Drawing.Point(4, 22)
        Me.tabTrunking.Name = "tabTrunking"
        Me.tabTrunking.Size = New System.Drawing.Size(628, 427)
        Me.tabTrunking.TabIndex = 2
        Me.tabTrunking.Text = "Trunking"
        Me.tabTrunking.UseVisualStyleBackColor = True
        '
        'fraFrequencies
        '
        Me.fraFrequencies.Controls.Add(Me.grdFrequencies)
        Me.fraFrequencies.Controls.Add(Me.cmdDeleteAllFrequencies)
        Me.fraFrequencies.Controls.Add(Me.cmdDeleteFrequencies)
        Me.fraFrequencies.Location = New System.Drawing.Point(328, 4)
        Me.fraFrequencies.Name = "fraFrequencies"
        Me.fraFrequencies.Size = New System.Drawing.Size(296, 420)
        Me.fraFrequencies.TabIndex = 1
        Me.fraFrequencies.TabStop = False
        Me.fraFrequencies.Text = "Frequencies"
        '
        'fraUIDs
        '
        Me.fraUIDs.Controls.Add(Me.cmdDeleteAllRadioIDs)
        Me.fraUIDs.Controls.Add(Me.cmdDeleteRadioIDs)
        Me.fraUIDs.Controls.Add(Me.lblTalkGroups)
        Me.fraUIDs.Controls.Add(Me.lstTalkGroups)
        Me.fraUIDs.Controls.Add(Me.grdUIDs)
        Me.fraUIDs.Location = New System.Drawing.Point(4, 4)
        Me.fraUIDs.Name = "fraUIDs"
        Me.fraUIDs.Size = New System.Drawing.Size(320, 420)
        Me.fraUIDs.TabIndex = 0
        Me.fraUIDs.TabStop = False
        Me.fraUIDs.Text = "Unit IDs"
        '
        'lblTalkGroups
        '
        Me.lblTalkGroups.Location = New System.Drawing.Point(12, 322)
        Me.lblTalkGroups.Name = "lblTalkGroups"
        Me.lblTalkGroups.Size = New System.Drawing.Size(96, 14)
        Me.lblTalkGroups.TabIndex = 2
        Me.lblTalkGroups.Text = "Talk Groups"
        '
        'lstTalkGroups
        '
        Me.lstTalkGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTalkGroups.FormattingEnabled = True
        Me.lstTalkGroups.IntegralHeight = False
        Me.lstTalkGroups.Location = New System.Drawing.Point(8, 338)
        Me.lstTalkGroups.Name = "lstTalkGroups"
        Me.lstTalkGroups.Size = New System.Drawing.Size(304, 76)
        Me.lstTalkGroups.TabIndex = 1
        '
        'chkConventional
        '
        Me.chkConventional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConventional.Location = New System.Drawing.Point(408, 4)
        Me.chkConventional.Name = "chkConventional"
        Me.chkConventional.Size = New System.Drawing.Size(96, 20)
        Me.chkConventional.TabIndex = 67
        Me.chkConventional.Text = "Conventional"
        Me.chkConventional.UseVisualStyleBackColor = True
        '
        'chkDisplay
        '
        Me.chkDisplay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDisplay.Location = New System.Drawing.Point(528, 28)
        Me.chkDisplay.Name = "chkDisplay"
        Me.chkDisplay.Size = New System.Drawing.Size(100, 20)
        Me.chkDisplay.TabIndex = 68
        Me.chkDisplay.Text = "Display in List"
        Me.chkDisplay.UseVisualStyleBackColor = True
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'frmSystemEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(644, 524)
        Me.Controls.Add(Me.chkDisplay)
        Me.Controls.Add(Me.chkConventional)
        Me.Controls.Add(Me.tabSystem)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblSystemFile)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblSystemType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSystemName)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerSystemEdit.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(95, 120)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSystemEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "System Settings"
        CType(Me.grdUIDs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsUnitIDs.ResumeLayout(False)
        CType(Me.grdFrequencies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmdFrequencies.ResumeLayout(False)
        CType(Me.grdChannels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsChannels.ResumeLayout(False)
        CType(Me.grdLockouts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmdLockouts.ResumeLayout(False)
        Me.tabSystem.ResumeLayout(False)
        Me.tabIDs.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.fraLogging.ResumeLayout(False)
        Me.fraLogging.PerformLayout()
        Me.fraRecording.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.tabTrunking.ResumeLayout(False)
        Me.fraFrequencies.ResumeLayout(False)
        Me.fraUIDs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
