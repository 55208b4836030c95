<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFileImport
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdSetWidth As System.Windows.Forms.Button
	Public WithEvents txtColWidth As System.Windows.Forms.TextBox
	Public WithEvents optDelimited As System.Windows.Forms.RadioButton
	Public WithEvents optFixed As System.Windows.Forms.RadioButton
	Public WithEvents txtOther As System.Windows.Forms.TextBox
	Public WithEvents chkOther As System.Windows.Forms.CheckBox
	Public WithEvents chkSpace As System.Windows.Forms.CheckBox
	Public WithEvents chkTab As System.Windows.Forms.CheckBox
	Public WithEvents chkSemicolon As System.Windows.Forms.CheckBox
	Public WithEvents chkComma As System.Windows.Forms.CheckBox
	Public WithEvents fraDelimiters As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileImport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSetWidth = New System.Windows.Forms.Button()
        Me.txtColWidth = New System.Windows.Forms.TextBox()
        Me.optDelimited = New System.Windows.Forms.RadioButton()
        Me.optFixed = New System.Windows.Forms.RadioButton()
        Me.fraDelimiters = New System.Windows.Forms.GroupBox()
        Me.chk2Spaces = New System.Windows.Forms.CheckBox()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.chkOther = New System.Windows.Forms.CheckBox()
        Me.chkSpace = New System.Windows.Forms.CheckBox()
        Me.chkTab = New System.Windows.Forms.CheckBox()
        Me.chkSemicolon = New System.Windows.Forms.CheckBox()
        Me.chkComma = New System.Windows.Forms.CheckBox()
        Me.grdImport = New System.Windows.Forms.DataGridView()
        Me.cmsColAssign = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAssignNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignID = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignSquelch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignComment = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignIdentified = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignPriority = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignFlags = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAssignColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.cboMode = New System.Windows.Forms.ComboBox()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveConfigAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.fraDelimiters.SuspendLayout()
        CType(Me.grdImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsColAssign.SuspendLayout()
        Me.mnuImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(504, 28)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(61, 24)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "&Import"
        Me.ToolTip1.SetToolTip(Me.cmdOK, "Save Selected Entry")
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(580, 28)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(61, 24)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSetWidth
        '
        Me.cmdSetWidth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetWidth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetWidth.Location = New System.Drawing.Point(136, 28)
        Me.cmdSetWidth.Name = "cmdSetWidth"
        Me.cmdSetWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetWidth.Size = New System.Drawing.Size(65, 24)
        Me.cmdSetWidth.TabIndex = 10
        Me.cmdSetWidth.Text = "Set Width"
        Me.cmdSetWidth.UseVisualStyleBackColor = False
        '
        'txtColWidth
        '
        Me.txtColWidth.AcceptsReturn = True
        Me.txtColWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtColWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtColWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtColWidth.Location = New System.Drawing.Point(92, 32)
        Me.txtColWidth.MaxLength = 0
        Me.txtColWidth.Name = "txtColWidth"
        Me.txtColWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtColWidth.Size = New System.Drawing.Size(37, 20)
        Me.txtColWidth.TabIndex = 9
        '
        'optDelimited
        '
        Me.optDelimited.BackColor = System.Drawing.SystemColors.Control
        Me.optDelimited.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDelimited.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDelimited.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDelimited.Location = New System.Drawing.Point(8, 76)
        Me.optDelimited.Name = "optDelimited"
        Me.optDelimited.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDelimited.Size = New System.Drawing.Size(73, 20)
        Me.optDelimited.TabIndex = 8
        Me.optDelimited.TabStop = True
        Me.optDelimited.Text = "Delimited"
        Me.optDelimited.UseVisualStyleBackColor = False
        '
        'optFixed
        '
        Me.optFixed.BackColor = System.Drawing.SystemColors.Control
        Me.optFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixed.Location = New System.Drawing.Point(8, 32)
        Me.optFixed.Name = "optFixed"
        Me.optFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixed.Size = New System.Drawing.Size(85, 20)
        Me.optFixed.TabIndex = 7
        Me.optFixed.TabStop = True
        Me.optFixed.Text = "Fixed Width"
        Me.optFixed.UseVisualStyleBackColor = False
        '
        'fraDelimiters
        '
        Me.fraDelimiters.BackColor = System.Drawing.SystemColors.Control
        Me.fraDelimiters.Controls.Add(Me.chk2Spaces)
        Me.fraDelimiters.Controls.Add(Me.txtOther)
        Me.fraDelimiters.Controls.Add(Me.chkOther)
        Me.fraDelimiters.Controls.Add(Me.chkSpace)
        Me.fraDelimiters.Controls.Add(Me.chkTab)
        Me.fraDelimiters.Controls.Add(Me.chkSemicolon)
        Me.fraDelimiters.Controls.Add(Me.chkComma)
        Me.fraDelimiters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraDelimiters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDelimiters.Location = New System.Drawing.Point(84, 60)
        Me.fraDelimiters.Name = "fraDelimiters"
        Me.fraDelimiters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDelimiters.Size = New System.Drawing.Size(496, 44)
        Me.fraDelimiters.TabIndex = 1
        Me.fraDelimiters.TabStop = False
        Me.fraDelimiters.Text = "Delimiters"
        '
        'chk2Spaces
        '
        Me.chk2Spaces.BackColor = System.Drawing.SystemColors.Control
        Me.chk2Spaces.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk2Spaces.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2Spaces.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk2Spaces.Location = New System.Drawing.Point(312, 16)
        Me.chk2Spaces.Name = "chk2Spaces"
        Me.chk2Spaces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk2Spaces.Size = New System.Drawing.Size(72, 20)
        Me.chk2Spaces.TabIndex = 13
        Me.chk2Spaces.Text = "2 Spaces"
        Me.chk2Spaces.UseVisualStyleBackColor = False
        '
        'txtOther
        '
        Me.txtOther.AcceptsReturn = True
        Me.txtOther.BackColor = System.Drawing.SystemColors.Window
        Me.txtOther.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOther.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOther.Location = New System.Drawing.Point(448, 16)
        Me.txtOther.MaxLength = 0
        Me.txtOther.Name = "txtOther"
        Me.txtOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOther.Size = New System.Drawing.Size(36, 20)
        Me.txtOther.TabIndex = 12
        '
        'chkOther
        '
        Me.chkOther.BackColor = System.Drawing.SystemColors.Control
        Me.chkOther.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOther.Location = New System.Drawing.Point(396, 16)
        Me.chkOther.Name = "chkOther"
        Me.chkOther.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOther.Size = New System.Drawing.Size(68, 20)
        Me.chkOther.TabIndex = 11
        Me.chkOther.Text = "Other"
        Me.chkOther.UseVisualStyleBackColor = False
        '
        'chkSpace
        '
        Me.chkSpace.BackColor = System.Drawing.SystemColors.Control
        Me.chkSpace.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSpace.Location = New System.Drawing.Point(168, 16)
        Me.chkSpace.Name = "chkSpace"
        Me.chkSpace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSpace.Size = New System.Drawing.Size(57, 20)
        Me.chkSpace.TabIndex = 5
        Me.chkSpace.Text = "Space"
        Me.chkSpace.UseVisualStyleBackColor = False
        '
        'chkTab
        '
        Me.chkTab.BackColor = System.Drawing.SystemColors.Control
        Me.chkTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTab.Location = New System.Drawing.Point(244, 16)
        Me.chkTab.Name = "chkTab"
        Me.chkTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTab.Size = New System.Drawing.Size(56, 20)
        Me.chkTab.TabIndex = 4
        Me.chkTab.Text = "Tab"
        Me.chkTab.UseVisualStyleBackColor = False
        '
        'chkSemicolon
        '
        Me.chkSemicolon.BackColor = System.Drawing.SystemColors.Control
        Me.chkSemicolon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSemicolon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSemicolon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSemicolon.Location = New System.Drawing.Point(88, 16)
        Me.chkSemicolon.Name = "chkSemicolon"
        Me.chkSemicolon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSemicolon.Size = New System.Drawing.Size(77, 20)
        Me.chkSemicolon.TabIndex = 3
        Me.chkSemicolon.Text = "Semicolon"
        Me.chkSemicolon.UseVisualStyleBackColor = False
        '
        'chkComma
        '
        Me.chkComma.BackColor = System.Drawing.SystemColors.Control
        Me.chkComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkComma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkComma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkComma.Location = New System.Drawing.Point(12, 16)
        Me.chkComma.Name = "chkComma"
        Me.chkComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkComma.Size = New System.Drawing.Size(77, 20)
        Me.chkComma.TabIndex = 2
        Me.chkComma.Text = "Comma"
        Me.chkComma.UseVisualStyleBackColor = False
        '
        'grdImport
        '
        Me.grdImport.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdImport.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdImport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdImport.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdImport.Location = New System.Drawing.Point(4, 108)
        Me.grdImport.Name = "grdImport"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdImport.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdImport.RowHeadersVisible = False
        Me.grdImport.RowTemplate.Height = 20
        Me.grdImport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdImport.Size = New System.Drawing.Size(640, 284)
        Me.grdImport.TabIndex = 19
        '
        'cmsColAssign
        '
        Me.cmsColAssign.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAssignNone, Me.mnuAssignID, Me.mnuAssignSquelch, Me.mnuAssignDescription, Me.mnuAssignComment, Me.mnuAssignIdentified, Me.mnuAssignPriority, Me.mnuAssignFlags, Me.mnuAssignColor, Me.ToolStripMenuItem1, Me.CancelToolStripMenuItem})
        Me.cmsColAssign.Name = "mnuColAssign"
        Me.cmsColAssign.Size = New System.Drawing.Size(158, 230)
        '
        'mnuAssignNone
        '
        Me.mnuAssignNone.Name = "mnuAssignNone"
        Me.mnuAssignNone.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignNone.Text = "None"
        '
        'mnuAssignID
        '
        Me.mnuAssignID.Name = "mnuAssignID"
        Me.mnuAssignID.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignID.Text = "ID / Frequency"
        '
        'mnuAssignSquelch
        '
        Me.mnuAssignSquelch.Name = "mnuAssignSquelch"
        Me.mnuAssignSquelch.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignSquelch.Text = "Squelch"
        '
        'mnuAssignDescription
        '
        Me.mnuAssignDescription.Name = "mnuAssignDescription"
        Me.mnuAssignDescription.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignDescription.Text = "Description"
        '
        'mnuAssignComment
        '
        Me.mnuAssignComment.Name = "mnuAssignComment"
        Me.mnuAssignComment.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignComment.Text = "Comment"
        '
        'mnuAssignIdentified
        '
        Me.mnuAssignIdentified.Name = "mnuAssignIdentified"
        Me.mnuAssignIdentified.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignIdentified.Text = "Identified"
        '
        'mnuAssignPriority
        '
        Me.mnuAssignPriority.Name = "mnuAssignPriority"
        Me.mnuAssignPriority.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignPriority.Text = "Priority"
        '
        'mnuAssignFlags
        '
        Me.mnuAssignFlags.Name = "mnuAssignFlags"
        Me.mnuAssignFlags.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignFlags.Text = "Flags"
        '
        'mnuAssignColor
        '
        Me.mnuAssignColor.Name = "mnuAssignColor"
        Me.mnuAssignColor.Size = New System.Drawing.Size(157, 22)
        Me.mnuAssignColor.Text = "Color"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(154, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'lblMode
        '
        Me.lblMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMode.Location = New System.Drawing.Point(272, 32)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMode.Size = New System.Drawing.Size(72, 20)
        Me.lblMode.TabIndex = 34
        Me.lblMode.Text = "Import Mode:"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMode
        '
        Me.cboMode.FormattingEnabled = True
        Me.cboMode.Location = New System.Drawing.Point(344, 32)
        Me.cboMode.Name = "cboMode"
        Me.cboMode.Size = New System.Drawing.Size(148, 21)
        Me.cboMode.TabIndex = 33
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(88, 20)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration:"
        '
        'mnuImport
        '
        Me.mnuImport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuConfiguration})
        Me.mnuImport.Location = New System.Drawing.Point(0, 0)
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(650, 24)
        Me.mnuImport.TabIndex = 35
        Me.mnuImport.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenImport, Me.mnuOpenConfig, Me.mnuSaveConfig, Me.mnuSaveConfigAs})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuOpenImport
        '
        Me.mnuOpenImport.Name = "mnuOpenImport"
        Me.mnuOpenImport.Size = New System.Drawing.Size(192, 22)
        Me.mnuOpenImport.Text = "Open Import File"
        '
        'mnuOpenConfig
        '
        Me.mnuOpenConfig.Name = "mnuOpenConfig"
        Me.mnuOpenConfig.Size = New System.Drawing.Size(192, 22)
        Me.mnuOpenConfig.Text = "Open Configuration"
        '
        'mnuSaveConfig
        '
        Me.mnuSaveConfig.Name = "mnuSaveConfig"
        Me.mnuSaveConfig.Size = New System.Drawing.Size(192, 22)
        Me.mnuSaveConfig.Text = "Save Configuration"
        '
        'mnuSaveConfigAs
        '
        Me.mnuSaveConfigAs.Name = "mnuSaveConfigAs"
        Me.mnuSaveConfigAs.Size = New System.Drawing.Size(192, 22)
        Me.mnuSaveConfigAs.Text = "Save Configuration As"
        '
        'mnuEdit
        '
        Me.mnuEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPaste, Me.mnuDelete, Me.mnuClearData})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Size = New System.Drawing.Size(145, 22)
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(145, 22)
        Me.mnuDelete.Text = "Delete Rows"
        '
        'mnuClearData
        '
        Me.mnuClearData.Name = "mnuClearData"
        Me.mnuClearData.Size = New System.Drawing.Size(145, 22)
        Me.mnuClearData.Text = "Clear Data"
        '
        'mnuConfiguration
        '
        Me.mnuConfiguration.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuConfiguration.Name = "mnuConfiguration"
        Me.mnuConfiguration.Size = New System.Drawing.Size(88, 20)
        Me.mnuConfiguration.Text = "Configuration:"
        '
        'frmFileImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(650, 397)
        Me.Controls.Add(Me.mnuImport)
        Me.Controls.Add(Me.grdImport)
        Me.Controls.Add(Me.txtColWidth)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.cboMode)
        Me.Controls.Add(Me.optFixed)
        Me.Controls.Add(Me.fraDelimiters)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSetWidth)
        Me.Controls.Add(Me.optDelimited)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(143, 128)
        Me.MainMenuStrip = Me.mnuImport
        Me.MinimumSize = New System.Drawing.Size(658, 424)
        Me.Name = "frmFileImport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Import"
        Me.fraDelimiters.ResumeLayout(False)
        Me.fraDelimiters.PerformLayout()
        CType(Me.grdImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsColAssign.ResumeLayout(False)
        Me.mnuImport.ResumeLayout(False)
        Me.mnuImport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdImport As System.Windows.Forms.DataGridView
    Friend WithEvents cmsColAssign As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAssignNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignDescription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignIdentified As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignPriority As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignFlags As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents cboMode As System.Windows.Forms.ComboBox
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveConfigAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssignSquelch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents chk2Spaces As System.Windows.Forms.CheckBox
    Friend WithEvents mnuClearData As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
