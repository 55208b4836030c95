<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmError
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
    Public WithEvents cmdCopy As System.Windows.Forms.Button
    Public WithEvents txtDetails As System.Windows.Forms.TextBox
    Public WithEvents cmdDetails As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents txtMessage As System.Windows.Forms.TextBox
    Public WithEvents lblDetails As System.Windows.Forms.Label
    '***************************************************************************************
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    '***************************************************************************************
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.cmdCopy = New System.Windows.Forms.Button
Me.cmdDetails = New System.Windows.Forms.Button
Me.txtDetails = New System.Windows.Forms.TextBox
Me.cmdOk = New System.Windows.Forms.Button
Me.txtMessage = New System.Windows.Forms.TextBox
Me.lblDetails = New System.Windows.Forms.Label
Me.SuspendLayout()
'
'cmdCopy
'
Me.cmdCopy.BackColor = System.Drawing.SystemColors.Control
Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCopy.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
Me.cmdCopy.Location = New System.Drawing.Point(360, 52)
Me.cmdCopy.Name = "cmdCopy"
Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCopy.Size = New System.Drawing.Size(25, 21)
Me.cmdCopy.TabIndex = 5
Me.cmdCopy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmdCopy, "Copy Error Description to Paste Buffer")
Me.cmdCopy.UseVisualStyleBackColor = False
'
'cmdDetails
'
Me.cmdDetails.BackColor = System.Drawing.SystemColors.Control
Me.cmdDetails.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdDetails.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdDetails.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdDetails.Location = New System.Drawing.Point(328, 28)
Me.cmdDetails.Name = "cmdDetails"
Me.cmdDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdDetails.Size = New System.Drawing.Size(57, 21)
Me.cmdDetails.TabIndex = 2
Me.cmdDetails.Text = "&Details"
Me.ToolTip1.SetToolTip(Me.cmdDetails, "Display Error Details")
Me.cmdDetails.UseVisualStyleBackColor = False
'
'txtDetails
'
Me.txtDetails.AcceptsReturn = True
Me.txtDetails.BackColor = System.Drawing.SystemColors.Window
Me.txtDetails.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtDetails.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtDetails.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDetails.Location = New System.Drawing.Point(4, 100)
Me.txtDetails.MaxLength = 0
Me.txtDetails.MinimumSize = New System.Drawing.Size(384, 84)
Me.txtDetails.Multiline = True
Me.txtDetails.Name = "txtDetails"
Me.txtDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtDetails.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
Me.txtDetails.Size = New System.Drawing.Size(384, 84)
Me.txtDetails.TabIndex = 4
Me.txtDetails.TabStop = False
'
'cmdOk
'
Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdOk.Location = New System.Drawing.Point(328, 4)
Me.cmdOk.Name = "cmdOk"
Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOk.Size = New System.Drawing.Size(57, 21)
Me.cmdOk.TabIndex = 1
Me.cmdOk.Text = "&OK"
Me.cmdOk.UseVisualStyleBackColor = False
'
'txtMessage
'
Me.txtMessage.AcceptsReturn = True
Me.txtMessage.BackColor = System.Drawing.SystemColors.Control
Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.txtMessage.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMessage.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtMessage.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtMessage.Location = New System.Drawing.Point(8, 8)
Me.txtMessage.MaxLength = 0
Me.txtMessage.Multiline = True
Me.txtMessage.Name = "txtMessage"
Me.txtMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMessage.Size = New System.Drawing.Size(309, 65)
Me.txtMessage.TabIndex = 0
Me.txtMessage.TabStop = False
'
'lblDetails
'
Me.lblDetails.BackColor = System.Drawing.SystemColors.Control
Me.lblDetails.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDetails.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDetails.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDetails.Location = New System.Drawing.Point(12, 84)
Me.lblDetails.Name = "lblDetails"
Me.lblDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDetails.Size = New System.Drawing.Size(61, 13)
Me.lblDetails.TabIndex = 3
Me.lblDetails.Text = "Details"
'
'frmError
'
Me.AcceptButton = Me.cmdOk
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(392, 188)
Me.Controls.Add(Me.cmdCopy)
Me.Controls.Add(Me.txtDetails)
Me.Controls.Add(Me.cmdDetails)
Me.Controls.Add(Me.cmdOk)
Me.Controls.Add(Me.txtMessage)
Me.Controls.Add(Me.lblDetails)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(227, 133)
Me.MinimumSize = New System.Drawing.Size(400, 105)
Me.Name = "frmError"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Error!"
Me.TopMost = True
Me.ResumeLayout(False)
Me.PerformLayout()

    End Sub
#End Region 
End Class
