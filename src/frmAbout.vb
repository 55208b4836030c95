Option Strict Off
Option Explicit On
''' <summary>
''' About box: product, version, description and copyright from My.Application.Info.
''' </summary>
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Public WithEvents lblInfo As New Label
    Public WithEvents cmdOK As New Button

    Public Sub New()
        Me.Text = "About"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 150)
        With My.Application.Info
            ' Each piece comes from the assembly attributes, with a blank line between the version
            ' and the description; an empty attribute still leaves its line break.
            lblInfo.Text = .ProductName & vbCrLf & "Version " & .Version.ToString & vbCrLf & vbCrLf & .Description & vbCrLf & .Copyright
        End With
        lblInfo.SetBounds(12, 12, 296, 96)
        cmdOK.Text = "&OK"
        ' The button is centred in the 320-wide client area (120 + 80 + 120) and sits below the
        ' label, which ends at y 108.
        cmdOK.SetBounds(120, 114, 80, 26)
        Me.AcceptButton = cmdOK
        ' With the same button as both Accept and Cancel, Enter and Esc each close the box through
        ' cmdOK_Click.
        Me.CancelButton = cmdOK
        Me.Controls.AddRange(New Control() {lblInfo, cmdOK})
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
