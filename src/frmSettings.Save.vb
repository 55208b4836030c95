' Partial form class for a settings dialog whose Save handler copies each control's value into
' shared program-wide variables, validates and clamps the numeric fields, and then calls
' SaveBankMapping, SaveSettings, SetIndicators and frmIDTracker.SetOnTopMode in that order. A
' change of data path re-derives the image file and audio folder locations and appends the new
' path to the remembered path list. Most other handlers only change controls: they pick colors
' into sample text boxes, move fields between two list boxes that define a title-bar format, and
' map ten banks to systems through controls looked up by name inside fraBankMapping. Those edits
' reach the shared variables only when Save runs. The exceptions are the systems grid, whose
' Selected column and rename command update udtSystems at once, and the all-systems check box,
' which sets blnDisplayAll and reloads the grid immediately.
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim blnFound As Boolean
        Dim intRow As Integer
        Dim intSite As Integer
        Dim intCount As Integer
        Dim intChannel As Integer
        Dim intColor As Integer
        Dim intNewColor As Integer
        Dim blnUserDefined As Boolean
        Dim strTmp As String
        Dim strNewPath As String
        Dim strTitle As String

        ' Set User Data Path
        strTmp = cboDataPath.Text
        strNewPath = NormalizePath(strTmp)
        ' Everything in this handler is gated on the folder being available: if CreateFolder does
        ' not return True, no setting below is stored and DialogResult is not set here.
        If CreateFolder(strNewPath) = True Then

            ' Path-dependent state is rebuilt only when the normalized path differs from the
            ' current one. Re-saving with an unchanged path keeps the ID grid and the path list as
            ' they are.
            If StrIComp(strNewPath, strUserDataPath) = False Then
                strUserDataPath = strNewPath
                ' The file and folder names are appended directly, so the path is expected to end
                ' in a separator; with "D:\Scan\" this gives "D:\Scan\PSR500.bin" and
                ' "D:\Scan\Audio\".
                strImageFile = strUserDataPath & "PSR500.bin"
                strAudioPath = strUserDataPath & "Audio\"
                CreateFolder(strAudioPath)
                frmIDs.grdIDs.Rows.Clear()

                ' Add user path to the data path list if it doesn't exist on the list
                blnFound = False
                ' Linear search of the remembered paths using the same StrIComp comparison as
                ' above, so a path already on the list is not added twice.
                For intCount = 0 To intDataPaths - 1
                    If StrIComp(strUserDataPath, strDataPaths(intCount)) = True Then
                        blnFound = True
                        Exit For
                    End If
                Next intCount

                If blnFound = False Then
                    ' The upper bound equals the current count, so this grows the array by exactly
                    ' one slot. The combo item and the array entry are added together to keep both
                    ' lists in the same order.
                    ReDim Preserve strDataPaths(intDataPaths)
                    cboDataPath.Items.Add(strUserDataPath)
                    strDataPaths(intDataPaths) = strUserDataPath
                    intDataPaths += 1
                End If
            End If

            ' If image reload flag is checked, delete image file
            If GetCheckedState(chkReloadImage) = True Then
                ' This runs after strImageFile may have been re-pointed above, so it deletes the
                ' image file in the newly chosen data path rather than in the old one.
                If FileExists(strImageFile) = True Then
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(strImageFile)
                End If
            End If

            ' Autosave Interval
            intSaveDataInterval = CInt(Val(txtSaveDataInterval.Text))
            ' Val reads only the leading number, so text such as "abc" gives 0, and negative
            ' values are raised to 0.
            If intSaveDataInterval < 0 Then intSaveDataInterval = 0


            ' Populate variables; a combo with no selection, such as an empty port list, keeps
            ' the current value.
            If cboRadio.SelectedIndex >= 0 Then intRadioType = DirectCast(cboRadio.SelectedItem, ListItem).Data
            ' Each combo item carries its value in ListItem.Data, so the stored setting is that
            ' data and not the displayed text or the list position.
            If cboPort.SelectedIndex >= 0 Then intPort = DirectCast(cboPort.SelectedItem, ListItem).Data
            If cboBaud.SelectedIndex >= 0 Then intBaud = DirectCast(cboBaud.SelectedItem, ListItem).Data
            If cboListTime.SelectedIndex >= 0 Then intListTime = DirectCast(cboListTime.SelectedItem, ListItem).Data
            If cboEDACS.SelectedIndex >= 0 Then intEDACSDisplay = DirectCast(cboEDACS.SelectedItem, ListItem).Data
            If cboSysControlRows.SelectedIndex >= 0 Then intSysControlRows = DirectCast(cboSysControlRows.SelectedItem, ListItem).Data
            If cboIndicatorRows.SelectedIndex >= 0 Then intIndicatorRows = DirectCast(cboIndicatorRows.SelectedItem, ListItem).Data

            ' The audio settings follow the same pattern as the combos above: with no selection,
            ' the previous sample rate or device value stays in place.
            If cboSampleRate.SelectedIndex >= 0 Then intSampleRate = DirectCast(cboSampleRate.SelectedItem, ListItem).Data
            If cboRecord.SelectedIndex >= 0 Then intWavIn = DirectCast(cboRecord.SelectedItem, ListItem).Data
            If cboPlayback.SelectedIndex >= 0 Then intWavOut = DirectCast(cboPlayback.SelectedItem, ListItem).Data

            ' Flow Control
            blnFlowControl = GetCheckedState(chkFlowControl)

            ' Maximum ID display time
            intIDHoldTime = CInt(Val(txtIDHoldTime.Text) * 1000)

            ' Playback Timer
            intPlaybackTimer = CInt(Val(txtPlaybackTimer.Text))

            ' Maximum record time
            intMaxRecordTime = CInt(Val(txtMaxRecordTime.Text))

            ' Single audio input check box
            blnSingleAudio = GetCheckedState(chkSingleAudio)

            ' Audio rollover
            blnAudioRollover = GetCheckedState(chkAudioRollover)

            ' Title bar style
            intTitleBarStyle = DirectCast(cboTitleBar.SelectedItem, ListItem).Data

            ' Title bar hold
            blnTitleBarHold = GetCheckedState(chkTitleBarHold)

            ' User Format
            With lstTitleBarFormat
                ' An empty field list leaves no array at all (Erase), and intTitleBarFields is 0.
                ' Otherwise the array is sized to match the list, so three listed fields give
                ' indexes 0 to 2, and it is filled in list order.
                If .Items.Count = 0 Then
                    intTitleBarFields = 0
                    Erase intTitleBarFormat
                Else
                    intTitleBarFields = .Items.Count
                    ReDim intTitleBarFormat(0 To intTitleBarFields - 1)
                    For intCount = 0 To intTitleBarFields - 1
                        intTitleBarFormat(intCount) = DirectCast(.Items(intCount), ListItem).Data
                    Next intCount
                End If
            End With

            ' Record Level
            blnSetRecordLevel = GetCheckedState(chkRecordLevel)
            intRecordLevel = CInt(Val(txtRecordLevel.Text))
            ' A checked record-level box is turned off when the level is zero, negative or not
            ' numeric, so a level is never applied with a non-positive value.
            If intRecordLevel <= 0 Then blnSetRecordLevel = False

            ' Validate IDHT and PBT
            If intIDHoldTime < 0 Or intIDHoldTime > 60000 Then intIDHoldTime = NOT_SET
            ' The playback timer is clamped to the range 10..1000: an entry of 5 is saved as 10,
            ' and 2000 is saved as 1000.
            If intPlaybackTimer < 10 Then
                intPlaybackTimer = 10
            ElseIf intPlaybackTimer > 1000 Then
                intPlaybackTimer = 1000
            End If

            ' Zero is left as entered and is not clamped. Any other value is forced into 10..600,
            ' so a negative entry such as -5 becomes 10.
            If intMaxRecordTime <> 0 Then
                If intMaxRecordTime < 10 Then
                    intMaxRecordTime = 10
                ElseIf intMaxRecordTime > 600 Then
                    intMaxRecordTime = 600
                End If
            End If

            ' Autostart flag
            blnAutoStart = GetCheckedState(chkAutoStart)

            ' ResumeOnLoad flag
            blnResumeOnLoad = GetCheckedState(chkResumeOnLoad)

            ' CloseCallFix flag
            blnCloseCallFix = GetCheckedState(chkCloseCallFix)

            ' Disable CC flag
            blnDisableCC = GetCheckedState(chkDisableCC)

            ' Include Groups flag
            blnIncludeGroups = GetCheckedState(chkIncludeGroups)

            ' Translate UIDs flag
            blnTranslateUIDs = GetCheckedState(chkTranslateUIDs)

            ' Always On Top flag
            blnAlwaysOnTop = GetCheckedState(chkAlwaysOnTop)

            ' Minimize Controls flag
            blnMinimizeControls = GetCheckedState(chkMinimizeControls)

            ' Display All flag
            blnDisplayAll = GetCheckedState(chkAllSystems)

            ' Record flag
            SetRecordMode(GetCheckedState(chkRecordOn))

            ' Logging flag
            SetLoggingMode(GetCheckedState(chkLogOn))

            ' System Sounds
            strSound1 = Trim$(txtSound1.Text)
            strSound2 = Trim$(txtSound2.Text)

            ' Change foreground colors for active channels
            If ForegroundColor <> txtColorSample.ForeColor Then
                intColor = ForegroundColor.ToArgb
                intNewColor = txtColorSample.ForeColor.ToArgb
                For intSite = 0 To intSystems - 1
                    With udtSystems(intSite)
                        For intChannel = 0 To .intChannels - 1
                            If .udtChannels(intChannel).intColor = intColor Then
                                .blnModified = True
                                .udtChannels(intChannel).intColor = intNewColor
                            End If
                        Next intChannel
                    End With
                Next intSite
            End If

            ' Colors
            ForegroundColor = txtColorSample.ForeColor
            BackgroundColor = txtColorSample.BackColor
            UnidentifiedColor = txtUnidentified.ForeColor
            BackgroundColor = txtUnidentified.BackColor

            ' Key map
            With grdKeyMap
                ' In each key-map row, cell 0 holds the udtKeyMap index, cell 1 holds the
                ' user-defined flag and cell 2 holds the title. When the flag is off, the title is
                ' cleared, so a stale title is never kept for a key that is not user-defined.
                For intRow = 0 To .Rows.Count - 1
                    intSite = CInt(.Rows(intRow).Cells(0).Value)
                    blnUserDefined = CBool(.Rows(intRow).Cells(1).Value)
                    strTitle = CStr(.Rows(intRow).Cells(2).Value)
                    With udtKeyMap(intSite)
                        .blnUserDefined = blnUserDefined
                        If blnUserDefined = True Then
                            .strTitle = strTitle
                        Else
                            .strTitle = ""
                        End If
                    End With
                Next intRow
            End With

            ' Reclassify row numbers
            If intRadioClass = GRE Then
                If intIndicatorRows > 2 Then intIndicatorRows = 2
                If intSysControlRows > 2 Then intSysControlRows = 2
            ElseIf intRadioClass = UNIDEN_III Then
                If intIndicatorRows > 1 Then intIndicatorRows = 1
                intSysControlRows = 1
            End If

            ' Save bank mapping
            SaveBankMapping()

            ' Save settings
            SaveSettings()

            ' Set indicators
            SetIndicators()

            ' Set On Top mode
            frmIDTracker.SetOnTopMode()

            ' Setting DialogResult hides the form without disposing it, so its controls keep their
            ' state for the next showing.
            Me.DialogResult = DialogResult.OK

        End If

    End Sub


    Private Sub grdSystems_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSystems.CellValueChanged

        Dim intRow As Integer = e.RowIndex
        Dim intColumn As Integer = e.ColumnIndex

        ' Changes made while the grid is being filled are ignored, and so are header cells (index
        ' -1), so only user edits to real cells mark a system as modified.
        If blnLoadingSystems Or intRow < 0 Or intColumn < 0 Then Exit Sub

        ' View systems
        If intColumn = CS_SELECTED Then
            With grdSystems
                ' The row's Tag holds the index into udtSystems, so the update does not depend on
                ' where the row appears in the grid.
                Dim intSite As Integer = CInt(.Rows(intRow).Tag)
                udtSystems(intSite).blnModified = True
                udtSystems(intSite).blnSelected = CBool(.Rows(intRow).Cells(intColumn).Value)
            End With
        End If

        DoEvents()

    End Sub

    Private Sub grdSystems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSystems.DoubleClick
        ' A double-click on the systems grid behaves exactly like pressing the Edit button.
        cmdEdit_Click(cmdEdit, New System.EventArgs)
    End Sub


    Private Sub cmdUnidentified_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUnidentified.Click
        With txtUnidentified
            .ForeColor = ColorPicker(.ForeColor, False)
        End With
    End Sub

    Private Sub cmdForeground_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdForeground.Click
        With txtColorSample
            .ForeColor = ColorPicker(.ForeColor, False)
        End With
    End Sub

    Private Sub cmdBackground_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBackground.Click
        With txtColorSample
            ' The chosen background is also copied to the unidentified sample, so a single
            ' background color is previewed behind both text colors.
            .BackColor = ColorPicker(.BackColor, False)
            txtUnidentified.BackColor = .BackColor
        End With
    End Sub

    Private Sub cmdRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRename.Click

        Dim intSite As Integer
        Dim intResponse As Short

        ' Without a selected row there is no Tag to read, so the handler stops before it would
        ' index SelectedRows(0).
        If grdSystems.SelectedRows.Count = 0 Then
            MsgBox("Please select a system.", MsgBoxStyle.OkOnly, strAppTitle)
            Exit Sub
        End If

        ' When several rows are selected, only the first entry of SelectedRows is renamed.
        intSite = CInt(grdSystems.SelectedRows(0).Tag)
        intResponse = MsgBox("This will rename the selected system and associated files!" & vbCrLf _
            & "System: " & udtSystems(intSite).strSystemName & vbCrLf & vbCrLf _
            & "Do you wish to continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strAppTitle)
        If intResponse <> MsgBoxResult.Yes Then Exit Sub

        ' Rename system
        RenameSystem(intSite)

        ' Reload systems in the grid
        LoadSystemList()

    End Sub


    Private Sub chkAllSystems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSystems.CheckedChanged
        ' This takes effect as soon as the box is clicked, not when Save is pressed, so the
        ' reloaded list reflects the new choice.
        blnDisplayAll = GetCheckedState(chkAllSystems)
        LoadSystemList()
    End Sub


    ''' <summary>
    ''' Wired at runtime by LoadBankMapping, not through a Handles clause. The bank number is the
    ''' text after the first 10 characters of the button's name ("cmdSetBank"), so the button named
    ''' cmdSetBank3 copies the text of lblBankTag3 into cboSystem3.
    ''' </summary>
    Private Sub cmdSetBank(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim intBank As Integer
        Dim strBankCtrl As String
        Dim strCboCtrl As String
        Dim strCmdCtrl As String

        strCmdCtrl = CType(sender, Button).Name
        intBank = CInt(Val(Mid$(strCmdCtrl, 11)))

        strBankCtrl = "lblBankTag" & intBank.ToString
        strCboCtrl = "cboSystem" & intBank.ToString

        fraBankMapping.Controls(strCboCtrl).Text = fraBankMapping.Controls(strBankCtrl).Text

    End Sub

    Private Sub LoadBankMapping()

        Dim intSite As Integer
        Dim intBank As Integer
        Dim strLblCtrl As String
        Dim strCboCtrl As String
        Dim strCmdCtrl As String
        Dim lblSite As Label = Nothing
        Dim cboSite As ComboBox = Nothing
        Dim cmdSite As Button = Nothing

        ' Banks are 0-based in udtBanks but 1-based in control names, so bank 0 uses lblBankTag1,
        ' cboSystem1 and cmdSetBank1.
        For intBank = 0 To 9

            strLblCtrl = "lblBankTag" & (intBank + 1).ToString
            strCboCtrl = "cboSystem" & (intBank + 1).ToString
            strCmdCtrl = "cmdSetBank" & (intBank + 1).ToString

            For Each ctlCurrent As Control In Me.fraBankMapping.Controls
                If ctlCurrent.Name = strLblCtrl Then lblSite = DirectCast(ctlCurrent, Label)
                If ctlCurrent.Name = strCboCtrl Then cboSite = DirectCast(ctlCurrent, ComboBox)
                If ctlCurrent.Name = strCmdCtrl Then cmdSite = DirectCast(ctlCurrent, Button)
            Next

            lblSite.Text = udtBanks(intBank).strTag
            With cboSite
                For intSite = 0 To intSystems - 1
                    ' Each bank's combo lists only systems whose type matches the bank's type.
                    ' Each item's data is the index into udtSystems.
                    If udtBanks(intBank).intType = udtSystems(intSite).intSystemType Then .Items.Add(New ListItem(udtSystems(intSite).strSystemName, intSite))
                Next intSite
                ' The bank's stored system index is passed to ListSelectByItem, which matches it
                ' against the item data added above.
                ListSelectByItem(cboSite, udtBanks(intBank).intSystemIndex, -1)
            End With
            SetColorMask(cmdSite)
            AddHandler cmdSite.Click, AddressOf cmdSetBank
        Next intBank

    End Sub

    ''' <summary>
    ''' For each of the ten banks, this reads the combo's trimmed text as a system name and resolves
    ''' it with GetSiteIndex. An empty combo falls back to the bank's tag as the name.
    ''' </summary>
    Private Sub SaveBankMapping()

        Dim strSiteName As String
        Dim cboSite As ComboBox = Nothing
        Dim intIndex As Integer
        Dim intBank As Integer

        For intBank = 0 To 9
            intIndex = -1

            Dim strCboCtrl As String = "cboSystem" & (intBank + 1).ToString

            For Each ctlCurrent As Control In Me.fraBankMapping.Controls
                If ctlCurrent.Name = strCboCtrl Then
                    cboSite = DirectCast(ctlCurrent, ComboBox)
                    Exit For
                End If
            Next ctlCurrent

            strSiteName = Trim$(cboSite.Text)
            If String.IsNullOrEmpty(strSiteName) = True Then
                strSiteName = udtBanks(intBank).strTag
                intIndex = GetSiteIndex(strSiteName, 0)
            Else
                intIndex = GetSiteIndex(strSiteName, 0)
            End If

            ' A non-empty name that GetSiteIndex does not find creates a new system of the bank's
            ' type. For example, with 5 systems, "Metro" becomes entry 5, intSystems becomes 6,
            ' and the bank's intSystemIndex is set to 5.
            If intIndex < 0 And String.IsNullOrEmpty(strSiteName) = False Then
                ' Add this system if it does not exist
                ReDim Preserve udtSystems(intSystems)
                ' The new slot is passed to ClearSystem before its name, file and type are filled
                ' in, and it is flagged as modified.
                ClearSystem(udtSystems(intSystems))
                intIndex = intSystems
                With udtSystems(intSystems)
                    .blnModified = True
                    .strSystemName = strSiteName
                    .strSystemFile = FixSystemName(strSiteName)
                    .intSystemType = udtBanks(intBank).intType
                End With
                intSystems += 1
            End If

            ' The bank always records the resolved name and index, including the fallback tag when
            ' the combo was empty.
            udtBanks(intBank).strSystemName = strSiteName
            udtBanks(intBank).intSystemIndex = intIndex
        Next intBank

    End Sub


    Private Sub cmdFormatLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormatLeft.Click

        Dim blnFound As Boolean
        Dim intItem As Integer
        Dim intCount As Integer
        Dim intField As Integer

        With lstFormatItems
            ' Each selected field is appended to the format list unless an item with the same Data
            ' is already there, so a field appears at most once however often it is added.
            For intItem = 0 To .SelectedItems.Count - 1
                intField = DirectCast(.SelectedItems(intItem), ListItem).Data

                blnFound = False
                With lstTitleBarFormat
                    For intCount = 0 To .Items.Count - 1
                        If intField = DirectCast(.Items(intCount), ListItem).Data Then
                            blnFound = True
                            Exit For
                        End If
                    Next intCount
                End With

                If blnFound = False Then lstTitleBarFormat.Items.Add(New ListItem(DirectCast(.SelectedItems(intItem), ListItem).Text, intField))
            Next intItem
        End With

    End Sub

    Private Sub cmdFormatRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormatRight.Click
        Dim intItem As Integer
        With lstTitleBarFormat
            ' Items are removed from the last selection to the first because each removal shrinks
            ' SelectedItems; a forward loop would skip items or run past the end.
            For intItem = .SelectedItems.Count - 1 To 0 Step -1
                .Items.Remove(.SelectedItems(intItem))
            Next intItem
        End With

    End Sub

    Private Sub cmdFormatUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormatUp.Click
        Dim intSelectedIndex As Integer
        Dim intField As Integer
        Dim strItem As String
        With lstTitleBarFormat
            ' Reordering works on one item at a time; with several selected, only a message is
            ' shown.
            If .SelectedItems.Count > 1 Then
                MsgBox("Please select a single item.", MsgBoxStyle.OkOnly, strAppTitle)
            Else
                intSelectedIndex = .SelectedIndex
                ' An index of 0 (already at the top) or -1 (nothing selected) does nothing.
                If intSelectedIndex > 0 Then
                    intField = DirectCast(.Items(intSelectedIndex), ListItem).Data
                    strItem = DirectCast(.Items(intSelectedIndex), ListItem).ToString
                    .Items.Remove(.SelectedItem)
                    ' The item is re-created with the same text and Data one position higher. It
                    ' is then reselected, so repeated clicks keep moving it upward.
                    .Items.Insert(intSelectedIndex - 1, New ListItem(strItem, intField))
                    .SelectedIndex = intSelectedIndex - 1
                End If
            End If
        End With
    End Sub

    Private Sub cmdFormatDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormatDown.Click
        Dim intSelectedIndex As Integer
        Dim strItem As String
        Dim intField As Integer
        With lstTitleBarFormat
            If .SelectedItems.Count > 1 Then
                MsgBox("Please select a single item.", MsgBoxStyle.OkOnly, strAppTitle)
            Else
                intSelectedIndex = .SelectedIndex
                ' Moving down is allowed only when a row is selected and it is not already the
                ' last one.
                If intSelectedIndex >= 0 AndAlso intSelectedIndex < .Items.Count - 1 Then
                    intField = DirectCast(.Items(intSelectedIndex), ListItem).Data
                    strItem = DirectCast(.Items(intSelectedIndex), ListItem).ToString
                    .Items.Remove(.SelectedItem)
                    .Items.Insert(intSelectedIndex + 1, New ListItem(strItem, intField))
                    .SelectedIndex = intSelectedIndex + 1
                End If
            End If
        End With

    End Sub

    Private Sub cboTitleBar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTitleBar.SelectedIndexChanged
        ' Only the second entry (index 1) enables the format frame and the hold check box. Any
        ' other choice, or no selection at all, disables them.
        If cboTitleBar.SelectedIndex = 1 Then
            fraUserFormat.Enabled = True
            chkTitleBarHold.Enabled = True
        Else
            fraUserFormat.Enabled = False
            chkTitleBarHold.Enabled = False
        End If
    End Sub

    Private Sub lblAudioPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAudioPath.DoubleClick
        ViewFolder(strAudioPath)
    End Sub

    Private Sub lblDataPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDataPath.DoubleClick
        ViewFolder(strUserDataPath)
    End Sub

    Private Sub lblIniFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIniFile.DoubleClick
        ViewFile(strIniFile)
    End Sub


    Private Sub mnuCopySystems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopySystems.Click
        CopyGrid(grdSystems, "")
    End Sub

    Private Sub mnuCopyKeyMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyKeyMap.Click
        CopyGrid(grdKeyMap, "")
    End Sub

End Class
