Partial Class frmPlayer
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents cmdRefresh As System.Windows.Forms.Button
	Public WithEvents cmdIdentify As System.Windows.Forms.Button
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents lblFile As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents fraFiles As System.Windows.Forms.GroupBox
	Public WithEvents mnuSetFolder As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDefaultFolder As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuViewFolder As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPlayback As System.Windows.Forms.MenuStrip
#End Region 
End Class
