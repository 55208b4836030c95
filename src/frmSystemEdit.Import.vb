' Handles the import, delete, copy and selection events of the system editing form, working on the
' shared udtEditSys structure and the shared selection records. The two import handlers first save
' any pending edits, then show a modal import dialog that fills a shared import structure, and
' merge its entries into the system's channels by ID before sorting and redisplaying them. The
' other handlers edit grid rows, a list box or the ID limit flags, and call SetModified when
' something changed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSystemEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Orders LIMIT entries by intLo ascending, then by intHi ascending, so (10,20) sorts before
    ''' (10,30), which sorts before (15,5); it returns 0 only when both bounds are equal.
    ''' </summary>
    Private Class LimitCompare 'needed to sort a list correctly
        Implements IComparer(Of LIMIT)
        Public Function Compare(ByVal udtEntry1 As LIMIT, ByVal udtEntry2 As LIMIT) As Integer Implements System.Collections.Generic.IComparer(Of LIMIT).Compare
            If udtEntry1.intLo = udtEntry2.intLo Then
                If udtEntry1.intHi = udtEntry2.intHi Then
                    Return 0
                ElseIf udtEntry1.intHi > udtEntry2.intHi Then
                    Return 1
                Else
                    Return -1
                End If
            ElseIf udtEntry1.intLo > udtEntry2.intLo Then
                Return 1
            Else
                Return -1
            End If
        End Function
    End Class

    Private Sub cmdDeleteFrequencies_Click(ByVal eventSender As System.Object,
                                           ByVal eventArgs As System.EventArgs) Handles cmdDeleteFrequencies.Click
        ' A zero result ends the handler before the user is asked anything; otherwise
        ' udtFreqSelect holds the selected rows used below.
        If GetGridSelection(grdFrequencies, udtFreqSelect) = 0 Then Exit Sub

        If AskDeleteSelected(udtFreqSelect.intSelectCount) = False Then Exit Sub

        ' Only grid rows are removed here; udtEditSys is not touched by this handler.
        RemoveSelectedRows(grdFrequencies, udtFreqSelect)

        SetModified()
    End Sub

    Private Sub cmdDeleteAllFrequencies_Click(ByVal eventSender As System.Object,
                                              ByVal eventArgs As System.EventArgs) Handles cmdDeleteAllFrequencies.Click
        If AskDeleteAll() = False Then Exit Sub

        grdFrequencies.Rows.Clear()

        SetModified()
    End Sub

    Private Sub grdUIDs_SelectionChanged(sender As Object, e As EventArgs) Handles grdUIDs.SelectionChanged
        Dim lngRadio As Integer
        Dim lngRowIndex As Integer
        Dim lngID As Integer
        Dim intTGItem As Integer
        Dim lngTalkGroup As Integer
        Dim lngTGIndex As Integer
        Dim strDescription As String

        ' The list is cleared before the selection check, so it stays empty when nothing is
        ' selected.
        lstTalkGroups.Items.Clear()
        If GetGridSelection(grdUIDs, udtRadioSelect) = 0 Then Exit Sub

        'if only one selected then display talk groups
        If udtRadioSelect.intSelectCount = 1 Then
            ' Column 0 of the grid holds the UID, which is matched against udtUIDs by value rather
            ' than by row position.
            lngID = CInt(grdUIDs.Rows(udtRadioSelect.intSelectedRows(0)).Cells(0).Value)
            'find the right entry in the UID structure
            lngRowIndex = -1
            For lngRadio = 0 To udtEditSys.intUIDs - 1
                If lngID = udtEditSys.udtUIDs(lngRadio).intID Then lngRowIndex = lngRadio : Exit For
            Next lngRadio

            ' An ID not found in udtUIDs keeps the -1 marker, which leaves the talk group list
            ' empty.
            If lngRowIndex >= 0 Then
                'display talk groups for ID in UID list
                For intTGItem = 0 To udtEditSys.udtUIDs(lngRowIndex).intTGCount - 1

                    strDescription = ""
                    lngTalkGroup = udtEditSys.udtUIDs(lngRowIndex).intTalkGroups(intTGItem)
                    ' Linear search for the talk group among the channels; a talk group with no
                    ' matching channel is listed with an empty description after " : ".
                    For lngTGIndex = 0 To udtEditSys.intChannels - 1
                        If lngTalkGroup = udtEditSys.udtChannels(lngTGIndex).intID Then
                            strDescription = udtEditSys.udtChannels(lngTGIndex).strDescription
                            Exit For
                        End If
                    Next


                    Me.lstTalkGroups.Items.Add(FormatID(udtEditSys.intSystemType, lngTalkGroup) & " : " & strDescription)
                Next intTGItem
            End If
        End If
    End Sub

    Private Sub chkConventional_CheckedChanged(sender As Object, e As EventArgs) Handles chkConventional.CheckedChanged
        SetModified()
    End Sub

    Private Sub chkDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplay.CheckedChanged
        SetModified()
    End Sub

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
        Dim blnUpdate As Boolean
        Dim intSystemItem As Integer
        Dim intImportItem As Integer
        Dim intChannelIndex As Integer
        Dim intImports As Integer

        Try
            intImports = 0

            ' Resets the shared import record so the dialog starts with this system's name and
            ' type and no channels.
            udtFileImport.strSystemName = udtEditSys.strSystemName
            udtFileImport.intSystemType = udtEditSys.intSystemType
            udtFileImport.intChannels = 0
            udtFileImport.udtChannels = Nothing

            ' Unsaved edits are saved first; if the save fails, the import is abandoned.
            If blnModified AndAlso Not SaveSystem() Then Exit Sub
            ' Any result other than 1 means the dialog was not confirmed, and nothing is merged.
            If frmFileImport.Display() <> 1 Then Exit Sub

            ' Mode 0 only adds channels with new IDs; any other mode also replaces channels whose
            ' ID already exists.
            If udtFileImport.intImportMode = 0 Then
                blnUpdate = False
            Else
                blnUpdate = True
            End If
            'scan from first to last import item
            For intImportItem = 0 To udtFileImport.intChannels - 1
                'find affected system item
                intChannelIndex = -1
                ' The first system channel with the same intID is the one affected.
                For intSystemItem = 0 To udtEditSys.intChannels - 1
                    If udtFileImport.udtChannels(intImportItem).intID = udtEditSys.udtChannels(intSystemItem).intID Then
                        intChannelIndex = intSystemItem
                        Exit For
                    End If
                Next intSystemItem
                'if not found then append
                If intChannelIndex = -1 Then

                    intImports = intImports + 1

                    ' Grows the array by one slot: with 5 channels, the upper bound becomes 5, the
                    ' entry is stored at index 5, and the count becomes 6.
                    ReDim Preserve udtEditSys.udtChannels(udtEditSys.intChannels)
                    udtEditSys.udtChannels(udtEditSys.intChannels) = udtFileImport.udtChannels(intImportItem)
                    udtEditSys.intChannels = udtEditSys.intChannels + 1
                ElseIf blnUpdate = True Then

                    intImports = intImports + 1

                    udtEditSys.udtChannels(intChannelIndex) = udtFileImport.udtChannels(intImportItem)
                End If
            Next intImportItem

            ' The count covers both appended and replaced channels, so either one marks the system
            ' modified.
            If intImports > 0 Then SetModified()

        Catch udtException As Exception
            frmError.Display(strAppTitle, "Application Error!", udtException, Me.Name, "cmdImport_Click", Nothing)
        End Try
        ' Runs after a successful merge or after an error has been reported, but not after the
        ' early exits inside the Try block.
        SortChannels(udtEditSys.intChannels, udtEditSys.udtChannels)
        DisplayChannels()
    End Sub

    Private Sub cmdRRImport_Click(sender As Object, e As EventArgs) Handles cmdRRImport.Click
        Dim intCAT As Integer
        Dim intSUBCAT As Integer
        Dim intIDItem As Integer
        Dim blnOverwrite As Boolean
        Dim intAdded As Integer

        intAdded = 0

        If blnModified AndAlso Not SaveSystem() Then Exit Sub
        ' A result of 1 means the user confirmed; udtRRImport then holds the categories and the
        ' selected IDs.
        If frmRRImportII.Display() <> 1 Then Exit Sub

        If udtRRImport.intImportMode = 0 Then
            blnOverwrite = False
        Else
            blnOverwrite = True
        End If

        ' Walks categories, then subcategories, then IDs, and passes only selected IDs to
        ' AddImportEntry; its return values are summed as the count of changes.
        For intCAT = 0 To udtRRImport.intCATs - 1
            With udtRRImport.udtCATs(intCAT)
                For intSUBCAT = 0 To .intSUBCATs - 1
                    With .udtSUBCATs(intSUBCAT)
                        For intIDItem = 0 To .intIDs - 1
                            If .udtIDs(intIDItem).blnSelected = True Then

                                ' .strName here comes from the inner With block, so the
                                ' subcategory name is passed along with each ID.
                                intAdded = intAdded + AddImportEntry(.udtIDs(intIDItem).intID, .udtIDs(intIDItem).strDescription, .strName, blnOverwrite)
                            End If
                        Next intIDItem
                    End With
                Next intSUBCAT
            End With
        Next intCAT

        If intAdded > 0 Then SetModified()

        SortChannels(udtEditSys.intChannels, udtEditSys.udtChannels)
        DisplayChannels()
    End Sub

    Private Sub cmdViewLog_Click(sender As Object, e As EventArgs) Handles cmdViewLog.Click
        Dim strLogFile As String

        strLogFile = Trim(txtLogFile.Text)
        ' A blank or whitespace-only path opens no viewer.
        If String.IsNullOrEmpty(strLogFile) = True Then Exit Sub

        frmLogViewer.Display(strLogFile)
    End Sub

    Private Sub lstIDLimits_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstIDLimits.ItemCheck
        Dim blnNewState As Boolean

        Dim intLimitIndex As Integer = e.Index
        ' ItemCheck fires before the check state changes, so NewValue is the pending state;
        ' Checked and Indeterminate both convert to True.
        blnNewState = CBool(e.NewValue)

        ' Assumes list item e.Index matches udtIDLimits at the same index, and marks the system
        ' modified only on a real change.
        If blnNewState <> udtEditSys.udtIDLimits(intLimitIndex).blnEnabled Then

            udtEditSys.udtIDLimits(intLimitIndex).blnEnabled = CBool(e.NewValue)
            SetModified()
        End If
    End Sub

    Private Sub mnuCopyUIDs_Click(sender As Object, e As EventArgs) Handles mnuCopyUIDs.Click
        CopyGrid(grdUIDs, "")
    End Sub

    Private Sub mnuCopyFrequencies_Click(sender As Object, e As EventArgs) Handles mnuCopyFrequencies.Click
        CopyGrid(grdFrequencies, "")
    End Sub

    Private Sub mnuCopyChannels_Click(sender As Object, e As EventArgs) Handles mnuCopyChannels.Click
        CopyGrid(grdChannels, "")
    End Sub

    Private Sub mnuCopyLockouts_Click(sender As Object, e As EventArgs) Handles mnuCopyLockouts.Click
        CopyGrid(grdLockouts, "")
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click
        ListSelectAll(lstIDLimits)
    End Sub

End Class
