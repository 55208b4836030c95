<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlIII
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdLight As System.Windows.Forms.Button
    Public WithEvents cmdService As System.Windows.Forms.Button
    Public WithEvents cmdResume As System.Windows.Forms.Button
    Public WithEvents cmdLimit As System.Windows.Forms.Button
    Public WithEvents cmdSearch As System.Windows.Forms.Button
    Public WithEvents cmdManual As System.Windows.Forms.Button
    Public WithEvents cmdSelect As System.Windows.Forms.Button
    Public WithEvents cmdTrunk As System.Windows.Forms.Button
	Public WithEvents txtDisplay As System.Windows.Forms.TextBox
    Public WithEvents cmdSoftwareLockout As System.Windows.Forms.Button
	Public WithEvents txtHold As System.Windows.Forms.TextBox
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdLockout As System.Windows.Forms.Button
    Public WithEvents cmdMenu As System.Windows.Forms.Button
    Public WithEvents cmdWeather As System.Windows.Forms.Button
    Public WithEvents cmdPriority As System.Windows.Forms.Button
    Public WithEvents cmdHold As System.Windows.Forms.Button
    Public WithEvents cmdScan As System.Windows.Forms.Button
    Public WithEvents cmdKeyPadEnter As System.Windows.Forms.Button
    Public WithEvents cmdKeyPadPeriod As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad9 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad8 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad7 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad6 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad5 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad4 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad3 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad2 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad1 As System.Windows.Forms.Button
    Public WithEvents cmdKeyPad0 As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlIII))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdService = New System.Windows.Forms.Button
        Me.cmdResume = New System.Windows.Forms.Button
        Me.cmdLimit = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.cmdManual = New System.Windows.Forms.Button
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdTrunk = New System.Windows.Forms.Button
        Me.cmdSoftwareLockout = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdLockout = New System.Windows.Forms.Button
        Me.cmdMenu = New System.Windows.Forms.Button
        Me.cmdWeather = New System.Windows.Forms.Button
        Me.cmdPriority = New System.Windows.Forms.Button
        Me.cmdHold = New System.Windows.Forms.Button
        Me.cmdScan = New System.Windows.Forms.Button
        Me.cmdKeyPadEnter = New System.Windows.Forms.Button
        Me.cmdLight = New System.Windows.Forms.Button
        Me.txtDisplay = New System.Windows.Forms.TextBox
        Me.txtHold = New System.Windows.Forms.TextBox
        Me.cmdKeyPadPeriod = New System.Windows.Forms.Button
        Me.cmdKeyPad9 = New System.Windows.Forms.Button
        Me.cmdKeyPad8 = New System.Windows.Forms.Button
        Me.cmdKeyPad7 = New System.Windows.Forms.Button
        Me.cmdKeyPad6 = New System.Windows.Forms.Button
        Me.cmdKeyPad5 = New System.Windows.Forms.Button
        Me.cmdKeyPad4 = New System.Windows.Forms.Button
        Me.cmdKeyPad3 = New System.Windows.Forms.Button
        Me.cmdKeyPad2 = New System.Windows.Forms.Button
        Me.cmdKeyPad1 = New System.Windows.Forms.Button
        Me.cmdKeyPad0 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdService
        '
        Me.cmdService.BackColor = System.Drawing.SystemColors.Control
        Me.cmdService.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdService.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdService.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdService.Location = New System.Drawing.Point(4, 108)
        Me.cmdService.Name = "cmdService"
        Me.cmdService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdService.Size = New System.Drawing.Size(44, 16)
        Me.cmdService.TabIndex = 29
        Me.cmdService.Text = "SVC"
        Me.ToolTip1.SetToolTip(Me.cmdService, "Service")
        Me.cmdService.UseVisualStyleBackColor = False
        '
        'cmdResume
        '
        Me.cmdResume.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResume.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResume.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResume.Location = New System.Drawing.Point(156, 128)
        Me.cmdResume.Name = "cmdResume"
        Me.cmdResume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResume.Size = New System.Drawing.Size(48, 16)
        Me.cmdResume.TabIndex = 28
        Me.cmdResume.Text = "RSM"
        Me.ToolTip1.SetToolTip(Me.cmdResume, "Resume")
        Me.cmdResume.UseVisualStyleBackColor = False
        '
        'cmdLimit
        '
        Me.cmdLimit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimit.Location = New System.Drawing.Point(52, 108)
        Me.cmdLimit.Name = "cmdLimit"
        Me.cmdLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimit.Size = New System.Drawing.Size(44, 16)
        Me.cmdLimit.TabIndex = 27
        Me.cmdLimit.Text = "Limit"
        Me.ToolTip1.SetToolTip(Me.cmdLimit, "Limit")
        Me.cmdLimit.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(100, 88)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(44, 16)
        Me.cmdSearch.TabIndex = 26
        Me.cmdSearch.Text = "Srch"
        Me.ToolTip1.SetToolTip(Me.cmdSearch, "Search")
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdManual
        '
        Me.cmdManual.BackColor = System.Drawing.SystemColors.Control
        Me.cmdManual.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdManual.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdManual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdManual.Location = New System.Drawing.Point(52, 88)
        Me.cmdManual.Name = "cmdManual"
        Me.cmdManual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdManual.Size = New System.Drawing.Size(44, 16)
        Me.cmdManual.TabIndex = 25
        Me.cmdManual.Text = "Man"
        Me.ToolTip1.SetToolTip(Me.cmdManual, "Manual")
        Me.cmdManual.UseVisualStyleBackColor = False
        '
        'cmdSelect
        '
        Me.cmdSelect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(208, 88)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(48, 16)
        Me.cmdSelect.TabIndex = 24
        Me.cmdSelect.Text = "Select"
        Me.ToolTip1.SetToolTip(Me.cmdSelect, "Select")
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdTrunk
        '
        Me.cmdTrunk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTrunk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTrunk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrunk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTrunk.Location = New System.Drawing.Point(208, 108)
        Me.cmdTrunk.Name = "cmdTrunk"
        Me.cmdTrunk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTrunk.Size = New System.Drawing.Size(48, 16)
        Me.cmdTrunk.TabIndex = 23
        Me.cmdTrunk.Text = "Trunk"
        Me.ToolTip1.SetToolTip(Me.cmdTrunk, "Trunk")
        Me.cmdTrunk.UseVisualStyleBackColor = False
        '
        'cmdSoftwareLockout
        '
        Me.cmdSoftwareLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSoftwareLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSoftwareLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoftwareLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSoftwareLockout.Location = New System.Drawing.Point(208, 128)
        Me.cmdSoftwareLockout.Name = "cmdSoftwareLockout"
        Me.cmdSoftwareLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSoftwareLockout.Size = New System.Drawing.Size(49, 16)
        Me.cmdSoftwareLockout.TabIndex = 21
        Me.cmdSoftwareLockout.Text = "S/L"
        Me.ToolTip1.SetToolTip(Me.cmdSoftwareLockout, "Software Lockout")
        Me.cmdSoftwareLockout.UseVisualStyleBackColor = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.BackgroundImage = CType(resources.GetObject("cmdUp.BackgroundImage"), System.Drawing.Image)
        Me.cmdUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(260, 88)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(48, 16)
        Me.cmdUp.TabIndex = 19
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdUp, "Up")
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.BackgroundImage = CType(resources.GetObject("cmdDown.BackgroundImage"), System.Drawing.Image)
        Me.cmdDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(260, 108)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(48, 16)
        Me.cmdDown.TabIndex = 18
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDown, "Dowm")
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdLockout
        '
        Me.cmdLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLockout.Location = New System.Drawing.Point(260, 128)
        Me.cmdLockout.Name = "cmdLockout"
        Me.cmdLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLockout.Size = New System.Drawing.Size(49, 16)
        Me.cmdLockout.TabIndex = 17
        Me.cmdLockout.Text = "L/O"
        Me.ToolTip1.SetToolTip(Me.cmdLockout, "Lockout")
        Me.cmdLockout.UseVisualStyleBackColor = False
        '
        'cmdMenu
        '
        Me.cmdMenu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMenu.Location = New System.Drawing.Point(156, 88)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMenu.Size = New System.Drawing.Size(48, 16)
        Me.cmdMenu.TabIndex = 16
        Me.cmdMenu.Text = "Menu"
        Me.ToolTip1.SetToolTip(Me.cmdMenu, "Menu / Back")
        Me.cmdMenu.UseVisualStyleBackColor = False
        '
        'cmdWeather
        '
        Me.cmdWeather.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWeather.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWeather.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWeather.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWeather.Location = New System.Drawing.Point(4, 128)
        Me.cmdWeather.Name = "cmdWeather"
        Me.cmdWeather.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWeather.Size = New System.Drawing.Size(44, 16)
        Me.cmdWeather.TabIndex = 15
        Me.cmdWeather.Text = "WX"
        Me.ToolTip1.SetToolTip(Me.cmdWeather, "Weather")
        Me.cmdWeather.UseVisualStyleBackColor = False
        '
        'cmdPriority
        '
        Me.cmdPriority.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPriority.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPriority.Location = New System.Drawing.Point(100, 108)
        Me.cmdPriority.Name = "cmdPriority"
        Me.cmdPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPriority.Size = New System.Drawing.Size(44, 16)
        Me.cmdPriority.TabIndex = 14
        Me.cmdPriority.Text = "Pri"
        Me.ToolTip1.SetToolTip(Me.cmdPriority, "Priority")
        Me.cmdPriority.UseVisualStyleBackColor = False
        '
        'cmdHold
        '
        Me.cmdHold.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHold.Location = New System.Drawing.Point(156, 108)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHold.Size = New System.Drawing.Size(48, 16)
        Me.cmdHold.TabIndex = 13
        Me.cmdHold.Text = "Hold"
        Me.ToolTip1.SetToolTip(Me.cmdHold, "Hold")
        Me.cmdHold.UseVisualStyleBackColor = False
        '
        'cmdScan
        '
        Me.cmdScan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdScan.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdScan.Location = New System.Drawing.Point(4, 88)
        Me.cmdScan.Name = "cmdScan"
        Me.cmdScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdScan.Size = New System.Drawing.Size(44, 16)
        Me.cmdScan.TabIndex = 12
        Me.cmdScan.Text = "Scan"
        Me.ToolTip1.SetToolTip(Me.cmdScan, "Scan")
        Me.cmdScan.UseVisualStyleBackColor = False
        '
        'cmdKeyPadEnter
        '
        Me.cmdKeyPadEnter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPadEnter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPadEnter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPadEnter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPadEnter.Location = New System.Drawing.Point(260, 64)
        Me.cmdKeyPadEnter.Name = "cmdKeyPadEnter"
        Me.cmdKeyPadEnter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPadEnter.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPadEnter.TabIndex = 11
        Me.cmdKeyPadEnter.Text = "E"
        Me.ToolTip1.SetToolTip(Me.cmdKeyPadEnter, "Enter")
        Me.cmdKeyPadEnter.UseVisualStyleBackColor = False
        '
        'cmdLight
        '
        Me.cmdLight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLight.BackgroundImage = CType(resources.GetObject("cmdLight.BackgroundImage"), System.Drawing.Image)
        Me.cmdLight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLight.Location = New System.Drawing.Point(100, 128)
        Me.cmdLight.Name = "cmdLight"
        Me.cmdLight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLight.Size = New System.Drawing.Size(44, 16)
        Me.cmdLight.TabIndex = 30
        Me.cmdLight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLight.UseVisualStyleBackColor = False
        '
        'txtDisplay
        '
        Me.txtDisplay.AcceptsReturn = True
        Me.txtDisplay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplay.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplay.Location = New System.Drawing.Point(4, 4)
        Me.txtDisplay.MaxLength = 0
        Me.txtDisplay.Multiline = True
        Me.txtDisplay.Name = "txtDisplay"
        Me.txtDisplay.ReadOnly = True
        Me.txtDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplay.Size = New System.Drawing.Size(144, 77)
        Me.txtDisplay.TabIndex = 22
        Me.txtDisplay.TabStop = False
        Me.txtDisplay.Text = "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtHold
        '
        Me.txtHold.AcceptsReturn = True
        Me.txtHold.BackColor = System.Drawing.SystemColors.Window
        Me.txtHold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHold.Location = New System.Drawing.Point(4, 264)
        Me.txtHold.MaxLength = 0
        Me.txtHold.Name = "txtHold"
        Me.txtHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHold.Size = New System.Drawing.Size(45, 20)
        Me.txtHold.TabIndex = 20
        Me.txtHold.Text = "HOLD"
        Me.txtHold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdKeyPadPeriod
        '
        Me.cmdKeyPadPeriod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPadPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPadPeriod.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPadPeriod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPadPeriod.Location = New System.Drawing.Point(156, 64)
        Me.cmdKeyPadPeriod.Name = "cmdKeyPadPeriod"
        Me.cmdKeyPadPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPadPeriod.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPadPeriod.TabIndex = 10
        Me.cmdKeyPadPeriod.Text = "."
        Me.cmdKeyPadPeriod.UseVisualStyleBackColor = False
        '
        'cmdKeyPad9
        '
        Me.cmdKeyPad9.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad9.Location = New System.Drawing.Point(260, 44)
        Me.cmdKeyPad9.Name = "cmdKeyPad9"
        Me.cmdKeyPad9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad9.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad9.TabIndex = 9
        Me.cmdKeyPad9.Text = "9"
        Me.cmdKeyPad9.UseVisualStyleBackColor = False
        '
        'cmdKeyPad8
        '
        Me.cmdKeyPad8.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad8.Location = New System.Drawing.Point(208, 44)
        Me.cmdKeyPad8.Name = "cmdKeyPad8"
        Me.cmdKeyPad8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad8.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad8.TabIndex = 8
        Me.cmdKeyPad8.Text = "8"
        Me.cmdKeyPad8.UseVisualStyleBackColor = False
        '
        'cmdKeyPad7
        '
        Me.cmdKeyPad7.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad7.Location = New System.Drawing.Point(156, 44)
        Me.cmdKeyPad7.Name = "cmdKeyPad7"
        Me.cmdKeyPad7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad7.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad7.TabIndex = 7
        Me.cmdKeyPad7.Text = "7"
        Me.cmdKeyPad7.UseVisualStyleBackColor = False
        '
        'cmdKeyPad6
        '
        Me.cmdKeyPad6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad6.Location = New System.Drawing.Point(260, 24)
        Me.cmdKeyPad6.Name = "cmdKeyPad6"
        Me.cmdKeyPad6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad6.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad6.TabIndex = 6
        Me.cmdKeyPad6.Text = "6"
        Me.cmdKeyPad6.UseVisualStyleBackColor = False
        '
        'cmdKeyPad5
        '
        Me.cmdKeyPad5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad5.Location = New System.Drawing.Point(208, 24)
        Me.cmdKeyPad5.Name = "cmdKeyPad5"
        Me.cmdKeyPad5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad5.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad5.TabIndex = 5
        Me.cmdKeyPad5.Text = "5"
        Me.cmdKeyPad5.UseVisualStyleBackColor = False
        '
        'cmdKeyPad4
        '
        Me.cmdKeyPad4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad4.Location = New System.Drawing.Point(156, 24)
        Me.cmdKeyPad4.Name = "cmdKeyPad4"
        Me.cmdKeyPad4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad4.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad4.TabIndex = 4
        Me.cmdKeyPad4.Text = "4"
        Me.cmdKeyPad4.UseVisualStyleBackColor = False
        '
        'cmdKeyPad3
        '
        Me.cmdKeyPad3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad3.Location = New System.Drawing.Point(260, 4)
        Me.cmdKeyPad3.Name = "cmdKeyPad3"
        Me.cmdKeyPad3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad3.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad3.TabIndex = 3
        Me.cmdKeyPad3.Text = "3"
        Me.cmdKeyPad3.UseVisualStyleBackColor = False
        '
        'cmdKeyPad2
        '
        Me.cmdKeyPad2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad2.Location = New System.Drawing.Point(208, 4)
        Me.cmdKeyPad2.Name = "cmdKeyPad2"
        Me.cmdKeyPad2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad2.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad2.TabIndex = 2
        Me.cmdKeyPad2.Text = "2"
        Me.cmdKeyPad2.UseVisualStyleBackColor = False
        '
        'cmdKeyPad1
        '
        Me.cmdKeyPad1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad1.Location = New System.Drawing.Point(156, 4)
        Me.cmdKeyPad1.Name = "cmdKeyPad1"
        Me.cmdKeyPad1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad1.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad1.TabIndex = 1
        Me.cmdKeyPad1.Text = "1"
        Me.cmdKeyPad1.UseVisualStyleBackColor = False
        '
        'cmdKeyPad0
        '
        Me.cmdKeyPad0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad0.Location = New System.Drawing.Point(208, 64)
        Me.cmdKeyPad0.Name = "cmdKeyPad0"
        Me.cmdKeyPad0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad0.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad0.TabIndex = 0
        Me.cmdKeyPad0.Text = "0"
        Me.cmdKeyPad0.UseVisualStyleBackColor = False
        '
        'frmControlIII
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 146)
        Me.Controls.Add(Me.cmdLight)
        Me.Controls.Add(Me.cmdService)
        Me.Controls.Add(Me.cmdResume)
        Me.Controls.Add(Me.cmdLimit)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdManual)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdTrunk)
        Me.Controls.Add(Me.txtDisplay)
        Me.Controls.Add(Me.cmdSoftwareLockout)
        Me.Controls.Add(Me.txtHold)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdLockout)
        Me.Controls.Add(Me.cmdMenu)
        Me.Controls.Add(Me.cmdWeather)
        Me.Controls.Add(Me.cmdPriority)
        Me.Controls.Add(Me.cmdHold)
        Me.Controls.Add(Me.cmdScan)
        Me.Controls.Add(Me.cmdKeyPadEnter)
        Me.Controls.Add(Me.cmdKeyPadPeriod)
        Me.Controls.Add(Me.cmdKeyPad9)
        Me.Controls.Add(Me.cmdKeyPad8)
        Me.Controls.Add(Me.cmdKeyPad7)
        Me.Controls.Add(Me.cmdKeyPad6)
        Me.Controls.Add(Me.cmdKeyPad5)
        Me.Controls.Add(Me.cmdKeyPad4)
        Me.Controls.Add(Me.cmdKeyPad3)
        Me.Controls.Add(Me.cmdKeyPad2)
        Me.Controls.Add(Me.cmdKeyPad1)
        Me.Controls.Add(Me.cmdKeyPad0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(91, 105)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 170)
        Me.Name = "frmControlIII"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Uniden III Scanner Control"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
