Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Start-up: settings in the INI and the main form loading from a given INI.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub IniValuesComeBackAndMissingKeysGiveTheDefault()
        ' A new GUID in the file name means no earlier run's INI is there, so the missing key can
        ' only come from the default argument.
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "idt-ini-" & Guid.NewGuid.ToString & ".ini")
        WriteIniString(strFile, "Comm", "Port", "7")
        WriteIniString(strFile, "Data", "DataPath", "C:\Scan\Data\")
        ' Port was written as "7", so the stored value comes back in place of the default "1".
        Assert.Equal("7", ReadIniString(strFile, "Comm", "Port", "1", 260))
        Assert.Equal("C:\Scan\Data\", ReadIniString(strFile, "Data", "DataPath", "", 260))
        ' Comm has no Missing key, so the call returns the default it was given.
        Assert.Equal("dflt", ReadIniString(strFile, "Comm", "Missing", "dflt", 260))
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub MainFormStartsFromTheGivenIni()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "idt-start-" & Guid.NewGuid.ToString)
        Dim strIni As String = Path.Combine(strDir, "IDTrackIII.ini")
        Directory.CreateDirectory(strDir)
        WriteIniString(strIni, "Data", "DataPath", Path.Combine(strDir, "MyData") & "\")
        ' The program's own assembly runs as a separate mono process, pointed by the /INI= switch
        ' at the INI written above rather than at any INI of its own.
        Dim objStart As New ProcessStartInfo("mono", """" & GetType(frmIDTracker).Assembly.Location & """ /INI=" & strIni)
        objStart.UseShellExecute = False
        ' MONO_IOMAP=all lets Mono resolve Windows-style paths, such as the DataPath above that
        ' ends in a backslash.
        objStart.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim objProgram As Process = Process.Start(objStart)
        Try
            Dim dtmEnd As Date = Now.AddSeconds(60)
            ' Checks every 200 ms for up to 60 seconds until both start-up results exist; on
            ' timeout the asserts below report which one is missing.
            Do Until (Directory.Exists(Path.Combine(strDir, "MyData", "Audio")) And File.Exists(Path.Combine(strDir, "Priority.wav"))) Or Now > dtmEnd
                Threading.Thread.Sleep(200)
            Loop
            Assert.True(Directory.Exists(Path.Combine(strDir, "MyData", "Audio")), "the INI's DataPath holds the Audio folder")
            Assert.True(File.Exists(Path.Combine(strDir, "Alert.wav")), "the alert sounds are written beside the INI")
            ' The program must still be running here, and the Finally block ends it whatever the
            ' asserts found.
            Assert.False(objProgram.HasExited)
        Finally
            objProgram.Kill()
        End Try
    End Sub

End Class
