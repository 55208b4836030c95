' Tracks a connected scanner over a serial link by polling its mode, frequency, signal and active
' bank, and feeds the results to the tracker and control windows. Every exchange goes through
' BCSendIII. It writes a carriage-return-terminated command and collects the reply, then diverts
' lines starting with "ID " into strIDNotice, where GetID picks them up. TrunkTrackerIII builds
' the bank and system tables once through LoadUnidenIIISystems. It then loops over GetModeIII,
' GetFrequencyIII and GetActiveBankIII to decide whether traffic is present, calling SetID or
' ResetID until blnTrackStop is set. udtBanks, intActiveBank and intScanBanks are shared between
' that loop and the bank indicator routines.
Option Explicit On

Module modUnidenIII


'===============================================================================
' Module    : modUnidenIII
' Purpose   : Contains all functions and structures specific to UNIDEN_III radios.
'
' Date      : 12/31/2001
'===============================================================================

    Private Const strModule As String = "modUnidenIII"

    ''' <summary>
    ''' Generic mode numbers produced by GetModeIII. TrunkTrackerIII tests them as ranges (0 to
    ''' SERV_SEARCH_HOLD and MOTO_SEARCH to LTR_MANUAL), so renumbering them changes which modes are
    ''' tracked.
    ''' </summary>
    Private Const CONV_SCAN As Integer = 0
    Private Const CONV_MANUAL As Integer = 1

    Private Const LIMIT_SEARCH As Integer = 2
    Private Const LIMIT_HOLD As Integer = 3
    Private Const SERV_SEARCH As Integer = 4
    Private Const SERV_SEARCH_HOLD As Integer = 5

    Private Const AUTO_STORE As Integer = 6
    Private Const CONTROL_STORE As Integer = 7
    Private Const RF_TUNE As Integer = 8

    Private Const MOTO_SEARCH As Integer = 9
    ''' <summary>
    ''' Besides being a mode, MOTO_HOLD (10) is also used as the offset between udtBanks slots 0-9
    ''' and slots 10-19, and between limit bank letters and their bank numbers.
    ''' </summary>
    Private Const MOTO_HOLD As Integer = 10
    Private Const MOTO_SCAN As Integer = 11
    Private Const MOTO_MANUAL As Integer = 12

    Private Const EDACS_SEARCH As Integer = 13
    Private Const EDACS_HOLD As Integer = 14
    Private Const EDACS_SCAN As Integer = 15
    Private Const EDACS_MANUAL As Integer = 16


    Private Const LTR_SEARCH As Integer = 17
    Private Const LTR_HOLD As Integer = 18
    Private Const LTR_SCAN As Integer = 19
    Private Const LTR_MANUAL As Integer = 20

    ''' <summary>
    ''' PROGRAM_MODE lies outside both tracked ranges, so the tracking loop treats it as idle and
    ''' passes the mode to ResetID.
    ''' </summary>
    Private Const PROGRAM_MODE As Integer = 100
    Private Const LOCKOUT_REVIEW As Integer = 101

    ''' <summary>
    ''' Minimum number of milliseconds between LCD reads in GetDisplay. TrunkTrackerIII sets it from
    ''' the baud rate.
    ''' </summary>
    Private lngDisplayTime As Integer

    ''' <summary>
    ''' Twenty slots. Indexes 0-9 hold the banks read with "TB"/"TA B" for letters A-J, and 10-19
    ''' hold the tags read with "TA S". Bank numbers from GetActiveBankIII are 1-based into this
    ''' array.
    ''' </summary>
    Public udtBanks(19) As BANK
    Public lngLastBank As Integer
    ''' <summary>
    ''' Set to -1 at the start of each tracking pass, then to the bank number from GetActiveBankIII.
    ''' GetScanBanks reads it to choose its command.
    ''' </summary>
    Public intActiveBank As Integer
    ''' <summary>
    ''' Bit mask of scanned banks, with bit 0 for letter A. It is rebuilt by GetScanBanks on every
    ''' UpdateBanks call.
    ''' </summary>
    Public intScanBanks As Integer

    ' UNIDEN III Data Structure  2/4/2001
    Public Structure BANK
        ''' <summary>
        ''' One of the SYS_* type constants. LoadUnidenIIISystems forces it to SYS_CONV for slots
        ''' 10-19 and for banks whose matching system is conventional.
        ''' </summary>
        Dim intType As Integer
        Dim strTag As String
        Dim strSystemName As String
        ''' <summary>
        ''' Index into udtSystems of the system this bank maps to. TrunkTrackerIII uses it as the
        ''' owner of any ID heard on the bank.
        ''' </summary>
        Dim intSystemIndex As Integer
        Dim blnUserDefined As Boolean
    End Structure

    ''' <summary>
    ''' Reads the backlight state with "LT" and judges it only by the last character of the reply:
    ''' "N" or "D" count as on and "F" as off. Any other character leaves the backlight unchanged.
    ''' The opposite state is then sent, except on BC250D, where a key press is sent instead.
    ''' </summary>
    Public Sub ToggleBacklightIII()
    ' this subroutine toggles the backlight

        Const strProcName As String = "ToggleBacklightIII"

    Dim strCmd As String
    Dim strReply As String
    Dim blnBLT As Boolean

        On Error GoTo PROC_ERR

        ' exit if no scanner connected
        If Not blnTracking Then Exit Sub

        ' exit if wrong scanner
        If intRadioType = BCT8 Then Exit Sub

        strCmd = "LT"

    ' send backlight command
    If BCSendIII(strCmd, strReply) = False Then Exit Sub

    ' An empty or one-character reply exits without sending anything.
    If strReply.Length > 1 Then

            strReply = Right(strReply, 1)

            ' set current mode
            Select Case strReply
                Case "N", "D"
                    blnBLT = True
                Case "F"
                    blnBLT = False
                Case Else
                    GoTo PROC_EXIT
            End Select

        Else
        Exit Sub
    End If

    ' send keypress to toggle backlight
    If intRadioType = BC250D Then
        ' The key press is sent whatever the current state is, so on this model the state read
        ' above only decides whether to continue.
        strCmd = "KEY08"
        Else
            ' toggle backlight
            If blnBLT Then
                strCmd = "LTF"
            Else
                strCmd = "LTN"
            End If
        End If
        ' The reply to the toggle command is not checked.
        BCSendIII(strCmd, strReply)

PROC_EXIT:
        Exit Sub
PROC_ERR:
        Resume PROC_EXIT
    End Sub

    ''' <summary>
    ''' Returns the frequency as the eight-character field at positions 7-14 of the "SG" reply
    ''' multiplied by 100, or 0 when the command fails or the reply has another shape; callers treat
    ''' 0 as no frequency. intSignal is scaled to 0-100 from the three digits at positions 2-4. For
    ''' example, 255 gives Int(255/2.55) = 100, and 128 gives Int(50.19) = 50.
    ''' </summary>
    Private Function GetFrequencyIII(ByRef intMode As Integer, _
        ByRef intSignal As Integer, ByRef intSquelchCode As Integer) _
        As UInteger

    Dim strSignal As String
        Dim intFreq As UInteger, strReply As String

        intSignal = 0
        intFreq = 0

        If BCSendIII("SG", strReply) = True Then
            ' The reply must be exactly 14 characters and begin with "S". Anything else leaves
            ' both the signal and the frequency at 0.
            If Left(strReply, 1) = "S" And strReply.Length = 14 Then
                intSignal = CInt(Int(Val(Mid(strReply, 2, 3)) / 2.55))
                intFreq = CUInt(Val(Mid(strReply, 7, 8)) * 100#)
                End If
            Else
            intFreq = 0
            End If

        ' The squelch code is read for every mode up to RF_TUNE, including the negative error
        ' values from GetModeIII. When the sixth reply character is not "L", intSquelchCode keeps
        ' whatever value the caller passed in.
        If intMode <= RF_TUNE Then
            If BCSendIII("CS", strReply) Then
            If strReply.Length > 5 Then
                If Mid(strReply, 6, 1) = "L" Then
                    intSquelchCode = CInt(Val(Mid(strReply, 3, 3)))
                    End If
                End If
            End If
            End If

            GetFrequencyIII = intFreq
        End Function

    ''' <summary>
    ''' Main tracking routine. It prepares the scanner and tables, then repeats one polling pass per
    ''' loop until blnTrackStop is set. Errors restart the pass at TRACK_START, up to a total of
    ''' three. A failed squelch query sends control to CHECK_SCANNER, which waits for the scanner to
    ''' reappear.
    ''' </summary>
    Public Sub TrunkTrackerIII()
        ' trunk tracker routine

        Const strProcName As String = "TrunkTrackerIII"

    Dim intErrCount As Integer
    Dim intLastBank As Integer
        Dim intOwnerIndex As Integer
    Dim intItem As Integer
    Dim intMode As Integer
    Dim intLine As Integer
        Dim intSignal As Integer
    Dim intSys As Integer
        Dim intBank As Integer
    Dim uintFrequency As UInteger
        Dim intID As UInteger
        Dim intSquelchCode As Integer
        Dim blnConv As Boolean
        Dim blnValidID As Boolean
    Dim intReturn As Integer
    Dim strStatus As String
    Dim strReply As String
    Dim strCmd As String
    Dim strID As String
        Dim strService As String
        Dim strServiceKey As String
        Dim strLockable As String
        Dim strCSQ As String
        Dim strResult As String
    Dim strDisplay As String
    Dim strLine1 As String
    Dim strLine2 As String
        Dim strLine3 As String
        Dim strLine4 As String
        Dim lngOldBaud As Integer
        Dim args() As String

        On Error GoTo PROC_ERR

        ' Resets the shared bank and indicator state, so the first pass always redraws the bank
        ' indicators.
        intErrCount = 0
    lngLastBank = 0
        intLastSystem = 0
        intMaxSystemKey = 9
        intIndicatorRows = 1
        intDispBank = 0
        intDispBanks = 0

    Call frmIDTracker.SetSignal(0)

    strLine1 = ""
        strLine2 = ""

        On Error GoTo PROC_ERR

    ' Above 19200 baud the LCD refresh interval shrinks in proportion to the speed. For example,
    ' 38400 gives 1000/2 = 500 ms, and 115200 gives CInt(166.67) = 167 ms. At 19200 and below it
    ' stays at one second.
    If intBaud > 19200 Then
        lngDisplayTime = CInt(1000 / (intBaud / 19200))
    Else
        lngDisplayTime = 1000
        End If

        ' The choice depends on intRadioMode, not intRadioType.
        If intRadioMode = BCT8 Then
            SetSignalCol(False)
        Else
            SetSignalCol(True)    ' show signal levels in freq column
        End If

        ' clear id mode
        strCmd = "IDF"
        ' "IDF" is sent here and again at TRACK_EXIT, and "IDN" is sent before the loop. The
        ' replies land in strLockable and are ignored.
        BCSendIII(strCmd, strLockable)

        ' set mode to quick
        strCmd = "QUF"
        BCSendIII(strCmd, strLockable)

        ' Build systems list
        If blnSystemsLoaded = False Then
        ' The tables are built once and then kept through blnSystemsLoaded. If loading fails, the
        ' routine leaves through TRACK_EXIT, which still sends "IDF".
        blnSystemsLoaded = LoadUnidenIIISystems()
            If blnSystemsLoaded = False Then GoTo TRACK_EXIT
    End If

    Call SyncIDList()

        Call ClearIndicators()
        Call SetIndicators()

        ' Load the file list
        If frmPlayer.Visible Then
            Call DisplayStatus("Loading Audio File List ...")
            frmPlayer.LoadFileList()
            End If

' Re-entered after each handled error and after the scanner answers again in CHECK_SCANNER, so the
' status line and the "IDN" command are repeated.
TRACK_START:
        Call DisplayStatus("Tracking ...")

        ' get active mode
        strCmd = "IDN"
        ' If "IDN" fails, the loop is skipped entirely and tracking ends at TRACK_EXIT.
        If BCSendIII(strCmd, strReply) Then

        Do

        ' Initialize
        intID = 0
                ' intID and intActiveBank are cleared on every pass so values from an earlier pass
                ' cannot be reported again.
                intActiveBank = -1

            ' get current mode
                intMode = GetModeIII()

                ' A zero frequency leaves the signal meter and the frequency label showing their
                ' previous values.
                uintFrequency = GetFrequencyIII(intMode, intSignal, intSquelchCode)

                If uintFrequency > 0 Then
                Call frmIDTracker.SetSignal(intSignal)
                ' The label is only rewritten when the frequency changes, which avoids repainting
                ' it on every pass.
                If uintFrequency <> intActiveFrequency Then
                    intActiveFrequency = uintFrequency
                    frmIDTracker.lblFrequency.Text = IIf(intActiveFrequency = 0, "", Format(intActiveFrequency / MHZ, FREQ))
                        End If
            End If

            ' And binds tighter than Or, so modes 0-5 and 9-20 are tracked. RF_TUNE, AUTO_STORE,
            ' CONTROL_STORE, the program modes and the negative error codes all fall to the idle
            ' branch.
            If intMode >= 0 And intMode <= SERV_SEARCH_HOLD Or _
                (intMode >= MOTO_SEARCH And intMode <= LTR_MANUAL) Then

                ' set service key
                If intMode = SERV_SEARCH Or intMode = SERV_SEARCH_HOLD Then
                    ' In service search the owning system is found from the LCD service name.
                    ' strServiceKey receives the line-1 description, which is compared again later
                    ' to confirm the same service is still active.
                    blnConv = False
                    strService = GetServiceName(strServiceKey)
                    intOwnerIndex = GetSiteIndex(strService, intSys)
                    Else
                    intActiveBank = GetActiveBankIII(intMode)

                    ' Bank numbers are 1-based, and limit banks are offset by MOTO_HOLD. For
                    ' example, limit bank A is 11 and uses udtBanks(10). Only numbers 1-20 are
                    ' looked up.
                    If intActiveBank > 0 And intActiveBank <= LTR_MANUAL Then
                        intOwnerIndex = udtBanks(intActiveBank - 1).intSystemIndex
                        intItem = udtBanks(intActiveBank - 1).intType
                        ' blnConv True selects the ID path, which reads a trunked ID notice; False
                        ' selects the frequency path. Manual mode on an LTR-typed bank and all
                        ' modes 9-20 take the ID path. Modes 0-5 otherwise take the frequency
                        ' path.
                        If intMode = CONV_MANUAL And intItem = SYS_LTR Then
                            blnConv = True
                        Else
                            If intMode >= CONV_SCAN _
                            And intMode <= SERV_SEARCH_HOLD Then
                                blnConv = False
                            Else
                                blnConv = True
                                End If
                            End If
                        End If
                    End If

                ' A negative owner skips both paths, so intID stays 0 and the pass resets the
                ' display.
                If intOwnerIndex >= 0 Then
                    intScannerSystem = intOwnerIndex
                        If intOwnerIndex <> intLastSystem Then
                            intLastSystem = intOwnerIndex
                        Call DisplayStatus(udtSystems(intOwnerIndex).strSystemName)
                        End If

                    If blnConv Then
                            ' Only the first space-separated token of the latest ID notice is
                            ' used. A token of "1-CALL" is never converted, so intID stays 0.
                            strID = GetID()
                            If Not String.IsNullOrEmpty(strID) Then
                                intReturn = ParseLine(strID, args, " ", False, False)
                                strID = args(0)
                            End If

                        strCmd = "Convert ID"
                        If Not String.IsNullOrEmpty(strID) Then
                            If strID <> "1-CALL" Then
                                intID = ConvertID(udtSystems(intOwnerIndex).intSystemType, strID)
                            End If
                        End If

                            ' The holding flag is set only for the hold and manual trunk modes.
                            ' The search and scan variants clear it.
                            If intMode = MOTO_HOLD Or intMode = MOTO_MANUAL _
                            Or intMode = EDACS_HOLD _
                            Or intMode = LTR_HOLD Then
                            blnScannerHolding = True
                        Else
                            blnScannerHolding = False
                        End If

                        ' scan
                    Else
                        ' A squelch reply of exactly "+" makes the frequency itself the ID, and
                        ' any other reply clears it. If the command fails, the routine stops
                        ' polling and waits in CHECK_SCANNER.
                        If intMode = CONV_SCAN Or intMode = CONV_MANUAL _
                        Or intMode = SERV_SEARCH Or intMode = SERV_SEARCH_HOLD _
                        Or intMode = LIMIT_SEARCH Or intMode = LIMIT_HOLD Then
                            strCmd = "SQ"
                            If BCSendIII(strCmd, strLockable) = False Then GoTo CHECK_SCANNER
                            If strLockable = "+" Then
                                intID = uintFrequency
                            Else
                                intID = 0
                                End If
                            End If

                        If intMode = CONV_MANUAL Or intMode = SERV_SEARCH_HOLD _
                        Or intMode = LIMIT_HOLD Then
                            blnScannerHolding = True
                        Else
                            blnScannerHolding = False
                            End If

                        ' The frequency is read a second time. If it moved between the two reads,
                        ' the hit is dropped rather than credited to a frequency the scanner has
                        ' already left.
                        If uintFrequency <> GetFrequencyIII(intMode, intSignal, intSquelchCode) Then intID = 0
                        End If
                    End If

                    ' Confirms the hit is still current. In service search, the service name must
                    ' map to the same system, and the description (written back into strReply by
                    ' GetServiceName) must match strServiceKey ignoring case. In other modes, the
                    ' active bank must be unchanged.
                    If intID <> 0 Then
                        If intMode = SERV_SEARCH Or intMode = SERV_SEARCH_HOLD Then
                            If intOwnerIndex = GetSiteIndex(GetServiceName(strReply), intSys) Then
                                If StrComp(strReply, strServiceKey, CompareMethod.Text) <> 0 Then intID = 0
                            Else
                                intID = 0
                                End If
                        Else
                            If intActiveBank <> GetActiveBankIII(intMode) Then intID = 0
                            End If
                        End If

                ' Without a confirmed ID, the bank indicators are cleared and the display is
                ' reset. Otherwise the active bank is highlighted and the ID is passed on together
                ' with its owner, frequency, signal and service key.
                If intID = 0 Then
                    Call UpdateBanks(0)
                    Call ResetID(uintFrequency)
                    If intSysEditIndex >= 0 Then Call TrackSystemEdit()
            Else
                    Call UpdateBanks(intActiveBank)
                    Call SetID(intOwnerIndex, 0, intID, uintFrequency, 0, 0, intSignal, "", strServiceKey, "")
                    End If
        Else
            Call UpdateBanks(0)
            ' In untracked modes ResetID receives the mode number rather than a frequency.
            Call ResetID(intMode)
            If intSysEditIndex >= 0 Then Call TrackSystemEdit()
            End If

            frmIDTracker.SetTitleBar()

            If frmControlIII.Visible Then
                ' get current display
                Call GetDisplay(strLine1, strLine2, strLine3, strLine4)

                ' The four-line models show the raw LCD lines. Other models show the frequency,
                ' padded by FreqFormat, in front of the first line.
                If intRadioType = BC250D Or intRadioType = BC296D _
                Or intRadioType = BC785D Or intRadioType = BC796D Then
                    frmControlIII.txtDisplay.Text = strLine1 & vbCrLf & strLine2 & vbCrLf & strLine3 & vbCrLf & strLine4
                Else
                    strStatus = FreqFormat(uintFrequency) & " " & Trim(strLine1)
                    frmControlIII.txtDisplay.Text = strStatus & vbCrLf & strLine2 & vbCrLf & strLine3 & vbCrLf & strLine4
                End If
                End If

            ' Lets the forms process events, which is how blnTrackStop can become True while this
            ' loop runs.
            Call DoEvents()
    Loop Until blnTrackStop

        End If

TRACK_EXIT:
        strCmd = "IDF"
        BCSendIII(strCmd, strLockable)

        Call frmIDTracker.SetSignal(0)
        Exit Sub

' strCmd names the step that failed in the message. intErrCount is never reset after success, so
' three errors in total during one run end tracking. Fewer errors restart at TRACK_START.
PROC_ERR:
        intErrCount = intErrCount + 1
        frmDebug.DisplayError("Application Error! - Step: " & strCmd, "", Err, strModule, strProcName, True)
        On Error Resume Next
        frmDebug.DisplayError("Error Details", strResult, Nothing, "", "", False)
        If intErrCount >= 3 Then
            frmDebug.Display()
            GoTo TRACK_EXIT
        End If
        ' Clears the active error so that the next failure enters PROC_ERR again instead of being
        ' raised.
        On Error GoTo -1
        On Error GoTo PROC_ERR
        GoTo TRACK_START

' Polls GetScannerTypeIII about every 500 ms (five 100 ms sleeps, with DoEvents between them)
' until it reports intRadioMode again. Tracking then restarts, or exits if a stop was requested
' meanwhile.
CHECK_SCANNER:
        ' wait for the scanner to come back
        Do
            Select Case GetScannerTypeIII(False)
                Case intRadioMode
                    Exit Do
                Case Else
                    For intLine = 1 To 5
                        Sleep(100)
                        Call DoEvents()
                    Next intLine
            End Select
        Loop Until blnTrackStop
        If blnTrackStop Then GoTo TRACK_EXIT
        GoTo TRACK_START
    End Sub


    ''' <summary>
    ''' Refreshes the scan mask and redraws the bank indicators only when the bank or the mask
    ''' changed. The indicator texts are switched between udtBanks slots 0-9 and 10-19 depending on
    ''' which side of MOTO_HOLD the bank falls. For example, bank 12 selects offset 10, and bank 0
    ''' or 3 selects offset 0. intLastBankSet caches the chosen offset.
    ''' </summary>
    Private Sub UpdateBanks(ByRef intBank As Integer)

        Dim intLocalBank As Integer
            Dim intBankToSet As Integer

    ' GetScanBanks chooses its command from the global intActiveBank, not from intBank.
    intScanBanks = GetScanBanks()

        ' set bank indicator if changed
        If intBank <> intDispBank Or intScanBanks <> intDispBanks Then
            Call frmDebug.MsgWrite(intBank & " - " & Hex(intScanBanks), "")
            intDispBank = intBank
            intDispBanks = intScanBanks
            Call DisplayBanks(intBank, intScanBanks)
        End If

            ' set indicators
            If intBank <= MOTO_HOLD Then
            intBankToSet = 0  ' conventional and limit banks
            Else
            intBankToSet = MOTO_HOLD ' service banks
            End If

        ' avoid repainting if not needed
        If intBankToSet <> intLastBankSet Then
            intLastBankSet = intBankToSet
                With frmIDTracker
                For intLocalBank = 0 To 9
                    Call SetIndicatorTextDirect(intLocalBank, udtBanks(intLocalBank + intBankToSet).strTag)
                Next intLocalBank
            End With
        End If

    End Sub

    ''' <summary>
    ''' Marks each of the ten indicators off, enabled or active from the bit mask. Bank numbers
    ''' above MOTO_HOLD are first shifted down by 10. For example, bank 12 becomes 2, so indicator 1
    ''' is active, and a mask of 5 enables indicators 0 and 2. The active bank is only highlighted
    ''' when its bit is set, and bank 0 highlights nothing.
    ''' </summary>
    Public Sub DisplayBanks(ByVal intActiveBank As Integer, ByRef intBanks As Integer)

        ' sets each bank indicator from the bit mask of scanned banks

        Dim strBank As String
    Dim intLocalBank As Integer
        Dim intLastBank As Integer
        Dim intDisplayBank As Integer

        If intActiveBank > MOTO_HOLD Then
            intActiveBank = intActiveBank - MOTO_HOLD
            End If

        intLastBank = intActiveBank - 1

        With frmIDTracker
            For intLocalBank = 0 To 9
                If (intBanks And 2 ^ intLocalBank) <> 0 Then
                    If intLocalBank = intLastBank Then
                    Call SetIndicatorModeDirect(intLocalBank, SYSIND_ACTIVE)
                Else
                    Call SetIndicatorModeDirect(intLocalBank, SYSIND_ENABLED)
                    End If
                Else
                Call SetIndicatorModeDirect(intLocalBank, SYSIND_OFF)
                End If
        Next
        End With

    End Sub

    ''' <summary>
    ''' Returns 0 without sending anything when intActiveBank is 0. Other values, including -1, send
    ''' "SB", or "CB" above MOTO_HOLD. Each letter from the fourth reply character onward adds bit
    ''' (letter - "A"). For example, "ACE" gives 1 + 4 + 16 = 21.
    ''' </summary>
    Private Function GetScanBanks() As Integer

    Const strProcName As String = "GetScanBanks"

    Dim intLocalBank As Integer
    Dim intLen As Integer
    Dim strBanks As String
        Dim intBanks As Integer
    Dim strCmd As String

    On Error GoTo PROC_ERR

        intBanks = 0

    If intActiveBank <> 0 Then

            If intActiveBank > MOTO_HOLD Then
                strCmd = "CB"
                Else
            strCmd = "SB"
            End If

        If BCSendIII(strCmd, strBanks) = False Then GoTo PROC_EXIT

        ' get rid of prompt
        strBanks = Mid(strBanks, 4)

        ' cycle through each group number in string
        For intLen = 1 To strBanks.Length
            ' set global variable to active scan banks
            intBanks = intBanks + (2 ^ (Asc(Mid(strBanks, intLen, 1)) - 65)) ' A = Bank 1
            Next
        End If

' A failed command or an error returns the bits gathered so far.
PROC_EXIT:
        GetScanBanks = intBanks
        Exit Function

PROC_ERR:
        frmError.Display(strAppTitle, "Application Error!", Err, strModule, "GetScanBanks", Nothing)
        Resume PROC_EXIT
    End Function


    ''' <summary>
    ''' Takes the ID from the notices that BCSendIII queued in strIDNotice. Only the first
    ''' carriage-return-separated line is used, and the queue is then cleared, so later notices are
    ''' discarded. A line starting with "ID E" clears the ID. Otherwise the trimmed text from
    ''' position 5 becomes strLastID, which is returned on every later call until a new notice
    ''' arrives.
    ''' </summary>
    Private Function GetID() As String
    Dim intLines As Integer
        Dim args() As String

        If Not String.IsNullOrEmpty(strIDNotice) Then
        intLines = ParseLine(strIDNotice, args, vbCr, False, False)
        strIDNotice = args(0)
            If Left(strIDNotice, 4) = "ID E" Then
                strLastID = ""
            Else
                strLastID = Trim(Mid(strIDNotice, 5))
            End If
            strIDNotice = ""
        End If

        GetID = strLastID
    End Function


    ''' <summary>
    ''' Rebuilds udtSystems from the scanner's twenty bank slots and, for one model, a fixed list of
    ''' services, then loads each system's file. It runs only when intRadioMode is nonzero. It
    ''' returns True only if at least one system exists. A failed command returns False at once,
    ''' before SetIndicators runs.
    ''' </summary>
    Public Function LoadUnidenIIISystems() As Boolean

    Dim intCount As Integer
        Dim intSys As Integer
        Dim intIndex As Integer
        Dim intLoad As Integer
        Dim intLines As Integer
    Dim strCmd As String
    Dim strSend As String
        Dim strReply As String
        Dim strSysName As String
        Dim strServices As String
        Dim strName As String
        Dim args() As String
        Dim strKey As String

        Const strProcName As String = "LoadUnidenIIISystems"

        On Error GoTo PROC_ERR

        Call DisplayStatus("Loading System Information ...")
        intSystems = 0
        Erase udtSystems

        ' Check there is a valid mode before sending TB to the scanner.
        If intRadioMode <> 0 Then

        ' Build conventional bank list
        Call LoadSystems()

        ' Get Bank info from scanner
        For intCount = 0 To 9
            ' Letters A-J are queried in turn. The two characters at positions 6-7 give the bank
            ' type, and any unrecognised code counts as SYS_CONV.
            strCmd = "TB " & Chr(intCount + 65)
            If BCSendIII(strCmd, strReply) = False Then Exit Function
            strKey = Mid(strReply, 6, 2)
            Select Case strKey
                Case "TY"
                    udtBanks(intCount).intType = SYS_TYPE1
                Case "E2"
                    udtBanks(intCount).intType = SYS_TYPE2
                Case "ED"
                    udtBanks(intCount).intType = SYS_EDACS
                Case "LT"
                    udtBanks(intCount).intType = SYS_LTR
                Case Else
                    udtBanks(intCount).intType = SYS_CONV
            End Select

            ' Get bank tag
            strCmd = "TA B " & Chr(intCount + 65)
            ' The tag is taken from position 8 onward. An empty tag keeps whatever tag the slot
            ' already held.
            If BCSendIII(strCmd, strReply) = False Then Exit Function
                    strName = Trim(Mid(strReply, 8))
            If Not String.IsNullOrEmpty(strName) Then
                udtBanks(intCount).strTag = strName
                    End If
        Next intCount

        ' Get service bank tags from scanner
        For intCount = MOTO_HOLD To LTR_SCAN
            strCmd = "TA S " & Chr(intCount - MOTO_HOLD + 65)
            If BCSendIII(strCmd, strReply) = False Then Exit Function
                    strName = Trim(Mid(strReply, 8))
            If Not String.IsNullOrEmpty(strName) Then
                udtBanks(intCount).strTag = strName
                End If

        udtBanks(intCount).intType = SYS_CONV
        Next intCount

        ' Empty names get a default tag. The Mod makes the tenth of each group read 0, for example
        ' slot 3 becomes "Bank 4", slot 9 "Bank 0", slot 12 "Srch 3" and slot 19 "Srch 0".
        ' udtBanks is not cleared before a reload, so names from an earlier load stay.
        For intCount = 0 To 19
        With udtBanks(intCount)
            ' set default bank name
            If String.IsNullOrEmpty(.strSystemName) Then
                    If String.IsNullOrEmpty(.strTag) Then
                    If intCount < MOTO_HOLD Then
                        .strTag = "Bank " & ((intCount + 1) Mod MOTO_HOLD)
                    Else
                        .strTag = "Srch " & ((intCount + 1) Mod MOTO_HOLD)
                    End If
                    End If
                .strSystemName = .strTag
            End If

            strSysName = .strSystemName
        End With

            ' Case-insensitive linear search by name, so banks with the same name share one
            ' system. A new system takes the bank's type. An existing conventional system forces
            ' the bank to SYS_CONV.
            intSys = -1
            For intIndex = 0 To intSystems - 1
                    If StrComp(strSysName, udtSystems(intIndex).strSystemName, CompareMethod.Text) = 0 Then
                        intSys = intIndex
                        Exit For
                    End If
                Next intIndex

                If intSys < 0 Then
                    ReDim Preserve udtSystems(intSystems)
                Call ClearSystem(udtSystems(intSystems))
                With udtSystems(intSystems)
                        .blnInScanner = True
                    .strSystemName = strSysName
                    .strSystemFile = FixSystemName(strSysName)
                    .intSystemType = udtBanks(intCount).intType
                    End With
                    intSys = intSystems
                        intSystems = intSystems + 1
                    Else
                    If udtSystems(intSys).blnConventional Then
                        udtBanks(intCount).intType = SYS_CONV
                    udtSystems(intSys).intSystemType = SYS_CONV
                        End If
                    End If
                udtBanks(intCount).intSystemIndex = intSys

        Next intCount

        ' add the built-in service systems
        Select Case intRadioType
            Case BC780XLT
                strServices = "Public Safety,Railroad,News,Air,TV Broadcast,CB Radio,Ham Radio,FRS,Marine,Special"
            Case Else
                strServices = ""
        End Select

        ' Built-in services found by SysToIndex are marked as service systems in the scanner.
        ' Missing ones are appended with type SYS_SERVICE.
        intLines = ParseLine(strServices, args, ",", False, False)
        For intCount = 0 To intLines - 1
            strSysName = args(intCount)
            intSys = SysToIndex(strSysName)
            If intSys < 0 Then
                ReDim Preserve udtSystems(intSystems)
                Call ClearSystem(udtSystems(intSystems))
                With udtSystems(intSystems)
                        .blnInScanner = True
                    .strSystemName = strSysName
                    .strSystemFile = FixSystemName(strSysName)
                    .intSystemType = SYS_SERVICE
                    End With
                intSystems = intSystems + 1
            Else
                With udtSystems(intSys)
                        .blnInScanner = True
                    .intSystemType = SYS_SERVICE
                    End With
                End If
        Next intCount

        ' load systems
        If intSystems > 0 Then
            LoadUnidenIIISystems = True
            ' Files are loaded only for systems not already flagged as loaded.
            For intLoad = 0 To intSystems - 1
                If udtSystems(intLoad).blnLoaded = False Then Call LoadSystemFile(intLoad, udtSystems(intLoad))
            Next intLoad
            End If

        End If

        intIndicatorRows = 1
        Call SetIndicators()

PROC_EXIT:
        Exit Function

PROC_ERR:
        frmError.Display(strAppTitle, "Application Error!" & vbCrLf & "Step: " & strCmd, Err, strModule, "LoadUnidenIIISystems", Nothing)
        Resume PROC_EXIT
End Function

    ''' <summary>
    ''' Returns a 1-based bank number from a letter in the reply. Limit modes use position 12 of
    ''' "LL" plus MOTO_HOLD, so "B" gives 2 + 10 = 12. Other modes use position 4 of "TB", so "C"
    ''' gives 67 - 64 = 3. A missing letter gives 0, and a failed command gives -1.
    ''' </summary>
    Private Function GetActiveBankIII(ByRef intMode As Integer) As Integer

        ' This function parses the modes other than search
        ' if 00LL is supported, change to use for Limit Banks

        Const strProcName As String = "GetActiveBankIII"

        Dim strCmd As String
        Dim strBank As String
        Dim strReply As String
        Dim intBank As Integer

        If (intMode = LIMIT_SEARCH) Or (intMode = LIMIT_HOLD) Then
        If BCSendIII("LL", strReply) = True Then
            strBank = Mid(strReply, 12, 1)
            If Not String.IsNullOrEmpty(strBank) Then
                intBank = (Asc(strBank) - 64) + MOTO_HOLD
            Else
            intBank = 0
            End If
            Else
            intBank = -1
            End If
    Else
        If BCSendIII("TB", strReply) = True Then
            ' parse out active bank
            strBank = Mid(strReply, 4, 1)
            If Not String.IsNullOrEmpty(strBank) Then
                intBank = Asc(strBank) - 64
            Else
            intBank = 0
            End If
            Else
            intBank = -1
            End If
        End If

        GetActiveBankIII = intBank
    End Function

    ''' <summary>
    ''' Identifies the model from the "SI" reply starting at position 4. The tests run in order and
    ''' the first match wins. intRadioType is cleared first, so an unrecognised reply leaves 0. With
    ''' blnInitialize, intSleep is set to 1 for this exchange and then to its round-trip time in
    ''' milliseconds, which BCSendIII later sleeps between reads.
    ''' </summary>
    Public Function GetScannerTypeIII(ByRef blnInitialize As Boolean) As Integer
        ' detect which UNIDEN_III scanner is attached

        Const strProcName As String = "GetScannerTypeIII"

        Dim intStartTime As Integer
        Dim strCmd As String
        Dim strReply As String

        intRadioType = 0
        strRadioType = "Unknown"
        strCmd = "SI"

        If blnInitialize Then
            intSleep = 1
            intStartTime = GetMSTime()
        End If

        If BCSendIII(strCmd, strReply) = True Then
            If blnInitialize Then intSleep = GetMSTime() - intStartTime

            ' parse out radio type
            If Mid(strReply, 4, 8) = "BC780XLT" Or _
            Mid(strReply, 4, 9) = "UBC780XLT" Then
                intRadioType = BC780XLT
                strRadioType = "BC780XLT"
                ElseIf Mid(strReply, 4, 6) = "BC250D" Or _
                Mid(strReply, 4, 10) = "UBC3300XLT" Then
                intRadioType = BC250D
            strRadioType = "BC250D"
            ElseIf Mid(strReply, 4, 6) = "BC785D" Or _
            Mid(strReply, 4, 7) = "UB343ZH" Or _
            InStr(1, strReply, "UBC785XLT") > 0 Then
                intRadioType = BC785D
            strRadioType = "BC785D"
            ElseIf Mid(strReply, 4, 6) = "BC296D" Then
                intRadioType = BC296D
            strRadioType = "BC296D"
            ElseIf Mid(strReply, 4, 6) = "BC796D" Then
                intRadioType = BC796D
            strRadioType = "BC796D"
            ElseIf Mid(strReply, 4, 6) = "BC898T" Then
                intRadioType = BC898T
            strRadioType = "BC898T"

            ElseIf Mid(strReply, 4, 4) = "BCT8" Or _
            Mid(strReply, 4, 5) = "UBCT8" Then
                intRadioType = BCT8
            strRadioType = "BCT8"
            End If

            ' An unrecognised reply is only reported during initialisation. The wait loop in
            ' TrunkTrackerIII calls this silently.
            If blnInitialize And intRadioType = 0 Then
            Call frmError.Display(strAppTitle, "Unable to determine radio type.", "Data Returned: " & strReply, strModule, "GetScannerTypeIII", Nothing)
            End If
        End If

        GetScannerTypeIII = intRadioType

        ' With emulation set, the returned type is the emulated one and its name is appended,
        ' while intRadioType keeps the detected value.
        If intRadioEmul <> 0 Then
            GetScannerTypeIII = intRadioEmul
            Select Case GetScannerTypeIII
                Case BC780XLT
                strRadioType = strRadioType & " (BC780XLT)"
                Case BC250D
                strRadioType = strRadioType & " (BC250D)"
                Case BC785D
                strRadioType = strRadioType & " (BC785D)"
                Case BC296D
                strRadioType = strRadioType & " (BC296D)"
                Case BC796D
                strRadioType = strRadioType & " (BC796D)"
                Case BC898T
                strRadioType = strRadioType & " (BC898T)"
                Case BCT8
                strRadioType = strRadioType & " (BCT8)"
                Case Else
            End Select
        End If

        frmDebug.mnuRadioType.Text = "Radio: " & strRadioType
        End Function


    ''' <summary>
    ''' Returns -2 when "MD" fails and -1 when the text after its first two characters is not
    ''' numeric. Otherwise the raw code is mapped per model, and codes not listed pass through
    ''' unchanged. For example, raw 11 becomes MOTO_HOLD on the BC250D group but MOTO_SEARCH on
    ''' BCT8. A model matching no branch returns -1 even for a valid reply.
    ''' </summary>
    Public Function GetModeIII() As Integer
    Const strProcName As String = "GetModeIII"

    Dim strReply As String
        Dim intLocalMode As Integer
        Dim intMode As Integer

        On Error GoTo PROC_ERR

        intMode = -1

        If BCSendIII("MD", strReply) = False Then
            intMode = -2
            GoTo PROC_EXIT
        End If

        ' parse out mode
        strReply = Mid(strReply, 3)
        If Not IsNumeric(strReply) Then GoTo PROC_EXIT

        intLocalMode = CInt(Val(strReply))

        ' convert mode to generic mode
        If intRadioType = BC780XLT Then
            Select Case intLocalMode
                Case 6, 7
                    intMode = PROGRAM_MODE
                    Case Else
                        intMode = intLocalMode
            End Select
        ElseIf intRadioType = BCT8 Then
            Select Case intLocalMode
                Case 10, 24, 25
                    intMode = PROGRAM_MODE
                Case 11
                    intMode = MOTO_SEARCH
                Case 12
                    intMode = MOTO_HOLD
                Case 13
                    intMode = MOTO_SCAN
                Case 14
                    intMode = MOTO_MANUAL
                Case 15
                    intMode = EDACS_SEARCH
                Case 16
                    intMode = EDACS_HOLD
                Case 17
                    intMode = EDACS_SCAN
                Case 18
                    intMode = EDACS_MANUAL
                Case 19
                    intMode = LTR_SEARCH
                Case 20
                    intMode = LTR_HOLD
                Case 21
                    intMode = LTR_SCAN
                Case 22
                    intMode = LTR_MANUAL
                Case 23
                    intMode = RF_TUNE
                Case Else
                    intMode = intLocalMode
            End Select
        ElseIf intRadioType = BC250D Or intRadioType = BC296D _
        Or intRadioType = BC785D _
        Or intRadioType = BC796D Or intRadioType = BC898T Then
            Select Case intLocalMode
                Case 6, 7, 8
                    intMode = PROGRAM_MODE
                Case 9
                    intMode = RF_TUNE
                Case 10
                    intMode = MOTO_SEARCH
                Case 11
                    intMode = MOTO_HOLD
                Case 12
                    intMode = MOTO_SCAN
                Case 13
                    intMode = MOTO_MANUAL
                Case 14
                    intMode = EDACS_SEARCH
                Case 15
                    intMode = EDACS_HOLD
                Case 16
                    intMode = EDACS_SCAN
                Case 17
                    intMode = EDACS_MANUAL
                Case 18
                    intMode = LTR_SEARCH
                Case 19
                    intMode = LTR_HOLD
                Case 20
                    intMode = LTR_SCAN
                Case 21
                    intMode = LTR_MANUAL

            Case Else
            intMode = intLocalMode
        End Select
        End If

PROC_EXIT:
        GetModeIII = intMode
        Exit Function

PROC_ERR:
        frmError.Display(strAppTitle, "Application Error!", Err, strModule, "GetModeIII", Nothing)
        Resume PROC_EXIT
    End Function

    ''' <summary>
    ''' Trunk search and hold modes are resumed with "KEY09", and trunk scan modes with "KEY00".
    ''' Other modes send nothing and return False. The result is True whenever a key was chosen,
    ''' even if sending it fails.
    ''' </summary>
    Public Function ResumeScanIII() As Boolean
    Dim strCmd As String
    Dim strReply As String
    Dim intMode As Integer
    Dim blnResume As Boolean

    blnResume = False

        intMode = GetModeIII()
        If intMode >= 0 Then
        If intMode = MOTO_SEARCH Or intMode = MOTO_HOLD Or _
        intMode = EDACS_SEARCH Or intMode = EDACS_HOLD Or _
        intMode = LTR_SEARCH Or intMode = LTR_HOLD Then
        blnResume = True
            strCmd = "KEY09"
        ElseIf intMode = MOTO_SCAN Or intMode = EDACS_SCAN Or _
        intMode = LTR_SCAN Then
            blnResume = True
            strCmd = "KEY00"
            End If
            End If

    If blnResume Then BCSendIII(strCmd, strReply)

    ResumeScanIII = blnResume

    End Function

    ''' <summary>
    ''' Sends one command and returns True when a non-ID reply line arrives, trying at most twice.
    ''' Success is signalled by setting intRetry to 0 before Exit For, whereas a full loop leaves it
    ''' at 3. Before each retry the port is flushed after a 100 ms pause. Failure calls
    ''' ScannerError.
    ''' </summary>
    Public Function BCSendIII(ByVal strCmd As String, ByRef strResponse As String) As Boolean
    ' This function sends commands to the scanner via the serial port

    Const strProcName As String = "BCSendIII"

    Dim intLoop As Integer
    Dim intRetry As Integer
    Dim intCharsSent As Integer
    Dim intReturn As Integer
    Dim intSendLen As Integer
    Dim blnResult As Boolean
    Dim blnError As Boolean
    Dim strData As String
    Dim strDebug As String
    Dim strLabel As String
    Dim strReply As String
    Dim args() As String

    On Error GoTo PROC_ERR

    ' run user defined commands
    If strCmdCodes.Length <> 0 Then ExecuteUserCmds()

    ' The expected write count includes the trailing carriage return.
    intSendLen = strCmd.Length + 1

    For intRetry = 1 To 2

    intIdleCount1 = 0
    ' The response and the text gathered are reset on every attempt, so an empty or timed-out
    ' reply is never mistaken for the previous command's answer, nor glued to the retry's reply.
    strResponse = Nothing
    strReply = ""

    If blnComDebug Then
        Call frmDebug.MsgWrite("--> " & ExpandControls(strCmd & vbCr), "")
    End If

        intCharsSent = CommWrite(intPortID, strCmd & vbCr)

    ' if write error or no data written
        If intCharsSent <> intSendLen Then
            If blnDebug Then
                frmDebug.SetTXOff()
            End If
        intCharsSent = CommGetError(strDebug)
        Call frmDebug.MsgWrite(strDebug, strProcName)

        GoTo CHECK_DISCONNECT
    Else
        ' data was sent
        If blnDebug Then frmDebug.ToggleTX()

        ' The response timer bounds the read loop by intCommTimeout.
        Call MSTimerStart(intRespTimer, intCommTimeout) ' set timer in case of hang
        Do While True ' loop until processing complete
            ' read the bytes returned by the scanner off the com port
            intCharsSent = CommRead(intPortID, strData, 64)
            If intCharsSent < 0 Then
                If blnDebug Then frmDebug.SetRXOff()
                intCharsSent = CommGetError(strDebug)
                Call frmDebug.MsgWrite(strDebug, strProcName)
                GoTo CHECK_DISCONNECT
            ElseIf intCharsSent > 0 Then
                    If blnDebug Then frmDebug.ToggleRX()
                strReply = strReply & strData
                If Right(strReply, 1) = vbCr Then
                    If blnComDebug Then
                        Call frmDebug.MsgWrite("<-- " & ExpandControls(strReply), "")
                    End If
                    Exit Do
                    End If
            ElseIf blnDebug Then
                    frmDebug.SetRXOff()
            End If

            ' intIdleCount1 counts the sleeps while waiting and is shown in the debug window.
            Call Sleep(intSleep) ' sleep while  waiting for more data
            intIdleCount1 = intIdleCount1 + 1
            If TimerCheck(intRespTimer) Then
                Call frmDebug.MsgWrite("Timeout (" & strCmd & ")", strProcName)
                GoTo CHECK_DISCONNECT
            End If
        Loop

        ' Lines starting with "ID " are queued in strIDNotice, joined with carriage returns, for
        ' GetID. Each other line overwrites strResponse, so the last one wins. A reply holding
        ' only ID lines leaves strResponse empty and triggers a retry.
        intReturn = ParseLine(strReply, args, vbCr, False, False)
        For intLoop = 0 To intReturn - 1
                If Left(args(intLoop), 3) = "ID " Then
                    If String.IsNullOrEmpty(strIDNotice) Then
                        strIDNotice = args(intLoop)
                        Else
                        strIDNotice = strIDNotice & vbCr & args(intLoop)
                        End If
                        If blnComDebug Then
                        Call frmDebug.MsgWrite("ID Notice: " & args(intLoop), strProcName)
                        End If
                Else
                strResponse = args(intLoop)
            End If
        Next intLoop
        End If

CHECK_DISCONNECT:
        If Not String.IsNullOrEmpty(strResponse) Then
            intRetry = 0
            Exit For
        End If
        ' pause while command is processed
        Call Sleep(100)
        CommFlush(intPortID)
        Next intRetry

    If intRetry = 0 Then
        blnResult = True
    Else
        blnResult = False
    End If

PROC_CONTINUE:
        If blnResult Then
            BCSendIII = True
        Else
            BCSendIII = False
            ' check for scanner disconnect
            ScannerError()
        End If

        If (blnDebug) Then
            ' Display idle counts after each command
            frmDebug.lblCounts.Text = Format(intIdleCount1, "000") & " - " & Format(intIdleCount2, "000")
            frmDebug.ToggleTX()
            frmDebug.ToggleRX()
        End If
        Exit Function

' Any error returns False and logs the description, and the debug counters are still updated
' through PROC_CONTINUE.
PROC_ERR:
        blnResult = False
    frmDebug.MsgWrite(Err.Description, strProcName)
    Err.Clear()
        GoTo PROC_CONTINUE
    End Function

    ''' <summary>
    ''' Returns the text between the first "[" and the first "]". If either is missing or "]" comes
    ''' first, it returns an empty string. For example, "X [ABC]" gives "ABC".
    ''' </summary>
    Private Function ParseLCD(ByRef strLine As String) As String

        Dim intPos1 As Integer
        Dim intPos2 As Integer
    Dim strReturn As String = ""

        intPos1 = InStr(1, strLine, "[")
        intPos2 = InStr(1, strLine, "]")

        If intPos1 > 0 And intPos2 > intPos1 Then strReturn = Mid(strLine, intPos1 + 1, intPos2 - intPos1 - 1)

        ParseLCD = strReturn

    End Function

    Private Function GetServiceName(ByRef strDescription As String) As String

    Dim strReply As String
    Dim strName As String

    ' make sure no trash shows up in the name
    strName = ""
        strDescription = ""

    ' get extended department description
        If BCSendIII("LCD LINE1", strReply) Then
            If strReply.Length > 2 Then
            strReply = ParseLCD(strReply)
                strDescription = Trim(Mid(strReply, 2))
                End If
        End If

    ' get the service name
        If BCSendIII("LCD LINE2", strReply) Then
            If strReply.Length > 2 Then
            strReply = ParseLCD(strReply)
            strName = Trim(Mid(strReply, 2))
                End If
        End If

        GetServiceName = strName

    End Function

    Private Sub GetDisplay(ByRef strLine1 As String, ByRef strLine2 As String, ByRef strLine3 As String, ByRef strLine4 As String)

    ' * Returns the lines of the scanner's LCD

    Const strProcName As String = "GetDisplay"

    Dim intPosition As Integer
    Dim intLen As Integer
    Dim strReply As String
    Dim strCmd As String

    ' check for retrieval delay.
    If TimerCheck(intDispTimer) Then

        If intRadioType = BCT8 Or intRadioType = BC898T Then
            ' Do nothing.

        ElseIf intRadioType = BC250D Or _
        intRadioType = BC296D Or _
        intRadioType = BC785D Or intRadioType = BC796D Then

            If BCSendIII("LCD1", strReply) Then strLine1 = ParseLCD(strReply)
            If BCSendIII("LCD2", strReply) Then strLine2 = ParseLCD(strReply)
            If BCSendIII("LCD3", strReply) Then strLine3 = ParseLCD(strReply)
            If BCSendIII("LCD4", strReply) Then strLine4 = ParseLCD(strReply)

            Else
                If BCSendIII("LCD CTC", strReply) Then strLine1 = ParseLCD(strReply)
                If BCSendIII("LCD LINE1", strReply) Then strLine2 = ParseLCD(strReply)
                If BCSendIII("LCD LINE2", strReply) Then strLine3 = ParseLCD(strReply)
        End If

        Call MSTimerStart(intDispTimer, lngDisplayTime)
    End If

    End Sub

    ''' <summary>
    ''' Pads the formatted value with leading spaces so the decimal point sits at position 5. A
    ''' point at position 3 gets two spaces. A point at 5 or later is left as is, and text without a
    ''' point gets five spaces.
    ''' </summary>
    Private Function FreqFormat(ByRef intFrequency As UInteger) As String

    ' this function formats the frequency (as read from the scanner)
    ' with 5 digits to the right of the decimal point, adding spaces
    ' to the beginning so the decimal points line up.

    Dim intPos As Integer
    Dim strFreq As String

        strFreq = Format(intFrequency / MHZ, FREQ)

        ' find the decimal point
        intPos = InStr(1, strFreq, ".")

        ' add spaces to beginning
        If intPos < 5 Then strFreq = Space(5 - intPos) & strFreq

        FreqFormat = strFreq

    End Function


End Module
