' Shows a tab-separated log file in a grid, with an optional filter on one column. Display or the
' Open and Reload menus call LoadLog, which reads the file into udtLog and maps each file column
' to a field through udtFields. DisplayLog then rebuilds the grid from udtLog, keeping only the
' rows whose chosen field matches strFilter. The filter state lives in intFilter and strFilter. It
' is set by Display, by the grid's context menu (which uses the cell recorded on mouse-down), and
' cleared by the Clear Filter menus.
Option Strict On
Option Explicit On

Public Class frmLogViewer
    ''' <summary>
    ''' Links a column header name in the log file to a field code (one of the MAP_ constants) and
    ''' to that column's position in the current file, with -1 meaning absent.
    ''' </summary>
    Private Structure MAP
        Public strName As String
        Public intField As Integer
        Public intIndex As Integer

        Public Sub New(ByVal _strName As String, ByVal _intField As Integer, ByVal _intIndex As Integer)
            strName = _strName
            intField = _intField
            intIndex = _intIndex
        End Sub
    End Structure

    ''' <summary>
    ''' One parsed log line. LoadLog fills only the string members, and DisplayLog filters and shows
    ''' them.
    ''' </summary>
    Private Structure LOG_ENTRY
        Public strSystem As String
        Public strID As String
        Public strSquelch As String
        Public strDescription As String
        Public strUID As String
        Public strTime As String
        Public strLength As String
        Public strHit As String
        Public strSignal As String
        Public strLocation As String
        Public intSystem As Integer
        Public intID As UInteger
        Public intSquelchCode As Integer
        Public intUID As Integer
        Public dtmTime As Date
        Public dblLength As Double
        Public intHit As Integer
        Public intSignal As Integer
        Public intColor As Integer
    End Structure

    Private strLogFile As String = ""

    ''' <summary>
    ''' Field codes run 1 to 10 in grid column order, so a code minus one is both an index into
    ''' udtFields and a grid column index.
    ''' </summary>
    Const MAP_SYSTEM = 1
    Const MAP_ID = 2
    Const MAP_SQUELCH = 3
    Const MAP_DESCRIPTION = 4
    Const MAP_UNIT_ID = 5
    Const MAP_TIME = 6
    Const MAP_LENGTH = 7
    Const MAP_HIT = 8
    Const MAP_SIGNAL = 9
    Const MAP_LOCATION = 10

    ''' <summary>
    ''' Zero means no filter; otherwise it is a MAP_ code, and strFilter must equal that field's
    ''' text, ignoring case.
    ''' </summary>
    Private intFilter As Integer = 0
    Private strFilter As String = ""
    Private intSelectRow As Integer = 0
    Private intSelectCol As Integer = 0
    ''' <summary>
    ''' Filter proposed by the context menu, captured when it opens and applied only if
    ''' mnuFilterGrid is clicked.
    ''' </summary>
    Private intSelectFilter As Integer
    Private strSelectFilter As String

    ''' <summary>
    ''' Count of entries in udtFields; it equals the highest MAP_ code because the array holds one
    ''' entry per code in order.
    ''' </summary>
    Private intFields As Integer = MAP_LOCATION
    ''' <summary>
    ''' The names must match the header text in the log file, ignoring case, for LoadLog to find the
    ''' columns. The -1 indexes are replaced on every load.
    ''' </summary>
    Private udtFields() As MAP = {New MAP("System", MAP_SYSTEM, -1), _
                                  New MAP("ID/Freq", MAP_ID, -1), _
                                  New MAP("Squelch", MAP_SQUELCH, -1), _
                                  New MAP("Description", MAP_DESCRIPTION, -1), _
                                  New MAP("Unit ID", MAP_UNIT_ID, -1), _
                                  New MAP("Time", MAP_TIME, -1), _
                                  New MAP("Duration", MAP_LENGTH, -1), _
                                  New MAP("Hits", MAP_HIT, -1), _
                                  New MAP("Signal", MAP_SIGNAL, -1), _
                                  New MAP("Location", MAP_LOCATION, -1)}

    ''' <summary>
    ''' Number of valid entries in udtLog; udtLog is Nothing when it is zero.
    ''' </summary>
    Private intLogSize As Integer
    Private udtLog() As LOG_ENTRY

    ''' <summary>
    ''' Opens the log of system intSystem, and when intID is nonzero, filters to rows whose ID/Freq
    ''' text equals the formatted ID. If intSystem is out of range, nothing is loaded and the form
    ''' is shown with whatever it held before.
    ''' </summary>
    Public Sub Display(ByVal intSystem As Integer, ByVal intID As System.UInt32)
        Dim strFile As String

        strFile = ""
        If intSystem >= 0 And intSystem < intSystems Then
            strFile = udtSystems(intSystem).strLogFile
            ' With intID = 0 the whole log is shown; a filter from an earlier call is dropped.
            intFilter = 0
            If intID > 0 Then
                intFilter = MAP_ID

                ' System types up to SYS_CUSTOM hold frequencies, so the ID is formatted as one;
                ' other types use the ID format. The resulting text must match the log's ID/Freq
                ' column exactly, apart from case, or no rows are shown.
                If udtSystems(intSystem).intSystemType <= SYS_CUSTOM Then
                    strFilter = FormatFrequency(intID, False)
                Else
                    strFilter = FormatID(udtSystems(intSystem).intSystemType, intID)
                End If

            End If

            ' When loading fails, the grid is not rebuilt and keeps its earlier rows.
            If LoadLog(strFile) Then
                DisplayLog()
            End If
        End If
        Me.Show()
    End Sub


    ''' <summary>
    ''' Opens the given log file path with no filter.
    ''' </summary>
    Public Sub Display(ByVal strLog As String)

        ' A filter from an earlier call is dropped, so the whole log is shown.
        intFilter = 0
        If LoadLog(strLog) Then
            DisplayLog()
        End If
        Me.Show()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from udtLog, then updates the filter menu caption with the filter and the
    ''' visible count. For example, 3 matching entries out of 40 shows "Entries: 3 of 40".
    ''' </summary>
    Private Sub DisplayLog()
        Dim intCount As Integer = 0
        Dim strDisplay As String

        grdLog.Rows.Clear()
        For intItem = 0 To intLogSize - 1
            With udtLog(intItem)
                Dim blnDisplay As Boolean
                If intFilter = 0 Then
                    blnDisplay = True
                Else
                    blnDisplay = False
                    ' Each case compares one field; unmatched rows stay hidden. A field absent
                    ' from the file is Nothing, which StrComp treats like an empty string.
                    Select Case intFilter
                        Case MAP_SYSTEM
                            If StrComp(strFilter, .strSystem, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_ID
                            If StrComp(strFilter, .strID, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_SQUELCH
                            If StrComp(strFilter, .strSquelch, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_DESCRIPTION
                            If StrComp(strFilter, .strDescription, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_UNIT_ID
                            If StrComp(strFilter, .strUID, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_TIME
                            If StrComp(strFilter, .strTime, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_LENGTH
                            If StrComp(strFilter, .strLength, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_HIT
                            If StrComp(strFilter, .strHit, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_SIGNAL
                            If StrComp(strFilter, .strSignal, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                        Case MAP_LOCATION
                            If StrComp(strFilter, .strLocation, CompareMethod.Text) = 0 Then
                                blnDisplay = True
                            End If
                    End Select
                End If

                ' The tab-joined order must match the grid's columns and the MAP_ codes, because
                ' cmsLog_Opening turns a column index back into a code.
                strDisplay = .strSystem & vbTab & _
                             .strID & vbTab & _
                             .strSquelch & vbTab & _
                             .strDescription & vbTab & _
                             .strUID & vbTab & _
                             .strTime & vbTab & _
                             .strLength & vbTab & _
                             .strHit & vbTab & _
                             .strSignal & vbTab & _
                             .strLocation
                If blnDisplay Then
                    intCount = intCount + 1
                    GridAddRow(grdLog, strDisplay)
                End If
            End With
        Next

        If intFilter = 0 Then
            mnuClearFilter.Enabled = False
            mnuFilter.Text = "Filter: None  Entries: " & intLogSize.ToString
        Else
            mnuClearFilter.Enabled = True
            ' intFilter - 1 indexes udtFields, whose order follows the MAP_ codes; for example
            ' MAP_ID (2) gives "ID/Freq".
            mnuFilter.Text = "Filter: " & udtFields(intFilter - 1).strName & " = " & strFilter & _
                             "  Entries: " & intCount.ToString & " of " & intLogSize.ToString
        End If
    End Sub

    ''' <summary>
    ''' Reads strLog into udtLog and returns True on success. The old log is discarded first, so
    ''' after an error the log is empty and False is returned. strLogFile is set before opening, so
    ''' Reload retries the same path even when this load failed.
    ''' </summary>
    Private Function LoadLog(ByVal strLog As String) As Boolean
        Dim intFile As Integer
        Dim strItems() As String = Nothing
        Dim intItem As Integer
        Dim intFieldIndex As Integer
        Dim intEntries As Integer

        LoadLog = False
        intLogSize = 0
        udtLog = Nothing
        Try
            strLogFile = strLog
            lblLogFile.Text = strLogFile

            ' Default column positions for a file without a header line. System, ID and Squelch
            ' take columns 0 to 2; Time and Duration take 3 and 4; Description and Unit ID take 5
            ' and 6; and Hits, Signal and Location take 7 to 9.
            For I As Integer = 0 To intFields - 1
                With udtFields(I)
                    .intIndex = CInt(Choose(I + 1, 0, 1, 2, 5, 6, 3, 4, 7, 8, 9))
                End With
            Next

            intFile = FreeFile()

            FileOpen(intFile, strLog, OpenMode.Input)
            Do While Not EOF(intFile)
                Dim strLine As String = Trim(LineInput(intFile))

                intEntries = ParseLine(strLine, strItems, vbTab, False, False)
                ' Any line containing "ID/Freq" is taken as a header and replaces the column
                ' mapping for the lines that follow. A field whose name is not found keeps index
                ' -1 and is left empty.
                If InStr(strLine, "ID/Freq") > 0 Then
                    For I As Integer = 0 To intFields - 1
                        udtFields(I).intIndex = -1
                    Next
                    ' For example, the header "Time<tab>System<tab>ID/Freq" maps Time to 0, System
                    ' to 1 and ID to 2, and all other fields to -1.
                    For intItem = 0 To intEntries - 1
                        strLine = strItems(intItem)
                        For intFieldIndex = 0 To intFields - 1
                            If StrComp(strLine, udtFields(intFieldIndex).strName, CompareMethod.Text) = 0 Then
                                udtFields(intFieldIndex).intIndex = intItem
                                Exit For
                            End If
                        Next
                    Next
                Else
                    ' Lines with two or fewer items, including blank lines, are skipped rather
                    ' than stored.
                    If intEntries > 2 Then
                        ' Grows the array by one slot for each stored line; intLogSize is the
                        ' index of the new slot until it is incremented below.
                        ReDim Preserve udtLog(intLogSize)
                        For intFieldIndex = 0 To intFields - 1
                            With udtLog(intLogSize)
                                intItem = udtFields(intFieldIndex).intIndex
                                ' Guards against a mapped column that this particular line is too
                                ' short to contain.
                                If intItem >= 0 And intItem < intEntries Then
                                    Select Case udtFields(intFieldIndex).intField
                                        Case MAP_SYSTEM
                                            .strSystem = strItems(intItem)
                                        Case MAP_ID
                                            .strID = strItems(intItem)
                                        Case MAP_SQUELCH
                                            .strSquelch = strItems(intItem)
                                        Case MAP_DESCRIPTION
                                            .strDescription = strItems(intItem)
                                        Case MAP_UNIT_ID
                                            ' A Unit ID of "0" is stored as empty, so it shows
                                            ' blank and is filtered as empty.
                                            .strUID = CStr(IIf(strItems(intItem) = "0", "", strItems(intItem)))
                                        Case MAP_TIME
                                            .strTime = strItems(intItem)
                                        Case MAP_LENGTH
                                            .strLength = strItems(intItem)
                                        Case MAP_HIT
                                            .strHit = strItems(intItem)
                                        Case MAP_SIGNAL
                                            .strSignal = strItems(intItem)
                                        Case MAP_LOCATION
                                            .strLocation = strItems(intItem)
                                    End Select
                                End If
                            End With
                        Next
                        intLogSize = intLogSize + 1
                    End If
                End If
            Loop
            LoadLog = True
        Catch ex As Exception
            frmError.Display(strAppTitle, "Error loading log file: " & strLog, ex, Me.Name, "LoadLog", Nothing)
        Finally
            ' Runs on success and on error, so the file handle is released either way.
            iFileClose(intFile)
        End Try

    End Function

    ''' <summary>
    ''' Restores the column widths saved by FormClosing and aligns the columns. The numeric columns
    ''' (ID, Squelch, Time, Duration, Hits, Signal) are right-aligned and the text columns
    ''' left-aligned. Both loops assume the grid has at least MAP_LOCATION columns.
    ''' </summary>
    Private Sub frmLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormCaption(Me)
        FormRestorePosition(Me, True)
        HTMLHelp.HelpNamespace = strHelpFile
        With grdLog
            .RowsDefaultCellStyle.ForeColor = ForegroundColor
            .RowsDefaultCellStyle.BackColor = BackgroundColor

            For I As Integer = 0 To MAP_LOCATION - 1
                .Columns(I).Width = intLVColumns(I)
                .Columns(I).DefaultCellStyle.Alignment = CType(Choose(I + 1, _
                                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                                      DataGridViewContentAlignment.MiddleLeft, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleRight, _
                                                                      DataGridViewContentAlignment.MiddleLeft), DataGridViewContentAlignment)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Saves the form position and the current column widths into intLVColumns, so that the next
    ''' Load reuses them.
    ''' </summary>
    Private Sub frmLogViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        FormSavePosition(Me)
        With grdLog
            For I As Integer = 0 To MAP_LOCATION - 1
                intLVColumns(I) = .Columns(I).Width
            Next
        End With
    End Sub

    Private Sub frmLogViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' A minimized form has an empty client area, which would give zero or negative control
        ' sizes.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        With Me
            ' Keeps equal margins: the grid's left offset is reused as its right and bottom
            ' margin.
            grdLog.Width = .ClientRectangle.Width - (grdLog.Left * 2)
            grdLog.Height = .ClientRectangle.Height - (grdLog.Top + grdLog.Left)
            lblLogFile.Width = .ClientRectangle.Width - (lblLogFile.Left + grdLog.Left)
        End With
    End Sub

    Private Sub mnuClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFilter.Click
        intFilter = 0
        strFilter = ""
        Call DisplayLog()
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rereads the last opened file, keeping the current filter.
    ''' </summary>
    Private Sub mnuReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReload.Click

        If String.IsNullOrEmpty(strLogFile) Then Exit Sub

        If LoadLog(strLogFile) Then
            DisplayLog()
        End If

    End Sub

    ''' <summary>
    ''' Loads a user-chosen .log file; cancelling the dialog gives an empty path and leaves
    ''' everything as it was.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim strFile As String
        strFile = GetFileDialog("Open Log File", "Log Files (*.log)|*.log", strUserDataPath)
        If String.IsNullOrEmpty(strFile) Then Exit Sub
        If LoadLog(strFile) Then
            DisplayLog()
        End If

    End Sub

    ''' <summary>
    ''' After confirmation, deletes the file itself, clears the in-memory log and filter, and
    ''' redraws an empty grid. strLogFile is kept.
    ''' </summary>
    Private Sub mnuClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearLog.Click
        If String.IsNullOrEmpty(strLogFile) Then Exit Sub

        If Not FileExists(strLogFile) Then
            Exit Sub
        End If
        If MsgBox(strLogFile & vbCrLf & vbCrLf & _
                  "Delete Log File?", MsgBoxStyle.YesNo, strAppTitle) = MsgBoxResult.Yes Then
            Kill(strLogFile)
            intFilter = 0
            strFilter = ""
            intLogSize = 0
            udtLog = Nothing
            Call DisplayLog()
        End If
    End Sub

    ''' <summary>
    ''' Applies the filter captured when the context menu opened.
    ''' </summary>
    Private Sub mnuFilterGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterGrid.Click
        intFilter = intSelectFilter
        strFilter = strSelectFilter
        Call DisplayLog()
    End Sub

  ''' <summary>
  ''' Offers a filter on the cell last pressed. The menu is cancelled when no data cell was hit: a
  ''' header click gives row or column -1, and an empty cell has no value.
  ''' </summary>
  Private Sub cmsLog_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsLog.Opening
    If intSelectRow < 0 Or intSelectCol < 0 Or intSelectRow >= grdLog.Rows.Count Then
      e.Cancel = True
      Exit Sub
    End If
    If grdLog.Rows.Item(intSelectRow).Cells(intSelectCol).Value Is Nothing Then
      e.Cancel = True
      Exit Sub
    End If

    ' A grid column index plus one is the MAP_ code; for example, column 3 (Description) gives
    ' MAP_DESCRIPTION, which is 4.
    intSelectFilter = intSelectCol + 1
    strSelectFilter = grdLog.Rows.Item(intSelectRow).Cells(intSelectCol).Value.ToString
    mnuFilterGrid.Text = "Filter: " & strSelectFilter

  End Sub

    ''' <summary>
    ''' Records the cell under any mouse button before the context menu opens, since cmsLog_Opening
    ''' reads it.
    ''' </summary>
    Private Sub grdLog_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLog.CellMouseDown
        intSelectRow = e.RowIndex
        intSelectCol = e.ColumnIndex
    End Sub


    ''' <summary>
    ''' Shares the Clear Filter action between the two menu items.
    ''' </summary>
    Private Sub mnuClearFilterOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearFilterOption.Click
        Call mnuClearFilter_Click(sender, e)
    End Sub
End Class
