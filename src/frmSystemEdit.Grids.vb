Option Strict Off

Partial Friend Class frmSystemEdit
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdRRImport As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents cmdSelectAll As System.Windows.Forms.Button

    Public Sub StartEdit(ByVal intSystem As Integer, ByVal intID As UInteger)
        ' Show the dialog box and allow the editing of the system settings.

        ' Set the currently editing system information.
        intEditID = intID
        ' Edits go to the copy in udtEditSys made below, so the entry in udtSystems is not changed
        ' by this method.
        intEditSystem = intSystem

        ' Create a copy of the current system to work with.
        modSystems.CopySystem(udtSystems(intEditSystem), udtEditSys)

        ' In this form, types 2 and below are shown and checked as frequencies; higher types use
        ' IDs and also show the trunking tab.
        If udtSystems(intEditSystem).intSystemType <= SYS_CUSTOM Then
            tabTrunking.Hide()
        Else
            tabTrunking.Show()
        End If

        ' Show the dialog box.
        Me.ShowDialog()
    End Sub

    Private Sub AddChannelEntry(ByVal udtEntry As CHANNEL)
        Dim lngRow As Integer

        ' Configure the channel entry.
        lngRow = grdChannels.Rows.Add()

        With grdChannels.Rows(lngRow)

            ' IIf evaluates both arguments, so FormatFrequency and FormatID are both called for
            ' every row whichever result is used.
            .Cells(CS_ID).Value = IIf(intSystemType <= SYS_CUSTOM, FormatFrequency(udtEntry.intID, True), FormatID(intSystemType, udtEntry.intID))
            .Cells(CS_DESCRIPTION).Value = udtEntry.strDescription
            .Cells(CS_DESCRIPTION).Style.ForeColor = IntToColor(udtEntry.intColor)
            ' Bit 2 of intFlags drives the Identified column and bit 4 drives Priority.
            ' ReadChannels writes these same bits back.
            .Cells(CS_IDENTIFY).Value = IIf(udtEntry.intFlags And FLAG_IDENTIFIED, CheckState.Checked, CheckState.Unchecked)
            .Cells(CS_PRIORITY).Value = IIf(udtEntry.intFlags And FLAG_PRIORITY, CheckState.Checked, CheckState.Unchecked)
            .Cells(CS_SQUELCH).Value = CodeToSquelch(udtEntry.intSquelchCode)
            .Cells(CS_COMMENTS).Value = udtEntry.strComments
            .Cells(CS_SITES).Value = udtEntry.intSites

        End With
    End Sub

    Private Function AddImportEntry(ByVal intID As UInteger, ByVal strDescription As String, ByVal strComment As String, ByVal blnOverwrite As Boolean) As Integer
        ' Add a frequency from an import source to the system. Add to the end of
        ' the channel array list. Overwrite the entry if it exists.

        Dim intLoop As Integer
        Dim intFound As Integer = -1
        Dim udtChan As New CHANNEL

        ' Import matching uses the ID only and ignores the squelch code. The first matching
        ' channel is the one overwritten.
        For intLoop = 0 To udtEditSys.intChannels - 1
            If intID = udtEditSys.udtChannels(intLoop).intID Then
                intFound = intLoop
                Exit For
            End If
        Next

        ' If we are not to overwrite existing entries and an entry already
        ' exists, don't update it.
        If Not blnOverwrite And intFound >= 0 Then
            ' Returns 0 when an existing entry is kept and 1 when an entry is added or updated, so
            ' callers can count the changes.
            Return 0
        End If

        ' Check if already present and update.
        If intFound < 0 Then
            ClearChannel(udtChan)

            ' Add a new entry.
            udtChan.intID = intID
            udtChan.strDescription = strDescription
            udtChan.strComments = strComment

            ' The array grows by one slot per new entry. intChannels is the count, which equals
            ' the old upper bound plus one.
            ReDim Preserve udtEditSys.udtChannels(udtEditSys.intChannels)
            udtEditSys.udtChannels(udtEditSys.intChannels) = udtChan
            udtEditSys.intChannels += 1
        Else
            ' Update the existing entry.
            udtEditSys.udtChannels(intFound).intID = intID
            udtEditSys.udtChannels(intFound).strDescription = strDescription
            udtEditSys.udtChannels(intFound).strComments = strComment
        End If

        Return 1
    End Function

    Private Sub DisplayChannels()
        ' Display the channels currently in the system into the channels grid.

        Dim lngLoop As Integer

        ' Don't respond to cell change events.
        blnLoadingIDs = True

        ' Clear the current selections.
        udtChanSelect.Initialize()
        ClearChannel(udtActiveChannel)

        ' Remove all items from the grid.
        grdChannels.Rows.Clear()

        ' Add each channel.
        For lngLoop = 0 To udtEditSys.intChannels - 1
            AddChannelEntry(udtEditSys.udtChannels(lngLoop))
        Next

        ' DoEvents lets queued grid events run while blnLoadingIDs is still True, so they are
        ' ignored before the flag is cleared.
        DoEvents()
        blnLoadingIDs = False
    End Sub

    Private Sub DisplayFrequencies()
        ' Display the frequencies for each site.
        Dim udtSite As SITE
        Dim lngLoop As Integer
        Dim strSiteName As String
        Dim lngColumn As Integer

        ' Clear the current selections.
        udtFreqSelect.Initialize()

        ' Clear existing entries.
        grdFrequencies.Rows.Clear()

        ' Add channels for each site.
        For lngLoop = 0 To udtEditSys.intSites - 1
            udtSite = udtEditSys.udtSites(lngLoop)
            strSiteName = udtSite.strName

            ' Add frequencies.
            For lngColumn = 0 To udtSite.intFrequencies - 1
                ' GridAddRow takes tab-separated fields, here the site name and the frequency.
                Call GridAddRow(grdFrequencies, strSiteName & vbTab & FormatFrequency(udtSite.udtFrequencies(lngColumn).intFrequency, False))
            Next
        Next

        FitLastColumn(grdFrequencies)
    End Sub

    Private Sub DisplayRadios()
        Dim lngLoop As Integer


        ' Clear the current selections.
        udtRadioSelect.Initialize()

        ' Remove all entries.
        grdUIDs.Rows.Clear()

        For lngLoop = 0 To udtEditSys.intUIDs - 1

            ' Unit IDs are listed as raw numbers, not passed through FormatID like channel IDs.
            Call GridAddRow(grdUIDs, udtEditSys.udtUIDs(lngLoop).intID & vbTab & udtEditSys.udtUIDs(lngLoop).strDescription)

        Next

        ' fudge to show correct display (not scrolled horizontally)
        FitLastColumn(grdUIDs)

    End Sub

    Private Sub cboAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAlerts.SelectedIndexChanged
        SetModified()
    End Sub

    Private Sub cboLogMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLogMode.SelectedIndexChanged
        SetModified()
    End Sub

    Private Sub cboRecordMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecordMode.SelectedIndexChanged
        SetModified()
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Dim lngResult As Integer
        Dim strFilename As String
        Dim strFileSpec As String
        Dim strFilters As String
        Dim strLogName As String = ""
        Dim strExt As String
        Dim strPath As String = ""

        strLogName = ""
        strExt = ""
        SplitPath(udtEditSys.strLogFile, strPath, strLogName, strExt)
        ' With no folder in the current log file path, the browse starts in the user data folder.
        If String.IsNullOrEmpty(strPath) Then strPath = strUserDataPath
        ' With no file name in the current log file, the suggested name is built from the system
        ' name with a .log extension.
        If String.IsNullOrEmpty(strLogName) Then
            strFileSpec = FixSystemName(udtEditSys.strSystemName) & ".log"
            strLogName = FixSystemName(udtEditSys.strSystemName) & ".log"
        Else
            strFileSpec = strLogName & "." & strExt
            strLogName = strLogName & "." & strExt
        End If

        strFilters = "Log Files (*.log)|*.log|All(*.*)|*.*"
        lngResult = GetOpenFilename("Locate Log File", strFilters, 0, strLogName, strPath, ".log", strFileSpec)

        ' Only the file title is put in the text box, not the folder.
        If Not String.IsNullOrEmpty(strFileSpec) Then
            SetModified()
            txtLogFile.Text = strFileSpec
        End If

    End Sub

    ''' <summary>
    ''' Cancel still goes through SaveCheck. The dialog stays open when SaveCheck returns False, and
    ''' is hidden rather than closed when it returns True.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Save changes to the current system before exiting.

        If SaveCheck() = True Then
            ' Hide the dialog box.
            Me.DialogResult = DialogResult.Cancel
        End If

    End Sub

    Private Function ReadChannels() As Boolean
        ' Read the contents of the Channels table into the channels array.

        Dim udtID As UInteger
        Dim lngLoop As Integer
        Dim lngLoop2 As Integer
        Dim intSquelchCode As Integer
        Dim lngActual As Integer
        Dim blnValid As Boolean = True
        Dim grdRow As DataGridViewRow
        Dim strDescription As String

        Try
            ' Change the channel array size to match the currently configured number
            ' of channels.
            intChannels = grdChannels.Rows.Count

            ' Check if no entries.
            If intChannels = 0 Then
                ' Clear the array.
                udtChannels = Nothing
                Return True
            End If

            ReDim udtChannels(intChannels - 1)

            ' Clear entries in validation errors form.
            frmItemList.lstItems.Items.Clear()
            lngActual = 0

            ' Errors from all rows are gathered into frmItemList before anything is shown, so the
            ' user sees every problem at once.
            For Each grdRow In grdChannels.Rows
                ' Read the row into the channel array.

                ' Get ID value.
                udtID = ConvertID(intSystemType, grdRow.Cells(CS_ID).Value)
                strDescription = Trim(grdRow.Cells(CS_DESCRIPTION).Value)
                intSquelchCode = SquelchToCode(grdRow.Cells(CS_SQUELCH).Value)

                ' Test if a zero ID was given.
                If udtID = 0 And Not String.IsNullOrEmpty(strDescription) Then
                    ' Not allowed!
                    blnValid = False
                    frmItemList.lstItems.Items.Add("Invalid ID: " & FormatID(intSystemType, udtID) & " - " & strDescription)
                ElseIf udtID > 0 Then

                    ' Add these values into the array.
                    udtChannels(lngActual).intID = udtID
                    udtChannels(lngActual).strDescription = strDescription

                    ' Read the flags.
                    udtChannels(lngActual).intFlags = IIf(grdRow.Cells(CS_IDENTIFY).Value, FLAG_IDENTIFIED, FLAG_UNIDENTIFIED) + IIf(grdRow.Cells(CS_PRIORITY).Value, FLAG_PRIORITY, 0)

                    udtChannels(lngActual).intSquelchCode = intSquelchCode
                    udtChannels(lngActual).strComments = grdRow.Cells(CS_COMMENTS).Value
                    udtChannels(lngActual).intColor = grdRow.Cells(CS_DESCRIPTION).Style.ForeColor.ToArgb
                    ' An unset cell ForeColor is Color.Empty, whose ARGB value is 0. The form
                    ' foreground color is stored in its place.
                    If udtChannels(lngActual).intColor = 0 Then
                        udtChannels(lngActual).intColor = ForegroundColor.ToArgb
                    End If
                    lngActual += 1
                End If

            Next

            ' Check that intChannels is equal to lngActual
            If lngActual <> intChannels Then
                If intChannels = 0 Then
                    udtChannels = Nothing
                    Return True
                End If

                ' Resize the array.
                intChannels = lngActual
                ' If every row was dropped, this leaves a zero-length array and intChannels at 0.
                ReDim Preserve udtChannels(intChannels - 1)
            End If

            ' Check for duplicate entries.
            For lngLoop = 0 To intChannels - 1
                udtID = udtChannels(lngLoop).intID
                intSquelchCode = udtChannels(lngLoop).intSquelchCode

                For lngLoop2 = 0 To intChannels - 1
                    If lngLoop <> lngLoop2 Then
                        ' A duplicate needs both the same ID and the same squelch code, so one ID
                        ' with different squelch codes is allowed. Every pair is seen from both
                        ' sides, so two equal rows add two messages and three equal rows add six.
                        If udtID = udtChannels(lngLoop2).intID And intSquelchCode = udtChannels(lngLoop2).intSquelchCode Then
                            blnValid = False
                            If intSystemType <= SYS_CUSTOM Then
                                frmItemList.lstItems.Items.Add("Duplicate Frequency: " & FormatFrequency(udtChannels(lngLoop).intID, False) & " - " & udtChannels(lngLoop).strDescription & IIf(intSquelchCode <> 0, " " & CodeToSquelch(intSquelchCode), ""))
                            Else
                                frmItemList.lstItems.Items.Add("Duplicate ID: " & FormatID(intSystemType, udtChannels(lngLoop).intID) & " - " & udtChannels(lngLoop).strDescription & IIf(intSquelchCode <> 0, " " & CodeToSquelch(intSquelchCode), ""))
                            End If
                        End If
                    End If
                Next
            Next
            ' By this point intChannels and udtChannels already hold the rows read from the grid,
            ' even when False is returned.
            If blnValid = False Then

                ' Show the error list.
                frmItemList.Text = "ID/Frequency Errors!"
                ' The list is shown modally and False is returned, so the caller can stop the
                ' save.
                frmItemList.ShowDialog()
                Return False

            End If

            ' OK we were successful.
            Return True

        Catch ex As Exception

            ' Any exception is reported and treated as a failed read.
            frmError.Display(strAppTitle, "Application Error!", ex, Me.Name, "ReadChannels", Nothing)
            Return False

        End Try
    End Function

    Private Sub DisplayLockouts()

        Dim lngLoop As Integer
        Dim udtID As UInteger
        Dim strDescription As String
        Dim intSquelch As Integer
        Dim lngLoop2 As Integer
        Dim strID As String
        Dim lngRow As Integer

        grdLockouts.Rows.Clear()

        ' The delete buttons are enabled only while there is at least one lockout.
        If udtEditSys.intLockouts > 0 Then
            cmdDeleteLockout.Enabled = True
            cmdDeleteAllLockouts.Enabled = True
        Else
            cmdDeleteLockout.Enabled = False
            cmdDeleteAllLockouts.Enabled = False
        End If

        For lngLoop = 0 To udtEditSys.intLockouts - 1
            strDescription = "Unknown"
            udtID = udtEditSys.udtLockouts(lngLoop).intID
            intSquelch = udtEditSys.udtLockouts(lngLoop).intSquelch

            ' Try and find the description.
            For lngLoop2 = 0 To udtEditSys.intChannels - 1
                ' A lockout takes its description from the channel with the same ID and squelch
                ' code. Without such a channel it shows "Unknown".
                If udtID = udtEditSys.udtChannels(lngLoop2).intID And intSquelch = udtEditSys.udtChannels(lngLoop2).intSquelchCode Then
                    strDescription = udtEditSys.udtChannels(lngLoop2).strDescription
                    Exit For
                End If
            Next

            udtID = udtEditSys.udtLockouts(lngLoop).intID
            If intSystemType <= SYS_CUSTOM Then
                strID = FormatFrequency(udtID, False)
            Else
                strID = FormatID(intSystemType, udtID)
            End If

            ' Add the new entry
            lngRow = GridAddRow(grdLockouts, strID & vbTab & strDescription & vbTab & Format(udtEditSys.udtLockouts(lngLoop).dtmTime, strLogTimeFmt) & vbTab & udtEditSys.udtLockouts(lngLoop).strComment)

            ' Store the channel index.
            grdLockouts.Rows(lngRow).Tag = FormatChannelIndex(udtID, intSquelch)

        Next

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' With nothing selected, no confirmation is asked and nothing is marked modified.
            If udtChanSelect.intSelectCount = 0 Then Exit Sub

            ' Get confirmation from the user before deleting.

            If AskDeleteSelected(udtChanSelect.intSelectCount) = False Then Exit Sub

            ' Remove any selected entries from the grid.
            RemoveSelectedRows(grdChannels, udtChanSelect)

            ' The form is marked modified only after rows were actually removed.
            SetModified()

        Catch ex As Exception
            frmError.Display(strAppTitle, "Application Error!", ex, Me.Name, "cmdDelete_Click", Nothing)
        End Try
    End Sub

    Private Sub cmdLimitAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLimitAdd.Click
        ' Add a limit to the limits list.

        Dim blnEnabled As Boolean
        Dim blnExclude As Boolean
        Dim intHi As Integer
        Dim intLo As Integer
        Dim strName As String = ""

        ' The limit values come back through the ByRef arguments. They are stored only when
        ' Display returns True.
        If frmIDLimits.Display(strName, intSystemType, intLo, intHi, blnExclude, blnEnabled) Then
            SetModified()

            ' Save in the array.
            ReDim Preserve udtEditSys.udtIDLimits(udtEditSys.intIDLimits)
            ' The new limit goes in the slot just added. intIDLimits stays the count and is raised
            ' after the fill.
            With udtEditSys.udtIDLimits(udtEditSys.intIDLimits)
                .strName = strName
                .intLo = intLo
                .intHi = intHi
                .blnExclude = blnExclude
                .blnEnabled = blnEnabled
            End With
            udtEditSys.intIDLimits += 1

            ' Display in the listbox.
            DisplayIDLimits()
        End If

        ' The limits form is closed and disposed whether or not a limit was added.
        frmIDLimits.Close()
        frmIDLimits.Dispose()

    End Sub

End Class
