' Handles the player form's events and helpers. These write segments back to the IDX file, follow
' the playback position against segment boundaries to color the index grid, delete selected
' recordings, and react to grid, menu, scroll bar and timer events. While playing, the timer
' drives UpdatePosition, which marks segments as played and sets blnIndexChanged; WriteIndex
' clears that flag once the marks are saved. Form-level state links the grids to the loaded WAV:
' udtCurrSegments with intCurrSegments, intCurrentSegment, blnPlaying, intScale and
' udtSearchItems. LoadWAV must run before segment boundaries are read, because udtCurrSegments
' then holds the newly loaded file's segments.
Option Strict Off
Option Explicit On

Partial Friend Class frmPlayer
	Inherits System.Windows.Forms.Form

'======================================================================================
'   Player form
'
'   1.4.04 - Replaced grMM control with API calls
'   8.9.06 - Support for Simultaneous Play and Record
'======================================================================================

Private Function WriteIndex() As Boolean

' Write segments in udtCurrSegments to IDX file

Dim intFile As Short
Dim i, intCount, intLoadCount As Integer
Dim lngIndex As Integer
Dim strComment As String = ""
Dim udtSegments() As SEGMENT
Dim udtID() As UNIT_ID

    Try

        ' reload current file to see if packet size NOT changed by external process
        ' such as IDUC running in background!
        If intIndexSize <> FileLen(strCurrIDXFile) Then
            ' Runs only when the stored size and the file's length differ. Otherwise intLoadCount
            ' stays 0 and the append loop further down is skipped.
            intLoadCount = LoadIndex(strCurrIDXFile, udtSegments, False)
        End If

        '  Write updated segments to IDX file
        intFile = FreeFile()
        ' Output mode truncates the file, so every in-memory segment must be rewritten in this
        ' pass.
        FileOpen(intFile, strCurrIDXFile, OpenMode.Output)

        For i = 0 To intCurrSegments - 1

            ' Splits the stored comment into its text and intCount unit IDs. The loop then
            ' rebuilds the suffix, so IDs 12 and 40 give "text UID:12;40", and no IDs leave the
            ' text alone.
            ParseCommentEx(udtCurrSegments(i).strComment, _
                strComment, intCount, udtID)

            For lngIndex = 0 To intCount - 1
                If lngIndex = 0 Then
                    strComment = strComment & " UID:"
                Else
                    strComment = strComment & ";"
                End If
                strComment = strComment & udtID(lngIndex).intID.ToString
            Next lngIndex

            ' Each line is the timestamp, a space, the segment length divided by 1000 with three
            ' decimals, "* " if played or " " if not, then the comment. For example, intBeg 1000
            ' and intEnd 3500 give "002.500".
            PrintLine(intFile, _
                Format(udtCurrSegments(i).dtmTime, strLogTimeFmt) & " " & _
                    Format((udtCurrSegments(i).intEnd - udtCurrSegments(i).intBeg) / 1000, "000.000") & _
                   IIf(udtCurrSegments(i).blnPlayed, "* ", " ") & strComment)
        Next i

        'If current file has grown while the program has been reviewing the originally loaded
        'file, pick up the added segments
        If intLoadCount > 0 Then

            ' Starts at intCurrSegments, so only entries past those already written are appended.
            ' They are written with their comments as loaded, without rebuilding the UID suffix,
            ' and nothing is added unless the reload found more entries.
            For i = intCurrSegments To intLoadCount - 1
                PrintLine(intFile, _
                    Format(udtSegments(i).dtmTime, strLogTimeFmt) & " " & _
                         Format((udtSegments(i).intEnd - udtSegments(i).intBeg) / 1000, "000.000") & _
                         IIf(udtSegments(i).blnPlayed, "* ", " ") & udtSegments(i).strComment)
            Next i

        End If

        ' The played marks that UpdatePosition set are now on disk.
        blnIndexChanged = False

        WriteIndex = True

    Catch ex As Exception

        frmError.Display(strAppTitle, _
            "Error writing index: " & strCurrIDXFile, Err(), _
             Me.Name, "WriteIndex", Nothing)

        WriteIndex = False

    Finally

        ' Runs on both the success and the error path, so the handle opened above is released
        ' either way.
        Call iFileClose(intFile)

    End Try

End Function
    
Private Sub txtWindowBeg_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWindowBeg.Leave
	
	' Parses the typed entry to seconds and writes it back as mm:ss, or as an empty string when
	' FormatTimeWindow fails.
	txtWindowBeg.Text = FormatTimeWindow(StringToSeconds(txtWindowBeg.Text))
	
End Sub

Private Sub txtWindowEnd_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWindowEnd.Leave
	
	txtWindowEnd.Text = FormatTimeWindow(StringToSeconds(txtWindowEnd.Text))
	
End Sub

Private Sub UpdatePosition()

' Update position data and task bar

Dim i, intPosition, intFrame, intSegment As Integer
Dim intI As Integer
Dim intRow As Integer

' Static, so it persists across calls and stops reentry from timer ticks or scroll events while a
' pass is still running.
Static blnActive As Boolean

    ' Skip this pass if previous paint cycle is not complete
    If blnActive Or (Not blnWAVLoaded) Then Exit Sub
    
    blnActive = True
    
    Try
    
        '  Get playback position
        intPosition = PlaybackPosition()

        ' handle repeat looping
        If (intRepeatEnd > 0) Then
            'repeat looping
            If intPosition >= intRepeatEnd Then
                ' Once the position reaches intRepeatEnd, playback seeks back to intRepeatBeg and
                ' restarts. An intRepeatEnd of 0 or less turns looping off.
                If PlaybackSeek(intRepeatBeg) Then PlayWAV()
                intPosition = intRepeatBeg
            End If
        End If
        
        '  If valid position update level indicator
        If intPosition >= 0 Then
            ' Converts the position to scroll bar units; with intScale 100, position 12345 becomes
            ' 123.
            hsbTime.Value = intPosition \ intScale
            lblPosition.Text = FormatTime(intPosition)
        End If

        '  Match file position with an index entry
        intSegment = -1
        For i = 0 To intCurrSegments - 1

            ' Segments are matched as [intBeg, intEnd), and the first match wins. With no match,
            ' intSegment stays -1 and the segment label is left unchanged.
            If (intPosition >= udtCurrSegments(i).intBeg) And (intPosition < udtCurrSegments(i).intEnd) Then
                ' This is the segment - calculate the relative position within the segment
                intFrame = (intPosition - udtCurrSegments(i).intBeg)
                lblSegmentPos.Text = FormatTime(intFrame)
                intSegment = i
                Exit For
            End If

        Next i

        '  Done if there are no segments in the index or we are at the current position
        If (grdIndex.Rows.Count = 0) Or (intSegment = intCurrentSegment) Then Exit Try

        ' Reached only when the segment changes, so the grid repaint happens once per transition
        ' rather than on every tick.
        intCurrentSegment = intSegment
        ' Uses the segment index as a grid row index, so the grid rows must be in udtCurrSegments
        ' order.
        If (intCurrentSegment >= 0) Then lblSegmentComment.Text = grdIndex.Rows(intCurrentSegment).Cells(COL_COMMENTS).Value

        ' Update grid with the current segment in blue.
        With grdIndex
            For intI = 0 To .Rows.Count - 1
                If intI = intCurrentSegment Then
                    ' Segment currently playing.

                    If blnPlaying Then
                        ' Set played flag
                        If Not udtCurrSegments(intI).blnPlayed Then blnIndexChanged = True
                        ' Marks a segment only during real playback, not while seeking. The first
                        ' mark flags the index as changed so WriteIndex will save it.
                        udtCurrSegments(intI).blnPlayed = True
                    End If

                    If .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor <> Color.LightBlue Then   ' Do nothing if segment already colored.
                        ' A selected row shows its selection colors, so the light blue is applied
                        ' through the selection style instead.
                        If .Rows(intI).Selected Then
                            .Rows(intI).Cells(COL_TIMESTAMP).Style.SelectionBackColor = Color.LightBlue
                            .Rows(intI).Cells(COL_TIMESTAMP).Style.SelectionForeColor = SystemColors.ControlText
                        Else
                            .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor = Color.LightBlue
                        End If
                    End If
                Else
                    ' Restores the default highlight on non-current rows, so a row that was
                    ' current while selected looks like a normal selection again.
                    If .Rows(intI).Cells(COL_TIMESTAMP).Style.SelectionBackColor <> SystemColors.Highlight Then
                        .Rows(intI).Cells(COL_TIMESTAMP).Style.SelectionBackColor = SystemColors.Highlight
                        .Rows(intI).Cells(COL_TIMESTAMP).Style.SelectionForeColor = SystemColors.HighlightText
                    End If

                    ' On a row's first green coloring, finds the search item that matches the
                    ' loaded system, the loaded ID and intCurrentSegment, and turns that search
                    ' row's third cell yellow.
                    If udtCurrSegments(intI).blnPlayed Then
                        ' Indexed Segment has been played since last save
                        If .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor <> Color.LightGreen Then   ' Do nothing if segment already colored.
                            ' Set color
                            .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor = Color.LightGreen
                            ' Set foreground color of matching search item, if there is one.
                            Dim intFound As Integer = -1

                            Dim intIndex As Integer
                            For intIndex = 0 To intSearchItems - 1
                                With udtSearchItems(intIndex)
                                    If (intLoadedSystem = .intSystem) And _
                                        (intLoadedID = .intID) And _
                                        (intCurrentSegment = .intSegmentIndex) Then intFound = intIndex
                                End With
                                If intFound <> -1 Then
                                    With grdSearch
                                        For intRow = 0 To .Rows.Count - 1
                                            ' Each search grid row's Tag holds its index into
                                            ' udtSearchItems.
                                            If .Rows(intRow).Tag = intFound Then
                                                .Rows(intRow).Cells(2).Style.ForeColor = Color.Yellow
                                                Exit For
                                            End If
                                        Next intRow
                                    End With
                                    Exit For
                                End If
                            Next intIndex

                        End If
                    Else
                        ' Unplayed rows fall back to the window color.
                        If .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor <> SystemColors.Window Then ' Do nothing if segment already colored.
                            ' Set color
                            .Rows(intI).Cells(COL_TIMESTAMP).Style.BackColor = SystemColors.Window
                        End If
                    End If

                End If
            Next intI
            ' When the current segment reaches the row just below the visible block, the grid
            ' scrolls so it becomes the last visible row. With first row 10 and intIndexRows 8,
            ' segment 18 sets the first row to 11, showing rows 11 to 18.
            If intCurrentSegment = .FirstDisplayedScrollingRowIndex + intIndexRows Then
                .FirstDisplayedScrollingRowIndex = intCurrentSegment - intIndexRows + 1
            End If
        End With

    Catch ex As Exception

        frmDebug.DisplayError("Error updating file position.", "", ex, Me.Name, "UpdatePosition", False)

    End Try

    ' Reached after normal completion, Exit Try or a logged error, so the guard is never left set.
    blnActive = False

End Sub

Private Sub PlayStatus(ByRef strMessage As String)
	
	'Update status and allow controls to update before taking hit of loading next WAV
	mnuPlayStatus.Text = strMessage
	' Lets the menu text repaint before the slow WAV load starts.
	DoEvents()
	
End Sub

''' <summary>
''' Stops playback and closes the WAV so its handles are released, then deletes the .wav and .idx of
''' each selected row, removes those rows and refreshes the search results.
''' </summary>
Private Sub DeleteRecordings()
    Dim blnLocked As Boolean
    Dim i, intI As Integer
    Dim strBase, strIDX, strWAV As String
    Dim saveFirstDisplayedScrollingRowIndex As Integer

    Try

        'stop playback if file is loaded
        StopWAV()

        'close file handles
        CloseWAV()

        ' Saved so the scroll position can be restored after rows disappear.
        saveFirstDisplayedScrollingRowIndex = grdWavFiles.FirstDisplayedScrollingRowIndex

        For i = 0 To grdWavFiles.SelectedRows.Count - 1

            ' The row Tag holds the udtFiles index, which stays valid after the grid is sorted.
            intI = CInt(grdWavFiles.SelectedRows(i).Tag)

            strBase = udtFiles(intI).strBaseName
            strWAV = strPlayBackPath & strBase & ".wav"
            strIDX = strPlayBackPath & strBase & ".idx"

            Try
                If FileExists(strWAV) Then Kill(strWAV)
                If FileExists(strIDX) Then Kill(strIDX)
            Catch ex As Exception
                ' VB error 70 is "Permission denied", raised here for locked files. Deletion
                ' carries on with the remaining files and the lock is reported later.
                If Err.Number = 70 Then
                    ' files are locked - let other audio freeing processes catch up
                    blnLocked = True
                Else
                    frmError.Display(strAppTitle, "Error deleting WAV/Index file. ", ex, _
                        Me.Name, "cmdDelete_Click", Nothing)

                    ' Any other error stops the remaining deletions and skips row removal, jumping
                    ' straight to the count refresh.
                    GoTo Done
                End If
            End Try

        Next i

        If blnLocked Then

            MsgBox("Unable to delete one or more files" & vbCrLf & "due to files being locked." _
                , MsgBoxStyle.OkOnly, strAppTitle)
            ' When some files are locked, the list is rebuilt from disk instead of removing rows,
            ' so it shows the files that survived.
            LoadFileList()
            GoTo Done

        End If

        ' remove grid rows
        With grdWavFiles
            ' Walks backward because each removal shrinks SelectedRows, which keeps the remaining
            ' indices valid.
            For i = .SelectedRows.Count - 1 To 0 Step -1
                intI = .SelectedRows(i).Index
                .Rows.RemoveAt(intI)
            Next i
        End With

        AudioSearch(True)

    Catch ex As Exception

        frmError.Display(strAppTitle, "Error deleting WAV/Index file. ", ex, _
            Me.Name, "cmdDelete_Click", Nothing)
        LoadFileList()

    End Try

' Reached by normal completion and by both GoTo paths, so the count and the scroll restore always
' run.
Done:

    Try
        'update List
        SetAudioFileCount()
        'and display
        If saveFirstDisplayedScrollingRowIndex < grdWavFiles.Rows.Count - 1 Then
            grdWavFiles.FirstDisplayedScrollingRowIndex = saveFirstDisplayedScrollingRowIndex
        End If
    Catch ex As Exception
        'orginally failed before count was available
        'nothing else to do.
    End Try

End Sub

Private Sub SetAudioFileCount()
	' Set count of audio files
	
	fraFiles.Text = "Audio Files " & grdWavFiles.Rows.Count.ToString & "  (" & _
		grdWavFiles.SelectedRows.Count.ToString & " Selected)"
	
End Sub

Private Function FormatTimeWindow(ByRef intSeconds As Integer) As String
	'Return a string by the window time entries
	
	Try
		' Seconds past 59 roll into minutes, so 125 gives "02:05". The mm:ss format drops hours,
		' so 3725 also gives "02:05". Values TimeSerial rejects return an empty string.
		FormatTimeWindow = Format(TimeSerial(0, 0, intSeconds), "mm:ss")
	Catch ex As Exception
		FormatTimeWindow = ""
	End Try
	
End Function

''' <summary>
''' SetWorking(True) claims the busy flag and shows the wait cursor, returning False if the form is
''' already busy so the caller can back off. SetWorking(False) always releases the flag and returns
''' True.
''' </summary>
Private Function SetWorking(ByRef blnBusy As Boolean) As Boolean

    If blnBusy And blnWorking Then

        SetWorking = False

    Else

        SetWorking = True

        If blnBusy Then
            blnWorking = True
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Default
            blnWorking = False
        End If

    End If

End Function

''' <summary>
''' Selects the file row whose Tag equals the search item's file index, loads it, selects the item's
''' segment row and plays just that segment.
''' </summary>
Private Sub PlaySearchItem()
       
    If intSearchIndex < 0 Then Exit Sub
	
    Dim i, intBeg, intEnd, intSegment As Integer

    Try

        With grdWavFiles
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Tag = udtSearchItems(intSearchIndex).intFileIndex Then
                    ' Selected File
                    .Rows(i).Selected = True
                    Call GridSetVisibleRow(i, grdWavFiles)
                Else
                    ' Deselect other files
                    .Rows(i).Selected = False
                End If
            Next
        End With

        'Load WAV file into player and refresh the index grid if needed
        LoadWAV()

        ' Get the segment boundary
        intSegment = udtSearchItems(intSearchIndex).intSegmentIndex
        ' intSegmentIndex indexes the segments of the file that LoadWAV just loaded.
        intBeg = udtCurrSegments(intSegment).intBeg
        intEnd = udtCurrSegments(intSegment).intEnd

        ' Select the correct segment
        StopWAV()

        With grdIndex
            For i = 0 To .Rows.Count - 1
                If i = intSegment Then
                    ' Selected Indexed Segment
                    .Rows(i).Selected = True
                    Call GridSetVisibleRow(i, grdIndex)
                Else
                    ' Deselect other Indexed Segments
                    .Rows(i).Selected = False
                End If
            Next
        End With

        ' Play the segment
        If intBeg \ intScale < (hsbTime.Maximum - hsbTime.LargeChange + 1) Then
            ' The thumb is moved only when the value is within Maximum - LargeChange + 1, the
            ' highest value a user can reach by scrolling.
            hsbTime.Value = intBeg \ intScale
        End If
        Call PlayWAVFrame(intBeg, intEnd)

    Catch ex As Exception

        frmError.Display(strAppTitle, "Error playing segment.", ex, _
             Me.Name, "PlaySearchItem", Nothing)

    End Try
    
End Sub

Private Sub hsbTime_Scroll(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsbTime.Scroll
	
	Dim intPosition As Integer
	
	Select Case eventArgs.Type 
		' Dragging does nothing, so the playback device is seeked once when the scroll ends rather
		' than on every move.
		Case System.Windows.Forms.ScrollEventType.ThumbTrack 
			
		Case System.Windows.Forms.ScrollEventType.EndScroll
			
			If blnPlaying Then StopWAV()
			' Reverses the division in UpdatePosition: 123 * 100 gives 12300. Any detail finer
			' than intScale is lost.
			intPosition = eventArgs.NewValue * intScale
			If PlaybackSeek(intPosition) Then UpdatePosition()
			
	End Select
	
End Sub

Private Sub grdWavFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWavFiles.Click
	
	LoadWAV()
	
End Sub

Private Sub grdWavFiles_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdWavFiles.ColumnHeaderMouseClick

    ' Show Popup Menu
    Dim intColumn As Integer
    Dim pt As Point

    If e.Button = System.Windows.Forms.MouseButtons.Right Then

        pt.X = e.X
        With grdWavFiles
            ' Adds the widths of the visible columns left of the clicked one to the cell-relative
            ' X, starting at column 0. Horizontal scrolling is ignored here, unlike in the cell
            ' handler.
            For intColumn = 0 To e.ColumnIndex - 1
                If .Columns(intColumn).Visible Then pt.X = pt.X + .Columns(intColumn).Width
            Next intColumn
            pt.Y = e.Location.Y

            'update checkbox values
            For intColumn = 0 To .ColumnCount - 1
                Select Case intColumn
                    Case 2
                        ' Columns 2 to 5 map to the four column-toggle menu items, and their check
                        ' marks are synced to the columns' current visibility.
                        mnuSquelch.Checked = .Columns(intColumn).Visible
                    Case 3
                        mnuSize.Checked = .Columns(intColumn).Visible
                    Case 4
                        mnuDescription.Checked = .Columns(intColumn).Visible
                    Case 5
                        mnuDateTime.Checked = .Columns(intColumn).Visible
                End Select
            Next intColumn
        End With
        cmsFiles.Show(sender, pt)

    End If

End Sub

Private Sub grdWavFiles_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdWavFiles.CellMouseClick

    ' Show Popup Menu
    Dim intRow, intColumn As Integer
    Dim pt As Point

    If e.Button = System.Windows.Forms.MouseButtons.Right Then
        intRow = e.RowIndex
        intColumn = e.ColumnIndex
        pt.X = e.Location.X
        pt.Y = e.Location.Y

        'accomodate sorting, scrolling etc.
        With grdWavFiles
            ' Converts the cell-relative click to grid coordinates. It adds row heights from the
            ' first visible row through the clicked row, and widths of visible columns from the
            ' first visible column up to the clicked one.
            For intRow = .FirstDisplayedScrollingRowIndex To e.RowIndex
                pt.Y = pt.Y + .Rows(intRow).Height
            Next intRow
            For intColumn = .FirstDisplayedScrollingColumnIndex To e.ColumnIndex - 1
                If .Columns(intColumn).Visible Then pt.X = pt.X + .Columns(intColumn).Width
            Next intColumn
        End With
        cmsWavFiles.Show(sender, pt)

    End If

End Sub

Private Sub grdWavFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWavFiles.DoubleClick
	Dim intFile As Integer
	
    ' Play
    If Not blnWAVLoaded Then Exit Sub

    ' Get file
    intFile = grdWavFiles.SelectedRows(0).Tag

    ' When the selected file is the one already loaded, -1 makes playback restart from the
    ' beginning. A different file simply plays, and a negative Tag does nothing.
    If intFile = intLoadedFile Then
        intFile = -1
    End If

    If intFile = -1 Then
        RewindWAV()
        PlayWAV()

    ElseIf intFile >= 0 Then
        PlayWAV()
    End If

End Sub

Private Sub grdWavFiles_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWavFiles.Resize
	
	' Refits column 4, the description column in the header menu's mapping.
	FitColumn(grdWavFiles, 4)
	
End Sub

Private Sub grdWavFiles_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWavFiles.SelectionChanged
	
    ' Set audio file count
    SetAudioFileCount()

    ' Load selected file into player
    LoadWAV()
    
End Sub

Private Sub grdIndex_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIndex.DoubleClick
	
    Dim intBeg, intEnd, intSegment As Integer

    If grdIndex.SelectedRows.Count = 0 Then Exit Sub
	
    Try
	
        ' With several rows selected there is no single segment, so playback only stops.
        If grdIndex.SelectedRows.Count > 1 Then

            StopWAV()

        Else

            ' The row Tag holds the segment's index into udtCurrSegments.
            intSegment = grdIndex.SelectedRows(0).Tag

            With udtCurrSegments(intSegment)
                intBeg = .intBeg
                intEnd = .intEnd
            End With

            StopWAV()

            If intBeg \ intScale < (hsbTime.Maximum - hsbTime.LargeChange + 1) Then
                hsbTime.Value = intBeg \ intScale
            End If

            Call PlayWAVFrame(intBeg, intEnd)

            'If a new file is selected or the REPEAT button is pressed, then start
            'playback from the beginning of the file.
            If Not blnSingleSegment Then
                ' Only the frame call runs in single-segment mode; with the mode off, PlaybackPlay
                ' is also called.
                PlaybackPlay()
            End If

        End If

    Catch ex As Exception

        frmDebug.DisplayError("Error playing segment.", "", ex, Me.Name, "grdIndex_DoubleClick", True)

    End Try

End Sub

Private Sub grdIndex_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIndex.Resize

    'Autosize last column (combo box column)
    FitLastColumn(grdIndex)

End Sub

Public Sub mnuDefaultFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultFolder.Click
	
	' Returns to the configured audio path and reloads the file list.
	strPlayBackPath = strAudioPath
    LoadFileList()	
	
End Sub

Public Sub mnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearch.Click
	
	blnSearchEnabled = Not blnSearchEnabled
	SetSearchWindow()
	
End Sub

Private Sub SetSearchWindow()

Dim intHeight As Integer

	If blnSearchEnabled Then
		mnuSearch.Text = "&Search: ON"
		' With search on, the form grows to the bottom of the search frame; with it off, it stops
		' below the files frame, hiding the search frame. A maximized window is left alone.
		intHeight = fraSearch.Top + fraSearch.Height + intFrameMargin + intTitleBar
	Else
		mnuSearch.Text = "&Search: OFF"
		intHeight = fraFiles.Top + fraFiles.Height + intFrameMargin + intTitleBar
	End If

	If (Not Me.WindowState = System.Windows.Forms.FormWindowState.Maximized) Then
		If Not (Me.Height = intHeight) Then Me.Height = intHeight
	End If

End Sub

Private Sub SetSingleSegment()
    ' Set single segment mode
    If blnSingleSegment Then
        mnuSingleSegment.Text = "Single Segment: ON"
    Else
        mnuSingleSegment.Text = "Single Segment: OFF"
    End If
End Sub
	
Public Sub mnuSetFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetFolder.Click
    Dim strPath As String
	
    strPath = BrowseForPath("Set Data Path", "")
    ' An empty result from the browse dialog leaves the path and the list unchanged.
    If Len(strPath) > 0 Then
        strPlayBackPath = NormalizePath(strPath)
        LoadFileList()
    End If
End Sub
	
Public Sub mnuViewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewFolder.Click
	
	ViewFolder(strPlayBackPath)
	
End Sub
	
Private Sub tmrPlayBack_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPlayBack.Tick
	
	' Guards against a new tick starting while the previous one is still working.
	Static blnActive As Boolean
	Dim intMode As Integer
	Dim intVolume As Integer
	
	If blnActive Then Exit Sub
	blnActive = True
	
	Try
	
		'Get the current volume of the active recording channel
		If GetVolume(intVolume) Then
			intVolume = CInt(intVolume * dblVolumeScale)
			' The bar is inverted, with 1024 at full volume, so a scaled volume of 768 gives bar
			' value 256. Setting Value raises ValueChanged, which writes the volume back through
			' SetVolume.
			If intVolume <> vsbVolume.Value Then vsbVolume.Value = 1024 - intVolume
		End If
	
		If blnPlaying Then
		
			'Get the current playback position and update level indicator
		
			intMode = PlaybackMode()
			' Once the device leaves play mode, blnPlaying clears, but UpdatePosition still runs
			' this tick to show the final position without marking segments.
			If Not (intMode = MCI_MODE_PLAY) Then blnPlaying = False
		
			UpdatePosition()
		
		End If
	
	Catch ex As Exception
	
	End Try
	
	' Errors inside the Try are ignored, and resetting the guard here keeps later ticks running.
	blnActive = False
	
End Sub

Private Sub vsbVolume_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vsbVolume.ValueChanged

Dim intVolume As Integer

    ' Inverse of the timer's mapping: subtracts the bar value from 1024 and divides by
    ' dblVolumeScale.
    intVolume = CInt((1024 - vsbVolume.Value) / dblVolumeScale)
    SetVolume(intVolume)

End Sub

Private Sub grdSearch_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick

    If Not (grdSearch.SelectedRows.Count > 0) Then Exit Sub

    ' Make sure that the file still exists
    intSearchIndex = grdSearch.SelectedRows(0).Tag
    ' A negative Tag marks a search result whose file has since been deleted.
    If intSearchIndex >= 0 Then
        Call PlaySearchItem()
    Else
        ' File has been deleted.
        MsgBox("File has been deleted.", MsgBoxStyle.OkOnly, "Play Search Item")
    End If

End Sub

Private Sub frmPlayBack_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

	If Me.Visible Then
		' The timer polls only while the form is visible.
		tmrPlayBack.Enabled = True
	Else
		tmrPlayBack.Enabled = False
	End If
	
End Sub
	
Private Sub grdWavFiles_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grdWavFiles.SortCompare
	
	Dim intSize1, intSize2 As Integer

	Select Case e.Column.Name
		
		Case "colSystem"
			
			'Sort by System then Loc then Date
			With grdWavFiles
                ' Breaks ties in order: cell 0, then cell 1, then cell 6, all compared as strings.
                ' Columns without a case here keep the grid's default sort, because Handled stays
                ' False.
                e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(0).Value, .Rows(e.RowIndex2).Cells(0).Value)
                If e.SortResult = 0 Then
                    e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(1).Value, .Rows(e.RowIndex2).Cells(1).Value)
                    If e.SortResult = 0 Then
                        e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(6).Value, .Rows(e.RowIndex2).Cells(6).Value)
                    End If
                End If
			End With

            e.Handled = True
			
		Case "colID"
			
			'Sort by id then UID then date
			With grdWavFiles
                e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(1).Value, .Rows(e.RowIndex2).Cells(1).Value)
                If e.SortResult = 0 Then
                    e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(6).Value, .Rows(e.RowIndex2).Cells(6).Value)
                End If
            End With

            e.Handled = True
			
		Case "colSize"
			
			'Sort by file size
			With grdWavFiles

                ' Val reads the leading number of the cell text, so sizes compare numerically. For
                ' example, 900 sorts before 1024, and equal sizes fall back to cell 1.
                intSize1 = Val(.Rows(e.RowIndex1).Cells(3).Value)
                intSize2 = Val(.Rows(e.RowIndex2).Cells(3).Value)

                If intSize1 > intSize2 Then
                    e.SortResult = 1
                ElseIf intSize2 > intSize1 Then
                    e.SortResult = -1
                Else
                    ' Both same secondary sort on second column
                    e.SortResult = String.Compare(.Rows(e.RowIndex1).Cells(1).Value, .Rows(e.RowIndex2).Cells(1).Value)
                End If

            End With

            e.Handled = True
			
	End Select
	
End Sub

Private Sub mnuSquelch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSquelch.Click

    'toggle checked state
    colSquelch.Visible = Not mnuSquelch.Checked
    grdWavFiles_Resize(sender, e)

End Sub

Private Sub mnuSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSize.Click

    'toggle checked state
    colSize.Visible = Not mnuSize.Checked
    grdWavFiles_Resize(sender, e)

End Sub

Private Sub mnuDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDescription.Click

    'toggle checked state
    colDescription.Visible = Not mnuDescription.Checked
    grdWavFiles_Resize(sender, e)

End Sub

Private Sub mnuDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateTime.Click

    'toggle checked state
    colStartTime.Visible = Not mnuDateTime.Checked
    grdWavFiles_Resize(sender, e)

End Sub

Private Sub mnuSingleSegment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSingleSegment.Click

    ' toggle checked state
    blnSingleSegment = Not blnSingleSegment
    ' Updates the menu text to match the toggled mode.
    SetSingleSegment()

End Sub
End Class
