''' <summary>
''' Turns keyboard input and queued interface commands into key commands for the connected radio,
''' and shows or hides the program's auxiliary windows. ProcessKeyPress maps a Windows key to a
''' radio-independent action code and queues it with a press type through AddCmdCode, or runs a
''' local action such as editing, recording or logging at once. ExecuteUserCmds drains that queue
''' through GetCmdCode and, depending on intRadioClass, translates each code into a GRE key number,
''' a UNIDEN_III "KEY" string or a UNIDEN_IV "KEY,x,P/L" string before sending it. Commands that
''' change what the radio is doing set a flag, so the active ID is reset once after the queue is
''' empty. The remaining procedures keep shared flags, window visibility and menu check marks in
''' step with each other.
''' </summary>
Module modKeys

#Region "Declarations"

    '   General declarations
    Public Const CODE_1 As Short = 1
    ''' <summary>
    ''' Digit codes equal their digit, but CODE_0 is 10, not 0. This keeps the digits a contiguous
    ''' range 1 to 10 for the range checks and the Choose lookup below, and it leaves zero free to
    ''' mean "no key" in ProcessKeyPress.
    ''' </summary>
    Public Const CODE_2 As Short = 2
    Public Const CODE_3 As Short = 3
    Public Const CODE_4 As Short = 4
    Public Const CODE_5 As Short = 5
    Public Const CODE_6 As Short = 6
    Public Const CODE_7 As Short = 7
    Public Const CODE_8 As Short = 8
    Public Const CODE_9 As Short = 9
    Public Const CODE_0 As Short = 10
    Public Const CODE_POINT As Short = 11
    Public Const CODE_ENTER As Short = 12
    Public Const CODE_LEFT As Short = 13
    Public Const CODE_RIGHT As Short = 14
    Public Const CODE_UP As Short = 15
    Public Const CODE_DOWN As Short = 16
    Public Const CODE_F1 As Short = 17
    Public Const CODE_F2 As Short = 18
    Public Const CODE_F3 As Short = 19
    ''' <summary>
    ''' Function codes start at 100 so they never fall inside the CODE_1 To CODE_0 digit range
    ''' tests.
    ''' </summary>
    Public Const CODE_ATT As Short = 100
    Public Const CODE_CLEAR As Short = 101
    Public Const CODE_DATA As Short = 102
    Public Const CODE_FAV As Short = 103
    Public Const CODE_FUNC As Short = 104
    Public Const CODE_GPS As Short = 105
    Public Const CODE_HOLD As Short = 106
    Public Const CODE_LIGHT As Short = 107
    Public Const CODE_LIMIT As Short = 108
    Public Const CODE_LOCKOUT As Short = 109
    Public Const CODE_MANUAL As Short = 110
    Public Const CODE_MENU As Short = 111
    Public Const CODE_MODE As Short = 112
    Public Const CODE_PRIORITY As Short = 113
    Public Const CODE_PROGRAM As Short = 114
    Public Const CODE_PUSH As Short = 115
    Public Const CODE_RESUME As Short = 116
    Public Const CODE_SCAN As Short = 117
    Public Const CODE_SEARCH As Short = 118
    Public Const CODE_SELECT As Short = 119
    Public Const CODE_SERVICE As Short = 120
    Public Const CODE_SOFTLO As Short = 121
    Public Const CODE_SQUELCH As Short = 122
    Public Const CODE_TRUNK As Short = 123
    Public Const CODE_TUNE As Short = 124
    Public Const CODE_VOLUME As Short = 125
    Public Const CODE_WX As Short = 126
    ''' <summary>
    ''' For these two commands, the second value taken from the queue is a level rather than a press
    ''' type. ExecuteUserCmds sends it as the number after "VOL," or "SQL,".
    ''' </summary>
    Public Const CMD_VOLUME As Short = 201
    Public Const CMD_SQUELCH As Short = 203
    ''' <summary>
    ''' Handled locally by ClearList in ExecuteUserCmds and never sent to the radio.
    ''' </summary>
    Public Const CODE_DELETE As Short = 250
    ''' <summary>
    ''' Press types are the second value stored with each queued code. CODE_LONG adds the hold
    ''' suffix in the Uniden branches; any other value counts as a normal press.
    ''' </summary>
    Public Const CODE_PRESS As Short = 1
    Public Const CODE_LONG As Short = 2
    ''' <summary>
    ''' Bit flags tested against the Shift argument with And, so they can be combined: Shift plus
    ''' Ctrl is 3.
    ''' </summary>
    Public Const CODE_SHIFT As Short = 1
    Public Const CODE_CTRL As Short = 2
    Public Const CODE_ALT As Short = 4
    ''' <summary>
    ''' Passed to frmError.Display so reported errors name this module.
    ''' </summary>
    Private Const strModule As String = "modKeys"

#End Region

#Region "Event Handlers"

    '   The user commands queued in the interface forms are sent
    '    to the receiver here.
    Public Sub ExecuteUserCmds()
        ' Static, so the flag persists across calls. A call that arrives while another is still
        ' running returns at once without reading the queue.
        Static blnBusy As Boolean = False
        Dim intKeyCode As Integer
        Dim intShift As Integer
        Dim intKeyCode2 As Integer
        Dim strKeyActions As String = ""
        Dim strHold As String = ""
        Dim strResponse As String = ""
        Dim blnTrackRestart As Boolean
        ' The user's comm-debug setting is captured before it is switched off, so the Finally
        ' block can restore it.
        Dim blnComDebugUser As Boolean = blnComDebug
        Dim ex As Exception

        '   Do not reenter this procedure if it is already running
        If blnBusy Then Exit Sub
        Try

            ' Reset on each call, so only commands drained in this call decide whether ResetID
            ' runs at the end.
            blnTrackRestart = False
            blnBusy = True

            '   Disable communication debug buffer
            blnComDebug = False

            '   Go through the user command queue
            ' 2.0.3
            While GetCmdCode(intKeyCode, intShift)
                '   Check for major action commands
                Select Case intKeyCode
                    ' Soft lockout and delete are handled here for every radio class. Neither code
                    ' has a case in the class-specific mappings below, so neither is ever sent as
                    ' a key.
                    Case CODE_SOFTLO
                        blnTrackRestart = True
                        SoftLockout(intActiveSystem, udtActiveChannel.intID, "User Lockout", -1)
                    Case CODE_DELETE
                        ClearList()
                End Select

                '   Convert keycodes for non-compatible scanners
                If intRadioClass = GRE Then
                    ' Reset on each pass, so a code with no GRE mapping leaves zero and nothing is
                    ' sent. The GRE branch ignores intShift, so a long press is sent the same as a
                    ' short one.
                    intKeyCode2 = 0
                    Select Case intKeyCode
                        Case CODE_1 To CODE_0
                            ' Choose returns the argument at position intKeyCode, so the
                            ' contiguous digit codes index the list directly. CODE_3 (3) gives 21,
                            ' and CODE_0 (10) gives the last entry, 30.
                            intKeyCode2 = CInt(Choose(intKeyCode, 33, 27, 21, 34, 28, 22, 35, 29, 23, 30))

                        Case CODE_POINT
                            intKeyCode2 = 24
                        Case CODE_LEFT
                            intKeyCode2 = 14
                        Case CODE_RIGHT
                            intKeyCode2 = 2
                        Case CODE_ENTER
                            intKeyCode2 = 18
                        Case CODE_UP
                            intKeyCode2 = 7
                            ' Up, down, manual, program, scan, search, tune and weather change the
                            ' radio's state, so they request a tracking reset after the queue is
                            ' drained.
                            blnTrackRestart = True
                        Case CODE_DOWN
                            intKeyCode2 = 9
                            blnTrackRestart = True
                        Case CODE_F1
                            intKeyCode2 = 31
                        Case CODE_F2
                            intKeyCode2 = 25
                        Case CODE_F3
                            intKeyCode2 = 19
                        Case CODE_ATT
                            intKeyCode2 = 26
                        Case CODE_CLEAR
                            intKeyCode2 = 36
                        Case CODE_FAV
                            intKeyCode2 = 4
                        Case CODE_FUNC
                            intKeyCode2 = 1
                        Case CODE_HOLD
                            intKeyCode2 = 6
                        Case CODE_LIGHT
                            intKeyCode2 = 32
                        Case CODE_LOCKOUT
                            intKeyCode2 = 5
                        Case CODE_MANUAL
                            intKeyCode2 = 3
                            blnTrackRestart = True
                        Case CODE_PRIORITY
                            intKeyCode2 = 11
                        Case CODE_PROGRAM
                            intKeyCode2 = 12
                            blnTrackRestart = True
                        Case CODE_SCAN
                            intKeyCode2 = 15
                            blnTrackRestart = True
                        Case CODE_SEARCH
                            intKeyCode2 = 10
                            blnTrackRestart = True
                        Case CODE_SELECT
                            intKeyCode2 = 8
                        Case CODE_TUNE
                            intKeyCode2 = 16
                            blnTrackRestart = True
                        Case CODE_WX
                            intKeyCode2 = 17
                            blnTrackRestart = True
                    End Select
                    ' 2.0.3
                    If intKeyCode2 > 0 Then GRESendKey(intKeyCode2)

                ElseIf intRadioClass = UNIDEN_III Then
                    ' Cleared on each pass. Otherwise a code with no mapping for this radio type
                    ' would resend the previous command's keys.
                    strKeyActions = Nothing
                    ' A long press appends "H" to the key string. For example, CODE_5 with
                    ' CODE_LONG becomes "KEY02 5H", and with CODE_PRESS it becomes "KEY02 5".
                    If intShift = CODE_LONG Then
                        strHold = "H"
                    Else
                        strHold = ""
                    End If
                    Select Case intKeyCode
                        Case CODE_0
                            ' Handled separately because CODE_0 is 10. The digit case below would
                            ' otherwise build "02 10".
                            strKeyActions = "02 0"
                        Case CODE_1, CODE_2, CODE_3, CODE_4, CODE_5, CODE_6, CODE_7, CODE_8, CODE_9
                            strKeyActions = "02 " & intKeyCode
                        Case CODE_POINT
                            strKeyActions = "03"
                        Case CODE_ENTER
                            strKeyActions = "04"
                        Case CODE_HOLD
                            strKeyActions = "07"
                        Case CODE_LOCKOUT
                            strKeyActions = "06"
                        Case CODE_PRIORITY
                            strKeyActions = "05"
                        Case CODE_TRUNK
                            strKeyActions = "13"
                        Case CODE_SEARCH
                            strKeyActions = "09"
                            blnTrackRestart = True
                        Case CODE_DOWN
                            ' From here on, the same action code can map to different key strings,
                            ' or to none, depending on intRadioType. An empty result is skipped by
                            ' the check before sending, so unsupported keys are silently dropped.
                            If intRadioType = BC296D Then
                                strKeyActions = "16"
                            ElseIf intRadioType <> BC250D Then
                                strKeyActions = "08"
                            End If
                        Case CODE_LIGHT
                            ' The backlight is switched by ToggleBacklightIII instead of a key
                            ' string, so strKeyActions stays empty and no KEY command follows.
                            ToggleBacklightIII()
                        Case CODE_LIMIT
                            If intRadioType = BC250D Or _
                                    intRadioType = BC785D Or _
                                    intRadioType = BC898T _
                                Then
                                strKeyActions = "08"
                            End If
                        Case CODE_SCAN
                            If intRadioType = BC780XLT Then
                                strKeyActions = "00"
                            ElseIf intRadioType <> BCT8 Then
                                strKeyActions = "01"
                            End If
                            ' Set even for BCT8, where no key string is produced.
                            blnTrackRestart = True
                        Case CODE_MANUAL
                            If intRadioType = BC250D Then
                                strKeyActions = "07"
                            ElseIf intRadioType = BC780XLT Then
                                strKeyActions = "01"
                            ElseIf intRadioType = BC898T Then
                                strKeyActions = "00"
                            End If
                        Case CODE_MENU
                            If intRadioType <> BCT8 And intRadioType <> BC898T Then
                                strKeyActions = "11"
                                blnTrackRestart = True
                            End If
                        Case CODE_RESUME
                            If intRadioType <> BC780XLT And intRadioType <> BC898T Then
                                strKeyActions = "00"
                                blnTrackRestart = True
                            End If
                        Case CODE_SELECT
                            If intRadioType = BC780XLT Then
                                strKeyActions = "12"
                            ElseIf intRadioType <> BCT8 And intRadioType <> BC898T Then
                                strKeyActions = "04"
                            End If
                        Case CODE_SERVICE
                            If intRadioType = BC780XLT Then
                                strKeyActions = "09H"
                            ElseIf intRadioType <> BC898T Then
                                strKeyActions = "10"
                            End If
                        Case CODE_UP
                            If intRadioType = BC296D Then
                                strKeyActions = "15"
                            ElseIf intRadioType <> BC250D Then
                                strKeyActions = "07"
                            End If
                        Case CODE_WX
                            If intRadioType = BC780XLT Or intRadioType = BC898T Then
                                strKeyActions = "10"
                                blnTrackRestart = True
                            ElseIf intRadioType = BC250D Then
                                ' BC250D gets two commands. "KEY10" is sent first without the hold
                                ' suffix, then "KEY02 1" plus any suffix is sent by the common
                                ' send below.
                                BCSendIII("KEY10", strResponse)
                                strKeyActions = "02 1"
                            End If
                    End Select

                    ' The hold suffix goes after the whole action string. For example, CODE_LIMIT
                    ' on BC250D with a long press sends "KEY08H".
                    If Not String.IsNullOrEmpty(strKeyActions) Then
                        BCSendIII("KEY" & strKeyActions & strHold, strResponse)
                    End If

                ElseIf intRadioClass = UNIDEN_IV Then
                    strKeyActions = Nothing
                    If intShift = CODE_LONG Then
                        ' A UNIDEN_IV key command takes a third field: ",L" for a long press and
                        ' ",P" for anything else.
                        strHold = ",L"
                    Else
                        strHold = ",P"
                    End If
                    Select Case intKeyCode
                        Case CODE_0
                            strKeyActions = "0"
                        Case CODE_1 To CODE_9
                            ' For example, CODE_7 with CODE_PRESS becomes "KEY,7,P". CODE_0 is
                            ' matched first because its value, 10, would otherwise give "10".
                            strKeyActions = CStr(intKeyCode)
                        Case CODE_POINT
                            strKeyActions = "."
                        Case CODE_PRIORITY
                            strKeyActions = "P"
                        Case CODE_WX
                            blnTrackRestart = True
                            Select Case intRadioType
                                Case BCT15X
                                    ' On BCT15X, weather is reached by sending the F and G presses
                                    ' directly. strKeyActions stays empty, so the common send
                                    ' below is skipped.
                                    BCSendIV("KEY,F,P", strResponse)
                                    BCSendIV("KEY,G,P", strResponse)

                                Case Else
                                    strKeyActions = "W"
                            End Select
                        Case CODE_GPS
                            strKeyActions = "G"
                        Case CODE_MENU
                            strKeyActions = "M"
                            blnTrackRestart = True
                        Case CODE_FUNC
                            strKeyActions = "F"
                        Case CODE_HOLD
                            strKeyActions = "H"
                        Case CODE_SCAN
                            strKeyActions = "S"
                            blnTrackRestart = True
                        Case CODE_ENTER
                            strKeyActions = "E"
                        Case CODE_LOCKOUT
                            strKeyActions = "L"
                        Case CODE_SQUELCH
                            strKeyActions = "Q"
                        Case CODE_VOLUME
                            strKeyActions = "V"
                        Case CODE_LEFT
                            strKeyActions = "<"
                        Case CODE_RIGHT
                            strKeyActions = ">"
                        Case CODE_LIGHT
                            Select Case intRadioType
                                Case BR330T, _
                                        BC346XT, _
                                        BCD396T, _
                                        BCD396XT
                                    ' For these radio types the light key forces ",P", so a long
                                    ' press is sent as a normal press.
                                    strKeyActions = "P"
                                    strHold = ",P"
                                Case BCT15X, _
                                        BCD996T, _
                                        BCD996XT
                                    strKeyActions = "V"
                                    strHold = ",P"
                                Case BCT15
                                    ' BCT15 gets three direct presses, F, V, then F again. Radio
                                    ' types not listed here get nothing for CODE_LIGHT.
                                    BCSendIV("KEY,F,P", strResponse)
                                    BCSendIV("KEY,V,P", strResponse)
                                    BCSendIV("KEY,F,P", strResponse)
                            End Select

                        Case CMD_VOLUME
                            ' intShift carries the level here. A queued (CMD_VOLUME, 5) sends
                            ' "VOL,5". Only the UNIDEN_IV branch handles these two codes; the
                            ' other classes ignore them.
                            BCSendIV("VOL," & intShift, strResponse)

                        Case CMD_SQUELCH
                            BCSendIV("SQL," & intShift, strResponse)

                    End Select

                    If Not String.IsNullOrEmpty(strKeyActions) Then
                        BCSendIV("KEY," & strKeyActions & strHold, strResponse)
                    End If

                End If

            End While

            '   Reset read event, and active ID if required
            If blnTrackRestart Then
                ' Runs once after the whole queue is drained, even if several commands set the
                ' flag.
                Call ResetID(0)
            End If
            ' Leaving inside the Try block still runs Finally, so both flags are restored on the
            ' normal path as well.
            Exit Sub

        Catch ex
            ' An exception from any command ends this call after the error is shown. Finally still
            ' clears blnBusy, so later calls are not locked out.
            frmError.Display(strAppTitle, _
                    "Application Error!", _
                    ex, _
                    strModule, _
                    Nothing, _
                    Nothing _
                )
        Finally
            '   Restore the user's comm debug setting
            blnComDebug = blnComDebugUser

            '   Allow re-entry on next call
            blnBusy = False
        End Try

    End Sub

    Public Sub ProcessKeyPress(ByRef objForm As Form, _
                               ByRef KeyCode As Integer, _
                               ByRef Shift As Integer _
                           )
        ' KeyCode holds a Keys value and Shift a modifier mask tested against CODE_SHIFT. Neither
        ' argument is changed here, although both are ByRef. Keys that map to an action code are
        ' only queued; they reach the radio when ExecuteUserCmds drains the queue.
        Dim intCodeTemp As Integer
        Dim intShiftTemp As Integer

        '   Add key press to debug message
        With frmDebug
            ' Every key, mapped or not, is logged with its raw code and modifier mask.
            .MsgWrite("KeyCode: " & KeyCode & _
                         "  Shift: " & Shift, _
                     "")
        End With

        '   Convert KeyCode to channel action codes
        intCodeTemp = 0
        ' intCodeTemp left at zero means nothing is queued at the end.
        Select Case KeyCode
            Case Keys.D1, Keys.NumPad1
                intCodeTemp = CODE_1
            Case Keys.D2, Keys.NumPad2
                intCodeTemp = CODE_2
            Case Keys.D3, Keys.NumPad3
                intCodeTemp = CODE_3
            Case Keys.D4, Keys.NumPad4
                intCodeTemp = CODE_4
            Case Keys.D5, Keys.NumPad5
                intCodeTemp = CODE_5
            Case Keys.D6, Keys.NumPad6
                intCodeTemp = CODE_6
            Case Keys.D7, Keys.NumPad7
                intCodeTemp = CODE_7
            Case Keys.D8, Keys.NumPad8
                intCodeTemp = CODE_8
            Case Keys.D9, Keys.NumPad9
                intCodeTemp = CODE_9
            Case Keys.D0, Keys.NumPad0
                intCodeTemp = CODE_0
            Case Keys.OemPeriod, Keys.Decimal
                intCodeTemp = CODE_POINT
            Case Keys.Enter
                intCodeTemp = CODE_ENTER
            Case Keys.Left
                intCodeTemp = CODE_LEFT
            Case Keys.Up
                intCodeTemp = CODE_UP
            Case Keys.Right
                intCodeTemp = CODE_RIGHT
            Case Keys.Down
                intCodeTemp = CODE_DOWN

            Case Keys.B
                intCodeTemp = CODE_LIGHT
            Case Keys.F
                intCodeTemp = CODE_FUNC
            Case Keys.G
                intCodeTemp = CODE_GPS
            Case Keys.H
                intCodeTemp = CODE_HOLD
            Case Keys.L
                ' With no active system (index below zero), L queues nothing. Otherwise the
                ' system's blnScannerLockout chooses between the radio's own lockout key and the
                ' program's soft lockout.
                If intActiveSystem >= 0 Then
                    If udtSystems(intActiveSystem).blnScannerLockout Then _
                            intCodeTemp = CODE_LOCKOUT _
                        Else _
                            intCodeTemp = CODE_SOFTLO
                End If
            Case Keys.M
                intCodeTemp = CODE_MENU
            Case Keys.P
                intCodeTemp = CODE_PRIORITY
            Case Keys.Q
                intCodeTemp = CODE_SQUELCH
            Case Keys.R
                ' R queues the same hold code as H.
                intCodeTemp = CODE_HOLD
            Case Keys.S
                ' S alone scans, and Shift+S searches. These are the only letters whose result
                ' depends on Shift.
                If (Shift And CODE_SHIFT) = 0 Then
                    intCodeTemp = CODE_SCAN
                Else
                    intCodeTemp = CODE_SEARCH
                End If
            Case Keys.T
                intCodeTemp = CODE_TUNE
            Case Keys.V
                intCodeTemp = CODE_VOLUME
            Case Keys.W
                intCodeTemp = CODE_WX
            Case Keys.Delete
                intCodeTemp = CODE_DELETE


            ' Escape queues the same function code as F.
            Case Keys.Escape
                intCodeTemp = CODE_FUNC

            ' Keys handled here act immediately and leave intCodeTemp at zero, so they queue
            ' nothing. Keys matched by neither list do nothing beyond the debug message.
            Case Else
                '   Process other keys
                '   ----------------------------------------------------
                Select Case KeyCode

                    Case Keys.I, Keys.F3
                        '   Edit active channel
                        If Not blnTracking Or intActiveSystem < 0 Then Exit Sub
                        ' Edits the active system with the active channel's ID and squelch code.
                        ' The guard above returns early when tracking is off or no system is
                        ' active.
                        SetSystemEdit(intActiveSystem, udtActiveChannel.intID, udtActiveChannel.intSquelchCode)

                    Case Keys.F2
                        '   Toggle pause
                        ToggleTrack()

                    Case Keys.F4
                        '   Toggle view/hide ID list
                        DisplayIDList(Not blnDisplayList)

                    Case Keys.F5
                        '   Start record mode
                        SetRecordMode(True)

                    Case Keys.F6
                        '   Stop record mode
                        SetRecordMode(False)

                    Case Keys.F7
                        '   Start logging IDs
                        SetLoggingMode(True)

                    Case Keys.F8
                        '   Stop logging IDs
                        SetLoggingMode(False)

                    Case Keys.F9
                        '   Toggle view spectrum window
                        ToggleSpectrumView()

                    Case Keys.F10
                        '   View ID reference window
                        frmReference.Display()

                    Case Keys.F11
                        '   About dialog
                        frmAbout.Show()

                    Case Keys.F12
                        '   Debug form
                        frmDebug.Display()

                End Select

        End Select

        '   Add key code to the interface control command queue
        '   ------------------------------------------------------
        If intCodeTemp > 0 Then

            '   Add shift key code to command queue first,
            '    followed by operation code itself
            If (intCodeTemp >= CODE_1 And _
                    intCodeTemp <= CODE_0) _
                    AndAlso _
                    (Shift And CODE_SHIFT) _
                    <> 0 _
                    Then

                ' Shift with a digit adds a FUNC press to the queue before the digit itself. For
                ' example, Shift+3 queues (CODE_FUNC, CODE_PRESS) and then (CODE_3, CODE_PRESS).
                intShiftTemp = CODE_PRESS
                AddCmdCode(CODE_FUNC, intShiftTemp)
            End If

            ' Keyboard actions are always queued as CODE_PRESS, so the keyboard never produces the
            ' long-press suffixes.
            intShiftTemp = CODE_PRESS
            AddCmdCode(intCodeTemp, intShiftTemp)

            '   Check for an null control (text box),
            '        and shift focus to it to avoid
            '        a Windows system beep
            Select Case objForm.Name
                ' Matched by the form's Name string, so a form not listed here keeps its focus
                ' unchanged. Focus moves only when a code was actually queued.
                Case "frmIDTracker"
                    CType(objForm, frmIDTracker).txtHold.Focus()
                Case "frmControlG"
                    CType(objForm, frmControlG).txtHold.Focus()

                Case "frmControlIII"
                    CType(objForm, frmControlIII).txtHold.Focus()

                Case "frmControlIV"
                    CType(objForm, frmControlIV).txtHold.Focus()

            End Select
        End If

    End Sub

#End Region

#Region "Procedures"

    '   Displays or hides the spectrum viewing window
    Public Sub ToggleSpectrumView()
        ' The branch depends on blnSpectrumView, which this procedure only reads. The menu check
        ' mark is set to the opposite of the flag's current value.
        If blnSpectrumView Then
            frmSpectrum.Close()
            frmIDTracker.mnuSpectrumView.Checked = False
        Else
            frmSpectrum.Show()
            frmIDTracker.mnuSpectrumView.Checked = True
        End If
    End Sub

    '   Pause/resume tracking
    Public Sub ToggleTrack()

        ' The menu caption serves as the state. "Track" means tracking is paused, so tracking
        ' starts. Any other caption only sets blnTrackStop, which requests a stop rather than
        ' performing one.
        If frmIDTracker.mnuTrack.Text = "Track" Then
            Call Track()
        Else
            blnTrackStop = True
        End If

    End Sub

    '   Display interface settings dialog and restart if required
    Public Sub ToggleSettings(ByVal intTabSelect As Integer)
        Dim intRadioTypeSave As Integer
        Dim colForegroundSave As Color

        '   Stop tracking, if required
        If blnTracking Then
            ' While tracking, a call only requests a stop and does not show the dialog, so the
            ' settings open on a later call once tracking has stopped.
            blnTrackStop = True
        Else

            '   Save setting status
            intRadioTypeSave = intRadioType
            ' Radio type and foreground colour are the two settings that force a restart, so both
            ' are saved before the dialog can change them.
            colForegroundSave = ForegroundColor

            '   Display settings dialog
            frmSettings.DisplayTab = intTabSelect
            ' ShowDialog blocks until the user closes the dialog. The form is then closed and
            ' disposed explicitly, because a modal form is not disposed when it is closed.
            frmSettings.ShowDialog()
            frmSettings.Close()
            frmSettings.Dispose()

            '   Restart to reconfigure if required
            If intRadioType <> intRadioTypeSave Or ForegroundColor <> colForegroundSave Then
                ' Shutdown runs right after the user acknowledges the message. The later calls run
                ' only if Shutdown returns.
                MsgBox("ID Tracker III must restart to reconfigure.", vbOKOnly, strAppTitle)
                Shutdown(True)
            End If

            '   Update form controls and active system data
            SetIndicators()
        End If

        ' Runs on both paths, including the one that only requested a tracking stop.
        frmIDTracker.Refresh()

    End Sub

    '   Toggle display of ID list window
    Public Sub DisplayIDList(ByVal blnEnabled As Boolean)
        ' The flag, window visibility and menu check are all set from the one argument, so they
        ' stay consistent.
        blnDisplayList = blnEnabled
        frmIDs.Visible = blnDisplayList
        frmIDTracker.mnuIDList.Checked = blnDisplayList
    End Sub

    '   Display or hide system control configuration dialog
    Public Sub DisplaySysControls(ByVal blnEnabled As Boolean)
        ' Show and Hide keep the form instance, and the menu check mirrors the flag.
        blnSystemControl = blnEnabled
        If blnEnabled Then
            frmSysControl.Show()
            frmIDTracker.mnuSystemControl.Checked = True
        Else
            frmSysControl.Hide()
            frmIDTracker.mnuSystemControl.Checked = False

        End If
    End Sub

    '   Display or hide scanner control dialog
    Public Sub DisplayControls(ByVal blnEnabled As Boolean)
        ' The flag and menu check are updated for every radio class. A form is shown or hidden
        ' only for GRE, UNIDEN_III and UNIDEN_IV.
        blnShowControls = blnEnabled
        frmIDTracker.mnuControls.Checked = blnShowControls
        If blnShowControls Then
            ' Only the control form that matches the current radio class is shown. Visible is
            ' checked first, so an open form is not shown again.
            If intRadioClass = GRE Then
                If Not frmControlG.Visible Then frmControlG.Show()

            ElseIf intRadioClass = UNIDEN_III Then
                If Not frmControlIII.Visible Then frmControlIII.Show()

            ElseIf intRadioClass = UNIDEN_IV Then
                If Not frmControlIV.Visible Then frmControlIV.Show()
            End If
        Else
            ' Hiding mirrors showing: only the current class's form is hidden, and only if it is
            ' visible.
            If intRadioClass = GRE Then
                If frmControlG.Visible Then frmControlG.Hide()

            ElseIf intRadioClass = UNIDEN_III Then
                If frmControlIII.Visible Then frmControlIII.Hide()

            ElseIf intRadioClass = UNIDEN_IV Then
                If frmControlIV.Visible Then frmControlIV.Hide()
            End If

        End If
    End Sub

#End Region

End Module
