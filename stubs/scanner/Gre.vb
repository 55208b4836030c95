' A stand-in GRE scanner (a device these machines lack) for IDTracker III's tracking code.
'
' It plays a GRE radio (PSR500) on one end of a serial line, in the protocol the program's own
' GRE code speaks (src/modGRE.vb, modKeys.vb, frmControlG.vb): the status request 02 41 03 44
' (20-byte reply), the display request 02 4C 03 4F (70-byte reply, four 16-character lines), keys
' 02 4B code 03 checksum (no reply) and the memory-image transfer 02 50 01 03 54 followed by "E"
' (frames of 55 55, 128 image bytes and a 2-byte sum). The image is built from its data file
' (gre.txt) in the layout LoadScannerImage reads, and the calls listed there are walked through
' over time: a talkgroup becomes active, holds a few seconds, goes idle, the next one comes.
' HOLD, LOCKOUT, resume (UP/DOWN), the mode keys and the scan-list digits change what it reports.
' Every command received is logged on the console, one line each.

Imports System.Globalization

Module GreScanner

    ' Image layout, as LoadScannerImage reads it
    Private Const IMAGE_SIZE As Integer = &H10000       '512 frames of 128 bytes
    Private Const SETTINGS_OFFSET As Integer = &H2      'Global settings after the verify word
    Private Const WELCOME_OFFSET As Integer = SETTINGS_OFFSET + 8
    Private Const LIST_OFFSET As Integer = &H132        'Scan list tags, 18 bytes apart
    Private Const LIST_STRIDE As Integer = &H12
    Private Const PTR_OFFSET As Integer = &H980         'One 16-bit pointer word per block
    Private Const DATA_OFFSET As Integer = &H1800       'Block data
    Private Const BLOCK_SIZE As Integer = &H20
    Private Const BLOCK_COUNT As Integer = &H73C
    Private Const PTR_FIRST As Integer = &H800
    Private Const PTR_END As Integer = &H7FF
    Private Const TAG_LENGTH As Integer = 16
    Private Const WILDCARD_ID As Long = &HFFFFFF

    ' Object types (pointer bits 12 and up)
    Private Const OBJ_CONVENTIONAL As Integer = 0
    Private Const OBJ_TALKGROUP As Integer = 1
    Private Const OBJ_SYSTEM As Integer = 2

    ' Radio modes (status byte 2)
    Private Const MODE_TUNE As Byte = 0
    Private Const MODE_SCAN As Byte = 1
    Private Const MODE_MAN As Byte = 2
    Private Const MODE_PGM As Byte = 3
    Private Const MODE_SEARCH As Byte = 4
    Private Const MODE_WX As Byte = 5

    ' Squelch types (bits 4-6 of a conventional channel's mode byte)
    Private Const SQ_CTCSS As Integer = 1
    Private Const SQ_DCS As Integer = 2
    Private Const SQ_NAC As Integer = 3

    ' Tone tables in the order of the radio's squelch code index (index 0 is no tone)
    Private ReadOnly strTones() As String = Split(" 67.0 69.3 71.9 74.4 77.0 79.7 82.5 85.4 88.5 91.5 94.8 97.4 100.0 " & _
        "103.5 107.2 110.9 114.8 118.8 123.0 127.3 131.8 136.5 141.3 146.2 151.4 156.7 159.8 162.2 165.5 167.9 " & _
        "171.3 173.8 177.3 179.9 183.5 186.2 189.9 192.8 196.6 199.5 203.5 206.5 210.7 218.1 225.7 229.1 233.6 " & _
        "241.8 250.3 254.1", " ")
    Private ReadOnly strCodes() As String = Split(" 6 7 15 17 21 23 25 26 31 32 36 43 47 50 51 53 54 65 71 72 73 74 " & _
        "114 115 116 122 125 131 132 134 141 143 145 152 155 156 162 165 172 174 205 212 214 223 225 226 243 244 " & _
        "245 246 251 252 255 261 263 265 266 271 274 306 311 315 325 331 332 343 346 351 356 364 365 371 411 412 " & _
        "413 423 431 432 445 446 452 454 455 462 464 465 466 503 506 516 523 526 532 546 565 606 612 624 627 631 " & _
        "632 654 662 664 703 712 723 731 732 734 743 754", " ")

    Private Class TrunkSystem
        Public strName As String
        Public intType As Integer           'TrunkingSystemType: 0 MOT, 1 MOTVHF, 2 P25, 3 P25AUTO, 4 EDACS, 5 EDACSN, 6 LTR
        Public intFreqs As New List(Of Integer) 'Hz
        Public intObjectID As Integer
        Public objWildcard As Channel
        Public intNextFreq As Integer
    End Class

    Private Class Channel
        Public intSystem As Integer         'Index into udtSystems, -1 for a conventional channel
        Public lngID As Long                'Talkgroup ID, WILDCARD_ID, or the frequency in Hz
        Public intSqType As Integer
        Public intSqCode As Integer
        Public intLists As Integer          'Bit 0 = scan list 1
        Public strTag As String
        Public intObjectID As Integer
    End Class

    Private Class CallEntry
        Public intSystem As Integer         '-1 = conventional
        Public lngID As Long                'Talkgroup ID or frequency in Hz
        Public intSeconds As Integer
        Public intUID As Integer
    End Class

    Private udtSystems As New List(Of TrunkSystem)
    Private udtChannels As New List(Of Channel)
    Private udtCalls As New List(Of CallEntry)
    Private strListNames(19) As String
    Private intEnabledLists As Integer
    Private intIdleSeconds As Integer = 2

    ' Radio state
    Private bytMode As Byte = MODE_SCAN
    Private blnActive As Boolean            'A call is on the air
    Private blnHeld As Boolean
    Private blnFunc As Boolean
    Private blnLight As Boolean = True
    Private blnImageArmed As Boolean
    Private intPhaseEnd As Integer          'TickCount when the call or idle gap ends
    Private intNextCall As Integer
    Private objCall As CallEntry            'Call on the air, or the last one heard
    Private objChannel As Channel           'Programmed object that took it (a talkgroup, wildcard or channel)
    Private intFrequency As Integer
    Private intSignal As Integer
    Private objLockouts As New HashSet(Of String)
    Private objRandom As New Random(500)

    Public Sub Run(ByVal port As System.IO.Stream, ByVal dataFile As String, ByVal model As String)
        Dim bytImage() As Byte
        Dim bytRead(255) As Byte
        Dim objInput As New List(Of Byte)
        Dim intCount As Integer

        LoadData(dataFile)
        bytImage = BuildImage(model)
        Log("GRE " & model & ": " & udtSystems.Count & " systems, " & udtChannels.Count & " objects, " & _
            udtCalls.Count & " calls from " & dataFile)
        intPhaseEnd = Environment.TickCount + intIdleSeconds * 1000

        Do
            Try
                intCount = port.Read(bytRead, 0, bytRead.Length)
            Catch ex As IOException
                Log("GRE port closed: " & ex.Message)
                Exit Sub
            End Try
            If intCount <= 0 Then
                Threading.Thread.Sleep(50)
                Continue Do
            End If
            For intIdx As Integer = 0 To intCount - 1
                objInput.Add(bytRead(intIdx))
            Next
            Do While objInput.Count > 0 AndAlso TakeCommand(port, objInput, bytImage)
            Loop
        Loop

    End Sub

    ' Handles the first command waiting in objInput. Returns False when it is not complete yet.
    Private Function TakeCommand(ByVal port As Stream, ByVal objInput As List(Of Byte), ByVal bytImage() As Byte) As Boolean
        Dim intLen As Integer
        Dim intChk As Integer

        If objInput(0) = Asc("E") And blnImageArmed Then
            objInput.RemoveAt(0)
            blnImageArmed = False
            Log("<- E: sending the memory image, " & IMAGE_SIZE \ 128 & " frames")
            SendImage(port, bytImage)
            Return True
        End If
        If objInput(0) <> 2 Then
            Log("<- stray byte " & Hex2(objInput(0)) & " ignored")
            objInput.RemoveAt(0)
            Return True
        End If
        If objInput.Count < 2 Then Return False
        ' The key code may itself be 03, so the length comes from the command letter. A letter the
        ' program never sends costs its 02; the bytes after it are then dropped as stray.
        Select Case Chr(objInput(1))
            Case "A"c, "L"c : intLen = 4
            Case "K"c, "P"c : intLen = 5
            Case Else
                Log("<- unknown command " & Hex2(objInput(1)) & " ignored")
                objInput.RemoveAt(0)
                Return True
        End Select
        If objInput.Count < intLen Then Return False
        Dim bytCmd() As Byte = objInput.GetRange(0, intLen).ToArray()
        objInput.RemoveRange(0, intLen)

        intChk = 3
        For intIdx As Integer = 1 To intLen - 3
            intChk = intChk + bytCmd(intIdx)
        Next
        If bytCmd(intLen - 2) <> 3 Or bytCmd(intLen - 1) <> (intChk And &HFF) Then
            Log("<- bad frame " & HexBytes(bytCmd) & " ignored")
            Return True
        End If

        Advance()
        Select Case Chr(bytCmd(1))
            Case "A"c
                SendStatus(port)
            Case "L"c
                SendDisplay(port)
            Case "K"c
                TakeKey(bytCmd(2))
            Case "P"c
                blnImageArmed = (bytCmd(2) = 1)
                Log("<- P " & bytCmd(2) & ": image transfer requested, waiting for E")
        End Select
        Return True

    End Function

#Region "Calls over time"

    ' Moves the call walk on to the present: calls end, idle gaps end, the next audible call starts.
    Private Sub Advance()
        Dim intNow As Integer = Environment.TickCount

        If bytMode <> MODE_SCAN Then Exit Sub
        Do While intNow - intPhaseEnd >= 0
            If blnActive Then
                EndCall("ends")
            ElseIf StartCall() Then
                intPhaseEnd = intNow + objCall.intSeconds * 1000
            Else
                intPhaseEnd = intNow + intIdleSeconds * 1000
                Exit Do
            End If
        Loop

    End Sub

    ' Starts the next call that the scanner would stop for. While held, only calls taken by the
    ' held object qualify; with none in the list, the held call comes again.
    Private Function StartCall() As Boolean
        Dim objEntry As CallEntry
        Dim objTaker As Channel

        For intTry As Integer = 0 To udtCalls.Count - 1
            objEntry = udtCalls((intNextCall + intTry) Mod udtCalls.Count)
            objTaker = Taker(objEntry)
            If objTaker Is Nothing Then Continue For
            If blnHeld Then
                If Not objTaker Is objChannel Then Continue For
            Else
                If Not Audible(objEntry, objTaker) Then Continue For
                intNextCall = (intNextCall + intTry + 1) Mod udtCalls.Count
            End If
            BeginCall(objEntry, objTaker)
            Return True
        Next
        If blnHeld And Not objCall Is Nothing Then
            BeginCall(objCall, objChannel)
            Return True
        End If
        Return False

    End Function

    Private Sub BeginCall(ByVal objEntry As CallEntry, ByVal objTaker As Channel)
        objCall = objEntry : objChannel = objTaker : blnActive = True
        If objEntry.intSystem < 0 Then
            intFrequency = CInt(objEntry.lngID)
        Else
            With udtSystems(objEntry.intSystem)
                intFrequency = .intFreqs(.intNextFreq Mod .intFreqs.Count)
                .intNextFreq = .intNextFreq + 1
            End With
        End If
        intSignal = objRandom.Next(450, 1000)
        Log("   call on " & Describe(objCall) & " for " & objEntry.intSeconds & " s, " & _
            FormatMHz(intFrequency) & " MHz" & If(blnHeld, " (held)", ""))
    End Sub

    Private Sub EndCall(ByVal strWhy As String)
        If Not blnActive Then Exit Sub
        blnActive = False
        intSignal = 0
        intPhaseEnd = Environment.TickCount + intIdleSeconds * 1000
        Log("   call " & strWhy & ": " & Describe(objCall))
    End Sub

    ' The programmed object that takes a call: its talkgroup or channel, else the system's wildcard.
    Private Function Taker(ByVal objEntry As CallEntry) As Channel
        For Each objChan As Channel In udtChannels
            If objChan.intSystem = objEntry.intSystem And objChan.lngID = objEntry.lngID Then Return objChan
        Next
        If objEntry.intSystem >= 0 Then Return udtSystems(objEntry.intSystem).objWildcard
        Return Nothing
    End Function

    Private Function Audible(ByVal objEntry As CallEntry, ByVal objTaker As Channel) As Boolean
        Dim intLists As Integer = objTaker.intLists
        ' A talkgroup without lists of its own scans with its system's wildcard.
        If intLists = 0 And objTaker.intSystem >= 0 Then
            If Not udtSystems(objTaker.intSystem).objWildcard Is Nothing Then intLists = udtSystems(objTaker.intSystem).objWildcard.intLists
        End If
        Return (intLists And intEnabledLists) <> 0 And Not objLockouts.Contains(LockKey(objEntry))
    End Function

    Private Function LockKey(ByVal objEntry As CallEntry) As String
        Return objEntry.intSystem & ":" & objEntry.lngID
    End Function

    Private Function Describe(ByVal objEntry As CallEntry) As String
        Dim objTaker As Channel = Taker(objEntry)
        Dim strText As String
        If objEntry.intSystem < 0 Then
            strText = "Conventional " & FormatMHz(CInt(objEntry.lngID))
        Else
            strText = udtSystems(objEntry.intSystem).strName & " TG " & objEntry.lngID
        End If
        If Not objTaker Is Nothing Then
            If objTaker.lngID = WILDCARD_ID Then strText = strText & " (wildcard)" Else strText = strText & " " & objTaker.strTag
        End If
        Return strText
    End Function

#End Region

#Region "Keys"

    ' Key codes of the digits 1-9 and 0 (modKeys.ExecuteUserCmds)
    Private ReadOnly intDigitKeys() As Integer = {33, 27, 21, 34, 28, 22, 35, 29, 23, 30}

    Private Sub TakeKey(ByVal bytCode As Byte)
        Dim strName As String = KeyName(bytCode)
        Dim strDid As String = ""
        Dim intDigit As Integer = Array.IndexOf(intDigitKeys, CInt(bytCode)) + 1
        Dim blnFuncWas As Boolean = blnFunc

        blnFunc = False
        If intDigit > 0 Then
            ' Digits 1-9 and 0 switch scan lists 1-10; after FUNC, lists 11-20.
            If bytMode = MODE_SCAN Then
                Dim intList As Integer = intDigit + If(blnFuncWas, 10, 0)
                intEnabledLists = intEnabledLists Xor (1 << (intList - 1))
                strDid = "scan list " & intList & If((intEnabledLists And (1 << (intList - 1))) <> 0, " on", " off")
                If blnActive AndAlso Not blnHeld AndAlso Not Audible(objCall, objChannel) Then EndCall("leaves the scan")
            End If
        Else
            Select Case bytCode
                Case 1
                    blnFunc = True : strDid = "function"
                Case 6
                    If bytMode <> MODE_SCAN Then
                    ElseIf blnHeld Then
                        blnHeld = False : strDid = "scan resumed"
                    ElseIf Not objCall Is Nothing Then
                        blnHeld = True : strDid = "holding on " & Describe(objCall)
                    End If
                Case 7, 9
                    If bytMode = MODE_SCAN Then
                        blnHeld = False : strDid = "scan resumed"
                        EndCall("skipped")
                    End If
                Case 5
                    If bytMode = MODE_SCAN And Not objCall Is Nothing And (blnActive Or blnHeld) Then
                        objLockouts.Add(LockKey(objCall))
                        strDid = "locked out " & Describe(objCall)
                        blnHeld = False
                        EndCall("locked out")
                    End If
                Case 15 : strDid = SetMode(MODE_SCAN)
                Case 3 : strDid = SetMode(MODE_MAN)
                Case 16 : strDid = SetMode(MODE_TUNE)
                Case 10 : strDid = SetMode(MODE_SEARCH)
                Case 17 : strDid = SetMode(MODE_WX)
                Case 12 : strDid = SetMode(MODE_PGM)
                Case 32
                    blnLight = Not blnLight : strDid = "backlight " & If(blnLight, "on", "off")
            End Select
        End If
        Log("<- K " & bytCode & " (" & If(blnFuncWas, "FUNC ", "") & strName & "): " & _
            If(strDid = "", "no change", strDid))

    End Sub

    Private Function SetMode(ByVal bytNew As Byte) As String
        blnHeld = False
        If bytNew <> MODE_SCAN Then EndCall("stops")
        If bytMode <> bytNew And bytNew = MODE_SCAN Then intPhaseEnd = Environment.TickCount + intIdleSeconds * 1000
        bytMode = bytNew
        Return "mode " & ModeName(bytNew)
    End Function

    ' Key names after the program's key mapping (modKeys.ExecuteUserCmds).
    Private Function KeyName(ByVal bytCode As Byte) As String
        Select Case bytCode
            Case 1 : Return "FUNC"
            Case 2 : Return "RIGHT"
            Case 3 : Return "MANUAL"
            Case 4 : Return "FAV"
            Case 5 : Return "LOCKOUT"
            Case 6 : Return "HOLD"
            Case 7 : Return "UP"
            Case 8 : Return "SELECT"
            Case 9 : Return "DOWN"
            Case 10 : Return "SEARCH"
            Case 11 : Return "PRIORITY"
            Case 12 : Return "PROGRAM"
            Case 14 : Return "LEFT"
            Case 15 : Return "SCAN"
            Case 16 : Return "TUNE"
            Case 17 : Return "WX"
            Case 18 : Return "ENTER"
            Case 19 : Return "F3"
            Case 24 : Return "."
            Case 25 : Return "F2"
            Case 26 : Return "ATT"
            Case 31 : Return "F1"
            Case 32 : Return "LIGHT"
            Case 36 : Return "CLEAR"
            Case 33 : Return "1"
            Case 27 : Return "2"
            Case 21 : Return "3"
            Case 34 : Return "4"
            Case 28 : Return "5"
            Case 22 : Return "6"
            Case 35 : Return "7"
            Case 29 : Return "8"
            Case 23 : Return "9"
            Case 30 : Return "0"
            Case Else : Return "?"
        End Select
    End Function

    Private Function ModeName(ByVal bytValue As Byte) As String
        Select Case bytValue
            Case MODE_TUNE : Return "Tune"
            Case MODE_SCAN : Return "Scan"
            Case MODE_MAN : Return "Manual"
            Case MODE_PGM : Return "Program"
            Case MODE_SEARCH : Return "Search"
            Case Else : Return "Weather"
        End Select
    End Function

#End Region

#Region "Replies"

    ' Status: 02 41, mode, squelch bits (1 = open, 2 = ID valid), 2 spare, signal (16 bits of 1024),
    ' 5 spare, frequency in Hz (32 bits), 1 spare, 03, checksum. Twenty bytes.
    Private Sub SendStatus(ByVal port As Stream)
        Dim bytData(15) As Byte
        bytData(0) = bytMode
        If blnActive Then bytData(1) = 3
        BitConverter.GetBytes(CShort(intSignal)).CopyTo(bytData, 4)
        If blnActive Or blnHeld Then BitConverter.GetBytes(intFrequency).CopyTo(bytData, 11)
        Send(port, "A"c, bytData)
        Log("<- A status: " & ModeName(bytMode) & If(blnHeld, " held", "") & _
            If(blnActive, ", active, signal " & intSignal & ", " & FormatMHz(intFrequency) & " MHz", ", idle"))
    End Sub

    ' Display: 02 4C, four lines of 16 characters (nulls after the text), the backlight and hold
    ' flags, 03, checksum. Seventy bytes.
    Private Sub SendDisplay(ByVal port As Stream)
        Dim strLines() As String = DisplayLines()
        Dim bytData(65) As Byte
        For intLine As Integer = 0 To 3
            For intChar As Integer = 0 To 15
                If intChar < strLines(intLine).Length Then bytData(intLine * 16 + intChar) = CByte(AscW(strLines(intLine).Chars(intChar)) And &HFF)
            Next
        Next
        bytData(64) = CByte(If(blnLight, 1, 0))
        bytData(65) = CByte(If(blnHeld, 1, 0))
        Send(port, "L"c, bytData)
        Log("<- L display: " & String.Join(" | ", strLines))
    End Sub

    ' While scanning, line 1 shows "Scn" and the object number of the talkgroup or channel that
    ' took the call, line 3 the system (or "*ID:" and the ID heard by a wildcard), line 4 the radio
    ' ID or the tone. Held, line 1 shows PAUSED and line 3 the system. Idle, lines 2 and 3 show the
    ' scan lists, a digit for each one switched on.
    Private Function DisplayLines() As String()
        Dim strLines() As String = {"", "", "", ""}
        Dim strSystem As String

        If bytMode <> MODE_SCAN Then
            strLines(0) = ModeName(bytMode)
            Return strLines
        End If
        If Not blnActive And Not blnHeld Then
            strLines(0) = "Scanning"
            strLines(1) = ListDigits(0)
            strLines(2) = ListDigits(10)
            Return strLines
        End If

        If objCall.intSystem < 0 Then strSystem = "Conventional" Else strSystem = udtSystems(objCall.intSystem).strName
        If blnHeld Then
            strLines(0) = "PAUSED " & objChannel.intObjectID.ToString("0000")
            strLines(1) = If(objChannel.lngID = WILDCARD_ID, "*ID:" & objCall.lngID.ToString.PadLeft(12), Fit(objChannel.strTag))
            strLines(2) = strSystem
        Else
            strLines(0) = "Scn" & objChannel.intObjectID.ToString("0000") & " " & ModeName(bytMode)
            If objChannel.lngID = WILDCARD_ID Then
                strLines(1) = strSystem
                strLines(2) = "*ID:" & objCall.lngID.ToString.PadLeft(12)
            Else
                strLines(1) = Fit(objChannel.strTag)
                strLines(2) = strSystem
            End If
        End If
        If Not blnActive Then
        ElseIf objCall.intSystem < 0 Then
            Select Case objChannel.intSqType
                Case SQ_CTCSS : strLines(3) = "CT:" & strTones(objChannel.intSqCode)
                Case SQ_DCS : strLines(3) = "DC:" & strCodes(objChannel.intSqCode).PadLeft(3, "0"c)
                Case SQ_NAC : strLines(3) = "P25:" & Hex(objChannel.intSqCode)
            End Select
            strLines(3) = strLines(3) & " FM"
        ElseIf objCall.intUID > 0 Then
            strLines(3) = "RadioID:" & objCall.intUID.ToString.PadLeft(8)
        End If
        Return strLines

    End Function

    Private Function ListDigits(ByVal intFirst As Integer) As String
        Dim strText As String = ""
        For intList As Integer = intFirst To intFirst + 9
            If (intEnabledLists And (1 << intList)) <> 0 Then
                strText = strText & ((intList + 1) Mod 10).ToString
            Else
                strText = strText & ChrW(&HCD)
            End If
        Next
        Return strText
    End Function

    ' Frames a reply as the program's requests are framed: 02, the bytes, 03, and a checksum of 3
    ' plus every byte between 02 and 03.
    Private Sub Send(ByVal port As Stream, ByVal chrCmd As Char, ByVal bytData() As Byte)
        Dim bytOut(bytData.Length + 3) As Byte
        Dim intChk As Integer = 3 + AscW(chrCmd)
        bytOut(0) = 2
        bytOut(1) = CByte(AscW(chrCmd))
        For intIdx As Integer = 0 To bytData.Length - 1
            bytOut(intIdx + 2) = bytData(intIdx)
            intChk = intChk + bytData(intIdx)
        Next
        bytOut(bytOut.Length - 2) = 3
        bytOut(bytOut.Length - 1) = CByte(intChk And &HFF)
        port.Write(bytOut, 0, bytOut.Length)
        port.Flush()
    End Sub

    ' The image goes out as frames of 55 55, 128 bytes and their 16-bit sum (low byte first).
    Private Sub SendImage(ByVal port As Stream, ByVal bytImage() As Byte)
        Dim bytFrame(131) As Byte
        Dim intSum As Integer
        For intPos As Integer = 0 To bytImage.Length - 1 Step 128
            bytFrame(0) = &H55 : bytFrame(1) = &H55
            Buffer.BlockCopy(bytImage, intPos, bytFrame, 2, 128)
            intSum = 0
            For intIdx As Integer = 2 To 129
                intSum = intSum + bytFrame(intIdx)
            Next
            bytFrame(130) = CByte(intSum And &HFF)
            bytFrame(131) = CByte((intSum >> 8) And &HFF)
            port.Write(bytFrame, 0, bytFrame.Length)
        Next
        port.Flush()
    End Sub

#End Region

#Region "Image"

    Private Function BuildImage(ByVal strModel As String) As Byte()
        Dim bytImage(IMAGE_SIZE - 1) As Byte
        Dim intBlock As Integer = 1
        Dim bytObj() As Byte

        ' Verify word, welcome message, scan list tags and their enabled flags
        bytImage(0) = 1 : bytImage(1) = 5
        PutText(bytImage, WELCOME_OFFSET, strModel & " stand-in", 64)
        For intList As Integer = 0 To 19
            PutTag(bytImage, LIST_OFFSET + intList * LIST_STRIDE, strListNames(intList))
            bytImage(LIST_OFFSET + intList * LIST_STRIDE + TAG_LENGTH + 1) = CByte(If((intEnabledLists And (1 << intList)) <> 0, 1, 0))
        Next
        For intIdx As Integer = 0 To BLOCK_COUNT - 1
            bytImage(PTR_OFFSET + intIdx * 2) = &HFF : bytImage(PTR_OFFSET + intIdx * 2 + 1) = &HFF
        Next

        ' The conventional channels first, then each system and its talkgroups
        For intSys As Integer = -1 To udtSystems.Count - 1
            If intSys >= 0 Then
                With udtSystems(intSys)
                    ReDim bytObj(116)
                    bytObj(0) = OBJ_SYSTEM
                    bytObj(1) = CByte(.intType)
                    PutTag(bytObj, 2, .strName)
                    For intFreq As Integer = 0 To Math.Min(.intFreqs.Count, 32) - 1
                        PutFrequency(bytObj, 19 + intFreq * 3, .intFreqs(intFreq))
                    Next
                    bytObj(115) = 2     'Dwell
                    .intObjectID = intBlock
                    intBlock = PutObject(bytImage, intBlock, OBJ_SYSTEM, bytObj)
                End With
            End If
            For Each objChan As Channel In udtChannels
                If objChan.intSystem <> intSys Then Continue For
                ReDim bytObj(31)
                PutTag(bytObj, 4, objChan.strTag)
                bytObj(1) = CByte(objChan.intLists And &HFF)
                bytObj(2) = CByte((objChan.intLists >> 8) And &HFF)
                bytObj(3) = CByte((objChan.intLists >> 16) And &HFF)
                bytObj(23) = 2          'Delay
                objChan.intObjectID = intBlock
                If intSys >= 0 Then
                    bytObj(0) = OBJ_TALKGROUP
                    BitConverter.GetBytes(CShort(udtSystems(intSys).intObjectID)).CopyTo(bytObj, 26)
                    BitConverter.GetBytes(CUInt(objChan.lngID)).CopyTo(bytObj, 28)
                    intBlock = PutObject(bytImage, intBlock, OBJ_TALKGROUP, bytObj)
                Else
                    bytObj(0) = OBJ_CONVENTIONAL
                    PutFrequency(bytObj, 26, CInt(objChan.lngID))
                    bytObj(29) = CByte(objChan.intSqType << 4)
                    BitConverter.GetBytes(CShort(objChan.intSqCode)).CopyTo(bytObj, 30)
                    intBlock = PutObject(bytImage, intBlock, OBJ_CONVENTIONAL, bytObj)
                End If
            Next
        Next
        Return bytImage

    End Function

    ' Writes an object into consecutive blocks and chains them in the pointer table: the type in
    ' bits 12 and up, bit 11 on the first block, the next block (or 7FF at the end) in bits 0-10.
    ' Returns the next free block.
    Private Function PutObject(ByVal bytImage() As Byte, ByVal intFirst As Integer, ByVal intType As Integer, ByVal bytObj() As Byte) As Integer
        Dim intBlocks As Integer = (bytObj.Length + BLOCK_SIZE - 1) \ BLOCK_SIZE
        Dim intPtr As Integer

        If intFirst + intBlocks > BLOCK_COUNT Then Throw New InvalidDataException("Too many objects for the scanner's memory")
        Buffer.BlockCopy(bytObj, 0, bytImage, DATA_OFFSET + intFirst * BLOCK_SIZE, bytObj.Length)
        For intIdx As Integer = 0 To intBlocks - 1
            intPtr = (intType << 12) Or CInt(If(intIdx = 0, PTR_FIRST, 0)) Or _
                     CInt(If(intIdx = intBlocks - 1, PTR_END, intFirst + intIdx + 1))
            bytImage(PTR_OFFSET + (intFirst + intIdx) * 2) = CByte(intPtr And &HFF)
            bytImage(PTR_OFFSET + (intFirst + intIdx) * 2 + 1) = CByte(intPtr >> 8)
        Next
        Return intFirst + intBlocks

    End Function

    ' A frequency is 3 bytes, low byte first, in steps of 625 Hz.
    Private Sub PutFrequency(ByVal bytData() As Byte, ByVal intPos As Integer, ByVal intHz As Integer)
        Dim intSteps As Integer = CInt(Math.Round(intHz / 625))
        bytData(intPos) = CByte(intSteps And &HFF)
        bytData(intPos + 1) = CByte((intSteps >> 8) And &HFF)
        bytData(intPos + 2) = CByte((intSteps >> 16) And &HFF)
    End Sub

    ' An alpha tag is 16 characters, padded with spaces, and a null.
    Private Sub PutTag(ByVal bytData() As Byte, ByVal intPos As Integer, ByVal strText As String)
        PutText(bytData, intPos, If(strText, "").PadRight(TAG_LENGTH), TAG_LENGTH)
    End Sub

    Private Sub PutText(ByVal bytData() As Byte, ByVal intPos As Integer, ByVal strText As String, ByVal intMax As Integer)
        For intIdx As Integer = 0 To Math.Min(strText.Length, intMax) - 1
            bytData(intPos + intIdx) = CByte(AscW(strText.Chars(intIdx)) And &HFF)
        Next
    End Sub

#End Region

#Region "Data file"

    ' gre.txt: one item a line, fields split by commas, the tag last; # starts a comment.
    '   idle,<seconds between calls>
    '   list,<1-20>,<scan list name>
    '   system,<name>,<MOT|MOTVHF|P25|P25AUTO|EDACS|EDACSN|LTR>,<MHz> <MHz> ...
    '   tg,<ID>,<scan lists>,<tag>              talkgroup of the system above; lists as 1+3
    '   wild,<scan lists>                       wildcard of the system above (takes unlisted IDs)
    '   conv,<MHz>,<squelch>,<scan lists>,<tag> conventional channel; squelch -, C<tone>, D<code> or N<NAC hex>
    '   call,<system|Conventional>,<ID|MHz>,<seconds>,<radio ID or 0>
    Private Sub LoadData(ByVal strFile As String)
        Dim intLine As Integer
        Dim strFields() As String
        Dim objChan As Channel

        For Each strRaw As String In File.ReadAllLines(strFile)
            intLine = intLine + 1
            Dim strText As String = strRaw.Trim
            If strText = "" OrElse strText.StartsWith("#") Then Continue For
            strFields = strText.Split(","c)
            For intIdx As Integer = 0 To strFields.Length - 1
                strFields(intIdx) = strFields(intIdx).Trim
            Next
            Try
                Select Case strFields(0).ToLowerInvariant
                    Case "idle"
                        intIdleSeconds = CInt(strFields(1))
                    Case "list"
                        strListNames(CInt(strFields(1)) - 1) = Rest(strFields, 2)
                        intEnabledLists = intEnabledLists Or (1 << (CInt(strFields(1)) - 1))
                    Case "system"
                        Dim objSys As New TrunkSystem
                        objSys.strName = Fit(strFields(1))
                        objSys.intType = Array.IndexOf(New String() {"MOT", "MOTVHF", "P25", "P25AUTO", "EDACS", "EDACSN", "LTR"}, strFields(2).ToUpperInvariant)
                        If objSys.intType < 0 Then Throw New InvalidDataException("unknown system type " & strFields(2))
                        For Each strFreq As String In strFields(3).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                            objSys.intFreqs.Add(ParseMHz(strFreq))
                        Next
                        udtSystems.Add(objSys)
                    Case "tg", "wild"
                        objChan = New Channel
                        objChan.intSystem = udtSystems.Count - 1
                        If objChan.intSystem < 0 Then Throw New InvalidDataException("no system above")
                        If strFields(0).ToLowerInvariant = "wild" Then
                            objChan.lngID = WILDCARD_ID
                            objChan.intLists = ParseLists(strFields(1))
                            objChan.strTag = "Wildcard"
                            udtSystems(objChan.intSystem).objWildcard = objChan
                        Else
                            objChan.lngID = CLng(strFields(1))
                            objChan.intLists = ParseLists(strFields(2))
                            objChan.strTag = Fit(Rest(strFields, 3))
                        End If
                        udtChannels.Add(objChan)
                    Case "conv"
                        objChan = New Channel
                        objChan.intSystem = -1
                        objChan.lngID = ParseMHz(strFields(1))
                        ParseSquelch(strFields(2), objChan)
                        objChan.intLists = ParseLists(strFields(3))
                        objChan.strTag = Fit(Rest(strFields, 4))
                        udtChannels.Add(objChan)
                    Case "call"
                        Dim objEntry As New CallEntry
                        If String.Compare(strFields(1), "Conventional", True) = 0 Then
                            objEntry.intSystem = -1
                            objEntry.lngID = ParseMHz(strFields(2))
                        Else
                            objEntry.intSystem = udtSystems.FindIndex(Function(s) String.Compare(s.strName, Fit(strFields(1)), True) = 0)
                            If objEntry.intSystem < 0 Then Throw New InvalidDataException("unknown system " & strFields(1))
                            objEntry.lngID = CLng(strFields(2))
                        End If
                        objEntry.intSeconds = CInt(strFields(3))
                        objEntry.intUID = CInt(strFields(4))
                        udtCalls.Add(objEntry)
                    Case Else
                        Throw New InvalidDataException("unknown item " & strFields(0))
                End Select
            Catch ex As Exception When Not TypeOf ex Is InvalidDataException
                Throw New InvalidDataException(strFile & " line " & intLine & ": " & ex.Message, ex)
            Catch ex As InvalidDataException
                Throw New InvalidDataException(strFile & " line " & intLine & ": " & ex.Message, ex)
            End Try
        Next
        If udtCalls.Count = 0 Then Throw New InvalidDataException(strFile & ": no calls")

    End Sub

    Private Function Rest(ByVal strFields() As String, ByVal intFrom As Integer) As String
        Return String.Join(",", strFields, intFrom, strFields.Length - intFrom)
    End Function

    Private Function Fit(ByVal strText As String) As String
        If strText.Length > TAG_LENGTH Then Return strText.Substring(0, TAG_LENGTH)
        Return strText
    End Function

    Private Function ParseLists(ByVal strText As String) As Integer
        Dim intLists As Integer
        For Each strList As String In strText.Split("+"c)
            If strList.Trim <> "" Then intLists = intLists Or (1 << (CInt(strList) - 1))
        Next
        Return intLists
    End Function

    Private Function ParseMHz(ByVal strText As String) As Integer
        Return CInt(Math.Round(Double.Parse(strText, CultureInfo.InvariantCulture) * 1000000))
    End Function

    Private Sub ParseSquelch(ByVal strText As String, ByVal objChan As Channel)
        Dim strValue As String = strText.Substring(1)
        Select Case strText.Substring(0, 1).ToUpperInvariant
            Case "-"
            Case "C"
                objChan.intSqType = SQ_CTCSS
                objChan.intSqCode = Array.IndexOf(strTones, Double.Parse(strValue, CultureInfo.InvariantCulture).ToString("0.0", CultureInfo.InvariantCulture))
            Case "D"
                objChan.intSqType = SQ_DCS
                objChan.intSqCode = Array.IndexOf(strCodes, CInt(strValue).ToString)
            Case "N"
                objChan.intSqType = SQ_NAC
                objChan.intSqCode = Convert.ToInt32(strValue, 16)
        End Select
        If objChan.intSqCode <= 0 And objChan.intSqType > 0 Then Throw New InvalidDataException("unknown squelch " & strText)
    End Sub

#End Region

    ' One console line, the time in front.
    Private Sub Log(ByVal strText As String)
        Console.WriteLine(Format(Now, "HH:mm:ss.fff") & " " & strText)
    End Sub

    Private Function FormatMHz(ByVal intHz As Integer) As String
        Return (intHz / 1000000.0).ToString("0.0000", CultureInfo.InvariantCulture)
    End Function

    Private Function Hex2(ByVal bytValue As Byte) As String
        Return bytValue.ToString("X2")
    End Function

    Private Function HexBytes(ByVal bytData() As Byte) As String
        Return BitConverter.ToString(bytData).Replace("-", " ")
    End Function

End Module
