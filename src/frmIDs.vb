''' <summary>
''' Docked tool window listing the heard IDs; column widths, visibility and alignment for columns 0
''' to 6 persist through intIDColumns, intIDDisplay and intIDAlignment.
''' </summary>
Friend Class frmIDs
    Private lngSortCol As Integer
    Private blnAscending As Boolean
    Private blnLeftClick As Boolean
    Private udtIDSelect As GRID_SELECTION

    Private Sub LoadIDList()
    ' intent:  load csv-formatted ID list file (strIDListFile) into ID window grid (grdIDs)
    ' assumes: ID window form has been loaded or loading and is accessible (frmIDs)
    ' effects: ID window grid data updated with data from strIDListFile

        Dim sFile As Short
        Dim intRow As Integer
        Dim intField As Integer
        Dim strLine As String
        Dim strData() As String

        Try

            ' Set before loading so a freshly loaded list, or a missing file, does not count as
            ' unsaved.
            blnIDListSaved = True

            If FileExists(strIDListFile) = True Then

                sFile = FreeFile()

                FileOpen(sFile, strIDListFile, OpenMode.Input)

                With grdIDs
                    .Rows.Clear()
                    While Not EOF(sFile)
                        strLine = LineInput(sFile)
                        intField = ParseLine(strLine, strData, ",", False, False)
                        ' Fields 0 to 8 are all read below, so a line with fewer than nine fields
                        ' is skipped.
                        If intField > 8 Then
                            ' The first seven fields fill columns 0 to 6 in order; fields 7 and 8
                            ' carry only colors.
                            intRow = GridAddRow(grdIDs, strData(0) & vbTab & strData(1) & vbTab & strData(2) & vbTab & _
                                                        strData(3) & vbTab & strData(4) & vbTab & strData(5) & vbTab & _
                                                        strData(6))
                            ' Hits is stored as a number so it sorts numerically; as text "10"
                            ' would sort before "9". A non-numeric hits field throws and ends the
                            ' load at that line.
                            .Rows(intRow).Cells(LIST_HITS).Value = CInt(strData(5))
                            ' Field 7 is a packed ARGB integer, for example -16777216 gives opaque
                            ' black. Val returns 0 for non-numeric text.
                            .Rows(intRow).Cells(LIST_ID).Style.ForeColor = Color.FromArgb(CInt(Val(strData(7))))
                            .Rows(intRow).Cells(LIST_DESC).Style.ForeColor = IntToColor(CInt(Val(strData(8))))

                        End If
                    End While
                End With

                ' Rows were added after Load set the sort, so the current sort is applied again
                ' here.
                ApplySort()
                ' Rows read from the file get their Tag from the system, ID and squelch text.
                SyncIDList()
            End If

        Catch ex As Exception
            ' VB runtime error 53 is "file not found", which is left unreported.
            If Err.Number <> 53 Then
                frmError.Display(strAppTitle, "Load ID List Error", ex, Me.Name, "LoadIDList", Nothing)
            End If
        Finally

            ' sFile stays 0 when FileExists is false, and this close still runs.
            iFileClose(sFile)

        End Try

    End Sub

    Private Sub frmIDs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intCOL As Integer

        ' set help file location
        HTMLHelp.HelpNamespace = strHelpFile

        ' set colors from tracker's
        grdIDs.BackColor = GridBackgroundColor
        grdIDs.ForeColor = GridForegroundColor

        ' initialize selection structure
        udtIDSelect.Initialize()

        With grdIDs
            ' clear the grid
            .Rows.Clear()

            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor

            ' set column settings
            For intCOL = 0 To ID_COLUMNS - 1
                .Columns(intCOL).Width = intIDColumns(intCOL)
                .Columns(intCOL).CellTemplate.Style.Alignment = intIDAlignment(intCOL)

                ' Any nonzero intIDDisplay value shows the column.
                .Columns(intCOL).Visible = IIf(intIDDisplay(intCOL) = 0, False, True)
            Next intCOL

            ' Columns from index 7 on are not persisted; they start hidden and are only ever shown
            ' here, in debug mode.
            For intCOL = LIST_DEBUG To .Columns.Count - 1
                If blnDebugMode = True Then .Columns(intCOL).Visible = True
            Next intCOL

            ' sort by time descending
            .Sort(.Columns(LIST_TIME), System.ComponentModel.ListSortDirection.Descending)

        End With

        ' restore position
        FormRestorePosition(Me, True)

        frmIDTracker.ArrangeForms()

        ' Must follow the Sort above, because ApplySort does nothing while SortedColumn is
        ' Nothing.
        LoadIDList()

        ' make the tracker our owner
        Me.Owner = frmIDTracker

        ' set appropriate top most status
        Me.TopMost = blnAlwaysOnTop

    End Sub

    Private Sub frmIDs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    ' intent:  resize window to fit parent, set resize status flag
    ' effects: some window resized, blnListLocked may be updated

        If Me.WindowState = FormWindowState.Minimized Then
            ' The client area is empty while minimized, so the grid is not resized and the lock
            ' flag keeps its value.
            Exit Sub
        End If

        With Me

            ' for autosizing and sticking to the main window...
            ' if sticking to main window, set so
            If .Width = frmIDTracker.Width Then
                blnListLocked = True
            Else
                blnListLocked = False
            End If

            grdIDs.Width = .ClientRectangle.Width
            grdIDs.Height = .ClientRectangle.Height

        End With

    End Sub

    Private Sub frmIDs_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    ' intent:  save window settings and the list when the form closes
    ' effects: form position, column settings and ID list saved

    Dim Cancel As Boolean = eventArgs.Cancel
    Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
    Dim intCOL As Integer

        ' if the owner is going away, go too
        If UnloadMode = CloseReason.FormOwnerClosing Then
            Cancel = True
            Exit Sub
        End If

        ' save form position, but do not save autosize or always on top settings
        FormSavePosition(Me)

        With grdIDs
            ' save column settings
            For intCOL = 0 To ID_COLUMNS - 1
                intIDColumns(intCOL) = .Columns(intCOL).Width
                intIDDisplay(intCOL) = IIf(.Columns(intCOL).Visible = True, 1, 0)
                ' CellTemplate alignment is what SetColumnAlignment keeps current, so it is the
                ' value persisted.
                intIDAlignment(intCOL) = .Columns(intCOL).CellTemplate.Style.Alignment
            Next intCOL
        End With

        ' save list
        SaveIDList(False)

    End Sub

    Public Sub ApplySort()

        Dim intCol As Integer
        Dim intOrder As Integer

        Try

            If grdIDs.Rows.Count = 0 Then
                Exit Sub
            End If

            If grdIDs.SortedColumn Is Nothing Then
                Exit Sub
            End If

            With grdIDs

                intCol = .SortedColumn.Index
                ' SortOrder and ListSortDirection use different numeric values, so the direction
                ' is mapped rather than cast.
                intOrder = .SortOrder

                .Sort(.Columns(intCol), IIf(intOrder = SortOrder.Ascending, System.ComponentModel.ListSortDirection.Ascending, System.ComponentModel.ListSortDirection.Descending))

            End With

        Catch ex As Exception

        End Try

    End Sub

    Public Sub RefreshIDs()
    ' intent:  update the grid for current debug and edit states
    ' effects: system and sql indices updated for each row, sql description updated
    ' assumes: nothing

        Dim intRow As Integer, intEdit As Integer
        Dim lngID As UInteger, intSYS As Integer, intSQL As Integer
        Dim intCHN As Integer

        With grdIDs
            ' go through each row
            For intRow = 0 To .Rows.Count - 1

                ' parse the system index
                ParseSystemIndex(.Rows(intRow).Tag, intSYS, lngID, intSQL)

                ' reset edit index
                intEdit = -1


                With udtSystems(intSYS)

                    ' find the sql
                    For intCHN = 0 To .intChannels - 1

                        ' A channel matches only on both ID and squelch code; the first match
                        ' wins.
                        If lngID = .udtChannels(intCHN).intID And _
                           intSQL = .udtChannels(intCHN).intSquelchCode Then

                            intEdit = intCHN
                            Exit For

                        End If

                    Next intCHN

                End With

                ' intCHN still equals intEdit after Exit For. With no match, the row keeps its old
                ' description.
                If intEdit >= 0 Then
                    ' set the description
                    .Rows(intRow).Cells(LIST_DESC).Value = udtSystems(intSYS).udtChannels(intCHN).strDescription

                End If

            Next intRow

        End With

    End Sub

    ''' <summary>
    ''' The template covers rows added later; existing rows carry their own cell style, so each one
    ''' is set too.
    ''' </summary>
    Private Sub SetColumnAlignment(ByVal intIndex As Integer, ByVal intAlignment As Integer)
    ' intent:  adjust column alignment from popup menu
    ' effects: aligns entire column as specified
    ' assumes: nothing

        Dim intRow As Integer
        With grdIDs

            ' set the column
            .Columns(intIndex).CellTemplate.Style.Alignment = intAlignment

            ' go through each row
            For intRow = 0 To .Rows.Count - 1
                .Rows(intRow).Cells(intIndex).Style.Alignment = intAlignment
            Next intRow

        End With

    End Sub

    Private Sub DeleteEntry()
    ' intent:  delete current selection
    ' effects: ID window updated
    ' assumes: nothing

        Dim intSEL As Integer

        ' get current selection
        GetGridSelection(grdIDs, udtIDSelect)

        ' we better have a selection!
        If udtIDSelect.intSelectCount = 0 Then
            Exit Sub

        End If

        ' confirm delete selection
        If AskDeleteSelected(udtIDSelect.intSelectCount) = False Then
            Exit Sub
        End If

        With grdIDs
            ' save to end up with last selected cell being current
            For intSEL = udtIDSelect.intSelectCount - 1 To 0 Step -1
                ' The list is marked unsaved only when at least one row is removed.
                blnIDListSaved = False
                .Rows.RemoveAt(udtIDSelect.intSelectedRows(intSEL))
            Next intSEL
        End With

    End Sub

    Private Sub grdIDs_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdIDs.CellMouseClick
    ' intent:  display popup menu and update menu items
    ' effects: menu displayed, items updated per column clicked
    ' assumes: nothing

        Dim intINX As Integer
        Dim intROW As Integer
        Dim intCOL As Integer
        Dim udtMOUSE As System.Drawing.Point

        With e

            If .Button = Windows.Forms.MouseButtons.Right Then

                ' bail on column header
                If .RowIndex < 0 Then
                    Exit Sub
                End If

                intROW = .RowIndex
                intCOL = .ColumnIndex

                With grdIDs
                    ' highlight the current row
                    For intINX = 0 To .Rows.Count - 1
                        ' Only the clicked row stays selected, because Identify and View Log act
                        ' on SelectedRows(0).
                        If intINX = intROW Then
                            .Rows(intINX).Selected = True
                        Else
                            .Rows(intINX).Selected = False
                        End If
                    Next intINX

                End With

                ' position menu for the currently selected row and mouse location
                udtMOUSE.X = .X
                ' e.X is relative to the clicked cell, so the widths of the visible columns to its
                ' left are added. For example, X=10 in column 2 with widths 100 and 50 gives 160.
                For intINX = 0 To intCOL - 1
                    If grdIDs.Columns(intINX).Visible = True Then udtMOUSE.X = udtMOUSE.X + grdIDs.Columns(intINX).Width
                Next intINX

                ' Y location below the clicked row
                udtMOUSE.Y = .Y + ((intROW - grdIDs.FirstDisplayedScrollingRowIndex) * grdIDs.RowTemplate.Height) + grdIDs.ColumnHeadersHeight

                ' set title
                mnuIDTitle.Text = "ID: " & grdIDs.Rows(intROW).Cells(LIST_ID).Value

                ' set the context menu's tag to the row
                cmsID.Tag = intROW

                ' show the menu
                cmsID.Show(CType(sender, Control), udtMOUSE)

            End If

        End With

    End Sub

    Private Sub grdIDs_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdIDs.CellMouseDoubleClick

        mnuIdentify_Click(sender, e)

    End Sub

    Private Sub grdIDs_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdIDs.ColumnHeaderMouseClick
    ' intent:  display popup menu for column and update menu items
    ' effects: menu displayed, items updated per column clicked
    ' assumes: nothing

        Dim intINX As Integer
        Dim intCOL As Integer

        Dim udtMOUSE As System.Drawing.Point

        With e
            If .Button = Windows.Forms.MouseButtons.Right Then
                intCOL = .ColumnIndex
                udtMOUSE.X = .X
                udtMOUSE.Y = e.Location.Y

                ' position menu for the mouse location
                With grdIDs

                    ' Only visible columns take space, so hidden ones are skipped. For example,
                    ' X=4 in column 3 with column 2 hidden and widths 100 and 50 gives 154.
                    For intINX = 0 To intCOL - 1
                        If .Columns(intINX).Visible = True Then
                            udtMOUSE.X = udtMOUSE.X + .Columns(intINX).Width
                        End If
                    Next intINX

                    ' set alignment header
                    mnuAlignTitle.Text = .Columns(intCOL).HeaderText & " Alignment"

                    ' set column visibility
                    For intINX = 0 To .ColumnCount - 1
                        ' System (0) and ID (1) have no menu item, so this menu can never hide
                        ' them.
                        Select Case intINX
                            Case LIST_SQUELCH
                                mnuSquelch.Checked = .Columns(intINX).Visible
                            Case LIST_DESC
                                mnuDescription.Checked = .Columns(intINX).Visible
                            Case LIST_TIME
                                mnuTime.Checked = .Columns(intINX).Visible
                            Case LIST_HITS
                                mnuHits.Checked = .Columns(intINX).Visible
                            Case LIST_SIGNAL
                                mnuSignal.Checked = .Columns(intINX).Visible
                        End Select

                    Next intINX

                End With

                ' set the context menu's tag to the column

                cmsColumns.Tag = intCOL
                ' The alignment handlers read the column index back from this Tag.
                cmsColumns.Show(CType(sender, Control), udtMOUSE)

            End If
        End With

    End Sub

    Private Sub mnuAlignLeft_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuAlignLeft.Click
        ' Tag is an Object and converts to Integer here without an explicit cast.
        SetColumnAlignment(cmsColumns.Tag, DataGridViewContentAlignment.MiddleLeft)
    End Sub

    Private Sub mnuAlignRight_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuAlignRight.Click
        SetColumnAlignment(cmsColumns.Tag, DataGridViewContentAlignment.MiddleRight)
    End Sub

    Private Sub mnuAlignCenter_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuAlignCenter.Click
        SetColumnAlignment(cmsColumns.Tag, DataGridViewContentAlignment.MiddleCenter)
    End Sub

    Private Sub mnuSaveList_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuSaveList.Click
        SaveIDList(True)
    End Sub

    Private Sub mnuDeleteEntry_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteEntry.Click
        DeleteEntry()
    End Sub

    Private Sub mnuClearList_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuClearList.Click
        ClearList()
    End Sub

    Private Sub mnuCopyList_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuCopyList.Click
        CopyGrid(grdIDs, "")
    End Sub

    Private Sub mnuIdentify_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuIdentify.Click
   ' intent:  manually edit the current selection
        Dim intSYS As Integer, lngID As UInteger, intSQL As Integer

       ' we better have a selection!
        If grdIDs.SelectedRows.Count = 0 Then
            Exit Sub

        End If

           ParseSystemIndex(grdIDs.SelectedRows.Item(0).Tag, intSYS, lngID, intSQL)
           ' Only a row whose tag yields a non-negative system index is edited.
           If intSYS >= 0 Then
               If blnTracking = True Then
                   SetSystemEdit(intSYS, lngID, intSQL)
               Else
                   SystemEdit(intSYS, lngID, intSQL)
               End If
           End If

    End Sub

    Private Sub mnuViewLog_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles mnuViewLog.Click
   ' intent:  display the selected events
        Dim intSYS As Integer, lngID As UInteger, intSQL As Integer

       ' we better have a selection!
        If grdIDs.SelectedRows.Count = 0 Then
            Exit Sub

        End If

           ParseSystemIndex(grdIDs.SelectedRows.Item(0).Tag, intSYS, lngID, intSQL)
           If intSYS >= 0 Then
               frmLogViewer.Display(intSYS, lngID)
           End If

    End Sub

    Private Sub mnuSquelch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSquelch.Click
        ' Checked still shows the visibility set when the menu opened, and the item does not check
        ' on click, so Not Checked toggles the column.
        colSquelch.Visible = Not mnuSquelch.Checked
    End Sub

    Private Sub mnuDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDescription.Click
        colDescription.Visible = Not mnuDescription.Checked
    End Sub

    Private Sub mnuTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTime.Click
        colTime.Visible = Not mnuTime.Checked
    End Sub

    Private Sub mnuHits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHits.Click
        colHits.Visible = Not mnuHits.Checked
    End Sub

    Private Sub mnuSignal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignal.Click
        colSignal.Visible = Not mnuSignal.Checked
    End Sub

End Class
