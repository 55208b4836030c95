<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlIV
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
	Public WithEvents cmdLight As System.Windows.Forms.Button
	Public WithEvents cmdSoftwareLockout As System.Windows.Forms.Button
	Public WithEvents cmdGPS As System.Windows.Forms.Button
	Public WithEvents cmdFunction As System.Windows.Forms.Button
	Public WithEvents txtHold As System.Windows.Forms.TextBox
	Public WithEvents cmdVFORight As System.Windows.Forms.Button
	Public WithEvents cmdVFOLeft As System.Windows.Forms.Button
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
	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlIV))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSoftwareLockout = New System.Windows.Forms.Button
        Me.cmdLockout = New System.Windows.Forms.Button
        Me.cmdLight = New System.Windows.Forms.Button
        Me.cmdFunction = New System.Windows.Forms.Button
        Me.cmdMenu = New System.Windows.Forms.Button
        Me.cmdPriority = New System.Windows.Forms.Button
        Me.cmdHold = New System.Windows.Forms.Button
        Me.cmdScan = New System.Windows.Forms.Button
        Me.vsbVolume = New System.Windows.Forms.VScrollBar
        Me.vsbSquelch = New System.Windows.Forms.VScrollBar
        Me.cmdGPS = New System.Windows.Forms.Button
        Me.txtHold = New System.Windows.Forms.TextBox
        Me.cmdVFORight = New System.Windows.Forms.Button
        Me.cmdVFOLeft = New System.Windows.Forms.Button
        Me.cmdWeather = New System.Windows.Forms.Button
        Me.cmdKeyPadEnter = New System.Windows.Forms.Button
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
        Me.lblVolume = New System.Windows.Forms.Label
        Me.lblSquelch = New System.Windows.Forms.Label
        Me.pnlDisplay = New System.Windows.Forms.Panel
        Me.txtDisplayLine5 = New System.Windows.Forms.TextBox
        Me.txtDisplayLine4 = New System.Windows.Forms.TextBox
        Me.txtDisplayLine3 = New System.Windows.Forms.TextBox
        Me.txtDisplayLine2 = New System.Windows.Forms.TextBox
        Me.txtDisplayLine1 = New System.Windows.Forms.TextBox
        Me.pnlDisplay.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSoftwareLockout
        '
        Me.cmdSoftwareLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSoftwareLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSoftwareLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoftwareLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSoftwareLockout.Location = New System.Drawing.Point(152, 120)
        Me.cmdSoftwareLockout.Name = "cmdSoftwareLockout"
        Me.cmdSoftwareLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSoftwareLockout.Size = New System.Drawing.Size(36, 16)
        Me.cmdSoftwareLockout.TabIndex = 25
        Me.cmdSoftwareLockout.Text = "S/L"
        Me.ToolTip1.SetToolTip(Me.cmdSoftwareLockout, "Software Lockout")
        Me.cmdSoftwareLockout.UseVisualStyleBackColor = False
        '
        'cmdLockout
        '
        Me.cmdLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLockout.Location = New System.Drawing.Point(100, 120)
        Me.cmdLockout.Name = "cmdLockout"
        Me.cmdLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLockout.Size = New System.Drawing.Size(44, 16)
        Me.cmdLockout.TabIndex = 17
        Me.cmdLockout.Text = "L/O"
        Me.ToolTip1.SetToolTip(Me.cmdLockout, "Lockout")
        Me.cmdLockout.UseVisualStyleBackColor = False
        '
        'cmdLight
        '
        Me.cmdLight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLight.BackgroundImage = CType(resources.GetObject("cmdLight.BackgroundImage"), System.Drawing.Image)
        Me.cmdLight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLight.Location = New System.Drawing.Point(192, 100)
        Me.cmdLight.Name = "cmdLight"
        Me.cmdLight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLight.Size = New System.Drawing.Size(37, 16)
        Me.cmdLight.TabIndex = 27
        Me.cmdLight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLight, "Backlight")
        Me.cmdLight.UseVisualStyleBackColor = False
        '
        'cmdFunction
        '
        Me.cmdFunction.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFunction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFunction.Location = New System.Drawing.Point(4, 100)
        Me.cmdFunction.Name = "cmdFunction"
        Me.cmdFunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFunction.Size = New System.Drawing.Size(44, 16)
        Me.cmdFunction.TabIndex = 23
        Me.cmdFunction.Text = "Func"
        Me.ToolTip1.SetToolTip(Me.cmdFunction, "Function")
        Me.cmdFunction.UseVisualStyleBackColor = False
        '
        'cmdMenu
        '
        Me.cmdMenu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMenu.Location = New System.Drawing.Point(52, 100)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMenu.Size = New System.Drawing.Size(44, 16)
        Me.cmdMenu.TabIndex = 16
        Me.cmdMenu.Text = "Menu"
        Me.ToolTip1.SetToolTip(Me.cmdMenu, "Menu")
        Me.cmdMenu.UseVisualStyleBackColor = False
        '
        'cmdPriority
        '
        Me.cmdPriority.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPriority.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPriority.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPriority.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPriority.Location = New System.Drawing.Point(4, 120)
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
        Me.cmdHold.Location = New System.Drawing.Point(52, 120)
        Me.cmdHold.Name = "cmdHold"
        Me.cmdHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHold.Size = New System.Drawing.Size(44, 16)
        Me.cmdHold.TabIndex = 13
        Me.cmdHold.Text = "Hold"
        Me.ToolTip1.SetToolTip(Me.cmdHold, "Hold / Resume")
        Me.cmdHold.UseVisualStyleBackColor = False
        '
        'cmdScan
        '
        Me.cmdScan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdScan.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdScan.Location = New System.Drawing.Point(100, 100)
        Me.cmdScan.Name = "cmdScan"
        Me.cmdScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdScan.Size = New System.Drawing.Size(44, 16)
        Me.cmdScan.TabIndex = 12
        Me.cmdScan.Text = "Scan"
        Me.ToolTip1.SetToolTip(Me.cmdScan, "Scan")
        Me.cmdScan.UseVisualStyleBackColor = False
        '
        'vsbVolume
        '
        Me.vsbVolume.Location = New System.Drawing.Point(272, 20)
        Me.vsbVolume.Name = "vsbVolume"
        Me.vsbVolume.Size = New System.Drawing.Size(16, 76)
        Me.vsbVolume.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.vsbVolume, "Volume")
        '
        'vsbSquelch
        '
        Me.vsbSquelch.Location = New System.Drawing.Point(292, 20)
        Me.vsbSquelch.Name = "vsbSquelch"
        Me.vsbSquelch.Size = New System.Drawing.Size(16, 76)
        Me.vsbSquelch.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.vsbSquelch, "Squelch")
        '
        'cmdGPS
        '
        Me.cmdGPS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGPS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGPS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGPS.Location = New System.Drawing.Point(272, 100)
        Me.cmdGPS.Name = "cmdGPS"
        Me.cmdGPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGPS.Size = New System.Drawing.Size(36, 16)
        Me.cmdGPS.TabIndex = 24
        Me.cmdGPS.Text = "GPS"
        Me.cmdGPS.UseVisualStyleBackColor = False
        '
        'txtHold
        '
        Me.txtHold.AcceptsReturn = True
        Me.txtHold.BackColor = System.Drawing.SystemColors.Window
        Me.txtHold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHold.Location = New System.Drawing.Point(8, 264)
        Me.txtHold.MaxLength = 0
        Me.txtHold.Name = "txtHold"
        Me.txtHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHold.Size = New System.Drawing.Size(45, 20)
        Me.txtHold.TabIndex = 22
        Me.txtHold.Text = "HOLD"
        Me.txtHold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdVFORight
        '
        Me.cmdVFORight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVFORight.BackgroundImage = CType(resources.GetObject("cmdVFORight.BackgroundImage"), System.Drawing.Image)
        Me.cmdVFORight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdVFORight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVFORight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVFORight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVFORight.Location = New System.Drawing.Point(232, 100)
        Me.cmdVFORight.Name = "cmdVFORight"
        Me.cmdVFORight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVFORight.Size = New System.Drawing.Size(36, 16)
        Me.cmdVFORight.TabIndex = 19
        Me.cmdVFORight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVFORight.UseVisualStyleBackColor = False
        '
        'cmdVFOLeft
        '
        Me.cmdVFOLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVFOLeft.BackgroundImage = CType(resources.GetObject("cmdVFOLeft.BackgroundImage"), System.Drawing.Image)
        Me.cmdVFOLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdVFOLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVFOLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVFOLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVFOLeft.Location = New System.Drawing.Point(152, 100)
        Me.cmdVFOLeft.Name = "cmdVFOLeft"
        Me.cmdVFOLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVFOLeft.Size = New System.Drawing.Size(36, 16)
        Me.cmdVFOLeft.TabIndex = 18
        Me.cmdVFOLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVFOLeft.UseVisualStyleBackColor = False
        '
        'cmdWeather
        '
        Me.cmdWeather.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWeather.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWeather.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWeather.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWeather.Location = New System.Drawing.Point(232, 120)
        Me.cmdWeather.Name = "cmdWeather"
        Me.cmdWeather.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWeather.Size = New System.Drawing.Size(37, 16)
        Me.cmdWeather.TabIndex = 15
        Me.cmdWeather.Text = "WX"
        Me.cmdWeather.UseVisualStyleBackColor = False
        '
        'cmdKeyPadEnter
        '
        Me.cmdKeyPadEnter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPadEnter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPadEnter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPadEnter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPadEnter.Location = New System.Drawing.Point(232, 76)
        Me.cmdKeyPadEnter.Name = "cmdKeyPadEnter"
        Me.cmdKeyPadEnter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPadEnter.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPadEnter.TabIndex = 11
        Me.cmdKeyPadEnter.Text = "E"
        Me.cmdKeyPadEnter.UseVisualStyleBackColor = False
        '
        'cmdKeyPadPeriod
        '
        Me.cmdKeyPadPeriod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPadPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPadPeriod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPadPeriod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPadPeriod.Location = New System.Drawing.Point(152, 76)
        Me.cmdKeyPadPeriod.Name = "cmdKeyPadPeriod"
        Me.cmdKeyPadPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPadPeriod.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPadPeriod.TabIndex = 10
        Me.cmdKeyPadPeriod.Text = "."
        Me.cmdKeyPadPeriod.UseVisualStyleBackColor = False
        '
        'cmdKeyPad9
        '
        Me.cmdKeyPad9.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad9.Location = New System.Drawing.Point(232, 52)
        Me.cmdKeyPad9.Name = "cmdKeyPad9"
        Me.cmdKeyPad9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad9.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad9.TabIndex = 9
        Me.cmdKeyPad9.Text = "9"
        Me.cmdKeyPad9.UseVisualStyleBackColor = False
        '
        'cmdKeyPad8
        '
        Me.cmdKeyPad8.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad8.Location = New System.Drawing.Point(192, 52)
        Me.cmdKeyPad8.Name = "cmdKeyPad8"
        Me.cmdKeyPad8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad8.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad8.TabIndex = 8
        Me.cmdKeyPad8.Text = "8"
        Me.cmdKeyPad8.UseVisualStyleBackColor = False
        '
        'cmdKeyPad7
        '
        Me.cmdKeyPad7.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad7.Location = New System.Drawing.Point(152, 52)
        Me.cmdKeyPad7.Name = "cmdKeyPad7"
        Me.cmdKeyPad7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad7.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad7.TabIndex = 7
        Me.cmdKeyPad7.Text = "7"
        Me.cmdKeyPad7.UseVisualStyleBackColor = False
        '
        'cmdKeyPad6
        '
        Me.cmdKeyPad6.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad6.Location = New System.Drawing.Point(232, 28)
        Me.cmdKeyPad6.Name = "cmdKeyPad6"
        Me.cmdKeyPad6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad6.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad6.TabIndex = 6
        Me.cmdKeyPad6.Text = "6"
        Me.cmdKeyPad6.UseVisualStyleBackColor = False
        '
        'cmdKeyPad5
        '
        Me.cmdKeyPad5.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad5.Location = New System.Drawing.Point(192, 28)
        Me.cmdKeyPad5.Name = "cmdKeyPad5"
        Me.cmdKeyPad5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad5.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad5.TabIndex = 5
        Me.cmdKeyPad5.Text = "5"
        Me.cmdKeyPad5.UseVisualStyleBackColor = False
        '
        'cmdKeyPad4
        '
        Me.cmdKeyPad4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad4.Location = New System.Drawing.Point(152, 28)
        Me.cmdKeyPad4.Name = "cmdKeyPad4"
        Me.cmdKeyPad4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad4.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad4.TabIndex = 4
        Me.cmdKeyPad4.Text = "4"
        Me.cmdKeyPad4.UseVisualStyleBackColor = False
        '
        'cmdKeyPad3
        '
        Me.cmdKeyPad3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad3.Location = New System.Drawing.Point(232, 4)
        Me.cmdKeyPad3.Name = "cmdKeyPad3"
        Me.cmdKeyPad3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad3.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad3.TabIndex = 3
        Me.cmdKeyPad3.Text = "3"
        Me.cmdKeyPad3.UseVisualStyleBackColor = False
        '
        'cmdKeyPad2
        '
        Me.cmdKeyPad2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad2.Location = New System.Drawing.Point(192, 4)
        Me.cmdKeyPad2.Name = "cmdKeyPad2"
        Me.cmdKeyPad2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad2.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad2.TabIndex = 2
        Me.cmdKeyPad2.Text = "2"
        Me.cmdKeyPad2.UseVisualStyleBackColor = False
        '
        'cmdKeyPad1
        '
        Me.cmdKeyPad1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad1.Location = New System.Drawing.Point(152, 4)
        Me.cmdKeyPad1.Name = "cmdKeyPad1"
        Me.cmdKeyPad1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad1.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad1.TabIndex = 1
        Me.cmdKeyPad1.Text = "1"
        Me.cmdKeyPad1.UseVisualStyleBackColor = False
        '
        'cmdKeyPad0
        '
        Me.cmdKeyPad0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad0.Location = New System.Drawing.Point(192, 76)
        Me.cmdKeyPad0.Name = "cmdKeyPad0"
        Me.cmdKeyPad0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad0.Size = New System.Drawing.Size(36, 20)
        Me.cmdKeyPad0.TabIndex = 0
        Me.cmdKeyPad0.Text = "0"
        Me.cmdKeyPad0.UseVisualStyleBackColor = False
        '
        'lblVolume
        '
        Me.lblVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolume.Location = New System.Drawing.Point(272, 4)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(16, 12)
        Me.lblVolume.TabIndex = 30
        Me.lblVolume.Text = "0"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSquelch
        '
        Me.lblSquelch.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSquelch.Location = New System.Drawing.Point(292, 4)
        Me.lblSquelch.Name = "lblSquelch"
        Me.lblSquelch.Size = New System.Drawing.Size(16, 12)
        Me.lblSquelch.TabIndex = 31
        Me.lblSquelch.Text = "0"
        Me.lblSquelch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDisplay
        '
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.txtDisplayLine5)
        Me.pnlDisplay.Controls.Add(Me.txtDisplayLine4)
        Me.pnlDisplay.Controls.Add(Me.txtDisplayLine3)
        Me.pnlDisplay.Controls.Add(Me.txtDisplayLine2)
        Me.pnlDisplay.Controls.Add(Me.txtDisplayLine1)
        Me.pnlDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDisplay.Location = New System.Drawing.Point(4, 4)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(141, 90)
        Me.pnlDisplay.TabIndex = 32
        '
        'txtDisplayLine5
        '
        Me.txtDisplayLine5.AcceptsReturn = True
        Me.txtDisplayLine5.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayLine5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisplayLine5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayLine5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayLine5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayLine5.Location = New System.Drawing.Point(0, 68)
        Me.txtDisplayLine5.MaxLength = 0
        Me.txtDisplayLine5.Multiline = True
        Me.txtDisplayLine5.Name = "txtDisplayLine5"
        Me.txtDisplayLine5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayLine5.Size = New System.Drawing.Size(140, 20)
        Me.txtDisplayLine5.TabIndex = 27
        Me.txtDisplayLine5.Text = "1234567890123456"
        '
        'txtDisplayLine4
        '
        Me.txtDisplayLine4.AcceptsReturn = True
        Me.txtDisplayLine4.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayLine4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisplayLine4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayLine4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayLine4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayLine4.Location = New System.Drawing.Point(0, 51)
        Me.txtDisplayLine4.MaxLength = 0
        Me.txtDisplayLine4.Multiline = True
        Me.txtDisplayLine4.Name = "txtDisplayLine4"
        Me.txtDisplayLine4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayLine4.Size = New System.Drawing.Size(140, 20)
        Me.txtDisplayLine4.TabIndex = 26
        Me.txtDisplayLine4.Text = "1234567890123456"
        Me.txtDisplayLine4.WordWrap = False
        '
        'txtDisplayLine3
        '
        Me.txtDisplayLine3.AcceptsReturn = True
        Me.txtDisplayLine3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayLine3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisplayLine3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayLine3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayLine3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayLine3.Location = New System.Drawing.Point(0, 34)
        Me.txtDisplayLine3.MaxLength = 0
        Me.txtDisplayLine3.Multiline = True
        Me.txtDisplayLine3.Name = "txtDisplayLine3"
        Me.txtDisplayLine3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayLine3.Size = New System.Drawing.Size(140, 20)
        Me.txtDisplayLine3.TabIndex = 25
        Me.txtDisplayLine3.Text = "1234567890123456"
        Me.txtDisplayLine3.WordWrap = False
        '
        'txtDisplayLine2
        '
        Me.txtDisplayLine2.AcceptsReturn = True
        Me.txtDisplayLine2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayLine2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisplayLine2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayLine2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayLine2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayLine2.Location = New System.Drawing.Point(0, 17)
        Me.txtDisplayLine2.MaxLength = 0
        Me.txtDisplayLine2.Multiline = True
        Me.txtDisplayLine2.Name = "txtDisplayLine2"
        Me.txtDisplayLine2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayLine2.Size = New System.Drawing.Size(140, 20)
        Me.txtDisplayLine2.TabIndex = 24
        Me.txtDisplayLine2.Text = "1234567890123456"
        Me.txtDisplayLine2.WordWrap = False
        '
        'txtDisplayLine1
        '
        Me.txtDisplayLine1.AcceptsReturn = True
        Me.txtDisplayLine1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDisplayLine1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDisplayLine1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDisplayLine1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayLine1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisplayLine1.Location = New System.Drawing.Point(0, 0)
        Me.txtDisplayLine1.MaxLength = 0
        Me.txtDisplayLine1.Multiline = True
        Me.txtDisplayLine1.Name = "txtDisplayLine1"
        Me.txtDisplayLine1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDisplayLine1.Size = New System.Drawing.Size(140, 16)
        Me.txtDisplayLine1.TabIndex = 23
        Me.txtDisplayLine1.Text = "1234567890123456"
        Me.txtDisplayLine1.WordWrap = False
        '
        'frmControlIV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 138)
        Me.Controls.Add(Me.pnlDisplay)
        Me.Controls.Add(Me.lblSquelch)
        Me.Controls.Add(Me.lblVolume)
        Me.Controls.Add(Me.vsbSquelch)
        Me.Controls.Add(Me.vsbVolume)
        Me.Controls.Add(Me.cmdLight)
        Me.Controls.Add(Me.cmdSoftwareLockout)
        Me.Controls.Add(Me.cmdGPS)
        Me.Controls.Add(Me.cmdFunction)
        Me.Controls.Add(Me.txtHold)
        Me.Controls.Add(Me.cmdVFORight)
        Me.Controls.Add(Me.cmdVFOLeft)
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
        Me.Location = New System.Drawing.Point(91, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 162)
        Me.Name = "frmControlIV"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Uniden IV Scanner Control"
        Me.pnlDisplay.ResumeLayout(False)
        Me.pnlDisplay.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents vsbVolume As System.Windows.Forms.VScrollBar
    Friend WithEvents vsbSquelch As System.Windows.Forms.VScrollBar
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents lblSquelch As System.Windows.Forms.Label
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Public WithEvents txtDisplayLine5 As System.Windows.Forms.TextBox
    Public WithEvents txtDisplayLine4 As System.Windows.Forms.TextBox
    Public WithEvents txtDisplayLine3 As System.Windows.Forms.TextBox
    Public WithEvents txtDisplayLine2 As System.Windows.Forms.TextBox
    Public WithEvents txtDisplayLine1 As System.Windows.Forms.TextBox
#End Region
End Class
