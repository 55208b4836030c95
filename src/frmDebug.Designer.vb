<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebug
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
	Public WithEvents lstDebug As System.Windows.Forms.ListBox
	Public WithEvents lblTime As System.Windows.Forms.Label
	Public WithEvents lblSleep As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents lblTuning As System.Windows.Forms.Label
	Public WithEvents lblSignal As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents shpRX As System.Windows.Forms.Label
	Public WithEvents shpTX As System.Windows.Forms.Label
	Public WithEvents lblCounts As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebug))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lstDebug = New System.Windows.Forms.ListBox
		Me.lblTime = New System.Windows.Forms.Label
		Me.lblSleep = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.lblTuning = New System.Windows.Forms.Label
		Me.lblSignal = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.shpRX = New System.Windows.Forms.Label
		Me.shpTX = New System.Windows.Forms.Label
		Me.lblCounts = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.mnuDebug = New System.Windows.Forms.MenuStrip
		Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCOM = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRecording = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSkippedIDs = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuResetSignal = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSetLogSize = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRadioType = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuLogFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTestData = New System.Windows.Forms.ToolStripMenuItem
		Me.cmsDebug = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuClearLog = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCopyLog = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuLogToFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuWriteLog = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDebug.SuspendLayout()
		Me.cmsDebug.SuspendLayout()
		Me.SuspendLayout()
		'
		'lstDebug
		'
		Me.lstDebug.BackColor = System.Drawing.SystemColors.Window
		Me.lstDebug.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDebug.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDebug.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDebug.IntegralHeight = False
		Me.lstDebug.ItemHeight = 14
		Me.lstDebug.Location = New System.Drawing.Point(0, 40)
		Me.lstDebug.Name = "lstDebug"
		Me.lstDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDebug.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstDebug.Size = New System.Drawing.Size(420, 112)
		Me.lstDebug.TabIndex = 0
		'
		'lblTime
		'
		Me.lblTime.BackColor = System.Drawing.SystemColors.Control
		Me.lblTime.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTime.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTime.Location = New System.Drawing.Point(204, 24)
		Me.lblTime.Name = "lblTime"
		Me.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTime.Size = New System.Drawing.Size(73, 13)
		Me.lblTime.TabIndex = 11
		Me.lblTime.Text = "000:00:00.000"
		Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblSleep
		'
		Me.lblSleep.BackColor = System.Drawing.SystemColors.Control
		Me.lblSleep.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSleep.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSleep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSleep.Location = New System.Drawing.Point(320, 24)
		Me.lblSleep.Name = "lblSleep"
		Me.lblSleep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSleep.Size = New System.Drawing.Size(25, 13)
		Me.lblSleep.TabIndex = 10
		Me.lblSleep.Text = "0"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(280, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(40, 16)
		Me.Label5.TabIndex = 9
		Me.Label5.Text = "Sleep:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(64, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(44, 16)
		Me.Label6.TabIndex = 8
		Me.Label6.Text = "Tuning:"
		'
		'lblTuning
		'
		Me.lblTuning.BackColor = System.Drawing.SystemColors.Control
		Me.lblTuning.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTuning.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTuning.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTuning.Location = New System.Drawing.Point(100, 24)
		Me.lblTuning.Name = "lblTuning"
		Me.lblTuning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTuning.Size = New System.Drawing.Size(28, 16)
		Me.lblTuning.TabIndex = 7
		Me.lblTuning.Text = "000"
		'
		'lblSignal
		'
		Me.lblSignal.BackColor = System.Drawing.SystemColors.Control
		Me.lblSignal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSignal.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSignal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSignal.Location = New System.Drawing.Point(40, 24)
		Me.lblSignal.Name = "lblSignal"
		Me.lblSignal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSignal.Size = New System.Drawing.Size(28, 16)
		Me.lblSignal.TabIndex = 6
		Me.lblSignal.Text = "000"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(4, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(37, 13)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Signal:"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(164, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(21, 13)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "RX"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(128, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(20, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "TX"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'shpRX
		'
		Me.shpRX.BackColor = System.Drawing.Color.Red
		Me.shpRX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.shpRX.ForeColor = System.Drawing.Color.Black
		Me.shpRX.Location = New System.Drawing.Point(188, 26)
		Me.shpRX.Name = "shpRX"
		Me.shpRX.Size = New System.Drawing.Size(11, 11)
		Me.shpRX.TabIndex = 12
		'
		'shpTX
		'
		Me.shpTX.BackColor = System.Drawing.Color.Red
		Me.shpTX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.shpTX.ForeColor = System.Drawing.Color.Black
		Me.shpTX.Location = New System.Drawing.Point(148, 26)
		Me.shpTX.Name = "shpTX"
		Me.shpTX.Size = New System.Drawing.Size(11, 11)
		Me.shpTX.TabIndex = 13
		'
		'lblCounts
		'
		Me.lblCounts.BackColor = System.Drawing.SystemColors.Control
		Me.lblCounts.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCounts.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCounts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCounts.Location = New System.Drawing.Point(408, 24)
		Me.lblCounts.Name = "lblCounts"
		Me.lblCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCounts.Size = New System.Drawing.Size(56, 16)
		Me.lblCounts.TabIndex = 2
		Me.lblCounts.Text = "000 - 000"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(348, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(57, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Idle Counts:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'mnuDebug
		'
		Me.mnuDebug.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuRadioType, Me.mnuLogFile, Me.mnuTestData})
		Me.mnuDebug.Location = New System.Drawing.Point(0, 0)
		Me.mnuDebug.Name = "mnuDebug"
		Me.mnuDebug.Size = New System.Drawing.Size(462, 24)
		Me.mnuDebug.TabIndex = 14
		'
		'mnuOptions
		'
		Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCOM, Me.mnuRecording, Me.mnuSkippedIDs, Me.mnuResetSignal, Me.mnuSetLogSize, Me.ToolStripMenuItem2, Me.mnuCopy})
		Me.mnuOptions.Name = "mnuOptions"
		Me.mnuOptions.Size = New System.Drawing.Size(56, 20)
		Me.mnuOptions.Text = "Options"
		'
		'mnuCOM
		'
		Me.mnuCOM.Name = "mnuCOM"
		Me.mnuCOM.Size = New System.Drawing.Size(171, 22)
		Me.mnuCOM.Text = "COM"
		'
		'mnuRecording
		'
		Me.mnuRecording.Name = "mnuRecording"
		Me.mnuRecording.Size = New System.Drawing.Size(171, 22)
		Me.mnuRecording.Text = "Recording"
		'
		'mnuSkippedIDs
		'
		Me.mnuSkippedIDs.Name = "mnuSkippedIDs"
		Me.mnuSkippedIDs.Size = New System.Drawing.Size(171, 22)
		Me.mnuSkippedIDs.Text = "Skipped IDs"
		'
		'mnuResetSignal
		'
		Me.mnuResetSignal.Name = "mnuResetSignal"
		Me.mnuResetSignal.Size = New System.Drawing.Size(171, 22)
		Me.mnuResetSignal.Text = "Reset Max. Signal"
		'
		'mnuSetLogSize
		'
		Me.mnuSetLogSize.Name = "mnuSetLogSize"
		Me.mnuSetLogSize.Size = New System.Drawing.Size(171, 22)
		Me.mnuSetLogSize.Text = "Set Log Size"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(168, 6)
		'
		'mnuCopy
		'
		Me.mnuCopy.Name = "mnuCopy"
		Me.mnuCopy.Size = New System.Drawing.Size(171, 22)
		Me.mnuCopy.Text = "Copy"
		'
		'mnuRadioType
		'
		Me.mnuRadioType.Name = "mnuRadioType"
		Me.mnuRadioType.Size = New System.Drawing.Size(97, 20)
		Me.mnuRadioType.Text = "Radio: Unknown"
		'
		'mnuLogFile
		'
		Me.mnuLogFile.Name = "mnuLogFile"
		Me.mnuLogFile.Size = New System.Drawing.Size(87, 20)
		Me.mnuLogFile.Text = "Log File: None"
		'
		'mnuTestData
		'
		Me.mnuTestData.Name = "mnuTestData"
		Me.mnuTestData.Size = New System.Drawing.Size(66, 20)
		Me.mnuTestData.Text = "Test Data"
		'
		'cmsDebug
		'
		Me.cmsDebug.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClearLog, Me.mnuCopyLog, Me.mnuLogToFile, Me.mnuWriteLog, Me.ToolStripMenuItem1, Me.CancelToolStripMenuItem})
		Me.cmsDebug.Name = "cmsDebug"
		Me.cmsDebug.Size = New System.Drawing.Size(164, 120)
		'
		'mnuClearLog
		'
		Me.mnuClearLog.Name = "mnuClearLog"
		Me.mnuClearLog.Size = New System.Drawing.Size(163, 22)
		Me.mnuClearLog.Text = "Clear Log"
		'
		'mnuCopyLog
		'
		Me.mnuCopyLog.Name = "mnuCopyLog"
		Me.mnuCopyLog.Size = New System.Drawing.Size(163, 22)
		Me.mnuCopyLog.Text = "Copy Log"
		'
		'mnuLogToFile
		'
		Me.mnuLogToFile.Name = "mnuLogToFile"
		Me.mnuLogToFile.Size = New System.Drawing.Size(163, 22)
		Me.mnuLogToFile.Text = "Log to File"
		'
		'mnuWriteLog
		'
		Me.mnuWriteLog.Name = "mnuWriteLog"
		Me.mnuWriteLog.Size = New System.Drawing.Size(163, 22)
		Me.mnuWriteLog.Text = "Write Log to File"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
		'
		'CancelToolStripMenuItem
		'
		Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
		Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
		Me.CancelToolStripMenuItem.Text = "Cancel"
		'
		'frmDebug
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(462, 173)
		Me.ContextMenuStrip = Me.cmsDebug
		Me.Controls.Add(Me.lstDebug)
		Me.Controls.Add(Me.lblTime)
		Me.Controls.Add(Me.lblSleep)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.lblTuning)
		Me.Controls.Add(Me.lblSignal)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.shpRX)
		Me.Controls.Add(Me.shpTX)
		Me.Controls.Add(Me.lblCounts)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.mnuDebug)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(408, 116)
		Me.MinimumSize = New System.Drawing.Size(470, 200)
		Me.Name = "frmDebug"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Debug"
		Me.mnuDebug.ResumeLayout(False)
		Me.mnuDebug.PerformLayout()
		Me.cmsDebug.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents mnuDebug As System.Windows.Forms.MenuStrip
	Public WithEvents mnuCOM As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRecording As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSkippedIDs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRadioType As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuLogFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuTestData As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmsDebug As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuClearLog As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuCopyLog As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuResetSignal As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuSetLogSize As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuLogToFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuWriteLog As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
