<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmIDTracker
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public tipIDTracker As System.Windows.Forms.ToolTip
    Public WithEvents cmdBacklight As System.Windows.Forms.Button
    Public WithEvents txtHold As System.Windows.Forms.TextBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblHits As System.Windows.Forms.Label
    Public WithEvents lblHitsCaption As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents lblID As System.Windows.Forms.Label
    Public WithEvents lblFrequency As System.Windows.Forms.Label


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIDTracker))
        Me.tipIDTracker = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdBacklight = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblHits = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.picSignal = New System.Windows.Forms.PictureBox()
        Me.picRecord = New System.Windows.Forms.PictureBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.txtHold = New System.Windows.Forms.TextBox()
        Me.lblHitsCaption = New System.Windows.Forms.Label()
        Me.mnuIDTracker = New IDTrackerIII.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAudioPlayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIDList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuControls = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpectrumView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystemControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystems = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuickReference = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScannerMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystemAnalyzer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrack = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAlwaysOnTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecording = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogging = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetAllCounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuIdentifyCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSystem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSystemName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecordOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordID = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordUnid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordPri = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordPriInd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecordPriUnid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider()
        Me.tmrVUMeter = New System.Windows.Forms.Timer(Me.components)
        Me.wkrVUMeter = New System.ComponentModel.BackgroundWorker()
        CType(Me.picSignal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuIDTracker.SuspendLayout()
        Me.cmsMain.SuspendLayout()
        Me.cmsSystem.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBacklight
        '
        Me.cmdBacklight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBacklight.BackgroundImage = CType(resources.GetObject("cmdBacklight.BackgroundImage"), System.Drawing.Image)
        Me.cmdBacklight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdBacklight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBacklight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBacklight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBacklight.Location = New System.Drawing.Point(292, 72)
        Me.cmdBacklight.Name = "cmdBacklight"
        Me.cmdBacklight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBacklight.Size = New System.Drawing.Size(17, 17)
        Me.cmdBacklight.TabIndex = 2
        Me.cmdBacklight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tipIDTracker.SetToolTip(Me.cmdBacklight, "Backlight Control")
        Me.cmdBacklight.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(88, 74)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(196, 14)
        Me.lblInfo.TabIndex = 12
        Me.lblInfo.Text = "00:00:00"
        Me.tipIDTracker.SetToolTip(Me.lblInfo, "Additional Info")
        Me.lblInfo.UseMnemonic = False
        '
        'lblHits
        '
        Me.lblHits.BackColor = System.Drawing.SystemColors.Control
        Me.lblHits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHits.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHits.Location = New System.Drawing.Point(40, 74)
        Me.lblHits.Name = "lblHits"
        Me.lblHits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHits.Size = New System.Drawing.Size(45, 14)
        Me.lblHits.TabIndex = 10
        Me.lblHits.Text = "32767"
        Me.lblHits.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipIDTracker.SetToolTip(Me.lblHits, "ID/Frequency Hit Count")
        Me.lblHits.UseMnemonic = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescription.Location = New System.Drawing.Point(88, 28)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(220, 44)
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.Text = "Description Line 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Description Line 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "De" &
    "scription Line 3"
        Me.tipIDTracker.SetToolTip(Me.lblDescription, "ID/Frequency Description")
        Me.lblDescription.UseMnemonic = False
        '
        'lblID
        '
        Me.lblID.BackColor = System.Drawing.SystemColors.Control
        Me.lblID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblID.Location = New System.Drawing.Point(20, 28)
        Me.lblID.Name = "lblID"
        Me.lblID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblID.Size = New System.Drawing.Size(65, 13)
        Me.lblID.TabIndex = 7
        Me.lblID.Text = "1300.0000"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipIDTracker.SetToolTip(Me.lblID, "ID/Frequency")
        Me.lblID.UseMnemonic = False
        '
        'lblFrequency
        '
        Me.lblFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrequency.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrequency.Location = New System.Drawing.Point(20, 43)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrequency.Size = New System.Drawing.Size(65, 13)
        Me.lblFrequency.TabIndex = 6
        Me.lblFrequency.Text = "1300.0000"
        Me.lblFrequency.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.tipIDTracker.SetToolTip(Me.lblFrequency, "Frequency")
        Me.lblFrequency.UseMnemonic = False
        '
        'picSignal
        '
        Me.picSignal.Location = New System.Drawing.Point(3, 40)
        Me.picSignal.Name = "picSignal"
        Me.picSignal.Size = New System.Drawing.Size(12, 48)
        Me.picSignal.TabIndex = 20
        Me.picSignal.TabStop = False
        Me.tipIDTracker.SetToolTip(Me.picSignal, "Signal Strength")
        '
        'picRecord
        '
        Me.picRecord.Location = New System.Drawing.Point(3, 26)
        Me.picRecord.Name = "picRecord"
        Me.picRecord.Size = New System.Drawing.Size(12, 12)
        Me.picRecord.TabIndex = 22
        Me.picRecord.TabStop = False
        Me.tipIDTracker.SetToolTip(Me.picRecord, "Record Indicator")
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(20, 58)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(65, 13)
        Me.lblTime.TabIndex = 23
        Me.lblTime.Text = "0.00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tipIDTracker.SetToolTip(Me.lblTime, "Tranmission Duration")
        '
        'txtHold
        '
        Me.txtHold.AcceptsReturn = True
        Me.txtHold.BackColor = System.Drawing.SystemColors.Window
        Me.txtHold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHold.Location = New System.Drawing.Point(0, 208)
        Me.txtHold.MaxLength = 0
        Me.txtHold.Name = "txtHold"
        Me.txtHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHold.Size = New System.Drawing.Size(37, 20)
        Me.txtHold.TabIndex = 0
        Me.txtHold.Text = "HOLD"
        Me.txtHold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHitsCaption
        '
        Me.lblHitsCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblHitsCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHitsCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHitsCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHitsCaption.Location = New System.Drawing.Point(16, 74)
        Me.lblHitsCaption.Name = "lblHitsCaption"
        Me.lblHitsCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHitsCaption.Size = New System.Drawing.Size(32, 14)
        Me.lblHitsCaption.TabIndex = 9
        Me.lblHitsCaption.Text = "Hits:"
        '
        'mnuIDTracker
        '
        Me.mnuIDTracker.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTrack, Me.mnuSystem})
        Me.mnuIDTracker.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnuIDTracker.Location = New System.Drawing.Point(0, 0)
        Me.mnuIDTracker.Name = "mnuIDTracker"
        Me.mnuIDTracker.Size = New System.Drawing.Size(312, 24)
        Me.mnuIDTracker.TabIndex = 19
        Me.mnuIDTracker.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAudioPlayer, Me.mnuIDList, Me.mnuControls, Me.mnuSpectrumView, Me.mnuSystemControl, Me.mnuSystems, Me.mnuSettings, Me.ToolStripMenuItem6, Me.mnuHelp, Me.mnuQuickReference, Me.mnuScannerMap, Me.mnuSystemAnalyzer, Me.mnuAbout, Me.ToolStripMenuItem7, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuAudioPlayer
        '
        Me.mnuAudioPlayer.Name = "mnuAudioPlayer"
        Me.mnuAudioPlayer.Size = New System.Drawing.Size(154, 22)
        Me.mnuAudioPlayer.Text = "Audio Player"
        '
        'mnuIDList
        '
        Me.mnuIDList.Name = "mnuIDList"
        Me.mnuIDList.Size = New System.Drawing.Size(154, 22)
        Me.mnuIDList.Text = "ID List"
        '
        'mnuControls
        '
        Me.mnuControls.Name = "mnuControls"
        Me.mnuControls.Size = New System.Drawing.Size(154, 22)
        Me.mnuControls.Text = "Scanner Control"
        '
        'mnuSpectrumView
        '
        Me.mnuSpectrumView.Name = "mnuSpectrumView"
        Me.mnuSpectrumView.Size = New System.Drawing.Size(154, 22)
        Me.mnuSpectrumView.Text = "Spectrum View"
        '
        'mnuSystemControl
        '
        Me.mnuSystemControl.Name = "mnuSystemControl"
        Me.mnuSystemControl.Size = New System.Drawing.Size(154, 22)
        Me.mnuSystemControl.Text = "System Control"
        '
        'mnuSystems
        '
        Me.mnuSystems.Name = "mnuSystems"
        Me.mnuSystems.Size = New System.Drawing.Size(154, 22)
        Me.mnuSystems.Text = "Systems"
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(154, 22)
        Me.mnuSettings.Text = "Settings"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(151, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(154, 22)
        Me.mnuHelp.Text = "Help"
        '
        'mnuQuickReference
        '
        Me.mnuQuickReference.Name = "mnuQuickReference"
        Me.mnuQuickReference.Size = New System.Drawing.Size(154, 22)
        Me.mnuQuickReference.Text = "Quick Reference"
        '
        'mnuScannerMap
        '
        Me.mnuScannerMap.Name = "mnuScannerMap"
        Me.mnuScannerMap.Size = New System.Drawing.Size(154, 22)
        Me.mnuScannerMap.Text = "Scanner Map"
        '
        'mnuSystemAnalyzer
        '
        Me.mnuSystemAnalyzer.Name = "mnuSystemAnalyzer"
        Me.mnuSystemAnalyzer.Size = New System.Drawing.Size(154, 22)
        Me.mnuSystemAnalyzer.Text = "System Analyzer"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(154, 22)
        Me.mnuAbout.Text = "About"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(151, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(154, 22)
        Me.mnuExit.Text = "Exit"
        '
        'mnuTrack
        '
        Me.mnuTrack.Name = "mnuTrack"
        Me.mnuTrack.ShortcutKeyDisplayString = ""
        Me.mnuTrack.Size = New System.Drawing.Size(45, 20)
        Me.mnuTrack.Text = "Track"
        Me.mnuTrack.ToolTipText = "Start / Stop Tracking"
        '
        'mnuSystem
        '
        Me.mnuSystem.Name = "mnuSystem"
        Me.mnuSystem.Size = New System.Drawing.Size(72, 20)
        Me.mnuSystem.Text = "Description"
        Me.mnuSystem.ToolTipText = "Status / System Name"
        '
        'cmsMain
        '
        Me.cmsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAlwaysOnTop, Me.mnuRecording, Me.mnuLogging, Me.ToolStripMenuItem1, Me.mnuClearAll, Me.mnuClearList, Me.mnuResetAllCounts, Me.ToolStripMenuItem2, Me.mnuIdentifyCurrent, Me.ToolStripMenuItem8, Me.CancelToolStripMenuItem})
        Me.cmsMain.Name = "mnuPopup"
        Me.cmsMain.ShowCheckMargin = True
        Me.cmsMain.ShowImageMargin = False
        Me.cmsMain.Size = New System.Drawing.Size(154, 198)
        '
        'mnuAlwaysOnTop
        '
        Me.mnuAlwaysOnTop.Name = "mnuAlwaysOnTop"
        Me.mnuAlwaysOnTop.Size = New System.Drawing.Size(153, 22)
        Me.mnuAlwaysOnTop.Text = "Always On Top"
        '
        'mnuRecording
        '
        Me.mnuRecording.Name = "mnuRecording"
        Me.mnuRecording.Size = New System.Drawing.Size(153, 22)
        Me.mnuRecording.Text = "Recording"
        '
        'mnuLogging
        '
        Me.mnuLogging.Name = "mnuLogging"
        Me.mnuLogging.Size = New System.Drawing.Size(153, 22)
        Me.mnuLogging.Text = "Logging"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(150, 6)
        '
        'mnuClearAll
        '
        Me.mnuClearAll.Name = "mnuClearAll"
        Me.mnuClearAll.Size = New System.Drawing.Size(153, 22)
        Me.mnuClearAll.Text = "Clear All"
        '
        'mnuClearList
        '
        Me.mnuClearList.Name = "mnuClearList"
        Me.mnuClearList.Size = New System.Drawing.Size(153, 22)
        Me.mnuClearList.Text = "Clear List"
        '
        'mnuResetAllCounts
        '
        Me.mnuResetAllCounts.Name = "mnuResetAllCounts"
        Me.mnuResetAllCounts.Size = New System.Drawing.Size(153, 22)
        Me.mnuResetAllCounts.Text = "Reset All Counts"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(150, 6)
        '
        'mnuIdentifyCurrent
        '
        Me.mnuIdentifyCurrent.Name = "mnuIdentifyCurrent"
        Me.mnuIdentifyCurrent.Size = New System.Drawing.Size(153, 22)
        Me.mnuIdentifyCurrent.Text = "Identify"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(150, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'cmsSystem
        '
        Me.cmsSystem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSystemName, Me.ToolStripMenuItem3, Me.mnuRecordOff, Me.mnuRecordAll, Me.mnuRecordID, Me.mnuRecordUnid, Me.mnuRecordPri, Me.mnuRecordPriInd, Me.mnuRecordPriUnid, Me.ToolStripMenuItem4, Me.mnuEditSystem, Me.mnuEdit1, Me.mnuEdit2, Me.mnuEdit3, Me.mnuEdit4, Me.mnuEdit5, Me.mnuEdit6, Me.mnuEdit7, Me.mnuEdit8, Me.mnuEdit9, Me.mnuEdit10, Me.mnuViewLog, Me.ToolStripMenuItem5, Me.CancelToolStripMenuItem1})
        Me.cmsSystem.Name = "pumSystem"
        Me.cmsSystem.ShowCheckMargin = True
        Me.cmsSystem.ShowImageMargin = False
        Me.cmsSystem.Size = New System.Drawing.Size(177, 484)
        '
        'mnuSystemName
        '
        Me.mnuSystemName.Name = "mnuSystemName"
        Me.mnuSystemName.Size = New System.Drawing.Size(176, 22)
        Me.mnuSystemName.Text = "Name"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(173, 6)
        '
        'mnuRecordOff
        '
        Me.mnuRecordOff.Name = "mnuRecordOff"
        Me.mnuRecordOff.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordOff.Text = "Record Off"
        '
        'mnuRecordAll
        '
        Me.mnuRecordAll.Name = "mnuRecordAll"
        Me.mnuRecordAll.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordAll.Text = "Record All"
        '
        'mnuRecordID
        '
        Me.mnuRecordID.Name = "mnuRecordID"
        Me.mnuRecordID.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordID.Text = "Record Identified"
        '
        'mnuRecordUnid
        '
        Me.mnuRecordUnid.Name = "mnuRecordUnid"
        Me.mnuRecordUnid.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordUnid.Text = "Record Unidentified"
        '
        'mnuRecordPri
        '
        Me.mnuRecordPri.Name = "mnuRecordPri"
        Me.mnuRecordPri.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordPri.Text = "Record Priority"
        '
        'mnuRecordPriInd
        '
        Me.mnuRecordPriInd.Name = "mnuRecordPriInd"
        Me.mnuRecordPriInd.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordPriInd.Text = "Record Pri. and Ind."
        '
        'mnuRecordPriUnid
        '
        Me.mnuRecordPriUnid.Name = "mnuRecordPriUnid"
        Me.mnuRecordPriUnid.Size = New System.Drawing.Size(176, 22)
        Me.mnuRecordPriUnid.Text = "Record Pri. and Unid."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(173, 6)
        '
        'mnuEditSystem
        '
        Me.mnuEditSystem.Name = "mnuEditSystem"
        Me.mnuEditSystem.Size = New System.Drawing.Size(176, 22)
        Me.mnuEditSystem.Text = "Edit System"
        '
        'mnuEdit1
        '
        Me.mnuEdit1.Name = "mnuEdit1"
        Me.mnuEdit1.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit1.Text = "Edit 1"
        '
        'mnuEdit2
        '
        Me.mnuEdit2.Name = "mnuEdit2"
        Me.mnuEdit2.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit2.Text = "Edit 2"
        '
        'mnuEdit3
        '
        Me.mnuEdit3.Name = "mnuEdit3"
        Me.mnuEdit3.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit3.Text = "Edit 3"
        '
        'mnuEdit4
        '
        Me.mnuEdit4.Name = "mnuEdit4"
        Me.mnuEdit4.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit4.Text = "Edit 4"
        '
        'mnuEdit5
        '
        Me.mnuEdit5.Name = "mnuEdit5"
        Me.mnuEdit5.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit5.Text = "Edit 5"
        '
        'mnuEdit6
        '
        Me.mnuEdit6.Name = "mnuEdit6"
        Me.mnuEdit6.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit6.Text = "Edit 6"
        '
        'mnuEdit7
        '
        Me.mnuEdit7.Name = "mnuEdit7"
        Me.mnuEdit7.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit7.Text = "Edit 7"
        '
        'mnuEdit8
        '
        Me.mnuEdit8.Name = "mnuEdit8"
        Me.mnuEdit8.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit8.Text = "Edit 8"
        '
        'mnuEdit9
        '
        Me.mnuEdit9.Name = "mnuEdit9"
        Me.mnuEdit9.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit9.Text = "Edit 9"
        '
        'mnuEdit10
        '
        Me.mnuEdit10.Name = "mnuEdit10"
        Me.mnuEdit10.Size = New System.Drawing.Size(176, 22)
        Me.mnuEdit10.Text = "Edit 10"
        '
        'mnuViewLog
        '
        Me.mnuViewLog.Name = "mnuViewLog"
        Me.mnuViewLog.Size = New System.Drawing.Size(176, 22)
        Me.mnuViewLog.Text = "View Log"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(173, 6)
        '
        'CancelToolStripMenuItem1
        '
        Me.CancelToolStripMenuItem1.Name = "CancelToolStripMenuItem1"
        Me.CancelToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.CancelToolStripMenuItem1.Text = "Cancel"
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'tmrVUMeter
        '
        Me.tmrVUMeter.Interval = 1000
        '
        'wkrVUMeter
        '
        Me.wkrVUMeter.WorkerReportsProgress = True
        '
        'frmIDTracker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 92)
        Me.ContextMenuStrip = Me.cmsMain
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.picRecord)
        Me.Controls.Add(Me.picSignal)
        Me.Controls.Add(Me.txtHold)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdBacklight)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblHits)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.mnuIDTracker)
        Me.Controls.Add(Me.lblHitsCaption)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerMainScreen.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(86, 117)
        Me.MainMenuStrip = Me.mnuIDTracker
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 118)
        Me.Name = "frmIDTracker"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ID Tracker III"
        CType(Me.picSignal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuIDTracker.ResumeLayout(False)
        Me.mnuIDTracker.PerformLayout()
        Me.cmsMain.ResumeLayout(False)
        Me.cmsSystem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picSignal As System.Windows.Forms.PictureBox
    Friend WithEvents picRecord As System.Windows.Forms.PictureBox
    Friend WithEvents cmsMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAlwaysOnTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecording As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogging As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetAllCounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSystem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSystemName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecordOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordUnid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordPri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordPriInd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecordPriUnid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditSystem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuIdentifyCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAudioPlayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIDList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuControls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuickReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents mnuSpectrumView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystemControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIDTracker As IDTrackerIII.MenuStripEx
    Friend WithEvents mnuViewLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents tmrVUMeter As System.Windows.Forms.Timer
    Friend WithEvents wkrVUMeter As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuScannerMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSystemAnalyzer As System.Windows.Forms.ToolStripMenuItem

End Class
