Imports System.IO

''' <summary>
''' Start-up: settings in the INI and the main form loading from a given INI.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub IniValuesComeBackAndMissingKeysGiveTheDefault()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "idt-ini-" & Guid.NewGuid.ToString & ".ini")
        WriteIniString(strFile, "Comm", "Port", "7")
        WriteIniString(strFile, "Data", "DataPath", "C:\Scan\Data\")
        Assert.Equal("7", ReadIniString(strFile, "Comm", "Port", "1", 260))
        Assert.Equal("C:\Scan\Data\", ReadIniString(strFile, "Data", "DataPath", "", 260))
        Assert.Equal("dflt", ReadIniString(strFile, "Comm", "Missing", "dflt", 260))
        File.Delete(strFile)
    End Sub

End Class
