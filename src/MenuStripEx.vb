''' <summary>
''' Makes the menu strip take focus when window message 33 arrives while it is focusable but
''' unfocused.
''' </summary>
Public Class MenuStripEx : Inherits MenuStrip

Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

    If m.Msg = 33 And Me.CanFocus And Me.Focused = False Then
        Me.Focus()
    End If
    ' The base handler runs for every message, whether or not focus was taken.
    MyBase.WndProc(m)

End Sub
End Class
