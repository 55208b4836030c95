<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlG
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
Public WithEvents cmdSEL As System.Windows.Forms.Button
Public WithEvents cmdRight As System.Windows.Forms.Button
Public WithEvents cmdDown As System.Windows.Forms.Button
Public WithEvents cmdLeft As System.Windows.Forms.Button
Public WithEvents cmdUp As System.Windows.Forms.Button
Public WithEvents cmdClear As System.Windows.Forms.Button
Public WithEvents cmdFAV As System.Windows.Forms.Button
Public WithEvents cmdATT As System.Windows.Forms.Button
Public WithEvents cmdTUNE As System.Windows.Forms.Button
Public WithEvents cmdMAN As System.Windows.Forms.Button
Public WithEvents cmdSRCH As System.Windows.Forms.Button
Public WithEvents cmdF3 As System.Windows.Forms.Button
Public WithEvents cmdF2 As System.Windows.Forms.Button
Public WithEvents cmdF1 As System.Windows.Forms.Button
Public WithEvents txtDisplay As System.Windows.Forms.TextBox
Public WithEvents cmdSoftwareLockout As System.Windows.Forms.Button
Public WithEvents cmdLight As System.Windows.Forms.Button
Public WithEvents cmdFUNC As System.Windows.Forms.Button
Public WithEvents txtHold As System.Windows.Forms.TextBox
Public WithEvents cmdLockout As System.Windows.Forms.Button
Public WithEvents cmdPGM As System.Windows.Forms.Button
Public WithEvents cmdWX As System.Windows.Forms.Button
Public WithEvents cmdPRI As System.Windows.Forms.Button
Public WithEvents cmdPSE As System.Windows.Forms.Button
Public WithEvents cmdSCAN As System.Windows.Forms.Button
Public WithEvents cmdENT As System.Windows.Forms.Button
Public WithEvents cmdPeriod As System.Windows.Forms.Button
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlG))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSoftwareLockout = New System.Windows.Forms.Button
        Me.cmdLockout = New System.Windows.Forms.Button
        Me.cmdSEL = New System.Windows.Forms.Button
        Me.cmdRight = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdLeft = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdFAV = New System.Windows.Forms.Button
        Me.cmdATT = New System.Windows.Forms.Button
        Me.cmdTUNE = New System.Windows.Forms.Button
        Me.cmdMAN = New System.Windows.Forms.Button
        Me.cmdSRCH = New System.Windows.Forms.Button
        Me.cmdF3 = New System.Windows.Forms.Button
        Me.cmdF2 = New System.Windows.Forms.Button
        Me.cmdF1 = New System.Windows.Forms.Button
        Me.txtDisplay = New System.Windows.Forms.TextBox
        Me.cmdLight = New System.Windows.Forms.Button
        Me.cmdFUNC = New System.Windows.Forms.Button
        Me.txtHold = New System.Windows.Forms.TextBox
        Me.cmdPGM = New System.Windows.Forms.Button
        Me.cmdWX = New System.Windows.Forms.Button
        Me.cmdPRI = New System.Windows.Forms.Button
        Me.cmdPSE = New System.Windows.Forms.Button
        Me.cmdSCAN = New System.Windows.Forms.Button
        Me.cmdENT = New System.Windows.Forms.Button
        Me.cmdPeriod = New System.Windows.Forms.Button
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
        'cmdSoftwareLockout
        '
        Me.cmdSoftwareLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSoftwareLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSoftwareLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoftwareLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSoftwareLockout.Location = New System.Drawing.Point(152, 160)
        Me.cmdSoftwareLockout.Name = "cmdSoftwareLockout"
        Me.cmdSoftwareLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSoftwareLockout.Size = New System.Drawing.Size(48, 20)
        Me.cmdSoftwareLockout.TabIndex = 21
        Me.cmdSoftwareLockout.Text = "S L/O"
        Me.ToolTip1.SetToolTip(Me.cmdSoftwareLockout, "Software Lockout")
        Me.cmdSoftwareLockout.UseVisualStyleBackColor = False
        '
        'cmdLockout
        '
        Me.cmdLockout.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLockout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLockout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLockout.Location = New System.Drawing.Point(100, 144)
        Me.cmdLockout.Name = "cmdLockout"
        Me.cmdLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLockout.Size = New System.Drawing.Size(44, 16)
        Me.cmdLockout.TabIndex = 17
        Me.cmdLockout.Text = "L/O"
        Me.ToolTip1.SetToolTip(Me.cmdLockout, "Lockout")
        Me.cmdLockout.UseVisualStyleBackColor = False
        '
        'cmdSEL
        '
        Me.cmdSEL.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSEL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSEL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSEL.Location = New System.Drawing.Point(256, 160)
        Me.cmdSEL.Name = "cmdSEL"
        Me.cmdSEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSEL.Size = New System.Drawing.Size(48, 20)
        Me.cmdSEL.TabIndex = 36
        Me.cmdSEL.Text = "SEL"
        Me.cmdSEL.UseVisualStyleBackColor = False
        '
        'cmdRight
        '
        Me.cmdRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRight.BackgroundImage = CType(resources.GetObject("cmdRight.BackgroundImage"), System.Drawing.Image)
        Me.cmdRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRight.Location = New System.Drawing.Point(242, 116)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRight.Size = New System.Drawing.Size(28, 24)
        Me.cmdRight.TabIndex = 35
        Me.cmdRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRight.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.BackgroundImage = CType(resources.GetObject("cmdDown.BackgroundImage"), System.Drawing.Image)
        Me.cmdDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(214, 140)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(28, 24)
        Me.cmdDown.TabIndex = 34
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdLeft
        '
        Me.cmdLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLeft.BackgroundImage = CType(resources.GetObject("cmdLeft.BackgroundImage"), System.Drawing.Image)
        Me.cmdLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLeft.Location = New System.Drawing.Point(186, 116)
        Me.cmdLeft.Name = "cmdLeft"
        Me.cmdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLeft.Size = New System.Drawing.Size(29, 24)
        Me.cmdLeft.TabIndex = 33
        Me.cmdLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLeft.UseVisualStyleBackColor = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.BackgroundImage = CType(resources.GetObject("cmdUp.BackgroundImage"), System.Drawing.Image)
        Me.cmdUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(214, 92)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(28, 24)
        Me.cmdUp.TabIndex = 32
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(152, 64)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(48, 16)
        Me.cmdClear.TabIndex = 31
        Me.cmdClear.Text = "CL"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdFAV
        '
        Me.cmdFAV.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFAV.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFAV.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFAV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFAV.Location = New System.Drawing.Point(100, 104)
        Me.cmdFAV.Name = "cmdFAV"
        Me.cmdFAV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFAV.Size = New System.Drawing.Size(44, 16)
        Me.cmdFAV.TabIndex = 30
        Me.cmdFAV.Text = "FAV"
        Me.cmdFAV.UseVisualStyleBackColor = False
        '
        'cmdATT
        '
        Me.cmdATT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdATT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdATT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdATT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdATT.Location = New System.Drawing.Point(52, 124)
        Me.cmdATT.Name = "cmdATT"
        Me.cmdATT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdATT.Size = New System.Drawing.Size(44, 16)
        Me.cmdATT.TabIndex = 29
        Me.cmdATT.Text = "ATT"
        Me.cmdATT.UseVisualStyleBackColor = False
        '
        'cmdTUNE
        '
        Me.cmdTUNE.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTUNE.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTUNE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTUNE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTUNE.Location = New System.Drawing.Point(52, 104)
        Me.cmdTUNE.Name = "cmdTUNE"
        Me.cmdTUNE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTUNE.Size = New System.Drawing.Size(44, 16)
        Me.cmdTUNE.TabIndex = 28
        Me.cmdTUNE.Text = "TUNE"
        Me.cmdTUNE.UseVisualStyleBackColor = False
        '
        'cmdMAN
        '
        Me.cmdMAN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMAN.Location = New System.Drawing.Point(4, 124)
        Me.cmdMAN.Name = "cmdMAN"
        Me.cmdMAN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMAN.Size = New System.Drawing.Size(44, 16)
        Me.cmdMAN.TabIndex = 27
        Me.cmdMAN.Text = "MAN"
        Me.cmdMAN.UseVisualStyleBackColor = False
        '
        'cmdSRCH
        '
        Me.cmdSRCH.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSRCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSRCH.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSRCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSRCH.Location = New System.Drawing.Point(4, 164)
        Me.cmdSRCH.Name = "cmdSRCH"
        Me.cmdSRCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSRCH.Size = New System.Drawing.Size(44, 16)
        Me.cmdSRCH.TabIndex = 26
        Me.cmdSRCH.Text = "SRCH"
        Me.cmdSRCH.UseVisualStyleBackColor = False
        '
        'cmdF3
        '
        Me.cmdF3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdF3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdF3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdF3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdF3.Location = New System.Drawing.Point(100, 84)
        Me.cmdF3.Name = "cmdF3"
        Me.cmdF3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdF3.Size = New System.Drawing.Size(44, 16)
        Me.cmdF3.TabIndex = 25
        Me.cmdF3.Text = "F3"
        Me.cmdF3.UseVisualStyleBackColor = False
        '
        'cmdF2
        '
        Me.cmdF2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdF2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdF2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdF2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdF2.Location = New System.Drawing.Point(52, 84)
        Me.cmdF2.Name = "cmdF2"
        Me.cmdF2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdF2.Size = New System.Drawing.Size(44, 16)
        Me.cmdF2.TabIndex = 24
        Me.cmdF2.Text = "F2"
        Me.cmdF2.UseVisualStyleBackColor = False
        '
        'cmdF1
        '
        Me.cmdF1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdF1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdF1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdF1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdF1.Location = New System.Drawing.Point(4, 84)
        Me.cmdF1.Name = "cmdF1"
        Me.cmdF1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdF1.Size = New System.Drawing.Size(44, 16)
        Me.cmdF1.TabIndex = 23
        Me.cmdF1.Text = "F1"
        Me.cmdF1.UseVisualStyleBackColor = False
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
        Me.txtDisplay.Size = New System.Drawing.Size(141, 76)
        Me.txtDisplay.TabIndex = 22
        Me.txtDisplay.TabStop = False
        Me.txtDisplay.Text = "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1234567890123456" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cmdLight
        '
        Me.cmdLight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLight.BackgroundImage = CType(resources.GetObject("cmdLight.BackgroundImage"), System.Drawing.Image)
        Me.cmdLight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLight.Location = New System.Drawing.Point(152, 84)
        Me.cmdLight.Name = "cmdLight"
        Me.cmdLight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLight.Size = New System.Drawing.Size(48, 20)
        Me.cmdLight.TabIndex = 20
        Me.cmdLight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLight.UseVisualStyleBackColor = False
        '
        'cmdFUNC
        '
        Me.cmdFUNC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFUNC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFUNC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFUNC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFUNC.Location = New System.Drawing.Point(4, 104)
        Me.cmdFUNC.Name = "cmdFUNC"
        Me.cmdFUNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFUNC.Size = New System.Drawing.Size(44, 16)
        Me.cmdFUNC.TabIndex = 19
        Me.cmdFUNC.Text = "FUNC"
        Me.cmdFUNC.UseVisualStyleBackColor = False
        '
        'txtHold
        '
        Me.txtHold.AcceptsReturn = True
        Me.txtHold.BackColor = System.Drawing.SystemColors.Window
        Me.txtHold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHold.Location = New System.Drawing.Point(24, 256)
        Me.txtHold.MaxLength = 0
        Me.txtHold.Name = "txtHold"
        Me.txtHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHold.Size = New System.Drawing.Size(45, 20)
        Me.txtHold.TabIndex = 18
        Me.txtHold.Text = "HOLD"
        Me.txtHold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdPGM
        '
        Me.cmdPGM.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPGM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPGM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPGM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPGM.Location = New System.Drawing.Point(100, 124)
        Me.cmdPGM.Name = "cmdPGM"
        Me.cmdPGM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPGM.Size = New System.Drawing.Size(44, 16)
        Me.cmdPGM.TabIndex = 16
        Me.cmdPGM.Text = "PGM"
        Me.cmdPGM.UseVisualStyleBackColor = False
        '
        'cmdWX
        '
        Me.cmdWX.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWX.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWX.Location = New System.Drawing.Point(52, 144)
        Me.cmdWX.Name = "cmdWX"
        Me.cmdWX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWX.Size = New System.Drawing.Size(44, 16)
        Me.cmdWX.TabIndex = 15
        Me.cmdWX.Text = "WX"
        Me.cmdWX.UseVisualStyleBackColor = False
        '
        'cmdPRI
        '
        Me.cmdPRI.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPRI.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPRI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPRI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPRI.Location = New System.Drawing.Point(52, 164)
        Me.cmdPRI.Name = "cmdPRI"
        Me.cmdPRI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPRI.Size = New System.Drawing.Size(44, 16)
        Me.cmdPRI.TabIndex = 14
        Me.cmdPRI.Text = "PRI"
        Me.cmdPRI.UseVisualStyleBackColor = False
        '
        'cmdPSE
        '
        Me.cmdPSE.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPSE.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPSE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPSE.Location = New System.Drawing.Point(100, 164)
        Me.cmdPSE.Name = "cmdPSE"
        Me.cmdPSE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPSE.Size = New System.Drawing.Size(44, 16)
        Me.cmdPSE.TabIndex = 13
        Me.cmdPSE.Text = "PSE"
        Me.cmdPSE.UseVisualStyleBackColor = False
        '
        'cmdSCAN
        '
        Me.cmdSCAN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSCAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSCAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSCAN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSCAN.Location = New System.Drawing.Point(4, 144)
        Me.cmdSCAN.Name = "cmdSCAN"
        Me.cmdSCAN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSCAN.Size = New System.Drawing.Size(44, 16)
        Me.cmdSCAN.TabIndex = 12
        Me.cmdSCAN.Text = "SCAN"
        Me.cmdSCAN.UseVisualStyleBackColor = False
        '
        'cmdENT
        '
        Me.cmdENT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdENT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdENT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdENT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdENT.Location = New System.Drawing.Point(256, 84)
        Me.cmdENT.Name = "cmdENT"
        Me.cmdENT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdENT.Size = New System.Drawing.Size(48, 20)
        Me.cmdENT.TabIndex = 11
        Me.cmdENT.Text = "ENT"
        Me.cmdENT.UseVisualStyleBackColor = False
        '
        'cmdPeriod
        '
        Me.cmdPeriod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPeriod.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPeriod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPeriod.Location = New System.Drawing.Point(256, 64)
        Me.cmdPeriod.Name = "cmdPeriod"
        Me.cmdPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPeriod.Size = New System.Drawing.Size(48, 16)
        Me.cmdPeriod.TabIndex = 10
        Me.cmdPeriod.Text = "."
        Me.cmdPeriod.UseVisualStyleBackColor = False
        '
        'cmdKeyPad9
        '
        Me.cmdKeyPad9.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKeyPad9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKeyPad9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKeyPad9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKeyPad9.Location = New System.Drawing.Point(256, 44)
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
        Me.cmdKeyPad8.Location = New System.Drawing.Point(204, 44)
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
        Me.cmdKeyPad7.Location = New System.Drawing.Point(152, 44)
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
        Me.cmdKeyPad6.Location = New System.Drawing.Point(256, 24)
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
        Me.cmdKeyPad5.Location = New System.Drawing.Point(204, 24)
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
        Me.cmdKeyPad4.Location = New System.Drawing.Point(152, 24)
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
        Me.cmdKeyPad3.Location = New System.Drawing.Point(256, 4)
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
        Me.cmdKeyPad2.Location = New System.Drawing.Point(204, 4)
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
        Me.cmdKeyPad1.Location = New System.Drawing.Point(152, 4)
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
        Me.cmdKeyPad0.Location = New System.Drawing.Point(204, 64)
        Me.cmdKeyPad0.Name = "cmdKeyPad0"
        Me.cmdKeyPad0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKeyPad0.Size = New System.Drawing.Size(48, 16)
        Me.cmdKeyPad0.TabIndex = 0
        Me.cmdKeyPad0.Text = "0"
        Me.cmdKeyPad0.UseVisualStyleBackColor = False
        '
        'frmControlG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 184)
        Me.Controls.Add(Me.cmdSEL)
        Me.Controls.Add(Me.cmdRight)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdLeft)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdFAV)
        Me.Controls.Add(Me.cmdATT)
        Me.Controls.Add(Me.cmdTUNE)
        Me.Controls.Add(Me.cmdMAN)
        Me.Controls.Add(Me.cmdSRCH)
        Me.Controls.Add(Me.cmdF3)
        Me.Controls.Add(Me.cmdF2)
        Me.Controls.Add(Me.cmdF1)
        Me.Controls.Add(Me.txtDisplay)
        Me.Controls.Add(Me.cmdSoftwareLockout)
        Me.Controls.Add(Me.cmdLight)
        Me.Controls.Add(Me.cmdFUNC)
        Me.Controls.Add(Me.txtHold)
        Me.Controls.Add(Me.cmdLockout)
        Me.Controls.Add(Me.cmdPGM)
        Me.Controls.Add(Me.cmdWX)
        Me.Controls.Add(Me.cmdPRI)
        Me.Controls.Add(Me.cmdPSE)
        Me.Controls.Add(Me.cmdSCAN)
        Me.Controls.Add(Me.cmdENT)
        Me.Controls.Add(Me.cmdPeriod)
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
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(99, 101)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 208)
        Me.Name = "frmControlG"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "GRE Scanner Control"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
