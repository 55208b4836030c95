<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogViewer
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogViewer))
        Me.grdLog = New System.Windows.Forms.DataGridView()
        Me.colSystem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSquelch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSignal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilterGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearFilterOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogViewer = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLogFile = New System.Windows.Forms.Label()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLog.SuspendLayout()
        Me.mnuLogViewer.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdLog
        '
        Me.grdLog.AllowUserToAddRows = False
        Me.grdLog.AllowUserToDeleteRows = False
        Me.grdLog.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLog.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLog.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSystem, Me.colID, Me.colSquelch, Me.colDescription, Me.colUnitID, Me.colTime, Me.colLength, Me.colHit, Me.colSignal, Me.colLocation})
        Me.grdLog.ContextMenuStrip = Me.cmsLog
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLog.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdLog.Location = New System.Drawing.Point(4, 44)
        Me.grdLog.Name = "grdLog"
        Me.grdLog.ReadOnly = True
        Me.grdLog.RowHeadersVisible = False
        Me.grdLog.RowTemplate.Height = 18
        Me.grdLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdLog.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLog.ShowCellToolTips = False
        Me.grdLog.Size = New System.Drawing.Size(532, 204)
        Me.grdLog.TabIndex = 1
        Me.ToolTips.SetToolTip(Me.grdLog, "Right-Click for Options")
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSquelch.DefaultCellStyle = DataGridViewCellStyle3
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
        'colUnitID
        '
        Me.colUnitID.HeaderText = "Unit ID"
        Me.colUnitID.Name = "colUnitID"
        Me.colUnitID.ReadOnly = True
        '
        'colTime
        '
        Me.colTime.HeaderText = "Time"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        Me.colTime.Width = 50
        '
        'colLength
        '
        Me.colLength.HeaderText = "Length"
        Me.colLength.Name = "colLength"
        Me.colLength.ReadOnly = True
        Me.colLength.Width = 50
        '
        'colHit
        '
        Me.colHit.HeaderText = "Hit"
        Me.colHit.Name = "colHit"
        Me.colHit.ReadOnly = True
        '
        'colSignal
        '
        Me.colSignal.HeaderText = "Sig"
        Me.colSignal.Name = "colSignal"
        Me.colSignal.ReadOnly = True
        Me.colSignal.Width = 50
        '
        'colLocation
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLocation.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLocation.HeaderText = "Location"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.ReadOnly = True
        Me.colLocation.Width = 50
        '
        'cmsLog
        '
        Me.cmsLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilterGrid, Me.mnuClearFilterOption, Me.ToolStripMenuItem2, Me.CancelToolStripMenuItem})
        Me.cmsLog.Name = "cmsLog"
        Me.cmsLog.Size = New System.Drawing.Size(138, 76)
        '
        'mnuFilterGrid
        '
        Me.mnuFilterGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuFilterGrid.Name = "mnuFilterGrid"
        Me.mnuFilterGrid.ShowShortcutKeys = False
        Me.mnuFilterGrid.Size = New System.Drawing.Size(137, 22)
        Me.mnuFilterGrid.Text = "Filter"
        '
        'mnuClearFilterOption
        '
        Me.mnuClearFilterOption.Name = "mnuClearFilterOption"
        Me.mnuClearFilterOption.Size = New System.Drawing.Size(137, 22)
        Me.mnuClearFilterOption.Text = "Clear Filter"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(134, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'mnuLogViewer
        '
        Me.mnuLogViewer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuClearFilter, Me.mnuFilter})
        Me.mnuLogViewer.Location = New System.Drawing.Point(0, 0)
        Me.mnuLogViewer.Name = "mnuLogViewer"
        Me.mnuLogViewer.Size = New System.Drawing.Size(542, 24)
        Me.mnuLogViewer.TabIndex = 2
        Me.mnuLogViewer.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuReload, Me.mnuClearLog, Me.ToolStripMenuItem1, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(130, 22)
        Me.mnuOpen.Text = "Open"
        '
        'mnuReload
        '
        Me.mnuReload.Name = "mnuReload"
        Me.mnuReload.Size = New System.Drawing.Size(130, 22)
        Me.mnuReload.Text = "Reload"
        '
        'mnuClearLog
        '
        Me.mnuClearLog.Name = "mnuClearLog"
        Me.mnuClearLog.Size = New System.Drawing.Size(130, 22)
        Me.mnuClearLog.Text = "Clear Log"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(127, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(130, 22)
        Me.mnuClose.Text = "Close"
        '
        'mnuClearFilter
        '
        Me.mnuClearFilter.Name = "mnuClearFilter"
        Me.mnuClearFilter.Size = New System.Drawing.Size(71, 20)
        Me.mnuClearFilter.Text = "Clear Filter"
        '
        'mnuFilter
        '
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Size = New System.Drawing.Size(75, 20)
        Me.mnuFilter.Text = "Filter: None"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Log File:"
        '
        'lblLogFile
        '
        Me.lblLogFile.Location = New System.Drawing.Point(64, 24)
        Me.lblLogFile.Name = "lblLogFile"
        Me.lblLogFile.Size = New System.Drawing.Size(52, 16)
        Me.lblLogFile.TabIndex = 4
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'frmLogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 253)
        Me.Controls.Add(Me.lblLogFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdLog)
        Me.Controls.Add(Me.mnuLogViewer)
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerLogViewer.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuLogViewer
        Me.MinimumSize = New System.Drawing.Size(550, 280)
        Me.Name = "frmLogViewer"
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.Text = "Log Viewer"
        CType(Me.grdLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLog.ResumeLayout(False)
        Me.mnuLogViewer.ResumeLayout(False)
        Me.mnuLogViewer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdLog As System.Windows.Forms.DataGridView
    Friend WithEvents mnuLogViewer As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLogFile As System.Windows.Forms.Label
    Friend WithEvents cmsLog As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFilterGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents mnuClearFilterOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colSystem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSquelch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSignal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
End Class
