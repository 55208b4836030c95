Imports System.IO
Imports System.Reflection

''' <summary>
''' Recording per call (modRecord over the stand-in sound card) and the Audio Player: file list,
''' segments, cut, comment and search, and the rules they rest on.
''' </summary>
Public Class RecordTests
    Implements IDisposable

    ''' <summary>
    ''' This is the per-test folder that holds the INI, the recordings and their .idx files.
    ''' </summary>
    Private ReadOnly strFolder As String
    Private WithEvents tmrAnswer As New Timer With {.Interval = 200}
    ''' <summary>
    ''' This text is typed into the comment form when tmrAnswer meets it.
    ''' </summary>
    Private strAnswerComment As String

    Public Sub New()
        strFolder = Path.Combine(Path.GetTempPath(), "idt-rec-" & Guid.NewGuid.ToString) & "/"
        Directory.CreateDirectory(strFolder)
        strIniFile = strFolder & "IDTrackIII.ini"
        ' Form positions are read from this test's own INI before the rest of the start-up steps
        ' run.
        FormsInitialize(strIniFile)
        SetFormats()
        InitTimers()
        LoadSettings()
        ' Recording and playback share one folder, so the player lists exactly what modRecord
        ' wrote.
        strAudioPath = strFolder
        strPlayBackPath = strFolder
        intSystems = 1
        ReDim udtSystems(0)
        ClearSystem(udtSystems(0))
        With udtSystems(0)
            .strSystemName = "Metro Trunk"
            .intSystemType = SYS_TYPE2
            ' A single channel with ID 1616 makes recordings for it use the file name "Metro
            ' Trunk-01616", the system name plus a five-digit ID.
            .intChannels = 1
            ReDim .udtChannels(0)
            ClearChannel(.udtChannels(0))
            .udtChannels(0).intID = 1616
            .udtChannels(0).strDescription = "PD Dispatch"
        End With
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Stop()
        ' frmPlayer is the shared My.Forms instance, so it is closed so that the next test opens
        ' it afresh.
        If IDTrackerIII.My.MyProject.Forms.frmPlayer.Visible Then IDTrackerIII.My.MyProject.Forms.frmPlayer.Close()
    End Sub

    ''' <summary>Answers the program's modal questions: Yes to a message box, OK to the comment form.</summary>
    Private Sub tmrAnswer_Tick(sender As Object, e As EventArgs) Handles tmrAnswer.Tick
        ' ToArray takes a snapshot, because answering a dialog closes it and changes
        ' Application.OpenForms.
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If objForm Is IDTrackerIII.My.MyProject.Forms.frmAddComment AndAlso objForm.Visible Then
                CType(objForm, frmAddComment).txtComment.Text = strAnswerComment
                CType(objForm, frmAddComment).cmdOk.PerformClick()
            ElseIf objForm.Modal And Not TypeOf objForm Is frmAddComment Then
                objForm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Sub RecordCall(ByVal strName As String, ByVal intMs As Integer, ByVal strComment As String)
        ' RecordStart must succeed. The sleep sets the call's length, and RecordStop appends one
        ' .idx line carrying the comment.
        Assert.True(RecordStart(strName))
        Threading.Thread.Sleep(intMs)
        RecordStop(0, strComment)
    End Sub

    ''' <summary>
    ''' Records two calls into each named file, opens the player and selects the first file it
    ''' found, as a user does. Returns that file's name.
    ''' </summary>
    Private Function OpenRecordedFile(ParamArray strNames() As String) As String
        For Each strName As String In strNames
            RecordCall(strName, 700, "UID:1234")
            ' Each .idx line starts with a timestamp to the second. Without this gap, the two
            ' calls could share a timestamp.
            Threading.Thread.Sleep(1100) ' the two calls start in different seconds
            RecordCall(strName, 900, "")
        Next
        With IDTrackerIII.My.MyProject.Forms.frmPlayer
            .Display()
            .grdWavFiles.ClearSelection()
            For Each objRow As DataGridViewRow In .grdWavFiles.Rows
                ' The first row whose Tag is 0 is selected. Its first cell decides which of the
                ' two known file names is returned.
                If objRow.Tag = 0 Then
                    objRow.Selected = True
                    Return IIf(objRow.Cells(0).Value = "All Systems", "AllSystems", "Metro Trunk-01616")
                End If
            Next
        End With
        ' An empty string comes back when no row has Tag 0.
        Return ""
    End Function

    <Fact>
    Public Sub RecordedCallsAreListedInThePlayerWithTheirSegments()
        OpenRecordedFile("Metro Trunk-01616")
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        Dim strLines() As String = File.ReadAllLines(strFolder & "Metro Trunk-01616.idx")
        Assert.Equal(2, strLines.Length)
        ' The first call's comment is written at the end of its .idx line.
        Assert.EndsWith(" UID:1234", strLines(0))
        With objPlayer.grdWavFiles
            Assert.Equal(1, .Rows.Count)
            Assert.Equal("Metro Trunk", .Rows(0).Cells(0).Value)
            Assert.Equal("PD Dispatch", .Rows(0).Cells(4).Value)
        End With
        Assert.Equal(2, objPlayer.grdIndex.Rows.Count)
        ' The first 17 characters of an .idx line are its timestamp, and the player shows them in
        ' the segment's first cell.
        Assert.Equal(strLines(1).Substring(0, 17), objPlayer.grdIndex.Rows(1).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub SearchThenCutRemovesOneSegmentFromTheWavAndTheIndex()
        ' The search reads the other file's index after the loaded one's.
        Dim strName As String = OpenRecordedFile("Metro Trunk-01616", "AllSystems")
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        objPlayer.chkSearchUnitID.Checked = True
        objPlayer.txtUID.Text = "1234"
        objPlayer.cmdSearch.PerformClick()
        Assert.Equal(2, objPlayer.grdSearch.Rows.Count)
        ' The size before the cut is kept so the bytes removed can be measured.
        Dim intSize As Long = FileLen(strFolder & strName & ".wav")
        objPlayer.grdIndex.Rows(0).Selected = True
        tmrAnswer.Start()
        objPlayer.cmdCutSegment.PerformClick()
        tmrAnswer.Stop()
        Dim strLines() As String = File.ReadAllLines(strFolder & strName & ".idx")
        Assert.Equal(1, strLines.Length)
        ' The cut removes the first, commented segment, so only the second call's line remains.
        Assert.DoesNotContain("UID:1234", strLines(0))
        ' The removed segment is a 700 ms call. At 8000 bytes a second that is about 5600 bytes,
        ' and the range allows for timing slack.
        Assert.InRange(intSize - FileLen(strFolder & strName & ".wav"), 5000, 6500)
    End Sub

    <Fact>
    Public Sub ACommentAndUnitIdGoIntoTheIndexAndTheSystem()
        OpenRecordedFile("Metro Trunk-01616")
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        ' The second, uncommented segment is selected.
        objPlayer.grdIndex.Rows(1).Selected = True
        ' Text before " - " goes into the index line. The part after it becomes the description of
        ' unit 101 in system 0.
        strAnswerComment = "Engine 5 UID:101 - Car 5"
        tmrAnswer.Start()
        objPlayer.cmdComment.PerformClick()
        tmrAnswer.Stop()
        Assert.EndsWith(" Engine 5 UID:101", File.ReadAllLines(strFolder & "Metro Trunk-01616.idx")(1))
        Assert.Equal("Car 5", GetUIDDescription(0, 101))
    End Sub

    <Fact>
    Public Sub SearchFindsASegmentByItsTimeWindow()
        OpenRecordedFile("Metro Trunk-01616")
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        ' The first call's time is read from its .idx timestamp.
        Dim dtmFirst As Date = CDate(File.ReadAllLines(strFolder & "Metro Trunk-01616.idx")(0).Substring(0, 17))
        objPlayer.chkSearchTime.Checked = True
        objPlayer.txtDate.Text = Format(dtmFirst, strDateFmt)
        ' The search time is 30 s before the first call, so the 00:00 to 00:30 window ends at that
        ' call. The second call starts at least 1.8 s later (700 ms call plus 1100 ms pause),
        ' which puts it outside the window.
        objPlayer.txtTime.Text = Format(dtmFirst.AddSeconds(-30), strTimeFmt)
        objPlayer.txtWindowBeg.Text = "00:00"
        objPlayer.txtWindowEnd.Text = "00:30"
        objPlayer.cmdSearch.PerformClick()
        Assert.Equal(1, objPlayer.grdSearch.Rows.Count)
        Assert.Equal("Metro Trunk", objPlayer.grdSearch.Rows(0).Cells(0).Value)
    End Sub

    <Fact>
    Public Sub FileNamesGiveSystemChannelAndTimeStamp()
        ' ParseFile is private, so it is invoked by reflection. Its ByRef results are written back
        ' into objArgs, which is why objArgs is read after each call.
        Dim objParse As MethodInfo = GetType(frmPlayer).GetMethod("ParseFile", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim objArgs() As Object
        objArgs = {"Metro Trunk-01616.wav", 0, 0, 0UI, 0, Date.MinValue}
        ' A plain "system-ID" name gives system 0, channel 0 and ID 1616.
        Assert.True(objParse.Invoke(IDTrackerIII.My.MyProject.Forms.frmPlayer, objArgs))
        Assert.Equal({0, 0, 1616UI}, {objArgs(1), objArgs(2), objArgs(3)})
        ' "ALL" plus a "#yyyyMMdd-HHmmss" suffix gives channel -1, ID 0, and the suffix as the
        ' file's date.
        objArgs = {"Metro Trunk-ALL#20240105-134500.wav", 0, 0, 0UI, 0, Date.MinValue}
        Assert.True(objParse.Invoke(IDTrackerIII.My.MyProject.Forms.frmPlayer, objArgs))
        Assert.Equal({0, -1, 0UI}, {objArgs(1), objArgs(2), objArgs(3)})
        Assert.Equal(New Date(2024, 1, 5, 13, 45, 0), objArgs(5))
        objArgs = {"AllSystems.wav", 0, 0, 0UI, 0, Date.MinValue}
        Assert.True(objParse.Invoke(IDTrackerIII.My.MyProject.Forms.frmPlayer, objArgs))
        Assert.Equal(-1, objArgs(1))
        ' A name whose system is not loaded is rejected.
        Assert.False(objParse.Invoke(IDTrackerIII.My.MyProject.Forms.frmPlayer, {"Unknown Net-01616.wav", 0, 0, 0UI, 0, Date.MinValue}))
    End Sub

    ''' <summary>Writes intSeconds of 8 kHz 8-bit silence as strName.wav.</summary>
    Private Sub WriteSilence(ByVal strName As String, ByVal intSeconds As Integer)
        ' The data is 8000 bytes per second, so 12 s gives 96000 bytes.
        Dim intBytes As Integer = intSeconds * 8000
        Dim bytHeader() As Byte = {82, 73, 70, 70, 0, 0, 0, 0, 87, 65, 86, 69, 102, 109, 116, 32, 16, 0, 0, 0, 1, 0, 1, 0,
                                   64, 31, 0, 0, 64, 31, 0, 0, 1, 0, 8, 0, 100, 97, 116, 97}
        Using objWav As New FileStream(strFolder & strName & ".wav", FileMode.Create)
            objWav.Write(bytHeader, 0, bytHeader.Length)
            ' The sample count follows the fixed header as a four-byte integer.
            objWav.Write(BitConverter.GetBytes(intBytes), 0, 4)
            ' Every sample is 128, the mid level of unsigned 8-bit audio.
            objWav.Write(Enumerable.Repeat(CByte(128), intBytes).ToArray, 0, intBytes)
        End Using
    End Sub

    <Fact>
    Public Sub PreviousFromASegmentStartGoesToTheSegmentBefore()
        ' Segments at 0, 3.00 and 8.00 s.
        WriteSilence("Metro Trunk-01616", 12)
        ' The index gives segment lengths of 3, 5 and 4 s, so segments start at 0, 3 and 8 s,
        ' filling the 12 s file.
        File.WriteAllLines(strFolder & "Metro Trunk-01616.idx", {"003.000", "005.000", "004.000"}.Select(Function(l, i) Format(New Date(2024, 3, 2, 8, i, 0), strLogTimeFmt) & " " & l))
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        objPlayer.Display()
        objPlayer.grdWavFiles.ClearSelection()
        objPlayer.grdWavFiles.Rows(0).Selected = True
        ' Two Next clicks move from the file's start to the third segment, at 8 s.
        objPlayer.cmdNextSegment.PerformClick()
        objPlayer.cmdNextSegment.PerformClick()
        Assert.Equal("00:08.00", objPlayer.lblPosition.Text)
        ' From a segment's exact start, Previous goes to the previous segment rather than staying
        ' at 8.00.
        objPlayer.cmdPrevSegment.PerformClick()
        Assert.Equal("00:03.00", objPlayer.lblPosition.Text)
    End Sub

    <Fact>
    Public Sub UnitSearchMatchesWholeUnitIDsOnly()
        WriteSilence("Metro Trunk-01616", 3)
        ' The three lines test prefix matches: 12345 must not match 1234, 2201;1234 must match
        ' through its second ID, and 220 must not match.
        File.WriteAllLines(strFolder & "Metro Trunk-01616.idx", {"UID:12345", "Tac UID:2201;1234 - Car 1", "UID:220"}.Select(Function(l, i) Format(New Date(2024, 3, 2, 8, i, 0), strLogTimeFmt) & " 001.000 " & l))
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        objPlayer.Display()
        objPlayer.chkSearchUnitID.Checked = True
        objPlayer.txtUID.Text = "1234"
        objPlayer.cmdSearch.PerformClick()
        Assert.Equal(1, objPlayer.grdSearch.Rows.Count)
    End Sub

    <Fact>
    Public Sub LockoutIsOfferedForTheLoadedFileOnceItsRowAloneIsSelected()
        ' Two files give the player two rows.
        WriteSilence("Metro Trunk-01616", 3)
        WriteSilence("Metro Trunk-01648", 3)
        Dim objPlayer As frmPlayer = IDTrackerIII.My.MyProject.Forms.frmPlayer
        objPlayer.Display()
        With objPlayer.grdWavFiles
            .ClearSelection()
            .Rows(0).Selected = True
            ' As Mono does on a click: the new row is selected before the old one is released.
            .Rows(1).Selected = True
            .Rows(0).Selected = False
        End With
        ' The lockout button must be enabled even though both rows were briefly selected together.
        Assert.True(objPlayer.cmdLockout.Enabled)
    End Sub

    <Fact>
    Public Sub AFileThatReachesMaxRecordTimeIsRenamedByItsFirstEntry()
        ' A minute of 8 kHz 8-bit silence already recorded, then one more call.
        WriteSilence("Metro Trunk-01616", 60)
        ' The existing file already holds 60 s. Its single index entry, dated 2024-03-02 08:05:09,
        ' names the file once it is renamed.
        File.WriteAllText(strFolder & "Metro Trunk-01616.idx", Format(New Date(2024, 3, 2, 8, 5, 9), strLogTimeFmt) & " 060.000" & vbCrLf)
        ' The 60 s already recorded reaches a limit of 1.
        intMaxRecordTime = 1
        RecordCall("Metro Trunk-01616", 700, "")
        Assert.False(File.Exists(strFolder & "Metro Trunk-01616.wav"))
        Assert.True(File.Exists(strFolder & "Metro Trunk-01616#20240302-080509.wav"))
        ' The new call's line follows the old entry in the renamed index.
        Assert.Equal(2, File.ReadAllLines(strFolder & "Metro Trunk-01616#20240302-080509.idx").Length)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ACallRecordedOnALaterDayRollsTheFileOverOnlyWithAudioFileRollover(ByVal blnRollover As Boolean)
        WriteSilence("Metro Trunk-01616", 1)
        ' The existing file's only entry is on 2024-03-02, so a call recorded today falls on a
        ' later day.
        File.WriteAllText(strFolder & "Metro Trunk-01616.idx", Format(New Date(2024, 3, 2, 8, 5, 9), strLogTimeFmt) & " 001.000" & vbCrLf)
        blnAudioRollover = blnRollover
        blnGlobalRecordOn = True
        ' With global recording on, RECORD_ALL set, and the active system and channel set,
        ' SetRecord starts a recording for that channel.
        udtSystems(0).intRecordMode = RECORD_ALL
        intActiveSystem = 0
        udtActiveChannel = udtSystems(0).udtChannels(0)
        Try
            SetRecord()
            Threading.Thread.Sleep(700)
            RecordStop(0, "")
        Finally
            ' Recording is switched off and no system is left active, so later tests start idle.
            blnGlobalRecordOn = False
            intActiveSystem = -1
        End Try
        ' The old file is renamed by its first entry's timestamp only when rollover is on.
        Assert.Equal(blnRollover, File.Exists(strFolder & "Metro Trunk-01616#20240302-080509.wav"))
    End Sub

    <Fact>
    Public Sub AMissingRecordDeviceLeavesTheRecordAliasFree()
        IDTrackerIII.My.MyProject.Forms.frmDebug.Show() ' the failure is shown there
        ' Device index 1 makes RecordStart fail and return False.
        intWavIn = 1
        Assert.False(RecordStart("Metro Trunk-01616"))
        intWavIn = 0
        ' Recording again on device 0 must succeed, which shows the failed start did not leave the
        ' recording in use.
        RecordCall("Metro Trunk-01616", 700, "")
        Assert.True(File.Exists(strFolder & "Metro Trunk-01616.wav"))
    End Sub

End Class
