Option Strict Off
Option Explicit On
''' <summary>
''' The dialog is hidden, never closed, by OK and Cancel. The caller reads intSysEditIndex
''' afterwards, and Cancel leaves it unchanged.
''' </summary>
Friend Class frmSystemSelect
    Inherits System.Windows.Forms.Form

    '-frmSystemSelect-----------------------------------------------------------
    '- description:	    system selection window
    '- revision:		14 August 2008
    '-
    '- methods:
    '-               Display
    '-
    '---------------------------------------------------------------------------

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'revision:  14 August 2008
        '- purpose: abort system selection
        '- inputs:  none
        '- outputs: none

        'hide the form
        Me.Hide()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        'revision:  14 August 2008
        '- purpose: select a system and exit
        '- inputs:  none
        '- outputs: none

        Dim udtItem As modControls.ListItem

        'require a selection
        If lstSystems.SelectedIndex < 0 Then Beep() : Exit Sub

        'get selected text and data
        udtItem = lstSystems.SelectedItem
        ' Data holds the index into udtSystems. Because the list is sorted by name, that index is
        ' not the list position.
        intSysEditIndex = udtItem.Data

        'hide the form
        Me.Hide()

    End Sub

    Private Sub frmSystemSelect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'revision:  14 August 2008
        '- purpose: prepare form data
        '- inputs:  none
        '- outputs: none

        'set form caption
        SetFormCaption(Me)

        'restore form position
        FormRestorePosition(Me, False)

    End Sub

    Private Sub frmSystemSelect_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        'revision:  14 August 2008
        '- purpose: save the form position and clean up
        '- inputs:  Cancel - close cancelled
        '-          Unloadmode - type of close
        '- outputs: none

        'save form postion
        FormSavePosition(Me)

        ' Cancel is written back unchanged, so a close is never blocked. The position is saved on
        ' every close.
        eventArgs.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' Every entry in lngSystemList, up to lngSystemCount, must be a valid index into udtSystems. A
    ''' count of zero shows an empty list. Calling this while the form is visible just refills the
    ''' list.
    ''' </summary>
    Public Sub Display(ByRef lngSystemCount As Integer, ByRef lngSystemList As Integer())
        '- purpose: add the systems and display form
        '- inputs:  lngSystemCount - systems in browse list array
        '-          lngSystemList - system index array
        '- outputs: none

        Dim lngItem As Integer

        'add the systems
        With Me.lstSystems
            'fill system list
            .Items.Clear()
            For lngItem = 0 To lngSystemCount - 1
                .Items.Add(New ListItem(udtSystems(lngSystemList(lngItem)).strSystemName, lngSystemList(lngItem)))
            Next lngItem
        End With

        'show if not visible
        If Me.Visible = False Then Me.Visible = True

    End Sub

    ''' <summary>
    ''' Double-clicking with nothing selected beeps, just as OK does.
    ''' </summary>
    Private Sub lstSystems_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSystems.DoubleClick
        'revision:  14 August 2008
        '- purpose: double-click equivalent to OK button push
        '- inputs:  none
        '- outputs: none

        cmdOK_Click(cmdOK, New System.EventArgs())

    End Sub
End Class
