Imports System.IO
Imports System.Reflection

''' <summary>
''' The main window's other jobs: Spectrum View, the Debug window's log file, the Quick Reference
''' text, the help file written out, the Scanner Map, the error dialog, About, and the rules these
''' rest on. The main window is not loaded here (its Load reads the command line); its menu items
''' and key handler are driven on the program's own instance.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private WithEvents tmrAnswer As New Timer With {.Interval = 200}
    Private strDetails As String

    Public Sub New()
        ' As the main window's Load does first: timers, and form positions kept in an INI.
        InitTimers()
        FormsInitialize(Path.Combine(Path.GetTempPath(), "idt-main-forms.ini"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrAnswer.Stop()
    End Sub

    ''' <summary>Reads the modal error dialog's details and presses its OK.</summary>
    Private Sub tmrAnswer_Tick(sender As Object, e As EventArgs) Handles tmrAnswer.Tick
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If TypeOf objForm Is frmError AndAlso objForm.Visible Then
                strDetails = CType(objForm, frmError).txtDetails.Text
                CType(objForm, frmError).cmdOk.PerformClick()
            End If
        Next
    End Sub

    Private Shared Function NewFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "idt-main-" & Guid.NewGuid.ToString) & "/"
        Directory.CreateDirectory(strDir)
        Return strDir
    End Function

    <Fact>
    Public Sub SpectrumScalesAroundTheFirstSignalAndRescalesToWholeSteps()
        strIniFile = NewFolder() & "IDTrackIII.ini"
        ' A stored width of 0 is out of the 1 to 5 range and comes back as 1.
        WriteIniValue(strIniFile, "Spectrum", "LineWidth", 0)
        Dim objSpectrum As New frmSpectrum
        objSpectrum.Show()
        Try
            objSpectrum.SetDataPoint(146520000UI, 50, -1)
            Assert.Equal("146.420", GetControlByName(objSpectrum, "lblGrid00").Text)
            Assert.Equal(FormatFrequency(146520000UI, False), objSpectrum.mnuFrequency.Text)
            ' Above the 146.620 edge: the minimum is pushed out to 146.300 and the maximum is
            ' already on a 100 kHz step.
            objSpectrum.SetDataPoint(146700000UI, 80, -1)
            Assert.Equal("146.300", GetControlByName(objSpectrum, "lblGrid00").Text)
        Finally
            objSpectrum.Close()
        End Try
        Assert.Equal(1, ReadIniValue(strIniFile, "Spectrum", "LineWidth", 9))
    End Sub

    <Fact>
    Public Sub DebugLogToFileWritesDebugLogAndErrorDetailsLoseLineFeeds()
        strUserDataPath = NewFolder()
        Dim objDebug As New frmDebug
        objDebug.SetLogging(True)
        objDebug.MsgWrite("COM test line")
        objDebug.SetLogging(False)
        Assert.Contains("COM test line", File.ReadAllText(strUserDataPath & "Debug.log"))
        ' Detail lines split at CR; the LF of a CR LF pair is dropped, not left on the next row.
        objDebug.DisplayError("Failed", , "first" & vbCrLf & "second")
        Dim intLast As Integer = objDebug.lstDebug.Items.Count - 1
        Assert.Equal(Space(8) & "second", objDebug.lstDebug.Items(intLast).ToString)
        Assert.Equal(Space(8) & "first", objDebug.lstDebug.Items(intLast - 1).ToString)
        objDebug.Dispose()
    End Sub

    <Fact>
    Public Sub KeyCommandsLeaveTheComTraceAsTheUserSetIt()
        blnComDebug = True
        Try
            ExecuteUserCmds()
            Assert.True(blnComDebug)
        Finally
            blnComDebug = False
        End Try
    End Sub

    <Fact>
    Public Sub QuickReferenceShowsTheTextForTheRadioClass()
        intRadioClass = GRE
        Dim objReference As New frmReference
        objReference.Display()
        Assert.Equal(IDTrackerIII.My.Resources.QuickRefGRE, objReference.txtReference.Text)
        objReference.Close()
        intRadioClass = UNIDEN_IV
        objReference = New frmReference
        objReference.Display()
        Assert.Equal(IDTrackerIII.My.Resources.QuickRefUniden, objReference.txtReference.Text)
        objReference.Close()
    End Sub

    <Fact>
    Public Sub HelpFileIsWrittenOutAndReplacedWhenItsSizeDiffers()
        strHelpFile = NewFolder() & "IDTrackerIII.chm"
        File.WriteAllText(strHelpFile, "an older help file")
        CreateHelp()
        Assert.Equal(CLng(IDTrackerIII.My.Resources.IDTrackerIIIHelp.Length), New FileInfo(strHelpFile).Length)
    End Sub

    <Fact>
    Public Sub CommandCodesOutsideOneByteAreNotQueued()
        Dim intCommand As Integer
        Dim intParameter As Integer
        strCmdCodes = ""
        AddCmdCode(5, 300)
        Assert.Equal("", strCmdCodes)
        AddCmdCode(5, 1)
        Assert.True(GetCmdCode(intCommand, intParameter))
        Assert.Equal(5, intCommand)
        Assert.Equal(1, intParameter)
    End Sub

    <Fact>
    Public Sub ScannerMapListsEachSystemsSitesBesideItsGroupsInSiteKeyOrder()
        ' Systems as the Uniden IV load leaves them: sites with their quick keys (-1 for none) and
        ' groups with theirs.
        Dim intClass As Integer = intRadioClass
        intRadioClass = UNIDEN_IV
        intSystems = 2
        ReDim udtSystems(1)
        ClearSystem(udtSystems(0))
        ClearSystem(udtSystems(1))
        With udtSystems(0)
            .strSystemName = "Airport"
            .intSites = 1
            .udtSites = {New SITE With {.strName = "Tower", .intQuickKey = 5}}
            .intGroups = 2
            .udtGroups = {New GROUP With {.strName = "Ground", .intKey = 1}, New GROUP With {.strName = "Tac", .intKey = 4}}
        End With
        With udtSystems(1)
            .strSystemName = "County"
            .intSites = 2
            .udtSites = {New SITE With {.strName = "North", .intQuickKey = 2}, New SITE With {.strName = "South", .intQuickKey = -1}}
            .intGroups = 1
            .udtGroups = {New GROUP With {.strName = "Fire", .intKey = 3}}
        End With
        Try
            IDTrackerIII.My.MyProject.Forms.frmIDTracker.mnuScannerMap.PerformClick()
            Dim strRows As New List(Of String)
            For Each objRow As DataGridViewRow In IDTrackerIII.My.MyProject.Forms.frmScannerMap.grdMap.Rows
                strRows.Add(String.Join("|", objRow.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
            Next
            ' County's lowest site key (2) puts it before Airport (5).
            Assert.Equal({"County|North|2|Fire|3", "County|South|||", "Airport|Tower|5|Ground|1", "Airport|||Tac|4"}, strRows.ToArray)
        Finally
            IDTrackerIII.My.MyProject.Forms.frmScannerMap.Close()
            intRadioClass = intClass
            intSystems = 0
            udtSystems = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub CtrlEShowsTheErrorDialogWithItsModuleAndRoutine()
        tmrAnswer.Start()
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(IDTrackerIII.My.MyProject.Forms.frmIDTracker, {New KeyPressEventArgs(Chr(5))})
        tmrAnswer.Stop()
        Assert.Contains("Module: frmIDTracker   Routine: frmIDTracker_KeyPress", strDetails)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        IDTrackerIII.My.MyProject.Forms.frmIDTracker.mnuAbout.PerformClick()
        Dim objAbout As frmAbout = IDTrackerIII.My.MyProject.Forms.frmAbout
        Try
            Assert.True(objAbout.Visible)
            Assert.StartsWith("IDTracker III" & vbCrLf & "Version " & GetType(frmAbout).Assembly.GetName.Version.ToString & vbCrLf, objAbout.lblInfo.Text)
        Finally
            objAbout.Close()
        End Try
    End Sub

End Class
