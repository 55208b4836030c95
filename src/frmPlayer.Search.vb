' Handles the player's search and repeat actions: repeating a selected or current audio segment,
' copying segment comments with their unit IDs to the clipboard, and searching every indexed file
' by time window, unit ID and talkgroup. The menu handlers fill the search inputs (date, time, UID
' list) from index rows and set the Time and Unit ID check boxes. They then call AudioSearch,
' which validates the inputs, loads each file's index, collects matches into udtSearchItems, sorts
' them and hands them to DisplaySearchItems. Search state is shared through form fields such as
' intSearchItems, udtSearchItems and blnSearchEnabled, and SetSearchWindow shows the search
' controls before they are used. Each index grid row carries in its Tag the index of its segment
' in udtCurrSegments, which is how the handlers map a selected row back to its segment.
Partial Class frmPlayer
    Inherits System.Windows.Forms.Form

    ' wav repeat

    ' segments for current loaded wav

    ' search

    Private Structure FILE_INFO
        Dim strFileName As String
        ''' <summary>
        ''' strBaseName is joined to strPlayBackPath with an '.idx' extension to locate this file's
        ''' index during a search.
        ''' </summary>
        Dim strBaseName As String
        Dim intFileSize As Integer

        ''' <summary>
        ''' System, channel and ID are copied into every search hit taken from this file; a channel
        ''' below zero leaves the hit's description empty.
        ''' </summary>
        Dim intSystem As Integer
        Dim intChannel As Integer
        Dim intID As UInteger
        Dim intSquelchCode As Integer
        Dim dtmTimeStamp As DateTime
        Dim strDescription As String
    End Structure

    ''' <summary>
    ''' One indexed audio segment as held in udtCurrSegments and as returned by LoadIndex.
    ''' </summary>
    Private Structure SEGMENT
        Dim dtmTime As DateTime
        ''' <summary>
        ''' intBeg and intEnd are in the units PlaybackPosition returns. A position belongs to a
        ''' segment when intBeg &lt;= position &lt; intEnd, and PlaybackSeek starts a repeat at
        ''' intBeg.
        ''' </summary>
        Dim intBeg As Integer
        Dim intEnd As Integer
        Dim strTime As String
        ''' <summary>
        ''' strLength is read with Val as a length in seconds, so text without leading digits counts
        ''' as zero length.
        ''' </summary>
        Dim strLength As String
        ''' <summary>
        ''' strComment holds the event and unit IDs that ParseCommentEx extracts.
        ''' </summary>
        Dim strComment As String
        Dim blnPlayed As Boolean
    End Structure

    ''' <summary>
    ''' One search hit, pointing back to its source by file and segment index.
    ''' </summary>
    Private Structure SEARCH_ITEM
        Dim intSystem As Integer
        Dim intChannel As Integer
        Dim intID As UInteger
        Dim strDescription As String

        ''' <summary>
        ''' intFileIndex indexes udtFiles, and intSegmentIndex indexes the segment list LoadIndex
        ''' returned for that file. For the loaded file, the same number is also used to index
        ''' udtCurrSegments.
        ''' </summary>
        Dim intFileIndex As Integer
        Dim intSegmentIndex As Integer
        ''' <summary>
        ''' dtmTimeStamp is the only key SearchCompare looks at.
        ''' </summary>
        Dim dtmTimeStamp As DateTime
        Dim dblLength As Double
        Dim blnPlayed As Boolean
    End Structure

    ''' <summary>
    ''' Orders search items by time stamp alone, with earlier items before later ones. Items with
    ''' equal time stamps compare equal, so nothing else breaks ties.
    ''' </summary>
    Private Class SearchCompare
        Implements System.Collections.Generic.IComparer(Of SEARCH_ITEM)

        Public Overloads Function Compare(ByVal udtEntry1 As SEARCH_ITEM, ByVal udtEntry2 As SEARCH_ITEM) As Integer Implements IComparer(Of SEARCH_ITEM).Compare

            ' The function returns:
            ' 1 if Entry1 > Entry2
            ' 0 if Entry1 = Entry2
            ' -1 if Entry1 < Entry2

            If udtEntry1.dtmTimeStamp = udtEntry2.dtmTimeStamp Then
                Return 0
            ElseIf udtEntry1.dtmTimeStamp > udtEntry2.dtmTimeStamp Then
                Return 1
            Else
                Return -1
            End If

        End Function

    End Class

    ''' <summary>
    ''' Sets intRepeatBeg and intRepeatEnd from the selected index rows, or from the segment under
    ''' the playback position, then seeks to the start and plays.
    ''' </summary>
    Private Sub cmdRepeat_Click(sender As System.Object, e As System.EventArgs) Handles cmdRepeat.Click

        Dim i As Integer
        Dim intBegRow As Integer
        Dim intEndRow As Integer
        Dim intSwapRow As Integer
        Dim lngCurrPosition As Integer

        ' init
        intRepeatBeg = 0
        intRepeatEnd = 0

        ' check for loaded wav
        If blnWAVLoaded = True Then

            ' check for selection
            With grdIndex
                If .SelectedRows.Count > 0 Then

                    ' get selection boundaries
                    intBegRow = .SelectedRows(0).Tag
                    ' Only the first and last selected rows are used. The repeat span therefore
                    ' runs from the earlier segment's start to the later segment's end, including
                    ' any unselected segments between them.
                    intEndRow = .SelectedRows(.SelectedRows.Count - 1).Tag

                    ' clicking on a row selector ...
                    ' does not swap these ...
                    ' but clicking on a cell swaps the vars if user dragged from bottom to top
                    If intBegRow > intEndRow Then

                        ' swap
                        intSwapRow = intBegRow
                        intBegRow = intEndRow
                        intEndRow = intSwapRow

                    End If

                    ' get segments
                    intRepeatBeg = udtCurrSegments(intBegRow).intBeg
                    intRepeatEnd = udtCurrSegments(intEndRow).intEnd

                Else

                    ' no selection ... get segments boundaries for current play position
                    lngCurrPosition = PlaybackPosition()
                    ' Segments are treated as half-open ranges: with segments 0-1000 and
                    ' 1000-2500, a position of 1000 picks the second one. A position past every
                    ' segment leaves both bounds at zero.
                    For i = 0 To intCurrSegments - 1
                        If lngCurrPosition >= udtCurrSegments(i).intBeg And _
                            lngCurrPosition < udtCurrSegments(i).intEnd Then
                            intRepeatBeg = udtCurrSegments(i).intBeg
                            intRepeatEnd = udtCurrSegments(i).intEnd
                            Exit For
                        End If
                    Next

                End If
            End With

        End If

        ' begin repeat
        If intRepeatEnd > 0 Then
            ' intRepeatEnd stays zero when no wav is loaded or no segment holds the position, so
            ' this check skips seeking. Playback starts only if the seek succeeds.
            If PlaybackSeek(intRepeatBeg) Then
                PlayWAV()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requires a selected index row and makes sure the search controls are shown. It fills the
    ''' search inputs through cmdUseCurrent_Click, then runs a time-only search.
    ''' </summary>
    Private Sub mnuTimeSearch_Click(sender As Object, e As System.EventArgs) Handles mnuTimeSearch.Click

        ' check that index is loaded
        If grdIndex.SelectedRows.Count = 0 Then
            MsgBox("Please select audio segment.", vbOKOnly, strAppTitle)
            Exit Sub
        End If

        ' enable search controls
        If blnSearchEnabled = False Then
            blnSearchEnabled = True
            SetSearchWindow()
        End If

        ' surrounds selection
        cmdUseCurrent_Click(sender, e)

        ' search time and surround
        chkSearchTime.Checked = True
        ' Unit ID filtering is turned off, so only the time window and any talkgroup filter limit
        ' the results.
        chkSearchUnitID.Checked = False
        AudioSearch(False)

    End Sub

    ''' <summary>
    ''' Builds clipboard text from the selected index rows. Each row with a non-empty comments cell
    ''' adds its status on one line, followed by one line per unit ID in its stored comment: a tab,
    ''' the ID and, when GetUIDDescription returns one, a space and the alias.
    ''' </summary>
    Private Sub mnuCopyComment_Click(sender As Object, e As System.EventArgs) Handles mnuCopyComment.Click
        Dim i As Integer
        Dim j As Integer
        Dim intRow As Integer
        Dim strEvent As String = ""
        Dim strComment As String
        Dim strStatus As String
        Dim udtOutBuf As New System.Text.StringBuilder
        Dim udtItems() As UNIT_ID = Nothing
        Dim intItems As Integer

        Try
            ' check comment
            If intCurrSegments <= 0 Or grdIndex.SelectedRows.Count() = 0 Then Exit Sub

            ' capture events and comments to clipboard
            ' for each select row in index
            For i = 0 To grdIndex.SelectedRows.Count() - 1

                ' segment status
                strStatus = grdIndex.SelectedRows(i).Cells(COL_COMMENTS).Value
                ' Rows with an empty comments cell add nothing, not even their unit IDs.
                If String.IsNullOrEmpty(strStatus) = False Then

                    ' separator
                    If udtOutBuf.Length > 0 Then udtOutBuf.Append(vbNewLine)

                    ' add event status
                    udtOutBuf.Append(strStatus)

                    ' parse out comment
                    intRow = grdIndex.SelectedRows(i).Tag
                    ' The ID list comes from the segment's stored comment, found through the row's
                    ' Tag, not from the grid cell text.
                    strComment = udtCurrSegments(intRow).strComment
                    ParseCommentEx(strComment, strEvent, intItems, udtItems)

                    ' for each ID in the comment
                    For j = 0 To intItems - 1

                        ' separator
                        If udtOutBuf.Length > 0 Then udtOutBuf.Append(vbNewLine)

                        ' add segment id
                        udtOutBuf.Append(vbTab & udtItems(j).intID.ToString)

                        ' add alias
                        strStatus = GetUIDDescription(intLoadedSystem, udtItems(j).intID)
                        ' strStatus is reused here for the alias and no longer holds the row
                        ' status after this point.
                        If String.IsNullOrEmpty(strStatus) = False Then
                            udtOutBuf.Append(" " & strStatus)
                        End If

                    Next

                End If

            Next

            ' copy to clipboard
            If udtOutBuf.Length > 0 Then Clipboard.SetText(udtOutBuf.ToString)

        Catch ex As Exception
            ' an error occured ... display error message
            frmError.Display(strAppTitle, "Application Error!", ex, Me.Name, "cmdTimeSearch_Click", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Collects the unit IDs from the comments of every index row into one comma-separated list in
    ''' txtUID, without duplicates and in first-seen order, then runs a unit-ID-only search. The
    ''' date and time fields are overwritten for each row, so they end up showing the last row's
    ''' time.
    ''' </summary>
    Private Sub mnuSearchAllUIDs_Click(sender As Object, e As System.EventArgs) Handles mnuSearchAllUIDs.Click

        Dim i As Integer
        Dim j As Integer
        Dim j2 As Integer
        Dim intRow As Integer
        Dim blnFound As Boolean
        Dim intID As Integer

        ' Nothing for an Integer is zero, so the UID list starts empty.
        Dim intUIDs As Integer = Nothing
        Dim strUIDs As String
        Dim strComment As String = ""
        Dim strEvent As String = ""
        Dim udtItems() As UNIT_ID = Nothing
        Dim intItems As Integer

        ' init
        Dim intAllUIDs() As Integer = Nothing

        ' check that index is loaded
        If grdIndex.Rows.Count = 0 Then Exit Sub

        ' muck around with search controls
        If blnSearchEnabled = False Then

            ' enable search controls
            blnSearchEnabled = True
            SetSearchWindow()

        End If

        ' for each row in index
        For i = 0 To grdIndex.Rows.Count - 1

            ' for this row in index
            intRow = grdIndex.Rows(i).Tag
            With udtCurrSegments(intRow)

                ' show time from selection
                txtDate.Text = Format(.dtmTime, strDateFmt)
                txtTime.Text = Format(.dtmTime, strTimeFmt)

                ' parse out comment
                ParseCommentEx(.strComment, strEvent, intItems, udtItems)

                ' for each ID in the comment
                If intItems > 0 Then
                    For j = 0 To intItems - 1

                        ' add to UID list if new
                        blnFound = False
                        intID = udtItems(j).intID
                        ' This is a linear scan of the IDs gathered so far, and an ID already
                        ' present is skipped. Comments listing 1201, 1305 and then 1201, 1400 give
                        ' 1201,1305,1400.
                        For j2 = 0 To intUIDs - 1
                            If intID = intAllUIDs(j2) Then
                                blnFound = True
                                Exit For
                            End If
                        Next
                        If Not blnFound Then
                            ' The array grows by one element per new ID, keeping its upper bound
                            ' at intUIDs - 1 once the count is incremented.
                            ReDim Preserve intAllUIDs(0 To intUIDs)
                            intAllUIDs(intUIDs) = intID
                            intUIDs = intUIDs + 1
                        End If

                    Next
                End If

                ' show the UID list
                strUIDs = ""
                ' txtUID is written only once at least one ID has been gathered, so if no comment
                ' holds an ID the box keeps its previous text.
                If intUIDs > 0 Then
                    For j = 0 To intUIDs - 1
                        If j > 0 Then strUIDs = strUIDs & ","
                        strUIDs = strUIDs & intAllUIDs(j).ToString
                    Next
                    txtUID.Text = strUIDs
                End If

            End With

        Next

        ' search UID and surround
        chkSearchTime.Checked = False
        ' Time filtering is turned off, so the search matches the gathered IDs, plus any talkgroup
        ' filter, across all times.
        chkSearchUnitID.Checked = True
        AudioSearch(False)

    End Sub

    ''' <summary>
    ''' Works like the all-rows version but is limited to the selected rows, and it asks for a
    ''' selection first. Rows are visited in SelectedRows order, so the date and time fields end up
    ''' showing the last row in that collection.
    ''' </summary>
    Private Sub mnuSearchSelectedUIDs_Click(sender As Object, e As EventArgs) Handles mnuSearchSelectedUIDs.Click

        Dim i As Integer
        Dim j As Integer
        Dim j2 As Integer
        Dim intRow As Integer
        Dim blnFound As Boolean
        Dim intID As Integer

        Dim intUIDs As Integer = Nothing
        Dim strUIDs As String
        Dim strComment As String = ""
        Dim strEvent As String = ""
        Dim udtItems() As UNIT_ID = Nothing
        Dim intItems As Integer

        ' init
        Dim intAllUIDs() As Integer = Nothing

        ' check that index is loaded
        If grdIndex.SelectedRows.Count = 0 Then
            MsgBox("Please select an audio segment.", vbOKOnly, strAppTitle)
            Exit Sub
        End If

        ' muck around with search controls
        If blnSearchEnabled = False Then

            ' enable search controls
            blnSearchEnabled = True
            SetSearchWindow()

        End If

        ' for each selected row in index
        For i = 0 To grdIndex.SelectedRows.Count - 1

            ' for this row in index
            intRow = grdIndex.SelectedRows(i).Tag
            With udtCurrSegments(intRow)

                ' show time from selection
                txtDate.Text = Format(.dtmTime, strDateFmt)
                txtTime.Text = Format(.dtmTime, strTimeFmt)

                ' parse out comment
                ParseCommentEx(.strComment, strEvent, intItems, udtItems)

                ' for each ID in the comment
                If intItems > 0 Then
                    For j = 0 To intItems - 1

                        ' add to UID list if new
                        blnFound = False
                        intID = udtItems(j).intID
                        For j2 = 0 To intUIDs - 1
                            If intID = intAllUIDs(j2) Then
                                blnFound = True
                                Exit For
                            End If
                        Next
                        If Not blnFound Then
                            ReDim Preserve intAllUIDs(0 To intUIDs)
                            intAllUIDs(intUIDs) = intID
                            intUIDs = intUIDs + 1
                        End If

                    Next
                End If

                ' show the UID list
                strUIDs = ""
                If intUIDs > 0 Then
                    For j = 0 To intUIDs - 1
                        If j > 0 Then strUIDs = strUIDs & ","
                        strUIDs = strUIDs & intAllUIDs(j).ToString
                    Next
                    txtUID.Text = strUIDs
                End If

            End With

        Next

        ' search UID and surround
        chkSearchTime.Checked = False
        chkSearchUnitID.Checked = True
        AudioSearch(False)

    End Sub

    ''' <summary>
    ''' Runs a full search with cursor handling and status messages; only a refresh passes True.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        AudioSearch(False)
    End Sub

    ''' <summary>
    ''' Rebuilds udtSearchItems from every file in udtFiles. With blnRefresh False it claims the
    ''' working state through SetWorking and exits if that fails. With True it does nothing when
    ''' there are no earlier results, and it leaves cursor and status alone. Every exit goes through
    ''' Cleanup, which restores blnIndexChanged to its value on entry.
    ''' </summary>
    Private Sub AudioSearch(ByVal blnRefresh As Boolean)

        Dim i As Integer
        Dim intIndexItems As Integer
        Dim udtIndexItems() As SEGMENT = Nothing
        Dim intIndexItem As Integer
        Dim dtmTimeStamp As DateTime
        Dim dblLength As Double
        Dim blnPlayed As Boolean

        Dim j As Integer
        Dim intTG As Integer
        Dim intDashPos As Integer
        Dim blnFound As Boolean
        Dim blnSegmentFound As Boolean
        Dim blnUnitFound As Boolean
        Dim blnIndexState As Boolean
        Dim dtmSelection As DateTime
        Dim dtmSearchBeg As DateTime
        Dim dtmSearchEnd As DateTime
        Dim dtmIndexBeg As DateTime
        Dim dtmIndexEnd As DateTime
        Dim blnTimeWindowCheck As Boolean
        Dim blnUnitIDCheck As Boolean

        Dim strTimeSearch As String
        Dim strUnitIDSearch As String
        Dim strTGFilter As String

        Dim intUnitIDFilters() As Integer = Nothing
        Dim intUnitFilters As Integer
        Dim strEvent As String = ""
        Dim intItems As Integer
        Dim udtItems() As UNIT_ID = Nothing

        Dim intTGFilters As Integer
        Dim intTG_Low As Integer
        Dim intTG_High As Integer
        Dim intTGFilterIDs() As Integer = Nothing
        Dim intTGFilterCount As Integer = 0

        Dim strAllUnitIDs() As String = Nothing
        Dim intFileSystem As Integer
        Dim intFileID As Integer
        Dim intFileChannel As Integer
        Dim intFileSquelch As Integer
        Dim blnCRCCheck As Boolean

        Dim strPath As String

        Dim intLength As Integer

        ' check refresh
        If blnRefresh = True Then

            ' refresh
            If intSearchItems = 0 Then Exit Sub

        Else

            ' new schedule
            ' unattend and change cursor to hourglass
            If Not SetWorking(True) Then Exit Sub

            ' muck around with search controls
            If blnSearchEnabled = False Then
                blnSearchEnabled = True
                SetSearchWindow()
            End If

        End If

        ' init
        blnIndexState = blnIndexChanged
        ' The check box states are read once, so the whole search runs with the same filters.
        blnTimeWindowCheck = chkSearchTime.Checked
        blnUnitIDCheck = chkSearchUnitID.Checked

        ' check
        If blnTimeWindowCheck = False And blnUnitIDCheck = False Then
            ' On a refresh with both checks off, the old results are simply cleared. On a new
            ' search the user is told instead and the grid is left as it is.
            If blnRefresh Then
                grdSearch.Rows.Clear()
                GoTo Cleanup
            Else
                MsgBox("Please select Time and/or Unit ID search.", vbOKOnly, strAppTitle)
                GoTo Cleanup
            End If
        End If

        Try

            If blnTimeWindowCheck Then

                ' check date
                strTimeSearch = txtDate.Text & " " & txtTime.Text
                If IsDate(strTimeSearch) = False Then
                    MsgBox("Invalid Date: " & strTimeSearch & vbNewLine & vbNewLine & _
                        "Enter date and time or click 'Use Current'.", vbOKOnly, strAppTitle)
                    GoTo Cleanup
                End If
                ' IsDate has just accepted this text, so the implicit String-to-Date conversion
                ' here is expected to succeed.
                dtmSelection = strTimeSearch

                ' check window size
                With txtWindowBeg
                    intLength = StringToSeconds(.Text)
                End With
                If intLength < 0 Then
                    MsgBox("Invalid Time Window Start: " & txtWindowBeg.Text & vbNewLine & vbNewLine & _
                        "Enter date and time or click 'Use Current'.", vbOKOnly, strAppTitle)
                    GoTo Cleanup
                End If
                ' The window runs from the selection minus the start length to the selection plus
                ' the end length. With a selection of 12:00:00 and 30 seconds on each side, it
                ' covers 11:59:30 to 12:00:30.
                dtmSearchBeg = DateAdd(DateInterval.Second, -intLength, dtmSelection)
                With txtWindowEnd
                    intLength = StringToSeconds(.Text)
                End With
                If intLength < 0 Then
                    MsgBox("Invalid Time Window End: " & txtWindowEnd.Text & vbNewLine & vbNewLine & _
                        "Enter date and time or click 'Use Current'.", vbOKOnly, strAppTitle)
                    GoTo Cleanup
                End If
                dtmSearchEnd = DateAdd(DateInterval.Second, intLength, dtmSelection)

            End If

            If blnUnitIDCheck Then

                ' check unit ID
                strUnitIDSearch = Trim(txtUID.Text)
                ' Every comma-separated entry must be numeric, and one bad entry stops the search.
                ' The count lands in intTGFilters and the parts in strAllUnitIDs, and both are
                ' reassigned below for the talkgroup list.
                intTGFilters = ParseLine(strUnitIDSearch, strAllUnitIDs, ",", False, False)
                For i = 0 To intTGFilters - 1
                    If IsNumeric(strAllUnitIDs(i)) Then
                        ReDim Preserve intUnitIDFilters(0 To intUnitFilters)
                        intUnitIDFilters(intUnitFilters) = Val(strAllUnitIDs(i))
                        intUnitFilters = intUnitFilters + 1
                    Else
                        MsgBox("Invalid Unit ID: " & strAllUnitIDs(i) & vbNewLine & vbNewLine & _
                            "Enter UID or click 'Use Current'.", vbOKOnly, strAppTitle)
                        GoTo Cleanup
                    End If
                Next

            End If

            ' parse talkgroup input to array
            ' ranges are entered as eg 1100-1115,1230-1250
            strTGFilter = txtTGFilter.Text
            ' The talkgroup filter is parsed whatever the check boxes say. A filter with no
            ' entries means every file passes.
            intTGFilters = ParseLine(strTGFilter, strAllUnitIDs, ",", False, False)

            ' redisplay input as processed
            txtTGFilter.Text = strTGFilter

            ' for each input
            If intTGFilters > 0 Then

                ' for each input
                For j = 0 To intTGFilters - 1

                    ' validate talkgroup input
                    ' 1950
                    ' 1100-1115
                    ' get index of possible dash
                    intDashPos = InStr(strAllUnitIDs(j), "-")

                    ' got dash
                    If intDashPos > 0 Then

                        ' 1100-1115
                        ' get talkgroups for range
                        intTG_Low = Val(Strings.Left(strAllUnitIDs(j), intDashPos - 1))
                        intTG_High = Val(Mid(strAllUnitIDs(j), intDashPos + 1))

                        ' check that valid range
                        If intTG_Low = 0 And intTG_High = 0 Or intTG_Low > intTG_High Then
                            MsgBox("Invalid talkgroup filter range: " & strAllUnitIDs(j) & vbNewLine & vbNewLine & _
                                "Range Example: 1000-2000", vbOKOnly, strAppTitle)
                            GoTo Cleanup
                        End If

                        ' expand range to TG array
                        ' 1100,1101,1102,1103,1104 ... 1115
                        For intTG = intTG_Low To intTG_High
                            ReDim Preserve intTGFilterIDs(0 To intTGFilterCount)
                            intTGFilterIDs(intTGFilterCount) = intTG
                            intTGFilterCount = intTGFilterCount + 1
                        Next

                    Else

                        ' single talkgroup into array
                        intTG = Val(strAllUnitIDs(j))
                        If intTG = 0 Then
                            MsgBox("Invalid talkgroup filter: " & strAllUnitIDs(j) & vbNewLine & vbNewLine & _
                                "Examples: '1265' '1601,1615' '1000-2000'", vbOKOnly, strAppTitle)
                            GoTo Cleanup
                        End If
                        ReDim Preserve intTGFilterIDs(0 To intTGFilterCount)
                        intTGFilterIDs(intTGFilterCount) = intTG
                        intTGFilterCount = intTGFilterCount + 1

                    End If

                Next

            End If

            ' init
            intSearchIndex = 0
            intSearchItems = 0
            Erase udtSearchItems
            grdSearch.Rows.Clear()

            ' for each file in files
            For i = 0 To intFiles - 1

                ' status
                PlayStatus("Searching " & (i + 1).ToString & " of " & intFiles.ToString & " ...")

                ' get path and filename for associated archive
                strPath = strPlayBackPath & udtFiles(i).strBaseName & ".idx"
                blnCRCCheck = False
                If intTGFilterCount > 0 Then

                    ' init
                    blnFound = False

                    ' parse out archive ID and check against talkgroup filters
                    ParseFile(strPath, intFileSystem, intFileChannel, intFileID, intFileSquelch, dtmTimeStamp)
                    For j = 0 To intTGFilterCount - 1
                        If intFileID = intTGFilterIDs(j) Then
                            blnFound = True
                            Exit For
                        End If
                    Next

                Else

                    ' no talkgroup filter
                    blnFound = True

                End If

                ' check
                If blnFound Then

                    ' get index items for this file
                    intIndexItems = LoadIndex(strPath, udtIndexItems, True)
                    For intIndexItem = 0 To intIndexItems - 1

                        ' search
                        dtmTimeStamp = udtIndexItems(intIndexItem).dtmTime
                        dblLength = Val(udtIndexItems(intIndexItem).strLength)
                        blnPlayed = udtIndexItems(intIndexItem).blnPlayed
                        If blnTimeWindowCheck Then
                            blnSegmentFound = False
                            dtmIndexBeg = dtmTimeStamp
                            dtmIndexEnd = DateAdd(DateInterval.Second, dblLength, dtmIndexBeg)

                            ' segment could be:
                            ' starting inside time window
                            ' ending inside time window
                            ' starting before and ending after window
                            If (dtmSearchBeg <= dtmIndexBeg And dtmIndexBeg <= dtmSearchEnd) Or _
                                (dtmSearchBeg <= dtmIndexEnd And dtmIndexEnd <= dtmSearchEnd) Or _
                                (dtmIndexBeg < dtmSearchBeg And dtmSearchEnd < dtmIndexEnd) Then
                                ' The three tests cover a start inside the window, an end inside
                                ' the window, and a segment spanning the whole window. For the
                                ' window 11:59:30 to 12:00:30, a segment starting 11:59:20 and
                                ' lasting 15 seconds ends at 11:59:35 and matches by its end.
                                blnSegmentFound = True
                            End If
                        Else

                            ' no time filter
                            blnSegmentFound = True

                        End If
                        If blnUnitIDCheck Then

                            ' check units
                            blnUnitFound = False
                            ParseCommentEx(udtIndexItems(intIndexItem).strComment, strEvent, intItems, udtItems)
                            ' With no unit IDs entered, the intUnitFilters guard is false for
                            ' every ID, so a unit ID search with an empty list keeps no segments.
                            For j = 0 To intItems - 1
                                ' A filter matches one of the segment's own unit IDs.
                                If intUnitFilters > 0 AndAlso Array.IndexOf(intUnitIDFilters, CInt(udtItems(j).intID)) >= 0 Then
                                    blnUnitFound = True
                                    Exit For
                                End If
                            Next

                        Else
                            ' no unit check
                            blnUnitFound = True
                        End If

                        ' check
                        If blnSegmentFound = True And blnUnitFound = True Then

                            ' found
                            ReDim Preserve udtSearchItems(0 To intSearchItems)
                            With udtSearchItems(intSearchItems)
                                .intSystem = udtFiles(i).intSystem
                                .intChannel = udtFiles(i).intChannel
                                .intID = udtFiles(i).intID
                                ' The file and segment indexes let a result be traced back to
                                ' udtFiles and to that file's index list.
                                .intFileIndex = i
                                .intSegmentIndex = intIndexItem
                                .dtmTimeStamp = dtmTimeStamp
                                .dblLength = dblLength
                                .blnPlayed = blnPlayed
                                ' The description is looked up only for a known channel (zero or
                                ' above). Otherwise it stays empty.
                                If .intChannel >= 0 Then
                                    .strDescription = udtSystems(.intSystem).udtChannels(.intChannel).strDescription
                                End If
                                intSearchItems = intSearchItems + 1
                            End With

                        End If

                    Next

                End If

            Next

            ' display results
            If intSearchItems > 0 Then

                ' mark results already played in the loaded file
                For i = 0 To intSearchItems - 1
                    ' Only results from the loaded file are compared here. A played flag set in
                    ' udtCurrSegments is copied onto the result, and a flag is never cleared.
                    If intLoadedFile = udtSearchItems(i).intFileIndex Then
                        If udtCurrSegments(udtSearchItems(i).intSegmentIndex).blnPlayed = True Then
                            udtSearchItems(i).blnPlayed = True
                        End If
                    End If
                Next

                ' sort search results
                SortSearch(intSearchItems, udtSearchItems)

                ' display
                DisplaySearchItems()

            End If

        Catch ex As Exception

            ' an error occured ... display error message
            frmError.Display(strAppTitle, "Search Error!", ex, Me.Name, "AudioSearch", Nothing)

        End Try

' Reached both after success and after every validation failure. Only the non-refresh path resets
' the status and working state, matching where SetWorking(True) was called.
Cleanup:

        ' restore index state
        blnIndexChanged = blnIndexState

        ' check refresh
        If blnRefresh = False Then

            ' remove status
            PlayStatus("")

            ' set focus back to index grid and change cursor to default
            SetWorking(False)

        End If

    End Sub

    ''' <summary>
    ''' Fills grdSearch from udtSearchItems in their current order, one tab-separated line per item:
    ''' system name, formatted ID, time stamp, length and description. A negative system index shows
    ''' 'All Systems' and 'All' instead of looking up udtSystems.
    ''' </summary>
    Private Sub DisplaySearchItems()

        Dim i As Integer
        Dim blnPlayed As Boolean
        Dim intRow As Integer
        Dim strPage As String = "DisplaySearchItems"
        Dim strLine As String
        Dim ex As Exception

        Try

            ' clear search grid
            grdSearch.Rows.Clear()

            ' for each search result
            For i = 0 To intSearchItems - 1
                With udtSearchItems(i)
                    blnPlayed = .blnPlayed
                    If .intSystem < 0 Then
                        strLine = "All Systems" & vbTab & "All"
                    Else
                        strLine = udtSystems(.intSystem).strSystemName & vbTab & _
                            FormatID(udtSystems(.intSystem).intSystemType, .intID)
                    End If
                    ' The length is written with three decimals, so 2.5 seconds shows as 2.500.
                    strLine = strLine & vbTab & _
                        Format(.dtmTimeStamp, strLogTimeFmt) & vbTab & _
                        Format(.dblLength, "0.000") & vbTab & _
                       .strDescription

                    ' add row
                    intRow = GridAddRow(grdSearch, strLine)

                    ' Played results have their third cell, which holds the time stamp, drawn in
                    ' yellow.
                    If blnPlayed = True Then grdSearch.Rows(intRow).Cells(2).Style.ForeColor = Color.Yellow
                    ' Each row's Tag holds the row index GridAddRow returned when the row was
                    ' added.
                    grdSearch.Rows(intRow).Tag = intRow
                End With
            Next

        Catch ex

            ' an error occured ... display error message
            frmError.Display(strAppTitle, "Search Display Error!", ex, Me.Name, strPage, Nothing)

        End Try

    End Sub

    Private Sub chkSearchTime_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSearchTime.CheckedChanged
        ' The time inputs are usable only while time search is checked. The menu handlers set this
        ' check box, which fires this handler whenever the value changes.
        fraTime.Enabled = chkSearchTime.Checked
    End Sub

    Private Sub chkSearchUnitID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSearchUnitID.CheckedChanged
        ' The unit ID inputs follow the Unit ID check box in the same way.
        fraUnitID.Enabled = chkSearchUnitID.Checked
    End Sub

    Private Sub mnuExit_Click(sender As System.Object, e As System.EventArgs) Handles mnuExit.Click
        Me.Close()


    End Sub

    Private Sub grdSearch_Resize(sender As Object, e As EventArgs) Handles grdSearch.Resize
        ' The last column is refit to the grid's new width on every resize.
        FitLastColumn(grdSearch)

    End Sub

    Private Sub mnuCopyIndex_Click(sender As Object, e As EventArgs) Handles mnuCopyIndex.Click
        CopyGrid(grdIndex, "")
    End Sub

    Private Sub mnuCopySearch_Click(sender As Object, e As EventArgs) Handles mnuCopySearch.Click
        CopyGrid(grdSearch, "")
    End Sub

    Private Sub mnuCopyWavFiles_Click(sender As Object, e As EventArgs) Handles mnuCopyWavFiles.Click
        CopyGrid(grdWavFiles, "")
    End Sub

End Class
