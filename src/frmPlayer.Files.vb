' Builds and drives the audio playback view: it lists recorded WAV files, opens one with its
' segment index, and controls play, stop and rewind. LoadFileList enumerates the .wav files in
' strPlayBackPath and decodes each name through ParseFile into system, channel, ID, squelch code
' and timestamp. It stores them in udtFiles, and each grid row's Tag holds its array index.
' LoadWAV reads that Tag for the selected row, closes any open WAV, opens the new one through
' PlaybackOpen, and then calls LoadIndexList, which sizes the time scrollbar and fills the segment
' grid from the .idx file parsed by LoadIndex. The transport methods act only while blnWAVLoaded
' is set, and intLoadedFile, intLoadedSystem and intLoadedID record what is currently open.
Partial Friend Class frmPlayer
		Inherits System.Windows.Forms.Form

    Private Sub frmPlayBack_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim intCol As Integer

        ' Position is saved only in the normal state, so a maximized or minimized window does not
        ' overwrite the stored bounds.
        If (WindowState = FormWindowState.Normal) Then
            FormSavePosition(Me)
        End If
        ' update search settings
        WriteIniString(strIniFile, "Playback", "SearchDate", txtDate.Text)
        WriteIniString(strIniFile, "Playback", "SearchTime", txtTime.Text)
        WriteIniString(strIniFile, "Playback", "SearchLo", txtWindowBeg.Text)
        WriteIniString(strIniFile, "Playback", "SearchHi", txtWindowEnd.Text)

        ' The file list panel width is stored as text so the split between the file list and the
        ' player can be restored.
        WriteIniString(strIniFile, "Playback", "FileList", CStr(fraFiles.Width))

        WriteIniBoolean(strIniFile, "Playback", "SingleSegment", blnSingleSegment)

        ' update DataGrid Properties
        With grdWavFiles
            ' Widths and visibility (as 1 or 0) are copied into intPBColumns and intPBDisplay,
            ' which must hold at least PB_COLUMNS entries.
            For intCol = 0 To PB_COLUMNS - 1
                intPBColumns(intCol) = .Columns(intCol).Width
                intPBDisplay(intCol) = IIf(.Columns(intCol).Visible, 1, 0)
            Next
        End With


        ' update DataGrid Properties
        With grdSearch
            For intCol = 0 To PS_COLUMNS - 1
                intPSColumns(intCol) = .Columns(intCol).Width
            Next
        End With

        ' stop playing
        If blnWAVLoaded Then
            ' Playback is stopped before the file is closed, so the player is idle when the WAV is
            ' released.
            StopWAV()
            CloseWAV()
        End If

    End Sub

    Public Sub StopWAV()

        ' The repeat bounds are cleared even when nothing is loaded, so any stop cancels a pending
        ' repeat range.
        intRepeatBeg = 0
        intRepeatEnd = 0

        If blnWAVLoaded Then
            PlaybackStop()
            blnPlaying = False
        End If

    End Sub


    Private Sub PlayWAV()

        Dim intPos As Integer

        If blnWAVLoaded Then

            ' play to end of file
            intPos = PlaybackPosition()
            ' When the position has reached intWAVLength, the last play ran to the end, so the
            ' file is rewound first and play restarts from zero instead of ending at once.
            If (intPos = intWAVLength) Then
                RewindWAV()
                ' reset repeat
                tmrPlayBack_Tick(tmrPlayBack, New System.EventArgs())
            End If

            ' blnPlaying is set only when PlaybackPlay reports success, so a failed start leaves
            ' the state unchanged.
            If PlaybackPlay() Then
                blnPlaying = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Plays only the range intBeg to intEnd, in the same millisecond units that LoadIndex gives
    ''' each SEGMENT; nothing happens while no WAV is loaded.
    ''' </summary>
    Private Sub PlayWAVFrame(ByRef intBeg As Integer, ByRef intEnd As Integer)

        If blnWAVLoaded Then
            If PlaybackPlaySegment(intBeg, intEnd) Then
                blnPlaying = True
            End If
        End If

    End Sub

    Private Sub RewindWAV()

        If blnWAVLoaded Then
            ' The scrollbar and blnPlaying are reset only if the rewind succeeds, so the display
            ' keeps matching the player's real position.
            If PlaybackRewind() Then
                hsbTime.Value = 0
                blnPlaying = False
            End If
        End If

    End Sub


    Public Sub LoadFileList()

        Dim strFile As String

        Dim blnOK As Boolean
        Dim intSize As Integer
        Dim strBaseName As String

        Dim intSystem As Integer
        Dim intChannel As Integer
        Dim intID As UInteger
        Dim intSquelchCode As Integer
        Dim dtmTimeStamp As Date

        Dim udtChannel As CHANNEL = Nothing

        Dim intErrors As Integer

        Dim intRow As Integer

        lblFile.Text = "Loading Audio File List ..."

        intErrors = 0
        ' All file, search and loaded-file state is reset because the list is rebuilt and old
        ' udtFiles indices no longer apply; intLoadedFile = -1 also keeps LoadWAV from treating a
        ' reselection as the file already open.
        intFiles = 0
        Erase udtFiles

        intSearchIndex = -1
        intSearchItems = 0
        Erase udtSearchItems

        intLoadedFile = -1

        ' The shared item-list window is reused to collect filename errors: it is hidden and
        ' cleared here and shown at the end only when an error was counted.
        With frmItemList
            If .Visible Then
                .Visible = False
            End If
            .Text = "Audio File Errors"
            .lstItems.Items.Clear()
        End With

        Try

            ' see what wav files we have
            StopWAV()
            ' Any open WAV is stopped and closed, since its udtFiles index would be stale after
            ' the rebuild.
            CloseWAV()

            grdWavFiles.Rows.Clear()
            ' Dir with a pattern starts the enumeration and the bare Dir() call at the loop end
            ' continues it, so the loop ends when an empty name comes back.
            strFile = Dir(strPlayBackPath & "*.wav")
            While (Not String.IsNullOrEmpty(strFile))
                ' CInt of FileLen overflows for files above Integer range, and the exception ends
                ' the whole listing through the Catch below.
                intSize = CInt(FileLen(strPlayBackPath & strFile))
                ' The four characters of the ".wav" extension are removed, so "3-1234.wav" gives
                ' the base name "3-1234".
                strBaseName = Strings.Left(strFile, Len(strFile) - 4)

                ' get file info
                blnOK = ParseFile(strFile, intSystem, intChannel, intID, intSquelchCode, dtmTimeStamp)

                ' A bad name is only counted and reported; intFiles still advances below, so that
                ' udtFiles slot stays unfilled and the rows keep their real index in Tag.
                If (Not blnOK) Then
                    intErrors = intErrors + 1
                    frmItemList.lstItems.Items.Add("Error Parsing Filename: " & strFile)
                Else
                    ClearChannel(udtChannel)
                    ' A negative system means the "AllSystems" file; a negative channel with ID 0
                    ' is an "ALL" file, and one with a nonzero ID is an ID with no matching
                    ' channel entry.
                    If (intSystem < 0) Then
                        udtChannel.strDescription = "All Systems, All IDs"
                    ElseIf (intChannel < 0) Then
                        If (intID = 0) Then
                            udtChannel.strDescription = "All IDs"
                        Else
                            udtChannel.intID = intID
                            udtChannel.strDescription = "Unknown"
                        End If
                    Else
                        udtChannel = udtSystems(intSystem).udtChannels(intChannel)
                    End If
                    ' A channel whose description is blank is shown as "Unidentified".
                    If (String.IsNullOrEmpty(udtChannel.strDescription)) Then
                        udtChannel.strDescription = "Unidentified"
                    End If

                    ' update filelist
                    ReDim Preserve udtFiles(intFiles)
                    With udtFiles(intFiles)
                        .strFileName = strFile
                        .strBaseName = strBaseName
                        ' Size is kept in whole kilobytes by integer division, so 5000 bytes gives
                        ' 4.
                        .intFileSize = intSize \ 1024
                        .intSystem = intSystem
                        .intChannel = intChannel
                        .intID = intID
                        .intSquelchCode = intSquelchCode
                        .strDescription = udtChannel.strDescription
                        .dtmTimeStamp = dtmTimeStamp
                    End With

                    ' write new entries to listview control
                    With grdWavFiles
                        intRow = .Rows.Add()
                        ' The row's Tag holds the udtFiles index, which LoadWAV reads, so
                        ' re-sorting the grid does not break the mapping.
                        .Rows(intRow).Tag = intFiles
                        If (intSystem = -1) Then
                            .Rows(intRow).Cells(0).Value = "All Systems"
                        Else
                            .Rows(intRow).Cells(0).Value = udtSystems(intSystem).strSystemName
                        End If
                        ' ParseFile only returns system -1 together with ID 0, so this branch is
                        ' taken first and udtSystems is never indexed with -1 in the branches
                        ' below.
                        If (udtFiles(intFiles).intID = 0) Then
                            .Rows(intRow).Cells(1).Value = "All"
                        ElseIf (udtSystems(intSystem).intSystemType <= SYS_CUSTOM) Then
                            .Rows(intRow).Cells(1).Value = FormatFrequency(udtChannel.intID, False)
                        Else
                            .Rows(intRow).Cells(1).Value = FormatID(udtSystems(intSystem).intSystemType, udtChannel.intID)
                        End If
                        ' The flag test is a bitwise And, and any nonzero result counts as True.
                        If (udtChannel.intFlags And FLAG_UNIDENTIFIED) Then
                            .Rows(intRow).Cells(1).Style.ForeColor = UnidentifiedColor
                        Else
                            .Rows(intRow).Cells(1).Style.ForeColor = ForegroundColor
                        End If
                        .Rows(intRow).Cells(2).Value = CodeToSquelch(intSquelchCode)
                        .Rows(intRow).Cells(3).Value = CStr(udtFiles(intFiles).intFileSize) & "K"
                        .Rows(intRow).Cells(4).Value = udtFiles(intFiles).strDescription
                        .Rows(intRow).Cells(4).Style.ForeColor = IntToColor(udtChannel.intColor)
                        .Rows(intRow).Cells(5).Value = Format(udtFiles(intFiles).dtmTimeStamp, strDateFmt & " " & strTimeFmt)
                        ' Column 6 holds a "yyyyMMddHHmmss" key whose text order matches time
                        ' order; files with no timestamp (DATE_ZERO) get the current time instead.
                        If (udtFiles(intFiles).dtmTimeStamp = DATE_ZERO) Then
                            ' use current time
                            .Rows(intRow).Cells(6).Value = Format(Now, "yyyyMMddHHmmss")
                        Else
                            .Rows(intRow).Cells(6).Value = Format(udtFiles(intFiles).dtmTimeStamp, "yyyyMMddHHmmss")
                        End If
                    End With

                End If
                intFiles = intFiles + 1

                strFile = Dir()
            End While

            ' resize last column at end
            FitLastColumn(grdWavFiles)

        Catch excG As Exception
            frmError.Display(strAppTitle, "Error loading file list.", excG, Me.Name, "LoadFileList", Nothing)
        End Try

        ' updating after is much more efficient
        SetAudioFileCount()

        ' show any errors
        If (intErrors) Then
            frmItemList.Show()
        End If

        lblFile.Text = ""

    End Sub


    ''' <summary>
    ''' Converts milliseconds to "mm:ss.hh", dropping the remainder below a hundredth: 83456 gives 1
    ''' minute, 23 seconds and 45 hundredths, so "01:23.45". Minutes are not wrapped into hours, so
    ''' 3720000 gives "62:00.00".
    ''' </summary>
    Private Function FormatTime(ByVal intTime As Integer) As String

        Dim strTime As String
        Dim intMin As Integer
        Dim intSec As Integer
        Dim intHundredths As Integer

        intMin = intTime \ 60000
        intTime = intTime - intMin * 60000
        intSec = intTime \ 1000
        intTime = intTime - intSec * 1000
        intHundredths = intTime \ 10

        strTime = Format(intMin, "00:") & Format(intSec, "00") & "." & _
                  Format(intHundredths, "00")

        FormatTime = strTime

    End Function


    Private Function LoadWAV() As Integer

        Dim strBaseName As String
        Dim intIndex As Integer
        Dim intChannel As Integer
        Dim dtmTimeStamp As Date


        LoadWAV = 0
        ' Nothing is done if the form is not loaded, and the function returns 0.
        If Not IsFormLoaded(Me.Name) Then Exit Function

        If (grdWavFiles.SelectedRows.Count = 0) Then Exit Function

        ' get selected index
        Try
            ' The Tag was set to the udtFiles index by LoadFileList.
            intIndex = CInt(grdWavFiles.SelectedRows.Item(0).Tag)

            ' Reselecting the loaded row returns -1 without reopening the file; the lockout button is
            ' checked again below for the rows now selected.
            If (intIndex = intLoadedFile) Then
                LoadWAV = -1
                ' The jump skips the reload and goes to the shared tail below, which resets state
                ' and checks the lockout button again.
                GoTo LoadWAV_Error
            End If

            ' Lockout is disabled up front; the tail re-enables it only when a single valid,
            ' identified selection is loaded.
            cmdLockout.Enabled = False

            If blnWAVLoaded Then
                CloseWAV()
            End If

            PlayStatus("Loading WAV")

            blnPlaying = False
            hsbTime.Value = 0
            lblPosition.Text = FormatTime(0)

            ' clear index table
            grdIndex.Rows.Clear()
            ' Segment state is cleared before the new index is read, so a failed load leaves no
            ' segments from the previous file.
            intCurrSegments = 0
            intCurrentSegment = -1
            Erase udtCurrSegments

            strBaseName = udtFiles(intIndex).strBaseName

            ' time stamped
            If (InStr(1, strBaseName, "#") <> 0) Then
                blnTimeStamped = True
            Else
                blnTimeStamped = False
            End If

            With udtFiles(intIndex)
                intLoadedSystem = .intSystem
                intLoadedID = CInt(.intID)
                intChannel = .intChannel
                dtmTimeStamp = .dtmTimeStamp
            End With

            ' only continue if not currently recording
            ' to this file (and correct system, id)
            If blnRecording And (Not blnTimeStamped) Then
                If (blnSingleAudio Or udtSystems(intActiveSystem).blnSingleAudio Or _
                    (intLoadedSystem = intActiveSystem And intLoadedID = udtActiveChannel.intID)) Then

                    ' Setting intLoadedFile to -1 makes the tail clear intLoadedID and
                    ' intLoadedSystem.
                    intLoadedFile = -1
                    ' format description
                    lblDescription.Text = "Audio file is currently in use.  Try again later."

                    Beep()
                    GoTo LoadWAV_Error

                End If
            End If

            ' Only the "AllSystems" or "ALL" files have ID 0 and no channel; the system may then
            ' be -1, so udtSystems is not touched and Identify is disabled.
            If (intLoadedID = 0) And (intChannel < 0) Then
                lblDescription.Text = "All IDs/Frequencies in System"
                lblComments.Text = ""
                cmdIdentify.Enabled = False
            Else

                With udtSystems(intLoadedSystem)
                    If (intChannel < 0) Then
                        lblDescription.Text = "Unknown"
                        lblComments.Text = ""
                    Else
                        lblDescription.Text = .udtChannels(intChannel).strDescription
                        lblComments.Text = .udtChannels(intChannel).strComments
                    End If
                End With
                cmdIdentify.Enabled = True
            End If

            lblFile.Text = strBaseName & "  Date: " & _
                           Format(dtmTimeStamp, strDateFmt & " " & strTimeFmt & " ddd")

            strCurrWAVFile = strPlayBackPath & strBaseName & ".wav"
            strCurrIDXFile = strPlayBackPath & strBaseName & ".idx"

            ' On failure blnWAVLoaded stays False, because CloseWAV ran above, and the transport
            ' buttons are not enabled.
            If Not PlaybackOpen(strCurrWAVFile) Then
                ' something bad happened, cannot playback open
                GoTo LoadWAV_Error
            Else
                blnWAVLoaded = True
                intWAVSize = CInt(FileLen(strCurrWAVFile))

            End If

            ' load index
            PlayStatus("Loading Index")
            ' LoadIndexList depends on strCurrIDXFile and intLoadedSystem having been set above.
            LoadIndexList()

            ' enable buttons        
            cmdPlay.Enabled = True
            cmdStop.Enabled = True
            cmdRepeat.Enabled = True
            cmdRewind.Enabled = True
            cmdReverse.Enabled = True
            cmdFastForward.Enabled = True
            cmdNextSegment.Enabled = True
            cmdPrevSegment.Enabled = True
            hsbTime.Enabled = True

            LoadWAV = intIndex
            ' The index is recorded only after a full load, so the check at the top skips
            ' reloading on later reselection.
            intLoadedFile = intIndex

        Catch excG As Exception
            frmError.Display(strAppTitle, "Error loading WAV/Index file. ", Err, Me.Name, "LoadWAV", Nothing)
            LoadWAV = 0
        End Try

' Shared tail, reached by normal flow, by the jumps above, or after the Catch.
LoadWAV_Error:

        Try
            PlayStatus("")

            ' reset id
            If (intLoadedFile = -1) Then
                intLoadedID = -1
                intLoadedSystem = -1
            End If

            ' enable lockout button
            ' must be one selected
            If (intLoadedSystem >= 0) And (intLoadedID > 0) And (grdWavFiles.SelectedRows.Count = 1) AndAlso _
                (Not udtSystems(intLoadedSystem).blnScannerLockout) Then
                cmdLockout.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Decodes names of the form "&lt;system&gt;-&lt;id&gt;[!squelch][#stamp]" or "AllSystems"; the
    ''' outputs start as "all systems, no channel, ID 0", and False means the name was rejected.
    ''' </summary>
    Private Function ParseFile(ByVal strFile As String, ByRef intSystem As Integer, ByRef intChannel As Integer, ByRef intID As UInteger, _
        ByRef intSquelchCode As Integer, ByRef dtmTimeStamp As Date) As Boolean

        Dim strBaseName As String
        Dim strPath As String
        Dim strFileName As String

        Dim strSystemNum As String
        Dim strIDNum As String

        Dim intTemp As Integer
        Dim intPos As Integer
        Dim strExtension As String
        Dim strDate As String

        Dim intYear As Integer
        Dim intMonth As Integer
        Dim intDay As Integer
        Dim intHour As Integer
        Dim intMin As Integer
        Dim intSec As Integer

        strPath = ""
        strFileName = ""
        strExtension = ""

        intSystem = -1
        intChannel = -1
        intID = 0
        intSquelchCode = 0

        ' parse filename
        SplitPath(strFile, strPath, strFileName, strExtension)

        Try

            ' check sep
            intPos = InStr(1, strFileName, "#")
            ' The stamp after "#" is read as yyyy MM dd, then one skipped character, then HH mm
            ' ss; Val turns missing digits into zero.
            If (intPos > 0) Then
                ' should have timestamp here
                strDate = Mid(strFileName, intPos + 1)
                strBaseName = Strings.Left(strFileName, intPos - 1)
                intYear = CInt(Val(Strings.Left(strDate, 4)))
                intMonth = CInt(Val(Mid(strDate, 5, 2)))
                intDay = CInt(Val(Mid(strDate, 7, 2)))
                intHour = CInt(Val(Mid(strDate, 10, 2)))
                intMin = CInt(Val(Mid(strDate, 12, 2)))
                intSec = CInt(Val(Mid(strDate, 14, 2)))
                ' TimeSerial gives a time-only value whose OADate is the fraction of a day, so
                ' adding it to the date's OADate combines date and time.
                dtmTimeStamp = Date.FromOADate(DateSerial(intYear, intMonth, intDay).ToOADate() + _
                                     TimeSerial(intHour, intMin, intSec).ToOADate())
            Else
                ' should be no timestamp
                dtmTimeStamp = GetAudioFileDate(strPlayBackPath, strFileName)
                strBaseName = strFileName
            End If

            ' parse basename
            If (StrComp(strBaseName, "AllSystems", CompareMethod.Text) = 0) Then
                intID = 0
                intChannel = -1
                intSystem = -1
            Else
                ' The system part may contain dashes, so each dash is tried as the split point in
                ' turn: it is accepted when the prefix maps to a system and the remainder has as
                ' many dashes as that system's formatted ID. For "12-3-456" where IDs have no
                ' dashes, "12"/"3-456" fails and "12-3"/"456" is tried.
                intPos = 1
                Do
                    intTemp = InStr(intPos, strBaseName, "-")
                    ' When no dash remains the name cannot be split, and it is rejected.
                    If (intTemp = 0) Then
                        ' fail
                        Return False
                    Else

                        strSystemNum = Strings.Left(strBaseName, intTemp - 1)
                        intSystem = SysToIndexFix(strSystemNum)
                        If (intSystem >= 0) Then
                            strIDNum = Mid(strBaseName, intTemp + 1)

                            ' check num dashes
                            If (CharCount(strIDNum, "-", CompareMethod.Text) = _
                                CharCount(FormatID(udtSystems(intSystem).intSystemType, 0), "-", CompareMethod.Text)) Then

                                Exit Do
                            End If
                        End If
                    End If
                    intPos = intTemp + 1
                Loop

                With udtSystems(intSystem)

                    ' "ALL" is compared case-sensitively here and means every ID in the system.
                    If (strIDNum = "ALL") Then
                        intID = 0
                        intChannel = -1
                    Else
                        ' For frequency systems a "!" separates a squelch suffix, and the
                        ' frequency text is scaled by MHZ into the integer ID.
                        If .intSystemType <= SYS_CUSTOM Then
                            intTemp = InStr(1, strIDNum, "!")
                            If (intTemp > 0) Then
                                intSquelchCode = SquelchToCode(Mid(strIDNum, intTemp + 1))
                                strIDNum = Strings.Left(strIDNum, intTemp - 1)
                            End If
                            intID = CUInt(Val(strIDNum) * MHZ)
                        Else
                            intID = ConvertID(.intSystemType, strIDNum)
                        End If

                        ' An ID of zero is rejected, because zero is reserved for the "ALL" files.
                        If (intID = 0) Then
                            ' fail
                            Return False
                        End If
                        ' The squelch code takes part in the channel lookup, and the result can be
                        ' negative when no channel matches.
                        intChannel = SearchChannels(intID, .intChannels, .udtChannels, intSquelchCode)

                    End If
                End With

            End If

        Catch excG As Exception
            frmError.Display(strAppTitle, "Error Parsing Filename: " & strFile, excG, Me.Name, "ParseFile", Nothing)
            Return False
        End Try

        Return True

    End Function


    Private Sub LoadIndexList()

        Dim intSeg As Integer
        Dim intRow As Integer

        Dim strFmt As String
        Dim strTime As String
        Dim strUnits As String
        Dim strComment As String
        Dim intMin As Integer
        Dim intCount As Integer
        Dim intType As Short
        Dim strUIDs As String
        Dim strTGList As String
        Dim strCodes() As String
        Dim intCode As Integer
        Dim intUID As Integer
        Dim intUIDIndex As Integer
        Dim intTG As Integer

        strFmt = ""
        strTime = ""
        strUnits = ""
        strComment = ""
        ReDim strCodes(-1)

        grdIndex.Rows.Clear()

        ' update incase wave file chagnes size
        intWAVLength = PlaybackLength()
        ' A negative length from the player stops the refresh, leaving the grid empty.
        If intWAVLength < 0 Then
            Exit Sub
        End If

        ' set scale and step based on size of file
        If (intWAVLength < 32767) Then
            intScale = 1
            intCount = 10 * intScale
            intMin = 100 * intScale
        ElseIf (intWAVLength < 327670) Then
            intScale = 10
            intCount = 1 * intScale
            intMin = 10 * intScale
        ElseIf (intWAVLength < 3276700) Then
            intScale = 100
            intCount = 1
            intMin = 1 * intScale
        Else
            intScale = 1000
            intCount = 1
            intMin = 1 * intScale
        End If

        ' WinForms lets the user reach only Maximum - LargeChange + 1, so Maximum is set to
        ' length/scale + new LargeChange - 1. For 200000 ms at scale 10 that is 20000 + 100 - 1 =
        ' 20099, and the top value reachable is 20000.
        hsbTime.Maximum = (intWAVLength \ intScale) + hsbTime.LargeChange - 1
        hsbTime.SmallChange = intCount
        intType = CShort(intMin)
        hsbTime.Maximum = hsbTime.Maximum + intType - hsbTime.LargeChange
        hsbTime.LargeChange = CInt(intType)

        lblLength.Text = FormatTime(intWAVLength)

        ' just load index
        intCurrSegments = LoadIndex(strCurrIDXFile, udtCurrSegments, False)
        ' Segments are shown in file order, so each grid row index equals its segment index.
        For intSeg = 0 To intCurrSegments - 1     ' currently formatted
            With udtCurrSegments(intSeg)

                ParseComment(.strComment, strComment, strUIDs)
                ' The UIDs are separated by ";", and each known UID becomes a tooltip line such as
                ' "1234 - 5,6,7" listing its talk groups; unknown UIDs are skipped.
                intCount = ParseLine(strUIDs, strCodes, ";", False, False)
                strTGList = ""
                For intCode = 0 To intCount - 1
                    intUID = CInt(Val(strCodes(intCode)))
                    intUIDIndex = GetUIDIndex(intLoadedSystem, intUID)
                    If intUIDIndex >= 0 Then
                        If strTGList.Length > 0 Then
                            strTGList = strTGList & vbNewLine
                        End If
                        strTGList = strTGList & intUID.ToString & " - "
                        With udtSystems(intLoadedSystem).udtUIDs(intUIDIndex)
                            For intTG = 0 To .intTGCount - 1
                                If (intTG > 0) Then
                                    strTGList = strTGList & ","
                                End If
                                strTGList = strTGList & .intTalkGroups(intTG)
                            Next
                        End With
                    End If
                Next

                strUnits = strComment
                If Not String.IsNullOrEmpty(strUIDs) Then strUnits = strUnits & " UID:" & FormatUnitIDs(intLoadedSystem, strUIDs, True)

                ' Time, length and comment are joined with tabs into one string for GridAddRow to
                ' place in the row.
                strFmt = .strTime & vbTab & .strLength & vbTab & strUnits
            End With

            ' add to list
            intRow = GridAddRow(grdIndex, strFmt)
            ' The grid was cleared at the start, so the row index stored in Tag is also the index
            ' into udtCurrSegments.
            grdIndex.Rows(intRow).Tag = intRow
            If String.IsNullOrEmpty(strTGList) Then
                grdIndex.Rows(intRow).Cells(COL_COMMENTS).ToolTipText = ""
            Else
                grdIndex.Rows(intRow).Cells(COL_COMMENTS).ToolTipText = strTGList
            End If

            ' Segments marked as played in the index file get a green timestamp cell.
            If udtCurrSegments(intSeg).blnPlayed Then
                grdIndex.Rows(intRow).Cells(COL_TIMESTAMP).Style.BackColor = Color.LightGreen
            End If
        Next

        ' resize last column at end
        FitLastColumn(grdIndex)
        ' The selection is cleared, so no segment appears chosen after loading.
        grdIndex.ClearSelection()

        Exit Sub

        ' unable to load index
LoadIndexList_Err:
        frmError.Display(strAppTitle, "Error loading index.", Err, Me.Name, "LoadIndexList", Nothing)

        Resume L1
L1:

    End Sub

    ''' <summary>
    ''' Reads an index whose lines are "date time length[PLAYED] comment...", laying the segments
    ''' end to end in milliseconds: lengths 2.5 and 4 give 0-2500 and 2500-6500. Search mode leaves
    ''' intIndexSize and the frame caption alone.
    ''' </summary>
    Private Function LoadIndex(ByRef strIDXFile As String, ByRef udtSegments() As SEGMENT, ByVal blnSearchMode As Boolean) As Integer

        Dim intFileNum As Short
        Dim intSeg As Integer
        Dim intNextBeg As Integer
        Dim strTemp As String
        Dim strFmt As String
        Dim strComment As String
        Dim strLength As String
        Dim blnPlayed As Boolean
        Dim intCount As Integer
        Dim strLineItems() As String

        ' set index
        intSeg = 0

        ' The array is cleared first, so a missing file returns 0 segments with an empty array.
        Erase udtSegments
        Try

            If FileExists(strIDXFile) Then

                intFileNum = FreeFile()
                FileOpen(intFileNum, strIDXFile, OpenMode.Input)

                ' index size
                If Not blnSearchMode Then intIndexSize = CInt(FileLen(strIDXFile))
                intNextBeg = 0   ' start at beginning

                Do While Not EOF(intFileNum)

                    strTemp = Trim(LineInput(intFileNum))

                    ' add line to sdtFormattedEvents
                    If Not String.IsNullOrEmpty(strTemp) Then
                        intCount = ParseLine(strTemp, strLineItems, " ", False, False)
                        ' Lines with fewer than three fields are ignored.
                        If (intCount >= 3) Then
                            strFmt = strLineItems(0) & " " & strLineItems(1)
                            strLength = strLineItems(2)
                            ' The PLAYED marker is removed from the length before it is checked as
                            ' a number.
                            If (Strings.Right(strLength, 1) = PLAYED) Then
                                blnPlayed = True
                                strLength = Strings.Left(strLength, Len(strLength) - 1)
                            Else
                                blnPlayed = False
                            End If
                            ' A line with a bad date or length is skipped and does not move
                            ' intNextBeg, so later segments keep their offsets.
                            If (IsDate(strFmt) And IsNumeric(strLength)) Then
                                strComment = ""
                                ' The upper bound is taken once, from the field count, before
                                ' intCount is reused as the counter, so fields 3 onward are joined
                                ' into the comment.
                                For intCount = 3 To intCount - 1
                                    strComment = Trim(strComment & " " & strLineItems(intCount))
                                Next
                                ' The "RadioID:" tag is rewritten as "UID:", so the comment uses
                                ' one tag for later parsing and display.
                                strComment = Replace(strComment, "RadioID:", "UID:")
                                ReDim Preserve udtSegments(intSeg)
                                With udtSegments(intSeg)
                                    .dtmTime = CDate(strFmt)
                                    .intBeg = intNextBeg
                                    ' The length in seconds becomes milliseconds, with CInt
                                    ' rounding: "2.5" gives 2500.
                                    .intEnd = CInt(intNextBeg + Val(strLength) * 1000)
                                    .strTime = strFmt
                                    .strLength = strLength
                                    .strComment = strComment
                                    .blnPlayed = blnPlayed
                                    intNextBeg = .intEnd
                                End With
                                intSeg = intSeg + 1
                            End If
                        End If
                    End If

                Loop

            End If

            ' The changed flag is cleared after every load, including loads in search mode.
            blnIndexChanged = False

        Catch excG As Exception

            frmError.Display(strAppTitle, "Error loading index file.", excG, Me.Name, "LoadIndex", Nothing)

        Finally
            ' reset segment
            If intFileNum > 0 Then iFileClose(intFileNum)
            If (Not blnSearchMode) Then
                fraSegments.Text = "Audio Segments  (" & intSeg.ToString() & ")"
            End If

        End Try

        Return intSeg

    End Function

End Class
