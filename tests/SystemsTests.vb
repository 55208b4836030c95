Imports System.IO
Imports System.Reflection

''' <summary>
''' Systems saved to their .sys, .sit, .uid and .lo files and loaded back, the ID List file, a CSV
''' import and an opened import configuration, the settings in the INI, Settings' Clear, the main
''' window's right-click menu and auto-save reaching those files, System Edit's refresh of the ID
''' List and a failed save, and the Log Viewer reading a system's log; then the look-up rules these
''' rest on.
''' </summary>
Public Class SystemsTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temp folder ending in "/", so every file a test saves sits apart
    ''' from the files of other tests.
    ''' </summary>
    Private ReadOnly strFolder As String
    ''' <summary>
    ''' These are the program's default form instances; when a property here is set to Nothing, the
    ''' next read creates a fresh form.
    ''' </summary>
    Private ReadOnly objForms As IDTrackerIII.My.MyProject.MyForms = IDTrackerIII.My.MyProject.Forms
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it still fires while a modal dialog is
    ''' running its own message loop.
    ''' </summary>
    Private WithEvents tmrAnswer As New Timer With {.Interval = 200}
    ''' <summary>
    ''' What a tick does to a visible System Edit form; only the tests that open System Edit set it.
    ''' </summary>
    Private objEdit As Action(Of frmSystemEdit)

    ''' <summary>
    ''' The order matters: the INI path is set before FormsInitialize and LoadSettings, which read
    ''' from it.
    ''' </summary>
    Public Sub New()
        strFolder = Path.Combine(Path.GetTempPath(), "idt-sys-" & Guid.NewGuid.ToString) & "/"
        Directory.CreateDirectory(strFolder)
        strIniFile = strFolder & "IDTrackIII.ini"
        FormsInitialize(strIniFile)
        strUserDataPath = strFolder
        SetFormats()
        InitTimers()
        ' Zeroed before LoadSettings, so that call starts with no data paths.
        intDataPaths = 0
        LoadSettings()
        ' The paths are set again after LoadSettings so the data and audio files land in the temp
        ' folder, whatever the INI held.
        strUserDataPath = strFolder
        strAudioPath = strFolder
        strIDListFile = strFolder & "IDList.dat"
        ' One system, Metro Trunk, whose files the tests below save, check and load.
        intSystems = 1
        ReDim udtSystems(0)
        ClearSystem(udtSystems(0))
        udtSystems(0).strSystemName = "Metro Trunk"
        udtSystems(0).strSystemFile = "Metro Trunk.sys"
        udtSystems(0).intSystemType = SYS_TYPE2
    End Sub

    ''' <summary>
    ''' Clears state between tests: open forms other than the main window are disposed, and the form
    ''' properties are reset so the next test builds new ones.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Stop()
        ' OpenForms is copied into a list first because disposing a form removes it from that
        ' collection during the loop.
        For Each objForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If Not TypeOf objForm Is frmIDTracker Then objForm.Dispose()
        Next
        IDTrackerIII.My.MyProject.Forms.frmIDs = Nothing
        IDTrackerIII.My.MyProject.Forms.frmFileImport = Nothing
        IDTrackerIII.My.MyProject.Forms.frmLogViewer = Nothing
        IDTrackerIII.My.MyProject.Forms.frmSettings = Nothing
        intSystems = 0
        udtSystems = Nothing
    End Sub

    ''' <summary>Answers the program's modal questions: Yes to a message box, Save in System Edit.</summary>
    Private Sub tmrAnswer_Tick(sender As Object, e As EventArgs) Handles tmrAnswer.Tick
        ' ToArray takes a snapshot, because answering a form can close it and change OpenForms.
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToArray
            ' A visible System Edit form goes to objEdit; any other modal form gets DialogResult
            ' Yes, which closes it and makes ShowDialog return Yes.
            If TypeOf objForm Is frmSystemEdit AndAlso objForm.Visible Then
                objEdit(CType(objForm, frmSystemEdit))
            ElseIf objForm.Modal And Not TypeOf objForm Is frmSystemEdit Then
                objForm.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    ''' <summary>A row for Metro Trunk's 1616 in the ID List, as a call leaves it.</summary>
    Private Sub AddListRow(ByVal intHits As Integer)
        ' A tab-separated row: system, zero-padded ID, an empty field, description, time, hits,
        ' and a final 57.
        Dim intRow As Integer = GridAddRow(objForms.frmIDs.grdIDs, "Metro Trunk" & vbTab & "01616" & vbTab & "" & vbTab & "PD Dispatch" & vbTab & "26/12/15 02:40:08" & vbTab & intHits & vbTab & "57")
        ' The Hits cell is set again to the Integer itself, replacing the value that came from the
        ' row text.
        objForms.frmIDs.grdIDs.Rows(intRow).Cells(LIST_HITS).Value = intHits
    End Sub

    <Fact>
    Public Sub SystemSavedAndLoadedBackHoldsTheSameData()
        ' Every part the system's files hold is filled in: alerts, ID limits, sites with
        ' frequencies, a channel, a lockout and two unit IDs.
        With udtSystems(0)
            .intAlerts = 4
            .blnIDLimits = True
            .intIDLimits = 1
            ReDim .udtIDLimits(0)
            .udtIDLimits(0) = New LIMIT With {.strName = "Police", .intLo = 1600, .intHi = 1700, .blnEnabled = True}
            .intSites = 2
            ReDim .udtSites(1)
            .udtSites(0) = New SITE With {.strName = "North", .intFrequencies = 1, .udtFrequencies = {New FREQUENCY With {.intFrequency = 851012500UI}}}
            .udtSites(1) = New SITE With {.strName = "South", .intFrequencies = 2, .udtFrequencies = {New FREQUENCY With {.intFrequency = 852012500UI}, New FREQUENCY With {.intFrequency = 852537500UI}}}
            .intChannels = 1
            ReDim .udtChannels(0)
            ClearChannel(.udtChannels(0))
            .udtChannels(0).intID = 1616
            .udtChannels(0).intFlags = 6
            .udtChannels(0).intSites = 2
            .udtChannels(0).strDescription = "PD Dispatch"
            .intLockouts = 1
            .udtLockouts = {New LOCKOUT_ID With {.intID = 1648, .dtmTime = Now, .strComment = "Tac"}}
            .intUIDs = 2
            .udtUIDs = {New UNIT_ID With {.intID = 1234, .strDescription = "Car 1", .intTGCount = 1, .intTalkGroups = {1616}},
                        New UNIT_ID With {.intID = 2201, .strDescription = "Truck"}}
        End With
        ' The save writes the system's .sys, .sit, .uid and .lo files to strFolder.
        SaveSystemFile(0)

        Dim udtBack As New SYSTEM_STRUCT
        ClearSystem(udtBack)
        udtBack.strSystemName = "Metro Trunk"
        ' Setting -1 first means the SYS_TYPE2 assertion can only pass if the type was read from
        ' the file.
        udtBack.intSystemType = -1
        ' The load goes into a separate structure, so the comparisons check what the files hold
        ' and not what is still in memory.
        LoadSystemFile(0, udtBack)

        Assert.Equal(SYS_TYPE2, udtBack.intSystemType)
        Assert.Equal(4, udtBack.intAlerts)
        Assert.Equal("Police", udtBack.udtIDLimits(0).strName)
        Assert.Equal(1700, udtBack.udtIDLimits(0).intHi)
        Assert.Equal(2, udtBack.intSites)
        Assert.Equal(2, udtBack.udtSites(1).intFrequencies)
        Assert.Equal(1616UI, udtBack.udtChannels(0).intID)
        Assert.Equal(6, udtBack.udtChannels(0).intFlags)
        Assert.Equal(2, udtBack.udtChannels(0).intSites)
        Assert.Equal(1, udtBack.intLockouts)
        Assert.Equal(1648UI, udtBack.udtLockouts(0).intID)
        Assert.Equal("Tac", udtBack.udtLockouts(0).strComment)
        Assert.Equal(2, udtBack.intUIDs)
        Assert.Equal({1616}, udtBack.udtUIDs(0).intTalkGroups)
        Assert.Equal("Truck", udtBack.udtUIDs(1).strDescription)
        ' Truck was given no talk groups, so its count comes back 0.
        Assert.Equal(0, udtBack.udtUIDs(1).intTGCount)
    End Sub

    <Fact>
    Public Sub IdListSavedAndLoadedBackMatchesNewCalls()
        blnDisplayList = False
        AddListRow(3)
        ' Writes the list to strIDListFile in the temp folder.
        SaveIDList(False)
        ' Dropping the form makes objForms create a new frmIDs, so the row shown next has to come
        ' from the saved file.
        IDTrackerIII.My.MyProject.Forms.frmIDs = Nothing

        objForms.frmIDs.Show()
        ' Exactly one row shows that loading did not add the row a second time.
        Assert.Equal(1, objForms.frmIDs.grdIDs.Rows.Count)
        Assert.Equal("PD Dispatch", objForms.frmIDs.grdIDs.Rows(0).Cells(3).Value)
        ' LogID finds an existing row for a call by this Tag.
        Assert.Equal(FormatSystemIndex(0, 1616UI, 0), objForms.frmIDs.grdIDs.Rows(0).Tag)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("::")>
    Public Sub CsvRowsImportWithTheirIdentifiedFlag(ByVal strOther As String)
        Dim objForm As frmFileImport = objForms.frmFileImport
        Dim objType As Type = GetType(frmFileImport)
        udtFileImport.intSystemType = SYS_TYPE2
        objForm.Show()
        ' An empty strOther gives the comma; "::" tests a delimiter longer than one character.
        Dim strDelimiter As String = IIf(strOther = "", ",", strOther)
        ' Sets the form's private line buffer directly, as if a file had been read; with "::" the
        ' first line becomes "2001::Fire Dispatch::yes".
        objType.GetField("strLines", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objForm, Split("2001,Fire Dispatch,yes|2002,Fire Tac,no|2003,EMS,yes".Replace(",", strDelimiter), "|"))
        ' The line count has to match the three lines in the buffer.
        objType.GetField("intLines", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objForm, 3)
        ' A delimiter typed into Other may be longer than one character.
        objForm.txtOther.Text = strOther
        objForm.chkOther.Checked = strOther <> ""
        objType.GetMethod("DisplayData", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForm, Nothing)
        Dim objAssign As MethodInfo = objType.GetMethod("AssignColumn", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Columns 0 and 1 become the ID and the description, as the asserts on intID and
        ' strDescription show; column 2, the yes/no column, is assigned field 5.
        objAssign.Invoke(objForm, New Object() {0, 1})
        objAssign.Invoke(objForm, New Object() {1, 3})
        objAssign.Invoke(objForm, New Object() {2, 5})
        objForm.cmdOK.PerformClick()

        Assert.Equal(3, udtFileImport.intChannels)
        Assert.Equal(2001UI, udtFileImport.udtChannels(0).intID)
        Assert.Equal("EMS", udtFileImport.udtChannels(2).strDescription)
        ' Identified replaces the unidentified flag 1; it is not added to it.
        Assert.Equal({2, 1, 2}, udtFileImport.udtChannels.Select(Function(c) c.intFlags).ToArray)
    End Sub

    <Fact>
    Public Sub AnOpenedFixedWidthConfigurationKeepsItsColumnsAndFolderAndImportsFromTheColumnsTheDataHas()
        Const FLAGS As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim objForm As frmFileImport = objForms.frmFileImport
        Dim objType As Type = GetType(frmFileImport)
        udtFileImport.intSystemType = SYS_TYPE2
        ' Only the configs folder is created; the data folder is just a path here.
        strImportPath = strFolder & "data/"
        strConfigPath = strFolder & "configs/"
        Directory.CreateDirectory(strConfigPath)
        objForm.Show()
        ' As Open reads Pager.icf: fixed width, ID 4 wide, Description 13, Comment and Flags 0.
        Dim objConfig As ValueType = objType.GetField("udtConfig", FLAGS).GetValue(objForm) ' not copied as an Object would be
        ' COLUMN is a private nested structure, so it is reached through reflection.
        Dim objColumnType As Type = objType.GetNestedType("COLUMN", BindingFlags.NonPublic)
        Dim objColumns As Array = Array.CreateInstance(objColumnType, 4)
        For i As Integer = 0 To 3
            ' Activator returns a boxed COLUMN, so SetValue changes that box, and the box's
            ' contents are then copied into the array.
            Dim objColumn As ValueType = Activator.CreateInstance(objColumnType)
            ' IDs are four characters wide and descriptions thirteen: "2002Fire Tac     Mutual"
            ' splits into 2002, "Fire Tac" plus five spaces, and the leftover "Mutual".
            objColumnType.GetField("intField").SetValue(objColumn, {1, 3, 4, 7}(i))
            objColumnType.GetField("intWidth").SetValue(objColumn, {4, 13, 0, 0}(i))
            objColumns.SetValue(objColumn, i)
        Next
        Dim objSet As Action(Of String, Object) = Sub(strField, objValue) objConfig.GetType.GetField(strField).SetValue(objConfig, objValue)
        objSet("strName", "Pager") : objSet("intFileType", 2) : objSet("intColumns", 4) : objSet("udtColumns", objColumns)
        objType.GetField("udtConfig", FLAGS).SetValue(objForm, objConfig)
        ' Loads the configuration into the form as Open would.
        objType.GetMethod("ApplySettings", FLAGS).Invoke(objForm, Nothing)

        ' A redraw keeps the text after the last width in the last, zero-width column.
        objType.GetField("strLines", FLAGS).SetValue(objForm, {"2001Fire Dispatch", "2002Fire Tac     Mutual"})
        objType.GetField("intLines", FLAGS).SetValue(objForm, 2)
        objType.GetMethod("DisplayData", FLAGS).Invoke(objForm, Nothing)
        ' The second call is the redraw; the asserts check the grid it leaves behind.
        objType.GetMethod("DisplayData", FLAGS).Invoke(objForm, Nothing)
        Assert.Equal(4, objForm.grdImport.Columns.Count)
        Assert.Equal("Mutual", objForm.grdImport.Rows(1).Cells(3).Value)

        ' Flags set to None is saved so to the folder Pager.icf came from.
        objType.GetMethod("AssignColumn", FLAGS).Invoke(objForm, New Object() {3, 0})
        objType.GetMethod("mnuSaveConfig_Click", FLAGS).Invoke(objForm, New Object() {Nothing, EventArgs.Empty})
        ' The key number counts from 1, so grid column 3 is Column4, and "0,0" is its field and
        ' width, read from strConfigPath plus the configuration name Pager and ".icf".
        Assert.Equal("0,0", ReadIniString(strConfigPath & "Pager.icf", "Settings", "Column4", "", 32))

        ' Data narrower than the configuration: its Comment column is not in the grid.
        objType.GetField("strLines", FLAGS).SetValue(objForm, {"2001Fire Dispatch"})
        objType.GetField("intLines", FLAGS).SetValue(objForm, 1)
        objType.GetMethod("DisplayData", FLAGS).Invoke(objForm, Nothing)
        ' The timer runs only around the click, so any question OK asks about the missing column
        ' gets Yes.
        tmrAnswer.Start()
        objForm.cmdOK.PerformClick()
        tmrAnswer.Stop()
        Assert.Equal(1, udtFileImport.intChannels)
        Assert.Equal("Fire Dispatch", udtFileImport.udtChannels(0).strDescription)
    End Sub

    <Fact>
    Public Sub SettingsSaveWithNoSerialPortAndReadBack()
        ' Port 3 has no matching item in cboPort here, so nothing is selected, yet the save must
        ' still keep 3.
        intPort = 3
        objForms.frmSettings.Show()
        Assert.Equal(-1, objForms.frmSettings.cboPort.SelectedIndex)
        objForms.frmSettings.txtSaveDataInterval.Text = "7"
        ' The private Save handler is called through reflection; it writes the settings to the
        ' temp INI.
        GetType(frmSettings).GetMethod("cmdSave_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForms.frmSettings, New Object() {Nothing, EventArgs.Empty})

        ' Both values are cleared, so after LoadSettings they can only hold what the INI gave.
        intSaveDataInterval = 0
        intPort = 0
        LoadSettings()
        Assert.Equal(7, intSaveDataInterval)
        Assert.Equal(3, intPort)
    End Sub

    <Fact>
    Public Sub RightClickRecordingAndLoggingAreSavedToTheIni()
        ' Both start off, so each menu click has to turn its setting on.
        blnGlobalRecordOn = False
        blnGlobalLoggingOn = False
        Try
            objForms.frmIDTracker.mnuRecording.PerformClick()
            objForms.frmIDTracker.mnuLogging.PerformClick()
            SaveSettings() ' as Exit does
            blnGlobalRecordOn = False
            blnGlobalLoggingOn = False
            LoadSettings()
            Assert.True(blnGlobalRecordOn)
            Assert.True(blnGlobalLoggingOn)
        Finally
            ' Turns recording and logging off again, because the main window and these globals are
            ' shared with the other tests.
            SetRecordMode(False)
            SetLoggingMode(False)
        End Try
    End Sub

    <Fact>
    Public Sub ResetAllCountsZeroesTheHitsThatExitSaves()
        With udtSystems(0)
            .intChannels = 1
            ReDim .udtChannels(0)
            ClearChannel(.udtChannels(0))
            .udtChannels(0).intID = 1616
            .udtChannels(0).intHits = 5
        End With
        ' The system as loaded from its file: 5 hits, nothing modified since.
        SaveSystemFile(0)
        udtSystems(0).blnModified = False
        AddListRow(5)

        ' Yes answers the confirmation that Reset All Counts asks for.
        tmrAnswer.Start()
        objForms.frmIDTracker.mnuResetAllCounts.PerformClick()
        tmrAnswer.Stop()
        ' Exit's saves.
        SaveSystems()
        SaveIDList(False)

        Dim udtBack As New SYSTEM_STRUCT
        ClearSystem(udtBack)
        udtBack.strSystemName = "Metro Trunk"
        LoadSystemFile(0, udtBack)
        Assert.Equal(0, udtBack.udtChannels(0).intHits)
        ' The first line of IDList.dat is split on commas, and the field at LIST_HITS must read
        ' "0".
        Assert.Equal("0", File.ReadAllLines(strIDListFile)(0).Split(","c)(LIST_HITS))
    End Sub

    <Fact>
    Public Sub AutoSaveWritesSystemsAndIdListOnceSaveDataTimeHasPassed()
        ' Marked modified so the auto-save has system data to write.
        udtSystems(0).blnModified = True
        objForms.frmIDs.Show()
        AddListRow(3)
        intSaveDataInterval = 5
        ' The save time is set one second in the past, so the next ResetID finds it due.
        dtmSaveDataInterval = Now.AddSeconds(-1)
        ' The reset the tracking loops make between calls.
        ResetID(0)
        Assert.True(File.Exists(strFolder & "Metro Trunk.sys"))
        Assert.Contains("PD Dispatch", File.ReadAllText(strIDListFile))
        ' The next save is set SaveDataTime ahead.
        Assert.InRange(dtmSaveDataInterval, Now.AddMinutes(4), Now.AddMinutes(5))
    End Sub

    <Fact>
    Public Sub SettingsClearIsSavedWithTheSystems()
        udtSystems(0).intChannels = 1
        udtSystems(0).udtChannels = {New CHANNEL With {.intID = 1616, .strDescription = "PD Dispatch"}}
        ' The channel is saved to the file first, so an empty file afterwards can only come from
        ' Clear.
        SaveSystemFile(0)
        ' Tab 3 is the Systems tab, holding grdSystems.
        objForms.frmSettings.DisplayTab = 3 ' Systems
        objForms.frmSettings.Show()
        ' Row 0 is Metro Trunk, the only system.
        objForms.frmSettings.grdSystems.Rows(0).Selected = True
        tmrAnswer.Start()
        objForms.frmSettings.cmdClear.PerformClick()
        tmrAnswer.Stop()
        ' The structure cleared by Clear is written to the file here, and the load below finds no
        ' channels.
        SaveSystems()
        Dim udtBack As New SYSTEM_STRUCT
        ClearSystem(udtBack)
        udtBack.strSystemName = "Metro Trunk"
        LoadSystemFile(0, udtBack)
        Assert.Equal(0, udtBack.intChannels)
    End Sub

    <Fact>
    Public Sub SystemEditSaveRenamesAConventionalChannelInTheIdList()
        With udtSystems(0)
            ' Type 0 is a conventional system, so channel IDs are frequencies in Hz.
            .intSystemType = 0
            .intChannels = 1
            .udtChannels = {New CHANNEL With {.intID = 154430000UI, .strDescription = "Fire Dispatch"}}
        End With
        blnDisplayList = False
        Dim intRow As Integer = GridAddRow(objForms.frmIDs.grdIDs, "Metro Trunk" & vbTab & FormatFrequency(154430000UI, False) & vbTab & "" & vbTab & "Fire Dispatch")
        ' The Tag is the key rows are matched by, as LogID uses it, so System Edit's save can find
        ' this row.
        objForms.frmIDs.grdIDs.Rows(intRow).Tag = FormatSystemIndex(0, 154430000UI, 0)
        ' Renames channel 0 in the grid's description column, then saves, which closes the form.
        objEdit = Sub(objForm)
                      objForm.grdChannels.Rows(0).Cells(1).Value = "County Fire Dispatch"
                      objForm.cmdSave.PerformClick()
                  End Sub
        tmrAnswer.Start()
        ' Returns only after System Edit closes; the timer drives it meanwhile.
        SystemEdit(0)
        tmrAnswer.Stop()
        ' Column 3 of the ID List row is the description, which now shows the new name.
        Assert.Equal("County Fire Dispatch", objForms.frmIDs.grdIDs.Rows(intRow).Cells(3).Value)
    End Sub

    <Fact>
    Public Sub SystemEditStaysOpenWhenSavingOnCancelFails()
        With udtSystems(0)
            .intSystemType = 0
            .intChannels = 2
            .udtChannels = {New CHANNEL With {.intID = 154430000UI, .strDescription = "Fire Dispatch"}, New CHANNEL With {.intID = 154280000UI, .strDescription = "Fireground 1"}}
        End With
        Dim blnEdited As Boolean = False
        ' Starting at Abort means None can only come from the value read after Cancel.
        Dim intResult As DialogResult = DialogResult.Abort
        objEdit = Sub(objForm)
                      ' Later ticks find the form still open; this guard makes the edit happen
                      ' only once.
                      If blnEdited Then Exit Sub
                      blnEdited = True
                      ' A duplicate channel, then Cancel and Yes to saving it, after this tick so that
                      ' the next ones answer.
                      Dim objValue As Object = objForm.grdChannels.Rows(1).Cells(0).Value
                      ' Copying row 0's frequency into row 1 makes two channels with the same ID,
                      ' so the save Cancel offers cannot succeed.
                      objForm.grdChannels.Rows(1).Cells(0).Value = objForm.grdChannels.Rows(0).Cells(0).Value
                      objForm.BeginInvoke(Sub()
                                              objForm.cmdCancel.PerformClick()
                                              ' None after Cancel shows the form stayed open once
                                              ' the save failed.
                                              intResult = objForm.DialogResult
                                              ' The original frequency goes back and Save is
                                              ' clicked, so the form can close and SystemEdit
                                              ' returns.
                                              objForm.grdChannels.Rows(1).Cells(0).Value = objValue
                                              objForm.cmdSave.PerformClick()
                                          End Sub)
                  End Sub
        tmrAnswer.Start()
        SystemEdit(0)
        tmrAnswer.Stop()
        Assert.Equal(DialogResult.None, intResult)
    End Sub

    <Fact>
    Public Sub LogViewerShowsTheLogAndDropsAnEarlierFilter()
        ' The log file goes in the temp folder so only these two entries are in it.
        udtSystems(0).strLogFile = strFolder & "Metro.log"
        For Each intID As UInteger In {1616UI, 1648UI}
            ClearChannel(udtActiveChannel)
            udtActiveChannel.intID = intID
            udtActiveChannel.strDescription = "Group " & intID
            udtActiveChannel.dtmTime = Now
            WriteLog(0, FormatLogEntry(0, udtActiveChannel))
        Next

        ' Filtering on 1648 leaves one of the two entries; its description is in column 3.
        objForms.frmLogViewer.Display(0, 1648UI)
        Assert.Equal(1, objForms.frmLogViewer.grdLog.Rows.Count)
        Assert.Equal("Group 1648", objForms.frmLogViewer.grdLog.Rows(0).Cells(3).Value)
        ' Opening by file name shows every entry, here both.
        objForms.frmLogViewer.Display(udtSystems(0).strLogFile)
        Assert.Equal(2, objForms.frmLogViewer.grdLog.Rows.Count)
        objForms.frmLogViewer.Display(0, 1648UI)
        ' ID 0 after a 1648 filter shows both rows again, so the earlier filter is dropped.
        objForms.frmLogViewer.Display(0, 0UI)
        Assert.Equal(2, objForms.frmLogViewer.grdLog.Rows.Count)
    End Sub

    <Fact>
    Public Sub LookupsFindTheFirstMatchAndFallBackToTheFileName()
        intSystems = 2
        ReDim Preserve udtSystems(1)
        ClearSystem(udtSystems(1))
        ' The name has a slash but the file name does not, so the two look-ups can give different
        ' results.
        udtSystems(1).strSystemName = "Fire/EMS"
        udtSystems(1).strSystemFile = "Fire EMS.sys"
        For intSys As Integer = 0 To 1
            udtSystems(intSys).intSites = 1
            ' Both systems get a site named Tower, so the site look-up has two matches.
            udtSystems(intSys).udtSites = {New SITE With {.strName = "Tower"}}
        Next
        Dim intSite As Integer

        ' The first match wins: system 0 is returned, and its site index comes back through
        ' intSite.
        Assert.Equal(0, GetSiteIndex("Tower", intSite))
        Assert.Equal(0, intSite)
        ' No system is named "Fire EMS", but system 1's file name without .sys is, so the look-up
        ' falls back to the file name; with no match at all it returns -1.
        Assert.Equal(1, SysToIndex("Fire EMS"))
        Assert.Equal(-1, SysToIndex("Nowhere"))
    End Sub

End Class
