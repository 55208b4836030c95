Imports System.ComponentModel

Friend Class frmIDTracker
    Inherits System.Windows.Forms.Form
#Region "Structures"

    ''' <summary>
    ''' Cache of the last drawn signal bar. intSignal and intPeakSignal are what DrawSignal last
    ''' painted (0..100), and intPeakTime is the GetMSTime value after which the held peak may fall
    ''' to a lower reading.
    ''' </summary>
    Private Structure SIGNAL
        Dim intSignal As Integer
        Dim intPeakTime As Integer
        Dim intPeakSignal As Integer
    End Structure

    ''' <summary>
    ''' One record per indicator: the quick key it stands for, its SYSIND_* mode bits, whether it is
    ''' shown, and the position of its PictureBox in Me.Controls as recorded by AddSysIndicator.
    ''' </summary>
    Private Structure SYS_INDICATOR
        Dim intKey As Integer
        Dim intMode As Integer
        Dim blnVisible As Boolean
        Dim intCtrlIndex As Integer
    End Structure

#End Region
#Region "Local Variables"

    ''' <summary>
    ''' Form height with no indicator rows showing, captured from udtFormProps right after
    ''' SetFormProps in Load; SetIndicatorRows adds row heights to this base.
    ''' </summary>
    Private intBaseHeight As Integer
    Private intSysIndHeight As Integer
    ''' <summary>
    ''' Indicator height in pixels; Load steps rows 9 pixels apart (7 plus a 2-pixel gap) and
    ''' SetIndicatorRows sizes rows the same way.
    ''' </summary>
    Private Const SYSIND_HEIGHT As Integer = 7
    ''' <summary>
    ''' Top pixel of the first indicator row inside the client area.
    ''' </summary>
    Private Const SYSIND_OFFSET As Integer = 94

    Private udtFormProps As FORM_PROPS
    Private udtSignal As SIGNAL
    ''' <summary>
    ''' 100 entries, indexes 0..99, matching the 100 PictureBoxes made in the constructor.
    ''' </summary>
    Private udtSysIndicators(99) As SYS_INDICATOR

    ''' <summary>
    ''' Set only after Load has made the form visible, so the Resize handler ignores the resize
    ''' events raised while the window is still being built.
    ''' </summary>
    Private blnLoaded As Boolean = False
    Private lngTuningBase As Integer
    Private sngTuningScale As Single
#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent because each new PictureBox is given cmsSystem, and
        ' because the recorded control index is Me.Controls.Count, which must already include the
        ' designer controls.
        CreateSysIndicators()
    End Sub

#Region "IDTracker Subs"

    ''' <summary>
    ''' Builds the window caption in one of three ways: the plain application caption for TB_STD;
    ''' the configured fields joined with " - " while an ID is active; or, when idle, either the
    ''' held last ID caption or the frequency label. The form text is written only when the caption
    ''' is non-empty and differs from the current text.
    ''' </summary>
    Public Sub SetTitleBar()

        Dim strField As String = ""
        Dim strCaption As String = ""
        Dim strDesc As String = ""
        Dim blnOnHold As Boolean = False
        Dim intIndex As Integer

        If intTitleBarStyle = TB_STD Then
            strCaption = strAppCaption
        ElseIf blnIDActive And intTitleBarFields > 0 Then
            For intIndex = 0 To intTitleBarFields - 1
                Select Case intTitleBarFormat(intIndex)
                    Case TBF_ID
                        strField = Trim(Me.lblID.Text)
                        If strField.Length > 0 Then
                            If Not String.IsNullOrEmpty(strCaption) Then strCaption = strCaption & " - "
                            strCaption = strCaption & strField
                        End If
                    Case TBF_FREQ
                        If Me.lblFrequency.Text.Length > 0 Then
                            If Not String.IsNullOrEmpty(strCaption) Then strCaption = strCaption & " - "
                            strCaption = strCaption & Me.lblFrequency.Text
                        End If
                    Case TBF_DESCRIPTION
                        strDesc = GetDescription()
                        If strDesc.Length > 0 Then
                            If Not String.IsNullOrEmpty(strCaption) Then strCaption = strCaption & " - "
                            strCaption = strCaption & strDesc
                        End If
                    Case TBF_SYSTEM
                        If intActiveSystem >= 0 Then
                            If Not String.IsNullOrEmpty(strCaption) Then strCaption = strCaption & " - "
                            strCaption = strCaption & udtSystems(intActiveSystem).strSystemName
                        End If
                    Case TBF_TIME
                        If udtActiveChannel.dtmTime <> Date.MinValue Then
                            If Not String.IsNullOrEmpty(strCaption) Then strCaption = strCaption & " - "
                            strCaption = strCaption & Format(udtActiveChannel.dtmTime, "hh:mm:ss")
                        End If
                End Select
            Next
            ' Keeps the last non-empty active caption so that it can stay on screen after the
            ' transmission ends.
            If Not String.IsNullOrEmpty(strCaption) Then strTitleBarHold = strCaption
        Else
            ' Hold rule: intIDHoldTime > 0 holds while TimerCheck(intHoldTimer) returns False, a
            ' negative value holds with no limit, and 0 does not hold at all.
            If blnTitleBarHold Then
                If intIDHoldTime > 0 Then
                    'Check hold timer
                    If Not TimerCheck(intHoldTimer) Then blnOnHold = True
                ElseIf intIDHoldTime < 0 Then
                    'Display holds indefinitely
                    blnOnHold = True
                End If
            End If
            ' With nothing held, the idle caption falls back to the trimmed frequency label.
            If blnOnHold And Not String.IsNullOrEmpty(strTitleBarHold) Then
                strCaption = strTitleBarHold
            Else
                strCaption = Trim(Me.lblFrequency.Text)
            End If
        End If

        ' An empty caption never replaces the current text, and an unchanged caption is not
        ' reassigned.
        If Not String.IsNullOrEmpty(strCaption) Then
            If StrComp(Me.Text, strCaption) <> 0 Then
                Me.Text = strCaption
            End If
        End If

    End Sub

    ''' <summary>
    ''' Grows the form to fit intRows rows of indicators, or returns it to its base height for 0,
    ''' and then rescales it through ScaleForm.
    ''' </summary>
    Public Sub SetIndicatorRows(ByVal intRows As Integer)

        Dim intHeight As Integer
        Dim picTemp As PictureBox

        If intRows = 0 Then
            udtFormProps.intHeight = intBaseHeight
        Else
            picTemp = Me.Controls.Item(udtSysIndicators(0).intCtrlIndex)
            ' Each row adds the indicator height plus a 2-pixel gap, and 4 pixels are added once
            ' as a margin. With 3 rows: base + 3 * (7 + 2) + 4 = base + 31.
            intHeight = intBaseHeight + (intRows * (intSysIndHeight + 2)) + 4
            udtFormProps.intHeight = intHeight
        End If

        ScaleForm(Me, udtFormProps, SCALE_WIDTH)

    End Sub

    ''' <summary>
    ''' Creates all 100 indicators hidden and in SYSIND_OFF mode, and gives each one a quick key
    ''' laid out like a keypad row with 0 last.
    ''' </summary>
    Private Sub CreateSysIndicators()

        Dim intIndex As Integer

        For intIndex = 0 To 99
            With udtSysIndicators(intIndex)
                .intMode = SYSIND_OFF
                .intCtrlIndex = AddSysIndicator(intIndex)
                .blnVisible = False
                ' Within each row of ten, slots 0..8 get keys row*10+1..row*10+9 and slot 9 gets
                ' row*10. So index 0 is key 1, index 8 is key 9, index 9 is key 0, index 10 is key
                ' 11 and index 19 is key 10. KeyToIndex inverts this mapping.
                If intIndex Mod 10 < 9 Then
                    .intKey = intIndex + 1
                Else
                    .intKey = intIndex - 9
                End If
            End With
        Next intIndex

    End Sub

    ''' <summary>
    ''' Adds one hidden PictureBox and returns its position in Me.Controls, taken as Count before
    ''' the Add because Add appends at the end. The stored position stays correct only while no
    ''' earlier control is removed from the collection.
    ''' </summary>
    Private Function AddSysIndicator(ByVal intIndex As Integer) As Integer

        'Create a new indicator control

        Dim picInd As PictureBox
        Dim intCtrlIndex As Integer

        picInd = New PictureBox
        intCtrlIndex = Me.Controls.Count
        With picInd
            ' The two-digit suffix is the array index (for example picSysInd07), and
            ' SysIndicatorSelect and cmsSystem_Opening read it back with Right(Name, 2), so the
            ' format must stay "00".
            .Name = "picSysInd" & Format(intIndex, "00")
            .Top = 0
            .Left = 0
            .Visible = False
            .ContextMenuStrip = cmsSystem
        End With
        Me.Controls.Add(picInd)

        'Create the event handlers for the new control
        AddHandler picInd.DoubleClick, AddressOf SysIndicatorSelect

        ' Double-clicking an indicator is routed to SysIndicatorSelect, and right-clicking opens
        ' cmsSystem.
        AddSysIndicator = intCtrlIndex

    End Function

    ''' <summary>
    ''' Sends the quick key of a double-clicked indicator to the radio, using the key sequence of
    ''' the active radio class. It does nothing when the key has no system mapped to it or the first
    ''' mapped system index is outside 0..intSystems-1.
    ''' </summary>
    Private Sub SysIndicatorSelect(ByVal sender As Object, ByVal e As EventArgs)

        Dim blnOverflow As Boolean
        Dim intQuickKey As Integer
        Dim intRecordIndex As Integer
        Dim intKey As Integer
        Dim intCode As Integer
        Dim picInd As PictureBox
        Dim strResponse As String = ""
        Dim intIndex As Integer
        Dim intItem As Integer
        Dim strNumber As String

        'Send code to radio if indicator is clicked
        picInd = CType(sender, PictureBox)
        ' The name suffix gives the udtSysIndicators index, and that entry gives the quick key,
        ' which in turn indexes udtKeyMap.
        intRecordIndex = CInt(Microsoft.VisualBasic.Right(picInd.Name, 2))
        intQuickKey = udtSysIndicators(intRecordIndex).intKey
        If udtKeyMap(intQuickKey).intSystems = 0 Then Exit Sub
        intKey = udtKeyMap(intQuickKey).udtSystems(0).intSystem

        ' intKey here is the first mapped system index and is used only as a guard; the UNIDEN_IV
        ' branch later reuses the variable for its own search.
        If intKey < 0 Or intKey >= intSystems Then Exit Sub

        If intRadioClass = GRE Then
            ' For this class, keys 10 and up are sent as CODE_FUNC followed by the code for
            ' the last digit. A key digit of 0 becomes code 10. For example, key 13 sends CODE_FUNC
            ' then 3, and key 10 sends CODE_FUNC then 10.
            If intQuickKey < 10 Then
                blnOverflow = False
            Else
                blnOverflow = True
                intQuickKey = intQuickKey - 10
            End If
            Select Case intQuickKey
                Case 1
                    intCode = CODE_1
                Case 2
                    intCode = CODE_2
                Case 3
                    intCode = CODE_3
                Case 4
                    intCode = CODE_4
                Case 5
                    intCode = CODE_5
                Case 6
                    intCode = CODE_6
                Case 7
                    intCode = CODE_7
                Case 8
                    intCode = CODE_8
                Case 9
                    intCode = CODE_9
                Case 0
                    intCode = CODE_0
            End Select
            ' CODE_FUNC is queued before the digit code because AddCmdCode queues codes in call
            ' order.
            If blnOverflow Then AddCmdCode(CODE_FUNC, CODE_PRESS)
            AddCmdCode(intCode, CODE_PRESS)
        ElseIf intRadioClass = UNIDEN_III Then
            ' Key 0 maps to CODE_0, and keys 1 and up are passed through as the code value
            ' unchanged.
            If intQuickKey = 0 Then
                intCode = CODE_0
            Else
                intCode = intQuickKey
            End If
            AddCmdCode(intCode, CODE_PRESS)
        ElseIf intRadioClass = UNIDEN_IV Then
            'Send key codes
            'If user defined, return key that corresponds to the first system
            intKey = -1
            ' Looks for the first system that has a site using this quick key; if none matches,
            ' nothing is sent.
            For intIndex = 0 To intSystems - 1
                With udtSystems(intIndex)
                    For intItem = 0 To .intSites - 1
                        If .udtSites(intItem).intQuickKey = intQuickKey Then
                            intKey = intIndex
                            Exit For
                        End If
                    Next intItem
                End With
                If intKey >= 0 Then Exit For
            Next intIndex


            If intKey < 0 Then Exit Sub

            ' Keys below 10 are sent as one KEY command. Two-digit keys are sent as ".", then the
            ' tens digit, then the units digit, and each step is sent only if the previous
            ' BCSendIV returned True. For example, key 23 sends "KEY,.,P", then "KEY,2,P", then
            ' "KEY,3,P".
            If intQuickKey < 10 Then
                'Single digit
                BCSendIV("KEY," & CStr(intQuickKey) & ",P", strResponse)
            Else
                strNumber = CStr(intQuickKey)
                If BCSendIV("KEY,.,P", strResponse) Then
                    If BCSendIV("KEY," & Microsoft.VisualBasic.Left(strNumber, 1) & ",P", strResponse) Then
                        BCSendIV("KEY," & Microsoft.VisualBasic.Right(strNumber, 1) & ",P", strResponse)
                    End If
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Hidden key shortcuts: character &amp;H5 (Ctrl+E) shows a test error through frmError, and
    ''' &amp;H9 (Tab or Ctrl+I) shows frmRRImportII.
    ''' </summary>
    Private Sub frmIDTracker_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress

        Dim intAsc As Integer = Asc(e.KeyChar)

        If intAsc = &H5 Then
            frmError.Display(strAppTitle, "Error message test.", Err, Me.Name, "frmIDTracker_KeyPress", Nothing)
        ElseIf intAsc = &H9 Then
            frmRRImportII.Display()
        End If

    End Sub

#End Region

#Region "IDTracker Events"

    ''' <summary>
    ''' Startup sequence. strProcess is set before each stage so that the Catch block can report
    ''' which stage failed before End stops the application. The stages must keep their order: paths
    ''' before FormsInitialize and LoadSettings, SetFormProps before intBaseHeight is captured, the
    ''' form shown before blnLoaded is set, and timers allocated before tracking can start.
    ''' </summary>
    Private Sub frmIDTracker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intParams As Integer
        Dim strParams() As String
        Dim blnError As Boolean
        Dim blnCommandIni As Boolean = False
        Dim strProcess As String = ""

        Dim ctrlChild As Control
        Dim ctrlTemp As PictureBox
        Dim strModel As String
        Dim intIndex As Integer
        Dim intCX As Integer
        Dim intIndicator As Integer
        Dim intCYAdd As Integer
        Dim intCXAdd As Integer

        Dim strParam As String = ""
        Dim strDelimiter As String = " "
        Dim blnVerbose As Boolean = False
        Dim blnURL As Boolean = False

        Dim intRow As Integer
        Dim aVer As Version
        Dim rect As Rectangle

        Try

            strProcess = "Application Startup"

            'Initialize Timers
            InitTimers()
            intAppStartTime = GetMSTime()

            'Set Date Formats
            SetFormats()

            vbQuote = Chr(34)

            With My.Application.Info
                aVer = .Version
                ' The version shows as Major.Minor.Build, with " Test n" added only when
                ' MinorRevision is non-zero.
                strVersion = aVer.Major.ToString & "." & aVer.Minor.ToString & "." & aVer.Build.ToString
                If aVer.MinorRevision <> 0 Then strVersion = strVersion & " Test " & aVer.MinorRevision.ToString
                aVer = Nothing
                strAppTitle = .ProductName
                strAppCaption = strAppTitle & " - V" & strVersion
            End With

            'Create indicators
            strProcess = "Create Indicators"
            rect = Me.ClientRectangle
            ' Column width is the client width, less 18 pixels for nine 2-pixel gaps, divided by
            ' ten; intCXAdd then centres the grid. For example, a width of 300 gives intCX =
            ' CInt(28.2) = 28 and intCXAdd = CInt((300 - 298) / 2) = 1, so column i starts at 1 +
            ' 30 * i.
            intCX = CInt((rect.Width - 18) / 10)
            rect = Me.ClientRectangle
            intCXAdd = CInt((rect.Width - (18 + intCX * 10)) / 2)
            For intRow = 0 To 9
                For intIndex = 0 To 9
                    intIndicator = intRow * 10 + intIndex
                    ctrlTemp = CType(Me.Controls.Item(udtSysIndicators(intIndicator).intCtrlIndex), PictureBox)
                    With ctrlTemp
                        .Height = SYSIND_HEIGHT
                        .Width = intCX
                        ' Rows start at SYSIND_OFFSET and step 9 pixels: 94, 103, 112 and so on.
                        .Top = SYSIND_OFFSET + (intRow * 9)
                        .Left = intCXAdd + ((intCX + 2) * intIndex)
                    End With
                Next intIndex
            Next intRow

            ' Only /INI=path and /TYPE=model are accepted, with case-insensitive prefixes through
            ' StrIComp. The first unknown parameter or model stops the loop, so intIndex still
            ' points at the bad entry when the usage box names it, and End then ends the program.
            strProcess = "Parse Command Line"
            blnError = False

            strParams = Nothing
            strParam = Command()
            strDelimiter = " "
            blnVerbose = False
            blnURL = False

            intParams = ParseLine(strParam, strParams, strDelimiter, blnVerbose, blnURL)

            For intIndex = 0 To intParams - 1

                If StrIComp(Microsoft.VisualBasic.Left(strParams(intIndex), 5), "/INI=") Then
                    strIniFile = Mid(strParams(intIndex), 6)

                ElseIf StrIComp(Microsoft.VisualBasic.Left(strParams(intIndex), 6), "/TYPE=") Then
                    ' The model text is upper-cased before matching, so "/type=bcd996xt" selects
                    ' BCD996XT.
                    strModel = UCase(Mid(strParams(intIndex), 7))
                    Select Case strModel
                        Case "BCT15"
                            intRadioEmul = BCT15
                        Case "BCT15X"
                            intRadioEmul = BCT15X
                        Case "BR330T"
                            intRadioEmul = BR330T
                        Case "BCD396T"
                            intRadioEmul = BCD396T
                        Case "BCD996T"
                            intRadioEmul = BCD996T
                        Case "BCD996XT"
                            intRadioEmul = BCD996XT
                        Case "BC346XT"
                            intRadioEmul = BC346XT
                        Case "BCD396XT"
                            intRadioEmul = BCD396XT
                        Case Else
                            blnError = True
                    End Select

                Else
                    blnError = True
                End If

                If blnError Then Exit For

            Next intIndex

            If blnError Then
                MsgBox("Invalid command line parameter: " & strParams(intIndex) & vbCrLf & vbCrLf & _
                       "Usage: IDTrack2 {/INI=<inifile>}" & vbCrLf & vbCrLf & _
                       "Where: inifile = Path to INI file for ID Tracker III settings.", _
                       MsgBoxStyle.OkOnly, strAppTitle)
                End
            End If

            ' Paths are fixed before FormsInitialize and LoadSettings, which take the INI file and
            ' use the data folders derived here.
            strProcess = "Set Paths"
            strAppPath = NormalizePath(My.Application.Info.DirectoryPath)
            strAppDataPath = NormalizePath(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)) & "IDTrackerIII\"

            ' With no /INI=, an INI file beside the executable makes the application folder the
            ' data root; otherwise the INI file and data live under the user's roaming
            ' ApplicationData folder in IDTrackerIII\. With /INI=, the INI file's own folder
            ' becomes the data root.
            If String.IsNullOrEmpty(strIniFile) Then
                strIniFile = strAppPath & "IDTrackIII.ini"
                If FileExists(strIniFile) Then
                    blnCommandIni = True
                    strAppDataPath = strAppPath
                    strUserDataPath = strAppPath & "Data\"
                Else
                    strIniFile = strAppDataPath & "IDTrackIII.ini"
                    strUserDataPath = strAppDataPath & "Data\"
                End If
            Else
                ' /INI= makes the INI's folder hold the data, help and import files.
                strAppDataPath = NormalizePath(IO.Path.GetDirectoryName(IO.Path.GetFullPath(strIniFile)))
                strUserDataPath = strAppDataPath & "Data\"
            End If

            ' Audio, image, help and import file paths are all derived from the two roots chosen
            ' above, so changing a root moves every one of them.
            strAudioPath = strUserDataPath & "Audio\"
            strImageFile = strUserDataPath & "PSR500.bin"
            strHelpFile = strAppDataPath & "IDTrackerIII.chm"
            strImportFile = strAppDataPath & "IDImport.csv"

            strProcess = "Initialize Form Settings"
            Call FormsInitialize(strIniFile)

            'Load Settings
            strProcess = "Load Settings"
            LoadSettings()

            ' The data and audio folders are made here if missing, before the help file and the
            ' audio files are written into them later in Load.
            If Not FolderExists(strUserDataPath) Then CreateFolder(strUserDataPath)
            If Not FolderExists(strAudioPath) Then CreateFolder(strAudioPath)

            strProcess = "Set Help File"
            Me.HTMLHelp.HelpNamespace = strHelpFile

            'Set Form Properties
            strProcess = "Initialize Main Display"
            SetFormProps(Me, udtFormProps)
            ' Captured after SetFormProps so that the base height reflects the saved form size;
            ' SetIndicatorRows builds on it.
            intBaseHeight = udtFormProps.intHeight
            intSysIndHeight = SYSIND_HEIGHT

            'Set default text
            Me.Text = strAppCaption
            lblFrequency.Text = ""
            mnuSystem.Text = ""
            lblDescription.Text = ""
            tipIDTracker.SetToolTip(lblDescription, "")
            lblID.Text = ""
            lblTime.Text = ""
            lblHits.Text = ""
            lblInfo.Text = ""

            'Set Colors
            strProcess = "Set Form Colors"
            Me.ForeColor = ForegroundColor
            Me.BackColor = BackgroundColor
            ' Only Label controls take the theme colours here; the indicators and the signal and
            ' record boxes paint their own bitmaps with BackgroundColor.
            For Each ctrlChild In Me.Controls
                If TypeOf ctrlChild Is Label Then
                    ctrlChild.BackColor = BackgroundColor
                    ctrlChild.ForeColor = ForegroundColor
                End If
            Next ctrlChild
            cmdBacklight.BackColor = BackgroundColor
            Call SetColorMask(cmdBacklight)

            SetIndicators()

            'Display the form
            Me.Visible = True
            ' DoEvents lets the newly shown form paint before the slower setup continues.
            ' blnLoaded is set only afterwards, so Resize events raised while showing are skipped.
            DoEvents()
            blnLoaded = True

            'Load previous screen position
            Call FormRestorePosition(Me, True)

            'Set Device Defaults
            strProcess = "Initialization"
            DisplayStatus(msgInitializing)
            ' The timer handles allocated below are shared with the rest of the program;
            ' SetTitleBar, for example, checks intHoldTimer for the title bar hold.
            intPortID = 0

            'Allocate Timers
            intTxTimer = AllocTimer()
            intRxTimer = AllocTimer()
            intTOTimer = AllocTimer()
            intCmdTimer = AllocTimer()
            intHoldTimer = AllocTimer()
            intRespTimer = AllocTimer()
            intDispTimer = AllocTimer()
            intTestTimer = AllocTimer()

            'Initialize Communications
            intCommTimeout = 1000

            intMaxSystemKey = -1

            ' Fills the seven record-mode entries in the same order as the context menu's record
            ' items. Choose is 1-based, hence intRow + 1.
            For intRow = 0 To 6
                With udtRecordModes(intRow)
                    .intMode = CInt(Choose(intRow + 1, _
                                RECORD_NONE, _
                                RECORD_ALL, _
                                RECORD_IDED, _
                                RECORD_UNID, _
                                RECORD_PRI, _
                                RECORD_PRI_ID, _
                                RECORD_PRI_UNID))
                    .strMode = CStr(Choose(intRow + 1, _
                                "None", _
                                "All", _
                                "Identified", _
                                "Unidentified", _
                                "Priority", _
                                "Priority / Identified", _
                                "Priority / Unidentified"))
                End With
            Next

            'Initialize Forms
            strProcess = "Initialize Forms"
            SetAppTitle()
            ' Records the ID grid's default colours from frmIDs so they can be restored after
            ' custom row colours.
            GridDefaultBackground = frmIDs.grdIDs.BackColor
            GridDefaultForeground = frmIDs.grdIDs.ForeColor

            strProcess = "Create Help File"
            Call CreateHelp()

            strProcess = "Create Audio Files"
            Call CreateAudioFiles()

            strProcess = "Initialize WAV Devices"
            Call AudioInitialize()

            strProcess = "Load Squelch Codes"
            LoadSquelchCodes()

            'Initialize tracking variables
            strProcess = "Set Inactive State"
            SetActive(False)

            strProcess = "Initialize Folders"
            ' Unlike the earlier check, this uses CreateFolder's result: a False return for either
            ' folder shuts the application down.
            If Not CreateFolder(strUserDataPath) Then Shutdown(False)
            If Not CreateFolder(strAudioPath) Then Shutdown(False)

            strProcess = "Backup Data Files"
            BackupDataFiles()

            strProcess = "Initialize Save Interval"
            ' The next data save time is set intSaveDataInterval minutes from now; a value of 0 or
            ' less schedules no save.
            If intSaveDataInterval > 0 Then
                dtmSaveDataInterval = DateAdd(DateInterval.Minute, intSaveDataInterval, Now)
            End If

            strProcess = "Audio Start"
            'Set Record Mode
            SetRecordMode(blnGlobalRecordOn)
            SetLoggingMode(blnGlobalLoggingOn)

            strProcess = "Display Other Forms"
            ' Each of these shows or hides its window according to the saved flag.
            DisplayIDList(blnDisplayList)
            DisplayControls(blnShowControls)
            DisplaySysControls(blnSystemControl)

            'Start tracking if automatic option is on
            strProcess = "Start Tracking"
            ' With auto-start, tracking begins once the window is shown. Otherwise the systems are
            ' still loaded so other forms can use them, and the display shows a stopped state.
            If blnAutoStart Then
                AddHandler Shown, AddressOf Track
            Else

                'Initialize Systems for use among forms if we're not auto-tracking
                LoadSystems()
                With Me
                    .SetSignal(0)
                    .SetActive(False)
                    .lblInfo.Text = Format(Now, strTimeFmt) & " - Stopped"
                End With
                DisplayStatus(msgReady)
            End If

            'Set volume level
            Me.SetTuning(100)
            Call SetOnTopMode()
            DoEvents()

        Catch ex As Exception

            ' Any startup failure ends the process after the error dialog, because the form cannot
            ' work half-initialised.
            Call frmError.Display(strAppTitle, "Application Error!" & vbCrLf & _
                                  "Step: " & strProcess, ex, Me.Name, "Form_Load", Nothing)
            End

        End Try

    End Sub

    ''' <summary>
    ''' Saves the window position, then cancels every user close and routes it through
    ''' Shutdown(False), unless blnExiting shows that a shutdown is already under way. For other
    ''' close reasons the incoming Cancel value is kept unchanged.
    ''' </summary>
    Private Sub frmIDTracker_FormClosing(sender As Object, eventArgs As FormClosingEventArgs) Handles Me.FormClosing

        Dim blnCancel As Boolean = eventArgs.Cancel
        Dim cReason As CloseReason = eventArgs.CloseReason

        Call FormSavePosition(Me)

        ' Only CloseReason.UserClosing is cancelled here, so the application's own close path is
        ' left to Shutdown.
        If cReason = CloseReason.UserClosing Then
            blnCancel = True
            If Not blnExiting Then Shutdown(False)

        End If
        eventArgs.Cancel = blnCancel

    End Sub

    ''' <summary>
    ''' Ties the active radio class's control window to this form or frees it, according to
    ''' blnMinimizeControls. It then either handles minimising or rescales the form and repaints the
    ''' signal bar, record light and indicators.
    ''' </summary>
    Public Sub frmIDTracker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Dim ex As Exception

        ' Ignored until Load has finished showing the form, because the layout fields are not set
        ' before then.
        If Not blnLoaded Then Exit Sub

        Try

            ' An owned control window minimises and restores with this form and has no taskbar
            ' button of its own; clearing Owner makes it independent again.
            If blnMinimizeControls Then
                If intRadioClass = GRE Then
                    With frmControlG
                        .Owner = CType(Me, Form)
                        .ShowInTaskbar = False
                        .MinimizeBox = False
                        .MaximizeBox = False
                    End With
                ElseIf intRadioClass = UNIDEN_III Then
                    With frmControlIII
                        .Owner = CType(Me, Form)
                        .ShowInTaskbar = False
                        .MinimizeBox = False
                        .MaximizeBox = False
                    End With
                ElseIf intRadioClass = UNIDEN_IV Then
                    With frmControlIV
                        .Owner = CType(Me, Form)
                        .ShowInTaskbar = False
                        .MinimizeBox = False
                        .MaximizeBox = False
                    End With
                End If
            Else
                If intRadioClass = GRE Then
                    With frmControlG
                        .Owner = Nothing
                        .ShowInTaskbar = True
                        .MinimizeBox = True
                        .MaximizeBox = True
                    End With
                ElseIf intRadioClass = UNIDEN_III Then
                    With frmControlIII
                        .Owner = Nothing
                        .ShowInTaskbar = True
                        .MinimizeBox = True
                        .MaximizeBox = True
                    End With
                ElseIf intRadioClass = UNIDEN_IV Then
                    With frmControlIV
                        .Owner = Nothing
                        .ShowInTaskbar = True
                        .MinimizeBox = True
                        .MaximizeBox = True
                    End With
                End If
            End If

            ' When minimised and not tied to this form, the control window for the current radio
            ' class is shown so that the radio can still be controlled.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Text = lblID.Text & " - " & GetDescription()
                If Not blnMinimizeControls Then
                    If intRadioClass = GRE Then
                        frmControlG.Show()
                    ElseIf intRadioClass = UNIDEN_III Then
                        frmControlIII.Show()
                    ElseIf intRadioClass = UNIDEN_IV Then
                        frmControlIV.Show()
                    End If
                End If
            Else
                Call ScaleForm(Me, udtFormProps, SCALE_WIDTH)
                ' -1 repaints the cached signal level at the new size without changing the
                ' peak-hold state.
                SetSignal(-1)

                ' Record light modes: 1 means recording is on and an ID is active, 2 means
                ' recording is on but idle, and 0 hides the light.
                If blnGlobalRecordOn Then
                    If blnIDActive Then
                        SetRecordIndicator(1)
                    Else
                        SetRecordIndicator(2)
                    End If
                Else
                    SetRecordIndicator(0)
                End If

                'Redraw indicators
                RedrawSysIndicators()

                'Arrange Forms
                ArrangeForms()
            End If

            Call SetAppTitle()

        Catch ex
            frmError.Display(strAppTitle, "Error resizing form.", ex, Me.Name, "Form_Resize", Nothing)
        End Try

    End Sub

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Fills the main labels from udtActiveChannel and the active system. It requires
    ''' intActiveSystem to be a valid udtSystems index, and it must run after the channel has been
    ''' updated, because SetTitleBar reads the labels it sets here.
    ''' </summary>
    Public Sub UpdateDisplay()

        Dim blnHighlight As Boolean
        Dim intSystemType As Integer
        Dim intFreqID As UInteger
        Dim intTrueFreq As Integer
        Dim strDescription As String
        Dim strInfo As String
        Dim strDate As String = ""
        Dim intSquelchCode As Integer
        Dim strSquelch As String

        intSystemType = udtSystems(intActiveSystem).intSystemType
        intFreqID = udtActiveChannel.intID
        intTrueFreq = udtActiveChannel.intTrueID
        strDescription = udtActiveChannel.strDescription
        strDate = Format(udtActiveChannel.dtmTime, strTimeFmt)

        'Get Frequency String
        If intSystemType <= SYS_CUSTOM Then
            ' Systems with a type at or below SYS_CUSTOM show a formatted frequency, with any
            ' squelch code text added to the time line; other types show a formatted ID plus an
            ' ID-type suffix.
            With udtActiveChannel
                strInfo = FormatFrequency(intFreqID, False)
                intSquelchCode = .intSquelchCode
                strSquelch = CodeToSquelch(intSquelchCode)
                If Not String.IsNullOrEmpty(strSquelch) Then
                    strDate = strDate & " - " & CodeToSquelch(intSquelchCode)
                End If
            End With
        Else
            strInfo = FormatID(intSystemType, intFreqID)
            strDate = strDate & IDType(intSystemType, intTrueFreq)
        End If

        lblInfo.Text = strDate

        'Description comes from edit boxes so no formatting is necessary
        If String.IsNullOrEmpty(strDescription) Then strDescription = udtActiveChannel.strDescription

        'Format Unit IDs
        If Not String.IsNullOrEmpty(udtActiveChannel.strUIDs) Then
            ' Unit IDs go on a second line. GetDescription cuts at the first carriage return, so
            ' the title bar and minimised caption leave them out.
            strDescription = strDescription & vbCrLf & _
                "UID:" & FormatUnitIDs(intActiveSystem, udtActiveChannel.strUIDs, True)
        End If
        With Me
            'Update other controls on the main display
            .lblHits.Text = udtActiveChannel.intHits

            'Get unidentified highlight mode for active system
            If (udtActiveChannel.intFlags And FLAG_IDENTIFIED) <> 0 Then
                ' Channels flagged FLAG_IDENTIFIED keep the normal ID colour, and all others use
                ' UnidentifiedColor.
                blnHighlight = True
            Else
                blnHighlight = False
            End If

            'Set description and tooltip if exists
            If udtActiveChannel.intColor = 0 Then
                ' A stored colour of 0 means no custom colour; any other value is treated as a
                ' packed ARGB value.
                .lblDescription.ForeColor = ForegroundColor
            Else
                .lblDescription.ForeColor = Color.FromArgb(udtActiveChannel.intColor)
            End If

            .tipIDTracker.SetToolTip(.lblDescription, udtActiveChannel.strComments)

            'Set ID label
            .lblID.Text = strInfo

            'Set Highlight Mode
            If blnHighlight Then
                .lblID.ForeColor = ForegroundColor
            Else
                .lblID.ForeColor = UnidentifiedColor
            End If

            ' SetActive comes before the description is written, and it repaints the signal bar in
            ' the active colour.
            .SetActive(True)
            .lblDescription.Text = strDescription

            .lblDescription.Refresh()
        End With

        'Set new titlebar caption if flagged
        If intTitleBarStyle = TB_ID Then
            Call SetTitleBar()
        End If

    End Sub

    Public Sub SetAppTitle()

        Me.Text = strAppCaption

    End Sub

    ''' <summary>
    ''' Returns the description label text as plain text: "&amp;&amp;" pairs are collapsed back to
    ''' "&amp;", and everything from the first carriage return on is dropped. For example, "Fire
    ''' &amp;&amp; EMS" followed by a line break and a UID line returns "Fire &amp; EMS".
    ''' </summary>
    Public Function GetDescription() As String

        Dim intAmp As Integer
        Dim strDescription As String

        strDescription = Trim(Me.lblDescription.Text)

        ' InStr is 1-based. For "A&&B" it finds 2, and Left(s, 2) & Mid(s, 4) gives "A&B". The
        ' search then resumes one position past the kept "&", so a following pair is still found.
        intAmp = InStr(1, strDescription, "&&")
        While intAmp > 0 And intAmp <= strDescription.Length
            strDescription = Microsoft.VisualBasic.Left(strDescription, intAmp) & Mid(strDescription, intAmp + 2)
            intAmp += 1
            intAmp = InStr(intAmp, strDescription, "&&")
        End While

        intAmp = InStr(1, strDescription, vbCr)
        If intAmp > 0 Then strDescription = Microsoft.VisualBasic.Left(strDescription, intAmp - 1)

        GetDescription = strDescription

    End Function

    ''' <summary>
    ''' Switches the ID and description labels between bold and regular. It returns early when the
    ''' state is unchanged, so fonts are not rebuilt on every update. ByRef, but only read.
    ''' </summary>
    Public Sub SetActive(ByRef blnActive As Boolean)

        If blnIDActive = blnActive Then Exit Sub

        blnIDActive = blnActive

        With Me
            If blnActive Then
                ' Font objects cannot be changed in place, so a new Font is built from the current
                ' one with the wanted style.
                .lblID.Font = New System.Drawing.Font(.lblID.Font, FontStyle.Bold)
                .lblDescription.Font = New System.Drawing.Font(.lblDescription.Font, FontStyle.Bold)
            Else
                .lblID.Font = New System.Drawing.Font(.lblID.Font, FontStyle.Regular)
                .lblDescription.Font = New System.Drawing.Font(.lblDescription.Font, FontStyle.Regular)
            End If

            ' The signal bar colour depends on blnIDActive, so the cached level is repainted in
            ' the new colour.
            .SetSignal(-1)

        End With

    End Sub

    ''' <summary>
    ''' Paints the round record light into a fresh bitmap. Mode 0 hides it, mode 1 draws a shaded
    ''' filled circle, and any other mode draws an empty circle; each drawn mode gets a white
    ''' outline. Drawing errors are swallowed, and the brushes, pen and Graphics are disposed in
    ''' Finally.
    ''' </summary>
    Public Sub SetRecordIndicator(ByVal intMode As Integer)

        Dim intY As Integer
        Dim intX As Integer
        Dim intTopX As Integer
        Dim intBotX As Integer
        Dim dblFactor As Double
        Dim dblDelta As Double
        Dim clrBar As Color

        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim rectBox As Rectangle
        Dim rectFill As Rectangle
        Dim bmpFull As Bitmap

        Dim graphPaint As Graphics = Nothing
        Dim penBorder As Pen = Nothing
        Dim brushFill As Brush = Nothing
        Dim brushBack As Brush = Nothing
        Dim ex As Exception

        'Set Record indicator
        If intMode = 0 Then
            ' Hiding needs no bitmap, so this path returns before the Try and skips the trailing
            ' signal repaint.
            If picRecord.Visible Then
                picRecord.Visible = False
            End If
            picRecord.Refresh()
            Exit Sub
        Else
            Try

                If Not picRecord.Visible Then picRecord.Visible = True
                intWidth = picRecord.Width
                intHeight = picRecord.Height
                With rectBox
                    .X = 0
                    .Y = 0
                    .Width = intWidth - 1
                    .Height = intHeight - 1
                End With

                brushBack = New SolidBrush(BackgroundColor)
                picRecord.Image = New Bitmap(intWidth, intHeight)
                graphPaint = Graphics.FromImage(picRecord.Image)
                graphPaint.FillRectangle(brushBack, rectBox)

                penBorder = New Pen(Color.White)

                ' The fill rectangle starts as the full box; the loop shrinks it toward the
                ' centre.
                intTopX = 0
                intBotX = intWidth - 1
                With rectFill
                    .X = intTopX
                    .Y = intTopX
                    .Width = intBotX
                    .Height = intBotX
                End With

                If intMode = 1 Then
                    dblFactor = 1.25
                    ' Each pass moves the ellipse in 1 pixel and shrinks it by 2, so about width/2
                    ' passes run, and the factor steps from 1.25 down by a total of 0.25. For a
                    ' 16-pixel box the delta is 0.03125, and eight ellipses are drawn with factors
                    ' from 1.25 down to 1.03125.
                    dblDelta = 0.25 / (intWidth / 2)

                    Do
                        clrBar = DarkenColor(ActiveColor, dblFactor)
                        brushFill = New SolidBrush(clrBar)
                        graphPaint.FillEllipse(brushFill, rectFill)
                        intTopX += 1
                        intBotX -= 2
                        dblFactor -= dblDelta

                        With rectFill
                            .X = intTopX
                            .Y = intTopX
                            .Width = intBotX
                            .Height = intBotX
                        End With

                    Loop While intBotX > 0

                Else
                    brushFill = New SolidBrush(BackgroundColor)
                    graphPaint.FillEllipse(brushFill, rectFill)
                End If

                ' The outline is drawn last so that it sits on top of the fill.
                graphPaint.DrawEllipse(penBorder, rectBox)

            Catch ex

            Finally
                If Not brushFill Is Nothing Then brushFill.Dispose()
                If Not penBorder Is Nothing Then penBorder.Dispose()
                If Not brushBack Is Nothing Then brushBack.Dispose()
                If Not graphPaint Is Nothing Then graphPaint.Dispose()
            End Try
        End If

        ' Repaints the cached signal bar after the record light changes.
        Call SetSignal(-1)

    End Sub

    ''' <summary>
    ''' Sets the signal bar to a level from 0 to 100 with a peak marker held for 3 seconds. Negative
    ''' values only repaint the cached state, and values above 100 are clamped; because the
    ''' parameter is ByRef, a clamped value is written back to the caller's variable.
    ''' </summary>
    Public Sub SetSignal(ByRef intSignal As Integer)

        Dim intPeakSignal As Integer
        Dim intTime As Integer

        'Draw signal level
        'maximum level is 100

        If intSignal < 0 Then
            DrawSignal(udtSignal.intSignal, udtSignal.intPeakSignal)
            Exit Sub
        ElseIf intSignal = 0 Then
            ' After drawing an empty bar the code continues: udtSignal is now 0/0, so the peak
            ' test below takes 0 and the unchanged-value check returns without a second draw.
            DrawSignal(0, 0)
        ElseIf intSignal > 100 Then
            intSignal = 100
        End If

        ' A new peak is taken when the hold has expired, when the reading reaches or passes the
        ' stored peak, or when the stored peak is 100, and each new peak is held for 3000 ms. For
        ' example, a peak of 80 at t=1000 holds until 4000; a reading of 50 at t=2000 draws 50
        ' with the marker at 80, and 50 at t=4500 resets the peak to 50.
        intTime = GetMSTime()

        If intTime > udtSignal.intPeakTime Or intSignal >= udtSignal.intPeakSignal _
            Or udtSignal.intPeakSignal = 100 Then
            intPeakSignal = intSignal
            udtSignal.intPeakTime = intTime + 3000
        Else
            intPeakSignal = udtSignal.intPeakSignal
        End If

        ' Skips the redraw when neither the level nor the peak changed.
        If intSignal = udtSignal.intSignal And intPeakSignal = udtSignal.intPeakSignal Then Exit Sub

        DrawSignal(intSignal, intPeakSignal)

    End Sub

    ''' <summary>
    ''' Linear search over the 100 indicators for the one with this quick key. It returns -1 when
    ''' none matches, so key 0 gives 9 and key 10 gives 19.
    ''' </summary>
    Public Function KeyToIndex(ByVal intKey As Integer) As Integer

        'Return index to the indicator array given a key

        Dim intIndex As Integer

        KeyToIndex = -1

        For intIndex = 0 To 99
            If udtSysIndicators(intIndex).intKey = intKey Then
                KeyToIndex = intIndex
                Exit Function
            End If
        Next intIndex

    End Function

    ''' <summary>
    ''' No bounds check: intIndex must be 0..99.
    ''' </summary>
    Public Function IndexToKey(ByVal intIndex As Integer) As Integer

        'Return key given index to the indicator array

        IndexToKey = udtSysIndicators(intIndex).intKey

    End Function

    ''' <summary>
    ''' Paints every indicator in mode 0 without changing the stored modes, so RedrawIndicators can
    ''' restore them later.
    ''' </summary>
    Public Sub ClearIndicators()

        Dim intIndex As Integer

        For intIndex = 0 To 99
            DrawSysIndicator(intIndex, 0)
        Next

    End Sub

    ''' <summary>
    ''' Looks up the indicator by quick key and silently ignores keys that have no indicator.
    ''' </summary>
    Public Sub SetIndicatorTip(ByVal intKey As Integer, ByVal strTooltip As String)

        Dim intIndex As Integer
        Dim pbInd As PictureBox

        'Set tooltip for the indicator using the indicator's object index
        intIndex = KeyToIndex(intKey)

        If intIndex < 0 Then Exit Sub

        pbInd = Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex)
        Me.tipIDTracker.SetToolTip(pbInd, strTooltip)

    End Sub

    ''' <summary>
    ''' Same as SetIndicatorTip, but takes the array index directly (0..99) and does no lookup.
    ''' </summary>
    Public Sub SetIndicatorTipDirect(ByVal intIndex As Integer, ByVal strTooltip As String)

        Dim pbInd As PictureBox

        'Set tooltip for the indicator using the indicator's object index
        pbInd = Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex)
        Me.tipIDTracker.SetToolTip(pbInd, strTooltip)

    End Sub

    ''' <summary>
    ''' The mode is stored even while the indicator is hidden, so SetIndicatorVisible can paint it
    ''' in the right state when it is shown.
    ''' </summary>
    Public Sub SetIndicatorMode(ByVal intKey As Integer, ByVal intMode As Integer)

        Dim intIndex As Integer

        'Set indicator by key
        intIndex = KeyToIndex(intKey)

        If intIndex < 0 Then Exit Sub

        With udtSysIndicators(intIndex)
            .intMode = intMode
            If .blnVisible Then DrawSysIndicator(intIndex, intMode)
        End With

    End Sub

    ''' <summary>
    ''' Index-based form of SetIndicatorMode; intIndex must be 0..99.
    ''' </summary>
    Public Sub SetIndicatorModeDirect(ByVal intIndex As Integer, ByVal intMode As Integer)

        With udtSysIndicators(intIndex)
            .intMode = intMode
            If .blnVisible Then DrawSysIndicator(intIndex, intMode)
        End With

    End Sub

    ''' <summary>
    ''' Keeps the control's Visible and the record's blnVisible in step; RedrawIndicators and the
    ''' mode setters paint only indicators marked visible.
    ''' </summary>
    Public Sub SetIndicatorVisible(ByVal intKey As Integer, ByVal blnVisible As Boolean)

        Dim intIndex As Integer
        Dim pbInd As PictureBox

        'Set indicator by key
        intIndex = KeyToIndex(intKey)

        If intIndex < 0 Then Exit Sub

        pbInd = Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex)
        pbInd.Visible = blnVisible
        udtSysIndicators(intIndex).blnVisible = blnVisible
        If blnVisible Then DrawSysIndicator(intIndex, udtSysIndicators(intIndex).intMode)

    End Sub

    ''' <summary>
    ''' Repaints each visible indicator from its stored mode; hidden ones are left alone.
    ''' </summary>
    Public Sub RedrawIndicators()

        Dim intIndex As Integer

        For intIndex = 0 To 99
            With udtSysIndicators(intIndex)
                If .blnVisible Then DrawSysIndicator(intIndex, .intMode)
            End With
        Next intIndex

    End Sub

    ''' <summary>
    ''' Paints one indicator bitmap. It resolves the indicator to a system, through udtBanks for
    ''' UNIDEN_III (indexes 0..19 only) or through the first key-map system otherwise, to decide
    ''' whether a record stripe applies. It then fills the indicator by mode and draws a white
    ''' border. Errors are swallowed, and the GDI objects are disposed in Finally.
    ''' </summary>
    Private Sub DrawSysIndicator(ByVal intIndex As Integer, ByVal intMode As Integer)

        Dim blnActive As Boolean = False
        Dim blnRecord As Boolean
        Dim clrInd As Color
        Dim clrTemp As Color
        Dim intWidth As Integer
        Dim intHeight As Integer
        ' Assigning Nothing to an Integer gives 0, so intSystem starts at 0 when no mapping is
        ' found.
        Dim intSystem As Integer = Nothing
        Dim intKey As Integer
        Dim rectBox As Rectangle
        Dim pbDraw As PictureBox
        Dim penBorder As Pen = Nothing
        Dim grpDraw As Graphics = Nothing
        Dim brInd As Brush = Nothing
        Dim brBack As Brush = Nothing
        Dim brRecord As Brush = Nothing
        Dim brGrad As Drawing2D.LinearGradientBrush = Nothing
        Dim ptStart As Point
        Dim ptEnd As Point

        blnRecord = False

        Try
            If intRadioClass = UNIDEN_III Then
                If intIndex >= 0 And intIndex <= 19 Then intSystem = udtBanks(intIndex).intSystemIndex
            Else
                intKey = IndexToKey(intIndex)
                If intKey >= 0 AndAlso udtKeyMap(intKey).intSystems > 0 Then intSystem = udtKeyMap(intKey).udtSystems(0).intSystem
            End If
            ' A record stripe applies when the system's record mode is anything other than
            ' RECORD_NONE.
            If intSystem >= 0 And intSystem < intSystems Then
                blnRecord = CBool(IIf(udtSystems(intSystem).intRecordMode <> RECORD_NONE, True, False))
            End If

            With pbDraw
                pbDraw = CType(Me.Controls(udtSysIndicators(intIndex).intCtrlIndex), PictureBox)
                intWidth = pbDraw.Width
                intHeight = pbDraw.Height
                penBorder = New Pen(Color.White)

                'Get color parameters
                If (intMode And SYSIND_ACTIVE) <> 0 Then
                    ' Mode bits are tested in priority order ACTIVE, ENABLED, LOADED. Only the
                    ' ENABLED state keeps the record stripe, and ACTIVE and ENABLED both get the
                    ' gradient fill.
                    blnActive = True
                    clrInd = ActiveColor
                    blnRecord = False
                ElseIf (intMode And SYSIND_ENABLED) <> 0 Then
                    blnActive = True
                    clrInd = EnabledColor
                ElseIf (intMode And SYSIND_LOADED) <> 0 Then
                    clrInd = LoadedColor
                    blnRecord = False
                Else
                    clrInd = BackgroundColor
                    blnRecord = False
                End If

                'Create Indicator Image

                pbDraw.Image = New Bitmap(intWidth, intHeight)

                grpDraw = Graphics.FromImage(pbDraw.Image)
                ' The horizontal gradient runs from a colour passed through DarkenColor with
                ' factor 1.8 to the base colour. SetBlendTriangularShape(0.5) puts the base colour
                ' at the centre and returns to the darkened colour at both ends.
                If blnActive Then
                    ptStart.X = 0
                    ptStart.Y = 0
                    ptEnd.X = intWidth - 1
                    ptEnd.Y = 0
                    clrTemp = DarkenColor(clrInd, 1.8)
                    brGrad = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, clrTemp, clrInd)
                    brGrad.SetBlendTriangularShape(0.5)
                    grpDraw.FillRectangle(brGrad, 0, 0, intWidth - 1, intHeight - 1)
                Else
                    brBack = New SolidBrush(clrInd)
                    grpDraw.FillRectangle(brBack, 0, 0, intWidth - 1, intHeight - 1)
                End If

                If blnRecord Then
                    brRecord = New SolidBrush(ActiveColor)
                    ' The stripe is a block at the right edge, intHeight - 2 pixels wide. For a
                    ' box 28 wide and 7 high it starts at x = 23 and is 5 pixels wide.
                    grpDraw.FillRectangle(brRecord, intWidth - (intHeight - 2), 0, intHeight - 2, intHeight)
                End If

                ' The border is drawn last so the fills cannot cover it.
                grpDraw.DrawRectangle(penBorder, New Rectangle(0, 0, intWidth - 1, intHeight - 1))

            End With

        Catch ex As Exception

        Finally
            If Not brGrad Is Nothing Then brGrad.Dispose()
            If Not brRecord Is Nothing Then brRecord.Dispose()
            If Not brBack Is Nothing Then brBack.Dispose()
            If Not penBorder Is Nothing Then penBorder.Dispose()
            If Not grpDraw Is Nothing Then grpDraw.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Paints the vertical signal bar and its peak marker into a new bitmap for picSignal, and
    ''' feeds frmSpectrum when spectrum view is on. The inputs are assumed to be in 0..100, which
    ''' SetSignal ensures.
    ''' </summary>
    Private Sub DrawSignal(ByVal intSignal As Integer, ByVal intPeakSignal As Integer)

        'Draw signal level
        'maximum level is 100

        Dim bytR As Byte
        Dim bytG As Byte
        Dim bytB As Byte

        Dim clrTemp As Color
        Dim intY As Integer
        Dim intX As Integer
        Dim intTopX As Integer
        Dim intBotX As Integer
        Dim intSigY As Integer
        Dim intPeakY As Integer
        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim rectBox As Rectangle
        Dim penBorder As Pen = Nothing
        Dim brSignal As Brush = Nothing
        Dim brBack As Brush = Nothing
        Dim graphPaint As Graphics = Nothing
        Dim bmpSignal As Bitmap
        Dim brGrad As Drawing2D.LinearGradientBrush = Nothing
        Dim ex As Exception
        Dim ptStart As Point
        Dim ptEnd As Point

        Try

            ' The cache is written first, even if drawing later fails, so that SetSignal's change
            ' test and its -1 repaint use these values.
            udtSignal.intSignal = intSignal
            udtSignal.intPeakSignal = intPeakSignal

            intWidth = picSignal.ClientRectangle.Width
            intHeight = picSignal.ClientRectangle.Height
            ' One pixel is kept for the border at each end. For a height of 52, intSigY is 50, and
            ' a signal of 40 gives a bar 20 pixels tall starting at y = 30.
            intSigY = intHeight - 2
            intY = CInt(intSigY * (intSignal / 100))

            penBorder = New Pen(Color.White)
            brBack = New SolidBrush(BackgroundColor)
            picSignal.Image = New Bitmap(intWidth, intHeight)
            graphPaint = Graphics.FromImage(picSignal.Image)
            graphPaint.FillRectangle(brBack, 0, 0, intWidth - 1, intHeight - 1)

            Dim clrBar As Color
            Dim brGraph As Brush

            ptStart.X = 0
            ptStart.Y = 0
            ptEnd.X = intWidth - 1
            ptEnd.Y = 0
            ' The bar uses ActiveColor while an ID is active and InactiveColor otherwise, with the
            ' same triangular gradient as the indicators.
            If blnIDActive Then
                clrBar = ActiveColor
            Else
                clrBar = InactiveColor
            End If
            clrTemp = DarkenColor(clrBar, 1.8)

            brGrad = New System.Drawing.Drawing2D.LinearGradientBrush(ptStart, ptEnd, clrTemp, clrBar)
            brGrad.SetBlendTriangularShape(0.5)

            ' The bar rectangle is intSigY tall starting at intSigY - intY; the part below the box
            ' falls outside the bitmap and is clipped.
            If intSignal > 0 Then
                graphPaint.FillRectangle(brGrad, 1, intSigY - intY, intWidth - 2, intSigY)

                If blnSpectrumView Then
                    frmSpectrum.SetDataPoint(intActiveFrequency, intSignal, intActiveSystem)
                End If
            ElseIf (blnSpectrumView) Then
                ' With no signal, spectrum view receives a zero point so that its display drops as
                ' well.
                frmSpectrum.SetDataPoint(0, 0, 0)
            End If

            ' The peak marker is a 1-pixel line drawn only when a signal is present and the peak
            ' is above it. For intSigY = 50 and a peak of 80 it sits at y = 50 - 40 = 10.
            If intSignal > 0 And intPeakSignal > 0 And intPeakSignal > intSignal Then
                intPeakY = CInt(intSigY - (intSigY * (intPeakSignal / 100)))
                graphPaint.FillRectangle(brGrad, 1, intPeakY, intWidth - 2, 1)
            End If

            graphPaint.DrawRectangle(penBorder, New Rectangle(0, 0, intWidth - 1, intHeight - 1))


        Catch ex

        Finally
            If Not penBorder Is Nothing Then penBorder.Dispose()
            If Not brGrad Is Nothing Then brGrad.Dispose()
            If Not brBack Is Nothing Then brBack.Dispose()
            If Not graphPaint Is Nothing Then graphPaint.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Applies the always-on-top setting to this form and its menu check, then to each companion
    ''' form. Each companion is checked with IsFormLoaded first, because reading a default form
    ''' instance would create it.
    ''' </summary>
    Public Sub SetOnTopMode()

        mnuAlwaysOnTop.Checked = blnAlwaysOnTop
        Me.TopMost = blnAlwaysOnTop

        If IsFormLoaded("frmIDs") Then
            frmIDs.TopMost = blnAlwaysOnTop
        End If

        If IsFormLoaded("frmControlG") Then
            frmControlG.TopMost = blnAlwaysOnTop
        End If

        If IsFormLoaded("frmControlIII") Then
            frmControlIII.TopMost = blnAlwaysOnTop
        End If

        If IsFormLoaded("frmControlIV") Then
            frmControlIV.TopMost = blnAlwaysOnTop
        End If

    End Sub

    Public Sub SetTuning(ByRef intTuning As Integer)


    End Sub

    ''' <summary>
    ''' Places the ID list window directly below this form, aligned to its left edge, when the list
    ''' is shown, and then runs DockCheck for this form.
    ''' </summary>
    Public Sub ArrangeForms()

        If blnDisplayList Then
            With frmIDs
                .Left = Me.Left
                .Top = Me.Bottom
            End With
        End If

        DockCheck(Me)

    End Sub

#End Region

#Region "IDTracker Menus and Button"

    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click

        ToggleSettings(0)

    End Sub

    Private Sub mnuIDList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIDList.Click

        DisplayIDList(Not blnDisplayList)

    End Sub

    Private Sub mnuTrack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrack.Click

        ToggleTrack()

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        Shutdown(False)

    End Sub

    Private Sub mnuAlwaysOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysOnTop.Click

        ' Toggles the flag, then SetOnTopMode applies it to every loaded window.
        If blnAlwaysOnTop Then blnAlwaysOnTop = False Else blnAlwaysOnTop = True
        SetOnTopMode()

    End Sub

    Private Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click

        ClearAll()

    End Sub

    Private Sub mnuLogging_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLogging.Click

        SetLoggingMode(Not blnGlobalLoggingOn)

    End Sub

    Private Sub mnuClearList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearList.Click

        ClearList()

    End Sub

    Private Sub mnuResetAllCounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResetAllCounts.Click

        ResetHitCounts(True)

    End Sub

    Private Sub mnuRecording_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecording.Click

        SetRecordMode(Not blnGlobalRecordOn)

    End Sub

    ''' <summary>
    ''' Companion windows follow this form when it moves, but not while it is minimised, because a
    ''' minimised window's position does not reflect where it is shown.
    ''' </summary>
    Private Sub frmIDTracker_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

        If Me.WindowState <> FormWindowState.Minimized Then
            ArrangeForms()
        End If

    End Sub

    Private Sub cmdBacklight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBacklight.Click

        'Toggle scanner backlight
        If blnTracking Then
            ' The backlight code is queued only while tracking is running; otherwise the click has
            ' no effect on the radio.
            AddCmdCode(CODE_LIGHT, CODE_PRESS)
        End If

        With Me
            ' Moves focus off the button to txtHold.
            .txtHold.Focus()
        End With

    End Sub

    ''' <summary>
    ''' Passes key-up events to the shared ProcessKeyPress with the key code and a modifier mask.
    ''' </summary>
    Private Sub frmIDTracker_KeyUp(ByVal sender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyUp

        Dim KeyCode As Short = CShort(eventArgs.KeyCode)
        ' Dividing KeyData by &H10000 shifts the modifier bits down so that Shift = 1, Ctrl = 2
        ' and Alt = 4; for example, Ctrl+Shift gives 3.
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)

        ProcessKeyPress(Me, KeyCode, Shift)

    End Sub


    ''' <summary>
    ''' Prepares the indicator context menu for the indicator that was right-clicked. It finds the
    ''' system or systems behind it, shows either a single Edit item or up to ten named Edit items,
    ''' checks the current record mode, and stores the chosen system index in cmsSystem.Tag for the
    ''' click handlers. The menu is cancelled when no valid system is mapped.
    ''' </summary>
    Private Sub cmsSystem_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSystem.Opening

        Dim intRecordIndex As Integer
        Dim intSysKey As Integer
        Dim intKey() As Integer
        Dim intSysCount As Integer
        Dim intSystem As Integer
        Dim ctrlMenu As ToolStripMenuItem = Nothing
        Dim intIndex As Integer
        Dim strExclusive As String
        Dim pumSystem As ContextMenuStrip
        Dim blnAdd As Boolean
        Dim intScan As Integer
        Dim strTitle As String = ""

        pumSystem = CType(sender, ContextMenuStrip)

        ' SourceControl is the indicator that opened the menu, and its two-digit name suffix is
        ' the udtSysIndicators index.
        intRecordIndex = CInt(Val(Microsoft.VisualBasic.Right(pumSystem.SourceControl.Name, 2)))
        intSysCount = 1
        ReDim intKey(0)

        ' UNIDEN_III indicators map to banks by index; other classes go through the quick key and
        ' udtKeyMap.
        If intRadioClass = UNIDEN_III Then
            intKey(0) = udtBanks(intRecordIndex).intSystemIndex
        Else
            'Get System from Key
            intSysKey = udtSysIndicators(intRecordIndex).intKey

            'Make sure at least 1 system slot is allocated
            If udtKeyMap(intSysKey).intSystems = 0 Then
                e.Cancel = True : Exit Sub
            End If
            'Get the first system, if the record index is out of bounds, the user clicked on an
            ' indicator that has no system associated with it and is ignored

            intSystem = udtKeyMap(intSysKey).udtSystems(0).intSystem

            'Quit if the record index is outside the range of the index list
            If intSystem < 0 Or intSystem >= intSystems Then
                e.Cancel = True : Exit Sub
            End If
            ' A user-defined key map entry supplies its own title for the menu header in place of
            ' the system name.
            With udtKeyMap(intSysKey)
                If .blnUserDefined Then
                    strTitle = .strTitle
                End If
                If .intSystems = 1 Then
                    intKey(0) = .udtSystems(0).intSystem
                Else
                    ' Builds a list of the mapped systems with duplicates removed, in first-seen
                    ' order; for example, systems 4, 7, 4 give {4, 7}. ReDim Preserve grows the
                    ' array one slot at a time, starting from the erased array.
                    intSysCount = 0
                    Erase intKey
                    For intScan = 0 To .intSystems - 1
                        blnAdd = True
                        For intIndex = 0 To intSysCount - 1
                            If .udtSystems(intScan).intSystem = intKey(intIndex) Then
                                blnAdd = False
                                Exit For
                            End If
                        Next intIndex
                        If blnAdd Then
                            ReDim Preserve intKey(intSysCount)
                            intKey(intSysCount) = .udtSystems(intScan).intSystem
                            intSysCount = intSysCount + 1
                        End If
                    Next intScan
                End If
            End With
        End If

        ' The first system is the default target; the multi-system branch below moves intSystem
        ' along as it fills the items.
        intSystem = intKey(0)

        If intSysCount = 0 Then
            e.Cancel = True : Exit Sub
        ElseIf intSysCount = 1 Then
            ' With one system, the single Edit item uses cmsSystem.Tag and the numbered items are
            ' hidden.
            mnuEditSystem.Visible = True
            mnuEdit1.Visible = False
            mnuEdit2.Visible = False
            mnuEdit3.Visible = False
            mnuEdit4.Visible = False
            mnuEdit5.Visible = False
            mnuEdit6.Visible = False
            mnuEdit7.Visible = False
            mnuEdit8.Visible = False
            mnuEdit9.Visible = False
            mnuEdit10.Visible = False
        Else
            ' Each numbered Edit item carries its system index in Tag for its click handler. Only
            ' the first ten distinct systems get an item. intSystem ends at the last listed
            ' system, so the record-mode checks, cmsSystem.Tag and the header below refer to that
            ' one.
            mnuEditSystem.Visible = False
            For intIndex = 0 To 9
                Select Case intIndex
                    Case 0
                        ctrlMenu = mnuEdit1
                    Case 1
                        ctrlMenu = mnuEdit2
                    Case 2
                        ctrlMenu = mnuEdit3
                    Case 3
                        ctrlMenu = mnuEdit4
                    Case 4
                        ctrlMenu = mnuEdit5
                    Case 5
                        ctrlMenu = mnuEdit6
                    Case 6
                        ctrlMenu = mnuEdit7
                    Case 7
                        ctrlMenu = mnuEdit8
                    Case 8
                        ctrlMenu = mnuEdit9
                    Case 9
                        ctrlMenu = mnuEdit10
                End Select
                If intIndex < intSysCount Then
                    intSystem = intKey(intIndex)
                    ctrlMenu.Visible = True
                    ctrlMenu.Text = "Edit: " & udtSystems(intSystem).strSystemName
                    ctrlMenu.Tag = intSystem
                Else
                    ctrlMenu.Visible = False
                End If
            Next intIndex
        End If

        ' All record items are cleared first, so that exactly the one matching the system's
        ' current mode ends up checked.
        mnuRecordOff.Checked = False
        mnuRecordAll.Checked = False
        mnuRecordID.Checked = False
        mnuRecordUnid.Checked = False
        mnuRecordPri.Checked = False
        mnuRecordPriInd.Checked = False
        mnuRecordPriUnid.Checked = False

        Select Case udtSystems(intSystem).intRecordMode
            Case RECORD_NONE
                mnuRecordOff.Checked = True
            Case RECORD_ALL
                mnuRecordAll.Checked = True
            Case RECORD_IDED
                mnuRecordID.Checked = True
            Case RECORD_UNID
                mnuRecordUnid.Checked = True
            Case RECORD_PRI
                mnuRecordPri.Checked = True
            Case RECORD_PRI_ID
                mnuRecordPriInd.Checked = True
            Case RECORD_PRI_UNID
                mnuRecordPriUnid.Checked = True
        End Select

        ' The record-mode, single-edit and log-view handlers read this Tag, so they act on the
        ' system chosen here.
        cmsSystem.Tag = intSystem

        If String.IsNullOrEmpty(strTitle) Then
            mnuSystemName.Text = udtSystems(intSystem).strSystemName
        Else
            mnuSystemName.Text = strTitle
        End If

    End Sub

    ''' <summary>
    ''' Sets a system's record mode, flags the system as modified, and repaints the indicators so
    ''' that the record stripes reflect the change.
    ''' </summary>
    Private Sub SystemRecordMode(ByVal intSystem As Integer, ByVal intMode As Integer)

        With udtSystems(intSystem)
            .blnModified = True
            .intRecordMode = intMode
        End With

        RedrawSysIndicators()

    End Sub

    ''' <summary>
    ''' Each record-mode item applies its RECORD_* constant to the system stored in cmsSystem.Tag by
    ''' cmsSystem_Opening.
    ''' </summary>
    Private Sub mnuRecordOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordOff.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_NONE)

    End Sub

    Private Sub mnuRecordAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordAll.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_ALL)

    End Sub

    Private Sub mnuRecordID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordID.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_IDED)

    End Sub

    Private Sub mnuRecordUnid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordUnid.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_UNID)

    End Sub

    Private Sub mnuRecordPri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordPri.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_PRI)

    End Sub

    Private Sub mnuRecordPriInd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordPriInd.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_PRI_ID)

    End Sub

    Private Sub mnuRecordPriUnid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecordPriUnid.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SystemRecordMode(intEdit, RECORD_PRI_UNID)

    End Sub

    Private Sub mnuEditSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSystem.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuSpectrumView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpectrumView.Click

        ToggleSpectrumView()

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        frmAbout.Show()

    End Sub

    ''' <summary>
    ''' Opens the system editor for the system named in the menu caption, and only while tracking.
    ''' The caption can end in " Site: ...", which is cut off before the name is looked up.
    ''' </summary>
    Private Sub mnuSystem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSystem.Click

        If Not blnTracking Then Exit Sub

        Dim strSystem As String
        Dim intPosition As Integer
        Dim intSystem As Integer

        strSystem = mnuSystem.Text
        intPosition = InStr(strSystem, " Site: ")

        If intPosition > 0 Then
            ' Left keeps the characters up to and including the space before "Site", and Trim
            ' drops that space. For example, "Metro Site: 3" gives position 6, then "Metro ", then
            ' "Metro".
            strSystem = Trim(Microsoft.VisualBasic.Left(strSystem, intPosition))
        End If

        ' SysToIndex returns a negative value when no system has that name, and then no editor
        ' opens.
        intSystem = SysToIndex(strSystem)

        If intSystem >= 0 Then
            SetSystemEdit(intSystem, 0, 0)
        End If

    End Sub

    Private Sub mnuIdentifyCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIdentifyCurrent.Click

        ' Needs tracking running and an active system, because the editor is opened at the current
        ' channel's ID and squelch code.
        If Not blnTracking Or intActiveSystem < 0 Then Exit Sub

        SetSystemEdit(intActiveSystem, udtActiveChannel.intID, udtActiveChannel.intSquelchCode)

    End Sub

    ''' <summary>
    ''' The Static flag blocks a second click from re-entering the handler while DoEvents processes
    ''' pending messages.
    ''' </summary>
    Private Sub mnuAudioPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAudioPlayer.Click

        Static blnUsed As Boolean

        If blnUsed Then Exit Sub
        blnUsed = True

        With frmPlayer
            If .Visible Then
                .Visible = False
            Else
                .Display()
            End If
        End With

        DoEvents()
        blnUsed = False

    End Sub

    ''' <summary>
    ''' Same re-entry guard as the audio player item; the menu check state decides whether the
    ''' controls are shown or hidden.
    ''' </summary>
    Private Sub mnuControls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuControls.Click

        Static blnUsed As Boolean

        If blnUsed Then Exit Sub
        blnUsed = True

        DisplayControls(Not mnuControls.Checked)
        DoEvents()
        blnUsed = False

    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        Help.ShowHelp(Me, Me.HTMLHelp.HelpNamespace, HelpNavigator.TableOfContents)

    End Sub

    Private Sub mnuQuickReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickReference.Click

        frmReference.Display()

    End Sub

    Private Sub mnuSystemControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemControl.Click

        DisplaySysControls(Not blnSystemControl)

    End Sub

    ''' <summary>
    ''' Opens the log for the system stored in cmsSystem.Tag by the last indicator context menu.
    ''' </summary>
    Private Sub mnuViewLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLog.Click

        Dim intEdit As Integer = CInt(cmsSystem.Tag)

        frmLogViewer.Display(intEdit, 0)

    End Sub

    ''' <summary>
    ''' mnuEdit1 to mnuEdit10 each open the editor for the system index placed in their Tag by
    ''' cmsSystem_Opening.
    ''' </summary>
    Private Sub mnuEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit1.Click

        Dim intEdit As Integer = CInt(mnuEdit1.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit2.Click

        Dim intEdit As Integer = CInt(mnuEdit2.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit3.Click

        Dim intEdit As Integer = CInt(mnuEdit3.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit4.Click

        Dim intEdit As Integer = CInt(mnuEdit4.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit5.Click

        Dim intEdit As Integer = CInt(mnuEdit5.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit6.Click

        Dim intEdit As Integer = CInt(mnuEdit6.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit7.Click

        Dim intEdit As Integer = CInt(mnuEdit7.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit8.Click

        Dim intEdit As Integer = CInt(mnuEdit8.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit9.Click

        Dim intEdit As Integer = CInt(mnuEdit9.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuEdit10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit10.Click

        Dim intEdit As Integer = CInt(mnuEdit10.Tag)

        SetSystemEdit(intEdit, 0, 0)

    End Sub

    Private Sub mnuScannerMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScannerMap.Click

        ' The scanner map opens only for the UNIDEN_IV radio class; other classes get a message
        ' and nothing opens.
        If intRadioClass <> UNIDEN_IV Then
            MsgBox("Scanner Map is currently for Trunk Tracker IV type scanners.", MsgBoxStyle.OkOnly, strAppTitle)
            Exit Sub
        End If

        frmScannerMap.Show()

    End Sub

    ''' <summary>
    ''' Opens the settings window at page 3, as mnuSettings does with 0.
    ''' </summary>
    Private Sub mnuSystems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystems.Click

        ToggleSettings(3)

    End Sub

    ''' <summary>
    ''' Click handler for the menu items made by AddSystemMenus. "mnuSystem" is 9 characters long,
    ''' so Mid from position 10 gives the system index; for example, "mnuSystem12" gives 12.
    ''' </summary>
    Private Sub mnuSystemEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim intEdit As Integer
        Dim mnuEdit As ToolStripMenuItem

        mnuEdit = CType(sender, ToolStripMenuItem)
        intEdit = CInt(Val(Mid(mnuEdit.Name, 10)))

        SystemEdit(intEdit, 0, 0)

    End Sub

    ''' <summary>
    ''' Rebuilds the Systems drop-down with one item per loaded system, in udtSystems order, each
    ''' named mnuSystem followed by its index. Systems not present in the scanner are shown in red.
    ''' </summary>
    Public Sub AddSystemMenus()

        Dim blnInScanner As Boolean
        Dim intIndex As Integer
        Dim intItem As Integer
        Dim mnuTmp As New ToolStripMenuItem
        Dim strName As String

        'Delete existing system menu items
        With mnuSystems
            ' Items are removed from the end backwards, so the remaining items keep their indexes
            ' while the loop runs.
            For intIndex = .DropDownItems.Count - 1 To 0 Step -1
                .DropDownItems.RemoveAt(intIndex)
            Next
        End With

        'Create menu items
        For intIndex = 0 To intSystems - 1

            With udtSystems(intIndex)
                strName = .strSystemName
                blnInScanner = .blnInScanner
            End With

            mnuTmp = New ToolStripMenuItem(strName)

            With mnuTmp
                ' The name carries the udtSystems index that mnuSystemEdit parses back, so it must
                ' stay in sync with the array order.
                .Name = "mnuSystem" & intIndex.ToString
                If Not blnInScanner Then .ForeColor = Color.Red
            End With

            ' Every rebuilt item is wired to the same shared handler.
            AddHandler mnuTmp.Click, AddressOf mnuSystemEdit

            mnuSystems.DropDownItems.Add(mnuTmp)

        Next intIndex

    End Sub

    ''' <summary>
    ''' Shows the system analyser as a modal dialog, blocking this form until the dialog closes.
    ''' </summary>
    Private Sub mnuSystemAnalyzer_Click(sender As Object, e As EventArgs) Handles mnuSystemAnalyzer.Click

        frmSysAnalysis.ShowDialog()

    End Sub


#End Region


End Class
