' Controls a scanner over a serial port with a line-based text command protocol. BCSendIV writes
' one command and collects the reply, and every other routine builds on it. TrunkTrackerIV sets
' per-model limits, loads the system table once through LoadUnidenIVSystems, probes RSSI support
' with TestRSSI, and then polls until blnTrackStop is set. Each pass reads levels, reads the
' status and frequency through GetFrequencyIV, reads the active ID through GetUnidenID, and then
' either records the hit with SetID or clears it with ResetID. LoadUnidenIVSystems puts the radio
' in programming mode, walks the linked system, site and group records, appends custom-search and
' service entries, leaves programming mode and rebuilds the 100-entry quick-key map. Module state
' links these routines: blnUseRSSI steers GetFrequencyIV, intMaxVolume caps SetRecordLevel, and
' GetScannerTypeIV calibrates the intSleep pause that BCSendIV uses.
Option Explicit On
Option Compare Binary
Friend Module modUnidenIV

    ''' <summary>
    ''' Passed as the module name in every error report raised here.
    ''' </summary>
    Private Const strModule As String = "modUnidenIV"

    ''' <summary>
    ''' Must equal the number of entries in udtDisplayCodes, which is 18. LineConv loops from 0 to
    ''' DISPLAY_CODES - 1, so a smaller value leaves the last entries unconverted and a larger one
    ''' indexes past the array and raises an exception.
    ''' </summary>
    Private DISPLAY_CODES As Integer = 18
    ''' <summary>
    ''' Pairs readable text with the character sequence that appears in the radio's status display
    ''' fields. LineConv replaces each sequence with its text, in the order of this table.
    ''' </summary>
    Private udtDisplayCodes() As modIDTracker.DISPLAY_CODE = New modIDTracker.DISPLAY_CODE() { _
        New modIDTracker.DISPLAY_CODE("»", Chr(129)), _
        New modIDTracker.DISPLAY_CODE("«", Chr(130)), _
        New modIDTracker.DISPLAY_CODE("L/O", Chr(149) & Chr(150) & Chr(151)), _
        New modIDTracker.DISPLAY_CODE("AM", Chr(152) & Chr(153) & Chr(154)), _
        New modIDTracker.DISPLAY_CODE("FM", Chr(155) & Chr(156) & Chr(154)), _
        New modIDTracker.DISPLAY_CODE("NFM", Chr(157) & Chr(158) & Chr(156) & Chr(154)), _
        New modIDTracker.DISPLAY_CODE("WFM", Chr(159) & Chr(160) & Chr(156) & Chr(154)), _
        New modIDTracker.DISPLAY_CODE("FMB", Chr(155) & Chr(156) & Chr(185) & Chr(186)), _
        New modIDTracker.DISPLAY_CODE("PRI", Chr(161) & Chr(162)), _
        New modIDTracker.DISPLAY_CODE("ATT", Chr(163) & Chr(164) & Chr(165)), _
        New modIDTracker.DISPLAY_CODE("NAC", Chr(212) & Chr(213) & Chr(214)), _
        New modIDTracker.DISPLAY_CODE("SCR", Chr(200) & Chr(201) & Chr(202)), _
        New modIDTracker.DISPLAY_CODE("º", Chr(204)), _
        New modIDTracker.DISPLAY_CODE("REP", Chr(192) & Chr(206) & Chr(207)), _
        New modIDTracker.DISPLAY_CODE("MAX", Chr(208) & Chr(209) & Chr(210) & Chr(211)), _
        New modIDTracker.DISPLAY_CODE("SRCH", Chr(193) & Chr(194) & Chr(195) & Chr(196)), _
        New modIDTracker.DISPLAY_CODE("IFX", Chr(197) & Chr(198) & Chr(199)), _
        New modIDTracker.DISPLAY_CODE("HOLD", Chr(141) & Chr(142) & Chr(143) & Chr(144)) _
    }

    ''' <summary>
    ''' RestoreScannerSettings sends this string unchanged as a whole command, and it does nothing
    ''' while the string is empty.
    ''' </summary>
    Private strScannerSettings As String = ""
    ''' <summary>
    ''' Set once by TestRSSI when tracking starts. When True, GetFrequencyIV takes signal and
    ''' frequency from PWR and skips the STS field-20 signal; when False, it uses WIN.
    ''' </summary>
    Private blnUseRSSI As Boolean
    ''' <summary>
    ''' Set per radio type at the start of TrunkTrackerIV, and 0 for any type not listed there.
    ''' SetRecordLevel clamps the record volume to this value.
    ''' </summary>
    Public intMaxVolume As Integer
    Public lngMinSquelch As Integer
    ''' <summary>
    ''' Set together with intMaxVolume at the start of tracking; types not listed keep 0.
    ''' </summary>
    Public intMaxSquelch As Integer

    ''' <summary>
    ''' Polling loop that runs for the whole tracking session. Its error handler counts failures and
    ''' restarts at TrunkTrackStartIV, so setup runs once. Three failures with no completed pass in
    ''' between show the debug window and end tracking.
    ''' </summary>
    Public Sub TrunkTrackerIV()
        Dim intSiteTest As Integer
        Dim intSiteSystem As Integer
        Dim intSignal As Integer
        Dim intUID As Integer
        Dim strError2 As String
        Dim strID As String
        Dim lngFrequency As UInteger
        Dim intSystem As Integer
        Dim intSite As Integer
        Dim intFrequency As Integer
        Dim strSystem As String
        Dim strLocation As String = ""
        Dim strSiteDescription As String
        Dim strDescription As String
        Dim strID2 As String
        Dim strInfo As String
        Dim lngFrequency2 As UInteger
        Dim intSystem2 As Integer
        Dim intSite2 As Integer
        Dim intFrequency2 As Integer
        Dim strInfo2 As String
        Dim intRadioMode As Integer
        Dim intError2 As Integer
        Dim intQuickKey As Integer
        Dim intSquelchCode As Integer
        Dim intSiteTest2 As Integer
        Dim intSiteSystem2 As Integer
        Dim strUnidenID As String
        Dim i As Integer

        ' Reset first so that a radio type missing from the Select below, such as BR330T, is left
        ' with zero limits rather than values from an earlier run.
        intMaxVolume = 0
        intMaxSquelch = 0
        On Error GoTo ErrHandler
        ' BR330T is the only type tracked without a signal column.
        If intRadioType = BR330T Then
            SetSignalCol(False)
        Else
            SetSignalCol(True)
        End If

        Select Case intRadioType
            Case BCD396T
                intMaxVolume = 15
                intMaxSquelch = 15
                ' Fills strSignalCodes(0..4) with the display sequences that GetFrequencyIV
                ' searches for in the status line to turn BCD396T bars into a level in steps of
                ' 20. Choose is 1-based, hence i + 1.
                For i = 0 To 4

                    strSignalCodes(i) = CStr(Choose(i + 1, Chr(166), Chr(167), Chr(168) & Chr(169), Chr(170) & Chr(171), Chr(172) & Chr(173)))

                Next i

            Case BCT15, BCT15X, BCD996T, BCD996XT
                intMaxVolume = 29
                intMaxSquelch = 19

            Case BC346XT, BCD396XT
                intMaxVolume = 15
                intMaxSquelch = 15
        End Select

        With frmControlIV

            .InitializeControls()

        End With

        With frmIDTracker
            .SetSignal(0)
        End With

        ' The system table is loaded only once per session. A failed load skips the polling loop
        ' and goes straight to Breakout.
        If Not blnSystemsLoaded Then

            blnSystemsLoaded = LoadUnidenIVSystems()

            If Not blnSystemsLoaded Then GoTo Breakout

        End If

        SyncIDList()

        ClearIndicators()
        SetIndicators()

        If frmPlayer.Visible Then

            DisplayStatus("Loading Audio File List ...")

            frmPlayer.LoadFileList()

        End If
        ' Probed once per start. The error restart label sits below this line, so the probe result
        ' holds for the rest of the session.
        blnUseRSSI = TestRSSI()

' The error handler jumps back here, skipping the model limits, the system load and the RSSI
' probe.
TrunkTrackStartIV:

        DisplayStatus("Tracking ...")

        With frmIDTracker

            .SetSignal(100)

        End With

        Do

            ' lngFrequency2 holds the confirmed ID or frequency to record for this pass; a value
            ' of 0 means the pass ends in ResetID.
            lngFrequency2 = 0
            strSystem = ""
            strDescription = ""

            Call SetLevelControls()

            ' Returns 0 when no frequency was read. It also fills the displayed system name,
            ' signal level, mode, description and unit ID.
            lngFrequency = GetFrequencyIV(strSystem, intSignal, intRadioMode, strDescription, intUID)

            ' The results are used below only when GetUnidenID matched no system, to show which
            ' system and site the display names.
            intSiteTest = GetSiteIndex(strSystem, intSiteSystem)

            Select Case intRadioType

                Case BCD396T

                    frmIDTracker.SetSignal(intSignal)

                Case BCT15, BCT15X, BCD996T, BCD996XT

                    ' Only this radio group reads the GPS position each pass; for other types
                    ' strLocation stays empty when it reaches SetID.
                    strLocation = GetLocation()
                    frmIDTracker.SetSignal(intSignal)

                Case BC346XT, BCD396XT

                    frmIDTracker.SetSignal(intSignal)


            End Select

            ' The ID query can supply a frequency when the status read gave none. For example, a
            ' conventional hit with ID 1544300 yields 154430000.
            If GetUnidenID(intSystem, intSite, intFrequency, strID, intSquelchCode, strInfo) Then

                If lngFrequency = 0 And intFrequency > 0 Then

                    lngFrequency = CUInt(intFrequency)

                End If

            End If

            If lngFrequency > 0 Then

                ' intActiveFrequency is shared state. The label is rewritten only when the
                ' frequency changes, so an unchanged frequency costs no UI update.
                If lngFrequency <> intActiveFrequency Then

                    intActiveFrequency = CInt(lngFrequency)

                    frmIDTracker.lblFrequency.Text = CStr(IIf(lngFrequency = 0, "", Format(lngFrequency / MHZ, FREQ)))

                End If

            End If

            ' intSystem is -1 unless GetUnidenID matched a loaded system and accepted the hit.
            If intSystem >= 0 Then

                intScannerSystem = intSystem
                intScannerSite = intSite

                ' The status line is rewritten only on a change of system. A site name is appended
                ' only for systems that have more than one site.
                If intScannerSystem <> intLastSystem Then

                    intLastSystem = intScannerSystem

                    If udtSystems(intScannerSystem).intSites > 1 Then

                        strSiteDescription = "  Site: " & udtSystems(intScannerSystem).udtSites(intScannerSite).strName

                    Else

                        strSiteDescription = ""

                    End If

                    DisplayStatus(udtSystems(intScannerSystem).strSystemName & strSiteDescription)

                End If

                ' Conventional and custom entries are confirmed by reading the frequency again. If
                ' the second read differs, the hit is dropped. The second call also overwrites
                ' strSystem, intSignal, intRadioMode, strDescription and intUID with newer values.
                If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then

                    lngFrequency2 = lngFrequency

                    ' strError2 names the current step so the error handler can report where the
                    ' failure happened.
                    strError2 = "Confirm Frequency"
                    If lngFrequency <> GetFrequencyIV(strSystem, intSignal, intRadioMode, strDescription, intUID) Then

                        lngFrequency2 = 0

                    End If

                Else

                    strError2 = "Convert ID"

                    If strID <> "" Then

                        ' With an empty ID, lngFrequency2 stays 0 and the pass falls through to
                        ' ResetID.
                        lngFrequency2 = ConvertID(udtSystems(intScannerSystem).intSystemType, strID)

                    End If

                    strError2 = "Confirm ID"
                    ' Trunked hits are confirmed by a second GLG read. For example, system 2 site
                    ' 0 ID 1234 followed by system 2 site 1 drops the hit, because the site
                    ' differs.
                    If GetUnidenID(intSystem2, intSite2, intFrequency2, strID2, intQuickKey, strInfo2) Then

                        If (intSystem <> intSystem2) Or (intSite <> intSite2) Or (strID <> strID2) Then lngFrequency2 = 0

                    Else

                        lngFrequency2 = 0

                    End If

                End If

                ' BR330T has no signal column, so its signal bar is driven here: 0 when the hit is
                ' dropped and 100 when it is confirmed.
                If lngFrequency2 = 0 Then

                    Select Case intRadioType

                        Case BR330T

                            frmIDTracker.SetSignal(0)

                    End Select

                    strError2 = "Reset ID"
                    ResetID(lngFrequency)

                Else

                    Select Case intRadioType

                        Case BR330T

                            frmIDTracker.SetSignal(100)

                    End Select

                    ' On systems flagged to skip encrypted traffic, an encrypted transmission
                    ' resumes scanning instead of being recorded.
                    If intRadioMode = MODE_ENCRYPTED And udtSystems(intScannerSystem).blnSkipEncrypted Then

                        ResumeScan()

                    Else

                        strError2 = "Set ID"
                        SetID(intScannerSystem, intScannerSite, lngFrequency2, lngFrequency, intSquelchCode, intUID, intSignal, strLocation, strDescription, strInfo)

                    End If

                End If

            Else

                ' No accepted ID this pass, so only the system and site named on the display are
                ' shown, and only when they change. The last shown pair is stored crosswise in
                ' intSiteTest2 and intSiteSystem2, matching the crosswise comparison. Only a
                ' system index above zero is shown.
                If (intSiteTest > 0) And ((intSiteTest <> intSiteSystem2) Or (intSiteSystem <> intSiteTest2)) Then

                    intSiteTest2 = intSiteSystem
                    intSiteSystem2 = intSiteTest

                    With udtSystems(intSiteTest)

                        If intSiteSystem < 0 Then

                            DisplayStatus(.strSystemName)

                        Else

                            DisplayStatus(.strSystemName & "  Site: " & .udtSites(intSiteSystem).strName)

                        End If

                    End With

                End If


                strError2 = "Reset ID"
                ResetID(lngFrequency)

                ' Runs only while a system edit index is set.
                If (lngFrequency2 = 0) And (intSysEditIndex >= 0) Then TrackSystemEdit()

            End If

            frmIDTracker.SetTitleBar()

            ' Lets pending window messages run between polls. blnTrackStop is tested right after,
            ' so a stop set during those events ends the loop in this pass.
            DoEvents()

            ' A completed pass clears the error count, so only consecutive failures count toward
            ' the limit of three.
            intError2 = 0

            If blnTrackStop Then Exit Do

        Loop

' Every exit path, including a failed system load and the error limit, zeroes the signal bar.
Breakout:

        frmIDTracker.SetSignal(0)

        Exit Sub

ErrHandler:

        intError2 = intError2 + 1

        frmDebug.DisplayError("Application Error! - Step: " & strError2, "", Err, strModule, "TrunkTrackerIV", True)

        ' Resume Next keeps the detail text from raising again, for example when intScannerSystem
        ' is -1 or out of range for udtSystems.
        On Error Resume Next

        strUnidenID = "System: " & intScannerSystem & " - " & udtSystems(intScannerSystem).strSystemName & vbCr & "Site: " & intScannerSite & " - " & udtSystems(intScannerSystem).udtSites(intScannerSite).strName & vbCr & "Frequency: " & lngFrequency & "  ID: " & lngFrequency2 & "  " & strID & vbCr & vbLf & "Info: " & strInfo

        frmDebug.DisplayError("Error Details", strUnidenID, Nothing, "", "", False)

        ' On the third consecutive failure, the debug window opens and tracking stops.
        If intError2 >= 3 Then

            frmDebug.Display()
            GoTo Breakout

        End If

        ' GoTo -1 clears the active exception state. Without it, the handler stays active and a
        ' later error in the loop would not reach ErrHandler again.
        On Error GoTo -1
        On Error GoTo ErrHandler
        GoTo TrunkTrackStartIV

    End Sub

    ''' <summary>
    ''' Writes the command followed by a carriage return, gathers reply chunks until the buffer ends
    ''' with a carriage return or the timer expires, and returns the last line that ParseLine
    ''' yields. It makes at most two attempts. It returns True only when a non-empty response was
    ''' obtained, and any failure calls ScanReset.
    ''' </summary>
    Public Function BCSendIV(ByVal strCmd As String, ByRef strResponse As String) As Boolean

        Dim intError As Integer
        Dim intError2 As Integer
        Dim i As Integer
        Dim intLength As Integer
        Dim strData As String
        Dim strDataIn As String
        Dim strError2 As String
        Dim strParse() As String

        Try

            strData = ""

            strError2 = ""

            strDataIn = ""

            strParse = Nothing

            ' While strCmdCodes is non-empty, the queued user commands run before every command
            ' sent through here.
            If strCmdCodes.Length Then ExecuteUserCmds()

            ' The expected write count is the command plus one carriage return. A shorter or
            ' longer write fails this attempt.
            intLength = strCmd.Length + 1

            ' The success path sets i to 0 before Exit For. A loop that runs out leaves i at 3, so
            ' the check after the loop tells the two apart.
            For i = 1 To 2

                ' Counts the pauses spent waiting in this attempt; the debug label shows it at the
                ' end.
                intIdleCount1 = 0
                strResponse = vbNullString
                ' A partial reply gathered on a failed try is not carried into the next one.
                strDataIn = ""

                If blnComDebug Then frmDebug.MsgWrite("--> " & strCmd & vbCr, "")

                If blnDebug Then frmDebug.ToggleTX()

                intError = CommWrite(intPortID, strCmd & vbCr)

                If intError <> intLength Then

                    If blnDebug Then frmDebug.SetTXOff()

                    intError2 = CommGetError(strError2)

                    frmDebug.MsgWrite(strError2, "BCSendIV")

                Else

                    ' intCommTimeout bounds each attempt's wait for a complete reply, not the
                    ' whole call.
                    MSTimerStart(intRespTimer, intCommTimeout)

                    Do

                        ' Reads at most 64 characters per call. A negative result is a port error,
                        ' zero means no data yet, and a positive result is a chunk to append.
                        intError = CommRead(intPortID, strData, 64)

                        If intError < 0 Then

                            If blnDebug Then frmDebug.SetRXOff()

                            intError2 = CommGetError(strError2)

                            frmDebug.MsgWrite(strError2, "BCSendIV")
                            GoTo TimeOut

                        ElseIf intError > 0 Then

                            If blnDebug Then frmDebug.ToggleRX()

                            strDataIn = strDataIn & strData

                            If Not String.IsNullOrEmpty(strDataIn) Then

                                ' A reply can arrive in several chunks. It counts as complete only
                                ' when the accumulated text ends with a carriage return.
                                If Right(strDataIn, 1) = vbCr Then

                                    If blnComDebug Then frmDebug.MsgWrite("<-- " & strDataIn, "")

                                    Exit Do

                                End If

                            End If

                        Else

                            If blnDebug Then frmDebug.SetRXOff()

                        End If

                        ' The pause runs on every iteration. Its length comes from intSleep, which
                        ' GetScannerTypeIV measures.
                        Sleep(intSleep)

                        intIdleCount1 = intIdleCount1 + 1

                        If TimerCheck(intRespTimer) Then

                            frmDebug.MsgWrite("Timeout (" & strCmd & ")", "BCSendIV")
                            GoTo TimeOut

                        End If

                    Loop

                    ' When the buffer holds more than one line, only the last field that ParseLine
                    ' returns is kept.
                    intError = ParseLine(strDataIn, strParse, vbCr, False, False)

                    If intError > 0 Then

                        strResponse = strParse(intError - 1)

                    End If

                End If

' Reached by timeout, read error, write failure or a completed read. Only a non-empty response
' ends the retries.
TimeOut:

                If Not String.IsNullOrEmpty(strResponse) Then

                    i = 0
                    Exit For

                End If

                ' Before the retry, the code pauses and flushes the port so leftover bytes from
                ' this attempt cannot be mixed into the next reply.
                Sleep(100)
                CommFlush(intPortID)

            Next i

            If i = 0 Then

                BCSendIV = True

            Else

                BCSendIV = False

            End If

        Catch ex As Exception

            ' An exception counts as a failed send, so ScanReset still runs below.
            BCSendIV = False

            frmDebug.DisplayError("Application Error!", "", Err, strModule, "BCSendIV", True)
            Err.Clear()

        End Try

        If Not BCSendIV Then

            ScanReset()

        End If

        If blnDebug Then

            frmDebug.lblCounts.Text = Format(intIdleCount1, "000") & " - " & Format(intIdleCount2, "000")

            frmDebug.ToggleTX()
            frmDebug.ToggleRX()

        End If

    End Function

    ''' <summary>
    ''' Sends GLG and resolves the name in field 5 to a loaded system, or to a site of a trunked
    ''' system. It then decides from the ID, the RSSI flag in field 8 and the skip flag in field 9
    ''' whether the hit is usable. The outputs are reset first, so every early exit reports no
    ''' system and no frequency. It returns True only for an accepted hit.
    ''' </summary>
    Public Function GetUnidenID(ByRef intSystem As Integer, ByRef intSite As Integer, ByRef intFrequency As UInteger, ByRef strID As String, ByRef intSquelchCode As Integer, ByRef strInfo As String) As Boolean

        Dim blnSiteUse As Boolean
        Dim strGLG As String = ""
        Dim intLength As Integer
        Dim intSystemTest As Integer
        Dim intSiteTest As Integer
        Dim blnSKIPPED As Boolean
        Dim blnRSSIOn As Boolean
        Dim strParse() As String
        Dim strTempName As String

        intSystem = -1
        intFrequency = 0
        intSquelchCode = 0
        intSite = -1
        strID = ""
        strInfo = ""

        Try

            If BCSendIV("GLG", strGLG) Then

                intLength = ParseLine(strGLG, strParse, ",", False, False)

                ' A reply with fewer than 10 fields is treated as no activity.
                If intLength >= 10 Then

                    strID = strParse(1)

                    ' An empty ID field means nothing is active; the function returns False with
                    ' the outputs still at their reset values.
                    If String.IsNullOrEmpty(strID) Then

                        Exit Function

                    End If

                    strTempName = strParse(5)
                    blnSKIPPED = CBool(IIf(strParse(9) = "1", True, False))
                    blnRSSIOn = CBool(IIf(strParse(8) = "1", True, False))

                    ' The first match wins. Conventional and custom entries are matched by system
                    ' name and trunked entries by site name. StrComp with mode 1 compares text
                    ' without regard to case.
                    For intSystemTest = 0 To intSystems - 1

                        If udtSystems(intSystemTest).intSystemType <= SYS_CUSTOM Then

                            If StrComp(strTempName, udtSystems(intSystemTest).strSystemName, 1) = 0 Then

                                intSystem = intSystemTest
                                ' The squelch code comes from field 4. When that is zero and field
                                ' 12 exists, field 12 is read as hex and tagged with the NAC bit,
                                ' so "293" becomes 659 Or NAC. A zero hex value stays 0.
                                intSquelchCode = CInt(Val(strParse(4)))

                                If intSquelchCode = 0 And intLength >= 13 Then
                                    intSquelchCode = CInt(Val("&H" & strParse(12)))
                                    If intSquelchCode > 0 Then
                                        intSquelchCode = intSquelchCode Or NAC
                                    End If
                                End If

                            End If

                        Else

                            For intSiteTest = 0 To udtSystems(intSystemTest).intSites - 1

                                If StrComp(strTempName, udtSystems(intSystemTest).udtSites(intSiteTest).strName, 1) = 0 Then

                                    intSystem = intSystemTest
                                    intSite = intSiteTest
                                    Exit For

                                End If

                            Next intSiteTest

                        End If

                        If intSystem >= 0 Then Exit For

                    Next intSystemTest

                    blnSiteUse = False

                    If intSystem >= 0 Then

                        If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then

                            ' An ID with a dot is a value in MHz scaled by MHZ. A digits-only ID
                            ' is scaled by 100, so 1544300 becomes 154430000. A non-numeric ID
                            ' leaves the frequency at 0.
                            If IsNumeric(strID) Then

                                If InStr(1, strID, ".") > 0 Then

                                    intFrequency = CUInt(Val(Trim(strID)) * MHZ)

                                Else

                                    intFrequency = CUInt(Val(Trim(strID)) * 100)

                                End If

                            End If

                            ' A conventional hit is accepted only at 25000000 or above, with the
                            ' RSSI flag on and the skip flag off. A trunked hit is accepted only
                            ' when the ID has no dot.
                            If intFrequency >= 25000000 Then blnSiteUse = (blnRSSIOn And Not blnSKIPPED)

                        Else

                            If InStr(1, strID, ".") = 0 Then blnSiteUse = True

                        End If

                        ' Custom entries use field 6 alone. Other entries use field 7, prefixed by
                        ' field 6 and " - " when blnIncludeGroups is set and field 6 is non-empty;
                        ' for example, Fire and Dispatch give "Fire - Dispatch".
                        If udtSystems(intSystem).intSystemType = SYS_CUSTOM Then

                            strInfo = strParse(6)

                        Else

                            strInfo = CStr(IIf(blnIncludeGroups And Not String.IsNullOrEmpty(strParse(6)), strParse(6) & " - ", "") & strParse(7))

                        End If

                    End If

                    If blnSiteUse Then

                        GetUnidenID = True

                        Exit Function

                    Else

                        ' A rejected hit clears only the system and frequency. intSite, strID,
                        ' strInfo and intSquelchCode keep what was parsed.
                        intSystem = -1
                        intFrequency = 0

                    End If

                End If

            End If

            GetUnidenID = False

        Catch ex As Exception

            ' An index error from a short or malformed reply lands here, and the raw GLG text is
            ' included in the report.
            frmDebug.DisplayError("Application Error!", "Response:" & strGLG, Err, strModule, "GetUnidenID", True)
            GetUnidenID = False

        End Try

    End Function

    ''' <summary>
    ''' Returns the second field of the VOL reply, or -1 when there is no reply or the field is not
    ''' numeric. SetLevelControls uses -1 to leave its label unchanged.
    ''' </summary>
    Public Function GetVolumeIV() As Integer

        Dim strResponse As String = ""
        Dim strParse() As String
        Dim intVolume As Integer
        Dim intLength As Integer

        intVolume = -1

        If BCSendIV("VOL", strResponse) Then

            intLength = ParseLine(strResponse, strParse, ",", False, False)

            If intLength >= 2 AndAlso IsNumeric(strParse(1)) Then intVolume = CInt(Val(strParse(1)))

        End If

        GetVolumeIV = intVolume

    End Function

    ''' <summary>
    ''' Works the same way as GetVolumeIV with the SQL query, returning -1 when no numeric level is
    ''' read.
    ''' </summary>
    Public Function GetSquelchIV() As Integer

        Dim strResponse As String = ""
        Dim strParse() As String
        Dim intSquelch As Integer
        Dim intLength As Integer

        intSquelch = -1

        If BCSendIV("SQL", strResponse) Then

            intLength = ParseLine(strResponse, strParse, ",", False, False)

            If intLength >= 2 AndAlso IsNumeric(strParse(1)) Then intSquelch = CInt(Val(strParse(1)))

        End If

        GetSquelchIV = intSquelch

    End Function

    ''' <summary>
    ''' Enters programming mode, reads the SCN settings, and writes them back with field 3 replaced
    ''' by intMode. For example, "SCN,a,b,c,d,..." is sent as "SCN,a,b,&lt;mode&gt;,d,...," with a
    ''' trailing comma. It returns True only when both the write and the EPG exit succeed.
    ''' </summary>
    Public Function SetCCOutput(ByVal intMode As Integer) As Boolean

        Dim strCommand As String = ""
        Dim strResponse As String = ""
        Dim strParse() As String
        Dim intField As Integer
        Dim intLength As Integer

        SetCCOutput = False

        Try

            strCommand = "PRG"

            If BCSendIV(strCommand, strResponse) Then

                strCommand = "SCN"

                If BCSendIV(strCommand, strResponse) Then

                    intLength = ParseLine(strResponse, strParse, ",", False, False)

                    ' The rebuild runs only when the reply has more than eight fields and echoes
                    ' SCN in its first field.
                    If intLength > 8 Then

                        If strParse(0) = "SCN" Then

                            strCommand = ""

                            ' Field 0 is the command name itself, so the rebuilt string starts
                            ' with "SCN".
                            For intField = 0 To intLength - 1

                                If intField > 0 Then strCommand = strCommand & ","

                                If intField = 3 Then

                                    strCommand = strCommand & intMode.ToString

                                Else

                                    strCommand = strCommand & strParse(intField)

                                End If

                            Next intField

                            strCommand = strCommand & ","

                            If BCSendIV(strCommand, strResponse) Then SetCCOutput = True

                        End If

                    End If

                End If

            End If

            ' EPG is sent even when PRG or SCN failed, so the radio is not left in programming
            ' mode. A failed EPG turns an earlier success into False.
            strCommand = "EPG"

            If Not BCSendIV(strCommand, strResponse) Then SetCCOutput = False

            ' Sent last and its result is ignored, so it has no effect on the return value.
            strCommand = "KEY,H,P"

            Call BCSendIV(strCommand, strResponse)

        Catch ex As Exception

            frmDebug.DisplayError("Application Error!", "Error setting control channel mode.  Command:" & strCommand, ex, "", "", False)
            SetCCOutput = False

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the radio answers with "OK" in the second field.
    ''' </summary>
    Public Function RestoreScannerSettings() As Boolean

        Dim strResponse As String = ""
        Dim strParse() As String
        Dim i As Integer

        RestoreScannerSettings = False

        If Not String.IsNullOrEmpty(strScannerSettings) Then

            If BCSendIV(strScannerSettings, strResponse) Then

                i = ParseLine(strResponse, strParse, ",", False, False)

                If i >= 2 Then

                    If strParse(1) = "OK" Then RestoreScannerSettings = True

                End If

            End If

        End If


    End Function

    ''' <summary>
    ''' Called at the start of every tracking pass, so while frmControlIV is loaded each pass costs
    ''' two extra round trips. It returns True after both queries, even when neither gave a value.
    ''' </summary>
    Public Function SetLevelControls() As Boolean

        Dim strResponse As String = ""
        Dim intData As Integer

        Try

            ' If the form is not loaded, the function exits before any query and returns its
            ' default of False.
            If Not IsFormLoaded("frmControlIV") Then Exit Function

            intData = GetSquelchIV()

            If intData >= 0 Then

                frmControlIV.lblSquelch.Text = intData.ToString

            End If

            intData = GetVolumeIV()

            If intData >= 0 Then

                frmControlIV.lblVolume.Text = intData.ToString

            End If

            SetLevelControls = True

        Catch ex As Exception

            frmDebug.DisplayError("Application Error!", "Response:" & strResponse, ex, strModule, "SetLevelControls", True)
            SetLevelControls = False

        End Try

    End Function

    ''' <summary>
    ''' Sends RMC and formats the position from fields 5 to 8. For example, latitude 4530.1234 N and
    ''' longitude 12245.6789 W give "N45 30.1234 W122 45.6789". It returns an empty string unless
    ''' both hemisphere letters are valid and the latitude has 9 characters and the longitude 10.
    ''' </summary>
    Public Function GetLocation() As String

        Dim strResponse As String = ""
        Dim strParse() As String
        Dim strNS As String
        Dim strLatitude As String
        Dim strEW As String
        Dim strLongitude As String
        Dim intLength As Integer

        Try

            If BCSendIV("RMC", strResponse) Then

                intLength = ParseLine(strResponse, strParse, ",", False, False)

                If intLength >= 8 Then

                    strNS = strParse(6)
                    strLatitude = strParse(5)
                    strEW = strParse(8)
                    strLongitude = strParse(7)

                    If ((strNS = "N") Or (strNS = "S")) And ((strEW = "E") Or (strEW = "W")) And (strLatitude.Length = 9) And (strLongitude.Length = 10) Then

                        GetLocation = strNS & Left(strLatitude, 2) & " " & Right(strLatitude, 7) & " " & strEW & Left(strLongitude, 3) & " " & Right(strLongitude, 7)

                        Exit Function

                    End If

                End If

            End If

            GetLocation = ""

        Catch ex As Exception

            frmDebug.DisplayError("Application Error!", "Response:" & strResponse, ex, strModule, "GetLocation", True)
            GetLocation = ""

        End Try

    End Function

    ''' <summary>
    ''' Sends the L key press and returns whether the send got a reply.
    ''' </summary>
    Public Function Lockout() As Boolean

        Dim strCommand As String
        Dim strResponse As String = ""

        Lockout = False

        strCommand = "KEY,L,P"

        Lockout = BCSendIV(strCommand, strResponse)

    End Function

    ''' <summary>
    ''' Reads the signal and frequency from PWR or WIN, depending on blnUseRSSI, and then parses the
    ''' STS display reply. From STS it updates the control-window lines, presses F on a "CC Found"
    ''' message, and sets the hold flag, system name, description, unit ID, mode and model-specific
    ''' signal level. It also refreshes quick-key status. It returns the frequency, or 0.
    ''' </summary>
    Private Function GetFrequencyIV(ByRef strSystem As String, ByRef intSignalLevel As Integer, ByRef intMode As Integer, ByRef strDescription As String, ByRef intUID As Integer) As UInteger

        ' Static, so it keeps its value across calls. It counts consecutive status replies that
        ' begin with "CC Found", and the F key is pressed only on the first of each run. Any other
        ' status text resets it to 0.
        Static intClose As Integer

        Dim strReturn As String = ""
        Dim intCount As Integer
        Dim intValue As Integer
        Dim lngFrequency As UInteger
        Dim intError As Integer
        Dim strParse() As String
        Dim intLevel As Integer
        Dim intKey As Integer
        Dim intCodes As Integer
        Dim strLevels As String
        Dim strDecode As String
        Dim strTest As String
        Dim intIndex As Integer
        Dim strUID As String = ""
        Dim strLine0 As String
        Dim strCmd As String
        Dim strHoldIndicator As String

        ' This is the same sequence that udtDisplayCodes labels HOLD. Finding it in field 2 sets
        ' blnScannerHolding.
        strHoldIndicator = Chr(141) & Chr(142) & Chr(143) & Chr(144)

        intMode = 0
        intSignalLevel = 0
        lngFrequency = 0
        strDescription = ""
        intUID = 0

        Try

            If blnUseRSSI Then

                If BCSendIV("PWR", strReturn) Then

                    intError = ParseLine(strReturn, strParse, ",", False, False)

                    If intError >= 3 Then

                        ' The raw PWR level is divided by 5 and capped at 100. For example, 350
                        ' becomes 70 and 600 becomes 100. CInt rounds to even, so 352 gives 70.
                        intSignalLevel = CInt(Val(strParse(1)))
                        If blnDebug Then frmDebug.Signal(intSignalLevel)

                        intSignalLevel = CInt(intSignalLevel / 5)

                        If intSignalLevel > 100 Then intSignalLevel = 100

                        ' The frequency field is scaled by 100, as in GetUnidenID.
                        lngFrequency = CUInt(Val(strParse(2)) * 100)

                    End If

                End If


            Else

                If BCSendIV("WIN", strReturn) Then

                    intError = ParseLine(strReturn, strParse, ",", False, False)

                    If intError >= 3 Then

                        intValue = CInt(Val(strParse(1)))

                        lngFrequency = CUInt(Val(strParse(2)) * 100)

                    End If

                    ' The tuning value is passed on only when a nonzero frequency was read.
                    If lngFrequency Then frmIDTracker.SetTuning(intValue)

                End If

            End If

            If BCSendIV("STS", strReturn) Then

                intError = ParseLine(strReturn, strParse, ",", False, True)

                If frmControlIV.Visible Then

                    If (intError >= 13) Then

                        ' Field 1 describes the display lines. If it starts with "1", the first
                        ' line's text is in field 2; otherwise it is in field 4. Each line uses
                        ' two fields: its text, then an attribute string whose "*" marks the line.
                        strLevels = strParse(1)

                        If (Left(strParse(1), 1) = "1") Then

                            intIndex = 2

                        Else

                            intIndex = 4

                        End If

                        ' The line count is the length of field 1, minus one when the text starts
                        ' at field 4, capped at 5. For example, "1111" gives 4 lines from fields
                        ' 2, 4, 6 and 8.
                        intCodes = Mid(strLevels, (intIndex - 2) / 2 + 1).Length

                        If intCodes > 5 Then intCodes = 5

                        strDecode = ""

                        For intLevel = 1 To intCodes

                            strDecode = strParse(intIndex + 1)
                            frmControlIV.SetDisplayLine(intLevel, LineConv(strParse(intIndex)), CBool(IIf(InStr(strDecode, "*") > 0, True, False)))

                            intIndex = intIndex + 2

                        Next intLevel

                    End If

                End If

                If intError >= 5 Then

                    ' Only the first status reply of a "CC Found" run sends the F key; repeats
                    ' just raise the counter.
                    If Left(strParse(4), 8) = "CC Found" Then

                        If intClose = 0 Then

                            Call BCSendIV("KEY,F,P", strReturn)

                        End If

                        intClose = intClose + 1

                    Else

                        intClose = 0

                    End If

                End If

                If intError >= 7 Then

                    strTest = Trim(strParse(2))

                    If InStr(strTest, strHoldIndicator) > 0 Then

                        blnScannerHolding = True

                    Else

                        blnScannerHolding = False

                    End If

                    strSystem = Trim(strParse(4))
                    strLine0 = Trim(strParse(6))

                    ' Finds the first character that is neither a digit nor a dot (character codes
                    ' 46 and 48 to 57) in display field 6.
                    For intCount = 1 To strLine0.Length

                        intValue = Asc(Mid(strLine0, intCount, 1))

                        If Not (intValue = 46 Or (intValue >= 48 And intValue <= 57)) Then

                            Exit For

                        End If

                    Next intCount

                    ' A description is taken only when that prefix holds a dot and text follows
                    ' it. For example, "154.4300 Fire Disp" gives "Fire Disp", and "154.4300 MHZ"
                    ' gives an empty description.
                    If (intCount <= strLine0.Length) Then

                        If (InStr(1, Left(strLine0, intCount), ".") > 0) Then

                            If (StrComp(strDescription, " MHZ", 1) > 0) Then

                                strDescription = Trim(strLine0)

                            Else

                                strDescription = Trim(Mid(strLine0, intCount))

                                If StrComp(strDescription, "MHZ", 1) = 0 Then strDescription = ""

                            End If

                        End If

                    End If

                    ' A unit ID line can appear in field 6 or field 8, and field 8 wins when both
                    ' have one. Mid from position 6 drops the "UID:i" prefix before the numeric
                    ' check.
                    If Left(strLine0, 5) = "UID:i" Then strUID = strLine0

                End If

                If intError >= 9 Then

                    strLine0 = strParse(8)

                    If Left(strLine0, 5) = "UID:i" Then strUID = strLine0

                    ' The checks run in this order and the first match wins, so a line containing
                    ' both "AM" and "P25" is read as MODE_AM.
                    If InStr(1, strLine0, "AM") > 0 Then

                        intMode = MODE_AM

                    ElseIf InStr(1, strLine0, "NFM") > 0 Then

                        intMode = MODE_NFM

                    ElseIf InStr(1, strLine0, "FMB") > 0 Then

                        intMode = MODE_FMB

                    ElseIf InStr(1, strLine0, "WFM") > 0 Then

                        intMode = MODE_WFM

                    ElseIf InStr(1, strLine0, "DAT") > 0 Then

                        intMode = MODE_DATA

                    ElseIf InStr(1, strLine0, "LNK") > 0 Then

                        intMode = MODE_LINK

                    ElseIf InStr(1, strLine0, "P25") > 0 Then

                        intMode = MODE_P25

                    ElseIf InStr(1, strLine0, "ENC") > 0 Then

                        intMode = MODE_ENCRYPTED

                    End If

                End If

                If Not String.IsNullOrEmpty(strUID) Then

                    strUID = Trim(Mid(strUID, 6))

                    If IsNumeric(strUID) Then

                        intUID = CInt(Val(strUID))

                    End If

                End If

                Select Case intRadioType

                    Case BCD396T

                        intSignalLevel = 0

                        strLine0 = strParse(2)

                        ' The loop runs upward and overwrites, so the highest matching code
                        ' decides the level, from 0 to 80. For BCD396T this replaces any
                        ' PWR-derived level.
                        For intCount = 0 To 4

                            If InStr(1, strLine0, strSignalCodes(intCount)) > 0 Then intSignalLevel = intCount * 20

                        Next intCount

                    Case BCT15, BCT15X, BC346XT, BCD396XT, BCD996T, BCD996XT

                        If Not blnUseRSSI Then

                            If intError >= 21 Then

                                ' Without RSSI, field 20 is scaled by 20, so "3" becomes 60.
                                ' BR330T appears in neither case and keeps the PWR level or 0.
                                intSignalLevel = CInt(Val(strParse(20)) * 20)
                                If blnDebug Then frmDebug.Signal(intSignalLevel)

                            End If

                        End If

                End Select

                ' Applies only when the reply has at least 11 fields and the radio type value is
                ' above 9.
                If intError >= 11 And intRadioType > 9 Then

                    strCmd = strParse(10)

                    ' Field 10 has the form "S<d>:<chars>". Digit d selects a bank, and character
                    ' position n maps to key d*10+n, except that position 10 maps to d*10. For
                    ' example, "S2:*12" clears key 21 with MASK_ENABLED and sets SYSIND_ENABLED on
                    ' keys 22 and 23. Other characters leave a key unchanged.
                    If (Left(strCmd, 1) = "S" And Mid(strCmd, 3, 1) = ":") Then

                        intCodes = CInt(Val(Mid(strCmd, 2, 1)))

                        strTest = Trim(Mid(strCmd, 4))

                        For intCount = 1 To strTest.Length

                            If intCount = 10 Then

                                intKey = intCodes * 10

                            Else

                                intKey = intCodes * 10 + intCount

                            End If

                            intValue = Asc(Mid(strTest, intCount, 1))

                            If intValue = 42 Then

                                udtKeyMap(intKey).intStatus = udtKeyMap(intKey).intStatus And MASK_ENABLED

                            ElseIf intValue >= 48 And intValue <= 57 Then

                                udtKeyMap(intKey).intStatus = udtKeyMap(intKey).intStatus Or SYSIND_ENABLED

                            End If

                        Next intCount

                    End If

                End If

            End If

            ' The frequency from PWR or WIN is returned even when the STS query failed.
            GetFrequencyIV = lngFrequency

        Catch ex As Exception

            frmDebug.DisplayError("Application Error!", "Response:" & strReturn, Err, strModule, "GetFrequencyIV", True)
            GetFrequencyIV = 0

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds udtSystems from the radio, then adds systems from LoadSystems and rebuilds the
    ''' quick-key map. It returns True only when the radio-read section ends with at least one
    ''' system. Errors in the two sections are reported separately, so the key map is rebuilt even
    ''' after a failed read.
    ''' </summary>
    Public Function LoadUnidenIVSystems() As Boolean

        Dim intIndex As Integer
        Dim intKey As Integer
        Dim strMode As String
        Dim strServices As String
        Dim strResponse As String = ""
        Dim strStep As String = ""
        Dim strParse() As String
        Dim strCmd As String
        Dim strType As String
        Dim intSystem As Integer
        Dim intLocation As Integer
        Dim intSite As Integer
        Dim intGroup As Integer
        Dim intLength As Integer
        Dim intIDS As Integer
        Dim strDescription As String

        Try

            DisplayStatus("Loading System Information ...")

            intSystems = 0

            udtSystems = Nothing

            ' With the shared intRadioMode at 0, the radio is not read at all. Only LoadSystems
            ' and the key map run, and the function returns False.
            If intRadioMode = 0 Then GoTo HardCodedSystems

            intLocation = -1
            intMaxSystemKey = -1

            strCmd = "PRG"
            strStep = strCmd

            ' All reads depend on PRG getting a reply; otherwise the table stays empty.
            If BCSendIV(strCmd, strResponse) Then

                strCmd = "SCT"
                strStep = strCmd

                If BCSendIV(strCmd, strResponse) Then

                    intLength = ParseLine(strResponse, strParse, ",", False, False)

                    If intLength > 1 Then

                        ' The second field of the SCT reply is the system count. A failed SCT
                        ' leaves it at 0.
                        intSystems = CInt(Val(strParse(1)))

                    End If

                End If

                If intSystems >= 0 Then

                    ' With a count of 0, ReDim to -1 creates an empty array, so the later ReDim
                    ' Preserve calls still work.
                    ReDim udtSystems(intSystems - 1)

                End If

                For intSystem = 0 To intSystems - 1

                    Call ClearSystem(udtSystems(intSystem))

                    ' Systems form a chain. SIH gives the first location, and field 13 of each SIN
                    ' reply, kept in intIDS, gives the next one. The loop stops when SIH fails or
                    ' gives no number. A failed SIN leaves that entry as ClearSystem set it.
                    If intSystem <= 0 Then

                        strCmd = "SIH"
                        strStep = strCmd

                        If Not BCSendIV(strCmd, strResponse) Then Exit For

                        intLength = ParseLine(strResponse, strParse, ",", False, False)

                        If intLength > 1 Then

                            If IsNumeric(strParse(1)) Then intLocation = CInt(Val(strParse(1)))

                        End If

                        If intLocation = -1 Then Exit For

                    Else

                        intLocation = intIDS

                    End If

                    strCmd = "SIN," & intLocation

                    strStep = strCmd

                    If BCSendIV(strCmd, strResponse) Then

                        intLength = ParseLine(strResponse, strParse, ",", False, False)

                        If intLength >= 15 Then

                            udtSystems(intSystem).blnInScanner = True

                            udtSystems(intSystem).strSystemName = strParse(2)

                            ' The mode string in field 1 maps to a system type. The two radio
                            ' families use different mode names, and unknown modes become
                            ' SYS_CONV.
                            Select Case intRadioType

                                Case BR330T, BCD396T

                                    strMode = strParse(1)

                                    If strMode = "M81S" Or strMode = "M81P" Then

                                        udtSystems(intSystem).intSystemType = SYS_TYPE1

                                    ElseIf strMode = "M82S" Or strMode = "M82P" Or strMode = "MV2" Or strMode = "MU2" Or strMode = "M92" Then

                                        udtSystems(intSystem).intSystemType = SYS_TYPE2

                                    ElseIf strMode = "EDN" Or strMode = "EDW" Then

                                        udtSystems(intSystem).intSystemType = SYS_EDACS

                                    ElseIf strMode = "EDS" Then

                                        udtSystems(intSystem).intSystemType = SYS_EDC_SCAT

                                    ElseIf strMode = "LTR" Then

                                        udtSystems(intSystem).intSystemType = SYS_LTR

                                    ElseIf strMode = "MP25" Then

                                        udtSystems(intSystem).intSystemType = SYS_MP25

                                    Else

                                        udtSystems(intSystem).intSystemType = SYS_CONV

                                    End If

                                Case BCT15, BCT15X, BC346XT, BCD396XT, BCD996T, BCD996XT

                                    strMode = strParse(1)
                                    If strMode = "CNV" Then

                                        udtSystems(intSystem).intSystemType = SYS_CONV

                                    ElseIf strMode = "MOT" Then

                                        udtSystems(intSystem).intSystemType = SYS_TYPE2

                                    ElseIf strMode = "MOT1" Then

                                        udtSystems(intSystem).intSystemType = SYS_TYPE1

                                    ElseIf strMode = "MOT2" Then

                                        udtSystems(intSystem).intSystemType = SYS_TYPE2

                                    ElseIf strMode = "EDC" Then

                                        udtSystems(intSystem).intSystemType = SYS_EDACS

                                    ElseIf strMode = "EDS" Then

                                        udtSystems(intSystem).intSystemType = SYS_EDC_SCAT

                                    ElseIf strMode = "LTR" Then

                                        udtSystems(intSystem).intSystemType = SYS_LTR

                                    ElseIf strMode = "P25S" Then

                                        udtSystems(intSystem).intSystemType = SYS_MP25

                                    ElseIf strMode = "P25F" Then

                                        udtSystems(intSystem).intSystemType = SYS_MP25

                                    Else

                                        udtSystems(intSystem).intSystemType = SYS_CONV

                                    End If

                            End Select

                            intIDS = CInt(Val(strParse(13)))

                            ' Single-site entries get one site named after the system. A "." in
                            ' field 3 means no quick key, stored as -1, and intMaxSystemKey tracks
                            ' the highest key seen.
                            If intRadioType = BR330T Or intRadioType = BCD396T Or udtSystems(intSystem).intSystemType = SYS_CONV Then

                                ReDim udtSystems(intSystem).udtSites(0)

                                With udtSystems(intSystem).udtSites(0)

                                    .strName = udtSystems(intSystem).strSystemName

                                    If strParse(3) = "." Then

                                        .intQuickKey = -1

                                    Else

                                        .intQuickKey = CInt(Val(strParse(3)))

                                    End If

                                    If .intQuickKey > intMaxSystemKey Then intMaxSystemKey = .intQuickKey

                                End With

                                udtSystems(intSystem).intSites = 1

                            Else

                                ' Sites of a trunked system are a chain that starts at field 14.
                                ' Field 12 of each SIF reply gives the next site, and the walk
                                ' ends at 0 or on a failed send.
                                intSite = CInt(Val(strParse(14)))

                                Do While intSite > 0

                                    strCmd = "SIF," & intSite

                                    strStep = strCmd

                                    If BCSendIV(strCmd, strResponse) Then

                                        intLength = ParseLine(strResponse, strParse, ",", False, False)

                                        If intLength >= 13 Then

                                            With udtSystems(intSystem)

                                                ' A site reporting MP25 upgrades a SYS_TYPE2 system
                                                ' to SYS_MP25.
                                                If .intSystemType = SYS_TYPE2 And strParse(1) = "MP25" Then .intSystemType = SYS_MP25

                                                ReDim Preserve .udtSites(.intSites)

                                                ' LTR and EDC_SCAT sites take the system's name
                                                ' instead of the site field.
                                                If .intSystemType = SYS_LTR Or .intSystemType = SYS_EDC_SCAT Then

                                                    .udtSites(.intSites).strName = .strSystemName

                                                Else

                                                    .udtSites(.intSites).strName = strParse(2)

                                                End If

                                                If strParse(3) = "." Then

                                                    .udtSites(.intSites).intQuickKey = -1

                                                Else

                                                    .udtSites(.intSites).intQuickKey = CInt(Val(strParse(3)))

                                                End If

                                                If .udtSites(.intSites).intQuickKey > intMaxSystemKey Then intMaxSystemKey = .udtSites(.intSites).intQuickKey

                                                .intSites = .intSites + 1

                                            End With

                                        End If

                                        intSite = CInt(Val(strParse(12)))

                                    Else

                                        intSite = 0

                                    End If

                                Loop

                                ' Groups are another chain. Field 21 of the TRN reply gives the
                                ' first group, and field 6 of each GIN reply gives the next one. A
                                ' failed TRN jumps to GetGroups with intGroup at 0, so no groups
                                ' are read.
                                intGroup = 0
                                strCmd = "TRN," & intLocation.ToString

                                If Not BCSendIV(strCmd, strResponse) Then GoTo GetGroups

                                intLength = ParseLine(strResponse, strParse, ",", False, False)

                                If intLength >= 23 Then

                                    intGroup = CInt(Val(strParse(21)))

                                End If

GetGroups:

                                Do While intGroup > 0

                                    strCmd = "GIN," & intGroup.ToString

                                    If BCSendIV(strCmd, strResponse) Then

                                        intLength = ParseLine(strResponse, strParse, ",", False, False)

                                        If intLength >= 7 Then

                                            intGroup = CInt(Val(strParse(6)))

                                            With udtSystems(intSystem)

                                                ReDim Preserve .udtGroups(.intGroups)

                                                .udtGroups(.intGroups).strName = strParse(2)

                                                ' A group with an empty name is stored with key -1.
                                                If String.IsNullOrEmpty(strParse(2)) Then

                                                    .udtGroups(.intGroups).intKey = -1

                                                Else

                                                    .udtGroups(.intGroups).intKey = CInt(Val(strParse(3)))

                                                End If

                                                .intGroups = .intGroups + 1

                                            End With

                                        Else

                                            intGroup = 0

                                        End If

                                    Else

                                        intGroup = 0

                                    End If

                                Loop

                            End If

                        End If

                    End If


                Next intSystem


                ' Ten custom-search slots are queried in the order 1 to 9, then 0. Each reply with
                ' at least two fields appends a SYS_CUSTOM entry named from field 1.
                For intIndex = 1 To 10

                    strCmd = "CSP," & IIf(intIndex = 10, "0", CStr(intIndex))

                    strStep = strCmd

                    If BCSendIV(strCmd, strResponse) Then

                        intLength = ParseLine(strResponse, strParse, ",", False, False)

                        If intLength >= 2 Then

                            ReDim Preserve udtSystems(intSystems)

                            Call ClearSystem(udtSystems(intSystems))

                            With udtSystems(intSystems)

                                .blnInScanner = True

                                .strSystemName = Trim(strParse(1))
                                .intSystemType = SYS_CUSTOM

                            End With

                            intSystems = intSystems + 1

                        End If

                    End If

                Next intIndex

                ' The service list depends on the radio type. Each name becomes a SYS_SERVICE
                ' entry whose file name is built by FixSystemName.
                Select Case intRadioType

                    Case BR330T

                        strServices = "Quick Search,Close Call,Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS,Racing,TV Broadcast,AM Broadcast,FM Broadcast,Special"

                    Case BCD396T

                        strServices = "Quick Search,Close Call,Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS,Racing,TV Broadcast,FM Broadcast,Special"

                    Case BCT15, BCD996T

                        strServices = "Quick Search,Close Call,Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS,Racing,TV Broadcast,FM Broadcast,Military Air,Special"

                    Case BCT15X, BCD996XT

                        strServices = "Quick Search,Close Call,Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS/MURS,Racing,TV Broadcast,FM Broadcast,Military Air,Special"

                    Case BC346XT

                        strServices = "Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS/MURS,Racing,FM Broadcast,Special,Close Call"

                    Case BCD396XT

                        strServices = "Public Safety,News,HAM Radio,Marine,Railroad,Air,CB Radio,FRS/GMRS/MURS,Racing,FM Broadcast,Military Air,Special,Close Call"

                    Case Else

                        strServices = ""

                End Select

                intLength = ParseLine(strServices, strParse, ",", False, False)

                For intIndex = 0 To intLength - 1

                    strType = strParse(intIndex)

                    ReDim Preserve udtSystems(intSystems)

                    Call ClearSystem(udtSystems(intSystems))

                    With udtSystems(intSystems)

                        .blnInScanner = True

                        .strSystemName = strType
                        .strSystemFile = FixSystemName(strType)
                        .intSystemType = SYS_SERVICE

                    End With

                    intSystems = intSystems + 1

                Next intIndex

                ' Leaves programming mode; the result is not checked. Scanning resumes only when
                ' blnResumeOnLoad is set.
                strCmd = "EPG"
                strStep = strCmd

                Call BCSendIV(strCmd, strResponse)

                If blnResumeOnLoad Then
                    strCmd = "KEY,H,P"
                    strStep = strCmd

                    Call BCSendIV(strCmd, strResponse)
                End If

            End If

            If intSystems > 0 Then

                LoadUnidenIVSystems = True

                ' Per-system files are loaded only when at least one system was read.
                For intSystem = 0 To intSystems - 1

                    Call LoadSystemFile(intSystem, udtSystems(intSystem))

                Next intSystem

            End If

HardCodedSystems:

        Catch ex As Exception

            frmError.Display(strAppTitle, "Application Error!" & vbCrLf & "Step: " & strStep & vbCrLf & "Response:" & strResponse, ex, strModule, "LoadUnidenIVSystems", Nothing)

        End Try

        ' This section runs even after the first section failed or was skipped, so it uses
        ' whatever udtSystems and intSystems hold after LoadSystems.
        Try

            strStep = "Load Remaining Systems"

            Call LoadSystems()

            ' Rebuilds keys 0 to 99. Each key is reset to off and then collects every system and
            ' site pair assigned to it. Its indicator text comes from a user title or from the
            ' names, for example "5 - County - North" for a multi-site system.
            For intKey = 0 To 99

                With udtKeyMap(intKey)

                    .intSystems = 0
                    .udtSystems = Nothing
                    .intStatus = SYSIND_OFF

                    For intSystem = 0 To intSystems - 1

                        With udtSystems(intSystem)

                            For intSite = 0 To .intSites - 1

                                If .udtSites(intSite).intQuickKey = intKey Then

                                    ' Keys found only among systems added by LoadSystems still
                                    ' raise intMaxSystemKey.
                                    If intKey > intMaxSystemKey Then intMaxSystemKey = intKey

                                    ReDim Preserve udtKeyMap(intKey).udtSystems(udtKeyMap(intKey).intSystems)

                                    With udtKeyMap(intKey).udtSystems(udtKeyMap(intKey).intSystems)

                                        .intSystem = intSystem
                                        .intSite = intSite

                                    End With

                                    If udtKeyMap(intKey).blnUserDefined Then

                                        strDescription = udtKeyMap(intKey).strTitle

                                    Else

                                        strDescription = ""

                                    End If

                                    udtKeyMap(intKey).intSystems = udtKeyMap(intKey).intSystems + 1

                                    If String.IsNullOrEmpty(strDescription) Then

                                        If .intSites <= 1 Then

                                            SetIndicatorText(intKey, intKey.ToString & " - " & .strSystemName)

                                        Else

                                            SetIndicatorText(intKey, intKey.ToString & " - " & .strSystemName & " - " & .udtSites(intSite).strName)

                                        End If

                                    Else

                                        SetIndicatorText(intKey, intKey.ToString & " - " & strDescription)

                                    End If

                                End If

                            Next intSite

                        End With

                    Next intSystem

                End With

            Next intKey

        Catch ex As Exception

            frmError.Display(strAppTitle, "Application Error!" & vbCrLf & "Step: " & strStep & vbCrLf & "Response:" & strResponse, ex, strModule, "LoadUnidenIVSystems", Nothing)

        End Try

    End Function

    ''' <summary>
    ''' Cuts the text at the first null character, then replaces each display code sequence with its
    ''' readable text in table order. strText is ByRef, so the caller's variable, such as an element
    ''' of the parsed STS array, also ends up truncated and converted.
    ''' </summary>
    Private Function LineConv(ByRef strText As String) As String

        Dim i As Integer
        Dim j As Integer
        Dim strField As String
        Dim strConv As String

        j = InStr(1, strText, vbNullChar)

        If j > 0 Then

            strText = Left(strText, j - 1)

        End If

        ' Replace gives Nothing for an empty line, so an empty line stays empty here.
        If String.IsNullOrEmpty(strText) Then Return ""

        For i = 0 To DISPLAY_CODES - 1

            strField = udtDisplayCodes(i).strText
            strConv = udtDisplayCodes(i).strCodes
            strText = Replace(strText, strConv, strField)

        Next i

        LineConv = strText

    End Function

    ''' <summary>
    ''' When blnSet is True, remembers the current volume and sets the recording level; when False,
    ''' restores the remembered volume. The Static intSavedVolume carries the value between the two
    ''' calls. A failed query or a saved value of 0 means nothing is restored.
    ''' </summary>
    Public Sub SetRecordLevel(ByRef blnSet As Boolean)

        Static intSavedVolume As Integer

        Dim strResponse As String = ""
        Dim intLength As Integer
        Dim strParse() As String

        If Not blnSetRecordLevel Then Exit Sub

        If intRecordLevel <= 0 Then Exit Sub

        If blnSet Then

            intSavedVolume = 0

            ' The clamp writes back to the shared intRecordLevel. With intMaxVolume still 0, the
            ' level becomes 0 and later calls exit at the check above.
            If intRecordLevel > intMaxVolume Then intRecordLevel = intMaxVolume

            If BCSendIV("VOL", strResponse) Then

                intLength = ParseLine(strResponse, strParse, ",", False, False)

                If intLength >= 2 Then

                    If IsNumeric(strParse(1)) Then intSavedVolume = CInt(Val(strParse(1)))

                End If

            End If

            BCSendIV("VOL," & intRecordLevel, strResponse)

        Else

            If intSavedVolume > 0 Then BCSendIV("VOL," & intSavedVolume, strResponse)

        End If

    End Sub

    ''' <summary>
    ''' Queries MDL and maps the model string, with or without its "U" prefix, to a radio type
    ''' constant. An unknown model leaves the type 0 and the name "Unknown". When initializing, it
    ''' also measures the round trip and stores it in intSleep. It returns True only for a
    ''' recognized model.
    ''' </summary>
    Public Function GetScannerTypeIV(ByVal blnInitialize As Boolean, ByRef intType As Integer) As Boolean

        Dim intTimer As Integer
        Dim strResponse As String = ""
        Dim strModel As String
        Dim strParse() As String
        Dim intLength As Integer
        Dim strCmd As String

        intType = 0

        strRadioType = "Unknown"

        GetScannerTypeIV = False

        Try

            strCmd = "MDL"

            If blnInitialize Then

                ' During initialization the pause is set to 1 for the timed call, and the measured
                ' round trip then becomes the pause that BCSendIV uses between reads.
                intSleep = 1
                intTimer = GetMSTime()

            End If

            If BCSendIV(strCmd, strResponse) Then

                If blnInitialize Then

                    intSleep = GetMSTime() - intTimer

                    If blnDebug Then frmDebug.lblSleep.Text = CStr(intSleep)

                End If

                intLength = ParseLine(strResponse, strParse, ",", False, False)

                If intLength >= 2 Then

                    strModel = strParse(1)

                Else

                    strModel = ""

                End If

                Select Case strModel

                    Case "BR330T", "UBR330T"

                        intType = BR330T
                        strRadioType = "BR330T"

                    Case "BCD396T", "UBCD396T"

                        intType = BCD396T
                        strRadioType = "BCD396T"

                    Case "BCT15", "UBCT15"

                        intType = BCT15
                        strRadioType = "BCT15"

                    Case "BCT15X", "UBCT15X"

                        intType = BCT15X
                        strRadioType = "BCT15X"

                    Case "BCD996T", "UBCD996T"

                        intType = BCD996T
                        strRadioType = "BCD996T"

                    Case "BCD996XT", "UBCD996XT"

                        intType = BCD996XT
                        strRadioType = "BCD996XT"

                    Case "BC346XT", "UBC346XT"

                        intType = BC346XT
                        strRadioType = "BC346XT"

                    Case "BCD396XT", "UBCD396XT"

                        intType = BCD396XT
                        strRadioType = "BCD396XT"

                End Select

                ' The error window appears only during initialization. Other calls just return
                ' False.
                If blnInitialize And (intType = 0) Then frmError.Display(strAppTitle, "Unable to determine radio type.", "Data Returned: " & strResponse, strModule, "GetScannerType", Nothing)

            End If

            ' When an emulated type is set, its name is appended to the detected name, for example
            ' "BCT15X (BCT15)".
            If intRadioEmul Then

                Select Case intRadioEmul

                    Case BCT15

                        strRadioType = strRadioType & " (BCT15)"

                    Case BCT15X

                        strRadioType = strRadioType & " (BCT15X)"

                    Case BR330T

                        strRadioType = strRadioType & " (BR330T)"

                    Case BCD396T

                        strRadioType = strRadioType & " (BCD396T)"

                    Case BCD996T

                        strRadioType = strRadioType & " (BCD996T)"

                    Case BCD996XT

                        strRadioType = strRadioType & " (BCD996XT)"

                    Case BC346XT

                        strRadioType = strRadioType & " (BC346XT)"

                    Case BCD396XT

                        strRadioType = strRadioType & " (BCD396XT)"

                End Select

            End If

            frmDebug.mnuRadioType.Text = "Radio: " & strRadioType

            If intType = 0 Then

                GetScannerTypeIV = False

            Else

                GetScannerTypeIV = True

            End If

        Catch ex As Exception

            frmDebug.DisplayError("Application Error!", "Response:" & strResponse, Err, strModule, "GetScannerType", True)
            GetScannerTypeIV = False

        End Try

    End Function

    ''' <summary>
    ''' Returns True when a PWR reply has numeric values in fields 1 and 2. A missing reply, a short
    ''' reply or an exception gives False, and TrunkTrackerIV then reads WIN instead.
    ''' </summary>
    Public Function TestRSSI() As Boolean

        Dim strResponse As String = ""
        Dim strParse() As String
        Dim strSignal As String
        Dim strFreq As String
        Dim intLength As Integer

        Try

            If BCSendIV("PWR", strResponse) Then

                intLength = ParseLine(strResponse, strParse, ",", False, False)

                If intLength >= 3 Then

                    strSignal = strParse(1)
                    strFreq = strParse(2)

                    If IsNumeric(strSignal) And IsNumeric(strFreq) Then

                        TestRSSI = True

                        Exit Function

                    End If

                End If

            End If

            TestRSSI = False

        Catch ex As Exception

            TestRSSI = False

        End Try

    End Function

End Module
