Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Runtime.InteropServices

Module modUtility

    ' *********************************************************************************
    '  modUtility.vb
    '
    '  General utility functions
    '
    '  Revision History
    '  Date       Reason
    '  04/19/12   Add DoEvents to ListSelectByItem
    ' *********************************************************************************

#Region "Module variables and constants"

    ' API constants
    Private Const strModule As String = "modUtility" ' For error handling
    Public Const MAX_PATH As Short = 260             ' Max size of pathname

    ' Time and date formats
    Public strDateFmt As String
    Public strTimeFmt As String
    Public strLogTimeFmt As String 'Log date and time format
    Public strListTimeFmt As String 'Listfile/Report date and time format

    ' Selectlist
    Public intPLSelect As Integer
    Public strPLTitle As String, strPickList() As String

#End Region

#Region "Timing functions"


    ''' <summary>
    ''' Blocks the calling thread. On the UI thread the forms stop repainting for the whole
    ''' interval.
    ''' </summary>
    Public Sub Sleep(ByVal intMilliseconds As Integer)

        ' Mimic traditional Sleep API
        System.Threading.Thread.Sleep(intMilliseconds)

    End Sub

#End Region

#Region "Byte Array functions"

    ''' <summary>
    ''' Both copy raw bytes, each byte one character (code page 1252), so every value 0-255 and an
    ''' embedded null pass unchanged.
    ''' </summary>
    Private Sub BytesToString(ByRef strText As String, ByRef bytArray As BYTE_BUFFER, ByVal intSize As Integer)
        strText = System.Text.Encoding.GetEncoding(1252).GetString(bytArray.bytData, 0, intSize)
    End Sub
    Private Sub StringToBytes(ByRef bytArray As BYTE_BUFFER, ByVal strText As String, ByVal intSize As Integer)
        System.Text.Encoding.GetEncoding(1252).GetBytes(strText, 0, intSize, bytArray.bytData, 0)
    End Sub

    ''' <summary>
    ''' Fixed 256-byte buffer with no padding, so it can be handed to RtlMoveMemory as a flat block.
    ''' Every conversion through it is limited to 256 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Private Structure BYTE_BUFFER
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=256)> Public bytData() As Byte
        Public Sub Initialize()
            ReDim bytData(256 - 1)
        End Sub
    End Structure

    ''' <summary>
    ''' The input is a VB color laid out as &amp;H00BBGGRR. The low and high bytes are swapped and
    ''' alpha is forced to &amp;HFF. For example, &amp;H0000FF becomes &amp;HFFFF0000, which is
    ''' opaque red.
    ''' </summary>
    Public Function RGBToARGB(ByVal intColor As Integer) As Integer

        ' Purpose - Translate VB color to Windows API argb format
        '
        ' Date       Version Reason
        ' 10/01/04   1.5.0   New for support of VB6 to VB.Net
        '
        Dim intBlue As Integer, intGreen As Integer

        Try
            Dim intRed As Integer
            Dim strHex As String

            strHex = "000000" & Hex(intColor)
            ' Only the low 24 bits are kept, so any top byte in intColor is dropped. Hex of a
            ' negative value also reduces to six digits here.
            strHex = Right(strHex, 6)
            intBlue = CInt("&H" & Mid(strHex, 1, 2))
            intGreen = CInt("&H" & Mid(strHex, 3, 2))
            intRed = CInt("&H" & Mid(strHex, 5, 2))
            ' The sum stays within Integer. The largest result is &HFF000000 + &HFFFFFF = -1.
            RGBToARGB = &HFF000000 + intRed * 65536 + intGreen * 256 + intBlue ' Solid alpha level
        Catch ex As Exception
            ' Any conversion failure returns 0, which is a fully transparent black.
            RGBToARGB = 0
        End Try

    End Function

    ''' <summary>
    ''' Two hex digits per byte, with no separators. For example, {&amp;H0A, &amp;HFF} gives "0AFF",
    ''' and an empty array gives "".
    ''' </summary>
    Public Function ByteArrayToHex(ByVal bytData() As Byte) As String

        ' Purpose - Convert byte array to hex string for debug
        '
        ' Date       Version Reason
        ' 01/18/06   1.3.1   Add FlashCAT support
        '
        Dim intIndex As Integer
        Dim strHex As String, strByte As String

        strHex = ""
        For intIndex = 0 To bytData.Length - 1
            strByte = Right(Hex(bytData(intIndex)), 2)
            If strByte.Length = 1 Then
                strHex += ("0" & strByte)
            Else
                strHex += strByte
            End If
        Next

        ByteArrayToHex = strHex

    End Function

    Public Function ByteArrayToString(ByVal bytData() As Byte) As String

        ' Purpose - Convert byte buffer to string
        '
        ' Date       Version Reason
        ' 11/18/04   1.4.1   Fix string length bug 
        '
        Dim udtBuffer As BYTE_BUFFER ' Byte buffer structure
        Dim strText As String ' String to return
        Dim intSize As Integer ' Size of string

        ' Setup byte buffer
        udtBuffer.Initialize()

        ' Allocate string buffer
        intSize = bytData.Length
        ' The string is presized to intSize characters so the native copy has exactly intSize
        ' bytes of room. Any bytes not written stay as nulls.
        strText = New String(vbNullChar, intSize) ' New string to size
        ' bytData must hold at most 256 bytes. BlockCopy throws if the data is larger than the
        ' buffer.
        Buffer.BlockCopy(bytData, 0, udtBuffer.bytData, 0, intSize) ' Get data into byte buffer
        BytesToString(strText, udtBuffer, intSize) ' Convert to string format

        ByteArrayToString = strText

    End Function

    Public Function ByteArrayToString(ByVal bytData() As Byte, ByVal intIndex As Integer, ByVal intSize As Integer) As String

        ' Purpose - Convert byte buffer to string
        '
        ' Date       Version Reason
        ' 06/12/09   1.1.15  Extend functionality
        '
        Dim udtBuffer As BYTE_BUFFER ' Byte buffer structure
        Dim strText As String ' String to return

        ' Setup byte buffer
        udtBuffer.Initialize()

        ' Allocate string buffer
        strText = New String(vbNullChar, intSize) ' New string to size
        ' intIndex + intSize must lie within bytData, and intSize cannot exceed 256. Otherwise
        ' BlockCopy throws.
        Buffer.BlockCopy(bytData, intIndex, udtBuffer.bytData, 0, intSize) ' Get data into byte buffer
        BytesToString(strText, udtBuffer, intSize) ' Convert to string format

        ByteArrayToString = strText

    End Function

    Public Function StringToByteArray(ByVal strData As String) As Byte()

        ' Purpose - Convert string to byte buffer

        Dim udtBuffer As BYTE_BUFFER ' Byte buffer structure
        Dim intSize As Integer ' Size of string
        Dim bytData() As Byte ' Byte array

        ' Setup byte buffer
        udtBuffer.Initialize()

        ' Convert to byte buffer
        intSize = strData.Length
        ' strData must be at most 256 characters long to fit the buffer.
        StringToBytes(udtBuffer, strData, intSize)

        ' Return array
        ReDim bytData(intSize - 1)
        Buffer.BlockCopy(udtBuffer.bytData, 0, bytData, 0, intSize)

        StringToByteArray = bytData

    End Function

#End Region

#Region "Text padding functions"

    ''' <summary>
    ''' Pads on the right with spaces. Longer strings are returned unchanged, not truncated.
    ''' </summary>
    Public Function PadText(ByVal strValue As String, ByVal intLength As Integer) As String

        Dim intCurLength As Integer

        intCurLength = strValue.Length
        If intCurLength < intLength Then
            strValue += New String(" ", intLength - intCurLength)
        End If

        Return strValue

    End Function

    ''' <summary>
    ''' Pads on the left with zeros. For example, ZeroPad("42", 5) gives "00042". Longer strings are
    ''' returned unchanged.
    ''' </summary>
    Public Function ZeroPad(ByVal strValue As String, ByVal intLength As Integer) As String

        Dim intCurLength As Integer

        intCurLength = strValue.Length
        If intCurLength < intLength Then
            strValue = New String("0", intLength - intCurLength) & strValue
        End If

        Return strValue

    End Function

#End Region

    ''' <summary>
    ''' Formats the milliseconds since intAppStartTime. For example, 3723456 gives "001:02:03.456".
    ''' Three hour digits cover any Integer millisecond count, which is at most 596 hours.
    ''' </summary>
    Public Function AppTime() As String

        Dim intTime As Integer
        Dim intHours As Integer, intMinutes As Integer
        Dim intSeconds As Integer, intMSeconds As Integer
        Dim intRemainder As Integer
        Dim strText As String

        intTime = GetMSTime() - intAppStartTime
        intHours = intTime \ 3600000
        intRemainder = intTime - (intHours * 3600000)
        intMinutes = intRemainder \ 60000
        intRemainder -= (intMinutes * 60000)
        intSeconds = intRemainder \ 1000
        intMSeconds = intRemainder - (intSeconds * 1000)

        ' Now format into HH:MM:SS.MSEC format
        strText = CStr(intHours)
        strText = New String("0", 3 - strText.Length) & strText
        strText = strText & ":" & New String("0", 2 - CStr(intMinutes).Length) & CStr(intMinutes)
        strText = strText & ":" & New String("0", 2 - CStr(intSeconds).Length) & CStr(intSeconds)
        strText = strText & "." & New String("0", 3 - CStr(intMSeconds).Length) & CStr(intMSeconds)

        AppTime = "" & strText

    End Function

    Public Function BoolToString(ByRef blnValue As Boolean) As String

        'Purpose - Convert boolean to string
        'Date       Version Reason
        '08/09/05   1.2.1   Break out of general to specific

        If blnValue Then
            BoolToString = "True"
        Else
            BoolToString = "False"
        End If

    End Function

    ''' <summary>
    ''' Needs a number with digits on both sides of a decimal point, read up to the first character
    ''' that cannot continue it, and scaled by 1,000,000. For example, "2.66 GHz" gives 2660000.
    ''' "3000" with no point gives 0.
    ''' </summary>
    Public Function StrToFreq(ByRef strFrequency As String) As Integer

        ' Purpose - Parse common cpu speed formats into hz value
        ' Output - Hz rounded to integer
        '
        ' Date       Version Reason
        ' 07/18/10 1.2.18    Adapted from SetSysInfo version
        Dim intCPUMhz As Integer, strMhz As String
        Dim intIndex As Integer, intChar As Short
        Dim blnPeriod As Boolean, blnPredec As Boolean
        Dim blnPostdec As Boolean, intLength As Integer
        Dim intValid As Integer

        intCPUMhz = 0
        intLength = strFrequency.Length

        ' Find valid portion
        ' We allow digits, one decimal point, space and then value
        blnPeriod = False : blnPredec = False : blnPostdec = False
        intValid = intLength
        With strFrequency
            For intIndex = 1 To intLength
                intChar = Asc(Mid(strFrequency, intIndex, 1))
                If blnPeriod Then
                    If intChar >= 48 And intChar <= 57 Then ' 0..9, after decimal
                        blnPostdec = True
                    Else
                        ' Past the point, the first non-digit ends the numeric part.
                        intValid = intIndex - 1 : Exit For
                    End If
                ElseIf blnPredec Then
                    If intChar = 46 Then ' Must be period
                        blnPeriod = True
                    ElseIf intChar < 48 Or intChar > 57 Then
                        intValid = intIndex - 1
                    End If
                Else
                    If intChar >= 48 And intChar <= 57 Then ' 0..9, before decimal
                        blnPredec = True
                    Else
                        ' A string that does not start with a digit leaves intValid at 0, and the
                        ' function returns 0.
                        intValid = intIndex - 1 : Exit For
                    End If
                End If
            Next intIndex
        End With

        ' intValid >= 3 is the minimum length of a value like "1.5".
        If blnPeriod And blnPredec And blnPostdec And intValid >= 3 Then
            strMhz = Left(strFrequency, intValid)
            If IsNumeric(strMhz) Then
                ' Values above about 2147.48 overflow Integer here, and CInt throws.
                intCPUMhz = CInt(Val(strMhz) * 1000000)
            End If
        End If

        StrToFreq = intCPUMhz

    End Function

    ''' <summary>
    ''' Reads digits from right to left. For example, "1f" is uppercased, so F (70 - 55) gives 15,
    ''' and 1*16 is added to give 31. Values above &amp;H7FFFFFFF overflow when the Double result is
    ''' assigned to Integer.
    ''' </summary>
    Public Function HexToInteger(ByRef strHex As String) As Integer

        ' Purpose - Convert hex string to integer
        ' Assumes 32 bit int
        '
        ' Date       Version Reason
        ' 12/15/04   1.5.0   New
        '
        Dim intDec As Integer, intValue As Integer, intHexLen As Integer
        Dim intIndex As Integer
        Dim strHexUpper As String


        intDec = 0
        strHexUpper = UCase(Trim(strHex))
        intHexLen = strHexUpper.Length
        For intIndex = 1 To intHexLen
            intValue = Asc(Mid(strHexUpper, intHexLen - intIndex + 1, 1))
            If intValue >= 48 And intValue <= 57 Then
                intValue -= 48
            Else
                ' Only A-F give digit values in range; IsHex checks that character set.
                intValue -= 55
            End If
            intDec += intValue * 16 ^ (intIndex - 1)
        Next intIndex

        Return intDec

    End Function

    ''' <summary>
    ''' If any item is unchecked, all items are checked. If all are checked, all are unchecked. An
    ''' empty list is left unchanged.
    ''' </summary>
    Public Sub ListSelectAll(ByRef objList As CheckedListBox)

        ' Purpose - Select or deselect all items in a checkedlistbox
        '           If no items are selected, select all items
        '           If any item is deselected, don't unselect all
        '
        ' Date       Version Reason
        ' 07/22/05   1.1.14  New for selection in log display

        Dim blnSelect As Boolean, intIndex As Integer

        ' Check if any items are deselected
        blnSelect = False
        With objList
            For intIndex = 0 To .Items.Count - 1
                If Not .GetItemChecked(intIndex) Then
                    blnSelect = True
                    Exit For
                End If
            Next intIndex

            ' Set all items accordingly
            For intIndex = 0 To .Items.Count - 1
                .SetItemChecked(intIndex, blnSelect)
            Next intIndex
        End With

    End Sub

    ''' <summary>
    ''' Returns 0 when an item matches intItemData or lngDefault, and 1 otherwise, with the
    ''' selection cleared. Items must be ListItem instances because of the cast below.
    ''' </summary>
    Public Function ListSelectByItem(ByRef objList As ComboBox, ByRef intItemData As Integer, _
                                     Optional ByRef lngDefault As Integer = -1) As Integer

        ' Purpose - Select specific combo box entry by matching item data
        ' Set to default if no match
        '
        ' Date       Version Reason
        ' 01/23/06   1.3.1   Add FlashCAT device type support
        ' 04/19/12         DoEvents to allow display to update
        '
        Dim lngIndex As Integer
        Dim udtItem As ListItem

        ListSelectByItem = 1 ' Assume failure
        With objList
            For lngIndex = 0 To .Items.Count - 1
                udtItem = .Items(lngIndex)
                If intItemData = udtItem.Data Then
                    ' Changing SelectedIndex can raise the combo's SelectedIndexChanged handlers.
                    .SelectedIndex = lngIndex
                    ListSelectByItem = 0
                    GoTo ListSelectDone
                End If
            Next lngIndex

            ' Not found, try default
            If lngDefault < 0 Then
                .SelectedIndex = -1 ' Simply deselect
            Else
                For lngIndex = 0 To .Items.Count - 1
                    udtItem = objList.Items(lngIndex)
                    If lngDefault = udtItem.Data Then
                        .SelectedIndex = lngIndex
                        ListSelectByItem = 0
                        GoTo ListSelectDone
                    End If
                Next lngIndex

                ' Still not found, deselect
                .SelectedIndex = -1
            End If
        End With

' Every path, including the early GoTo exits, reaches this DoEvents call.
ListSelectDone:
        DoEvents()

    End Function

    ''' <summary>
    ''' Selects the first match. When nothing matches, the current selection is left unchanged,
    ''' unlike ListSelectByItem, which deselects.
    ''' </summary>
    Public Sub SetListBox(ByRef objList As ListBox, ByRef intItemData As Integer)

        ' Purpose - Select specific list box entry by matching item data
        '           Removes objFilter.SWint dependence
        '
        ' Date       Version Reason
        ' 10/07/12   1.7.4   New for removing dependency on objFilter.SWint
        Dim intSelIndex As Integer, intEntry As Integer
        Dim udtItem As ListItem

        intSelIndex = -1
        With objList
            For intEntry = 0 To .Items.Count - 1
                udtItem = .Items(intEntry)
                If intItemData = udtItem.Data Then
                    intSelIndex = intEntry
                    Exit For
                End If
            Next intEntry
            If intSelIndex >= 0 Then .SelectedIndex = intSelIndex
        End With

    End Sub

    ''' <summary>
    ''' Same as SetListBox, but for a ComboBox. When nothing matches, the current selection stays.
    ''' </summary>
    Public Sub SetComboByItem(ByRef objList As ComboBox, ByRef intItemData As Integer)

        ' Purpose - Select specific list box entry by matching item data
        '           Removes objFilter.SWint dependence
        '
        ' Date       Version Reason
        ' 01/23/06   1.3.1   Add FlashCAT device type support
        Dim intSelIndex As Integer, intEntry As Integer
        Dim udtItem As ListItem

        intSelIndex = -1
        With objList
            For intEntry = 0 To .Items.Count - 1
                udtItem = .Items(intEntry)
                If intItemData = udtItem.Data Then
                    intSelIndex = intEntry
                    Exit For
                End If
            Next intEntry
            If intSelIndex >= 0 Then .SelectedIndex = intSelIndex
        End With

    End Sub

    Public Function IsTime(ByRef strTime As String) As Boolean

        ' Purpose - Check if valid time
        '
        ' Date       Version Reason
        ' 06/12/09   1.1.15  Extend functionality
        Dim strCheck As String

        strCheck = Trim(strTime)
        If String.IsNullOrEmpty(strCheck) Then
            IsTime = False
        Else
            ' Today's date is prepended so IsDate judges only the time part. For example, "13:45"
            ' is True and "25:00" is False.
            IsTime = IsDate(Format(Now, "Short Date") & " " & strCheck)
        End If

    End Function

    ''' <summary>
    ''' Accepts "[days ]hh:mm:ss" with a single space before the time. For example, "2 01:30:15"
    ''' gives 2*86400 + 5415 = 178215. Any bad part returns -1.
    ''' </summary>
    Public Function StringToSeconds(ByRef strSeconds As String) As Integer

        'Purpose to convert [days:]hh:mm:ss to seconds
        'Date         Version   Reason
        '12/13/11     1.7.0      Extend functionality
        Dim strDate As String, intDigits As Integer
        Dim intDays As Integer, intHours As Integer
        Dim intMin As Integer, intSec As Integer
        Dim intIndex As Integer, strDateTime() As String
        Dim strTime As String, intLen As Integer

        Try
            strDate = ""
            intDays = 0
            intHours = 0
            intMin = 0
            intSec = 0
            strTime = Trim(strSeconds)
            intLen = ParseLine(strTime, strDateTime, " ", True) 'Ignore quoted strings
            ' An empty string gives 0 tokens, and two spaces give 3 tokens. Both are rejected.
            If intLen < 1 Or intLen > 2 Then
                Return -1
            End If
            If intLen = 2 Then
                strDate = strDateTime(0) 'Day
                strTime = strDateTime(1) 'Time
            End If
            If Not String.IsNullOrEmpty(strDate) And Not IsNumeric(strDate) Then
                Return -1
            End If
            intDays = Val(strDate) 'Day value
            intLen = ParseLine(strTime, strDateTime, ":", True, False) 'Ignore quoted strings
            ' Up to four colon fields pass this check; a fourth leading field is days.
            If intLen > 4 Then
                Return -1
            End If
            'Split out time
            For intIndex = 0 To intLen - 1
                If Not IsNumeric(strDateTime(intIndex)) Then
                    Return -1
                End If
            Next intIndex
            ' Last token is always seconds, next last is always minutes
            ' next last is always hours
            intDigits = 0
            For intIndex = intLen - 1 To 0 Step -1
                intDigits += 1
                Select Case intDigits
                    Case 1 'Sec
                        intSec = strDateTime(intIndex)
                    Case 2 'Min
                        intMin = strDateTime(intIndex)
                    Case 3 'Hr
                        intHours = strDateTime(intIndex)
                    Case 4 'Day
                        intDays += strDateTime(intIndex)
                End Select
            Next intIndex
            ' Integer overflow, for example with a large day count, is caught below and returns
            ' -1.
            StringToSeconds = intDays * 86400 + intHours * 3600 + intMin * 60 + intSec
        Catch ex As Exception
            StringToSeconds = -1
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds strDateFmt from the culture's short date pattern with two-digit fields. For
    ''' example, "M/d/yyyy" becomes "MM/dd/yy". A pattern that does not split into 3 parts falls
    ''' back to MM/dd/yy. This always returns 0.
    ''' </summary>
    Public Function SetFormats() As Integer

        ' Purpose - Set date and time formats and setup time display format array
        '
        ' Date       Version Reason
        ' 06/12/09   1.1.15  Extend functionality
        ' Local variables
        Dim intIndex As Integer, intFormats As Integer
        Dim objCultureInfo As System.Globalization.CultureInfo
        Dim objFormatInfo As System.Globalization.DateTimeFormatInfo
        Dim strDateFormat As String, strSeparator As String
        Dim strDates() As String

        ' Get sys date format
        objCultureInfo = System.Globalization.CultureInfo.CurrentCulture
        objFormatInfo = objCultureInfo.DateTimeFormat
        strDateFormat = objFormatInfo.ShortDatePattern
        strSeparator = objFormatInfo.DateSeparator
        intFormats = ParseLine(strDateFormat, strDates, strSeparator)
        If intFormats = 3 Then
            strDateFmt = ""
            For intIndex = 0 To 2
                ' CompareMethod.Text makes these tests case-insensitive. A part that contains none
                ' of d, M or y adds nothing but its separator.
                If InStr(strDates(intIndex), "d", CompareMethod.Text) Then
                    strDateFmt = strDateFmt & "dd"
                ElseIf InStr(strDates(intIndex), "M", CompareMethod.Text) Then
                    strDateFmt = strDateFmt & "MM"
                ElseIf InStr(strDates(intIndex), "y", CompareMethod.Text) Then
                    strDateFmt = strDateFmt & "yy"
                End If
                If intIndex < 2 Then
                    strDateFmt = strDateFmt & strSeparator
                End If
            Next intIndex
        Else
            strDateFmt = "MM" & strSeparator & "dd" & strSeparator & "yy"
        End If

        ' Set default 24 hr format
        strTimeFmt = "HH:mm:ss"

        ' Year-month-day order with 24-hour time makes format 0 sort correctly as plain text.
        Dim strSysDate As String = "yy" & strSeparator & "MM" & strSeparator & "dd"

        ' Set-up time display format array
        intTimeFormats = 4
        ReDim udtTimeFormats(intTimeFormats - 1)
        For intIndex = 0 To intTimeFormats - 1
            With udtTimeFormats(intIndex)
                Select Case intIndex
                    Case 0 ' System sort
                        ' strDisplay is lowercased for display only. strFormat keeps its case
                        ' because "MM" (month) and "mm" (minutes) differ.
                        .strDisplay = LCase(strSysDate & " " & strTimeFmt)
                        .strFormat = strSysDate & " " & strTimeFmt

                    Case 1 ' Readable
                        .strDisplay = LCase(strDateFmt & " " & strTimeFmt)
                        .strFormat = strDateFmt & " " & strTimeFmt

                    Case 2 ' Reverse
                        .strDisplay = LCase(strTimeFmt & " " & strDateFmt)
                        .strFormat = strTimeFmt & " " & strDateFmt

                    Case 3 ' 24 hr sort
                        .strDisplay = LCase(strTimeFmt)
                        .strFormat = strTimeFmt
                End Select

            End With
        Next intIndex

        ' Set log format
        strLogTimeFmt = strDateFmt & " " & strTimeFmt

        SetFormats = 0

    End Function

    ''' <summary>
    ''' Returns the chosen color on OK and InitialColor otherwise. blnOK reports which result
    ''' occurred.
    ''' </summary>
    Public Function ColorPicker(ByVal InitialColor As Color, Optional ByRef blnOK As Boolean = Nothing) As Color

        '/* Purpose to handle standard color dialog requests
        'History
        'When       Mod
        '06/04/05   Add blnOK and return color as function
        '08/15/05   Bug fix for return not assigned

        Dim intRet As Integer
        Dim objDialog As ColorDialog

        objDialog = New ColorDialog
        With objDialog
            .SolidColorOnly = True
            .Color = InitialColor

            ' Show dialog
            intRet = .ShowDialog()
            If intRet = System.Windows.Forms.DialogResult.OK Then
                ' Get return color
                ColorPicker = .Color
                If Not IsNothing(blnOK) Then blnOK = True
            Else
                ' Set to initial value
                ColorPicker = InitialColor
                If Not IsNothing(blnOK) Then blnOK = False
            End If
        End With

    End Function

    ''' <summary>
    ''' Doubles every ampersand so Windows Forms shows a literal &amp; instead of a mnemonic
    ''' underline. For example, "R&amp;D" becomes "R&amp;&amp;D".
    ''' </summary>
    Public Function FixLabel(ByRef strLabel As String) As String

        ' Purpose - Parse label string to fix & constrols

        Dim intPos As Integer, strText As String

        strText = Trim(strLabel)
        intPos = InStr(1, strText, "&")

        ' Change & to == --> &&
        Do While (intPos > 0) And (intPos <= strText.Length)
            strText = Left(strText, intPos) & "&" & Mid(strText, intPos + 1)
            ' Skips past the inserted ampersand so it is not doubled again.
            intPos += 2
            intPos = InStr(intPos, strText, "&")
        Loop

        Return strText

    End Function

    ''' <summary>
    ''' Returns 0 with strFileSpec set, -1 on cancel, or the Err.Number of a caught exception.
    ''' strFileSpec is cleared first, so it is "" on every failure.
    ''' </summary>
    Public Function GetOpenFilename(ByVal strTitle As String, ByVal strFilter As String, ByVal intFilterIndex As Integer, _
                                    ByVal strFileTitle As String, ByVal strInitialDir As String, ByVal strDefExt As String, _
                                    ByRef strFileSpec As String) As Integer

        ' Purpose  -   Uses VB openfile dialog to get open filename
        Dim objDialog As New OpenFileDialog

        Try
            strFileSpec = "" ' Clear

            ' Setup dialog
            With objDialog
                .Title = strTitle
                .Filter = strFilter
                .FilterIndex = intFilterIndex
                .DefaultExt = strDefExt
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = strInitialDir
                .FileName = strFileTitle
                .CheckPathExists = True
                ' With CheckFileExists off, a name that does not exist yet is accepted.
                .CheckFileExists = False
            End With

            ' Show it
            If objDialog.ShowDialog = DialogResult.OK Then
                strFileSpec = objDialog.FileName
                Return 0
            Else
                Return -1 ' Cancel
            End If
        Catch ex As Exception
            frmDebug.DisplayError("Error getting filename.", "", ex, "", "", False)
            Return Err.Number ' Return VB error code
        End Try

    End Function

    Public Function GetSaveFilename(ByVal strTitle As String, ByVal strFilter As String, ByVal intFilterIndex As Integer, _
                                    ByVal strFileTitle As String, ByVal strInitialDir As String, ByVal strDefExt As String, _
                                    ByRef strFileSpec As String) As Integer

        ' Purpose  -   Uses VB Openfile dialog to get save filename
        Dim objDialog As New SaveFileDialog

        Try
            strFileSpec = "" ' Clear
            ' Setup dialog

            With objDialog
                .Title = strTitle
                .Filter = strFilter
                .FilterIndex = intFilterIndex
                .DefaultExt = strDefExt
                .AddExtension = True
                .ValidateNames = True
                .InitialDirectory = strInitialDir
                .FileName = strFileTitle
                .CheckPathExists = True
                .CheckFileExists = False
            End With

            ' Show it
            If objDialog.ShowDialog = DialogResult.OK Then
                strFileSpec = objDialog.FileName
                Return 0
            Else
                Return -1 ' Cancel
            End If
        Catch ex As Exception
            frmDebug.DisplayError("Error getting filename.", "", ex, "", "", False)
            Return Err.Number ' Return VB error code
        End Try

    End Function

    Public Function FileExists(ByVal strFileSpec As String) As Boolean

        ' Purpose - Check if file exists

        FileExists = FileIO.FileSystem.FileExists(strFileSpec)

    End Function

    Public Function FolderExists(ByVal strFolder As String) As Boolean

        'Check if folder exists
        FolderExists = FileIO.FileSystem.DirectoryExists(strFolder)

    End Function

    ''' <summary>
    ''' Returns "" on cancel. An empty strDefaultPath leaves the dialog's own start folder.
    ''' </summary>
    Public Function BrowseForPath(ByVal strPrompt As String, Optional ByVal strDefaultPath As String = "") As String

        'Browse for folder - Windows will create a folder
        'Date       Version Reason
        '05/19/11    1.6.1   Add folder description
        Dim intRet As Integer
        Dim objDialog As FolderBrowserDialog

        objDialog = New FolderBrowserDialog
        BrowseForPath = ""

        With objDialog
            If Not String.IsNullOrEmpty(strDefaultPath) Then .SelectedPath = strDefaultPath
            .Description = strPrompt
            ' Show it
            intRet = .ShowDialog()
        End With
        If intRet = System.Windows.Forms.DialogResult.OK Then
            BrowseForPath = objDialog.SelectedPath
        End If

    End Function

    Public Function FormatError(ByRef objError As Object) As String

        ' Purpose - Format runtime or .NET error

        ' Error type
        If TypeOf (objError) Is ErrObject Then
            FormatError = "Error (" & Err.Number & "): " & Err.Description
        ElseIf TypeOf (objError) Is Exception Then
            FormatError = CType(objError, Exception).Message
        Else
            FormatError = "Unkown error type."
        End If

    End Function

    ''' <summary>
    ''' Numbers are true when nonzero, for example "-1" gives True and "0.0" gives False. Y, YES, T
    ''' and TRUE match in any case, and everything else, including "", is False.
    ''' </summary>
    Public Function CnvBool(ByRef strValue As String) As Boolean

        ' Purpose - Convert string to boolean
        '
        ' Date       Version Reason
        ' 01/18/06   1.3.1   Add FlashCAT support

        Dim strBool As String

        strBool = UCase(Trim(strValue))
        If IsNumeric(strBool) Then
            CnvBool = IIf(Val(strBool) = 0, False, True)
        ElseIf strBool = "Y" Or strBool = "YES" Or strBool = "T" Or strBool = "TRUE" Then
            CnvBool = True
        Else
            CnvBool = False
        End If

    End Function

    ''' <summary>
    ''' Falls back to the system Exclamation sound when no file is given or the file is missing.
    ''' Background mode returns without waiting for playback. Errors are shown and not rethrown.
    ''' </summary>
    Public Sub PlayAlert(ByVal strSoundFile As String)

        ' Purpose - Play the configured alert file
        '           If blank or file not found, play the default
        '
        ' Date       Version Reason
        ' 09/30/08   1.1.10  Add guard routine

        Try
            Dim blnDefault As Boolean

            If String.IsNullOrEmpty(strSoundFile) Then
                blnDefault = True
            ElseIf FileExists(strSoundFile) Then
                blnDefault = False
            Else
                blnDefault = True
            End If

            If blnDefault Then
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
            Else
                My.Computer.Audio.Play(strSoundFile, AudioPlayMode.Background)
            End If
        Catch ex As Exception
            frmDebug.DisplayError("Error playing alert." & IIf(String.IsNullOrEmpty(strSoundFile), "", "File: " & strSoundFile), "", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Splits at the last backslash, or failing that at the first colon, then at the last dot. For
    ''' example, "C:\logs\run.1.txt" gives "C:\logs\", "run.1" and "txt". "C:a.txt" gives "C:", "a"
    ''' and "txt".
    ''' </summary>
    Public Sub SplitPath(ByRef strPathSpec As String, ByRef strDirectory As String, ByRef strFilename As String, ByRef strExtension As String)

        ' Purpose - Split a path spec into its component parts
        '
        ' Date       Version Reason
        ' 10/21/08   1.1.9   New for file logging function

        Dim intLen As Integer, intPos As Integer, strFile As String
        Dim intColon As Integer, strPath As String

        ' Text from the first null character onward is dropped before splitting.
        strPath = NullTrim(strPathSpec)
        intLen = strPath.Length
        intColon = InStr(1, strPath, ":")
        intPos = InStrRev(strPath, "\")

        ' Get path
        If intPos Then
            strDirectory = Left(strPath, intPos)
            strFile = Right(strPath, intLen - intPos)
        ElseIf intColon Then
            strDirectory = Left(strPath, intColon)
            strFile = Right(strPath, intLen - intColon)
        Else
            strDirectory = ""
            strFile = strPath
        End If

        ' Get extension
        intLen = strFile.Length
        intPos = InStrRev(strFile, ".")
        If intPos = 0 Then
            strFilename = strFile
            strExtension = ""
        Else
            strFilename = Left(strFile, intPos - 1)
            strExtension = Right(strFile, intLen - intPos)
        End If

    End Sub

    ''' <summary>
    ''' An empty or blank path stays empty rather than becoming "\".
    ''' </summary>
    Public Function NormalizePath(ByRef strPath As String) As String

        ' Purpose - Add trailing backslash to path if necessary
        '
        ' Date       Version Reason
        ' 07/07/09   1.1.15  New for extended note file
        Dim strCheck As String

        strCheck = Trim(strPath)
        If (Not String.IsNullOrEmpty(strCheck)) And (Right(strCheck, 1) <> "\") Then strCheck &= "\"
        NormalizePath = strCheck

    End Function

    ''' <summary>
    ''' Cuts at the first null character, not only trailing ones, then trims spaces. For example,
    ''' "abc" &amp; vbNullChar &amp; "x" gives "abc".
    ''' </summary>
    Public Function NullTrim(ByRef strText As String) As String

        'Purpose - Trim trailing nulls
        Dim intPos As Integer, strTemp As String

        intPos = InStr(1, strText, vbNullChar)
        If intPos > 0 Then
            strTemp = Left(strText, intPos - 1)
            NullTrim = Trim(strTemp)
        Else
            NullTrim = Trim(strText)
        End If

    End Function

    ''' <summary>
    ''' Splits on any single character in strDelimiters, choosing the nearest one each pass.
    ''' Consecutive delimiters yield empty tokens, and a trailing delimiter adds no empty token.
    ''' Empty input returns 0 and leaves strTokens as Nothing.
    ''' </summary>
    Public Function ParseLine(ByRef strLine As String, ByRef strTokens() As String, ByRef strDelimiters As String, _
                              Optional ByRef blnIgnoreQuotes As Boolean = False, _
                              Optional ByRef blnNoTrim As Boolean = False) As Integer

        ' Purpose - Parse line into delimited tokens
        '           Entries beginning and ending in quotes will be returned as a single token (unless ignored)
        ' Date       Version Reason
        ' 02/17/04   1.3.0   Cleanup null assignments and add ability to ignore quotes
        ' 07/07/09   1.1.15  Add non-trim option
        Dim intIndex As Integer, intCount As Integer, intPos As Integer, intLeast As Integer
        Dim intNextPos As Integer, intNumDel As Integer
        Dim blnQuoted As Boolean
        Dim strText As String, strToken As String
        Dim strDelimiter As String, strQuote As String

        strQuote = """"
        intCount = 0
        strTokens = Nothing
        strText = strLine
        intNumDel = strDelimiters.Length
        Do While Not String.IsNullOrEmpty(strText)
            intNextPos = 1
            blnQuoted = False
            ' Will look at first character to determine what type of scan to perform
            ' If first character is a quote and quotes not ignored,
            ' delimiters within the quoted string are ignored
            If Not blnIgnoreQuotes And (Left(strText, 1) = strQuote) Then ' Look for enclosing quote
                ' A leading quote with a matching closing quote makes the delimiter search start
                ' at the closing quote. For example, "a,b",c gives the tokens a,b and c. An
                ' unmatched quote is scanned as ordinary text.
                intPos = InStr(2, strText, strQuote)
                If intPos > intNextPos Then
                    blnQuoted = True
                    intNextPos = intPos
                End If
            End If

            ' Find nearest delimiter
            intLeast = 0
            For intIndex = 1 To intNumDel
                strDelimiter = Mid(strDelimiters, intIndex, 1)
                intPos = InStr(intNextPos, strText, strDelimiter)
                If intPos > 0 Then
                    If (intLeast = 0) Or (intPos < intLeast) Then intLeast = intPos
                End If
            Next intIndex

            ' No more delimiters
            If blnNoTrim Then
                If intLeast Then
                    strToken = Left(strText, intLeast - 1)
                    strText = Mid(strText, intLeast + 1)
                Else
                    strToken = strText
                    strText = ""
                End If
            Else
                If intLeast Then
                    strToken = Trim(Left(strText, intLeast - 1))
                    strText = Mid(strText, intLeast + 1)
                Else
                    strToken = Trim(strText)
                    strText = ""
                End If
            End If

            ' See if last token was quoted
            If blnQuoted Then
                ' Quotes are stripped only when the token, after trimming if trimming applies,
                ' both starts and ends with a quote.
                If (Left(strToken, 1) = strQuote) And (Right(strToken, 1) = strQuote) Then
                    strToken = Mid(strToken, 2, strToken.Length - 2) ' Remove quotes
                End If
            End If

            ' The token array grows by one element per token.
            ReDim Preserve strTokens(intCount)
            strTokens(intCount) = strToken
            intCount += 1
        Loop

        Return intCount

    End Function

    ''' <summary>
    ''' Same scan as ParseLine, but strDelimiter is searched as one string rather than as a set of
    ''' characters.
    ''' </summary>
    Public Function ParseLineSD(ByRef strLine As String, ByRef strTokens() As String, ByRef strDelimiter As String, _
                                Optional ByRef blnIgnoreQuotes As Boolean = False, _
                                Optional ByRef blnNoTrim As Boolean = False) As Integer

        ' Purpose - Parse line into delimited tokens
        '           Entries beginning and ending in quotes will be returned as a single token (unless ignored)
        ' Date       Version Reason
        ' 02/17/04   1.3.0   Cleanup null assignments and add ability to ignore quotes
        ' 07/07/09   1.1.15  Add non-trim option
        Dim intLeast As Integer, intPos As Integer, intCount As Integer
        Dim intNextPos As Integer
        Dim blnQuoted As Boolean
        Dim strText As String, strToken As String, strQuote As String

        strQuote = """"
        intCount = 0
        strTokens = Nothing
        strText = strLine
        Do While Not String.IsNullOrEmpty(strText)
            intNextPos = 1
            blnQuoted = False
            ' Will look at first character to determine what type of scan to perform
            ' If first character is a quote, delimiters within the quoted string are ignored
            If Not blnIgnoreQuotes And (Left(strText, 1) = strQuote) Then ' Look for enclosing quote
                intPos = InStr(2, strText, strQuote)
                If intPos > intNextPos Then
                    blnQuoted = True
                    intNextPos = intPos
                End If
            End If

            intPos = InStr(intNextPos, strText, strDelimiter)
            If intPos > 0 Then intLeast = intPos Else intLeast = 0
            If blnNoTrim Then
                If intLeast Then
                    strToken = Left(strText, intLeast - 1)
                    strText = Mid(strText, intLeast + Math.Max(1, Len(strDelimiter)))
                Else
                    strToken = strText
                    strText = ""
                End If
            Else
                If intLeast Then
                    strToken = Trim(Left(strText, intLeast - 1))
                    strText = Mid(strText, intLeast + Math.Max(1, Len(strDelimiter)))
                Else
                    strToken = Trim(strText)
                    strText = ""
                End If
            End If

            ' See if last token was quoted
            If blnQuoted Then
                If Left(strToken, 1) = strQuote And Right(strToken, 1) = strQuote Then
                    strToken = Mid(strToken, 2, strToken.Length - 2) ' Remove quotes
                End If
            End If

            ReDim Preserve strTokens(intCount)
            strTokens(intCount) = strToken
            intCount += 1
        Loop

        Return intCount

    End Function

    ''' <summary>
    ''' Case-insensitive equality. StrComp treats Nothing and "" as equal.
    ''' </summary>
    Public Function StrIComp(ByRef strText1 As String, ByRef strText2 As String) As Boolean

        'String compare
        StrIComp = IIf(StrComp(strText1, strText2, CompareMethod.Text) = 0, True, False)

    End Function

    ''' <summary>
    ''' Because the comparison is vbTextCompare, lowercase a-f also pass. Empty or Nothing returns
    ''' False.
    ''' </summary>
    Public Function IsHex(ByRef strText As String) As Boolean

        'Check for valid hex string - assumes capital letters (upcased)
        Dim intLen As Integer, strChar As String
        Dim intIndex As Integer

        IsHex = False
        If Not String.IsNullOrEmpty(strText) Then
            With strText
                intLen = .Length
                For intIndex = 1 To intLen
                    strChar = Mid(strText, intIndex, 1)
                    If InStr(1, "0123456789ABCDEF", strChar, vbTextCompare) = 0 Then Return False
                Next intIndex
            End With
            IsHex = True
        End If

    End Function

    ''' <summary>
    ''' FromArgb uses the top byte as alpha, so a value like &amp;H00FF0000 gives a fully
    ''' transparent red. RGBToARGB output has alpha &amp;HFF.
    ''' </summary>
    Public Function IntToColor(ByVal intColor As Integer) As System.Drawing.Color

        'Convert RGB integer to Color() format
        'Date       Version Reason
        '11/07/05   1.2.2   New for Winamp skins support

        IntToColor = Drawing.Color.FromArgb(intColor)

    End Function

    ''' <summary>
    ''' Returns the full ARGB value, alpha included, so it round-trips with IntToColor.
    ''' </summary>
    Public Function ColorToInt(ByVal udtColor As System.Drawing.Color) As Integer

        'Convert color to RGB integer format
        'Date       Version Reason
        '11/07/05   1.2.2   New for Winamp skins support

        ColorToInt = udtColor.ToArgb()

    End Function

    ''' <summary>
    ''' Passes filter index 0. It returns "" on cancel or error, because GetOpenFilename clears the
    ''' name on those paths and its return code is not checked.
    ''' </summary>
    Public Function GetFileDialog(ByRef strTitle As String, ByRef strFilter As String, ByRef strDefaultPath As String) As String

        'Purpose to display filename selection dialog
        Dim strFilename As String, intReply As Integer
        Dim strFiletitle As String

        Try
            strFilename = ""
            strFiletitle = ""
            intReply = GetOpenFilename(strTitle, strFilter, 0, strFiletitle, strDefaultPath, "", strFilename)
            If String.IsNullOrEmpty(strFilename) Then
                Return ""
            Else
                Return strFilename
            End If
        Catch ex As Exception
            frmError.Display("GetFileDialog", "Get filename error!", ex, strModule, "GetFileDialog", Nothing)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' The search restarts one character after each hit. This means a multi-character strChar
    ''' counts overlapping matches: "aaa" with "aa" gives 2.
    ''' </summary>
    Public Function CharCount(ByRef strText As String, ByRef strChar As String, ByRef Compare As CompareMethod) As Integer

        ' Purpose - Count number of occurences of a character in a string

        Dim intPos As Integer, intCount As Integer

        intPos = 1
        intCount = 0
        Do
            intPos = InStr(intPos, strText, strChar, Compare)
            If intPos > 0 Then
                intPos += 1
                intCount += 1
            End If
        Loop While intPos > 0

        Return intCount

    End Function

    ''' <summary>
    ''' CR becomes "&lt;R&gt;" and LF becomes "&lt;L&gt;", so "a" &amp; vbCrLf &amp; "b" becomes
    ''' "a&lt;R&gt;&lt;L&gt;b". Neither marker contains CR or LF, so the order of the two
    ''' replacements does not matter.
    ''' </summary>
    Public Function ExpandControls(ByRef strTextIn As String) As String

        ' Purpose - Replace carriage returns and linefeeds with text replacements
        '           for .ini file parsing (which removes whitespace around real 
        '           values.
        '
        ' Date       Version Reason
        ' 09/30/05   1.2.4   Add multiline note support
        ' 04/18/09   1.1.15  Allow read/write of multiple extended data notes
        ' 04/11/13   1.7.5   Fix bug
        '
        Dim strTest As String, strIn As String, strReplace As String
        Dim intIndex As Integer

        strIn = strTextIn
        For intIndex = 1 To 2
            strTest = Choose(intIndex, vbCr, vbLf)
            strReplace = Choose(intIndex, "<R>", "<L>")
            strIn = Replace(strIn, strTest, strReplace)
        Next intIndex

        ExpandControls = strIn

    End Function


    ''' <summary>
    ''' Any exception from FileClose is discarded, so closing a number that is not open has no
    ''' effect on the caller.
    ''' </summary>
    Public Sub iFileClose(ByVal fd As Integer)
        Try
            FileClose(fd)
        Catch ex As Exception

        End Try
    End Sub

End Module
