Partial Class frmPlayer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlayer))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tipPlayer = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPrevSegment = New System.Windows.Forms.Button
        Me.cmdNextSegment = New System.Windows.Forms.Button
        Me.cmdComment = New System.Windows.Forms.Button
        Me.cmdCutSegment = New System.Windows.Forms.Button
        Me.cmdFastForward = New System.Windows.Forms.Button
        Me.cmdReverse = New System.Windows.Forms.Button
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.cmdStop = New System.Windows.Forms.Button
        Me.cmdRewind = New System.Windows.Forms.Button
        Me.lblSegmentComment = New System.Windows.Forms.Label
        Me.lblSegmentPos = New System.Windows.Forms.Label
        Me.lblPosition = New System.Windows.Forms.Label
        Me.lblLength = New System.Windows.Forms.Label
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdIdentify = New System.Windows.Forms.Button
        Me.grdSearch = New System.Windows.Forms.DataGridView
        Me.colSrchSystem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSrchID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSrchTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSrchLength = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSrchDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdRepeat = New System.Windows.Forms.Button
        Me.cmdUseCurrent = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.txtUID = New System.Windows.Forms.TextBox
        Me.txtWindowEnd = New System.Windows.Forms.TextBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.txtWindowBeg = New System.Windows.Forms.TextBox
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtTGFilter = New System.Windows.Forms.TextBox
        Me.grdIndex = New System.Windows.Forms.DataGridView
        Me.colTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLength = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colComments = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsSegments = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopyIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyComment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchSelectedUIDs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchAllUIDs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimeSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSegmentsCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.grdWavFiles = New System.Windows.Forms.DataGridView
        Me.colSystem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSquelch = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStartTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFileTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fraSplit = New System.Windows.Forms.Panel
        Me.fraSearch = New System.Windows.Forms.GroupBox
        Me.fraTGFilter = New System.Windows.Forms.GroupBox
        Me.fraSearchType = New System.Windows.Forms.GroupBox
        Me.chkSearchUnitID = New System.Windows.Forms.CheckBox
        Me.chkSearchTime = New System.Windows.Forms.CheckBox
        Me.fraUnitID = New System.Windows.Forms.GroupBox
        Me.fraTime = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraSegments = New System.Windows.Forms.GroupBox
        Me.vsbVolume = New System.Windows.Forms.VScrollBar
        Me.hsbTime = New System.Windows.Forms.HScrollBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblVolume5 = New System.Windows.Forms.Label
        Me.lblVolume4 = New System.Windows.Forms.Label
        Me.lblVolume3 = New System.Windows.Forms.Label
        Me.lblVolume2 = New System.Windows.Forms.Label
        Me.lblVolume1 = New System.Windows.Forms.Label
        Me.lblVolume0 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tmrPlayBack = New System.Windows.Forms.Timer(Me.components)
        Me.fraFiles = New System.Windows.Forms.GroupBox
        Me.cmdBack = New System.Windows.Forms.Button
        Me.lblComments = New System.Windows.Forms.Label
        Me.cmdLockout = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.mnuPlayback = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDefaultFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSingleSegment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPlayStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VisibleFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSquelch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDescription = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDateTime = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilesCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider
        Me.cmsSearch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCopySearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyWavFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsWavFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSegments.SuspendLayout()
        CType(Me.grdWavFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSearch.SuspendLayout()
        Me.fraTGFilter.SuspendLayout()
        Me.fraSearchType.SuspendLayout()
        Me.fraUnitID.SuspendLayout()
        Me.fraTime.SuspendLayout()
        Me.fraSegments.SuspendLayout()
        Me.fraFiles.SuspendLayout()
        Me.mnuPlayback.SuspendLayout()
        Me.cmsFiles.SuspendLayout()
        Me.cmsSearch.SuspendLayout()
        Me.cmsWavFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrevSegment
        '
        Me.cmdPrevSegment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrevSegment.BackgroundImage = CType(resources.GetObject("cmdPrevSegment.BackgroundImage"), System.Drawing.Image)
        Me.cmdPrevSegment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdPrevSegment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrevSegment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrevSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrevSegment.Location = New System.Drawing.Point(168, 276)
        Me.cmdPrevSegment.Name = "cmdPrevSegment"
        Me.cmdPrevSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrevSegment.Size = New System.Drawing.Size(29, 17)
        Me.cmdPrevSegment.TabIndex = 12
        Me.cmdPrevSegment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdPrevSegment, "Previous Segment")
        Me.cmdPrevSegment.UseVisualStyleBackColor = False
        '
        'cmdNextSegment
        '
        Me.cmdNextSegment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextSegment.BackgroundImage = CType(resources.GetObject("cmdNextSegment.BackgroundImage"), System.Drawing.Image)
        Me.cmdNextSegment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdNextSegment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNextSegment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNextSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNextSegment.Location = New System.Drawing.Point(200, 276)
        Me.cmdNextSegment.Name = "cmdNextSegment"
        Me.cmdNextSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNextSegment.Size = New System.Drawing.Size(29, 17)
        Me.cmdNextSegment.TabIndex = 13
        Me.cmdNextSegment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdNextSegment, "Next Segment")
        Me.cmdNextSegment.UseVisualStyleBackColor = False
        '
        'cmdComment
        '
        Me.cmdComment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdComment.BackgroundImage = CType(resources.GetObject("cmdComment.BackgroundImage"), System.Drawing.Image)
        Me.cmdComment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdComment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdComment.Location = New System.Drawing.Point(292, 276)
        Me.cmdComment.Name = "cmdComment"
        Me.cmdComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdComment.Size = New System.Drawing.Size(23, 17)
        Me.cmdComment.TabIndex = 15
        Me.cmdComment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdComment, "Add Comment")
        Me.cmdComment.UseVisualStyleBackColor = False
        '
        'cmdCutSegment
        '
        Me.cmdCutSegment.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCutSegment.BackgroundImage = CType(resources.GetObject("cmdCutSegment.BackgroundImage"), System.Drawing.Image)
        Me.cmdCutSegment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdCutSegment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCutSegment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCutSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCutSegment.Location = New System.Drawing.Point(264, 276)
        Me.cmdCutSegment.Name = "cmdCutSegment"
        Me.cmdCutSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCutSegment.Size = New System.Drawing.Size(23, 17)
        Me.cmdCutSegment.TabIndex = 14
        Me.cmdCutSegment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdCutSegment, "Cut Segment")
        Me.cmdCutSegment.UseVisualStyleBackColor = False
        '
        'cmdFastForward
        '
        Me.cmdFastForward.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFastForward.BackgroundImage = CType(resources.GetObject("cmdFastForward.BackgroundImage"), System.Drawing.Image)
        Me.cmdFastForward.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdFastForward.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFastForward.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFastForward.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFastForward.Location = New System.Drawing.Point(136, 276)
        Me.cmdFastForward.Name = "cmdFastForward"
        Me.cmdFastForward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFastForward.Size = New System.Drawing.Size(29, 17)
        Me.cmdFastForward.TabIndex = 11
        Me.cmdFastForward.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdFastForward, "Forward (5 sec. skip)")
        Me.cmdFastForward.UseVisualStyleBackColor = False
        '
        'cmdReverse
        '
        Me.cmdReverse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReverse.BackgroundImage = CType(resources.GetObject("cmdReverse.BackgroundImage"), System.Drawing.Image)
        Me.cmdReverse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdReverse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReverse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReverse.Location = New System.Drawing.Point(40, 276)
        Me.cmdReverse.Name = "cmdReverse"
        Me.cmdReverse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverse.Size = New System.Drawing.Size(29, 17)
        Me.cmdReverse.TabIndex = 8
        Me.cmdReverse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdReverse, "Reverse (5 sec. skip)")
        Me.cmdReverse.UseVisualStyleBackColor = False
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlay.BackgroundImage = CType(resources.GetObject("cmdPlay.BackgroundImage"), System.Drawing.Image)
        Me.cmdPlay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdPlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlay.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlay.Location = New System.Drawing.Point(104, 276)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlay.Size = New System.Drawing.Size(29, 17)
        Me.cmdPlay.TabIndex = 10
        Me.cmdPlay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdPlay, "Play")
        Me.cmdPlay.UseVisualStyleBackColor = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStop.BackgroundImage = CType(resources.GetObject("cmdStop.BackgroundImage"), System.Drawing.Image)
        Me.cmdStop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStop.Location = New System.Drawing.Point(72, 276)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(29, 17)
        Me.cmdStop.TabIndex = 9
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdStop, "Stop / Pause")
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'cmdRewind
        '
        Me.cmdRewind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRewind.BackgroundImage = CType(resources.GetObject("cmdRewind.BackgroundImage"), System.Drawing.Image)
        Me.cmdRewind.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRewind.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRewind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRewind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRewind.Location = New System.Drawing.Point(8, 276)
        Me.cmdRewind.Name = "cmdRewind"
        Me.cmdRewind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRewind.Size = New System.Drawing.Size(29, 17)
        Me.cmdRewind.TabIndex = 7
        Me.cmdRewind.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdRewind, "Rewind")
        Me.cmdRewind.UseVisualStyleBackColor = False
        '
        'lblSegmentComment
        '
        Me.lblSegmentComment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegmentComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSegmentComment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSegmentComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegmentComment.Location = New System.Drawing.Point(180, 240)
        Me.lblSegmentComment.Name = "lblSegmentComment"
        Me.lblSegmentComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSegmentComment.Size = New System.Drawing.Size(136, 13)
        Me.lblSegmentComment.TabIndex = 48
        Me.tipPlayer.SetToolTip(Me.lblSegmentComment, "Total Length")
        '
        'lblSegmentPos
        '
        Me.lblSegmentPos.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegmentPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSegmentPos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSegmentPos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegmentPos.Location = New System.Drawing.Point(8, 240)
        Me.lblSegmentPos.Name = "lblSegmentPos"
        Me.lblSegmentPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSegmentPos.Size = New System.Drawing.Size(52, 16)
        Me.lblSegmentPos.TabIndex = 39
        Me.lblSegmentPos.Text = "00:00.00"
        Me.lblSegmentPos.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipPlayer.SetToolTip(Me.lblSegmentPos, "Current Position")
        '
        'lblPosition
        '
        Me.lblPosition.BackColor = System.Drawing.SystemColors.Control
        Me.lblPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPosition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPosition.Location = New System.Drawing.Point(68, 240)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPosition.Size = New System.Drawing.Size(52, 16)
        Me.lblPosition.TabIndex = 32
        Me.lblPosition.Text = "00:00.00"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipPlayer.SetToolTip(Me.lblPosition, "Current Position")
        '
        'lblLength
        '
        Me.lblLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLength.Location = New System.Drawing.Point(128, 240)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLength.Size = New System.Drawing.Size(52, 16)
        Me.lblLength.TabIndex = 30
        Me.lblLength.Text = "00:00.00"
        Me.lblLength.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipPlayer.SetToolTip(Me.lblLength, "Total Length")
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(68, 272)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(57, 21)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "&Delete"
        Me.tipPlayer.SetToolTip(Me.cmdDelete, "Delete Selected Audio Files")
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefresh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Location = New System.Drawing.Point(128, 272)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefresh.Size = New System.Drawing.Size(57, 21)
        Me.cmdRefresh.TabIndex = 3
        Me.cmdRefresh.Text = "&Refresh"
        Me.tipPlayer.SetToolTip(Me.cmdRefresh, "Reload Audio File List")
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdIdentify
        '
        Me.cmdIdentify.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIdentify.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIdentify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIdentify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIdentify.Location = New System.Drawing.Point(8, 272)
        Me.cmdIdentify.Name = "cmdIdentify"
        Me.cmdIdentify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIdentify.Size = New System.Drawing.Size(57, 21)
        Me.cmdIdentify.TabIndex = 1
        Me.cmdIdentify.Text = "&Identify"
        Me.tipPlayer.SetToolTip(Me.cmdIdentify, "Indentify Selected ID")
        Me.cmdIdentify.UseVisualStyleBackColor = False
        '
        'grdSearch
        '
        Me.grdSearch.AllowUserToAddRows = False
        Me.grdSearch.AllowUserToDeleteRows = False
        Me.grdSearch.AllowUserToResizeRows = False
        Me.grdSearch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdSearch.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSrchSystem, Me.colSrchID, Me.colSrchTime, Me.colSrchLength, Me.colSrchDescription})
        Me.grdSearch.ContextMenuStrip = Me.cmsSearch
        Me.grdSearch.Location = New System.Drawing.Point(8, 16)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.ReadOnly = True
        Me.grdSearch.RowHeadersVisible = False
        Me.grdSearch.RowTemplate.Height = 18
        Me.grdSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSearch.ShowCellToolTips = False
        Me.grdSearch.Size = New System.Drawing.Size(410, 232)
        Me.grdSearch.TabIndex = 47
        Me.tipPlayer.SetToolTip(Me.grdSearch, "Double-Click to Play, Right-Click for Options")
        '
        'colSrchSystem
        '
        Me.colSrchSystem.HeaderText = "System"
        Me.colSrchSystem.Name = "colSrchSystem"
        Me.colSrchSystem.ReadOnly = True
        Me.colSrchSystem.Width = 50
        '
        'colSrchID
        '
        Me.colSrchID.HeaderText = "ID"
        Me.colSrchID.Name = "colSrchID"
        Me.colSrchID.ReadOnly = True
        Me.colSrchID.Width = 50
        '
        'colSrchTime
        '
        Me.colSrchTime.HeaderText = "Time"
        Me.colSrchTime.Name = "colSrchTime"
        Me.colSrchTime.ReadOnly = True
        Me.colSrchTime.Width = 50
        '
        'colSrchLength
        '
        Me.colSrchLength.HeaderText = "Length"
        Me.colSrchLength.Name = "colSrchLength"
        Me.colSrchLength.ReadOnly = True
        Me.colSrchLength.Width = 50
        '
        'colSrchDescription
        '
        Me.colSrchDescription.HeaderText = "Description"
        Me.colSrchDescription.Name = "colSrchDescription"
        Me.colSrchDescription.ReadOnly = True
        Me.colSrchDescription.Width = 50
        '
        'cmdRepeat
        '
        Me.cmdRepeat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRepeat.BackgroundImage = CType(resources.GetObject("cmdRepeat.BackgroundImage"), System.Drawing.Image)
        Me.cmdRepeat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRepeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRepeat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRepeat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRepeat.Location = New System.Drawing.Point(232, 276)
        Me.cmdRepeat.Name = "cmdRepeat"
        Me.cmdRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRepeat.Size = New System.Drawing.Size(29, 17)
        Me.cmdRepeat.TabIndex = 50
        Me.cmdRepeat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipPlayer.SetToolTip(Me.cmdRepeat, "Loop")
        Me.cmdRepeat.UseVisualStyleBackColor = False
        '
        'cmdUseCurrent
        '
        Me.cmdUseCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUseCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUseCurrent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUseCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUseCurrent.Location = New System.Drawing.Point(123, 68)
        Me.cmdUseCurrent.Name = "cmdUseCurrent"
        Me.cmdUseCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUseCurrent.Size = New System.Drawing.Size(74, 21)
        Me.cmdUseCurrent.TabIndex = 47
        Me.cmdUseCurrent.Text = "Use Current"
        Me.tipPlayer.SetToolTip(Me.cmdUseCurrent, "Use the time of the currently select audio segment.")
        Me.cmdUseCurrent.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(123, 13)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(74, 23)
        Me.cmdSearch.TabIndex = 2
        Me.cmdSearch.Text = "Search"
        Me.tipPlayer.SetToolTip(Me.cmdSearch, "Start Search")
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtUID
        '
        Me.txtUID.AcceptsReturn = True
        Me.txtUID.BackColor = System.Drawing.SystemColors.Window
        Me.txtUID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUID.Location = New System.Drawing.Point(8, 16)
        Me.txtUID.MaxLength = 0
        Me.txtUID.Name = "txtUID"
        Me.txtUID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUID.Size = New System.Drawing.Size(189, 20)
        Me.txtUID.TabIndex = 49
        Me.tipPlayer.SetToolTip(Me.txtUID, "Unit IDs to search for.")
        '
        'txtWindowEnd
        '
        Me.txtWindowEnd.AcceptsReturn = True
        Me.txtWindowEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txtWindowEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWindowEnd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWindowEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWindowEnd.Location = New System.Drawing.Point(140, 42)
        Me.txtWindowEnd.MaxLength = 0
        Me.txtWindowEnd.Name = "txtWindowEnd"
        Me.txtWindowEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWindowEnd.Size = New System.Drawing.Size(57, 20)
        Me.txtWindowEnd.TabIndex = 51
        Me.txtWindowEnd.Text = "00:00"
        Me.txtWindowEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tipPlayer.SetToolTip(Me.txtWindowEnd, "Time Window End")
        '
        'txtDate
        '
        Me.txtDate.AcceptsReturn = True
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDate.Location = New System.Drawing.Point(46, 16)
        Me.txtDate.MaxLength = 0
        Me.txtDate.Name = "txtDate"
        Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDate.Size = New System.Drawing.Size(57, 20)
        Me.txtDate.TabIndex = 48
        Me.txtDate.Text = "00/00/00"
        Me.txtDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tipPlayer.SetToolTip(Me.txtDate, "Time Frame Date")
        '
        'txtWindowBeg
        '
        Me.txtWindowBeg.AcceptsReturn = True
        Me.txtWindowBeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtWindowBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWindowBeg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWindowBeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWindowBeg.Location = New System.Drawing.Point(46, 42)
        Me.txtWindowBeg.MaxLength = 0
        Me.txtWindowBeg.Name = "txtWindowBeg"
        Me.txtWindowBeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWindowBeg.Size = New System.Drawing.Size(57, 20)
        Me.txtWindowBeg.TabIndex = 50
        Me.txtWindowBeg.Text = "00:00"
        Me.txtWindowBeg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tipPlayer.SetToolTip(Me.txtWindowBeg, "Time Window Start")
        '
        'txtTime
        '
        Me.txtTime.AcceptsReturn = True
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTime.Location = New System.Drawing.Point(140, 16)
        Me.txtTime.MaxLength = 0
        Me.txtTime.Name = "txtTime"
        Me.txtTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTime.Size = New System.Drawing.Size(57, 20)
        Me.txtTime.TabIndex = 49
        Me.txtTime.Text = "00:00:00"
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tipPlayer.SetToolTip(Me.txtTime, "Time Frame Time")
        '
        'txtTGFilter
        '
        Me.txtTGFilter.AcceptsReturn = True
        Me.txtTGFilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtTGFilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTGFilter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTGFilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTGFilter.Location = New System.Drawing.Point(8, 16)
        Me.txtTGFilter.MaxLength = 0
        Me.txtTGFilter.Name = "txtTGFilter"
        Me.txtTGFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTGFilter.Size = New System.Drawing.Size(189, 20)
        Me.txtTGFilter.TabIndex = 49
        Me.tipPlayer.SetToolTip(Me.txtTGFilter, "Ex: 1024 or 1024,1025 or 1024-1034")
        '
        'grdIndex
        '
        Me.grdIndex.AllowUserToAddRows = False
        Me.grdIndex.AllowUserToDeleteRows = False
        Me.grdIndex.AllowUserToResizeColumns = False
        Me.grdIndex.AllowUserToResizeRows = False
        Me.grdIndex.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdIndex.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdIndex.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.grdIndex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIndex.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTimeStamp, Me.colLength, Me.colComments})
        Me.grdIndex.ContextMenuStrip = Me.cmsSegments
        Me.grdIndex.Location = New System.Drawing.Point(8, 16)
        Me.grdIndex.Name = "grdIndex"
        Me.grdIndex.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIndex.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdIndex.RowHeadersVisible = False
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdIndex.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdIndex.RowTemplate.Height = 18
        Me.grdIndex.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdIndex.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIndex.ShowCellToolTips = False
        Me.grdIndex.Size = New System.Drawing.Size(281, 224)
        Me.grdIndex.TabIndex = 49
        Me.tipPlayer.SetToolTip(Me.grdIndex, "Double-Click to Play, Right-Click for Options")
        '
        'colTimeStamp
        '
        Me.colTimeStamp.HeaderText = "Date/Time"
        Me.colTimeStamp.Name = "colTimeStamp"
        Me.colTimeStamp.ReadOnly = True
        Me.colTimeStamp.Width = 95
        '
        'colLength
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLength.DefaultCellStyle = DataGridViewCellStyle2
        Me.colLength.HeaderText = "Length"
        Me.colLength.Name = "colLength"
        Me.colLength.ReadOnly = True
        Me.colLength.Width = 50
        '
        'colComments
        '
        Me.colComments.HeaderText = "Comments"
        Me.colComments.Name = "colComments"
        Me.colComments.ReadOnly = True
        '
        'cmsSegments
        '
        Me.cmsSegments.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyIndex, Me.mnuCopyComment, Me.mnuSearchSelectedUIDs, Me.mnuSearchAllUIDs, Me.mnuTimeSearch, Me.ToolStripMenuItem2, Me.mnuSegmentsCancel})
        Me.cmsSegments.Name = "cmsSegments"
        Me.cmsSegments.Size = New System.Drawing.Size(178, 142)
        '
        'mnuCopyIndex
        '
        Me.mnuCopyIndex.Name = "mnuCopyIndex"
        Me.mnuCopyIndex.Size = New System.Drawing.Size(177, 22)
        Me.mnuCopyIndex.Text = "Copy List"
        '
        'mnuCopyComment
        '
        Me.mnuCopyComment.Name = "mnuCopyComment"
        Me.mnuCopyComment.Size = New System.Drawing.Size(177, 22)
        Me.mnuCopyComment.Text = "Copy Comment(s)"
        '
        'mnuSearchSelectedUIDs
        '
        Me.mnuSearchSelectedUIDs.Name = "mnuSearchSelectedUIDs"
        Me.mnuSearchSelectedUIDs.Size = New System.Drawing.Size(177, 22)
        Me.mnuSearchSelectedUIDs.Text = "Search Selected UIDs"
        '
        'mnuSearchAllUIDs
        '
        Me.mnuSearchAllUIDs.Name = "mnuSearchAllUIDs"
        Me.mnuSearchAllUIDs.Size = New System.Drawing.Size(177, 22)
        Me.mnuSearchAllUIDs.Text = "Search All UIDs"
        '
        'mnuTimeSearch
        '
        Me.mnuTimeSearch.Name = "mnuTimeSearch"
        Me.mnuTimeSearch.Size = New System.Drawing.Size(177, 22)
        Me.mnuTimeSearch.Text = "Time Search"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(174, 6)
        '
        'mnuSegmentsCancel
        '
        Me.mnuSegmentsCancel.Name = "mnuSegmentsCancel"
        Me.mnuSegmentsCancel.Size = New System.Drawing.Size(177, 22)
        Me.mnuSegmentsCancel.Text = "Cancel"
        '
        'grdWavFiles
        '
        Me.grdWavFiles.AllowUserToAddRows = False
        Me.grdWavFiles.AllowUserToDeleteRows = False
        Me.grdWavFiles.AllowUserToResizeRows = False
        Me.grdWavFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdWavFiles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdWavFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdWavFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSystem, Me.colID, Me.colSquelch, Me.colSize, Me.colDescription, Me.colStartTime, Me.colFileTime})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdWavFiles.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdWavFiles.Location = New System.Drawing.Point(8, 16)
        Me.grdWavFiles.Name = "grdWavFiles"
        Me.grdWavFiles.ReadOnly = True
        Me.grdWavFiles.RowHeadersVisible = False
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWavFiles.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdWavFiles.RowTemplate.Height = 18
        Me.grdWavFiles.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdWavFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdWavFiles.ShowCellToolTips = False
        Me.grdWavFiles.Size = New System.Drawing.Size(288, 200)
        Me.grdWavFiles.TabIndex = 42
        Me.tipPlayer.SetToolTip(Me.grdWavFiles, "Double-Click to Play, Right-Click for Options")
        '
        'colSystem
        '
        Me.colSystem.HeaderText = "System"
        Me.colSystem.Name = "colSystem"
        Me.colSystem.ReadOnly = True
        Me.colSystem.Width = 50
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.Width = 50
        '
        'colSquelch
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSquelch.DefaultCellStyle = DataGridViewCellStyle16
        Me.colSquelch.HeaderText = "SQL"
        Me.colSquelch.Name = "colSquelch"
        Me.colSquelch.ReadOnly = True
        Me.colSquelch.Width = 30
        '
        'colSize
        '
        Me.colSize.HeaderText = "Size"
        Me.colSize.Name = "colSize"
        Me.colSize.ReadOnly = True
        Me.colSize.Width = 50
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Width = 50
        '
        'colStartTime
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colStartTime.DefaultCellStyle = DataGridViewCellStyle5
        Me.colStartTime.HeaderText = "Date/Time"
        Me.colStartTime.Name = "colStartTime"
        Me.colStartTime.ReadOnly = True
        '
        'colFileTime
        '
        Me.colFileTime.HeaderText = "File Time"
        Me.colFileTime.Name = "colFileTime"
        Me.colFileTime.ReadOnly = True
        Me.colFileTime.Visible = False
        Me.colFileTime.Width = 50
        '
        'fraSplit
        '
        Me.fraSplit.BackColor = System.Drawing.SystemColors.Control
        Me.fraSplit.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.fraSplit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSplit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSplit.Location = New System.Drawing.Point(312, 32)
        Me.fraSplit.Name = "fraSplit"
        Me.fraSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSplit.Size = New System.Drawing.Size(7, 299)
        Me.fraSplit.TabIndex = 49
        '
        'fraSearch
        '
        Me.fraSearch.BackColor = System.Drawing.SystemColors.Control
        Me.fraSearch.Controls.Add(Me.fraTGFilter)
        Me.fraSearch.Controls.Add(Me.fraSearchType)
        Me.fraSearch.Controls.Add(Me.fraUnitID)
        Me.fraSearch.Controls.Add(Me.fraTime)
        Me.fraSearch.Controls.Add(Me.grdSearch)
        Me.fraSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSearch.Location = New System.Drawing.Point(4, 335)
        Me.fraSearch.Name = "fraSearch"
        Me.fraSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSearch.Size = New System.Drawing.Size(640, 257)
        Me.fraSearch.TabIndex = 42
        Me.fraSearch.TabStop = False
        Me.fraSearch.Text = "Audio Search"
        '
        'fraTGFilter
        '
        Me.fraTGFilter.Controls.Add(Me.txtTGFilter)
        Me.fraTGFilter.Location = New System.Drawing.Point(424, 157)
        Me.fraTGFilter.Name = "fraTGFilter"
        Me.fraTGFilter.Size = New System.Drawing.Size(208, 44)
        Me.fraTGFilter.TabIndex = 53
        Me.fraTGFilter.TabStop = False
        Me.fraTGFilter.Text = "Talkgroup Filter"
        '
        'fraSearchType
        '
        Me.fraSearchType.Controls.Add(Me.cmdSearch)
        Me.fraSearchType.Controls.Add(Me.chkSearchUnitID)
        Me.fraSearchType.Controls.Add(Me.chkSearchTime)
        Me.fraSearchType.Location = New System.Drawing.Point(424, 204)
        Me.fraSearchType.Name = "fraSearchType"
        Me.fraSearchType.Size = New System.Drawing.Size(208, 44)
        Me.fraSearchType.TabIndex = 52
        Me.fraSearchType.TabStop = False
        Me.fraSearchType.Text = "Search"
        '
        'chkSearchUnitID
        '
        Me.chkSearchUnitID.AutoSize = True
        Me.chkSearchUnitID.Location = New System.Drawing.Point(61, 16)
        Me.chkSearchUnitID.Name = "chkSearchUnitID"
        Me.chkSearchUnitID.Size = New System.Drawing.Size(56, 18)
        Me.chkSearchUnitID.TabIndex = 1
        Me.chkSearchUnitID.Text = "Unit ID"
        Me.chkSearchUnitID.UseVisualStyleBackColor = True
        '
        'chkSearchTime
        '
        Me.chkSearchTime.AutoSize = True
        Me.chkSearchTime.Location = New System.Drawing.Point(7, 16)
        Me.chkSearchTime.Name = "chkSearchTime"
        Me.chkSearchTime.Size = New System.Drawing.Size(48, 18)
        Me.chkSearchTime.TabIndex = 0
        Me.chkSearchTime.Text = "Time"
        Me.chkSearchTime.UseVisualStyleBackColor = True
        '
        'fraUnitID
        '
        Me.fraUnitID.Controls.Add(Me.txtUID)
        Me.fraUnitID.Enabled = False
        Me.fraUnitID.Location = New System.Drawing.Point(424, 109)
        Me.fraUnitID.Name = "fraUnitID"
        Me.fraUnitID.Size = New System.Drawing.Size(208, 44)
        Me.fraUnitID.TabIndex = 51
        Me.fraUnitID.TabStop = False
        Me.fraUnitID.Text = "Unit ID"
        '
        'fraTime
        '
        Me.fraTime.Controls.Add(Me.txtWindowEnd)
        Me.fraTime.Controls.Add(Me.cmdUseCurrent)
        Me.fraTime.Controls.Add(Me.txtDate)
        Me.fraTime.Controls.Add(Me.txtWindowBeg)
        Me.fraTime.Controls.Add(Me.txtTime)
        Me.fraTime.Controls.Add(Me.Label8)
        Me.fraTime.Controls.Add(Me.Label7)
        Me.fraTime.Controls.Add(Me.Label6)
        Me.fraTime.Controls.Add(Me.Label1)
        Me.fraTime.Enabled = False
        Me.fraTime.Location = New System.Drawing.Point(424, 11)
        Me.fraTime.Name = "fraTime"
        Me.fraTime.Size = New System.Drawing.Size(208, 96)
        Me.fraTime.TabIndex = 50
        Me.fraTime.TabStop = False
        Me.fraTime.Text = "Time Frame"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(120, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(17, 16)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "+"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(26, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(17, 16)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "-"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(100, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(37, 16)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Time:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fraSegments
        '
        Me.fraSegments.BackColor = System.Drawing.SystemColors.Control
        Me.fraSegments.Controls.Add(Me.cmdRepeat)
        Me.fraSegments.Controls.Add(Me.grdIndex)
        Me.fraSegments.Controls.Add(Me.cmdPrevSegment)
        Me.fraSegments.Controls.Add(Me.cmdNextSegment)
        Me.fraSegments.Controls.Add(Me.vsbVolume)
        Me.fraSegments.Controls.Add(Me.cmdComment)
        Me.fraSegments.Controls.Add(Me.cmdCutSegment)
        Me.fraSegments.Controls.Add(Me.cmdFastForward)
        Me.fraSegments.Controls.Add(Me.cmdReverse)
        Me.fraSegments.Controls.Add(Me.cmdPlay)
        Me.fraSegments.Controls.Add(Me.cmdStop)
        Me.fraSegments.Controls.Add(Me.cmdRewind)
        Me.fraSegments.Controls.Add(Me.hsbTime)
        Me.fraSegments.Controls.Add(Me.lblSegmentComment)
        Me.fraSegments.Controls.Add(Me.Label3)
        Me.fraSegments.Controls.Add(Me.lblSegmentPos)
        Me.fraSegments.Controls.Add(Me.lblVolume5)
        Me.fraSegments.Controls.Add(Me.lblVolume4)
        Me.fraSegments.Controls.Add(Me.lblVolume3)
        Me.fraSegments.Controls.Add(Me.lblVolume2)
        Me.fraSegments.Controls.Add(Me.lblVolume1)
        Me.fraSegments.Controls.Add(Me.lblVolume0)
        Me.fraSegments.Controls.Add(Me.lblPosition)
        Me.fraSegments.Controls.Add(Me.Label2)
        Me.fraSegments.Controls.Add(Me.lblLength)
        Me.fraSegments.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSegments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSegments.Location = New System.Drawing.Point(320, 27)
        Me.fraSegments.MinimumSize = New System.Drawing.Size(321, 302)
        Me.fraSegments.Name = "fraSegments"
        Me.fraSegments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSegments.Size = New System.Drawing.Size(322, 302)
        Me.fraSegments.TabIndex = 29
        Me.fraSegments.TabStop = False
        Me.fraSegments.Text = "Audio Segments"
        '
        'vsbVolume
        '
        Me.vsbVolume.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbVolume.LargeChange = 1
        Me.vsbVolume.Location = New System.Drawing.Point(296, 92)
        Me.vsbVolume.Maximum = 1024
        Me.vsbVolume.Name = "vsbVolume"
        Me.vsbVolume.Size = New System.Drawing.Size(17, 143)
        Me.vsbVolume.TabIndex = 16
        Me.vsbVolume.TabStop = True
        '
        'hsbTime
        '
        Me.hsbTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbTime.LargeChange = 1
        Me.hsbTime.Location = New System.Drawing.Point(8, 256)
        Me.hsbTime.Maximum = 32767
        Me.hsbTime.Name = "hsbTime"
        Me.hsbTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbTime.Size = New System.Drawing.Size(305, 17)
        Me.hsbTime.TabIndex = 6
        Me.hsbTime.TabStop = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(60, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(9, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "/"
        '
        'lblVolume5
        '
        Me.lblVolume5.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume5.Location = New System.Drawing.Point(296, 76)
        Me.lblVolume5.Name = "lblVolume5"
        Me.lblVolume5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume5.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume5.TabIndex = 38
        Me.lblVolume5.Text = "e"
        Me.lblVolume5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolume4
        '
        Me.lblVolume4.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume4.Location = New System.Drawing.Point(296, 64)
        Me.lblVolume4.Name = "lblVolume4"
        Me.lblVolume4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume4.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume4.TabIndex = 37
        Me.lblVolume4.Text = "m"
        Me.lblVolume4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolume3
        '
        Me.lblVolume3.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume3.Location = New System.Drawing.Point(296, 52)
        Me.lblVolume3.Name = "lblVolume3"
        Me.lblVolume3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume3.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume3.TabIndex = 36
        Me.lblVolume3.Text = "u"
        Me.lblVolume3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolume2
        '
        Me.lblVolume2.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume2.Location = New System.Drawing.Point(296, 40)
        Me.lblVolume2.Name = "lblVolume2"
        Me.lblVolume2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume2.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume2.TabIndex = 35
        Me.lblVolume2.Text = "l"
        Me.lblVolume2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolume1
        '
        Me.lblVolume1.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume1.Location = New System.Drawing.Point(296, 28)
        Me.lblVolume1.Name = "lblVolume1"
        Me.lblVolume1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume1.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume1.TabIndex = 34
        Me.lblVolume1.Text = "o"
        Me.lblVolume1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolume0
        '
        Me.lblVolume0.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVolume0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVolume0.Location = New System.Drawing.Point(296, 16)
        Me.lblVolume0.Name = "lblVolume0"
        Me.lblVolume0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVolume0.Size = New System.Drawing.Size(17, 13)
        Me.lblVolume0.TabIndex = 33
        Me.lblVolume0.Text = "V"
        Me.lblVolume0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(120, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(9, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "/"
        '
        'fraFiles
        '
        Me.fraFiles.BackColor = System.Drawing.SystemColors.Control
        Me.fraFiles.Controls.Add(Me.cmdBack)
        Me.fraFiles.Controls.Add(Me.lblComments)
        Me.fraFiles.Controls.Add(Me.grdWavFiles)
        Me.fraFiles.Controls.Add(Me.cmdLockout)
        Me.fraFiles.Controls.Add(Me.cmdDelete)
        Me.fraFiles.Controls.Add(Me.cmdRefresh)
        Me.fraFiles.Controls.Add(Me.cmdIdentify)
        Me.fraFiles.Controls.Add(Me.lblDescription)
        Me.fraFiles.Controls.Add(Me.lblFile)
        Me.fraFiles.Controls.Add(Me.Label4)
        Me.fraFiles.Controls.Add(Me.Label5)
        Me.fraFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFiles.Location = New System.Drawing.Point(4, 27)
        Me.fraFiles.MinimumSize = New System.Drawing.Size(305, 301)
        Me.fraFiles.Name = "fraFiles"
        Me.fraFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFiles.Size = New System.Drawing.Size(306, 302)
        Me.fraFiles.TabIndex = 23
        Me.fraFiles.TabStop = False
        Me.fraFiles.Text = "Audio Files"
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBack.Location = New System.Drawing.Point(251, 272)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBack.Size = New System.Drawing.Size(49, 21)
        Me.cmdBack.TabIndex = 44
        Me.cmdBack.Text = "&Back"
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'lblComments
        '
        Me.lblComments.Location = New System.Drawing.Point(64, 252)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(236, 16)
        Me.lblComments.TabIndex = 43
        Me.lblComments.UseCompatibleTextRendering = True
        '
        'cmdLockout
        '
        Me.cmdLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLockout.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLockout.Location = New System.Drawing.Point(188, 272)
        Me.cmdLockout.Name = "cmdLockout"
        Me.cmdLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLockout.Size = New System.Drawing.Size(57, 21)
        Me.cmdLockout.TabIndex = 4
        Me.cmdLockout.Text = "&Lockout"
        Me.cmdLockout.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(8, 236)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(292, 16)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.UseMnemonic = False
        '
        'lblFile
        '
        Me.lblFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFile.Location = New System.Drawing.Point(36, 220)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFile.Size = New System.Drawing.Size(264, 16)
        Me.lblFile.TabIndex = 27
        Me.lblFile.UseMnemonic = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(28, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "File:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 252)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Comments:"
        '
        'mnuPlayback
        '
        Me.mnuPlayback.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSearch, Me.mnuSingleSegment, Me.mnuPlayStatus})
        Me.mnuPlayback.Location = New System.Drawing.Point(0, 0)
        Me.mnuPlayback.Name = "mnuPlayback"
        Me.mnuPlayback.Size = New System.Drawing.Size(646, 24)
        Me.mnuPlayback.TabIndex = 50
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetFolder, Me.mnuDefaultFolder, Me.mnuViewFolder, Me.ToolStripMenuItem3, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuSetFolder
        '
        Me.mnuSetFolder.Name = "mnuSetFolder"
        Me.mnuSetFolder.Size = New System.Drawing.Size(174, 22)
        Me.mnuSetFolder.Text = "&Set Folder"
        '
        'mnuDefaultFolder
        '
        Me.mnuDefaultFolder.Name = "mnuDefaultFolder"
        Me.mnuDefaultFolder.Size = New System.Drawing.Size(174, 22)
        Me.mnuDefaultFolder.Text = "Set to &Default Folder"
        '
        'mnuViewFolder
        '
        Me.mnuViewFolder.Name = "mnuViewFolder"
        Me.mnuViewFolder.Size = New System.Drawing.Size(174, 22)
        Me.mnuViewFolder.Text = "&View Folder"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(171, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(174, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(52, 20)
        Me.mnuSearch.Text = "&Search"
        Me.mnuSearch.ToolTipText = "Enable/Disable Search Window"
        '
        'mnuSingleSegment
        '
        Me.mnuSingleSegment.Name = "mnuSingleSegment"
        Me.mnuSingleSegment.Size = New System.Drawing.Size(92, 20)
        Me.mnuSingleSegment.Text = "Single Segment"
        Me.mnuSingleSegment.ToolTipText = "Enable/Disable Single Segment Play"
        '
        'mnuPlayStatus
        '
        Me.mnuPlayStatus.Name = "mnuPlayStatus"
        Me.mnuPlayStatus.Size = New System.Drawing.Size(50, 20)
        Me.mnuPlayStatus.Text = "Status"
        '
        'cmsFiles
        '
        Me.cmsFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisibleFieldsToolStripMenuItem, Me.mnuSquelch, Me.mnuSize, Me.mnuDescription, Me.mnuDateTime, Me.ToolStripMenuItem1, Me.mnuFilesCancel})
        Me.cmsFiles.Name = "cmsFiles"
        Me.cmsFiles.Size = New System.Drawing.Size(162, 142)
        '
        'VisibleFieldsToolStripMenuItem
        '
        Me.VisibleFieldsToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VisibleFieldsToolStripMenuItem.Name = "VisibleFieldsToolStripMenuItem"
        Me.VisibleFieldsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.VisibleFieldsToolStripMenuItem.Text = "Visible Columns"
        '
        'mnuSquelch
        '
        Me.mnuSquelch.Name = "mnuSquelch"
        Me.mnuSquelch.Size = New System.Drawing.Size(161, 22)
        Me.mnuSquelch.Text = "Squelch"
        '
        'mnuSize
        '
        Me.mnuSize.Name = "mnuSize"
        Me.mnuSize.Size = New System.Drawing.Size(161, 22)
        Me.mnuSize.Text = "Size"
        '
        'mnuDescription
        '
        Me.mnuDescription.Name = "mnuDescription"
        Me.mnuDescription.Size = New System.Drawing.Size(161, 22)
        Me.mnuDescription.Text = "Description"
        '
        'mnuDateTime
        '
        Me.mnuDateTime.Name = "mnuDateTime"
        Me.mnuDateTime.Size = New System.Drawing.Size(161, 22)
        Me.mnuDateTime.Text = "Date / Time"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(158, 6)
        '
        'mnuFilesCancel
        '
        Me.mnuFilesCancel.Name = "mnuFilesCancel"
        Me.mnuFilesCancel.Size = New System.Drawing.Size(161, 22)
        Me.mnuFilesCancel.Text = "Cancel"
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'cmsSearch
        '
        Me.cmsSearch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopySearch, Me.ToolStripMenuItem5, Me.CancelToolStripMenuItem1})
        Me.cmsSearch.Name = "cmsSearch"
        Me.cmsSearch.Size = New System.Drawing.Size(119, 54)
        '
        'mnuCopySearch
        '
        Me.mnuCopySearch.Name = "mnuCopySearch"
        Me.mnuCopySearch.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopySearch.Text = "Copy List"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem1
        '
        Me.CancelToolStripMenuItem1.Name = "CancelToolStripMenuItem1"
        Me.CancelToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem1.Text = "Cancel"
        '
        'mnuCopyWavFiles
        '
        Me.mnuCopyWavFiles.Name = "mnuCopyWavFiles"
        Me.mnuCopyWavFiles.Size = New System.Drawing.Size(118, 22)
        Me.mnuCopyWavFiles.Text = "Copy List"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(115, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'cmsWavFiles
        '
        Me.cmsWavFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyWavFiles, Me.ToolStripMenuItem4, Me.CancelToolStripMenuItem})
        Me.cmsWavFiles.Name = "cmdWavFiles"
        Me.cmsWavFiles.Size = New System.Drawing.Size(119, 54)
        '
        'frmPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(646, 595)
        Me.Controls.Add(Me.fraSplit)
        Me.Controls.Add(Me.fraSearch)
        Me.Controls.Add(Me.mnuPlayback)
        Me.Controls.Add(Me.fraSegments)
        Me.Controls.Add(Me.fraFiles)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerPlayback.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(93, 128)
        Me.MinimumSize = New System.Drawing.Size(654, 360)
        Me.Name = "frmPlayer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Audio Player"
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSegments.ResumeLayout(False)
        CType(Me.grdWavFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSearch.ResumeLayout(False)
        Me.fraTGFilter.ResumeLayout(False)
        Me.fraTGFilter.PerformLayout()
        Me.fraSearchType.ResumeLayout(False)
        Me.fraSearchType.PerformLayout()
        Me.fraUnitID.ResumeLayout(False)
        Me.fraUnitID.PerformLayout()
        Me.fraTime.ResumeLayout(False)
        Me.fraTime.PerformLayout()
        Me.fraSegments.ResumeLayout(False)
        Me.fraFiles.ResumeLayout(False)
        Me.mnuPlayback.ResumeLayout(False)
        Me.mnuPlayback.PerformLayout()
        Me.cmsFiles.ResumeLayout(False)
        Me.cmsSearch.ResumeLayout(False)
        Me.cmsWavFiles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
