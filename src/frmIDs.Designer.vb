<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIDs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTips As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIDs))
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdIDs = New System.Windows.Forms.DataGridView()
        Me.colSystem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSquelch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHits = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSignal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDebug = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsID = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuIDTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIdentify = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCancelID = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.VisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSquelch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSignal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAlignTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAlignLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAlignCenter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAlignRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCancelAlignment = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.grdIDs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsID.SuspendLayout()
        Me.cmsColumns.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdIDs
        '
        Me.grdIDs.AllowUserToAddRows = False
        Me.grdIDs.AllowUserToDeleteRows = False
        Me.grdIDs.AllowUserToResizeRows = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdIDs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grdIDs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdIDs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSystem, Me.colID, Me.colSquelch, Me.colDescription, Me.colTime, Me.colHits, Me.colSignal, Me.colDebug})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdIDs.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdIDs.Location = New System.Drawing.Point(0, 0)
        Me.grdIDs.Name = "grdIDs"
        Me.grdIDs.ReadOnly = True
        Me.grdIDs.RowHeadersVisible = False
        Me.grdIDs.RowTemplate.Height = 18
        Me.grdIDs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdIDs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdIDs.ShowCellToolTips = False
        Me.grdIDs.Size = New System.Drawing.Size(348, 141)
        Me.grdIDs.TabIndex = 0
        Me.ToolTips.SetToolTip(Me.grdIDs, "Right-Click for Options")
        '
        'colSystem
        '
        Me.colSystem.HeaderText = "System"
        Me.colSystem.Name = "colSystem"
        Me.colSystem.ReadOnly = True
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSquelch.DefaultCellStyle = DataGridViewCellStyle2
        Me.colSquelch.HeaderText = "SQL"
        Me.colSquelch.Name = "colSquelch"
        Me.colSquelch.ReadOnly = True
        Me.colSquelch.Width = 30
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        '
        'colTime
        '
        Me.colTime.HeaderText = "Time"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        Me.colTime.Width = 50
        '
        'colHits
        '
        Me.colHits.HeaderText = "Hits"
        Me.colHits.Name = "colHits"
        Me.colHits.ReadOnly = True
        Me.colHits.Width = 50
        '
        'colSignal
        '
        Me.colSignal.HeaderText = "Sig"
        Me.colSignal.Name = "colSignal"
        Me.colSignal.ReadOnly = True
        Me.colSignal.Width = 50
        '
        'colDebug
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDebug.DefaultCellStyle = DataGridViewCellStyle3
        Me.colDebug.HeaderText = "Debug"
        Me.colDebug.Name = "colDebug"
        Me.colDebug.ReadOnly = True
        Me.colDebug.Visible = False
        Me.colDebug.Width = 50
        '
        'cmsID
        '
        Me.cmsID.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIDTitle, Me.mnuIdentify, Me.mnuDeleteEntry, Me.mnuClearList, Me.mnuCopyList, Me.mnuSaveList, Me.mnuViewLog, Me.ToolStripMenuItem1, Me.mnuCancelID})
        Me.cmsID.Name = "mnuPopup"
        Me.cmsID.Size = New System.Drawing.Size(161, 186)
        '
        'mnuIDTitle
        '
        Me.mnuIDTitle.Name = "mnuIDTitle"
        Me.mnuIDTitle.Size = New System.Drawing.Size(160, 22)
        Me.mnuIDTitle.Text = "ID:"
        '
        'mnuIdentify
        '
        Me.mnuIdentify.Name = "mnuIdentify"
        Me.mnuIdentify.Size = New System.Drawing.Size(160, 22)
        Me.mnuIdentify.Text = "Identify"
        '
        'mnuDeleteEntry
        '
        Me.mnuDeleteEntry.Name = "mnuDeleteEntry"
        Me.mnuDeleteEntry.Size = New System.Drawing.Size(160, 22)
        Me.mnuDeleteEntry.Text = "Delete Entry"
        '
        'mnuClearList
        '
        Me.mnuClearList.Name = "mnuClearList"
        Me.mnuClearList.Size = New System.Drawing.Size(160, 22)
        Me.mnuClearList.Text = "Clear List"
        '
        'mnuCopyList
        '
        Me.mnuCopyList.Name = "mnuCopyList"
        Me.mnuCopyList.Size = New System.Drawing.Size(160, 22)
        Me.mnuCopyList.Text = "Copy List"
        '
        'mnuSaveList
        '
        Me.mnuSaveList.Name = "mnuSaveList"
        Me.mnuSaveList.Size = New System.Drawing.Size(160, 22)
        Me.mnuSaveList.Text = "Save List to File"
        '
        'mnuViewLog
        '
        Me.mnuViewLog.Name = "mnuViewLog"
        Me.mnuViewLog.Size = New System.Drawing.Size(160, 22)
        Me.mnuViewLog.Text = "View Log"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(157, 6)
        '
        'mnuCancelID
        '
        Me.mnuCancelID.Name = "mnuCancelID"
        Me.mnuCancelID.Size = New System.Drawing.Size(160, 22)
        Me.mnuCancelID.Text = "Cancel"
        '
        'cmsColumns
        '
        Me.cmsColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisToolStripMenuItem, Me.mnuSquelch, Me.mnuDescription, Me.mnuTime, Me.mnuHits, Me.mnuSignal, Me.ToolStripMenuItem3, Me.mnuAlignTitle, Me.mnuAlignLeft, Me.mnuAlignCenter, Me.mnuAlignRight, Me.ToolStripMenuItem4, Me.mnuCancelAlignment})
        Me.cmsColumns.Name = "mnuAlignment"
        Me.cmsColumns.Size = New System.Drawing.Size(162, 280)
        '
        'VisToolStripMenuItem
        '
        Me.VisToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VisToolStripMenuItem.Name = "VisToolStripMenuItem"
        Me.VisToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.VisToolStripMenuItem.Text = "Visible Columns"
        '
        'mnuSquelch
        '
        Me.mnuSquelch.Name = "mnuSquelch"
        Me.mnuSquelch.Size = New System.Drawing.Size(161, 22)
        Me.mnuSquelch.Text = "Squelch"
        '
        'mnuDescription
        '
        Me.mnuDescription.Name = "mnuDescription"
        Me.mnuDescription.Size = New System.Drawing.Size(161, 22)
        Me.mnuDescription.Text = "Description"
        '
        'mnuTime
        '
        Me.mnuTime.Name = "mnuTime"
        Me.mnuTime.Size = New System.Drawing.Size(161, 22)
        Me.mnuTime.Text = "Time"
        '
        'mnuHits
        '
        Me.mnuHits.Name = "mnuHits"
        Me.mnuHits.Size = New System.Drawing.Size(161, 22)
        Me.mnuHits.Text = "Hits"
        '
        'mnuSignal
        '
        Me.mnuSignal.Name = "mnuSignal"
        Me.mnuSignal.Size = New System.Drawing.Size(161, 22)
        Me.mnuSignal.Text = "Signal"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(158, 6)
        '
        'mnuAlignTitle
        '
        Me.mnuAlignTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuAlignTitle.Name = "mnuAlignTitle"
        Me.mnuAlignTitle.Size = New System.Drawing.Size(161, 22)
        Me.mnuAlignTitle.Text = "Alignment"
        '
        'mnuAlignLeft
        '
        Me.mnuAlignLeft.Name = "mnuAlignLeft"
        Me.mnuAlignLeft.Size = New System.Drawing.Size(161, 22)
        Me.mnuAlignLeft.Text = "Left"
        '
        'mnuAlignCenter
        '
        Me.mnuAlignCenter.Name = "mnuAlignCenter"
        Me.mnuAlignCenter.Size = New System.Drawing.Size(161, 22)
        Me.mnuAlignCenter.Text = "Center"
        '
        'mnuAlignRight
        '
        Me.mnuAlignRight.Name = "mnuAlignRight"
        Me.mnuAlignRight.Size = New System.Drawing.Size(161, 22)
        Me.mnuAlignRight.Text = "Right"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(158, 6)
        '
        'mnuCancelAlignment
        '
        Me.mnuCancelAlignment.Name = "mnuCancelAlignment"
        Me.mnuCancelAlignment.Size = New System.Drawing.Size(161, 22)
        Me.mnuCancelAlignment.Text = "Cancel"
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'frmIDs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(356, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdIDs)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(115, 104)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIDs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.grdIDs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsID.ResumeLayout(False)
        Me.cmsColumns.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdIDs As System.Windows.Forms.DataGridView
    Friend WithEvents cmsID As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuIDTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIdentify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSaveList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCancelID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlignTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAlignLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlignCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlignRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCancelAlignment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colSystem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSquelch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHits As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSignal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDebug As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuViewLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSquelch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDescription As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSignal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
End Class
