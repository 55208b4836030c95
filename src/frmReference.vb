Option Strict Off
Option Explicit On
Friend Class frmReference
    Inherits System.Windows.Forms.Form

    '-frmReference--------------------------------------------------------------
    '- description: mini-tutorial form for the GUI
    '- revision:		1 March 2008
    '-
    '- methods:
    '-   Display
    '-
    '---------------------------------------------------------------------------

    Private intPreviousState As Integer             'saved window state

    Private Sub SetTextWindow()
        'revision:  1 March 2008
        '- purpose: set text box size to form client area
        '- inputs:  none
        '- outputs: none

        With Me
            ' The text box's Left offset is used as the margin on both sides and also for the
            ' vertical sizing. With Left 0 and a 315x261 client area, the box fills 315x261.
            .txtReference.Width = .ClientRectangle.Width - (2 * .txtReference.Left)
            .txtReference.Height = .ClientRectangle.Height - (2 * .txtReference.Left)
        End With

    End Sub

    Private Sub frmReference_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'revision:  15 March 2008
        '- purpose: prepare form data
        '- inputs:  none
        '- outputs: none

        'set form caption
        SetFormCaption(Me)

        'restore form position
        FormRestorePosition(Me, True)

        'initialize reference list
        If intRadioClass = GRE Then
            ' An intRadioClass of 2 selects one reference text; any other value selects the other.
            txtReference.Text = My.Resources.QuickRefGRE
        Else
            txtReference.Text = My.Resources.QuickRefUniden
        End If
        SetTextWindow()
        ' Select(0, 0) puts the caret at the start with nothing highlighted, so the text opens
        ' scrolled to the top.
        txtReference.Select(0, 0)
    End Sub

    Private Sub frmReference_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'revision:  14 August 2008
        '- purpose: save the form position and clean up
        '- inputs:  Cancel - close cancelled
        '-          Unloadmode - type of close
        '- outputs: none

        'save form postion
        FormSavePosition(Me)

    End Sub

    Private Sub frmReference_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        'revision:  1 March 2008
        '- purpose: handle control sizing
        '- inputs:  none
        '- outputs: none

        With Me
            If .WindowState <> FormWindowState.Minimized Then

                ' The minimized state is never stored, so this keeps Normal or Maximized for
                ' Display to restore. Until the first non-minimized resize it is 0, which is
                ' FormWindowState.Normal.
                intPreviousState = .WindowState

                SetTextWindow()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Showing the form again reuses the same instance. If it is minimized, it returns to the last
    ''' non-minimized state.
    ''' </summary>
    Public Sub Display()
        'revision:  1 March 2008
        '- purpose: display form
        '- inputs:  none
        '- outputs: none

        'make visible if necessary
        If Me.Visible = False Then Me.Visible = True

        'maximize if necessary
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = intPreviousState

    End Sub
End Class
