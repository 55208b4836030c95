Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Tracking a scanner of each radio class: the program, started with AutoStart and logging on,
''' tracks the stand-in scanner (stubs/scanner) over a socat pty pair and writes the call to the
''' system's log. Then the windows of the running program: Scanner Control and main window keys,
''' System Control, the System Analyzer and Exit. Then the alert sounds on a call, the byte/string
''' copies that every GRE frame passes through, the channel look-up by frequency and a call outside
''' every system.
''' </summary>
Public Class TrackingTests

    Private Shared ReadOnly strRoot As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(TrackingTests).Assembly.Location), "..", "..", ".."))

    <Theory>
    <InlineData("BCD996XT", "BCD996XT", "State P25", 8, "10101", "Troop A Dispatch", _
        "TIMING|3|1|SYSTEM|P25|State P25|1|SITE|Capitol|1|769.40625|GROUP|Highway Patrol|1|TG|10101|Troop A Dispatch|770.00625|7001")>
    <InlineData("BC250D", "BC250D", "Metro Trunk", 4, "01616", "", _
        "TIMING|3|1|SYSTEM|MOT2|Metro Trunk|2|TG|1616|PD Dispatch|851.2625")>
    <InlineData("BC250D", "BC250D", "Air Band", 0, "121.90000", "", _
        "TIMING|3|1|SYSTEM|CNV|County Fire|1|CHANNEL|154.4300|Fire Dispatch|0|SYSTEM|SEARCH|Air Band|0|CHANNEL|121.9000|Airport Ground|0")>
    <InlineData("PSR500", "PSR500/600, PRO-106/197", "Metro 800", 4, "00016", "Fire Dispatch", _
        "idle,1|list,1,Metro Fire|system,Metro 800,MOT,851.0125 851.2625|tg,16,1,Fire Dispatch|call,Metro 800,16,3,0")>
    Public Sub TrackingLogsTheStandInsCall(ByVal strModel As String, ByVal strRadio As String, ByVal strSystem As String, ByVal intType As Integer, _
                                           ByVal strID As String, ByVal strDescription As String, ByVal strData As String)
        Dim strDir As String = NewFolder()
        Dim strLog As String = Path.Combine(strDir, "calls.log")
        Dim objProcesses As New List(Of Process)
        File.WriteAllText(Path.Combine(strDir, "Data", strSystem & ".sys"), "$SystemName=" & strSystem & vbLf & "$SystemType=" & intType & vbLf & "$LogMode=7" & vbLf & "$LogFile=" & strLog & vbLf)
        ' A GRE image that ends inside the block area (&H1800 + &HE780) is downloaded again.
        If strModel = "PSR500" Then File.WriteAllBytes(Path.Combine(strDir, "Data", "PSR500.bin"), New Byte(61115) {})
        ' Uniden data files are one field a line split by "|"; the GRE one, one item a line.
        If strModel = "PSR500" Then strData = Replace(strData, "|", vbLf) Else strData = Join(SplitData(strData), vbLf)
        Try
            Dim objProgram As Process = StartProgram(strDir, strModel, strRadio, strData & vbLf, "[Data]" & vbLf & "AutoStart=1" & vbLf & "LogOn=1" & vbLf, objProcesses)
            WaitFor(Function() File.Exists(strLog) AndAlso File.ReadAllText(strLog).Contains(strID), 90)
            Dim strText As String = If(File.Exists(strLog), File.ReadAllText(strLog), "")
            Assert.Contains(strSystem & vbTab & strID, strText)
            Assert.Contains(strDescription, strText)
            Assert.False(objProgram.HasExited)
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    ' The windows of the running program, driven with xdotool on the test's display. Forms are
    ' placed through the INI's [Forms] section; click positions are within a window, as laid out
    ' with the fonts the README names. Without AutoStart the main window is up before tracking,
    ' which F2 then starts.
    Private Const CONVENTIONAL As String = "TIMING|60|1" & vbLf & "SYSTEM|CNV|County Fire|1" & vbLf & "CHANNEL|154.4300|Fire Dispatch|0" & vbLf
    Private Const TRUNKED As String = "TIMING|60|1" & vbLf & "SYSTEM|MOT2|Metro Trunk|." & vbLf & "SITE|North Tower|2|851.0125" & vbLf & "TG|1616|PD Dispatch|851.2625" & vbLf
    Private Const MAIN_WINDOW As String = "search --name ""^IDTracker III - V"" "
    Private Const FORMS As String = "[Forms]" & vbLf & "frmIDTracker_POS=600,500" & vbLf & "frmControlIV_POS=100,600" & vbLf & "frmSysControl_POS=100,300" & vbLf & _
                                    "frmDebug_POS=100,100" & vbLf & "frmSysAnalysis_POS=100,500" & vbLf

    <Fact>
    Public Sub ScannerControlKeyReachesTheScanner()
        Dim strDir As String = NewFolder()
        Dim objProcesses As New List(Of Process)
        Try
            StartProgram(strDir, "BCD996XT", "BCD996XT", CONVENTIONAL, "[Data]" & vbLf & "AutoStart=1" & vbLf & "ShowControls=1" & vbLf & FORMS, objProcesses)
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("GLG"), 60)
            Assert.True(Xdo("search --name ""^Func$"" mousemove --window %1 10 8 click 1"), "the control window's Func key")
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("KEY,F,P"), 20)
            Assert.Contains("KEY,F,P", ReadText(strDir, "scanner.log"))
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    <Fact>
    Public Sub MainWindowDigitReachesTheScannerAndLSoftLocksTheCallOut()
        Dim strDir As String = NewFolder()
        Dim objProcesses As New List(Of Process)
        Try
            StartProgram(strDir, "BCD996XT", "BCD996XT", CONVENTIONAL, FORMS, objProcesses)
            StartTracking()
            Assert.True(Xdo("key 5"))
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("KEY,5,P"), 20)
            Assert.Contains("KEY,5,P", ReadText(strDir, "scanner.log"))
            ' L locks the call out and resumes scanning; F2 stops tracking and F2 starts it again,
            ' which saves the systems.
            Assert.True(Xdo("key l"))
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("KEY,>,P"), 20)
            Assert.True(Xdo("key F2"))
            Assert.True(Xdo("search --name "" - Stopped$""", 30), "tracking stopped")
            Assert.True(Xdo("key F2"))
            WaitFor(Function() ReadText(strDir, "Data/County Fire.lo").Contains("User Lockout"), 30)
            Assert.StartsWith("154.43000,", ReadText(strDir, "Data/County Fire.lo"))
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    <Fact>
    Public Sub SystemControlSendsTheSitesQuickKey()
        Dim strDir As String = NewFolder()
        Dim objProcesses As New List(Of Process)
        Try
            StartProgram(strDir, "BCD996XT", "BCD996XT", TRUNKED, "[Data]" & vbLf & "AutoStart=1" & vbLf & "SystemControl=1" & vbLf & FORMS, objProcesses)
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("GLG"), 60)
            Assert.True(Xdo("search --name ""^2 - Metro Trunk"" mousemove --window %1 10 10 click 1"), "the System Control button of quick key 2")
            WaitFor(Function() ReadText(strDir, "scanner.log").Contains("KEY,2,P"), 20)
            Assert.Contains("KEY,2,P", ReadText(strDir, "scanner.log"))
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    <Fact>
    Public Sub SystemAnalyzerWritesControlChannelLinesToTheDebugLog()
        Dim strDir As String = NewFolder()
        Dim objProcesses As New List(Of Process)
        Try
            StartProgram(strDir, "BCD996XT", "BCD996XT", TRUNKED, FORMS, objProcesses)
            Assert.True(Xdo("search --name "" - Stopped$""", 60), "the main window is ready")
            ' F12 opens the debug window; Log to File, the third item of its right-click menu, writes
            ' its lines to Data/Debug.log.
            Assert.True(Xdo(MAIN_WINDOW & "mousemove --window %1 100 60 click 1 sleep 0.5 key F12"))
            Assert.True(Xdo("search --name ""^IDTracker III - Debug$"" sleep 1 mousemove --window %1 200 100 click 3 sleep 1 mousemove --window %1 260 156 click 1"))
            ' File > System Analyzer, then the analyzer's Start.
            Assert.True(Xdo(MAIN_WINDOW & "mousemove --window %1 29 15 click 1 sleep 1 mousemove --window %1 110 268 click 1"))
            Assert.True(Xdo("search --name ""^System Analysis$"" sleep 1 mousemove --window %1 80 15 click 1"), "the System Analyzer")
            WaitFor(Function() ReadText(strDir, "Data/Debug.log").Contains("CC,North Tower,851.0125"), 30)
            Assert.Contains("CC,North Tower,851.0125", ReadText(strDir, "Data/Debug.log"))
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    <Fact>
    Public Sub ExitSavesTheIniSystemsAndIDListAndEnds()
        Dim strDir As String = NewFolder()
        Dim objProcesses As New List(Of Process)
        Try
            ' With AutoStart, tracking runs with the main window shown.
            Dim objProgram As Process = StartProgram(strDir, "BCD996XT", "BCD996XT", CONVENTIONAL, "[Data]" & vbLf & "DisplayList=1" & vbLf & "AutoStart=1" & vbLf & FORMS, objProcesses)
            Assert.True(Xdo("search --name ""Fire Dispatch""", 60), "the call is shown")
            ' File > Exit, the menu's last item.
            Assert.True(Xdo(MAIN_WINDOW & "mousemove --window %1 29 15 click 1 sleep 1 mousemove --window %1 62 319 click 1"))
            Assert.True(objProgram.WaitForExit(60000), "the program ends")
            Assert.Contains("SaveDataTime=30", ReadText(strDir, "IDTrackIII.ini"))
            Assert.Contains(vbLf & "154.43000,", ReadText(strDir, "Data/County Fire.sys"))
            Assert.Contains("""County Fire"",154.43000,", ReadText(strDir, "Data/IDList.dat"))
        Finally
            StopAll(objProcesses)
        End Try
    End Sub

    <Fact>
    Public Sub NewIdPlaysAlertWavAndPriorityIdPlaysPriorityWav()
        ' No sound card here: what the call leaves is the sound player that Mono's My.Computer.Audio
        ' keeps for the file it was asked to play.
        Dim objAudio As Object = IDTrackerIII.My.MyProject.Computer.Audio
        Dim objPlayer As Reflection.FieldInfo = objAudio.GetType.GetField("m_Player", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "idt-alert-" & Guid.NewGuid.ToString) & "/"
        Dim intClass As Integer = intRadioClass
        Directory.CreateDirectory(strDir)
        InitTimers()
        SetFormats()
        strAppDataPath = strDir
        strUserDataPath = strDir
        strIniFile = strDir & "IDTrackIII.ini"
        CreateAudioFiles()
        LoadSettings()
        intSystems = 1
        ReDim udtSystems(0)
        ClearSystem(udtSystems(0))
        With udtSystems(0)
            .strSystemName = "Metro Trunk"
            .intSystemType = SYS_TYPE2
            .intAlerts = FLAG_UNIDENTIFIED Or FLAG_PRIORITY
            .intChannels = 1
            ReDim .udtChannels(0)
            ClearChannel(.udtChannels(0))
            .udtChannels(0).intID = 1648
            .udtChannels(0).intFlags = FLAG_IDENTIFIED Or FLAG_PRIORITY
        End With
        ResetID(0) ' alerts sound on the first pass after a reset
        Try
            SetID(0, 0, 1616UI, 851012500UI, 0, 0, 5, "", "", "")
            Assert.Equal(strDir & "Alert.wav", objPlayer.GetValue(objAudio).SoundLocation)
            ResetID(0)
            SetID(0, 0, 1648UI, 851012500UI, 0, 0, 5, "", "", "")
            Assert.Equal(strDir & "Priority.wav", objPlayer.GetValue(objAudio).SoundLocation)
        Finally
            ResetID(0)
            intSystems = 0 : udtSystems = Nothing : intRadioClass = intClass
        End Try
    End Sub

    <Fact>
    Public Sub ByteCopiesCarryEveryByteValue()
        Dim bytData(255) As Byte
        For intIndex As Integer = 0 To 255
            bytData(intIndex) = CByte(intIndex)
        Next
        ' A GRE status request with its NUL and a checksum above &H7F goes out unchanged.
        Assert.Equal(New Byte() {&H2, &H0, &H83, &H3}, StringToByteArray(Chr(2) & Chr(0) & Chr(&H83) & Chr(3)))
        Assert.Equal(bytData, StringToByteArray(ByteArrayToString(bytData)))
        Assert.Equal(Chr(&H90) & Chr(0) & Chr(&HFF), ByteArrayToString(bytData, &H90, 1) & ByteArrayToString(bytData, 0, 1) & ByteArrayToString(bytData, 255, 1))
    End Sub

    <Fact>
    Public Sub CallWithoutUnitIDFindsTheToneChannelAndOneOutsideEverySystemEndsIt()
        ' A GRE conventional channel stored with its tone, in a system that does not track squelch.
        Dim intClass As Integer = intRadioClass
        InitTimers()
        intRadioClass = GRE
        intSystems = 1
        ReDim udtSystems(0)
        ClearSystem(udtSystems(0))
        udtSystems(0).strSystemName = "Conventional"
        udtSystems(0).intChannels = 1
        ReDim udtSystems(0).udtChannels(0)
        ClearChannel(udtSystems(0).udtChannels(0))
        With udtSystems(0).udtChannels(0)
            .intID = 154430000UI : .intSquelchCode = SquelchToCode("C100.0") : .strDescription = "County FD Page"
        End With
        ClearChannel(udtActiveChannel)
        intActiveSystem = -1
        Try
            SetID(0, 0, 154430000UI, 154430000UI, 0, 0, 5, "", "", "")
            Assert.Equal("County FD Page", udtActiveChannel.strDescription)
            Assert.True(String.IsNullOrEmpty(udtActiveChannel.strUIDs))
            SetID(-1, 0, 1616UI, 851262500UI, 0, 0, 5, "", "", "")
            Assert.Equal(NOT_SET, intActiveSystem)
            udtSystems(0).blnTrackSquelch = True
            Assert.Equal(NOT_SET, GetChannelIndex(0, 154430000UI, 0))
        Finally
            ClearChannel(udtActiveChannel)
            intActiveSystem = -1 : intSystems = 0 : udtSystems = Nothing : intRadioClass = intClass
        End Try
    End Sub

    ' Uniden data lines: each keyword starts a line.
    Private Shared Function SplitData(ByVal strData As String) As String()
        Dim objLines As New List(Of String)
        For Each strField As String In Split(strData, "|")
            If Array.IndexOf(New String() {"TIMING", "SYSTEM", "SITE", "GROUP", "TG", "CHANNEL"}, strField) >= 0 Then
                objLines.Add(strField)
            Else
                objLines(objLines.Count - 1) &= "|" & strField
            End If
        Next
        Return objLines.ToArray
    End Function

    Private Shared Function NewFolder() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "idt-track-" & Guid.NewGuid.ToString)
        Directory.CreateDirectory(Path.Combine(strDir, "Data"))
        Return strDir
    End Function

    ''' <summary>
    ''' Starts in strDir a socat pty pair, the stand-in scanner for strModel on one end, playing
    ''' strData and logging to scanner.log, and the program on the other end as COM3, with an INI
    ''' for strRadio followed by strIni. Each process goes into objProcesses as it starts.
    ''' </summary>
    Private Shared Function StartProgram(ByVal strDir As String, ByVal strModel As String, ByVal strRadio As String, ByVal strData As String, _
                                         ByVal strIni As String, ByVal objProcesses As List(Of Process)) As Process
        File.WriteAllText(Path.Combine(strDir, "scanner.txt"), strData)
        File.WriteAllText(Path.Combine(strDir, "IDTrackIII.ini"), "[Comm]" & vbLf & "Radio=" & strRadio & vbLf & "Port=3" & vbLf & _
                          "Baud=115200" & vbLf & "FlowControl=0" & vbLf & strIni)
        objProcesses.Add(Start("socat", "pty,raw,echo=0,link=" & strDir & "/scanner pty,raw,echo=0,link=" & strDir & "/COM3", strDir))
        WaitFor(Function() File.Exists(Path.Combine(strDir, "COM3")), 10)
        objProcesses.Add(Start("mono", Path.Combine(strRoot, "stubs", "scanner", "bin", "Debug", "Scanner.exe") & " " & strModel & " " & _
                               strDir & "/scanner " & strDir & "/scanner.txt " & strDir & "/scanner.log", strDir))
        Dim objProgram As Process = Start("mono", """" & GetType(frmIDTracker).Assembly.Location & """ /INI=" & strDir & "/IDTrackIII.ini", strDir)
        objProcesses.Add(objProgram)
        Return objProgram
    End Function

    Private Shared Sub StopAll(ByVal objProcesses As List(Of Process))
        For Each objProcess As Process In objProcesses
            If Not objProcess.HasExited Then objProcess.Kill()
        Next
    End Sub

    ' Once the main window is ready, a click on it and F2 start tracking; the call is then shown.
    Private Shared Sub StartTracking()
        Assert.True(Xdo("search --name "" - Stopped$""", 60), "the main window is ready")
        Assert.True(Xdo(MAIN_WINDOW & "mousemove --window %1 100 60 click 1 sleep 0.5 key F2"))
        Assert.True(Xdo("search --name ""Fire Dispatch""", 60), "the call is shown")
    End Sub

    ''' <summary>
    ''' Runs xdotool until it succeeds, for at most intSeconds: a search that finds no window yet, or
    ''' an X error from a window closing meanwhile, ends a try.
    ''' </summary>
    Private Shared Function Xdo(ByVal strArgs As String, Optional ByVal intSeconds As Integer = 30) As Boolean
        Dim dtmEnd As Date = Now.AddSeconds(intSeconds)
        Do
            Dim objStart As New ProcessStartInfo("xdotool", strArgs)
            objStart.UseShellExecute = False
            objStart.RedirectStandardOutput = True
            objStart.RedirectStandardError = True
            Using objXdo As Process = Process.Start(objStart)
                If objXdo.WaitForExit(10000) Then
                    If objXdo.ExitCode = 0 Then Return True
                Else
                    objXdo.Kill()
                End If
            End Using
            Threading.Thread.Sleep(250)
        Loop Until Now > dtmEnd
        Return False
    End Function

    ' A file the running processes may still be writing, or "" while there is none.
    Private Shared Function ReadText(ByVal strDir As String, ByVal strFile As String) As String
        strFile = Path.Combine(strDir, strFile)
        If Not File.Exists(strFile) Then Return ""
        Using objReader As New StreamReader(New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return objReader.ReadToEnd
        End Using
    End Function

    Private Shared Function Start(ByVal strFile As String, ByVal strArgs As String, ByVal strDir As String) As Process
        Dim objStart As New ProcessStartInfo(strFile, strArgs)
        objStart.UseShellExecute = False
        objStart.WorkingDirectory = strDir
        objStart.EnvironmentVariables("MONO_IOMAP") = "all"
        objStart.EnvironmentVariables("LD_PRELOAD") = Path.Combine(strRoot, "stubs", "native", "libptyshim.so")
        Return Process.Start(objStart)
    End Function

    Private Shared Sub WaitFor(ByVal objDone As Func(Of Boolean), ByVal intSeconds As Integer)
        Dim dtmEnd As Date = Now.AddSeconds(intSeconds)
        Do Until objDone() Or Now > dtmEnd
            Threading.Thread.Sleep(250)
        Loop
    End Sub

End Class
