<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReference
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
    Public WithEvents txtReference As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReference))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtReference = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		Me.txtReference.AcceptsReturn = True
		Me.txtReference.BackColor = System.Drawing.SystemColors.Window
		Me.txtReference.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtReference.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtReference.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtReference.Location = New System.Drawing.Point(0, 0)
		Me.txtReference.MaxLength = 0
		Me.txtReference.Multiline = True
		Me.txtReference.Name = "txtReference"
		Me.txtReference.ReadOnly = True
		Me.txtReference.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtReference.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtReference.Size = New System.Drawing.Size(133, 73)
		Me.txtReference.TabIndex = 0
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(315, 261)
		Me.Controls.Add(Me.txtReference)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(304, 177)
		Me.MinimumSize = New System.Drawing.Size(323, 288)
		Me.Name = "frmReference"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Quick Reference"
		Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
