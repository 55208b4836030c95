#Region "Option Statements"
Option Explicit On
#End Region

Partial Friend Class frmSystemEdit
    Inherits System.Windows.Forms.Form

    'the system record to be edited

    'the workspace variable used when populating data combo boxes

    'variables used to manage display

    'working variables used to manage channels

    Private Sub cmdLimitDelete_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdLimitDelete.Click

        'delete selected ID Limit(s)
        Dim i As Integer
        Dim intSelected As Integer = lstIDLimits.SelectedItems.Count
        If intSelected = 0 Then Exit Sub

        'set modified flag
        SetModified()
        ' Deleting every limit empties the array outright. Later code must check intIDLimits
        ' before indexing udtIDLimits, because the array is Nothing when the count is 0.
        If intSelected = udtEditSys.intIDLimits Then

            'we are deleting all - just clear the array
            udtEditSys.intIDLimits = 0
            udtEditSys.udtIDLimits = Nothing

        Else

            'deleting some
            'first mark them for deletion
            With lstIDLimits
                ' Selected entries are marked by setting both bounds to 0. Any stored limit whose
                ' range is already 0 to 0 will look marked to the compress loop below.
                For i = 0 To .Items.Count - 1
                    If .GetSelected(i) Then
                        Dim intKey As Integer = CType(.Items(i), ListItem).Data
                        udtEditSys.udtIDLimits(intKey).intLo = 0
                        udtEditSys.udtIDLimits(intKey).intHi = 0
                    End If
                Next i
            End With

            'then remove by compressing array
            Dim j As Integer
            ' Each marked slot takes the next unmarked entry after it, and that entry's old slot
            ' is then marked. This keeps the surviving limits in order at the front of the array.
            For i = 0 To udtEditSys.intIDLimits - 1
                If udtEditSys.udtIDLimits(i).intLo = 0 And udtEditSys.udtIDLimits(i).intHi = 0 Then
                    For j = i To udtEditSys.intIDLimits - 1
                        If udtEditSys.udtIDLimits(j).intLo <> 0 Or udtEditSys.udtIDLimits(j).intHi <> 0 Then
                            udtEditSys.udtIDLimits(i) = udtEditSys.udtIDLimits(j)
                            udtEditSys.udtIDLimits(j).intLo = 0
                            udtEditSys.udtIDLimits(j).intHi = 0
                            Exit For
                        End If
                    Next j
                End If
            Next i

            'then shorten the array
            udtEditSys.intIDLimits -= intSelected
            ReDim Preserve udtEditSys.udtIDLimits(udtEditSys.intIDLimits - 1)

        End If

        'refill list
        DisplayIDLimits()

    End Sub

    Private Sub cmdLimitEdit_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdLimitEdit.Click

        'edit selected ID Limit
        If lstIDLimits.SelectedItems.Count = 0 Then Exit Sub

        'get array key
        Dim intKey As Integer = CType(lstIDLimits.SelectedItem, ListItem).Data
        ' The values are copied to locals so the stored limit changes only when the dialog returns
        ' True. A cancelled edit leaves it untouched.
        Dim strName As String
        Dim intUpper As Integer
        Dim intLower As Integer
        Dim blnExclude As Boolean
        Dim blnEnabled As Boolean
        With udtEditSys
            With .udtIDLimits(intKey)
                strName = .strName
                intLower = .intLo
                intUpper = .intHi
                blnExclude = .blnExclude
                blnEnabled = .blnEnabled
            End With
        End With

        'update values
        If frmIDLimits.Display(strName, intSystemType, intLower, intUpper, blnExclude, blnEnabled) Then

            'if OK, update values
            SetModified()
            With udtEditSys
                With .udtIDLimits(intKey)
                    .strName = strName
                    .intLo = intLower
                    .intHi = intUpper
                    .blnExclude = blnExclude
                    .blnEnabled = blnEnabled
                End With
            End With

            'refill list
            DisplayIDLimits()

        End If

        'close form
        frmIDLimits.Close()
        frmIDLimits.Dispose()

    End Sub

    Private Sub cmdSave_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdSave.Click

        'save the system record without the need
        'to close the window or close the application
        If blnModified Then
            ' If the save fails, the window stays open so the changes are not lost from view.
            If Not SaveSystem() Then
                Exit Sub
            End If
        End If
        ' The record is saved by now, so the SaveCheck in FormClosing does not prompt again.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub cmdResetColors_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdResetColors.Click

        'resets color of selected channels
        Try

            'make sure user wants to do this
            Select Case MsgBox("Reset All Colors for this system?" & vbCrLf & vbCrLf & _
                        "Yes = Reset All Colors" & vbCrLf & _
                        "No = Reset Selected Colors Only" _
                        , MsgBoxStyle.YesNoCancel, Me.Text)
                ' Yes recolours column 1 of every row, and No recolours only the selected rows.
                ' Cancel leaves the modified flag unchanged.
                Case MsgBoxResult.Yes
                    SetModified()
                    With grdChannels
                        Dim i As Integer
                        For i = 0 To .Rows.Count - 1
                            .Rows(i).Cells(CS_DESCRIPTION).Style.ForeColor = ForegroundColor
                        Next i
                    End With
                Case MsgBoxResult.No
                    If GetGridSelection(grdChannels, udtChanSelect) > 0 Then
                        With grdChannels
                            Dim i As Integer
                            For i = 0 To udtChanSelect.intSelectCount - 1
                                .Rows(udtChanSelect.intSelectedRows(i)).Cells(CS_DESCRIPTION).Style.ForeColor = ForegroundColor
                            Next i
                        End With
                    End If
                Case Else
                    Exit Sub
            End Select

        Catch excErr As Exception

            frmError.Display(Me.Text, "Application Error!", excErr, Me.Name, "cmdResetCounts_Click", Nothing)

        End Try

    End Sub

    Private Sub cmdResetCounts_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdResetCounts.Click

        'reset current hit counter for all channels
        'in this system
        Try

            'get confirmation
            If MsgBox("Reset All Hit Counts for this system?", _
                        MsgBoxStyle.YesNo, Me.Text) <> _
                        MsgBoxResult.Yes Then Exit Sub

            'set modified flag
            SetModified()

            'reset to 0
            Dim i As Integer
            ' Hit counts are zeroed in the working record, and the channels are shown again.
            For i = 0 To udtEditSys.intChannels - 1
                udtEditSys.udtChannels(i).intHits = 0
            Next i

            'redisplay grid
            DisplayChannels()

        Catch excErr As Exception

            frmError.Display(Me.Text, "Application Error!", excErr, Me.Name, "cmdResetCounts_Click", Nothing)

        End Try

    End Sub

    Private Sub frmSystemEdit_KeyPress( _
            ByVal sender As Object, _
            ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) _
            Handles Me.KeyPress

        'handle special key combinations
        Dim intAsc As Short = CShort(Asc(eventArgs.KeyChar))
        ' Code 18 is Ctrl+R.
        If intAsc = 18 Then cmdRRImport_Click(Me, EventArgs.Empty) : intAsc = 0     'ctrl + r - RR Import II
        eventArgs.KeyChar = Chr(intAsc)
        ' A key code of 0 is marked handled so it goes no further.
        If intAsc = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub frmSystemEdit_Load( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load

        Dim i, intValue As Integer
        Dim strName As String

        'set form caption
        SetFormCaption(Me)

        'set form position
        FormRestorePosition(Me, False)

        'set help object
        HTMLHelp.HelpNamespace = strHelpFile

        'set color mask
        SetColorMask(cmdBrowse)
        SetColorMask(cmdIDColor)

        'set up display path grid
        With Me.grdChannels
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor
            ' Choose is 1-based, so i + 1 picks the width and alignment for each of the six
            ' columns.
            For i = 0 To 5
                .Columns(i).Width = CInt(Choose(i + 1, 70, 200, 20, 20, 40, 200))
                .Columns(i).DefaultCellStyle.Alignment = Choose(i + 1, _
                        DataGridViewContentAlignment.MiddleRight, _
                        DataGridViewContentAlignment.MiddleLeft, _
                        DataGridViewContentAlignment.MiddleCenter, _
                        DataGridViewContentAlignment.MiddleCenter, _
                        DataGridViewContentAlignment.MiddleRight, _
                        DataGridViewContentAlignment.MiddleLeft)
            Next i
            .Rows.Clear()
        End With

        'set UID colors
        With Me.grdUIDs
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor
        End With

        'set Frequency colors
        With Me.grdFrequencies
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor
        End With

        'disable system delete button
        cmdDelete.Enabled = False

        'init combo boxes
        With cboAlerts
            ' The combined alert entry is 5, which is the sum of Unidentified (1) and Priority
            ' (4).
            For i = 1 To 4
                strName = CStr(Choose(i, "None", "Unidentified", "Priority", "Unidentified & Priority"))
                intValue = CInt(Choose(i, 0, 1, 4, 5))
                .Items.Add(New ListItem(strName, intValue))
            Next i
        End With
        ' The same seven record-mode entries, 0 to 6, fill both the log and the record combo.
        For i = 0 To 6
            cboLogMode.Items.Add(New ListItem(udtRecordModes(i).strMode, udtRecordModes(i).intMode))
            cboRecordMode.Items.Add(New ListItem(udtRecordModes(i).strMode, udtRecordModes(i).intMode))
        Next i

        'get base system type
        intSystemType = udtEditSys.intSystemType

        'display system details
        lblSystemName.Text = udtEditSys.strSystemName
        lblSystemType.Text = SystemTypeToString(intSystemType)
        lblSystemFile.Text = strUserDataPath & udtEditSys.strSystemFile
        SetCheckedState(chkDisplay, udtEditSys.blnSelected)
        SetCheckedState(chkConventional, udtEditSys.blnConventional)
        SetCheckedState(chkAutoLockout, udtEditSys.blnAutoLockout)
        txtTimeout.Text = CStr(udtEditSys.intTimeout)
        SetCheckedState(chkTimeLockout, udtEditSys.blnTimeLockout)
        SetCheckedState(chkScannerLockout, udtEditSys.blnScannerLockout)
        SetCheckedState(chkStatusBit, udtEditSys.blnStatusBit)
        SetCheckedState(chkSkipIdentified, udtEditSys.blnSkipIdentified)
        SetCheckedState(chkSkipEncrypted, udtEditSys.blnSkipEncrypted)
        SetCheckedState(chkTrackSquelch, udtEditSys.blnTrackSquelch)
        SetCheckedState(chkSeparateAudio, udtEditSys.blnSeparateAudio)
        SetCheckedState(chkIDLimits, udtEditSys.blnIDLimits)
        DisplayIDLimits()
        ' The handler is called directly so the ID limit controls take their state from the loaded
        ' value, not only after a user click.
        chkIDLimits_CheckedChanged(chkIDLimits, New System.EventArgs)
        txtMinLogTime.Text = CStr(udtEditSys.intMinLogTime)
        txtLogFile.Text = udtEditSys.strLogFile
        With cboAlerts
            ' The combo item whose Data matches the stored value is selected. If none matches, the
            ' first item is used, which for alerts is None.
            For i = 0 To .Items.Count - 1
                If udtEditSys.intAlerts = CType(Me.cboAlerts.Items(i), ListItem).Data Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next i
            If .Items.Count > 0 And .SelectedIndex < 0 Then .SelectedIndex = 0
        End With
        With cboRecordMode
            For i = 0 To .Items.Count - 1
                If udtEditSys.intRecordMode = CType(Me.cboRecordMode.Items(i), ListItem).Data Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next i
            If .Items.Count > 0 And .SelectedIndex < 0 Then .SelectedIndex = 0
        End With
        SetCheckedState(chkSingleAudio, udtEditSys.blnSingleAudio)
        With cboLogMode
            For i = 0 To .Items.Count - 1
                If udtEditSys.intLogMode = CType(Me.cboLogMode.Items(i), ListItem).Data Then
                    .SelectedIndex = i
                    Exit For
                End If
            Next i
            If .Items.Count > 0 And .SelectedIndex < 0 Then .SelectedIndex = 0
        End With

        'enable mark conventional systems option based on
        'radio class and system type
        If intRadioClass = UNIDEN_III And (udtEditSys.intSystemType = SYS_CONV Or udtEditSys.intSystemType > SYS_CUSTOM) Then
            Me.chkConventional.Visible = True
        Else
            Me.chkConventional.Visible = False
        End If

        'set screen options based on system type and radio class
        If intSystemType <= SYS_CUSTOM Then

            'set list type
            '1 = integer
            '2 = string
            intListType = 2

            'set screen options
            chkTrackSquelch.Visible = True
            chkSeparateAudio.Visible = True
            chkIDLimits.Visible = False
            lstIDLimits.Visible = False
            chkStatusBit.Visible = False
            cmdLimitAdd.Visible = False
            cmdLimitEdit.Visible = False
            cmdLimitDelete.Visible = False
            fraUIDs.Enabled = False
            fraFrequencies.Enabled = False

        Else

            'set list type
            '1 = integer
            '2 = string
            intListType = 1

            'set screen options
            chkTrackSquelch.Visible = False
            chkSeparateAudio.Visible = False
            chkIDLimits.Visible = True
            lstIDLimits.Visible = True
            chkStatusBit.Visible = True
            cmdLimitAdd.Visible = True
            cmdLimitEdit.Visible = True
            cmdLimitDelete.Visible = True
            fraUIDs.Enabled = True
            fraFrequencies.Enabled = True

        End If

        'display lockouts
        DisplayLockouts()
        ' Pending window events are processed before the three lists are filled.
        DoEvents()              'handle windows events

        'populate the lists - UIDs, frequencies & radios
        DisplayChannels()
        DisplayRadios()
        DisplayFrequencies()

        'select the last selected channel
        If intEditID > 0 Then

            'based on the associated listview
            'convert frequency to float format to match listview
            Dim strKey As String = CStr(IIf(intSystemType <= SYS_CUSTOM, _
                    FormatFrequency(intEditID, True), _
                    FormatID(intSystemType, intEditID)))

            'select next channel in the list
            With Me.grdChannels
                For i = 0 To .Rows.Count - 1
                    ' Rows are deselected only up to the matching row. Rows after the match keep
                    ' their selection state.
                    .Rows(i).Selected = False
                    If strKey = .Rows(i).Cells(CS_ID).Value Then
                        .FirstDisplayedScrollingRowIndex = i
                        .Rows(i).Selected = True
                        Exit For
                    End If
                Next i
            End With

        End If

        'set modified flag
        blnModified = False

    End Sub

    Private Sub frmSystemEdit_FormClosing( _
            ByVal sender As Object, _
            ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing

        ' Cancel starts from the incoming value, so an earlier cancel is not overridden.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As CloseReason = eventArgs.CloseReason

        'save form position
        FormSavePosition(Me)

        ' SaveCheck returns False when the user picks Cancel or the save fails.
        If Not SaveCheck() Then

            'they do not want to save changes
            Cancel = True

        End If

        eventArgs.Cancel = Cancel

    End Sub

    '_____________________________________________
    ' Form Subroutines - Private
    '_____________________________________________
    Private Function SaveCheck() As Boolean

        'function saves the system record,
        'asking if necessary.
        Dim intAns As Short
        ' The default is True, so an unmodified record always allows the action to go ahead.
        SaveCheck = True

        'if the file has been modified, offer option to save
        'changes before displaying another system
        If blnModified Then
            intAns = CShort(MsgBox("Save Changes?", MsgBoxStyle.YesNoCancel, Me.Text))

            'if cancel, don't reselect the previous system
            If intAns = MsgBoxResult.Cancel Then
                ' Returning here leaves blnModified set, so the next check will prompt again.
                Return False
            ElseIf intAns = MsgBoxResult.Yes Then
                'if yes, resave the file; a failed save keeps the changes and the form
                If Not SaveSystem() Then Return False
            End If
        End If
        ' The flag is cleared after a saved Yes or No, so choosing No discards the pending changes
        ' for later checks.
        blnModified = False

    End Function

End Class
