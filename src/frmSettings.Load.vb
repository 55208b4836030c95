Option Strict Off
Option Explicit On
#Region "Comments"
'--------------------------------------------------------------------------------
' frmSettings         IDTracker III
'
' Various configuration settings
' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
'
'--------------------------------------------------------------------------------
#End Region

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    ' Set while the system list is being loaded

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : cmdEdit_Click
    ' DESCRIPTION     : Edit all channels in a system
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    ' 
    ' REVISION HISTORY:
    ' Date      Reason
    ' 08/12/06  Fetch index from Tag property
    '--------------------------------------------------------------------------------
    '
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click


        'Make sure a system is selected
        If grdSystems.SelectedRows.Count = 0 Then
            ' Leave without editing if no row is selected; the Tag lookup below needs one.
            MsgBox("Please select a system.", , strAppTitle)
            Return
        End If

        'Get the index from the Tag property
        Dim intSystem As Integer = CType(grdSystems.SelectedRows(0).Tag, Integer)

        'Edit the system
        SystemEdit(intSystem, 0, 0)

        'Now, reload the list to reflect the new data
        LoadSystemList()

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : cmdResetCounts_Click
    ' DESCRIPTION     : Reset the hit counts in all systems (after warning)
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    '--------------------------------------------------------------------------------
    '
    Private Sub cmdResetCounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetCounts.Click

        ResetHitCounts(True)

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : cmdUseCurrent_Click
    ' DESCRIPTION     : Grab the radio's current volume control setting
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    ' 
    ' REVISION HISTORY:
    ' Date      Reason
    ' 10/12/06  Allow for possible failure of ConnectScanner
    '--------------------------------------------------------------------------------
    '
    Private Sub cmdUseCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseCurrent.Click
        Const SUB_NAME As String = "cmdUseCurrent_Click"
        Dim intVol As Integer
        Dim intCount As Integer
        Dim strString As String = ""
        Dim strArray() As String = Nothing

        Try

            'Only applicable with Unipro II+, so check!
            If intRadioClass <> UNIDEN_IV Then Return

            'Connect to the radio
            If Not ConnectScanner(True) Then Exit Try

            'Default volume
            intVol = 0

            'Read the radio's current volume setting
            If (BCSendIV("VOL", strString)) Then
                ' The value is taken from the second comma-separated field of the reply. With
                ' fewer than two fields, or a non-numeric second field, the default 0 stands.
                intCount = ParseLine(strString, strArray, ",", False, False)
                If (intCount >= 2) Then
                    If IsNumeric(strArray(1)) Then
                        intVol = CInt(Val(strArray(1)))
                    End If
                End If
            End If

            'Set the maximum level to this reading
            txtRecordLevel.Text = CStr(intVol)

        Catch ex As Exception
            frmError.Display(Me.Text, "Application Error!", ex, Me.Name, SUB_NAME, Nothing)
        End Try

        ' Reached after success, a failed connection or an error, but not after the early Return
        ' for other radio classes.
        DisconnectScanner()

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : frmSettings_Load
    ' DESCRIPTION     : Form Load event
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    ' 
    ' REVISION HISTORY:
    ' Date      Reason
    ' 02/02/06  Added Data Path
    ' 03/01/06  Added Maximum record time
    ' 17/04/06  Added record level
    ' 13/05/06  Added on/off options for logging and recording
    ' 31/05/06  Show the radio type, port and baud rate
    ' 04/06/06  Use .ToString to format Baud values
    ' 06/06/06  "Sort" combos
    ' 09/08/06  Corrects settings for chkRecordOn and chkLogOn
    ' 25/08/06  Correct Playback Timer and added one for Record
    ' 28/08/06  Leaving Bank mapping code to LoadBankMapping
    ' 20/09/06  Added title bar format controls
    ' 03/10/06  Correct Baud rate combo setting code
    '           Add "Translate trunked Radio IDs" option
    ' 01/03/07  Shows new DQKs status in WinRX and BCD396T grids
    ' 02/03/07  Change ID hold time to seconds
    ' 14/01/06  Add audio rollover option
    '           Corrected audio and data path settings
    ' 01/04/07  Add minimize controls option
    ' 01/05/08  Remember form position
    '--------------------------------------------------------------------------------
    '
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const SUB_NAME As String = "frmSettings_Load"
        Dim i As Integer
        Dim intSample As Integer
        Dim intItemData As Integer
        Dim strItemText As String

        'Give the form a caption and save its size
        SetFormCaption(Me)

        'Restore its position
        FormRestorePosition(Me, False)

        'Set the name of the HTML Help file
        HTMLHelp.HelpNamespace = strHelpFile

        'Set the colour mask in the buttons
        SetColorMask(cmdBrowse)
        SetColorMask(cmdBrowseSound1)
        SetColorMask(cmdBrowseSound2)
        SetColorMask(cmdFormatLeft)
        SetColorMask(cmdFormatRight)
        SetColorMask(cmdFormatUp)
        SetColorMask(cmdFormatDown)

        'Show various file paths
        lblIniFile.Text = strIniFile
        lblDataPath.Text = strUserDataPath
        lblAudioPath.Text = strAudioPath

        'Add COM ports to the list
        Try
            ' If the port list fails, the error is shown and loading carries on. cboPort may then
            ' be empty or partial when SetComboByItem(cboPort) runs later.
            CommBuildPortList()
            With cboPort
                For i = 0 To intSerialPorts.Length - 1
                    ' The item text is "COM" followed by the port number, and the item data is the
                    ' number itself, which is matched against intPort.
                    .Items.Add(New ListItem("COM" & intSerialPorts(i), intSerialPorts(i)))
                Next i
            End With
        Catch Excep As Exception
            frmError.Display(strAppTitle, "Error building COM port list." & vbCrLf & "Please make sure that your COM ports are functioning properly", Excep, Me.Name, Nothing, Nothing)
        End Try

        'Add radio types
        With cboRadio
            ' Exactly 16 entries are read, so udtRadioTypes must hold at least 16 elements.
            For i = 0 To 15
                .Items.Add(New ListItem(udtRadioTypes(i).strDescription, udtRadioTypes(i).intType))
            Next i
        End With

        'Add # Indicator rows
        For i = 0 To 10
            cboIndicatorRows.Items.Add(New ListItem(CStr(i), i))
        Next i

        'Add # System Control Rows
        For i = 1 To 10
            cboSysControlRows.Items.Add(New ListItem(CStr(i), i))
        Next i

        'Add baud rates
        With cboBaud
            For i = 1 To 6
                ' Choose is 1-based, so the loop runs 1 to 6. Its Object result is converted for
                ' the item data.
                intSample = CInt(Choose(i, 4800, 9600, 19200, 38400, 57600, 115200))
                .Items.Add(New ListItem(CStr(intSample), intSample))
            Next i
        End With

        'Add the title bar formats
        With cboTitleBar
            For i = 1 To 2
                strItemText = CStr(Choose(i, "Standard", "User Format"))
                ' Item data 0 and 1 are the values matched against intTitleBarStyle.
                intItemData = CInt(Choose(i, TB_STD, TB_ID))
                .Items.Add(New ListItem(strItemText, intItemData))
            Next i
        End With

        'Add the five title bar items which may be included in the bar
        With lstFormatItems
            For i = 1 To 5
                strItemText = CStr(Choose(i, "ID", "Frequency", "Description", "System", "Time"))
                ' The data values 1 to 5 are the field codes stored in intTitleBarFormat.
                intItemData = CInt(Choose(i, TBF_ID, TBF_FREQ, TBF_DESCRIPTION, TBF_SYSTEM, TBF_TIME))
                .Items.Add(New ListItem(strItemText, intItemData))
            Next i
        End With

        'Add time formats
        With cboListTime
            For i = 0 To intTimeFormats - 1
                strItemText = udtTimeFormats(i).strDisplay
                ' The item data is the position in udtTimeFormats, matched against intListTime.
                intItemData = i
                .Items.Add(New ListItem(strItemText, intItemData))
            Next i
        End With

        'Add EDACS IDs
        With cboEDACS
            For i = 1 To 3
                strItemText = CStr(Choose(i, "AFS", "Hex", "Dec"))
                ' Item data 0 to 2 are the values matched against intEDACSDisplay.
                intItemData = CInt(Choose(i, EDACS_AFS, EDACS_HEX, EDACS_DEC))
                .Items.Add(New ListItem(strItemText, intItemData))
            Next i
        End With

        'Add audio formats
        With cboSampleRate
            For i = 1 To 4
                intSample = CInt(Choose(i, 8000, 11025, 22050, 44100))
                ' Size per minute is rate * 60 / 1024, rounded to a whole number. For example,
                ' 8000 Hz gives 468.75, shown as 469; 44100 Hz gives 2583.98, shown as 2584.
                strItemText = intSample & " Hz - " & Format(intSample * 60 / 1024, "0") & " KBytes/Min."
                .Items.Add(New ListItem(strItemText, intSample))
            Next i
        End With

        'Add record devices
        With cboRecord
            .Items.Add(New ListItem("<none>", -1))                  'Special value
            For i = 0 To intInputDevices - 1
                .Items.Add(New ListItem(strInputDevices(i), i))
            Next i
        End With

        'Add Playback devices
        With cboPlayback
            ' Same convention as cboRecord: -1 means no playback device, and device indexes start
            ' at 0.
            .Items.Add(New ListItem("<none>", -1))                   'Special value
            For i = 0 To intOutputDevices - 1
                .Items.Add(New ListItem(strOutputDevices(i), i))
            Next i
        End With

        'Title Bar options
        SetComboByItem(cboTitleBar, intTitleBarStyle)
        SetCheckedState(chkTitleBarHold, blnTitleBarHold)

        'Title Bar formatting list
        lstTitleBarFormat.Items.Clear()
        For i = 0 To intTitleBarFields - 1
            intItemData = intTitleBarFormat(i)
            For intSample = 0 To lstFormatItems.Items.Count - 1
                ' Match each stored field code against the 1-5 data values of lstFormatItems. A
                ' stored code with no match is dropped silently. lstFormatItems must therefore be
                ' filled before this loop.
                If intItemData = CType(lstFormatItems.Items(intSample), ListItem).Data Then
                    lstTitleBarFormat.Items.Add(New ListItem(CType(lstFormatItems.Items(intSample), ListItem).ToString, intItemData))
                    Exit For
                End If
            Next intSample
        Next i

        'Load the keypad mapping
        grdKeyMap.Rows.Clear()
        ' There are exactly 100 key map rows, indexed 0 to 99, so udtKeyMap needs at least 100
        ' entries. Each row is tab-separated as index, user-defined flag and title.
        For i = 0 To 99
            modControls.GridAddRow(grdKeyMap, i.ToString & vbTab & udtKeyMap(i).blnUserDefined & vbTab & udtKeyMap(i).strTitle)
        Next i

        'Save Data interval
        txtSaveDataInterval.Text = CStr(intSaveDataInterval)

        'Global activity options
        SetCheckedState(chkAutoStart, blnAutoStart)
        SetCheckedState(chkResumeOnLoad, blnResumeOnLoad)

        'CC options
        SetCheckedState(chkCloseCallFix, blnCloseCallFix)
        SetCheckedState(chkDisableCC, blnDisableCC)
        SetCheckedState(chkIncludeGroups, blnIncludeGroups)
        SetCheckedState(chkTranslateUIDs, blnTranslateUIDs)

        'Display options
        txtColorSample.ForeColor = ForegroundColor
        txtColorSample.BackColor = BackgroundColor
        txtUnidentified.ForeColor = UnidentifiedColor
        txtUnidentified.BackColor = BackgroundColor

        'Sound File options
        txtSound1.Text = strSound1
        txtSound2.Text = strSound2

        'Main form options
        SetCheckedState(chkAlwaysOnTop, blnAlwaysOnTop)
        SetCheckedState(chkMinimizeControls, blnMinimizeControls)

        'On settings
        SetCheckedState(chkLogOn, blnGlobalLoggingOn)
        SetCheckedState(chkRecordOn, blnGlobalRecordOn)

        'Systems tab settings
        SetCheckedState(chkAllSystems, blnDisplayAll)   'Display all systems
        SetComboByItem(cboRadio, intRadioType)          'Radio works with
        ' The saved port, baud rate and other values are selected by matching item data, so the
        ' lists must be filled first.
        SetComboByItem(cboPort, intPort)                'Port to use
        SetComboByItem(cboBaud, intBaud)                'Baud rate to use
        SetComboByItem(cboListTime, intListTime)        'List time format
        SetComboByItem(cboIndicatorRows, intIndicatorRows)
        SetComboByItem(cboSysControlRows, intSysControlRows)
        SetComboByItem(cboEDACS, intEDACSDisplay)       'EDACS display format
        SetComboByItem(cboSampleRate, intSampleRate)    'Sampling rate
        SetComboByItem(cboRecord, intWavIn)             'Recording device
        SetComboByItem(cboPlayback, intWavOut)          'Playback device

        'New settings
        If intIDHoldTime = NOT_SET Then
            txtIDHoldTime.Text = "-1"
        Else
            ' The stored value is in milliseconds and "/" divides as floating point, so 2500 shows
            ' as "2.5". The -1 value is shown as-is, since dividing it would give -0.001.
            txtIDHoldTime.Text = CStr(intIDHoldTime / 1000)    'User sees it in seconds, not ms
        End If
        txtPlaybackTimer.Text = CStr(intPlaybackTimer)  'Timer for replay
        txtMaxRecordTime.Text = CStr(intMaxRecordTime)  'Max record time
        SetCheckedState(chkFlowControl, blnFlowControl) 'Flow Control
        SetCheckedState(chkSingleAudio, blnSingleAudio) 'Single Audio file option
        SetCheckedState(chkAudioRollover, blnAudioRollover)
        SetCheckedState(chkRecordLevel, blnSetRecordLevel) 'Set record level prior to recording
        txtRecordLevel.Text = CStr(intRecordLevel)      'Record level
        ' The check-state event fires only when the state changes. This direct call makes the
        ' controls driven by the record-level option match the loaded state even when the checkbox
        ' did not change.
        chkRecordLevel_CheckStateChanged(chkRecordLevel, New System.EventArgs())

        'Add available data paths to the combo and select the current one
        With cboDataPath
            For i = 0 To intDataPaths - 1
                .Items.Add(strDataPaths(i))
            Next i
            ' Setting Text, rather than selecting an item, still shows the current path when it is
            ' not one of strDataPaths.
            .Text = strUserDataPath
        End With

        'Load the system list
        LoadSystemList()

        'Set up the radio/scanner bank data

        'Load the bank mapping
        LoadBankMapping()

        'If a BCD396XT, map the System Indexes, as this is no longer done in
        'LoadBankMapping
        If intRadioClass = UNIDEN_III Then
            ' For class 3, each of the ten banks gets its system index by looking up its system
            ' name. LoadBankMapping must run first so the names are in place.
            For i = 0 To 9
                With udtBanks(i)
                    .intSystemIndex = GetSiteIndex(.strSystemName, 0)
                End With
            Next i
        End If
        ' The tab is chosen last, once every control has been filled.
        tbcSettings.SelectTab(DisplayTab)
    End Sub

    '------------------------------------------------------------------------------
    ' PROCEDURE     : LoadSystemList
    ' DESCRIPTION   : Set up the system list values in the grid
    ' PARAMETERS    : N/A
    ' RETURNS       : N/A
    '
    ' REVISION HISTORY
    ' Date      Reason
    ' 06/06/06  Date order grid and resort it when re-loading
    ' 30/05/07  Change grid to a DataGridView; improved formatting
    '------------------------------------------------------------------------------
    '
    Private Sub LoadSystemList()
        Dim i As Integer
        Dim intRow As Integer
        Dim intScroll As Integer
        Dim strSystem As String

        'Are we loading the systems?
        blnLoadingSystems = True

        'Add the systems to the list. If the Display All option is set, then add
        'all of them including the hidden ones; otherwise show those which have
        'their Selected property set
        With grdSystems

            'Get the current scroll offset
            intScroll = .FirstDisplayedScrollingRowIndex

            'Reset the grid
            .Rows.Clear()

            'Loop through all the systems
            For i = 0 To intSystems - 1
                ' If blnDisplayAll is set, every system is listed; otherwise only those with
                ' blnSelected.
                If (blnDisplayAll Or udtSystems(i).blnSelected) Then

                    With udtSystems(i)

                        'Add the system to the grid
                        strSystem = .strSystemName & vbTab & _
                                    Format(.intChannels, "0000") & vbTab & _
                                    SystemTypeToString(.intSystemType)
                        intRow = GridAddRow(grdSystems, strSystem)

                    End With

                    'Save the index of the system
                    .Rows(intRow).Tag = i

                    'Do colour coding first based on support by the radio
                    With grdSystems.Rows(intRow).Cells(CS_SYSTEM)
                        ' For radio class 3 every system name is drawn normally. For other
                        ' classes, names of systems not in the scanner are drawn in red.
                        If intRadioClass = UNIDEN_III Then
                            .Style.ForeColor = System.Drawing.SystemColors.WindowText
                        Else
                            .Style.ForeColor = IIf(udtSystems(i).blnInScanner, System.Drawing.SystemColors.WindowText, Color.Red)
                        End If
                    End With

                    'Now show the system's selection status (checkbox)
                    grdSystems.Rows(intRow).Cells(CS_SELECTED).Value = udtSystems(i).blnSelected

                End If
            Next i

            'Sort the grid
            .Sort(.Columns(CS_SYSTEM), System.ComponentModel.ListSortDirection.Ascending)

            'Restore the scroll offset
            If (intScroll > 0) And (intScroll < .Rows.Count) Then
                .FirstDisplayedScrollingRowIndex = intScroll
            End If

        End With

        'Let other processes happen here
        DoEvents()

        'Finished loading
        blnLoadingSystems = False

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : frmSettings_FormClosing
    ' DESCRIPTION     : Save the form's position and size
    '                   (called when it loses focus or is closed)
    ' PARAMETERS      : sender - control causing the event
    '                   eventArgs - event arguments
    ' RETURNS         : N/A
    ' 
    ' REVISION HISTORY:
    ' Date      Reason
    ' 23/09/06  Added size save
    '--------------------------------------------------------------------------------
    '
    Private Sub frmSettings_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save the form's size so we can restore it later
        FormSavePosition(Me)

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : txtSound1_Enter
    ' DESCRIPTION     : Enter event
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    '--------------------------------------------------------------------------------
    '
    Private Sub txtSound1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSound1.Enter

        TextBoxHiLite(sender)

    End Sub

    '--------------------------------------------------------------------------------
    ' PROCEDURE       : txtSound2_Enter
    ' DESCRIPTION     : Enter event
    ' PARAMETERS      : sender - control causing the event
    '                   e - event arguments
    ' RETURNS         : N/A
    '--------------------------------------------------------------------------------
    '
    Private Sub txtSound2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSound2.Enter

        TextBoxHiLite(sender)

    End Sub

End Class
