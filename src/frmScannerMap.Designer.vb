<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScannerMap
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
        Dim cellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim cellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim cellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScannerMap))
        Me.grdMap = New System.Windows.Forms.DataGridView
        Me.colSystem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSite = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSubKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuScannerMap = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.grdMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuScannerMap.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdMap
        '
        Me.grdMap.AllowUserToAddRows = False
        Me.grdMap.AllowUserToDeleteRows = False
        Me.grdMap.AllowUserToResizeRows = False
        cellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        cellStyle1.BackColor = System.Drawing.SystemColors.Control
        cellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        cellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        cellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMap.ColumnHeadersDefaultCellStyle = cellStyle1
        Me.grdMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSystem, Me.colSite, Me.colKey, Me.colGroup, Me.colSubKey})
        Me.grdMap.Location = New System.Drawing.Point(3, 30)
        Me.grdMap.MinimumSize = New System.Drawing.Size(475, 310)
        Me.grdMap.Name = "grdMap"
        Me.grdMap.RowHeadersVisible = False
        Me.grdMap.RowTemplate.Height = 18
        Me.grdMap.Size = New System.Drawing.Size(475, 310)
        Me.grdMap.TabIndex = 0
        '
        'colSystem
        '
        Me.colSystem.HeaderText = "System"
        Me.colSystem.Name = "colSystem"
        Me.colSystem.ReadOnly = True
        Me.colSystem.Width = 125
        '
        'colSite
        '
        Me.colSite.HeaderText = "Site"
        Me.colSite.Name = "colSite"
        Me.colSite.ReadOnly = True
        Me.colSite.Width = 125
        '
        'colKey
        '
        cellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colKey.DefaultCellStyle = cellStyle2
        Me.colKey.HeaderText = "Key"
        Me.colKey.Name = "colKey"
        Me.colKey.ReadOnly = True
        Me.colKey.Width = 40
        '
        'colGroup
        '
        Me.colGroup.HeaderText = "Group"
        Me.colGroup.Name = "colGroup"
        Me.colGroup.ReadOnly = True
        Me.colGroup.Width = 125
        '
        'colSubKey
        '
        cellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSubKey.DefaultCellStyle = cellStyle3
        Me.colSubKey.HeaderText = "Key"
        Me.colSubKey.Name = "colSubKey"
        Me.colSubKey.ReadOnly = True
        Me.colSubKey.Width = 40
        '
        'mnuScannerMap
        '
        Me.mnuScannerMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.mnuScannerMap.Location = New System.Drawing.Point(0, 0)
        Me.mnuScannerMap.Name = "mnuScannerMap"
        Me.mnuScannerMap.Size = New System.Drawing.Size(482, 24)
        Me.mnuScannerMap.TabIndex = 1
        Me.mnuScannerMap.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyGrid, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuCopyGrid
        '
        Me.mnuCopyGrid.Name = "mnuCopyGrid"
        Me.mnuCopyGrid.Size = New System.Drawing.Size(152, 22)
        Me.mnuCopyGrid.Text = "Copy Grid"
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(152, 22)
        Me.mnuClose.Text = "Close"
        '
        'frmScannerMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 343)
        Me.Controls.Add(Me.grdMap)
        Me.Controls.Add(Me.mnuScannerMap)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuScannerMap
        Me.MinimumSize = New System.Drawing.Size(490, 370)
        Me.Name = "frmScannerMap"
        Me.Text = "Scanner Map"
        CType(Me.grdMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuScannerMap.ResumeLayout(False)
        Me.mnuScannerMap.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdMap As System.Windows.Forms.DataGridView
    Friend WithEvents colSystem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSite As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuScannerMap As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
End Class
