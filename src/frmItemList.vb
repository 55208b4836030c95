Option Strict Off
Option Explicit On
''' <summary>
''' A plain list window: callers fill lstItems and set the caption before showing it.
''' </summary>
Friend Class frmItemList
    Inherits System.Windows.Forms.Form

    Public WithEvents lstItems As New ListBox

    Public Sub New()
        Me.ClientSize = New Size(420, 240)
        Me.ShowInTaskbar = False
        lstItems.Dock = DockStyle.Fill
        lstItems.HorizontalScrollbar = True
        Me.Controls.Add(lstItems)
    End Sub
End Class
