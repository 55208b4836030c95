Option Strict Off
Option Explicit On

''' <summary>
''' Dialog that loads lines from a text file or the clipboard and splits them into grid columns by
''' delimiters or fixed widths. The user assigns a field to each column, and Import fills
''' udtFileImport with the channels. udtConfig holds the layout and is saved to and read from .icf
''' INI files.
''' </summary>
Friend Class frmFileImport
	Inherits System.Windows.Forms.Form

    Private intUserResponse As Integer
    Private udtImportSelect As GRID_SELECTION

    'Name of INI file section where configurations are saved.
    Private iSecSettings As String = "Settings"

    'Parameter values under the configurations section
    Private iVarFileType As String = "FileType"
    Private iVarImportPath As String = "ImportPath"
    Private iVarDelimiters As String = "Delimiters"
    Private iVarExtension As String = "Extension"
    Private iVarColumns As String = "Columns"

    Private Const FILE_FILTER As String = "Import Configuration (*.icf)|*.icf"

    'Field identifiers
    Private Const FIELD_NONE As Integer = 0 ' None
    Private Const FIELD_ID As Integer = 1 ' ID
    Private Const FIELD_SQUELCH As Integer = 2 ' Squelch
    Private Const FIELD_DESCRIPTION As Integer = 3 ' Description
    Private Const FIELD_COMMENT As Integer = 4 ' Comment
    Private Const FIELD_IDENTIFIED As Integer = 5 ' Identified / Validated
    Private Const FIELD_PRIORITY As Integer = 6 ' Priority
    Private Const FIELD_FLAGS As Integer = 7 ' Flags
    Private Const FIELD_COLOR As Integer = 8 ' Color

    Private Const DELIMITED As Integer = 1 ' File is delimited
    Private Const FIXED As Integer = 2 ' File is fixed width

    Private intLines As Integer ' Number of lines in text file
    Private strLines() As String ' Lines in text file
    Private intMaxLineLength As Integer

    'Field definitions maps field number to the text
    Private Structure FIELD
        'The following items store the field property
        Dim intID As UInteger                      'field ID
        Dim strText As String                      'the field text description
        'constructor
        Public Sub New(ByVal ID As Integer, Text As String)
            Me.intID = ID
            Me.strText = Text
        End Sub
    End Structure

    'Configuration used in displaying import data
    Private Structure COLUMN
        Dim intField As Integer   'Field referenced by this column
        Dim intWidth As Integer   'Width in characters of this column
    End Structure

    'Configuration used in importing data
    Private Structure CONFIGURATION
        Dim strName As String                      'name of import file (used as name of configuration)
        Dim intFileType As Integer                 ' file type: delimited = 1, fixed width = 2
        Dim strImportPath As String                'import path
        Dim strExtension As String                 'file extension of import file
        Dim strDelimeters As String                'delimiting characters in import file
        Dim intColumns As Integer                  'number of fields (columns) in the import file
        Dim udtColumns() As COLUMN                 ' array of field configurations
    End Structure

    ''' <summary>
    ''' Must equal the number of entries in udtFields, because FieldToText loops this many times.
    ''' </summary>
    Private Const FIELDS As Integer = 9

    'array containing the field definitions
    Private udtFields() As FIELD = {New FIELD(FIELD_NONE, "None"), _
                                    New FIELD(FIELD_ID, "ID / Frenquency"), _
                                    New FIELD(FIELD_SQUELCH, "Squelch"), _
                                    New FIELD(FIELD_DESCRIPTION, "Description"), _
                                    New FIELD(FIELD_COMMENT, "Comment"), _
                                    New FIELD(FIELD_IDENTIFIED, "Identified"), _
                                    New FIELD(FIELD_PRIORITY, "Priority"), _
                                    New FIELD(FIELD_FLAGS, "Flags"), _
                                    New FIELD(FIELD_COLOR, "Color")}
    Private udtConfig As CONFIGURATION                 'the configuration of the import function

    Private blnWorking As Boolean                      'working indicator

    ''' <summary>
    ''' Each field other than None belongs to at most one column. Assigning it here clears it from
    ''' any other column, in both the grid and udtConfig. intColumn must be below
    ''' udtConfig.intColumns, which DisplayData keeps true for every grid column.
    ''' </summary>
    Private Sub AssignColumn(ByVal intColumn As Integer, ByVal intType As Integer)
        'Purpose & Inputs :     Assign a field type to a column
        '                       intColumn - column to be set
        '                       intType - type of field to be assigned

        Dim i As Integer
        Dim objColumn As DataGridViewColumn
        Dim intOldColumn As Integer

        If intType = FIELD_NONE Then

            'If the type is NONE, simply set the text to "None"

            objColumn = grdImport.Columns.Item(intColumn)
            objColumn.HeaderText = FieldToText(FIELD_NONE)
            objColumn.Tag = FIELD_NONE
            objColumn = Nothing
            udtConfig.udtColumns(intColumn).intField = FIELD_NONE
        Else
            ' Setting this type can only be set one column
            With grdImport
                For i = 0 To .Columns.Count - 1
                    If i = intColumn Then

                        'This column is to be new format assigned
                        objColumn = .Columns.Item(i)
                        objColumn.HeaderText = FieldToText(intType)
                        objColumn.Tag = intType
                        objColumn = Nothing
                    Else

                        'This column is not the one being assigned
                        'Check to see if it previously was assigned the new format
                        objColumn = .Columns.Item(i)
                        If objColumn.Tag = intType Then

                            'Yes, reset it to not assigned
                            objColumn.HeaderText = FieldToText(FIELD_NONE)
                            objColumn.Tag = FIELD_NONE
                        End If
                        objColumn = Nothing
                    End If
                Next i
            End With

            'Reset the column assignments per the configuration
            With udtConfig
                For i = 0 To .intColumns - 1
                    If i = intColumn Then
                        .udtColumns(i).intField = intType
                    Else
                        If .udtColumns(i).intField = intType Then
                            .udtColumns(i).intField = FIELD_NONE
                        End If
                    End If
                Next i
            End With

        End If ' intType = 0
    End Sub

    Private Sub ApplySettings()
        'Purpose:               Apply settings to this form.

        Dim i As Integer
        Dim strBuffer As String
        Dim intFileType As Integer = udtConfig.intFileType

        'Set the title for the configuration 
        mnuConfiguration.Text = "Configuration: " & IIf(String.IsNullOrEmpty(udtConfig.strName), "Undefined", udtConfig.strName)

        'Set the delimeters
        strBuffer = udtConfig.strDelimeters

        'Reset all the buffer
        chkComma.Checked = False
        chkSemicolon.Checked = False
        chkSpace.Checked = False
        chkTab.Checked = False
        chk2Spaces.Checked = False
        chkOther.Checked = False
        txtOther.Text = ""


        ' Exactly two spaces restore the 2 Spaces box. A string with no comma, semicolon or tab,
        ' such as a single space, is restored into Other.
        If strBuffer = "  " Then
            chk2Spaces.Checked = True
        ElseIf Not String.IsNullOrEmpty(strBuffer) Then

            If InStr(strBuffer, ",") = 0 And InStr(strBuffer, ";") = 0 And InStr(strBuffer, vbTab) = 0 Then
                'If no common delimiters, put string into the Other setting
                txtOther.Text = strBuffer
                chkOther.Checked = True
            Else
                'It is the common tokens. Enable the correct buttons
                For i = 1 To strBuffer.Length
                    Select Case Mid(strBuffer, i, 1)
                        Case ","
                            chkComma.Checked = True
                        Case ";"
                            chkSemicolon.Checked = True
                        Case " "
                            chkSpace.Checked = True
                        Case vbTab
                            chkTab.Checked = True
                    End Select
                Next i
            End If

        End If

        ' Set controls based on file type. This comes after the delimiter boxes, because each box
        ' change runs SetDelimiters, which selects delimited and sets udtConfig.intFileType so.
        If intFileType = FIXED Then
            optFixed.Checked = True
        Else
            optDelimited.Checked = True
        End If

    End Sub

    Private Sub SaveConfiguration(ByVal strName As String, ByVal strFile As String)
        'Purpose & Inputs :     Save the configuration to an INI file
        '                       strName - name of configuration
        '                       strFile - name of configuration file (must be full path)

        Dim i As Integer
        Dim strDelimeters As String

        Dim strBuffer As String = ""
        Dim strItem As String

        With udtConfig

            'Save root configuration settings
            .strName = strName
            WriteIniValue(strFile, iSecSettings, iVarFileType, .intFileType)
            WriteIniString(strFile, iSecSettings, iVarImportPath, .strImportPath)
            WriteIniString(strFile, iSecSettings, iVarExtension, .strExtension)
            WriteIniValue(strFile, iSecSettings, iVarColumns, .intColumns)

            'Save the delimiters as hex values (in case tab is included)
            strDelimeters = .strDelimeters
            ' Two hex digits per character let a tab survive the INI file, and single digits are
            ' zero-padded. Example: comma and tab give "2C09". mnuOpenConfig_Click reads the value
            ' back two digits at a time, so both sides must change together.
            For i = 1 To strDelimeters.Length
                strItem = Hex(Asc(Mid(strDelimeters, i, 1)))
                If strItem.Length = 1 Then strItem = "0" & strItem
                strBuffer &= strItem
            Next i
            WriteIniString(strFile, iSecSettings, iVarDelimiters, strBuffer)

            'Save the column data
            For i = 0 To .intColumns - 1
                ' Each column is stored as ColumnN = field,width with N counted from 1. Example:
                ' column index 0 assigned Description with width 12 gives Column1=3,12.
                strBuffer = .udtColumns(i).intField.ToString & "," & .udtColumns(i).intWidth
                WriteIniString(strFile, iSecSettings, "Column" & i + 1, strBuffer)
            Next i
        End With
    End Sub

    Private Sub chkComma_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkComma.CheckStateChanged
        SetDelimiters()
    End Sub

    Private Sub chkSemicolon_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSemicolon.CheckStateChanged
        SetDelimiters()
    End Sub

    Private Sub chkSpace_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpace.CheckStateChanged
        SetDelimiters()
    End Sub

    Private Sub chkTab_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTab.CheckStateChanged
        SetDelimiters()
    End Sub

    Private Sub chk2Spaces_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2Spaces.CheckStateChanged
        'If selected, uncheck any other custom delimiters
        If chk2Spaces.Checked Then
            ' Each box cleared here raises its own CheckStateChanged and runs SetDelimiters, which
            ' redraws the grid. chkOther's handler does not recurse, because it only clears the
            ' others when it becomes checked.
            chkComma.Checked = False
            chkSemicolon.Checked = False
            chkSpace.Checked = False
            chkTab.Checked = False
            chkOther.Checked = False
        End If
        SetDelimiters()
    End Sub

    Private Sub chkOther_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOther.CheckStateChanged
        'If selected, uncheck any other custom delimiters
        If chkOther.Checked Then
            chkComma.Checked = False
            chkSemicolon.Checked = False
            chkSpace.Checked = False
            chkTab.Checked = False
            chk2Spaces.Checked = False
        End If
        SetDelimiters()
    End Sub

    Private Sub cmdSetWidth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSetWidth.Click
        Dim i As Integer
        Dim intWidth As Integer

        If blnWorking Then Exit Sub

        If udtImportSelect.intSelectCount = 0 Then
            MsgBox("Please select one or more columns.", MsgBoxStyle.OkOnly, strAppTitle)
        Else
            SetWorking(True)
            ' Val gives 0 for text that does not start with a number. The width applies to every
            ' column from intColLo to intColHi and takes effect through BreakLine on redraw.
            intWidth = Val(txtColWidth.Text)

            For i = udtImportSelect.intColLo To udtImportSelect.intColHi
                udtConfig.udtColumns(i).intWidth = intWidth
            Next i

            DisplayData()
            SetWorking(False)
        End If
    End Sub

    Private Sub frmFileImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFormCaption(Me)

        'Restore the form position
        FormRestorePosition(Me, False)

        'Initialize a default configuration
        udtConfig.strName = ""
        udtConfig.intFileType = DELIMITED
        udtConfig.strImportPath = strImportPath
        udtConfig.strExtension = "csv"
        udtConfig.strDelimeters = ","
        udtConfig.intColumns = 0
        udtConfig.udtColumns = Nothing

        With cboMode
            .Items.Clear()
            .Items.Add(New ListItem("Add New Only", IMPORT_ADDNEW))
            .Items.Add(New ListItem("Replace Existing", IMPORT_OVERWRITE))
            .SelectedIndex = 0
        End With

        'Apply any initial program settings
        ApplySettings()

    End Sub

    ''' <summary>
    ''' Sets or clears blnWorking and the wait cursor. Handlers check blnWorking first, so controls
    ''' changed from code return early instead of redrawing again. Asked to start while busy, it
    ''' pumps messages ten times and returns False without changing state.
    ''' </summary>
    Private Function SetWorking(ByRef blnBusy As Boolean) As Boolean
        'Purpose & Inputs :     Check or set working status
        '                       blnBusy - if True, prevent re-entrance and
        '                                 set working status to True
        '                                 If False, disable interlock and set
        '                                 to False
        '                       Returns False if blnBusy = True and working now

        Dim i As Integer
        Dim blnReturn As Boolean

        If blnBusy And blnWorking Then
            'Called while working. Prevent re-entrance.
            For i = 1 To 10
                DoEvents()
            Next i
            blnReturn = False
        Else

            'OK to proceed. Set return value.
            blnReturn = True

            If blnBusy Then
                blnWorking = True
                Me.Cursor = Cursors.WaitCursor
            Else
                Me.Cursor = Cursors.Default
                blnWorking = False
            End If
        End If

        Return blnReturn

    End Function


    Private Sub frmFileImport_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' save the form position
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            FormSavePosition(Me)
        End If

        ' Cancel is written back unchanged, so closing is never blocked.
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Returns vbOK only after cmdOK_Click has put at least one channel into udtFileImport. Cancel,
    ''' closing the window or an import error return vbCancel. SetControls first brings intFileType
    ''' in line with the radio buttons.
    ''' </summary>
    Public Function Display() As Integer
        'Purpose:               Execute this form

        'Controls were originally set up at design time but may have been 
        'changed as the program was being used. Retain the last of these
        'settings at the time the form is closed.
        SetControls()
        intUserResponse = vbCancel
        Me.ShowDialog()
        Return intUserResponse
    End Function

    Private Sub frmFileImport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        With grdImport

            ' The grid fills the client area, keeping its Left offset as the margin on the right
            ' and below. Example: client 650 x 397 with Left 4 and Top 108 gives 642 x 285.
            .Width = Me.ClientRectangle.Width - 2 * .Left
            .Height = Me.ClientRectangle.Height - (.Top + .Left)

        End With

    End Sub

    Public Sub mnuOpenImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenImport.Click

        'Purpose:               Import data from a text file

        Dim intFile As Short
        Dim strName As String
        Dim strExt As String = ""
        Dim strFile As String
        Dim strFilter As String = ""
        Dim strLine As String

        strName = ""

        If blnWorking Then Exit Sub

        'Set global work objects/indicator and save form if first time through
        SetWorking(True)

        Try

            ' A remembered extension other than csv or txt is listed first as a User File filter.
            If (Not String.IsNullOrEmpty(udtConfig.strExtension)) Then
                If ((udtConfig.strExtension <> "csv") And (udtConfig.strExtension <> "txt")) Then
                    strFilter = "User File (*." & udtConfig.strExtension & ")|*." & udtConfig.strExtension & "|"
                End If
            End If
            strFilter = strFilter & "Text Files (*.txt)|*.txt|CSV (*.csv)|*.csv|All Files (*.*)|*.*"

            'Get the filename to be opened
            strFile = GetFileDialog("Import Data File", strFilter, strImportPath)

            If Not String.IsNullOrEmpty(strFile) Then
                'Get the name & path
                SplitPath(strFile, strImportPath, strName, strExt)

                udtConfig.strExtension = LCase(strExt)

                'Initialize the import tracking variables
                intLines = 0
                intMaxLineLength = 0
                ' Lines are reset only once a file is chosen. After a cancelled dialog the current
                ' lines stay and DisplayData below redraws them.
                strLines = Nothing

                'Get the number of lines and the longest line
                intFile = FreeFile()
                FileOpen(intFile, strFile, OpenMode.Input)
                Do While Not EOF(intFile)
                    ' Trailing whitespace is trimmed and blank lines are skipped, so intLines
                    ' counts only non-blank lines and strLines has exactly intLines entries.
                    strLine = RTrim(LineInput(intFile))
                    If Not String.IsNullOrEmpty(strLine) Then
                        ReDim Preserve strLines(intLines)
                        strLines(intLines) = strLine
                        If strLine.Length > intMaxLineLength Then intMaxLineLength = strLine.Length
                        intLines += 1    'Increment line counter
                    End If
                Loop

            End If

        Catch excep As Exception

            My.Forms.frmError.Display(strAppTitle, "Open File Error!", excep, Me.Name, "mnuFile_Open_Click", Nothing)

        End Try

        'Perform any cleanup
        iFileClose(intFile)

        ' display the data
        DisplayData()

        SetWorking(False)

    End Sub

    Public Sub mnuOpenConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenConfig.Click
        'Purpose & Inputs :     Open an existing configuration

        Dim i As Integer
        Dim strFile As String
        Dim strName As String = ""
        Dim strBuffer As String = ""
        Dim strItem As String
        Dim intChar As Integer

        Dim intCommas As Integer
        Dim strFields() As String = Nothing

        Dim strResult As String

        'Get file to open
        strResult = GetFileDialog("Import Data File", FILE_FILTER, strConfigPath)
        If String.IsNullOrEmpty(strResult) Then
            Exit Sub
        End If

        'Parse name and path
        SplitPath(strResult, strConfigPath, strName, strBuffer)
        ' The path is rebuilt from the folder, the bare name and .icf, whatever extension was
        ' picked. The bare name becomes the configuration name.
        strFile = NormalizePath(strConfigPath) & strName & ".icf"

        'Read in the configuration settings
        udtConfig.strName = strName
        ' A missing FileType reads as 0, which ApplySettings treats as delimited.
        udtConfig.intFileType = ReadIniValue(strFile, iSecSettings, iVarFileType, 0)
        udtConfig.strImportPath = ReadIniString(strFile, iSecSettings, iVarImportPath, strUserDataPath, MAX_PATH)
        udtConfig.strExtension = ReadIniString(strFile, iSecSettings, iVarExtension, "txt", 64)
        udtConfig.intColumns = ReadIniValue(strFile, iSecSettings, iVarColumns, 0)
        udtConfig.strDelimeters = ""
        ' With zero columns this creates an empty array, so later loops over udtColumns run zero
        ' times.
        ReDim udtConfig.udtColumns(udtConfig.intColumns - 1)

        'Read in the delimiters
        strBuffer = ReadIniString(strFile, iSecSettings, iVarDelimiters, "", 64)

        If Not String.IsNullOrEmpty(strBuffer) Then
            While Not String.IsNullOrEmpty(strBuffer)
                strItem = Microsoft.VisualBasic.Left(strBuffer, 2)
                ' Two hex digits per character, the reverse of SaveConfiguration. Example: "2C09"
                ' gives a comma followed by a tab.
                intChar = Val("&H" & strItem)
                udtConfig.strDelimeters &= Chr(intChar)
                strBuffer = Mid(strBuffer, 3)
            End While
        End If

        'Read in the column settings
        For i = 0 To udtConfig.intColumns - 1

            strBuffer = ReadIniString(strFile, iSecSettings, "Column" & i + 1, "0,0", 32)

            'See if the comma delimited string has at least one comma
            intCommas = ParseLine(strBuffer, strFields, ",", False, False)
            ' Field and width are taken only when the value splits into more than one part.
            ' Otherwise the column keeps FIELD_NONE and width 0 from the ReDim above.
            If intCommas > 1 Then
                udtConfig.udtColumns(i).intField = Val(strFields(0))
                udtConfig.udtColumns(i).intWidth = Val(strFields(1))
            End If

        Next i

        'Update the display
        ApplySettings()

    End Sub

    Private Sub optDelimited_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDelimited.CheckedChanged
        If sender.Checked Then
            'If not ready yet to proceed then exit
            If blnWorking Then Exit Sub

            SetWorking(True)
            SetControls()
            DisplayData()
            SetWorking(False)
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFixed.CheckedChanged
        If sender.Checked Then

            'If not ready yet to proceed then exit
            If blnWorking Then Exit Sub

            SetWorking(True)
            SetControls()
            DisplayData()
            SetWorking(False)
        End If
    End Sub

    Private Sub SetControls()

        'Purpose & Inputs :     Set controls based on file type

        If optFixed.Checked Then
            udtConfig.intFileType = FIXED
            txtColWidth.Enabled = True
            cmdSetWidth.Enabled = True
            fraDelimiters.Enabled = False
        Else
            udtConfig.intFileType = DELIMITED
            txtColWidth.Enabled = False
            cmdSetWidth.Enabled = False
            fraDelimiters.Enabled = True
        End If

    End Sub

    Private Sub DisplayData()
        'Purpose :  Display data in the grid for column assignment

        Dim strDelimeters As String = ""   'the characters that delimit the tokens in the line

        ' 2 Spaces and Other hand their whole string to ParseLineSD. Otherwise the checked single
        ' characters are joined into one string for ParseLine. Other wins over 2 Spaces when both
        ' are checked. The delimiters come from the check boxes, not from udtConfig.strDelimeters.
        Dim blnDelimited As Boolean = False    'true if the double space or a custom delimiter is used

        Dim intTokens, intRowIndex, intLine As Integer
        Dim columnCount As Integer
        Dim strTokens() As String = Nothing
        Dim m As Integer

        Try

            'Clear the display
            With grdImport
                ' The grid is rebuilt from strLines and udtConfig on every call, so values edited
                ' in grid cells are lost.
                .Rows.Clear()
                .Columns.Clear()
            End With

            'Create a string containing the set of characters needed to delimit
            'the fields. Note that the string is needed for the ParseLine function. 
            'For graphic compatability, fixed format files can be parsed using the
            'same function. The string includes the characters compatable with
            'historical usage as well as any user defined characters.

            If udtConfig.intFileType = DELIMITED Then

                'File is delimited. Build the delimiter string by obtaining
                'characters from the selection boxes.

                strDelimeters = ""

                'Check for character delimiters
                If GetCheckedState(chk2Spaces) = True Then
                    blnDelimited = True
                    strDelimeters = "  "
                End If

                'Check for a custom delimiter
                If GetCheckedState(chkOther) = True Then
                    blnDelimited = True
                    strDelimeters = txtOther.Text
                End If


                ' The single-character boxes are ignored while 2 Spaces or Other is checked.
                If blnDelimited = False Then

                    'add other delimeters to string
                    If GetCheckedState(chkComma) = True Then strDelimeters = strDelimeters & ","
                    If GetCheckedState(chkSemicolon) = True Then strDelimeters = strDelimeters & ";"
                    If GetCheckedState(chkSpace) = True Then strDelimeters = strDelimeters & " "
                    If GetCheckedState(chkTab) = True Then strDelimeters = strDelimeters & vbTab

                End If

            End If

            For intLine = 0 To intLines - 1

                If udtConfig.intFileType = DELIMITED Then
                    'Parse the line to tokens using the build delimiter string
                    If blnDelimited Then
                        intTokens = ParseLineSD(strLines(intLine), strTokens, strDelimeters, False, False)
                    Else
                        intTokens = ParseLine(strLines(intLine), strTokens, strDelimeters, False, False)
                    End If
                Else
                    'Break the line by slices into the file tokens 
                    'Parse the line to the tokens using the width definitions
                    intTokens = BreakLine(strLines(intLine), strTokens)
                End If

                ' columnCount starts at 0 and only grows to the widest row so far. Shorter rows
                ' leave their trailing cells empty.
                If intTokens > 0 Then

                    With grdImport

                        'If more fields read in than columns found, add
                        'columns and settings
                        If intTokens > columnCount Then

                            'Set the number of columns
                            columnCount = intTokens

                            'The columns defined is beyond the configuration for column count
                            For m = .Columns.Count To columnCount - 1

                                'Add the new column
                                Dim intColumn As Integer = .Columns.Add("col" & m.ToString, "None")
                                Dim objColumn As DataGridViewColumn = .Columns.Item(intColumn)
                                objColumn.Width = 50
                                objColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

                                ' The first udtConfig.intColumns columns take their field and
                                ' header from the configuration. Later columns start as None.
                                If intColumn < udtConfig.intColumns Then
                                    'Is within the configuration column size range
                                    'Assign the header text and Field tag from the configuration data
                                    objColumn.Tag = udtConfig.udtColumns(intColumn).intField
                                    objColumn.HeaderText = FieldToText(udtConfig.udtColumns(intColumn).intField)
                                Else
                                    'Outside the configuration column size range 
                                    objColumn.Tag = FIELD_NONE
                                End If

                                objColumn = Nothing
                            Next m

                        End If

                        'Add a new row and insert the parsed token array
                        intRowIndex = .Rows.Add() 'Add a new row
                        With .Rows.Item(intRowIndex)
                            For m = 0 To intTokens - 1
                                .Cells.Item(m).Value = strTokens(m)
                            Next m
                        End With

                    End With

                End If

            Next intLine

            'If the new count of columns exceeds the configuration, update
            'the configuration
            If columnCount > udtConfig.intColumns Then

                'Update the configuration data 
                ReDim Preserve udtConfig.udtColumns(columnCount - 1)
                For m = udtConfig.intColumns To columnCount - 1
                    udtConfig.udtColumns(m).intField = FIELD_NONE
                    udtConfig.udtColumns(m).intWidth = 0
                Next
                udtConfig.intColumns = columnCount

            End If

        Catch excep As Exception
            My.Forms.frmError.Display(strAppTitle, "Error Displaying Data!", excep, Me.Name, "DisplayData", Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Cuts a line into tokens by the configured widths and returns the count. Whatever is left
    ''' after the last width becomes one more token, unless the last width is 0. Example: widths 3
    ''' and 3 on "ABCDEFGH" give "ABC", "DEF", "GH" and return 3; widths 3 and 0 give "ABC",
    ''' "DEFGH" and return 2. A blank line returns 0 with strTokens Nothing.
    ''' </summary>
    Private Function BreakLine(ByRef strLine As String, ByRef strTokens() As String) As Integer

        ' breaks the line to tokens per the given column width settings

        Dim strBuffer As String = ""     'the line to break up into columns
        Dim intCount As Integer = 0      'the count of extracted fields
        Dim i, intW As Integer          'loop index and the column widths
        Dim k As Integer    'the loop limit


        strTokens = Nothing

        'If the line is blank, return 0, otherwise trim the line of any 
        'trailing spaces

        strBuffer = RTrim(strLine)

        If String.IsNullOrEmpty(strBuffer) Then
            'Skip empty line and return zero
        Else

            'The line is not blank
            'If there are no columns defined, then return the line as token
            'No column defintion means the line has only one token
            If udtConfig.intColumns = 0 Then
                intCount = 1
                ReDim strTokens(0)
                strTokens(0) = Trim(strBuffer)
            Else
                'Extract the tokens from the line based on the column widths
                k = udtConfig.intColumns - 1
                For i = 0 To k
                    ReDim Preserve strTokens(intCount)
                    intW = udtConfig.udtColumns(i).intWidth
                    ' When the rest fits in this column it is stored without counting it. The
                    ' block after the loop writes it again into the same slot and does the
                    ' counting. Example: widths 3 and 3 on "ABCDEF" end with "DEF" in slot 1 and a
                    ' count of 2.
                    ' A last column of width 0 takes the rest the same way, so a redraw does not
                    ' add another column after it.
                    If strBuffer.Length <= intW Or (intW = 0 And i = k) Then
                        strTokens(intCount) = strBuffer
                        Exit For
                    Else
                        ' A width of 0 gives an empty token and leaves the buffer whole. That is
                        ' the width of every column DisplayData adds to the configuration.
                        strTokens(intCount) = Microsoft.VisualBasic.Left(strBuffer, intW)
                        strBuffer = Mid(strBuffer, intW + 1)
                        intCount = intCount + 1
                    End If
                Next i

                'If buffer is not empty after the last column, then the extra columns 
                'will be added to the last column. The column entries may be blank.
                If Not String.IsNullOrEmpty(strBuffer) Then
                    ReDim Preserve strTokens(intCount)
                    strTokens(intCount) = strBuffer
                    intCount = intCount + 1
                End If
            End If
        End If

        'Record the number of tokens returned as the number breaked
        BreakLine = intCount

    End Function

    Private Sub SetDelimiters()

        Dim strDelimiters As String = ""


        If blnWorking Then Exit Sub

        SetWorking(True)

        'user has made a change in the delimiter settings so
        'select delimited mode and exclusively respond to that response
        optDelimited.Checked = True

        If chkComma.Checked = True Then strDelimiters = strDelimiters & ","
        If chkSemicolon.Checked = True Then strDelimiters = strDelimiters & ";"
        If chkSpace.Checked = True Then strDelimiters = strDelimiters & " "
        If chkTab.Checked = True Then strDelimiters = strDelimiters & vbTab
        If chk2Spaces.Checked = True Then strDelimiters = strDelimiters & "  "

        If chkOther.Checked = True Then strDelimiters = strDelimiters & txtOther.Text

        'Save the string in the structure

        udtConfig.strDelimeters = strDelimiters

        SetControls()
        DisplayData()
        SetWorking(False)

    End Sub

    ''' <summary>
    ''' Returns "" for an unknown field. Only the first FIELDS entries of udtFields are searched.
    ''' </summary>
    Private Function FieldToText(ByRef intField As Integer) As String
        'Purpose & Inputs :     Given a field, Return the name of the field

        Dim i As Integer
        Dim strResult As String

        'Initialize return string
        strResult = ""

        'Search array for a match
        For i = 0 To FIELDS - 1
            If intField = udtFields(i).intID Then
                strResult = udtFields(i).strText
            End If
        Next i

        'Return value
        FieldToText = strResult
    End Function

    Private Sub grdImport_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdImport.ColumnHeaderMouseClick
        'Purpose:   Handle mouse click on a column button
        '           This will be a right button mouse click -
        '           Use to provide a menu to set the data type for the column

        Dim i, intCol As Integer
        Dim pntLeftTop As Point

        If e.Button = Windows.Forms.MouseButtons.Right Then
            intCol = e.ColumnIndex    'Set the interger value
            ' e.X is relative to the clicked header cell, so the widths of the columns to its left
            ' are added to place the menu in grid coordinates. Row headers are hidden, so they
            ' need no offset.
            pntLeftTop.X = e.X
            For i = 0 To intCol - 1
                pntLeftTop.X = pntLeftTop.X + grdImport.Columns.Item(i).Width
            Next i
            pntLeftTop.Y = e.Location.Y
            ' Tag carries the column index to the mnuAssign handlers.
            cmsColAssign.Tag = intCol
            cmsColAssign.Show(sender, pntLeftTop)
        End If

    End Sub

    Private Sub grdImport_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdImport.SelectionChanged
        ' Keeps udtImportSelect current. cmdSetWidth_Click and mnuDelete_Click act on this
        ' selection.
        If GetGridSelection(grdImport, udtImportSelect) = 0 Then
            mnuDelete.Enabled = False
        Else
            mnuDelete.Enabled = True
        End If
    End Sub

    Private Sub mnuAssignNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignNone.Click
        'Set the column as not assigned
        AssignColumn(cmsColAssign.Tag, FIELD_NONE)
    End Sub

    Private Sub mnuAssignID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignID.Click
        'Set the column as ID
        AssignColumn(cmsColAssign.Tag, FIELD_ID)
    End Sub

    Private Sub mnuAssignSquelch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignSquelch.Click
        'Set the column as Squelch
        AssignColumn(cmsColAssign.Tag, FIELD_SQUELCH)
    End Sub

    Private Sub mnuAssignDescription_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignDescription.Click
        'Set the column as Description
        AssignColumn(cmsColAssign.Tag, FIELD_DESCRIPTION)
    End Sub

    Private Sub mnuAssignComment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignComment.Click
        'Set the column as Comment
        AssignColumn(cmsColAssign.Tag, FIELD_COMMENT)
    End Sub

    Private Sub mnuAssignIdentified_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignIdentified.Click
        'Set the column as Identified
        AssignColumn(cmsColAssign.Tag, FIELD_IDENTIFIED)
    End Sub

    Private Sub mnuAssignPriority_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignPriority.Click
        'Set the column as Priority
        AssignColumn(cmsColAssign.Tag, FIELD_PRIORITY)
    End Sub

    Private Sub mnuAssignColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignColor.Click
        'Set the column as Color
        AssignColumn(cmsColAssign.Tag, FIELD_COLOR)
    End Sub

    Private Sub mnuAssignFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAssignFlags.Click
        'Set the column as Flags
        AssignColumn(cmsColAssign.Tag, FIELD_FLAGS)
    End Sub

    Private Sub mnuSaveConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveConfig.Click
        'Purpose:               Save configuration to a previously used configuration file name

        Dim strFile As String

        If String.IsNullOrEmpty(udtConfig.strName) Then
            mnuSaveConfigAs_Click(sender, e)
        Else
            ' Saves into the folder held in strConfigPath. Open and Save As set that to the folder
            ' of the file they read or wrote.
            strFile = NormalizePath(strConfigPath) & udtConfig.strName & ".icf"
            SaveConfiguration(udtConfig.strName, strFile)
        End If

    End Sub

    Private Sub mnuSaveConfigAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveConfigAs.Click
        'Purpose & Inputs :     Save configuration to a specified configuration file name

        Dim strResult As String = ""
        Dim strName As String = ""
        Dim strFile As String = ""
        Dim strDefault As String

        strDefault = udtConfig.strName
        GetSaveFilename("Save Import Configuration", FILE_FILTER, 0, strDefault, strConfigPath, "icf", strResult)
        If String.IsNullOrEmpty(strResult) Then
            Exit Sub
        End If

        ' Besides splitting, this points strConfigPath at the chosen folder, which the configuration
        ' dialogs and a later plain Save also use.
        SplitPath(strResult, strConfigPath, strName, strFile)
        SaveConfiguration(strName, strResult)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim inx As Integer
        Dim intID As Integer = -1
        Dim intSquelch As Integer = -1
        Dim i As Integer
        Dim intDescription As Integer = -1
        Dim intComment As Integer = -1
        Dim intIdentified As Integer = -1
        Dim intPriority As Integer = -1
        Dim intFlags As Integer = -1
        Dim intColor As Integer = -1
        Dim objChannel As New CHANNEL

        Try
            'Indicate working
            SetWorking(True)

            'Import the data
            'Get the import mode
            udtFileImport.intImportMode = CType(cboMode.Items(cboMode.SelectedIndex), ListItem).Data

            'Initialize the import data structure
            udtFileImport.intChannels = 0
            udtFileImport.udtChannels = Nothing

            'Set the column associations for the columns the grid holds
            For i = 0 To Math.Min(udtConfig.intColumns, grdImport.Columns.Count) - 1
                Select Case udtConfig.udtColumns(i).intField
                    Case FIELD_ID
                        intID = i
                    Case FIELD_SQUELCH
                        intSquelch = i
                    Case FIELD_DESCRIPTION
                        intDescription = i
                    Case FIELD_COMMENT
                        intComment = i
                    Case FIELD_IDENTIFIED
                        intIdentified = i
                    Case FIELD_PRIORITY
                        intPriority = i
                    Case FIELD_FLAGS
                        intFlags = i
                    Case FIELD_COLOR
                        intColor = i
                End Select
            Next i

            'Make sure both settings are specified
            If intID = -1 Or intDescription = -1 Then
                MsgBox("ID/Frequency and Description columns have not been specified." & vbNewLine & vbNewLine & _
                    "Right-click on column headings to define columns.", MsgBoxStyle.OkOnly, strAppTitle)
                ' Exit Try jumps to SetWorking(False) with the dialog still open and
                ' intUserResponse unchanged.
                Exit Try
            End If

            'Loop for all rows imported
            With grdImport

                ' Rows.Count includes the grid's new-row line, since adding rows is left enabled.
                ' Its cells hold Nothing, so it never passes the ID and description test below.
                For inx = 0 To .Rows.Count - 1

                    'Clear the data temp structure
                    ClearChannel(objChannel)

                    'Import the data
                    With .Rows.Item(inx)
                        'Set the data temp structure
                        If intID >= 0 AndAlso (.Cells.Item(intID).Value IsNot Nothing) Then
                            If udtFileImport.intSystemType <= SYS_CUSTOM Then
                                ' System types up to 2 take the cell as MHz and store hertz.
                                ' Example: "154.43" becomes 154430000. Val gives 0 for text with
                                ' no leading number.
                                objChannel.intID = Val(.Cells.Item(intID).Value) * MHZ 'Convert to hertz
                            Else
                                objChannel.intID = ConvertID(udtFileImport.intSystemType, .Cells.Item(intID).Value)
                            End If
                        End If
                        If intSquelch >= 0 AndAlso (.Cells.Item(intSquelch).Value IsNot Nothing) Then
                            objChannel.intSquelchCode = SquelchToCode(.Cells.Item(intSquelch).Value)
                        End If
                        If intDescription >= 0 AndAlso (.Cells.Item(intDescription).Value IsNot Nothing) Then
                            objChannel.strDescription = .Cells(intDescription).Value
                        End If
                        If intComment >= 0 AndAlso (.Cells.Item(intComment).Value IsNot Nothing) Then
                            objChannel.strComments = .Cells.Item(intComment).Value
                        End If
                        If intIdentified >= 0 AndAlso (.Cells.Item(intIdentified).Value IsNot Nothing) Then
                            ' Identified gives flags 2 in place of the unidentified 1 set by
                            ' ClearChannel, and Priority ORs in bit value 4.
                            objChannel.intFlags = IIf(CnvBool(.Cells.Item(intIdentified).Value), FLAG_IDENTIFIED, FLAG_UNIDENTIFIED)
                        End If
                        If intPriority >= 0 AndAlso (.Cells.Item(intPriority).Value IsNot Nothing) Then
                            objChannel.intFlags = objChannel.intFlags Or IIf(CnvBool(.Cells.Item(intPriority).Value), FLAG_PRIORITY, 0)
                        End If
                        ' This runs after Identified and Priority and replaces intFlags outright,
                        ' so a Flags column overrides their bits. Example: Identified "true" gives
                        ' 2, then a Flags cell of "1" leaves 1.
                        If intFlags >= 0 AndAlso (.Cells.Item(intFlags).Value IsNot Nothing) Then
                            objChannel.intFlags = Val(.Cells.Item(intFlags).Value)
                        End If
                        If intColor >= 0 AndAlso (.Cells.Item(intColor).Value IsNot Nothing) Then
                            objChannel.intColor = Val(.Cells.Item(intColor).Value)
                        End If

                    End With

                    'If ID and Description are set we have a good entry
                    If (objChannel.intID > 0) And (Not String.IsNullOrEmpty(objChannel.strDescription)) Then

                        'Add the new entry into the import list
                        ReDim Preserve udtFileImport.udtChannels(udtFileImport.intChannels)
                        udtFileImport.udtChannels(udtFileImport.intChannels) = objChannel
                        udtFileImport.intChannels += 1

                    End If

                Next

            End With

            'Make sure to add some data
            If udtFileImport.intChannels = 0 Then
                MsgBox("No data to import.", MsgBoxStyle.OkOnly, strAppTitle)
            Else

                'Set user response
                intUserResponse = vbOK

                'Hide this form; setting DialogResult ends ShowDialog and enables the owner again
                Me.DialogResult = DialogResult.OK

            End If

        Catch excep As Exception

            'Display the message
            My.Forms.frmError.Display(strAppTitle, "Application Error!", excep, Me.Name, "cmdOK_Click", Nothing)

        End Try

        SetWorking(False)

    End Sub

    ''' <summary>
    ''' Column fields and widths in udtConfig are kept; only the loaded lines are dropped.
    ''' </summary>
    Private Sub mnuClearData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearData.Click
        intLines = 0
        strLines = Nothing
        DisplayData()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If udtImportSelect.intSelectCount = 0 Then
            Exit Sub
        End If
        Try
            If Not AskDeleteSelected(udtImportSelect.intSelectCount) Then
                Exit Sub
            End If
            ' Only grid rows are removed and strLines is untouched. Any later DisplayData, such as
            ' after a delimiter or width change, shows the deleted rows again.
            RemoveSelectedRows(grdImport, udtImportSelect)
        Catch excep As Exception
            My.Forms.frmError.Display(strAppTitle, "Application Error!", excep, Me.Name, "cmdDelete_Click", Nothing)
        End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click

        Dim strDelimiter As String = ""
        Dim strData As String = Clipboard.GetText()



        If String.IsNullOrEmpty(strData) Then Exit Sub

        'Is a new line pattern present in source?
        If InStr(strData, vbCrLf) > 0 Then
            strDelimiter = vbCrLf
        ElseIf InStr(strData, vbCr) > 0 Then
            strDelimiter = vbCr
        ElseIf InStr(strData, vbLf) > 0 Then
            strDelimiter = vbLf
        End If

        If String.IsNullOrEmpty(strDelimiter) Then Exit Sub

        'Parse the string into lines and copy into the 
        'lines to be imported
        With Me
            ' Pasted lines replace any lines read from a file, and intMaxLineLength is left as it
            ' was.
            .intLines = ParseLine(strData, .strLines, strDelimiter, False, False)
        End With

        DisplayData()

    End Sub

End Class
