' A stand-in Uniden IV scanner (BCT15 ... BCD996XT; a device these machines lack) for IDTracker
' III's tracking code.
'
' It answers the commands that src/modUnidenIV.vb, modIDTracker.vb, modKeys.vb, frmControlIV.vb,
' frmSysControl.vb and frmSysAnalysis.vb send, in the layouts that code parses; each reply is one
' line ending in a carriage return:
'   MDL                     MDL,model
'   PRG / EPG               PRG,OK / EPG,OK (program mode on / off; no calls in program mode, and
'                           after EPG the scanner holds until KEY,H,P)
'   SCT                     SCT,number of systems
'   SIH                     SIH,location of the first system
'   SIN,loc                 SIN,type,name,quick key,0,0,2,0,0,0,0,0,0,next system,first site,0
'   SIF,loc                 SIF,type,name,quick key,control channel,0,0,0,0,0,0,0,next site
'   TRN,loc                 TRN, twenty fields, first group at field 21, 0
'   GIN,loc                 GIN,T or C,name,quick key,0,0,next group
'   CSP,n                   CSP,name,lower,upper (ERR for an empty slot)
'   SCN / SCN,...           in program mode: the settings (field 3 is the control-channel output
'                           mode) / SCN,OK. With output on, lines "CC,site,control MHz,..." are
'                           sent on their own outside program mode.
'   STS                     STS,11111,five display lines (16 characters) each with an attribute
'                           (* = marked),
'                           squelch,mute,0,0,0,0,0,0,signal level 0-5,0
'   GLG                     GLG,id or MHz,modulation,0,tone code,system or site name,group,
'                           channel or talkgroup,squelch open,0,system,channel,NAC
'                           (all fields empty when nothing is heard)
'   PWR                     PWR,rssi,frequency in 100 Hz steps (ERR on the BR330T and BCD396T)
'   WIN                     WIN,level,frequency in 100 Hz steps
'   RMC                     RMC,$GPRMC,time,A,date,latitude,N/S,longitude,E/W,0.0,0.0
'                           (GPS models BCT15, BCT15X, BCD996T, BCD996XT)
'   VOL / VOL,n, SQL / SQL,n, KEY,key,P or L
' Keys: H hold on/off, L lock out the current talkgroup or channel, S scan, > and < next call,
' digits (or ".", then two digits) turn a system or site quick key on or off, F function.
' A squelch level above an item's signal keeps its calls from being heard.

Module UnidenIV

    Private objData As ScanData
    Private objWalk As CallWalk
    Private objLink As UnidenLink
    Private strModel As String
    Private intType As Integer
    Private objScanSystems As New List(Of ScanSystem)
    Private objSearches As New List(Of ScanSystem)
    Private blnProgram As Boolean
    Private intVolume As Integer
    Private intSquelch As Integer
    Private intMaxVolume As Integer
    Private intMaxSquelch As Integer
    Private blnKeyOn(99) As Boolean
    Private strKeyEntry As String = Nothing
    Private blnFunction As Boolean
    Private intCCOutput As Integer
    Private objSite As ScanSite
    Private dtmNextCC As DateTime = DateTime.Now

    ' Display glyphs, as the tracking code searches for them
    Private ReadOnly strHold As String = ChrW(141) & ChrW(142) & ChrW(143) & ChrW(144)
    Private ReadOnly strSignalGlyph() As String = {ChrW(166), ChrW(167), ChrW(168) & ChrW(169), ChrW(170) & ChrW(171), ChrW(172) & ChrW(173)}

    Public Sub Run(ByVal port As Stream, ByVal dataFile As String, ByVal model As String)
        Dim strLine As String
        Dim strReply As String

        strModel = model
        intType = Array.IndexOf(New String() {"BCT15", "BCT15X", "BR330T", "BC346XT", "BCD396T", "BCD396XT", "BCD996T", "BCD996XT"}, model) + 8
        Select Case intType
            Case 8, 9, 14, 15
                intMaxVolume = 29
                intMaxSquelch = 19
            Case Else
                intMaxVolume = 15
                intMaxSquelch = 15
        End Select
        intVolume = intMaxVolume \ 2
        intSquelch = 2
        For intKey As Integer = 0 To 99
            blnKeyOn(intKey) = True
        Next

        objData = New ScanData(dataFile)
        For Each objSystem As ScanSystem In objData.objSystems
            If objSystem.strType = "CSP" Then
                If objSearches.Count < 10 Then objSearches.Add(objSystem)
            ElseIf objSystem.strType <> "SEARCH" And objSystem.strType <> "SERVICE" Then
                objScanSystems.Add(objSystem)
            End If
        Next
        objWalk = New CallWalk(objData, AddressOf Audible)
        AddHandler objWalk.CallStarted, AddressOf CallStarted
        AddHandler objWalk.CallEnded, AddressOf CallEnded
        objLink = New UnidenLink(port)

        Do
            strLine = objLink.ReadLine(100)
            objWalk.Update()
            If Not String.IsNullOrEmpty(strLine) Then
                strReply = Answer(strLine)
                objLink.Send(strReply & vbCr)
                Program.LogLine(Program.Escape(strLine) & " => " & Program.Escape(strReply))
            End If
            SendControlChannel(False)
        Loop Until objLink.Closed
        Program.LogLine("Port closed")
    End Sub

    ''' <summary>
    ''' Whether an item's calls are heard now: its system or one of its sites is on a quick key that
    ''' is on (or on none), it belongs to a loaded system or search, and its signal is above the
    ''' squelch level.
    ''' </summary>
    Private Function Audible(ByVal objItem As ScanItem) As Boolean
        Dim objSystem As ScanSystem = objItem.objSystem
        If Not objScanSystems.Contains(objSystem) And Not objSearches.Contains(objSystem) Then Return False
        If objItem.intSignal <= intSquelch * 100 \ intMaxSquelch Then Return False
        If objSystem.Trunked And Not OneSite() Then Return EnabledSites(objSystem).Count > 0
        Return KeyOn(objSystem.strKey)
    End Function

    ''' <summary>
    ''' The BR330T and BCD396T show a trunked system as one site named after it.
    ''' </summary>
    Private Function OneSite() As Boolean
        Return intType = 10 Or intType = 12
    End Function

    Private Function KeyOn(ByVal strKey As String) As Boolean
        If strKey = "." Then Return True
        Return blnKeyOn(CInt(Val(strKey)) Mod 100)
    End Function

    Private Function EnabledSites(ByVal objSystem As ScanSystem) As List(Of ScanSite)
        Dim objSites As New List(Of ScanSite)
        For Each objEach As ScanSite In objSystem.objSites
            If KeyOn(objEach.strKey) Then objSites.Add(objEach)
        Next
        Return objSites
    End Function

    Private Sub CallStarted(ByVal objItem As ScanItem)
        Dim objSites As List(Of ScanSite) = EnabledSites(objItem.objSystem)
        ' A trunked call comes in on one of the system's sites that is on, in turn.
        If objSites.Count = 0 Then objSites = objItem.objSystem.objSites
        If objSites.Count > 0 Then
            objSite = objSites(objWalk.intCalls Mod objSites.Count)
        Else
            objSite = Nothing
        End If
        Program.LogLine("# call " & objItem.objSystem.strName & " " & objItem.strID & " " & objItem.strDescription & If(objWalk.blnHolding, " (hold)", ""))
        If objItem.blnTalkgroup Then SendControlChannel(True)
    End Sub

    Private Sub CallEnded(ByVal objItem As ScanItem)
        Program.LogLine("# idle")
    End Sub

    ''' <summary>
    ''' With control-channel output on and outside program mode, writes a grant line when a
    ''' trunked call starts and a status line each second.
    ''' </summary>
    Private Sub SendControlChannel(ByVal blnGrant As Boolean)
        Dim strLine As String
        Dim objShow As ScanSite = objSite
        Dim objItem As ScanItem = objWalk.objCurrent
        If intCCOutput = 0 Or blnProgram Then Exit Sub
        If Not blnGrant And DateTime.Now < dtmNextCC Then Exit Sub
        dtmNextCC = DateTime.Now.AddSeconds(1)
        ' Lines come only while a trunked system is heard or scanned, from the site in use.
        If Not objWalk.blnActive And Not objWalk.blnHolding Then
            objItem = objWalk.NextItem(False)
            objShow = Nothing
        End If
        If objItem Is Nothing OrElse Not objItem.objSystem.Trunked Then Exit Sub
        If objShow Is Nothing OrElse Not objItem.objSystem.objSites.Contains(objShow) Then
            Dim objSites As List(Of ScanSite) = EnabledSites(objItem.objSystem)
            If objSites.Count = 0 Then Exit Sub
            objShow = objSites(0)
        End If
        strLine = "CC," & objShow.strName & "," & ScanData.FormatMHz(objShow.lngControl)
        If objWalk.blnActive Then
            strLine = strLine & CStr(If(blnGrant, ",GRANT,", ",UPDATE,")) & objItem.strID & "," & ScanData.FormatMHz(objItem.lngFrequency)
        Else
            strLine = strLine & ",IDLE"
        End If
        objLink.Send(strLine & vbCr)
        Program.LogLine("# sent " & strLine)
    End Sub

    Private Function Answer(ByVal strLine As String) As String
        Dim strField() As String = strLine.Split(","c)
        Dim strCmd As String = UCase(strField(0))
        Dim intIndex As Integer

        Select Case strCmd
            Case "MDL"
                Return "MDL," & strModel
            Case "PRG"
                blnProgram = True
                objWalk.blnPaused = True
                objWalk.Update()
                Return "PRG,OK"
            Case "EPG"
                If blnProgram Then
                    blnProgram = False
                    objWalk.blnPaused = False
                    objWalk.blnHolding = True
                End If
                Return "EPG,OK"
            Case "SCT", "SIH", "SIN", "SIF", "TRN", "GIN", "CSP"
                If Not blnProgram Then Return strCmd & ",NG"
                Return Memory(strCmd, strField)
            Case "SCN"
                If Not blnProgram Then Return "SCN,NG"
                If strField.Length > 1 Then
                    If strField.Length > 3 Then intCCOutput = CInt(Val(strField(3)))
                    Return "SCN,OK"
                End If
                Return "SCN,0,0," & intCCOutput & ",0,0,0,0,0,0"
            Case "STS"
                Return Status()
            Case "GLG"
                Return GetGlobal()
            Case "PWR"
                If OneSite() Then Return "ERR"
                If Heard() Then Return "PWR," & (objWalk.objCurrent.intSignal * 5) & "," & ScanData.FormatSteps(objWalk.objCurrent.lngFrequency)
                Return "PWR,15," & ScanData.FormatSteps(Sweep())
            Case "WIN"
                If Heard() Then Return "WIN," & (objWalk.objCurrent.intSignal * 255 \ 100) & "," & ScanData.FormatSteps(objWalk.objCurrent.lngFrequency)
                Return "WIN,8," & ScanData.FormatSteps(Sweep())
            Case "RMC"
                If intType <> 8 And intType <> 9 And intType <> 14 And intType <> 15 Then Return "ERR"
                If objData.strLatitude = "" Then Return "RMC,$GPRMC,,V,,,,,,,"
                Return "RMC,$GPRMC," & Format(DateTime.UtcNow, "HHmmss") & ".00,A," & Format(DateTime.UtcNow, "ddMMyy") & "," & objData.strLatitude & "," & objData.strNS & "," & objData.strLongitude & "," & objData.strEW & ",0.0,0.0"
            Case "VOL", "SQL"
                If strField.Length = 1 Then Return strCmd & "," & If(strCmd = "VOL", intVolume, intSquelch)
                intIndex = CInt(Val(strField(1)))
                If intIndex < 0 Then intIndex = 0
                If strCmd = "VOL" Then
                    intVolume = Math.Min(intIndex, intMaxVolume)
                Else
                    intSquelch = Math.Min(intIndex, intMaxSquelch)
                End If
                Return strCmd & ",OK"
            Case "KEY"
                If strField.Length < 3 Or blnProgram Then Return "KEY,NG"
                PressKey(strField(1))
                Return "KEY,OK"
        End Select
        Return "ERR"
    End Function

    ''' <summary>
    ''' True while a call is being heard outside program mode.
    ''' </summary>
    Private Function Heard() As Boolean
        Return objWalk.blnActive And Not blnProgram
    End Function

    ''' <summary>
    ''' The frequency swept between calls: that of the item heard next.
    ''' </summary>
    Private Function Sweep() As Long
        If blnProgram Then Return 0
        Dim objNext As ScanItem = objWalk.NextItem(False)
        If objNext Is Nothing Then Return 0
        Return objNext.lngFrequency
    End Function

    Private Function Memory(ByVal strCmd As String, ByVal strField() As String) As String
        Dim intLocation As Integer = -1
        Dim intIndex As Integer
        If strField.Length > 1 Then intLocation = CInt(Val(strField(1)))

        Select Case strCmd
            Case "SCT"
                Return "SCT," & objScanSystems.Count
            Case "SIH"
                If objScanSystems.Count = 0 Then Return "SIH,-1"
                Return "SIH," & objScanSystems(0).intLocation
            Case "CSP"
                If strField.Length < 2 Then Return "ERR"
                intIndex = CInt(Val(strField(1)))
                If intIndex = 0 Then intIndex = 10
                If intIndex > objSearches.Count Then Return "ERR"
                With objSearches(intIndex - 1)
                    Dim lngLow As Long = Long.MaxValue
                    Dim lngHigh As Long = 0
                    For Each objGroup As ScanGroup In .objGroups
                        For Each objItem As ScanItem In objGroup.objItems
                            lngLow = Math.Min(lngLow, objItem.lngFrequency)
                            lngHigh = Math.Max(lngHigh, objItem.lngFrequency)
                        Next
                    Next
                    If lngHigh = 0 Then lngLow = 0
                    Return "CSP," & .strName & "," & ScanData.FormatSteps(lngLow) & "," & ScanData.FormatSteps(lngHigh)
                End With
        End Select

        For intIndex = 0 To objScanSystems.Count - 1
            Dim objSystem As ScanSystem = objScanSystems(intIndex)
            Select Case strCmd
                Case "SIN"
                    If objSystem.intLocation = intLocation Then
                        Dim intNext As Integer = -1
                        Dim intFirstSite As Integer = -1
                        If intIndex + 1 < objScanSystems.Count Then intNext = objScanSystems(intIndex + 1).intLocation
                        If objSystem.Trunked And objSystem.objSites.Count > 0 Then intFirstSite = objSystem.objSites(0).intLocation
                        Return "SIN," & TypeName(objSystem) & "," & objSystem.strName & "," & objSystem.strKey & ",0,0,2,0,0,0,0,0,0," & intNext & "," & intFirstSite & ",0"
                    End If
                Case "SIF"
                    For intSite As Integer = 0 To objSystem.objSites.Count - 1
                        Dim objEach As ScanSite = objSystem.objSites(intSite)
                        If objEach.intLocation = intLocation Then
                            Dim intNext As Integer = 0
                            If intSite + 1 < objSystem.objSites.Count Then intNext = objSystem.objSites(intSite + 1).intLocation
                            Return "SIF," & TypeName(objSystem) & "," & objEach.strName & "," & objEach.strKey & "," & ScanData.FormatSteps(objEach.lngControl) & ",0,0,0,0,0,0,0," & intNext
                        End If
                    Next
                Case "TRN"
                    If objSystem.intLocation = intLocation And objSystem.Trunked Then
                        Dim intFirstGroup As Integer = 0
                        If objSystem.objGroups.Count > 0 Then intFirstGroup = objSystem.objGroups(0).intLocation
                        Return "TRN" & New String(","c, 20).Replace(",", ",0") & "," & intFirstGroup & ",0"
                    End If
                Case "GIN"
                    For intGroup As Integer = 0 To objSystem.objGroups.Count - 1
                        Dim objGroup As ScanGroup = objSystem.objGroups(intGroup)
                        If objGroup.intLocation = intLocation Then
                            Dim intNext As Integer = 0
                            If intGroup + 1 < objSystem.objGroups.Count Then intNext = objSystem.objGroups(intGroup + 1).intLocation
                            Return "GIN," & If(objSystem.Trunked, "T", "C") & "," & objGroup.strName & "," & objGroup.strKey & ",0,0," & intNext
                        End If
                    Next
            End Select
        Next
        Return strCmd & ",NG"
    End Function

    ''' <summary>
    ''' The system type word as the tracking code reads it for this model.
    ''' </summary>
    Private Function TypeName(ByVal objSystem As ScanSystem) As String
        Dim strTypes() As String = {"CNV", "MOT1", "MOT2", "EDACS", "SCAT", "LTR", "P25"}
        Dim intIndex As Integer = Array.IndexOf(strTypes, objSystem.strType)
        If intIndex < 0 Then intIndex = 0
        If OneSite() Then
            Return New String() {"CNV", "M81S", "M82S", "EDN", "EDS", "LTR", "MP25"}(intIndex)
        End If
        Return New String() {"CNV", "MOT1", "MOT", "EDC", "EDS", "LTR", "P25S"}(intIndex)
    End Function

    ''' <summary>
    ''' The name the scanner shows for where a call is heard: the site of a trunked call, or the
    ''' system itself.
    ''' </summary>
    Private Function PlaceName(ByVal objItem As ScanItem) As String
        If objItem.objSystem.Trunked And Not OneSite() And objSite IsNot Nothing Then Return objSite.strName
        Return objItem.objSystem.strName
    End Function

    Private Function Modulation(ByVal objItem As ScanItem) As String
        If objItem.blnTalkgroup Then
            If objItem.blnEncrypted Then Return "ENC"
            If objItem.objSystem.strType = "P25" Then Return "P25"
            Return "FM"
        End If
        If objItem.lngFrequency >= 108000000 And objItem.lngFrequency < 137000000 Then Return "AM"
        Return "NFM"
    End Function

    Private Function GetGlobal() As String
        If Not Heard() Then Return "GLG,,,,,,,,,,,,"
        Dim objItem As ScanItem = objWalk.objCurrent
        Dim strName2 As String = objItem.objGroup.strName
        Dim strName3 As String = objItem.strDescription
        If objItem.objSystem.strType = "CSP" Then
            ' A custom search hit carries its description in the group field.
            strName2 = objItem.strDescription
            strName3 = ""
        End If
        Return "GLG," & objItem.strID & "," & Modulation(objItem) & ",0," & objItem.intTone & "," & PlaceName(objItem) & "," & strName2 & "," & strName3 & ",1,0," & objData.objSystems.IndexOf(objItem.objSystem) & "," & objData.objItems.IndexOf(objItem) & "," & objItem.strNAC
    End Function

    Private Function Status() As String
        Dim strLine(4) As String
        Dim strMark(4) As String
        Dim intLevel As Integer = 0
        Dim objItem As ScanItem = objWalk.objCurrent

        For intIndex As Integer = 0 To 4
            strLine(intIndex) = ""
            strMark(intIndex) = ""
        Next
        If blnProgram Then
            strLine(1) = "Remote Mode"
            strLine(2) = "Keep Alive"
        ElseIf Heard() Then
            intLevel = objItem.intSignal \ 20
            strLine(1) = PlaceName(objItem)
            If objItem.objSystem.strType = "CSP" Then
                strLine(2) = ScanData.FormatMHz(objItem.lngFrequency) & " " & objItem.strDescription
            Else
                strLine(2) = objItem.strDescription
            End If
            strMark(2) = "*"
            If objItem.blnTalkgroup And objItem.strUID <> "" Then
                strLine(3) = "UID:i" & objItem.strUID
            Else
                strLine(3) = Modulation(objItem)
            End If
        Else
            Dim objNext As ScanItem = objWalk.NextItem(False)
            If objWalk.blnHolding And objItem IsNot Nothing Then objNext = objItem
            If objNext IsNot Nothing Then strLine(1) = objNext.objSystem.strName
            strLine(2) = If(objWalk.blnHolding, "Hold", "Scanning...")
        End If
        If Not blnProgram Then
            strLine(0) = If(blnFunction, "F ", "") & If(objWalk.blnHolding, strHold, "")
            If intType = 12 Then strLine(0) = strLine(0) & strSignalGlyph(Math.Min(intLevel, 4))
            If intType > 9 Then strLine(4) = KeyLine()
        End If

        ' Each display line is a full row of 16 characters.
        Dim objOut As New StringBuilder("STS,11111")
        For intIndex As Integer = 0 To 4
            objOut.Append("," & strLine(intIndex).Replace(",", " ").PadRight(16) & "," & strMark(intIndex))
        Next
        objOut.Append("," & If(Heard(), "1", "0") & ",0,0,0,0,0,0,0," & Math.Min(intLevel, 5) & ",0")
        Return objOut.ToString
    End Function

    ''' <summary>
    ''' "S" and the tens digit of the shown system's quick key, ":", then one character a key for
    ''' keys 1 to 9 and 0 of that ten: its digit when on, "*" when off, "-" when no system uses it.
    ''' </summary>
    Private Function KeyLine() As String
        Dim intTens As Integer = 0
        Dim objItem As ScanItem = objWalk.objCurrent
        If objItem IsNot Nothing AndAlso objItem.objSystem.strKey <> "." Then intTens = CInt(Val(objItem.objSystem.strKey)) \ 10
        Dim objOut As New StringBuilder("S" & intTens & ":")
        For intCount As Integer = 1 To 10
            Dim intKey As Integer = intTens * 10 + (intCount Mod 10)
            If Not KeyUsed(intKey) Then
                objOut.Append("-")
            ElseIf blnKeyOn(intKey) Then
                objOut.Append(CStr(intCount Mod 10))
            Else
                objOut.Append("*")
            End If
        Next
        Return objOut.ToString
    End Function

    Private Function KeyUsed(ByVal intKey As Integer) As Boolean
        For Each objSystem As ScanSystem In objScanSystems
            If objSystem.strKey = CStr(intKey) Then Return True
            If OneSite() Then Continue For
            For Each objEach As ScanSite In objSystem.objSites
                If objEach.strKey = CStr(intKey) Then Return True
            Next
        Next
        Return False
    End Function

    Private Sub PressKey(ByVal strKey As String)
        Dim blnWasFunction As Boolean = blnFunction
        blnFunction = False
        Select Case UCase(strKey)
            Case "H"
                objWalk.blnHolding = Not objWalk.blnHolding
                Program.LogLine("# hold " & If(objWalk.blnHolding, "on", "off"))
            Case "S"
                objWalk.blnHolding = False
            Case "L"
                If objWalk.objCurrent IsNot Nothing Then
                    objWalk.objCurrent.blnLockedOut = True
                    objWalk.blnHolding = False
                    Program.LogLine("# locked out " & objWalk.objCurrent.strID)
                    objWalk.Update()
                End If
            Case ">", "<"
                objWalk.MoveOn()
            Case "F"
                blnFunction = Not blnWasFunction
            Case "."
                strKeyEntry = ""
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                If strKeyEntry Is Nothing Then
                    ToggleKey(CInt(strKey))
                Else
                    strKeyEntry = strKeyEntry & strKey
                    If strKeyEntry.Length = 2 Then
                        ToggleKey(CInt(strKeyEntry))
                        strKeyEntry = Nothing
                    End If
                End If
        End Select
    End Sub

    Private Sub ToggleKey(ByVal intKey As Integer)
        blnKeyOn(intKey) = Not blnKeyOn(intKey)
        Program.LogLine("# quick key " & intKey & If(blnKeyOn(intKey), " on", " off"))
    End Sub

End Module
