''' <summary>
''' Dialog for editing the spectrum color of each system. Load puts one grid row per entry of
''' udtSystems, storing the system index in the row Tag and showing the saved color as the row's
''' text color. The grid is a working copy: selecting rows updates udtSysSelect and the button
''' color, and cmdSetColor recolors the selected rows. Only OK copies the grid colors back into
''' udtSystems.
''' </summary>
Friend Class frmSpectrumColors
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last selection read by GetGridSelection. It is filled in SelectionChanged and read by
    ''' cmdSetColor_Click, so the button acts on the rows chosen most recently.
    ''' </summary>
    Private udtSysSelect As GRID_SELECTION

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'Close the window, restoring the original spectrum colors
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        'Save the spectrum colors and close the window
        Dim lngColorNew As Integer
        Dim intSystem As Integer

        With Me.grdSystems
            For intLoopIndex As Integer = 0 To .Rows.Count - 1
                ' The Tag holds the system index set in Load, which maps each row back to its
                ' udtSystems entry.
                intSystem = CInt(.Rows(intLoopIndex).Tag)
                lngColorNew = .Rows(intLoopIndex).Cells(0).Style.ForeColor.ToArgb
                With udtSystems(intSystem)
                    ' Only systems whose color differs are marked modified, so a row left at its
                    ' loaded color keeps its blnModified flag as it was.
                    If lngColorNew <> .intSpectrumColor Then
                        .blnModified = True
                        .intSpectrumColor = lngColorNew
                    End If
                End With
            Next intLoopIndex
        End With
        ' The dialog result, not Hide, ends ShowDialog: under Mono a modal form that is only hidden
        ' leaves the other windows disabled.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmSpectrumColors_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim intRow As Integer
        Dim intSystem As Integer

        FormRestorePosition(Me, False)
        With Me.grdSystems
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor
            .Rows.Clear()
            For intSystem = 0 To intSystems - 1
                intRow = GridAddRow(Me.grdSystems, udtSystems(intSystem).strSystemName)
                .Rows(intRow).Tag = intSystem
                ' The saved integer is an ARGB value, and cmdOk reads it back with ToArgb for
                ' comparison.
                .Rows(intRow).Cells(0).Style.ForeColor = Color.FromArgb(udtSystems(intSystem).intSpectrumColor)
            Next intSystem
        End With
    End Sub

    Private Sub frmSpectrumColors_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormSavePosition(Me)
    End Sub

    Private Sub grdSystems_SelectionChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdSystems.SelectionChanged
        Dim intCount As Integer
        Dim lngColorSystem1 As Integer
        Dim blnAllMatch As Boolean

        ' With no rows selected, nothing changes and the button keeps its current color.
        If GetGridSelection(Me.grdSystems, udtSysSelect) = 0 Then Exit Sub
        blnAllMatch = True
        ' The button shows the shared color only when every selected row matches the first one.
        ' Two red rows give red, while red and blue give ForegroundColor.
        lngColorSystem1 = Me.grdSystems.Rows(udtSysSelect.intSelectedRows(0)).Cells(0).Style.ForeColor.ToArgb
        For intCount = 1 To udtSysSelect.intSelectCount - 1
            If lngColorSystem1 <> ColorToInt(Me.grdSystems.Rows(udtSysSelect.intSelectedRows(intCount)).Cells(0).Style.ForeColor) Then
                blnAllMatch = False
                Exit For
            End If
        Next intCount
        If blnAllMatch = True Then
            Me.cmdSetColor.BackColor = IntToColor(lngColorSystem1)
        Else
            Me.cmdSetColor.BackColor = ForegroundColor
        End If
    End Sub

    Private Sub frmSpectrumColors_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        ' The bottom margin is kept equal to the grid's top offset. For example, a top of 8 and a
        ' client height of 300 give a height of 284. Minimized windows are skipped.
        Me.grdSystems.Height = Me.ClientRectangle.Height - 2 * Me.grdSystems.Top
    End Sub

    Private Sub cmdSetColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetColor.Click
        Dim clrPicked As Color
        Dim blnOk As Boolean
        Dim intCount As Integer

        If udtSysSelect.intSelectCount = 0 Then Exit Sub
        ' The picker starts from the button's color. Cancelling it returns blnOk as False and
        ' nothing changes.
        clrPicked = ColorPicker(Me.cmdSetColor.BackColor, blnOk)
        If blnOk = False Then Exit Sub
        Me.cmdSetColor.BackColor = clrPicked
        With Me.grdSystems
            For intCount = 0 To udtSysSelect.intSelectCount - 1
                ' Only the grid cells change here. udtSystems is untouched until OK.
                .Rows(udtSysSelect.intSelectedRows(intCount)).Cells(0).Style.ForeColor = clrPicked
            Next intCount
        End With
    End Sub
End Class
