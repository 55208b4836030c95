' Drives the playback window for recorded audio: the recordings list (grdWavFiles), the open WAV's
' segment list (grdIndex, backed by udtCurrSegments and intCurrSegments), the transport buttons
' and the form layout. Segment edits change the audio through the Playback* calls, then WriteIndex
' saves the index and LoadIndexList rebuilds the grid from it. The seek buttons share one pattern:
' clear the repeat range, remember blnPlaying, StopWAV, read PlaybackPosition, seek, resume only
' if audio was playing, then UpdatePosition. Load captures layout margins from the designer
' positions before the saved window position and list width are applied, and SetFrames later uses
' those margins whenever the form is resized or the splitter is dragged.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmPlayer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits the selected segment's comment and rebuilds it as free text plus a " UID:" list of
    ''' unit IDs joined by ";". For example, "Engine 5" with units 101 and 202 becomes "Engine 5
    ''' UID:101;202". When a recording is selected, the units are also registered with the loaded
    ''' system, and the index is then written.
    ''' </summary>
    Private Sub cmdComment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComment.Click

        Dim lngUnitCount As Integer

        Dim i As Integer
        Dim intFirstRow As Integer
        Dim k As Integer
        Dim strUnitIDs As String = ""
        Dim strComments As String = ""
        Dim strNewComment As String
        Dim strComment As String = ""
        Dim udtUnits() As UNIT_ID = Nothing
        Dim blnRefreshSystem As Boolean

        blnRefreshSystem = False

        Try

            If intCurrSegments <= 0 Or grdIndex.SelectedRows.Count = 0 Then
                Exit Sub
            End If

            StopWAV()

            ' The row's Tag is the index into udtCurrSegments, and the stored comment is the
            ' dialog's starting text.
            strNewComment = udtCurrSegments(grdIndex.SelectedRows(0).Tag).strComment

            ' Cancel leaves with Exit Try rather than Exit Sub, so the second Try still calls
            ' WriteIndex; blnRefreshSystem is still False, so nothing is reloaded.
            If frmAddComment.Display(strNewComment) = MsgBoxResult.Cancel Then
                Exit Try
            End If

            ' ParseCommentEx fills the free text, the unit count and the unit array from the
            ' edited comment.
            Call ParseCommentEx(strNewComment, strComment, lngUnitCount, udtUnits)

            strComments = strComment

            ' A separator is added before every ID but the first; with zero units strUnitIDs stays
            ' empty and no UID suffix is appended.
            For i = 0 To lngUnitCount - 1
                If i > 0 Then
                    strUnitIDs = strUnitIDs & ";"
                End If
                strUnitIDs = strUnitIDs & udtUnits(i).intID.ToString
            Next i

            If Not String.IsNullOrEmpty(strUnitIDs) Then
                strComments = strComments & " UID:" & strUnitIDs
            End If

            udtCurrSegments(grdIndex.SelectedRows(0).Tag).strComment = strComments

            ' The grid cell shows FormatUnitIDs of the IDs for the loaded system, not the raw
            ' stored text.
            grdIndex.SelectedRows(0).Cells(COL_COMMENTS).Value = FormatUnitIDs(intLoadedSystem, strUnitIDs, True)

            ' Unit IDs are added to the loaded system only when a recording row is selected, and
            ' only then is the playback and grid refresh below requested.
            If grdWavFiles.SelectedRows.Count > 0 Then

                blnRefreshSystem = True

                For i = 0 To lngUnitCount - 1
                    Call AddUnitID(intLoadedSystem, intLoadedID, udtUnits(i).intID, udtUnits(i).strDescription)
                Next i

            End If


        Catch excep As Exception
            Call frmError.Display(strAppTitle, "Error adding comment.", excep, Me.Name, "cmdComment_Click", Nothing)
        End Try

        Try

            ' WriteIndex runs whether the edit succeeded, was cancelled or failed in the first
            ' block.
            Call WriteIndex()

            If blnRefreshSystem Then

                With grdIndex
                    ' The scroll position is saved so that the reload below can put the same rows
                    ' back in view.
                    intFirstRow = .FirstDisplayedScrollingRowIndex
                    k = .SelectedRows(0).Tag
                End With

                ' When the WAV's length on disk no longer matches intWAVSize, playback is closed
                ' and reopened on the same file; if the close succeeds but the reopen fails,
                ' blnWAVLoaded stays False and the index is not reloaded.
                If intWAVSize <> FileLen(strCurrWAVFile) Then
                    If PlaybackClose() Then
                        blnWAVLoaded = False
                        If PlaybackOpen(strCurrWAVFile) Then
                            blnWAVLoaded = True
                        End If
                    End If
                End If

                If blnWAVLoaded Then
                    Call LoadIndexList()
                    With grdIndex
                        .FirstDisplayedScrollingRowIndex = intFirstRow
                    End With
                End If
            End If

        Catch excep As Exception
            Call frmError.Display(strAppTitle, "Error updating comment.", excep, Me.Name, "cmdComment_Click", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected segments after confirmation. If every segment is selected, the WAV and
    ''' its index file are deleted and the file list reloaded; otherwise each segment's audio range
    ''' is deleted and its array entry removed, then the audio and the index are saved.
    ''' </summary>
    Private Sub cmdCutSegment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCutSegment.Click

        Dim i As Integer
        Dim j As Integer
        Dim intResponse As Short

        Try

            ' GetGridSelection fills udtIndexSelect with the selection count and the selected row
            ' positions, which are used directly as udtCurrSegments indexes.
            Call GetGridSelection(grdIndex, udtIndexSelect)

            If intCurrSegments <= 0 Or udtIndexSelect.intSelectCount = 0 Then
                Exit Sub
            End If

            StopWAV()

            If udtIndexSelect.intSelectCount = 1 Then
                intResponse = MsgBox("Remove segment " & grdIndex.Rows(udtIndexSelect.intSelectedRows(0)).Cells(COL_TIMESTAMP).Value & " ?", MsgBoxStyle.YesNo, Me.Text)
                If intResponse <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                intResponse = MsgBox("Remove selected segments?", MsgBoxStyle.YesNo, Me.Text)
                If intResponse <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If

            ' CloseWAV runs first so pending index changes are written and the player releases the
            ' file before both files are deleted.
            If intCurrSegments = udtIndexSelect.intSelectCount Then
                Call CloseWAV()
                If FileExists(strCurrWAVFile) Then
                    Kill(strCurrWAVFile)
                End If
                If FileExists(strCurrIDXFile) Then
                    Kill(strCurrIDXFile)
                End If
                Call LoadFileList()
                Exit Sub
            End If

            ' Working from the last selection entry to the first means each removal shifts only
            ' entries after it. With ascending row order, the earlier selected indexes and the
            ' earlier audio offsets are still valid when their turn comes.
            For j = udtIndexSelect.intSelectCount - 1 To 0 Step -1
                With udtCurrSegments(udtIndexSelect.intSelectedRows(j))

                    ' A failed delete exits without PlaybackSave or WriteIndex, and segments
                    ' already removed from the array stay removed in memory.
                    If Not PlaybackDelete(.intBeg, .intEnd) Then
                        Exit Sub
                    End If

                    ' Later entries move down one slot. With 5 segments and index 1 removed,
                    ' entries 2 to 4 move to 1 to 3, the count becomes 4, and the ReDim keeps
                    ' slots 0 to 3.
                    For i = udtIndexSelect.intSelectedRows(j) To intCurrSegments - 2
                        udtCurrSegments(i) = udtCurrSegments(i + 1)
                    Next i

                    intCurrSegments = intCurrSegments - 1

                    ' The all-selected case returned above, so at least one segment remains and
                    ' the upper bound never drops below 0.
                    ReDim Preserve udtCurrSegments(intCurrSegments - 1)

                End With
            Next j


            ' The audio is saved before the index, and the grid is reloaded only if the index
            ' write succeeds.
            If Not PlaybackSave(strCurrWAVFile) Then
                Exit Sub
            End If

            If WriteIndex() Then
                Call LoadIndexList()
            End If


        Catch excep As Exception
            Call frmError.Display(strAppTitle, "Error removing segment.", excep, Me.Name, "cmdCutSegment_Click", Nothing)
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        If grdWavFiles.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' All deletion is left to DeleteRecordings, and it runs only after a Yes.
        If MsgBox("Delete selected file(s)?", MsgBoxStyle.YesNo, strAppTitle) = MsgBoxResult.Yes Then
            Call DeleteRecordings()
        End If

    End Sub

    ''' <summary>
    ''' Jumps 5000 PlaybackPosition units ahead, clamped to intWAVLength. For example, position
    ''' 98000 in a 100000 file seeks to 100000.
    ''' </summary>
    Private Sub cmdFastForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFastForward.Click
        Dim blnPlay As Boolean
        Dim lngPos As Integer


        ' Any manual seek cancels the repeat range.
        intRepeatBeg = 0
        intRepeatEnd = 0

        If Not blnWAVLoaded Then
            Exit Sub
        End If

        ' blnPlaying is read before StopWAV, so playback can resume after the seek only if it was
        ' running.
        blnPlay = blnPlaying
        Call StopWAV()
        lngPos = PlaybackPosition()
        ' A negative position skips the seek, but UpdatePosition still runs.
        If lngPos >= 0 Then
            lngPos = lngPos + 5000
            If lngPos > intWAVLength Then
                lngPos = intWAVLength
            End If
            If PlaybackSeek(lngPos) Then
                If blnPlay Then
                    Call PlayWAV()
                End If
            End If
        End If

        Call UpdatePosition()

    End Sub

    ''' <summary>
    ''' Opens SystemEdit for the selected recording's system. When the recording has a channel
    ''' (index 0 or more), that channel's ID and squelch code replace the file's own ID and squelch
    ''' 0.
    ''' </summary>
    Private Sub cmdIdentify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIdentify.Click

        If grdWavFiles.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim lngFileIndex As Integer
        Dim lngSystem As Integer
        Dim lngChannel As Integer
        Dim lngID As UInteger
        Dim lngSquelchCode As Integer
        Dim lngFirstIndex As Integer

        With grdWavFiles
            lngFileIndex = .SelectedRows(0).Tag
            lngFirstIndex = .FirstDisplayedScrollingRowIndex
        End With

        lngSystem = udtFiles(lngFileIndex).intSystem
        lngChannel = udtFiles(lngFileIndex).intChannel
        lngID = udtFiles(lngFileIndex).intID
        lngSquelchCode = 0
        With udtSystems(lngSystem)
            If lngChannel >= 0 Then
                lngID = .udtChannels(lngChannel).intID
                lngSquelchCode = .udtChannels(lngChannel).intSquelchCode
            End If
        End With

        Call SystemEdit(lngSystem, lngID, lngSquelchCode)
        ' Reloading the list can change the row count, so restoring the scroll row is wrapped to
        ' ignore an out-of-range index.
        Call LoadFileList()

        Try
            grdWavFiles.FirstDisplayedScrollingRowIndex = lngFirstIndex
        Catch ex As Exception

        End Try


    End Sub

    Private Sub cmdLockout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLockout.Click

        Dim intResponse As Short

        If grdWavFiles.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' Locks out only when a positive ID and a system are loaded. If SoftLockout succeeds with
        ' the reason "User Lockout", the user is offered deletion of the recording.
        If intLoadedID > 0 And intLoadedSystem >= 0 Then

            If SoftLockout(intLoadedSystem, intLoadedID, "User Lockout", 0) Then
                intResponse = MsgBox("ID / Freqency locked out." & vbCrLf & vbCrLf & "Delete audio file?", MsgBoxStyle.YesNo, strAppTitle)
                If intResponse = MsgBoxResult.Yes Then
                    Call DeleteRecordings()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the segment that holds the position, using the half-open range [intBeg, intEnd), and
    ''' seeks to the start of the next one.
    ''' </summary>
    Private Sub cmdNextSegment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextSegment.Click
        Dim i As Integer
        Dim lngPos As Integer
        Dim lngIndex As Integer
        Dim blnPlay As Boolean

        intRepeatBeg = 0
        intRepeatEnd = 0

        If Not blnWAVLoaded Then
            Exit Sub
        End If


        blnPlay = blnPlaying
        Call StopWAV()

        lngPos = PlaybackPosition()
        If lngPos >= 0 Then
            lngIndex = -1
            For i = 0 To intCurrSegments - 1
                If lngPos >= udtCurrSegments(i).intBeg And lngPos < udtCurrSegments(i).intEnd Then
                    lngIndex = i
                    Exit For
                End If
            Next i
            ' With segments [0,1000), [1000,2500) and [2500,4000), position 1200 matches index 1
            ' and seeks to 2500. Position 3000 matches the last segment, which is kept, so it
            ' seeks back to 2500. A position inside no segment gives -1, which becomes 0, the
            ' first segment. With no segments it stays -1 and nothing is sought.
            If lngIndex < intCurrSegments - 1 Then
                lngIndex = lngIndex + 1
            End If
            If lngIndex >= 0 Then
                lngPos = udtCurrSegments(lngIndex).intBeg
                If PlaybackSeek(lngPos) Then
                    If blnPlay Then
                        Call PlayWAV()
                    End If
                End If
            End If
        End If

        Call UpdatePosition()

    End Sub

    ''' <summary>
    ''' Seeks to the start of the segment before the one holding the position, so position 1200 in
    ''' [1000,2500] seeks to 0. When the position is in the first segment, it returns to that
    ''' segment's start.
    ''' </summary>
    Private Sub cmdPrevSegment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevSegment.Click
        Dim i As Integer
        Dim lngPos As Integer
        Dim lngIndex As Integer
        Dim blnPlay As Boolean

        intRepeatBeg = 0
        intRepeatEnd = 0

        If Not blnWAVLoaded Then
            Exit Sub
        End If

        blnPlay = blnPlaying

        Call StopWAV()

        lngPos = PlaybackPosition()
        If lngPos >= 0 Then
            lngIndex = -1
            For i = 0 To intCurrSegments - 1
                ' The range here is [intBeg, intEnd] and the last match wins, so a position
                ' exactly at a segment's start matches that segment, and the end of the file the
                ' last one.
                If lngPos >= udtCurrSegments(i).intBeg And lngPos <= udtCurrSegments(i).intEnd Then
                    lngIndex = i
                End If
            Next i
            ' Index 0 stays 0, and -1 (no match) skips the seek.
            If lngIndex > 0 Then
                lngIndex = lngIndex - 1
            End If
            If lngIndex >= 0 Then
                lngPos = udtCurrSegments(lngIndex).intBeg
                If PlaybackSeek(lngPos) Then
                    If blnPlay Then
                        Call PlayWAV()
                    End If
                End If
            End If
        End If

        Call UpdatePosition()

    End Sub

    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click

        ' Both reloads happen only if SetWorking(True) returns True, and the working state is
        ' cleared afterwards.
        If Me.SetWorking(True) Then

            Call LoadFileList()

            Call AudioSearch(True)

            Me.SetWorking(False)

        End If

    End Sub

    ''' <summary>
    ''' Jumps 5000 units back, clamped at 0. For example, position 3000 seeks to 0.
    ''' </summary>
    Private Sub cmdReverse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReverse.Click
        Dim blnPlay As Boolean
        Dim lngPos As Integer

        intRepeatBeg = 0
        intRepeatEnd = 0

        If Not blnWAVLoaded Then
            Exit Sub
        End If

        blnPlay = blnPlaying
        Call StopWAV()
        lngPos = PlaybackPosition()
        If lngPos >= 0 Then
            lngPos = lngPos - 5000
            If lngPos < 0 Then
                lngPos = 0
            End If
            If PlaybackSeek(lngPos) Then
                If blnPlay Then
                    Call PlayWAV()
                End If
            End If
        End If

        Call UpdatePosition()

    End Sub

    ''' <summary>
    ''' Sorts the whole array with SearchCompare; zero or one entries are left as they are.
    ''' </summary>
    Private Sub SortSearch(ByRef intEntries As Integer, ByRef udtSearchEntries() As SEARCH_ITEM)

        Dim compareObject As New SearchCompare

        Try

            If intEntries > 1 Then
                System.Array.Sort(udtSearchEntries, compareObject)
            End If

        Catch excep As Exception
            Call frmError.Display(strAppTitle, "Application Error!", excep, Me.Name, "SortSearch", Nothing)
        End Try

    End Sub

    '****************************************************************
    '* Procedure : cmdUseCurrent_Click
    '* DateTime  : 7/10/2008 21:53
    '****************************************************************

    Private Sub cmdUseCurrent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUseCurrent.Click

        ' Copies the selected segment's date and time into the search fields, and its first unit
        ' ID into the UID box.
        Dim lngSelect As Integer
        Dim lngUnitCount As Integer

        Dim udtUnits() As UNIT_ID = Nothing
        Dim strCallType As String = "", strComment As String = ""

        If grdIndex.SelectedRows.Count = 0 Then
            MsgBox("Please select an audio segment.", MsgBoxStyle.OkOnly, strAppTitle)
            Return
        End If

        lngSelect = grdIndex.SelectedRows(0).Tag

        With udtCurrSegments(lngSelect)


            txtDate.Text = Format(.dtmTime, strDateFmt)
            txtTime.Text = Format(.dtmTime, strTimeFmt)

            Call ParseCommentEx(.strComment, strCallType, lngUnitCount, udtUnits)

            ' A comment without units leaves the UID box unchanged.
            If lngUnitCount > 0 Then
                txtUID.Text = udtUnits(0).intID.ToString
            End If

        End With

    End Sub

    ''' <summary>
    ''' Captures layout margins, restores the saved window position, reads the saved search settings
    ''' from the ini, configures the grids, timer and mixer, then runs one layout pass.
    ''' </summary>
    Private Sub frmPlayBack_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        Dim intMinVol As Integer
        Dim intMaxVol As Integer
        Dim intCurrVol As Integer

        'Set the app title
        Call SetFormCaption(Me)

        'Set helpfile
        HTMLHelp.HelpNamespace = strHelpFile

        Call PlayStatus("")

        intMinX = Me.Width
        intTitleBar = Me.Height - Me.ClientRectangle.Height

        ' These margins come from the designer layout, before FormRestorePosition and the saved
        ' list width change it, and SetFrames keeps them as fixed gaps.
        intFrameMargin = fraFiles.Left
        intIndexMargin = fraSegments.Width - grdIndex.Width
        intVolumeMargin = fraSegments.Width - vsbVolume.Left

        intFormBorder = Me.Width - Me.ClientRectangle.Width

        ' The splitter spans the gap between the file and segment frames, with the file frame's
        ' top and height.
        With fraSplit
            .Top = fraFiles.Top
            .Height = fraFiles.Height
            .Width = fraSegments.Left - fraFiles.Right
        End With

        Call FormRestorePosition(Me, True)


        Dim strSearchDate As String
        Dim lngFileList As Integer
        Dim strSearchTime As String
        Dim strSearchLo As String
        Dim strSearchHi As String

        strSearchDate = ReadIniString(strIniFile, "Playback", "SearchDate", "", 16)
        strSearchTime = ReadIniString(strIniFile, "Playback", "SearchTime", "", 16)
        strSearchLo = ReadIniString(strIniFile, "Playback", "SearchLo", "00:00", 16)
        strSearchHi = ReadIniString(strIniFile, "Playback", "SearchHi", "01:00", 16)
        lngFileList = CInt(ReadIniString(strIniFile, "Playback", "FileList", 0, 16))
        blnSingleSegment = ReadIniBoolean(strIniFile, "Playback", "SingleSegment", True)

        'SET UNIFORM BUTTON COLOR MASKS
        Call SetColorMask(cmdComment)
        Call SetColorMask(cmdCutSegment)
        Call SetColorMask(cmdFastForward)
        Call SetColorMask(cmdNextSegment)
        Call SetColorMask(cmdPlay)
        Call SetColorMask(cmdPrevSegment)
        Call SetColorMask(cmdRepeat)
        Call SetColorMask(cmdReverse)
        Call SetColorMask(cmdRewind)
        Call SetColorMask(cmdStop)

        ' The saved file-list width is applied, and the segment frame is placed after it and the
        ' splitter.
        fraFiles.Width = lngFileList
        fraSegments.Left = fraFiles.Right + fraSplit.Width

        'Set the frame borders
        Call SetFrames()

        'Load recorded searches
        If IsDate(strSearchDate) Then
            ' A missing or invalid saved date or time falls back to the current date or time.
            txtDate.Text = Format(CDate(strSearchDate), strDateFmt)
        Else
            txtDate.Text = Format(Now, strDateFmt)
        End If

        If IsTime(strSearchTime) Then
            txtTime.Text = Format(CDate(strSearchTime), strTimeFmt)
        Else
            txtTime.Text = Format(Now, strTimeFmt)
        End If

        ' The saved window bounds default to "00:00" and "01:00"; each is converted to seconds and
        ' formatted back.
        txtWindowBeg.Text = Me.FormatTimeWindow(StringToSeconds(strSearchLo))
        txtWindowEnd.Text = Me.FormatTimeWindow(StringToSeconds(strSearchHi))

        With grdWavFiles

            'Set grid defaults
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor

            'Set the column fonts and Alignment
            For i = 0 To PB_COLUMNS - 1
                .Columns(i).Width = intPBColumns(i)
                ' Choose is 1-based, hence i + 1, so column 0 is left-aligned, columns 1 to 3
                ' right, 4 and 5 left, and 6 centred.
                .Columns(i).DefaultCellStyle.Alignment = Choose(i + 1, DataGridViewContentAlignment.MiddleLeft, _
                                                                        DataGridViewContentAlignment.MiddleRight, _
                                                                        DataGridViewContentAlignment.MiddleRight, _
                                                                        DataGridViewContentAlignment.MiddleRight, _
                                                                        DataGridViewContentAlignment.MiddleLeft, _
                                                                        DataGridViewContentAlignment.MiddleLeft, _
                                                                        DataGridViewContentAlignment.MiddleCenter)
                ' A zero entry in intPBDisplay hides that column.
                .Columns(i).Visible = IIf(intPBDisplay(i) = 0, False, True)
            Next i

        End With

        With grdSearch

            For i = 0 To PS_COLUMNS - 1
                'Set grid defaults
                .RowsDefaultCellStyle.ForeColor = ForegroundColor
                .RowsDefaultCellStyle.BackColor = BackgroundColor
                .Columns(i).Width = intPSColumns(i)

                ' The same scheme with five alignments: column 0 left, columns 1 to 3 right,
                ' column 4 left.
                .Columns(i).DefaultCellStyle.Alignment = Choose(i + 1, DataGridViewContentAlignment.MiddleLeft, _
                                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                                      DataGridViewContentAlignment.MiddleLeft)
            Next i

        End With

        With grdIndex

            ' The number of visible index rows, less two. For example, a height of 230 with
            ' 22-pixel rows gives 10.45 - 2 = 8.45, which becomes 8 when stored in the integer.
            intIndexRows = ((.ClientRectangle.Height / .RowTemplate.Height) - 2)

            For i = 0 To .ColumnCount - 1
                ' Header sorting is turned off so grid row order stays the segment order that
                ' cmdCutSegment relies on.
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next i

        End With

        ' A configured interval of 0 means the 100 ms default.
        If intPlaybackTimer = 0 Then
            tmrPlayBack.Interval = 100
        Else
            tmrPlayBack.Interval = intPlaybackTimer
        End If

        'Attemp to open mixer
        If OpenMixer(intMinVol, intMaxVol) Then
            With vsbVolume
                .Enabled = True
                ' The scrollbar runs from 0 to 1024, inverted so that the top is loudest. With a
                ' mixer range of 0 to 65535 the scale is about 0.015625, and volume 32768 gives
                ' 1024 - 512 = 512.
                dblVolumeScale = 1024 / (intMaxVol - intMinVol)

                If GetVolume(intCurrVol) Then
                    .Value = 1024 - (intCurrVol * dblVolumeScale)
                End If

            End With
        Else
            vsbVolume.Enabled = False
        End If

        blnSearchEnabled = False

        Call SetSearchWindow()

        Call SetSingleSegment()


        cmdLockout.Enabled = False

        ' Runs the resize handler once so the layout reflects the restored size and the saved list
        ' width.
        Call frmPlayBack_Resize(Me, New System.EventArgs())

    End Sub

    Private Sub frmPlayBack_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        ' Skip until the form is loaded
        If Not IsFormLoaded(Me.Name) Then Exit Sub

        ' Don't bother resizing if minimized
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        ' Determine if we're already in the resize code
        Static blnBusy As Boolean
        If blnBusy Then Exit Sub

        blnBusy = True

        Try

            ' SetFrames can raise Me.Width, which fires Resize again; blnBusy makes that nested
            ' call return at once.
            Call SetFrames()

        Catch objException As Exception
            frmDebug.DisplayError("Application Error!", "", objException, Me.Name, "Form_Resize", True)
        End Try

        ' We're done, clear resize flag
        blnBusy = False

    End Sub

    '****************************************************************
    '* Procedure : SetFrames
    '* DateTime  : 6/26/2008 20:07
    '* Purpose   : Set frame borders
    '****************************************************************

    Private Sub SetFrames()
        Dim lngLimit As Integer

        Try
            'SPLITTER FRAME
            fraSplit.Left = fraFiles.Right

            'SEGMENT frame
            fraSegments.Left = fraFiles.Right + fraSplit.Width
            ' The segment frame fills the client area to the right of the splitter, less one frame
            ' margin.
            fraSegments.Width = Me.ClientRectangle.Width - (fraSegments.Left + intFrameMargin)

            'Set minimum form width and adjust size
            lngLimit = fraSegments.Right + intFrameMargin + intFormBorder
            ' The form is widened if it is narrower than the segment frame's right edge plus the
            ' margin and the border.
            If Me.Width < lngLimit Then
                Me.Width = lngLimit
            End If

            'FILE list frame
            grdWavFiles.Width = fraFiles.Width - (grdWavFiles.Left * 2)
            lblFile.Width = fraFiles.Width - (lblFile.Left + lblDescription.Left)
            lblDescription.Width = fraFiles.Width - (lblDescription.Left * 2)
            lblComments.Width = fraFiles.Width - (lblComments.Left + lblDescription.Left * 2)

            'INDEX frame
            grdIndex.Width = fraSegments.Width - intIndexMargin
            ' The volume bar keeps a fixed distance from the segment frame's right edge, and its
            ' scale labels follow it.
            vsbVolume.Left = fraSegments.Width - intVolumeMargin
            lblVolume0.Left = vsbVolume.Left
            lblVolume1.Left = vsbVolume.Left
            lblVolume2.Left = vsbVolume.Left
            lblVolume3.Left = vsbVolume.Left
            lblVolume4.Left = vsbVolume.Left
            lblVolume5.Left = vsbVolume.Left

            lblSegmentComment.Width = fraSegments.Width - grdIndex.Left * 2 - lblSegmentComment.Left

            'Search list frame
            fraSearch.Width = Me.ClientRectangle.Width - fraSearch.Left * 2
            ' The search grid leaves room for three margins and the time frame.
            grdSearch.Width = fraSearch.ClientRectangle.Width - ((grdSearch.Left * 3) + fraTime.Size.Width)
            ' Left + Right puts the time frame one margin after the grid: with Left 8, the gap is
            ' 8.
            fraTime.Left = grdSearch.Left + grdSearch.Right
            fraUnitID.Left = fraTime.Left
            fraTGFilter.Left = fraTime.Left
            fraSearchType.Left = fraTime.Left

        Catch ex As Exception
            Call frmDebug.DisplayError("Application Error!", "", ex, Me.Name, "SetFrames", True)
        End Try

    End Sub

    '****************************************************************
    '* Procedure : fraSplit - SplitBar move
    '* DateTime  : 6/8/2007 13:03
    '* Purpose   : Adjust file manager / wav file frame
    '****************************************************************

    Private Sub fraSplit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fraSplit.MouseMove

        Try

            If (eventArgs.Button And System.Windows.Forms.MouseButtons.Left) <> 0 Then

                ' X is measured from the splitter's own left edge, so a drag of 12 widens the file
                ' list by 12 and a negative X narrows it. SetFrames then moves the splitter to the
                ' new edge, so the next X is relative to it again.
                fraFiles.Width = fraFiles.Width + eventArgs.X

                SetFrames()

            End If

        Catch ex As Exception
            Call frmDebug.DisplayError("Application Error!", "", ex, Me.Name, "fraSplit_MouseMove", True)
        End Try

    End Sub

    ''' <summary>
    ''' Disables the transport controls and writes the index if it changed. The loaded file, its
    ''' labels and the segment list are cleared only when PlaybackClose succeeds, while blnWAVLoaded
    ''' is set False in every case.
    ''' </summary>
    Private Sub CloseWAV()

        cmdPlay.Enabled = False
        cmdStop.Enabled = False
        cmdRepeat.Enabled = False
        cmdRewind.Enabled = False
        cmdReverse.Enabled = False
        cmdFastForward.Enabled = False
        cmdNextSegment.Enabled = False
        cmdPrevSegment.Enabled = False
        hsbTime.Enabled = False

        If blnIndexChanged Then
            Call PlayStatus("Writing Index")
            WriteIndex()
        End If

        If blnWAVLoaded Then

            Call PlayStatus("Closing WAV")

            If PlaybackClose() Then
                intLoadedSystem = 0
                intLoadedID = 0
                lblFile.Text = ""
                lblDescription.Text = ""
                lblComments.Text = ""
                grdIndex.Rows.Clear()
                intCurrSegments = 0
                Erase udtCurrSegments
            End If

        End If

        Call PlayStatus("")

        blnWAVLoaded = False

    End Sub

    Private Sub cmdPlay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlay.Click

        intRepeatBeg = 0
        intRepeatEnd = 0
        ' Play starts with no repeat range and no current segment marked.
        intCurrentSegment = -1

        Call PlayWAV()

    End Sub

    Private Sub cmdRewind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRewind.Click

        intRepeatBeg = 0
        intRepeatEnd = 0

        ' The repeat range is cleared before rewinding, and the position display is refreshed
        ' afterwards.
        Call RewindWAV()
        Call UpdatePosition()

    End Sub

    Private Sub cmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
        Call StopWAV()
    End Sub

End Class
