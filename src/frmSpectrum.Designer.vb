<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpectrum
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
    Public WithEvents picImage As System.Windows.Forms.PictureBox
	Public WithEvents _lblGrid_0 As System.Windows.Forms.Label
    Public WithEvents mnuClearAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearDisplay As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPeakHold As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSignalHold As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuColors As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFrequency As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpectrum))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picImage = New System.Windows.Forms.PictureBox
        Me._lblGrid_0 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClearDisplay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPeakHold = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSignalHold = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuColors = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineWidth = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFrequency = New System.Windows.Forms.ToolStripMenuItem
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.Color.Black
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.picImage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picImage.Location = New System.Drawing.Point(0, 24)
        Me.picImage.Name = "picImage"
        Me.picImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picImage.Size = New System.Drawing.Size(209, 69)
        Me.picImage.TabIndex = 0
        Me.picImage.TabStop = False
        '
        '_lblGrid_0
        '
        Me._lblGrid_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblGrid_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGrid_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblGrid_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblGrid_0.Location = New System.Drawing.Point(4, 100)
        Me._lblGrid_0.Name = "_lblGrid_0"
        Me._lblGrid_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGrid_0.Size = New System.Drawing.Size(48, 16)
        Me._lblGrid_0.TabIndex = 1
        Me._lblGrid_0.Text = "800.000"
        Me._lblGrid_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblGrid_0.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClear, Me.mnuSettings, Me.mnuFrequency})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(212, 24)
        Me.MainMenu1.TabIndex = 2
        '
        'mnuClear
        '
        Me.mnuClear.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClearAll, Me.mnuClearDisplay})
        Me.mnuClear.Name = "mnuClear"
        Me.mnuClear.Size = New System.Drawing.Size(44, 20)
        Me.mnuClear.Text = "&Clear"
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Name = "mnuClearAll"
        Me.mnuClearAll.Size = New System.Drawing.Size(119, 22)
        Me.mnuClearAll.Text = "&All"
        '
        'mnuClearDisplay
        '
        Me.mnuClearDisplay.Name = "mnuClearDisplay"
        Me.mnuClearDisplay.Size = New System.Drawing.Size(119, 22)
        Me.mnuClearDisplay.Text = "&Display"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPeakHold, Me.mnuSignalHold, Me.mnuColors, Me.mnuLineWidth})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(58, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuPeakHold
        '
        Me.mnuPeakHold.Name = "mnuPeakHold"
        Me.mnuPeakHold.Size = New System.Drawing.Size(137, 22)
        Me.mnuPeakHold.Text = "&Peak Hold"
        '
        'mnuSignalHold
        '
        Me.mnuSignalHold.Name = "mnuSignalHold"
        Me.mnuSignalHold.Size = New System.Drawing.Size(137, 22)
        Me.mnuSignalHold.Text = "&Signal Hold"
        '
        'mnuColors
        '
        Me.mnuColors.Name = "mnuColors"
        Me.mnuColors.Size = New System.Drawing.Size(137, 22)
        Me.mnuColors.Text = "&Colors"
        '
        'mnuLineWidth
        '
        Me.mnuLineWidth.Name = "mnuLineWidth"
        Me.mnuLineWidth.Size = New System.Drawing.Size(137, 22)
        Me.mnuLineWidth.Text = "Line Width"
        '
        'mnuFrequency
        '
        Me.mnuFrequency.Name = "mnuFrequency"
        Me.mnuFrequency.Size = New System.Drawing.Size(12, 20)
        '
        'frmSpectrum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(212, 115)
        Me.Controls.Add(Me.picImage)
        Me.Controls.Add(Me._lblGrid_0)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerSpectrum.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(85, 119)
        Me.MinimumSize = New System.Drawing.Size(220, 125)
        Me.Name = "frmSpectrum"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Spectrum"
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuLineWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
#End Region 
End Class
