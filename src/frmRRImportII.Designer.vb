<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRRImportII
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
	Public WithEvents cboCounty As System.Windows.Forms.ComboBox
	Public WithEvents cmdConnect As System.Windows.Forms.Button
	Public WithEvents cboSystem As System.Windows.Forms.ComboBox
	Public WithEvents cboState As System.Windows.Forms.ComboBox
	Public WithEvents cboCountry As System.Windows.Forms.ComboBox
	Public WithEvents chkSavePassword As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdImport As System.Windows.Forms.Button
	Public WithEvents cmdGetSystem As System.Windows.Forms.Button
	Public WithEvents txtSystemID As System.Windows.Forms.TextBox
	Public WithEvents txtPassword As System.Windows.Forms.TextBox
	Public WithEvents txtUsername As System.Windows.Forms.TextBox
	Public WithEvents lblCounty As System.Windows.Forms.Label
	Public WithEvents lblSystem As System.Windows.Forms.Label
	Public WithEvents lblState As System.Windows.Forms.Label
	Public WithEvents lblCountry As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblStatus1 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRRImportII))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboCounty = New System.Windows.Forms.ComboBox
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.cboSystem = New System.Windows.Forms.ComboBox
        Me.cboState = New System.Windows.Forms.ComboBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.chkSavePassword = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdGetSystem = New System.Windows.Forms.Button
        Me.txtSystemID = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.lblCounty = New System.Windows.Forms.Label
        Me.lblSystem = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCountry = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblStatus1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboAgency = New System.Windows.Forms.ComboBox
        Me.cmdGetAgency = New System.Windows.Forms.Button
        Me.txtAgencyID = New System.Windows.Forms.TextBox
        Me.lblAgency = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblSystemName = New System.Windows.Forms.Label
        Me.tvwImport = New System.Windows.Forms.TreeView
        Me.cboMode = New System.Windows.Forms.ComboBox
        Me.lblMode = New System.Windows.Forms.Label
        Me.txtGroups = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEntries = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboEntity = New System.Windows.Forms.ComboBox
        Me.cmdGetEntity = New System.Windows.Forms.Button
        Me.txtEntityID = New System.Windows.Forms.TextBox
        Me.lblEntity = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtXPath = New System.Windows.Forms.TextBox
        Me.lblStatus2 = New System.Windows.Forms.Label
        Me.HTMLHelp = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'cboCounty
        '
        Me.cboCounty.BackColor = System.Drawing.SystemColors.Window
        Me.cboCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCounty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCounty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCounty.Location = New System.Drawing.Point(92, 92)
        Me.cboCounty.Name = "cboCounty"
        Me.cboCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCounty.Size = New System.Drawing.Size(204, 21)
        Me.cboCounty.Sorted = True
        Me.cboCounty.TabIndex = 6
        '
        'cmdConnect
        '
        Me.cmdConnect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConnect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConnect.Location = New System.Drawing.Point(220, 12)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConnect.Size = New System.Drawing.Size(65, 20)
        Me.cmdConnect.TabIndex = 4
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = False
        '
        'cboSystem
        '
        Me.cboSystem.BackColor = System.Drawing.SystemColors.Window
        Me.cboSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSystem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSystem.Location = New System.Drawing.Point(92, 168)
        Me.cboSystem.Name = "cboSystem"
        Me.cboSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSystem.Size = New System.Drawing.Size(284, 21)
        Me.cboSystem.Sorted = True
        Me.cboSystem.TabIndex = 7
        '
        'cboState
        '
        Me.cboState.BackColor = System.Drawing.SystemColors.Window
        Me.cboState.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboState.Location = New System.Drawing.Point(420, 68)
        Me.cboState.Name = "cboState"
        Me.cboState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboState.Size = New System.Drawing.Size(149, 21)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 5
        '
        'cboCountry
        '
        Me.cboCountry.BackColor = System.Drawing.SystemColors.Window
        Me.cboCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCountry.Location = New System.Drawing.Point(92, 68)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCountry.Size = New System.Drawing.Size(204, 21)
        Me.cboCountry.Sorted = True
        Me.cboCountry.TabIndex = 3
        '
        'chkSavePassword
        '
        Me.chkSavePassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkSavePassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSavePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSavePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSavePassword.Location = New System.Drawing.Point(220, 36)
        Me.chkSavePassword.Name = "chkSavePassword"
        Me.chkSavePassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSavePassword.Size = New System.Drawing.Size(104, 20)
        Me.chkSavePassword.TabIndex = 2
        Me.chkSavePassword.Text = "Save Password"
        Me.chkSavePassword.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(500, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 27)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(420, 4)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(68, 27)
        Me.cmdImport.TabIndex = 11
        Me.cmdImport.Text = "&Import"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'cmdGetSystem
        '
        Me.cmdGetSystem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetSystem.Location = New System.Drawing.Point(496, 168)
        Me.cmdGetSystem.Name = "cmdGetSystem"
        Me.cmdGetSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetSystem.Size = New System.Drawing.Size(68, 20)
        Me.cmdGetSystem.TabIndex = 9
        Me.cmdGetSystem.Text = "Retrieve"
        Me.cmdGetSystem.UseVisualStyleBackColor = False
        '
        'txtSystemID
        '
        Me.txtSystemID.AcceptsReturn = True
        Me.txtSystemID.BackColor = System.Drawing.SystemColors.Window
        Me.txtSystemID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSystemID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSystemID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSystemID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystemID.Location = New System.Drawing.Point(444, 168)
        Me.txtSystemID.MaxLength = 0
        Me.txtSystemID.Name = "txtSystemID"
        Me.txtSystemID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSystemID.Size = New System.Drawing.Size(45, 20)
        Me.txtSystemID.TabIndex = 8
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(92, 36)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtUsername
        '
        Me.txtUsername.AcceptsReturn = True
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsername.Location = New System.Drawing.Point(92, 12)
        Me.txtUsername.MaxLength = 0
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsername.Size = New System.Drawing.Size(121, 20)
        Me.txtUsername.TabIndex = 0
        '
        'lblCounty
        '
        Me.lblCounty.BackColor = System.Drawing.SystemColors.Control
        Me.lblCounty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCounty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCounty.Location = New System.Drawing.Point(4, 92)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCounty.Size = New System.Drawing.Size(88, 20)
        Me.lblCounty.TabIndex = 21
        Me.lblCounty.Text = "Counties (0):"
        Me.lblCounty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSystem
        '
        Me.lblSystem.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystem.Location = New System.Drawing.Point(4, 168)
        Me.lblSystem.Name = "lblSystem"
        Me.lblSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystem.Size = New System.Drawing.Size(80, 20)
        Me.lblSystem.TabIndex = 20
        Me.lblSystem.Text = "Systems (0):"
        Me.lblSystem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.SystemColors.Control
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(300, 68)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(120, 20)
        Me.lblState.TabIndex = 19
        Me.lblState.Text = "States/Provices (0):"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.SystemColors.Control
        Me.lblCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCountry.Location = New System.Drawing.Point(4, 68)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountry.Size = New System.Drawing.Size(88, 20)
        Me.lblCountry.TabIndex = 18
        Me.lblCountry.Text = "Countries (0):"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(380, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "System ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Password:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Username:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus1
        '
        Me.lblStatus1.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus1.Location = New System.Drawing.Point(44, 200)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus1.Size = New System.Drawing.Size(328, 16)
        Me.lblStatus1.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 200)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Status:"
        '
        'cboAgency
        '
        Me.cboAgency.BackColor = System.Drawing.SystemColors.Window
        Me.cboAgency.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAgency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAgency.Location = New System.Drawing.Point(92, 144)
        Me.cboAgency.Name = "cboAgency"
        Me.cboAgency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAgency.Size = New System.Drawing.Size(284, 21)
        Me.cboAgency.Sorted = True
        Me.cboAgency.TabIndex = 24
        '
        'cmdGetAgency
        '
        Me.cmdGetAgency.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetAgency.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetAgency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetAgency.Location = New System.Drawing.Point(496, 144)
        Me.cmdGetAgency.Name = "cmdGetAgency"
        Me.cmdGetAgency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetAgency.Size = New System.Drawing.Size(68, 20)
        Me.cmdGetAgency.TabIndex = 26
        Me.cmdGetAgency.Text = "Retrieve"
        Me.cmdGetAgency.UseVisualStyleBackColor = False
        '
        'txtAgencyID
        '
        Me.txtAgencyID.AcceptsReturn = True
        Me.txtAgencyID.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgencyID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgencyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencyID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgencyID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAgencyID.Location = New System.Drawing.Point(444, 144)
        Me.txtAgencyID.MaxLength = 0
        Me.txtAgencyID.Name = "txtAgencyID"
        Me.txtAgencyID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgencyID.Size = New System.Drawing.Size(45, 20)
        Me.txtAgencyID.TabIndex = 25
        '
        'lblAgency
        '
        Me.lblAgency.BackColor = System.Drawing.SystemColors.Control
        Me.lblAgency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgency.Location = New System.Drawing.Point(4, 144)
        Me.lblAgency.Name = "lblAgency"
        Me.lblAgency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgency.Size = New System.Drawing.Size(84, 20)
        Me.lblAgency.TabIndex = 28
        Me.lblAgency.Text = "Agencies (0):"
        Me.lblAgency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(380, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(72, 20)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Agency ID:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSystemName
        '
        Me.lblSystemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystemName.Location = New System.Drawing.Point(8, 240)
        Me.lblSystemName.Name = "lblSystemName"
        Me.lblSystemName.Size = New System.Drawing.Size(556, 16)
        Me.lblSystemName.TabIndex = 29
        '
        'tvwImport
        '
        Me.tvwImport.CheckBoxes = True
        Me.tvwImport.Location = New System.Drawing.Point(4, 260)
        Me.tvwImport.Name = "tvwImport"
        Me.tvwImport.Size = New System.Drawing.Size(560, 168)
        Me.tvwImport.TabIndex = 30
        '
        'cboMode
        '
        Me.cboMode.FormattingEnabled = True
        Me.cboMode.Location = New System.Drawing.Point(420, 36)
        Me.cboMode.Name = "cboMode"
        Me.cboMode.Size = New System.Drawing.Size(148, 21)
        Me.cboMode.TabIndex = 31
        '
        'lblMode
        '
        Me.lblMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMode.Location = New System.Drawing.Point(348, 36)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMode.Size = New System.Drawing.Size(72, 20)
        Me.lblMode.TabIndex = 32
        Me.lblMode.Text = "Import Mode:"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroups
        '
        Me.txtGroups.AcceptsReturn = True
        Me.txtGroups.BackColor = System.Drawing.SystemColors.Window
        Me.txtGroups.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroups.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroups.Enabled = False
        Me.txtGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroups.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGroups.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGroups.Location = New System.Drawing.Point(424, 196)
        Me.txtGroups.MaxLength = 0
        Me.txtGroups.Name = "txtGroups"
        Me.txtGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroups.Size = New System.Drawing.Size(45, 20)
        Me.txtGroups.TabIndex = 33
        Me.txtGroups.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(380, 196)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(44, 20)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Groups:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntries
        '
        Me.txtEntries.AcceptsReturn = True
        Me.txtEntries.BackColor = System.Drawing.SystemColors.Window
        Me.txtEntries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEntries.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntries.Enabled = False
        Me.txtEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEntries.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntries.Location = New System.Drawing.Point(520, 196)
        Me.txtEntries.MaxLength = 0
        Me.txtEntries.Name = "txtEntries"
        Me.txtEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntries.Size = New System.Drawing.Size(44, 20)
        Me.txtEntries.TabIndex = 35
        Me.txtEntries.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(476, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(48, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Entries:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboEntity
        '
        Me.cboEntity.BackColor = System.Drawing.SystemColors.Window
        Me.cboEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEntity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEntity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEntity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEntity.Location = New System.Drawing.Point(92, 120)
        Me.cboEntity.Name = "cboEntity"
        Me.cboEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEntity.Size = New System.Drawing.Size(284, 21)
        Me.cboEntity.Sorted = True
        Me.cboEntity.TabIndex = 37
        '
        'cmdGetEntity
        '
        Me.cmdGetEntity.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetEntity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetEntity.Location = New System.Drawing.Point(496, 120)
        Me.cmdGetEntity.Name = "cmdGetEntity"
        Me.cmdGetEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetEntity.Size = New System.Drawing.Size(68, 20)
        Me.cmdGetEntity.TabIndex = 39
        Me.cmdGetEntity.Text = "Retrieve"
        Me.cmdGetEntity.UseVisualStyleBackColor = False
        '
        'txtEntityID
        '
        Me.txtEntityID.AcceptsReturn = True
        Me.txtEntityID.BackColor = System.Drawing.SystemColors.Window
        Me.txtEntityID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEntityID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEntityID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEntityID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEntityID.Location = New System.Drawing.Point(444, 120)
        Me.txtEntityID.MaxLength = 0
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEntityID.Size = New System.Drawing.Size(45, 20)
        Me.txtEntityID.TabIndex = 38
        '
        'lblEntity
        '
        Me.lblEntity.BackColor = System.Drawing.SystemColors.Control
        Me.lblEntity.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEntity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntity.Location = New System.Drawing.Point(4, 120)
        Me.lblEntity.Name = "lblEntity"
        Me.lblEntity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEntity.Size = New System.Drawing.Size(88, 20)
        Me.lblEntity.TabIndex = 41
        Me.lblEntity.Text = "Entities (0):"
        Me.lblEntity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(380, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(64, 20)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Entity ID:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtXPath
        '
        Me.txtXPath.Location = New System.Drawing.Point(304, 92)
        Me.txtXPath.Name = "txtXPath"
        Me.txtXPath.Size = New System.Drawing.Size(264, 20)
        Me.txtXPath.TabIndex = 43
        Me.txtXPath.Visible = False
        '
        'lblStatus2
        '
        Me.lblStatus2.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus2.Location = New System.Drawing.Point(44, 220)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus2.Size = New System.Drawing.Size(520, 16)
        Me.lblStatus2.TabIndex = 44
        '
        'HTMLHelp
        '
        Me.HTMLHelp.HelpNamespace = "IDTrackerIII.chm"
        '
        'frmRRImportII
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(572, 433)
        Me.Controls.Add(Me.lblStatus2)
        Me.Controls.Add(Me.txtXPath)
        Me.Controls.Add(Me.cboEntity)
        Me.Controls.Add(Me.cmdGetEntity)
        Me.Controls.Add(Me.txtEntityID)
        Me.Controls.Add(Me.lblEntity)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtEntries)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtGroups)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.cboMode)
        Me.Controls.Add(Me.tvwImport)
        Me.Controls.Add(Me.lblSystemName)
        Me.Controls.Add(Me.cboAgency)
        Me.Controls.Add(Me.cmdGetAgency)
        Me.Controls.Add(Me.txtAgencyID)
        Me.Controls.Add(Me.lblAgency)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboCounty)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.cboSystem)
        Me.Controls.Add(Me.cboState)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.chkSavePassword)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdGetSystem)
        Me.Controls.Add(Me.txtSystemID)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblCounty)
        Me.Controls.Add(Me.lblSystem)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblStatus1)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HTMLHelp.SetHelpKeyword(Me, "IDTrackerRRImport.htm")
        Me.HTMLHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(91, 99)
        Me.MinimumSize = New System.Drawing.Size(580, 430)
        Me.Name = "frmRRImportII"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HTMLHelp.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Radio Reference Import"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cboAgency As System.Windows.Forms.ComboBox
    Public WithEvents cmdGetAgency As System.Windows.Forms.Button
    Public WithEvents txtAgencyID As System.Windows.Forms.TextBox
    Public WithEvents lblAgency As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSystemName As System.Windows.Forms.Label
    Friend WithEvents tvwImport As System.Windows.Forms.TreeView
    Friend WithEvents cboMode As System.Windows.Forms.ComboBox
    Public WithEvents lblMode As System.Windows.Forms.Label
    Public WithEvents txtGroups As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtEntries As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cboEntity As System.Windows.Forms.ComboBox
    Public WithEvents cmdGetEntity As System.Windows.Forms.Button
    Public WithEvents txtEntityID As System.Windows.Forms.TextBox
    Public WithEvents lblEntity As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtXPath As System.Windows.Forms.TextBox
    Public WithEvents lblStatus2 As System.Windows.Forms.Label
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
#End Region
End Class
