Imports System.IO

''' <summary>
''' The main window's other jobs: Spectrum View, the Debug window's log file, the Quick Reference
''' text, the help file written out, and the rules these rest on.
''' </summary>
Public Class MainWindowTests

    Public Sub New()
        ' As the main window's Load does first: timers, and form positions kept in an INI.
        InitTimers()
        FormsInitialize(Path.Combine(Path.GetTempPath(), "idt-main-forms.ini"))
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

End Class
