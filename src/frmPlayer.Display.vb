' Declares the player window's playback and filter controls, and a Display routine that either
' restores an already visible window or, on first showing, loads the file list, shows the form and
' refreshes frmIDTracker.
Partial Friend Class frmPlayer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that Handles clauses can bind their event handlers.
    ''' </summary>
    Public WithEvents cmdRepeat As System.Windows.Forms.Button
    Public WithEvents cmdBack As System.Windows.Forms.Button
    Public WithEvents txtTGFilter As System.Windows.Forms.TextBox
    Public WithEvents txtUID As System.Windows.Forms.TextBox
    Public WithEvents txtWindowEnd As System.Windows.Forms.TextBox
    Public WithEvents cmdUseCurrent As System.Windows.Forms.Button
    Public WithEvents txtDate As System.Windows.Forms.TextBox
    Public WithEvents txtWindowBeg As System.Windows.Forms.TextBox
    Public WithEvents txtTime As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

	Public Sub Display() '-- Show this form (and load the file list)
		If Me.Visible Then
			' A visible window that is normal or maximized is left unchanged, and the file list is
			' not reloaded.
			If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal 'restore if minimized
		Else
            ' The file list is loaded before Show, so it is filled only when the form goes from
            ' hidden to shown.
            LoadFileList()
            Me.Show() 'show it
            frmIDTracker.Refresh()
        End If
	End Sub
End Class
