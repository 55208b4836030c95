' A stand-in Uniden III scanner (BCT8, BC250D ... BC898T; a device these machines lack) for
' IDTracker III's tracking code.
'
' It answers the commands that src/modUnidenIII.vb, modIDTracker.vb, modKeys.vb, frmControlIII.vb
' and frmSysControl.vb send, in the layouts that code parses; each reply is one line ending in a
' carriage return:
'   SI                  SI model,V1.00
'   IDN / IDF / QUF     OK (IDN turns ID notices on, IDF off)
'   TB X / TB           TB X type (type at characters 6-7: CV, TY, E2, ED, LT) / the same for
'                       the bank being scanned (bank letter at character 4)
'   TA B X / TA S X     TA B X tag / TA S X tag (bank and search bank tags from character 8)
'   MD                  MD and the model's two-digit mode number
'   SG                  S, signal 000-255, two spaces, frequency in 100 Hz steps (14 characters)
'   CS                  CS, three-digit tone code, L when a code is set (N when none)
'   SQ                  + while a call is heard, - otherwise
'   SB / CB             SB or CB, a space, the letters of the banks / search banks scanned
'   LL                  LL, lower limit, search bank letter at character 12, upper limit
'   LCD1-LCD4, LCD CTC, LCD LINE1, LCD LINE2
'                       the command, a space, [text]
'   LT / LTN / LTF      LT and N or F (backlight) / OK
'   KEYnn[ d][H]        OK
' With ID notices on, a trunked call sends "ID S talkgroup" when it starts and "ID E" when it ends,
' each in front of the next reply, in the same write.
' Keys: 07 hold on/off, 06 lock out the call, 00/09 resume, 01 scan (manual on the BC780XLT),
' 02 d turns bank d (search bank d while searching) on or off, 05 priority, 08 backlight on the
' BC250D.
' Data file: SYSTEM quick key 1-9, 0 is bank A-J (type CNV, MOT1, MOT2, EDACS, SCAT, LTR), or
' search bank A-J for type SEARCH; type SERVICE is a service search (BC780XLT only).

Module UnidenIII

    ' Generic modes, as modUnidenIII's GetModeIII turns the model's numbers into them
    Private Const CONV_SCAN As Integer = 0
    Private Const CONV_MANUAL As Integer = 1
    Private Const LIMIT_SEARCH As Integer = 2
    Private Const LIMIT_HOLD As Integer = 3
    Private Const SERV_SEARCH As Integer = 4
    Private Const SERV_SEARCH_HOLD As Integer = 5
    Private Const RF_TUNE As Integer = 8
    Private Const MOTO_SCAN As Integer = 11
    Private Const MOTO_MANUAL As Integer = 12
    Private Const EDACS_SCAN As Integer = 15
    Private Const EDACS_MANUAL As Integer = 16
    Private Const LTR_SCAN As Integer = 19
    Private Const LTR_MANUAL As Integer = 20

    Private objData As ScanData
    Private objWalk As CallWalk
    Private objLink As UnidenLink
    Private strModel As String
    Private blnNotices As Boolean
    Private strPending As String = ""
    Private blnBankOn(9) As Boolean
    Private blnSearchOn(9) As Boolean
    Private blnBacklight As Boolean = True
    Private blnPriority As Boolean

    Public Sub Run(ByVal port As Stream, ByVal dataFile As String, ByVal model As String)
        Dim strLine As String
        Dim strReply As String

        strModel = model
        objData = New ScanData(dataFile)
        For Each objSystem As ScanSystem In objData.objSystems
            If objSystem.strKey <> "." Then
                If objSystem.strType = "SEARCH" Then
                    blnSearchOn(BankIndex(objSystem)) = True
                ElseIf objSystem.strType <> "SERVICE" Then
                    blnBankOn(BankIndex(objSystem)) = True
                End If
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
                objLink.Send(strPending & strReply & vbCr)
                Program.LogLine(Program.Escape(strLine) & " => " & Program.Escape(strPending & strReply))
                strPending = ""
            End If
        Loop Until objLink.Closed
        Program.LogLine("Port closed")
    End Sub

    ''' <summary>
    ''' Bank (or search bank) 0-9 of a system, from its quick key 1-9, 0.
    ''' </summary>
    Private Function BankIndex(ByVal objSystem As ScanSystem) As Integer
        Return (CInt(Val(objSystem.strKey)) + 9) Mod 10
    End Function

    Private Function BankLetter(ByVal intBank As Integer) As String
        Return ChrW(65 + intBank)
    End Function

    Private Function Audible(ByVal objItem As ScanItem) As Boolean
        Dim objSystem As ScanSystem = objItem.objSystem
        If objSystem.strType = "SERVICE" Then Return strModel = "BC780XLT"
        If objSystem.strKey = "." Then Return False
        If objSystem.strType = "SEARCH" Then Return blnSearchOn(BankIndex(objSystem))
        Return blnBankOn(BankIndex(objSystem))
    End Function

    Private Sub CallStarted(ByVal objItem As ScanItem)
        Program.LogLine("# call " & objItem.objSystem.strName & " " & objItem.strID & " " & objItem.strDescription & If(objWalk.blnHolding, " (hold)", ""))
        If objItem.blnTalkgroup And blnNotices Then strPending = strPending & "ID S " & objItem.strID & vbCr
    End Sub

    Private Sub CallEnded(ByVal objItem As ScanItem)
        Program.LogLine("# idle")
        If objItem.blnTalkgroup And blnNotices Then strPending = strPending & "ID E" & vbCr
    End Sub

    ''' <summary>
    ''' The item heard now, or the one being scanned (the held one while holding).
    ''' </summary>
    Private Function Shown() As ScanItem
        If objWalk.blnActive Or (objWalk.blnHolding And objWalk.objCurrent IsNot Nothing) Then Return objWalk.objCurrent
        Return objWalk.NextItem(False)
    End Function

    ''' <summary>
    ''' The generic mode for what is shown: scan or search, or its hold form while holding.
    ''' </summary>
    Private Function GenericMode() As Integer
        Dim objItem As ScanItem = Shown()
        Dim blnHold As Boolean = objWalk.blnHolding
        If objItem Is Nothing Then Return If(blnHold, CONV_MANUAL, CONV_SCAN)
        Select Case objItem.objSystem.strType
            Case "SEARCH"
                Return If(blnHold, LIMIT_HOLD, LIMIT_SEARCH)
            Case "SERVICE"
                Return If(blnHold, SERV_SEARCH_HOLD, SERV_SEARCH)
            Case "MOT1", "MOT2", "P25"
                Return If(blnHold, MOTO_MANUAL, MOTO_SCAN)
            Case "EDACS", "SCAT"
                Return If(blnHold, EDACS_MANUAL, EDACS_SCAN)
            Case "LTR"
                Return If(blnHold, LTR_MANUAL, LTR_SCAN)
        End Select
        Return If(blnHold, CONV_MANUAL, CONV_SCAN)
    End Function

    ''' <summary>
    ''' The model's own mode number for a generic mode (the inverse of GetModeIII).
    ''' </summary>
    Private Function ModelMode(ByVal intMode As Integer) As Integer
        Select Case strModel
            Case "BC780XLT"
                Return intMode
            Case "BCT8"
                If intMode = RF_TUNE Then Return 23
                If intMode >= 9 Then Return intMode + 2
            Case Else
                If intMode = RF_TUNE Then Return 9
                If intMode >= 9 Then Return intMode + 1
        End Select
        Return intMode
    End Function

    Private Function TypeCode(ByVal objSystem As ScanSystem) As String
        If objSystem Is Nothing Then Return "CV"
        Select Case objSystem.strType
            Case "MOT1"
                Return "TY"
            Case "MOT2", "P25"
                Return "E2"
            Case "EDACS", "SCAT"
                Return "ED"
            Case "LTR"
                Return "LT"
        End Select
        Return "CV"
    End Function

    ''' <summary>
    ''' The system on bank (blnSearch: search bank) intBank, or Nothing.
    ''' </summary>
    Private Function BankSystem(ByVal intBank As Integer, ByVal blnSearch As Boolean) As ScanSystem
        For Each objSystem As ScanSystem In objData.objSystems
            If objSystem.strKey <> "." And objSystem.strType <> "SERVICE" And (objSystem.strType = "SEARCH") = blnSearch Then
                If BankIndex(objSystem) = intBank Then Return objSystem
            End If
        Next
        Return Nothing
    End Function

    Private Function Answer(ByVal strLine As String) As String
        Dim strField() As String = strLine.Trim.Split(" "c)
        Dim strCmd As String = UCase(strField(0))
        Dim objItem As ScanItem = Shown()
        Dim intBank As Integer

        If strCmd.StartsWith("KEY") Then Return PressKey(strLine.Trim.Substring(3))

        Select Case strCmd
            Case "SI"
                Return "SI " & strModel & ",V1.00"
            Case "IDN"
                blnNotices = True
                Return "OK"
            Case "IDF"
                blnNotices = False
                Return "OK"
            Case "QUF"
                Return "OK"
            Case "TB"
                If strField.Length > 1 Then
                    intBank = AscW(UCase(strField(1))(0)) - 65
                    If intBank < 0 Or intBank > 9 Then Return "ERR"
                    Return "TB " & BankLetter(intBank) & " " & TypeCode(BankSystem(intBank, False))
                End If
                If objItem Is Nothing OrElse objItem.objSystem.strType = "SEARCH" OrElse objItem.objSystem.strType = "SERVICE" Then Return "TB"
                Return "TB " & BankLetter(BankIndex(objItem.objSystem)) & " " & TypeCode(objItem.objSystem)
            Case "TA"
                If strField.Length < 3 Then Return "ERR"
                intBank = AscW(UCase(strField(2))(0)) - 65
                If intBank < 0 Or intBank > 9 Then Return "ERR"
                Dim objSystem As ScanSystem = BankSystem(intBank, UCase(strField(1)) = "S")
                Return "TA " & UCase(strField(1)) & " " & BankLetter(intBank) & " " & If(objSystem Is Nothing, "", objSystem.strName)
            Case "MD"
                Return "MD" & ModelMode(GenericMode()).ToString("00")
            Case "SG"
                If objWalk.blnActive Then Return "S" & (objItem.intSignal * 255 \ 100).ToString("000") & "  " & ScanData.FormatSteps(objItem.lngFrequency)
                Return "S000  " & ScanData.FormatSteps(If(objItem Is Nothing, 0, objItem.lngFrequency))
            Case "CS"
                Dim intTone As Integer = If(objItem Is Nothing, 0, objItem.intTone)
                Return "CS" & intTone.ToString("000") & If(intTone > 0, "L", "N")
            Case "SQ"
                Return If(objWalk.blnActive, "+", "-")
            Case "SB", "CB"
                Dim objOut As New StringBuilder(strCmd & " ")
                For intBank = 0 To 9
                    If If(strCmd = "SB", blnBankOn(intBank), blnSearchOn(intBank)) Then objOut.Append(BankLetter(intBank))
                Next
                Return objOut.ToString
            Case "LL"
                If objItem Is Nothing OrElse objItem.objSystem.strType <> "SEARCH" Then Return "LL 00000000 00000000"
                Dim lngLow As Long = Long.MaxValue
                Dim lngHigh As Long = 0
                For Each objEach As ScanItem In objData.objItems
                    If objEach.objSystem Is objItem.objSystem Then
                        lngLow = Math.Min(lngLow, objEach.lngFrequency)
                        lngHigh = Math.Max(lngHigh, objEach.lngFrequency)
                    End If
                Next
                Return "LL " & ScanData.FormatSteps(lngLow) & BankLetter(BankIndex(objItem.objSystem)) & ScanData.FormatSteps(lngHigh)
            Case "LCD"
                If strField.Length < 2 Then Return "ERR"
                Return "LCD " & UCase(strField(1)) & " [" & LcdLine(UCase(strField(1))) & "]"
            Case "LCD1", "LCD2", "LCD3", "LCD4"
                Return strCmd & " [" & LcdLine(strCmd) & "]"
            Case "LT"
                Return "LT" & If(blnBacklight, "N", "F")
            Case "LTN", "LTF"
                blnBacklight = (strCmd = "LTN")
                Program.LogLine("# backlight " & If(blnBacklight, "on", "off"))
                Return "OK"
        End Select
        Return "ERR"
    End Function

    ''' <summary>
    ''' Display text. Four-line models: bank or system name, frequency or ID, status, banks.
    ''' Others: tone (CTC), then a marker column and the description and name (LINE1, LINE2),
    ''' which in a service search are the channel's description and the service's name.
    ''' </summary>
    Private Function LcdLine(ByVal strWhich As String) As String
        Dim objItem As ScanItem = Shown()
        Dim strStatus As String = If(objWalk.blnHolding, "HOLD ", "SCAN ") & If(blnPriority, "PRI ", "")
        Dim strHeard As String = ""
        If objItem IsNot Nothing Then
            If objItem.blnLockedOut Then strStatus = strStatus & "L/O"
            If objWalk.blnActive Then
                strHeard = If(objItem.blnTalkgroup, "ID " & objItem.strID, ScanData.FormatMHz(objItem.lngFrequency))
            End If
        End If
        Select Case strWhich
            Case "LCD1"
                Return If(objItem Is Nothing, "", objItem.objSystem.strName)
            Case "LCD2"
                Return strHeard
            Case "LCD3"
                Return strStatus
            Case "LCD4"
                Dim objOut As New StringBuilder("BANK ")
                For intBank As Integer = 0 To 9
                    objOut.Append(If(blnBankOn(intBank), CStr((intBank + 1) Mod 10), "-"))
                Next
                Return objOut.ToString
            Case "CTC"
                If objItem Is Nothing OrElse objItem.intTone = 0 Then Return ""
                Return "CTC " & objItem.intTone
            Case "LINE1"
                If objItem Is Nothing Then Return ""
                If objItem.objSystem.strType = "SERVICE" Then Return " " & If(objWalk.blnActive, objItem.strDescription, "")
                Return " " & objItem.objSystem.strName
            Case "LINE2"
                If objItem Is Nothing Then Return ""
                If objItem.objSystem.strType = "SERVICE" Then Return " " & objItem.objSystem.strName
                Return " " & If(strHeard = "", strStatus, strHeard)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' KEYnn, then " d" for a digit and "H" for a long press.
    ''' </summary>
    Private Function PressKey(ByVal strKey As String) As String
        Dim strCode As String
        Dim strDigit As String = ""
        strKey = strKey.Trim
        If strKey.EndsWith("H") Then strKey = strKey.Substring(0, strKey.Length - 1).Trim
        If strKey.Length < 2 Then Return "ERR"
        strCode = strKey.Substring(0, 2)
        If strKey.Length > 2 Then strDigit = strKey.Substring(2).Trim

        Select Case strCode
            Case "02"
                If strDigit = "" Then Return "ERR"
                Dim intBank As Integer = (CInt(Val(strDigit)) + 9) Mod 10
                Dim objItem As ScanItem = Shown()
                If objItem IsNot Nothing AndAlso objItem.objSystem.strType = "SEARCH" Then
                    blnSearchOn(intBank) = Not blnSearchOn(intBank)
                    Program.LogLine("# search bank " & BankLetter(intBank) & If(blnSearchOn(intBank), " on", " off"))
                Else
                    blnBankOn(intBank) = Not blnBankOn(intBank)
                    Program.LogLine("# bank " & BankLetter(intBank) & If(blnBankOn(intBank), " on", " off"))
                End If
            Case "07"
                objWalk.blnHolding = Not objWalk.blnHolding
                Program.LogLine("# hold " & If(objWalk.blnHolding, "on", "off"))
            Case "06"
                If objWalk.objCurrent IsNot Nothing Then
                    objWalk.objCurrent.blnLockedOut = True
                    objWalk.blnHolding = False
                    Program.LogLine("# locked out " & objWalk.objCurrent.strID)
                    objWalk.Update()
                End If
            Case "00", "09"
                If strCode = "00" And strModel = "BC780XLT" Then
                    objWalk.blnHolding = False
                Else
                    objWalk.blnHolding = False
                    objWalk.MoveOn()
                End If
            Case "01"
                objWalk.blnHolding = (strModel = "BC780XLT")
            Case "05"
                blnPriority = Not blnPriority
            Case "08"
                If strModel = "BC250D" Then
                    blnBacklight = Not blnBacklight
                    Program.LogLine("# backlight " & If(blnBacklight, "on", "off"))
                End If
        End Select
        Return "OK"
    End Function

End Module
