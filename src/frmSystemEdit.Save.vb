' Copies what the user edited on the system form into the working record udtEditSys and then into
' udtSystems(intEditSystem) through CopySystem, and keeps the form in step while the user edits.
' SaveSystem reads the check boxes, combo boxes and text boxes, then the channel, radio ID and
' site frequency grids. For fields no grid shows (hits, sites, scan list, object ID, talkgroups),
' it carries values over from the matching old records, and it refreshes this system's rows in the
' main ID list. Most event handlers only call SetModified, which raises both the form flag and the
' record flag. The channel grid handlers share udtChanSelect and the blnInCellChange guard to
' reformat typed values and show the selection's shared state. The lockout and radio ID handlers
' remove entries from the record or from the grid.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSystemEdit
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Returns True only after every step has run and the result has been copied to udtSystems. A
    ''' False from ReadChannels ends the save early, after only the Uniden III conventional setting
    ''' has been written to udtEditSys.
    ''' </summary>
    Private Function SaveSystem() As Boolean
        Dim udtSys As SYSTEM_STRUCT
        Dim lngID As UInteger
        Dim intSquelch As Integer
        Dim intIndex As Integer
        Dim intHits As Integer
        Dim intColor As Integer
        Dim frq As UInteger
        Dim intThisRecord As Integer
        Dim intExistRecord As Integer
        Dim udtUIDs() As UNIT_ID
        Dim intUIDCount As Integer
        Dim strName As String
        Dim blnOK As Boolean
        Dim intSiteNum As Integer
        Dim strID As String
        Dim intRecordMode As Integer
        Dim intLogMode As Integer
        Dim intMinLogTime As Integer
        Dim cbi As ListItem
        Dim i, j, intListCount As Integer
        Dim chan As CHANNEL
        Dim dblFrequency As Double
        Dim THIS_SITE As SITE
        Dim intSysType As Integer
        Dim enm As IEnumerator
        Dim row As DataGridViewRow
        Dim rw As DataGridViewRow
        Dim bln As Boolean

		' save system settings from the form to the edit system
		SaveSystem = False
		
        ' This applies to the UNIDEN_III class only. Checking the box forces the type to SYS_CONV,
        ' while unchecking it leaves the stored type as it was. The form-level intSystemType is
        ' then synced, because the ID and frequency formatting below depends on it.
        If intRadioClass = UNIDEN_III Then
            udtEditSys.blnConventional = GetCheckedState(chkConventional)
            If udtEditSys.blnConventional = True Then udtEditSys.intSystemType = SYS_CONV
            intSystemType = udtEditSys.intSystemType
        End If
		
		' read channels from the channel grid
		If ReadChannels = False Then Exit Function
		
        ' scanner conrol group
        udtEditSys.blnSelected = GetCheckedState(chkDisplay)

        cbi = cboAlerts.SelectedItem
        ' An item must be selected. The ListItem's Data holds the stored alert value, not the text
        ' shown.
        udtEditSys.intAlerts = cbi.Data

        udtEditSys.blnAutoLockout = GetCheckedState(Me.chkAutoLockout)

        ' get timeout reset
        udtEditSys.intTimeout = CInt(Val(txtTimeout.Text))
        ' Val reads only the leading number, so blank or "abc" gives 0, and "12.7" becomes 13
        ' after CInt. Negative values are raised to 0.
        If udtEditSys.intTimeout < 0 Then udtEditSys.intTimeout = 0

        udtEditSys.blnTimeLockout = GetCheckedState(Me.chkTimeLockout)

        udtEditSys.blnScannerLockout = GetCheckedState(Me.chkScannerLockout)

        udtEditSys.blnStatusBit = GetCheckedState(Me.chkStatusBit)

        'trunked
        udtEditSys.blnSkipIdentified = GetCheckedState(Me.chkSkipIdentified)
        udtEditSys.blnSkipEncrypted = GetCheckedState(Me.chkSkipEncrypted)
        'conventional
        udtEditSys.blnTrackSquelch = GetCheckedState(Me.chkTrackSquelch)
        udtEditSys.blnSeparateAudio = GetCheckedState(Me.chkSeparateAudio)
        udtEditSys.blnIDLimits = GetCheckedState(Me.chkIDLimits)

        cbi = cboRecordMode.SelectedItem
        udtEditSys.intRecordMode = cbi.Data

        udtEditSys.blnSingleAudio = GetCheckedState(Me.chkSingleAudio)

        udtEditSys.strLogFile = Trim(Me.txtLogFile.Text)

        cbi = cboLogMode.SelectedItem
        udtEditSys.intLogMode = cbi.Data

        intMinLogTime = CInt(Val(Me.txtMinLogTime.Text))
        ' An out-of-range entry falls back to LOG_TIME_MIN, even when it was above LOG_TIME_MAX,
        ' rather than being clamped to the nearer bound.
        If intMinLogTime < LOG_TIME_MIN Or intMinLogTime > LOG_TIME_MAX Then
            udtEditSys.intMinLogTime = LOG_TIME_MIN
        Else
            udtEditSys.intMinLogTime = intMinLogTime
        End If

        'get limit mode
        udtEditSys.intLimitMode = 1
        ' Limit mode defaults to 1 and drops to 0 as soon as one limit is both enabled and not an
        ' exclude. For example, an enabled exclude plus a disabled include leaves it at 1.
        For intThisRecord = 0 To udtEditSys.intIDLimits - 1
            If udtEditSys.udtIDLimits(intThisRecord).blnExclude = False And udtEditSys.udtIDLimits(intThisRecord).blnEnabled Then
                udtEditSys.intLimitMode = 0
                Exit For
            End If
        Next intThisRecord

        ' copy channels back from edit copy
        For intThisRecord = 0 To intChannels - 1
            ' The grid copy lacks hits, sites, scan list and object ID, so each working channel
            ' takes them from its old record. A channel that is new in the grid keeps whatever
            ' those fields already held.
            lngID = udtChannels(intThisRecord).intID
            intSquelch = udtChannels(intThisRecord).intSquelchCode
            For intExistRecord = 0 To udtEditSys.intChannels - 1
                ' A match needs both ID and squelch code, so the same ID with a different squelch
                ' counts as a different channel. The first match wins.
                If lngID = udtEditSys.udtChannels(intExistRecord).intID And intSquelch = udtEditSys.udtChannels(intExistRecord).intSquelchCode Then
                    udtChannels(intThisRecord).intHits = udtEditSys.udtChannels(intExistRecord).intHits
                    udtChannels(intThisRecord).intSites = udtEditSys.udtChannels(intExistRecord).intSites
                    udtChannels(intThisRecord).intScanList = udtEditSys.udtChannels(intExistRecord).intScanList
                    udtChannels(intThisRecord).intObjectID = udtEditSys.udtChannels(intExistRecord).intObjectID
                    Exit For
                End If
            Next intExistRecord
        Next intThisRecord

        ' copy changes from the edit copy
        udtEditSys.intChannels = intChannels
        ' With no channels the array becomes Nothing, and the loops bounded by intChannels then
        ' never index it.
        If intChannels = 0 Then
            udtEditSys.udtChannels = Nothing
        Else
            ' The array is sized exactly to the count and filled element by element from the
            ' working copy before sorting.
            ReDim udtEditSys.udtChannels(intChannels - 1)
            For i = 0 To udtEditSys.intChannels - 1
                udtEditSys.udtChannels(i) = udtChannels(i)
            Next i
            SortChannels(udtEditSys.intChannels, udtEditSys.udtChannels)
        End If
        ' The record is flagged as modified on every save, whether or not anything changed.
        udtEditSys.blnModified = True

        ' Refreshes the main ID list for this system only; the row Tag holds the system index. Rows
        ' with no matching channel keep their old text.
        For Each row In frmIDs.grdIDs.Rows
            ' ParseSystemIndex fills intSysType (here a system index, not a type), lngID and
            ' intSquelch from the row's Tag.
            ParseSystemIndex(row.Tag, intSysType, lngID, intSquelch)
            If intSysType = intEditSystem Then ' the edit system
                intIndex = -1
                    ' Channels are matched on ID plus squelch, as in the merge above. Hits and
                    ' color come from the saved record, not from the grid.
                    For intThisRecord = 0 To udtEditSys.intChannels - 1
                        If udtEditSys.udtChannels(intThisRecord).intID = lngID And udtEditSys.udtChannels(intThisRecord).intSquelchCode = intSquelch Then
                            intIndex = intThisRecord
                            intHits = udtEditSys.udtChannels(intThisRecord).intHits
                            intColor = udtEditSys.udtChannels(intThisRecord).intColor
                            Exit For
                        End If
                    Next intThisRecord

                If intIndex >= 0 Then
                    ' change the channel description
                    row.Cells(LIST_DESC).Value = udtEditSys.udtChannels(intIndex).strDescription

                    ' fix the IDs per hour
                    row.Cells(LIST_HITS).Value = CStr(intHits)
                    ' The stored integer color is turned back into a Color for the description
                    ' cell.
                    row.Cells(LIST_DESC).Style.ForeColor = IntToColor(intColor)

                End If
            End If
        Next
        ' get radio ID table
        With grdUIDs
            intUIDCount = .Rows.Count

            ' When the grid is empty this creates a zero-length array, and the loops below do
            ' nothing.
            ReDim udtUIDs(intUIDCount - 1)

            For i = 0 To intUIDCount - 1
                ' A blank or non-numeric ID cell reads as 0, and descriptions are trimmed.
                udtUIDs(i).intID = CUInt(Val(.Rows(i).Cells(0).Value))
                udtUIDs(i).strDescription = Trim(.Rows(i).Cells(1).Value)
            Next i
        End With

        ' get list of talkgroups for each UID
        For intThisRecord = 0 To intUIDCount - 1
            ' Talkgroup lists are not shown in the grid, so each UID looks up its list by ID in
            ' the old table. A UID that is new in the grid is left with its default count and
            ' list.
            For intExistRecord = 0 To udtEditSys.intUIDs - 1
                ' find this UID in the existing table
                If udtUIDs(intThisRecord).intID = udtEditSys.udtUIDs(intExistRecord).intID Then
                    udtUIDs(intThisRecord).intTGCount = udtEditSys.udtUIDs(intExistRecord).intTGCount
                    If udtUIDs(intThisRecord).intTGCount > 0 Then
                        ' ReDim builds a new array and copies it element by element, so the new
                        ' UID record does not share the old record's array.
                        ReDim udtUIDs(intThisRecord).intTalkGroups(udtUIDs(intThisRecord).intTGCount - 1)
                        For j = 0 To udtUIDs(intThisRecord).intTGCount - 1
                            udtUIDs(intThisRecord).intTalkGroups(j) = udtEditSys.udtUIDs(intExistRecord).intTalkGroups(j)
                        Next j
                    Else
                        ' A zero count stores Nothing rather than an empty array.
                        udtUIDs(intThisRecord).intTalkGroups = Nothing
                    End If
                    Exit For
                End If
            Next intExistRecord
        Next intThisRecord

        ' copy changes from the copy to the edit system
        If intUIDCount > 0 Then
            ' The old UID table is replaced outright, so radio IDs deleted from the grid disappear
            ' here.
            udtEditSys.intUIDs = intUIDCount
            ReDim udtEditSys.udtUIDs(intUIDCount - 1)
            For i = 0 To intUIDCount - 1
                udtEditSys.udtUIDs(i) = udtUIDs(i)
            Next

            ' sort to ascending order
            SortUIDs(udtEditSys.intUIDs, udtEditSys.udtUIDs)
        Else
            ' With no rows left, for example after delete-all, the table is emptied and set to
            ' Nothing.
            udtEditSys.intUIDs = 0
            udtEditSys.udtUIDs = Nothing
        End If

        ' clear frequencies from edited system
        For i = 0 To udtEditSys.intSites - 1
            ' Every site's frequency list is emptied before the rebuild, so frequencies removed
            ' from the grid are dropped while the sites themselves remain.
            udtEditSys.udtSites(i).intFrequencies = 0
            udtEditSys.udtSites(i).udtFrequencies = Nothing
        Next i

        ' get site frequencies from the grid
        For intThisRecord = 0 To grdFrequencies.Rows.Count - 1
            ' get site name and frequency
            strName = CStr(grdFrequencies.Rows(intThisRecord).Cells(0).Value)
            ' The MHz text is scaled by MHZ and rounded to an unsigned integer by CUInt.
            frq = CUInt(CDbl(grdFrequencies.Rows(intThisRecord).Cells(1).Value) * MHZ)
            ' find the site name
            For intSiteNum = 0 To udtEditSys.intSites - 1
                ' A row is matched to sites by exact name. A name that matches no site is
                ' discarded, and every site with that name receives the frequency.
                With udtEditSys.udtSites(intSiteNum)
                    If strName = .strName Then
                        ' write to edit system
                        ReDim Preserve .udtFrequencies(.intFrequencies)
                        .udtFrequencies(.intFrequencies).intFrequency = frq
                        .intFrequencies += 1
                    End If
                End With
            Next intSiteNum
        Next intThisRecord

        ' copy changes to to system table
        CopySystem(udtEditSys, udtSystems(intEditSystem))

        ' Only the form flag is cleared. udtEditSys.blnModified stays True after the copy.
        SaveSystem = True
        blnModified = False
	End Function
	
    ''' <summary>
    ''' TextChanged also fires when code sets the text, so loading values into the box marks the
    ''' form modified as well.
    ''' </summary>
    Private Sub txtLogFile_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLogFile.TextChanged
            SetModified()
	End Sub
	
	Private Sub txtMinLogTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinLogTime.TextChanged
            SetModified()
	End Sub
	
	''' <summary>
	''' Array.Sort with LimitCompare reorders udtEditSys.udtIDLimits in place. Each list item stores
	''' its index into the sorted array, which keeps list rows and records aligned.
	''' </summary>
	Private Sub DisplayIDLimits()
        Dim i, j, intID As Integer
        Dim strLimit As String
        Dim limc As New LimitCompare

        ' display ID limits
        lstIDLimits.Items.Clear()
        ' sort the limit list before displaying
        If udtEditSys.intIDLimits > 1 Then Array.Sort(udtEditSys.udtIDLimits, limc)

        For i = 0 To udtEditSys.intIDLimits - 1
            With udtEditSys.udtIDLimits(i)
                ' Text looks like "- lo to hi name" for an exclude or "+ lo to hi name" for an
                ' include, with both bounds formatted for the current system type.
                strLimit = IIf(.blnExclude = True, "- ", "+ ") & FormatID(intSystemType, .intLo) & " to " & FormatID(intSystemType, .intHi) & " " & .strName
                ' Items.Add returns the new row's index, which is used to tick the row to match
                ' blnEnabled.
                intID = lstIDLimits.Items.Add(New ListItem(strLimit, i))
                lstIDLimits.SetItemChecked(intID, .blnEnabled)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sets both the form-level flag and the record flag. SaveSystem later clears only the form
    ''' flag.
    ''' </summary>
    Private Sub SetModified()
        blnModified = True
        udtEditSys.blnModified = True
	End Sub

    Private Sub txtTimeout_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTimeout.TextChanged
        SetModified()
	End Sub
	
    ''' <summary>
    ''' The chosen color goes into the description cells of the selected rows and the swatch label.
    ''' A cancelled picker changes nothing.
    ''' </summary>
    Private Sub cmdIDColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdIDColor.Click
        Dim i As Integer
        Dim blnOK As Boolean
        Dim clrID As Color

        ' change selected ID color
        If udtChanSelect.intRowLo < 0 Then Exit Sub  ' nothing to change

        ' use standard color picker
        clrID = ColorPicker(lblIDColor.BackColor, blnOK)

        If blnOK = False Then Exit Sub

        lblIDColor.BackColor = clrID

        With grdChannels
            For i = 0 To udtChanSelect.intSelectCount - 1
                .Rows(udtChanSelect.intSelectedRows(i)).Cells(CS_DESCRIPTION).Style.ForeColor = clrID
            Next i
        End With
        SetModified()
	End Sub
	
    ''' <summary>
    ''' Re-entry guard for grdChannels_CellValueChanged. It is set while that handler rewrites a
    ''' cell, so the nested event returns at once.
    ''' </summary>
    Private blnInCellChange As Boolean

    Private Sub grdChannels_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdChannels.CellValueChanged
        Dim intRow, intCol As Integer
        Dim frq As UInteger
        Dim dblFrequency As Double
        Dim strID As String
        Dim intSquelch As Integer

        ' Writing a cell value below raises CellValueChanged again. The blnInCellChange flag makes those nested
        ' calls return at once, and blnLoadingIDs skips the handler while the grid is filled.
        If blnLoadingIDs = True Or blnInCellChange = True Then Exit Sub
        intRow = e.RowIndex
        intCol = e.ColumnIndex
        If intRow < 0 Or intCol < 0 Then Exit Sub

        blnInCellChange = True

        SetModified()

        ' For system types 0 to 2, column 0 holds a frequency in MHz. Otherwise it holds an ID.
        ' The text is parsed and rewritten in the standard format. A row the grid still marks new
        ' reads as empty here, so its typed text is kept and converted when the system is saved.
        If intCol = CS_ID And Not grdChannels.Rows(intRow).IsNewRow Then ' a new frequency
            ' Frequencies are parsed with Val and scaled by MHZ, then rewritten by
            ' FormatFrequency. IDs go through ConvertID and FormatID. Both round trips normalise
            ' whatever the user typed.
            If intSystemType <= SYS_CUSTOM Then
                ' convert value to string
                dblFrequency = Val(grdChannels.Rows(intRow).Cells(intCol).Value)
                frq = CUInt(dblFrequency * MHZ)
                grdChannels.Rows(intRow).Cells(intCol).Value = FormatFrequency(frq, True)
            Else
                ' convert ID to string
                strID = grdChannels.Rows(intRow).Cells(intCol).Value
                frq = ConvertID(intSystemType, strID)
                grdChannels.Rows(intRow).Cells(intCol).Value = FormatID(intSystemType, frq)
            End If

        ElseIf intCol = CS_SQUELCH Then ' a new squelch code

            ' get squelch as a function output
            With grdChannels.Rows(intRow).Cells(intCol)
                ' The squelch text is turned into a code and back to text, so every accepted entry
                ' shows in one standard form. frq only holds the code for CodeToSquelch.
                intSquelch = SquelchToCode(.Value)

                ' change string to correct value
                frq = intSquelch
                grdChannels.Rows(intRow).Cells(intCol).Value = CodeToSquelch(frq)
            End With
        End If

        ' set identified color if unassigned
        If grdChannels.Rows(intRow).Cells(CS_DESCRIPTION).Style.ForeColor.ToArgb = 0 Then
            ' A cell style with no color set reports Color.Empty, whose ARGB is 0. Such rows get
            ' ForegroundColor, and the label follows.
            lblIDColor.ForeColor = ForegroundColor
            grdChannels.Rows(intRow).Cells(CS_DESCRIPTION).Style.ForeColor = ForegroundColor
        End If

        ' DoEvents runs while blnInCellChange is still True, so cell changes processed during it are ignored.
        Call DoEvents()

        blnInCellChange = False
    End Sub
	
    Private Sub grdChannels_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdChannels.SelectionChanged
        ' select made
        Dim i, intID, intColor As Integer
        Dim mixed As Boolean
        Dim intIdentified, intPriority As Integer
        Dim intChannelID As UInteger
        Dim intChanRef As Integer
        Dim intSiteCode As Integer
        Dim intSiteValue As Integer
        Dim intSite As Integer
        Try

            ' display the site list for the selected channel
            lstSites.Items.Clear()

            ' GetGridSelection fills udtChanSelect and returns the number of rows selected. With
            ' none selected, Delete is disabled and the info text and check boxes keep their
            ' previous state.
            If GetGridSelection(grdChannels, udtChanSelect) = 0 Then
                cmdDelete.Enabled = False
                Exit Sub
            Else
                cmdDelete.Enabled = True
            End If

            lblInfo.Text = ""

            ' set flag for mixed colors
            mixed = False

            ' set flags for multiple settings
            intIdentified = grdChannels.Rows(udtChanSelect.intSelectedRows(0)).Cells(CS_IDENTIFY).Value
            ' Identify and priority cells are read as 0 or 1 for the first selected row, and later
            ' rows are compared against it.
            intPriority = grdChannels.Rows(udtChanSelect.intSelectedRows(0)).Cells(CS_PRIORITY).Value
            intColor = grdChannels.Rows(udtChanSelect.intSelectedRows(0)).Cells(CS_DESCRIPTION).Style.ForeColor.ToArgb

            ' A difference from the first row sets the value to 2, which is
            ' CheckState.Indeterminate, to show mixed settings. A color mismatch ends the loop.
            For i = 1 To udtChanSelect.intSelectCount - 1
                ' set mixed identified
                If intIdentified <> grdChannels.Rows(udtChanSelect.intSelectedRows(i)).Cells(CS_IDENTIFY).Value Then
                    intIdentified = 2
                End If
                ' set mixed priority
                If intPriority <> grdChannels.Rows(udtChanSelect.intSelectedRows(i)).Cells(CS_PRIORITY).Value Then
                    intPriority = 2
                End If

                ' check color
                If intColor <> ColorToInt(grdChannels.Rows(udtChanSelect.intSelectedRows(i)).Cells(CS_DESCRIPTION).Style.ForeColor) Then
                    mixed = True
                    Exit For
                End If
            Next i

            ' if a single select, find the channel in the edit system
            If udtChanSelect.intSelectCount = 1 Then
                ' A single selection is looked up by ID only, not squelch, and the first channel
                ' with that ID is used.
                intChanRef = -1
                'find channel reference
                intChannelID = ConvertID(intSystemType, grdChannels.Rows(udtChanSelect.intSelectedRows(0)).Cells(CS_ID).Value)
                For intID = 0 To udtEditSys.intChannels - 1
                    If udtEditSys.udtChannels(intID).intID = intChannelID Then
                        intChanRef = intID
                        Exit For
                    End If
                Next
                ' show site information
                If intChanRef >= 0 Then
                    lblInfo.Text = "Hits: " & udtEditSys.udtChannels(intChanRef).intHits.ToString()
                    ' display sites for that channel
                    intSiteCode = udtEditSys.udtChannels(intChanRef).intSites
                    For intSite = 0 To udtEditSys.intSites - 1
                        ' intSites is a bitmask with site n at bit 2^n. For example, a value of 5
                        ' (binary 101) lists sites 0 and 2.
                        intSiteValue = 2 ^ intSite
                        If (intSiteCode And intSiteValue) <> 0 Then lstSites.Items.Add(udtEditSys.udtSites(intSite).strName)
                    Next
                End If
            End If

            ' check identified or unassigned priority
            chkIdentified.CheckState = intIdentified
            ' 0, 1 and 2 map to Unchecked, Checked and Indeterminate.
            chkPriority.CheckState = intPriority

            ' display selected ID color
            If mixed = False Then
                lblIDColor.BackColor = IntToColor(intColor)
            Else
                ' Mixed colors show ForegroundColor in place of a single swatch.
                lblIDColor.BackColor = ForegroundColor
            End If
        Catch ex As Exception
            ' Any error is reported through frmError and not rethrown, so grid selection keeps
            ' working.
            frmError.Display(strAppTitle, "Application Error!", ex, Name, "grdChannels_SelectionChanged", Nothing)
        End Try
    End Sub
	
	Private Sub grdChannels_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles grdChannels.UserAddedRow
        Dim intRow, intCol As Integer
        Dim frq As UInteger
        Dim dblFrequency As Double
        Dim strID As String

        ' new unassigned channel added to grid
        intRow = e.Row.Index
        ' convert values as required
        frq = CUInt(Val(grdChannels.Rows(intRow).Cells(CS_ID).Value))
        ' IIf evaluates both format calls, and only the one chosen by system type is stored.
        ' Unlike CellValueChanged, the number is not scaled by MHZ here.
        grdChannels.Rows(intRow).Cells(CS_ID).Value = IIf(intSystemType <= SYS_CUSTOM, FormatFrequency(frq, True), FormatID(intSystemType, frq))

    End Sub
	
    Private Sub chkSeparateAudio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSeparateAudio.CheckedChanged
        SetModified()
	End Sub
	
    Private Sub chkTrackSquelch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTrackSquelch.CheckedChanged
        ' For types up to SYS_CUSTOM the channel list is redisplayed. Separate audio can only be
        ' changed while squelch tracking is on, but SaveSystem still saves its value either way.
        SetModified()

        If intSystemType <= SYS_CUSTOM Then
            DisplayChannels()
        End If

        If GetCheckedState(chkTrackSquelch) = True Then
            chkSeparateAudio.Enabled = True
        Else
            chkSeparateAudio.Enabled = False
        End If
    End Sub
	
    Private Sub chkIDLimits_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIDLimits.CheckedChanged
        ' The limit list and its Add, Edit and Delete buttons follow the ID limits check box.
        SetModified()
        If GetCheckedState(chkIDLimits) = True Then
            lstIDLimits.Enabled = True
            cmdLimitAdd.Enabled = True
            cmdLimitEdit.Enabled = True
            cmdLimitDelete.Enabled = True
        Else
            lstIDLimits.Enabled = False
            cmdLimitAdd.Enabled = False
            cmdLimitEdit.Enabled = False
            cmdLimitDelete.Enabled = False
        End If
    End Sub
	
    Private Sub chkSkipEncrypted_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSkipEncrypted.CheckedChanged
        SetModified()
	End Sub
	
    Private Sub chkSkipIdentified_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSkipIdentified.CheckedChanged
        ' Skip identified and auto lockout exclude each other. Unchecking the other box raises its
        ' handler, which sees False and does not loop back.
        SetModified()
        If GetCheckedState(chkSkipIdentified) = True Then
            SetCheckedState(chkAutoLockout, False)
        End If
	End Sub
	
    Private Sub chkAutoLockout_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAutoLockout.CheckedChanged
        SetModified()
        If GetCheckedState(chkAutoLockout) = True Then
            SetCheckedState(chkSkipIdentified, False)
        End If
	End Sub
	
    Private Sub chkScannerLockout_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkScannerLockout.CheckedChanged
        SetModified()
	End Sub
	
    Private Sub chkTimeLockout_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTimeLockout.CheckedChanged
        SetModified()
	End Sub
	
    Private Sub chkSingleAudio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSingleAudio.CheckedChanged
        SetModified()
    End Sub
	
    Private Sub chkStatusBit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkStatusBit.CheckedChanged
        SetModified()
    End Sub
	
    Private Sub cmdDeleteLockout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteLockout.Click
        Dim i, j As Integer
        Dim intID As UInteger
        Dim intSquelch As Integer

        ' delete lockout from grid and system
        If grdLockouts.SelectedRows.Count = 0 Then Exit Sub

        ' if all rows are selected, convert to delete all
        If grdLockouts.SelectedRows.Count > 1 And grdLockouts.Rows.Count = grdLockouts.SelectedRows.Count Then
            ' When more than one row is selected and that is every row, the delete-all path with
            ' its confirmation is used instead. A single-row grid with that row selected stays on
            ' this path.
            cmdDeleteAllLockouts_Click(sender, e)
            Exit Sub
        End If

        With grdLockouts
            For i = 0 To .SelectedRows.Count - 1
                ' Each selected row's Tag gives an ID and squelch. The first lockout matching both
                ' is marked by setting its ID to 0, the mark the compaction below removes.
                ParseChannelIndex(.SelectedRows(i).Tag, intID, intSquelch)
                For j = 0 To udtEditSys.intLockouts - 1
                    If intID = udtEditSys.udtLockouts(j).intID And intSquelch = udtEditSys.udtLockouts(j).intSquelch Then
                        udtEditSys.udtLockouts(j).intID = 0
                        Exit For
                    End If
                Next
            Next i
        End With

        ' delete rows from grid
        i = 0
        j = 0
        ' i is the write index and j the read index, and each removed entry lowers the count. For
        ' IDs [5,0,7] with count 3, 5 stays at 0, the 0 is skipped and the count becomes 2, then 7
        ' moves to index 1, giving [5,7].
        Do While i < udtEditSys.intLockouts
            If udtEditSys.udtLockouts(j).intID = 0 Then
                j += 1
                udtEditSys.intLockouts = udtEditSys.intLockouts - 1
            Else
                udtEditSys.udtLockouts(i) = udtEditSys.udtLockouts(j)
                i += 1
                j += 1
            End If
        Loop

        ' Shrinks the array to the new count. A count of 0 leaves a zero-length array, not
        ' Nothing.
        ReDim Preserve udtEditSys.udtLockouts(udtEditSys.intLockouts - 1)

        SetModified()

        DisplayLockouts()
    End Sub
	
    Private Sub cmdDeleteAllLockouts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteAllLockouts.Click
        ' delete all lockouts from grid and system
        Dim ans As Integer
        ' Nothing happens unless at least one lockout row is selected, even though every lockout
        ' is removed.
        If grdLockouts.SelectedRows.Count = 0 Then Exit Sub

        ans = MsgBox("Delete all lockouts?", MsgBoxStyle.YesNo, Me.Text)
        If ans <> MsgBoxResult.Yes Then Exit Sub

        udtEditSys.intLockouts = 0
        udtEditSys.udtLockouts = Nothing
        SetModified()
        DisplayLockouts()
	End Sub
	
    Private Sub tabTrunking_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles tabTrunking.Layout
        ' Both grids on the trunking tab have their last column refitted each time the tab lays
        ' out.
        FitLastColumn(grdUIDs)
        FitLastColumn(grdFrequencies)
    End Sub
	
    Private Sub grdUIDs_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdUIDs.CellValueChanged
        ' Radio ID cells are only flagged here. SaveSystem reads their values when saving.
        SetModified()
	End Sub
	
    Private Sub chkIdentified_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkIdentified.Click
        Dim intChan As Integer
        Dim intState As Integer

        ' check identified channel
        If udtChanSelect.intRowLo < 0 Then Exit Sub  ' nothing to change

        ' Clicking while mixed (Indeterminate) sets every selected row to Unchecked. Writing the
        ' cells raises CellValueChanged, which marks the form modified.
        intState = chkIdentified.CheckState
        If intState = CheckState.Indeterminate Then
            intState = CheckState.Unchecked
            chkIdentified.CheckState = intState
        End If

        With grdChannels
            For intChan = 0 To udtChanSelect.intSelectCount - 1
                .Rows(udtChanSelect.intSelectedRows(intChan)).Cells(CS_IDENTIFY).Value = intState
            Next intChan
        End With
    End Sub
	
    Private Sub chkPriority_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkPriority.Click
        Dim intChan As Integer
        Dim intState As Integer

        ' check priority channel
        If udtChanSelect.intRowLo < 0 Then Exit Sub  ' nothing to change

        ' Same rule as the identify box: a mixed state resolves to Unchecked for all selected
        ' rows, and the cell writes mark the form modified.
        intState = chkPriority.CheckState
        If intState = CheckState.Indeterminate Then
            intState = CheckState.Unchecked
            chkPriority.CheckState = intState
        End If

        With grdChannels
            For intChan = 0 To udtChanSelect.intSelectCount - 1
                .Rows(udtChanSelect.intSelectedRows(intChan)).Cells(CS_PRIORITY).Value = intState
            Next intChan
        End With
    End Sub
	
    Private Sub cmdDeleteRadioIDs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteRadioIDs.Click
        ' delete a group of radio IDs from the grid
        If GetGridSelection(grdUIDs, udtRadioSelect) = 0 Then Exit Sub
        ' Only the rows from GetGridSelection are removed, after the user confirms. The UID table
        ' itself changes only when the system is saved.
        If AskDeleteSelected(udtRadioSelect.intSelectCount) = False Then Exit Sub
        RemoveSelectedRows(grdUIDs, udtRadioSelect)
        SetModified()
    End Sub

    Private Sub cmdDeleteAllRadioIDs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDeleteAllRadioIDs.Click
        ' delete all radio IDs from the grid
        If AskDeleteAll() = False Then Exit Sub
        ' An empty grid leads SaveSystem to set intUIDs to 0 and the table to Nothing.
        grdUIDs.Rows.Clear()
        SetModified()
    End Sub
End Class
