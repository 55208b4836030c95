' Keeps a debug window that gathers timestamped trace lines, hex dumps of communication data and
' formatted error reports in the list box lstDebug, and can mirror MsgWrite output to a log file.
' Other code pushes text in through MsgWrite, MsgHex, CommHex, TraceMsg and DisplayError; each of
' these appends a row, scrolls to the end and calls DoEvents so the list repaints during long
' work. Menu handlers flip the shared debug flags, set the row limit, and copy or save the list.
' When the user closes the window it is only hidden; any other close reason clears the flags and
' stops file logging.
Option Strict Off
Option Explicit On

Friend Class frmDebug
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' File number from FreeFile; it only refers to an open file while blnLogging is True.
	''' </summary>
	Private fdLog As Short
	Private blnLogging As Boolean
	''' <summary>
	''' In this class it is only ever reset to zero by the Reset Signal menu.
	''' </summary>
	Private lngMaxSignal As Integer
	''' <summary>
	''' Current on/off state of the blinking RX indicator, flipped by ToggleRX.
	''' </summary>
	Private blnRXStatus As Boolean
	Private blnTXStatus As Boolean
	
	''' <summary>
	''' Selecting the last row makes the list box scroll it into view, and clearing the selection
	''' afterwards leaves no row highlighted. On an empty list, Count - 1 is -1, so both lines just
	''' clear the selection.
	''' </summary>
	Private Sub ScrollBottom(ByVal objList As System.Windows.Forms.ListBox)
		objList.SelectedIndex = objList.Items.Count - 1
		objList.SelectedIndex = -1
	End Sub
	
	Public Sub MsgWrite(ByRef strText As String, Optional ByRef strRoutine As String = "")
		Dim intCR As Integer
		Dim strMsgText As String

		Dim strTime As String

		strTime = AppTime() & "  "

		strMsgText = strText
		' Each carriage return is replaced with the Chr(174) marker so a multi-line message stays
		' on one list row. For example, "A" & Chr(13) & "B" becomes "A", the marker, then "B".
		' Line feeds are left as they are.
		Do 
			intCR = InStr(1, strMsgText, Chr(13))
			If intCR > 0 Then
				strMsgText = Microsoft.VisualBasic.Left(strMsgText, intCR - 1) & Chr(174) & Mid(strMsgText, intCR + 1)
			End If
		Loop While intCR > 0

		' The row is built as time, two spaces, the optional routine name followed by " - ", then
		' the text.
		If Not String.IsNullOrEmpty(strRoutine) Then
			strTime = strTime & strRoutine & " - "
		End If

		lstDebug.Items.Add(New ListItem(strTime & strMsgText, 0))
		If blnLogging Then PrintLine(fdLog, strTime & strMsgText)

		' Removes the oldest rows until the count fits intDebugLines. Only this method trims the
		' list, so the other writers can push it past the limit until the next MsgWrite.
		With lstDebug
			Do While .Items.Count > intDebugLines
				.Items.RemoveAt(0)
			Loop
		End With
		ScrollBottom(lstDebug)

		' Lets the form repaint while the caller is busy. Other event handlers can also run here
		' before the caller continues.
		System.Windows.Forms.Application.DoEvents()

	End Sub

	''' <summary>
	''' Each character's code is written as hex, padded to two digits, with a trailing space, so
	''' "AB" gives "41 42 ". Unlike MsgWrite, this method neither logs to the file nor trims the
	''' list.
	''' </summary>
	Public Sub MsgHex(ByRef strMark As String, ByRef strMsg As String)
		Dim strHex, strMsgText As String
		Dim intChr As Integer

		strMsgText = ""
		For intChr = 1 To strMsg.Length
			strHex = Hex(Asc(Mid(strMsg, intChr, 1)))
			If strHex.Length = 1 Then
				strHex = "0" & strHex & " "
			Else
				strHex = strHex & " "
			End If
			strMsgText = strMsgText & strHex
		Next intChr

		lstDebug.Items.Add(New ListItem(strMark & " " & strMsgText, 0))
		ScrollBottom(lstDebug)
		System.Windows.Forms.Application.DoEvents()

	End Sub

	''' <summary>
	''' Prefixes the dump with an arrow showing direction: "--&gt;" for data written and "&lt;--"
	''' for data read.
	''' </summary>
	Public Sub CommHex(ByRef blnWrite As Boolean, ByRef strMsg As String)
		If blnWrite Then
			MsgHex("--> ", strMsg)
		Else
			MsgHex("<-- ", strMsg)
		End If
	End Sub
	
	Public Sub CommHexBytes(ByRef blnWrite As Boolean, ByRef strData As String)
		If blnWrite Then
			MsgHex("--> ", strData)
		Else
			MsgHex("<-- ", strData)
		End If
	End Sub
	
	Public Sub SetTestData(ByVal strTestData As String)
		mnuTestData.Text = strTestData
	End Sub

	Public Sub SetRXOff()
		blnRXStatus = False
		shpRX.BackColor = System.Drawing.SystemColors.Control
	End Sub

	''' <summary>
	''' The colour flips only when TimerCheck(intRxTimer) returns True. The timer is then restarted
	''' with 100, so further calls leave the indicator alone until the check passes again.
	''' </summary>
	Public Sub ToggleRX()
		If TimerCheck(intRxTimer) Then
			blnRXStatus = Not blnRXStatus
			If blnRXStatus Then
				shpRX.BackColor = Color.Red
			Else
				shpRX.BackColor = System.Drawing.SystemColors.Control
			End If
			MSTimerStart(intRxTimer, 100)
		End If
	End Sub
	
	Public Sub SetTXOff()
		blnTXStatus = False
		shpTX.BackColor = System.Drawing.SystemColors.Control
	End Sub

	Public Sub ToggleTX()
		If TimerCheck(intTxTimer) Then
			blnTXStatus = Not blnTXStatus
			If blnTXStatus Then
				shpTX.BackColor = Color.Red
			Else
				shpTX.BackColor = System.Drawing.SystemColors.Control
			End If
			MSTimerStart(intTxTimer, 100)
		End If
	End Sub
	
	Private Sub frmDebug_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		SetFormCaption(Me)

		'restore form position
		FormRestorePosition(Me, True)

		lblSleep.Text = CStr(intSleep)

		' The first row is the main form's caption. mnuClearLog_Click puts it back after clearing
		' the list.
		lstDebug.Items.Add(New ListItem(frmIDTracker.Text, 0))

		SetRXOff()
		SetTXOff()

		mnuTestData.Text = ""
	End Sub

	Private Sub frmDebug_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

		'save form position
		FormSavePosition(Me)
		
		' A user close is cancelled and the form hidden, which keeps the list and any open log
		' file intact. For other close reasons, all debug flags are cleared and the log file is
		' closed.
		If UnloadMode = CloseReason.UserClosing Then
			Cancel = True
			Visible = False
		Else
			blnDebug = False
			blnComDebug = False
			blnRecDebug = False
			blnSkipDebug = False
			Call SetLogging(False)
		End If
		
		eventArgs.Cancel = Cancel
	End Sub

	Public Sub Display()
		' Setting blnDebug here is what signals the rest of the program that debug output is
		' wanted.
		blnDebug = True
		If Not Me.Visible Then Me.Show()
	End Sub

	Private Sub frmDebug_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		With Me
			If .WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
				' Gives the list equal left and right margins and a bottom margin equal to its
				' left offset. For example, with a client width of 500 and Left of 8, the width
				' becomes 484.
				lstDebug.Width = .ClientRectangle.Width - (2 * lstDebug.Left)
				lstDebug.Height = .ClientRectangle.Height - (lstDebug.Top + lstDebug.Left)
			End If
		End With
	End Sub

	Public Sub SetLogging(ByRef blnOn As Boolean)
		Dim strFilename As String
		
		Try
			If blnOn Then
				strFilename = strUserDataPath & "Debug.log"
				fdLog = CShort(FreeFile())
				' Output mode truncates any existing Debug.log. blnLogging is set only after the
				' open succeeds, so a failed open leaves logging off.
				FileOpen(fdLog, strFilename, OpenMode.Output)
				blnLogging = True
				mnuLogToFile.Checked = True
				mnuLogFile.Text = "Log File: " & strFilename
			Else
				If blnLogging Then FileClose(fdLog)
				blnLogging = False
				mnuLogToFile.Checked = False
				mnuLogFile.Text = "Log File: None"
			End If

		Catch excep As Exception
			DebugMessage(excep, Name, "SetLogging")
		End Try

	End Sub
	
	Public Sub Signal(ByRef intSignal As Integer)
		lblTime.Text = AppTime()
		' Pads to three digits, so 7 shows as "007".
		lblSignal.Text = Format(intSignal, "000")
	End Sub

	Public Sub Tuning(ByRef intTuning As Integer)
		lblTime.Text = AppTime()
		lblTuning.Text = Format(intTuning, "000")
	End Sub
	
	Public Sub mnuClearLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearLog.Click
		lstDebug.Items.Clear()
		lstDebug.Items.Add(New ListItem(frmIDTracker.Text, 0))
	End Sub
	
	Public Sub mnuCOM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCOM.Click
		If blnComDebug Then
			blnComDebug = False
			mnuCOM.Checked = False
		Else
			blnComDebug = True
			mnuCOM.Checked = True
		End If
	End Sub
	
	Public Sub mnuCopyLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyLog.Click
		Dim i As Integer
		Dim strText As String
		
		strText = ""
		My.Computer.Clipboard.Clear()
		With lstDebug
			For i = 0 To .Items.Count - 1
				' Rows are joined with line feeds only, and the last row also gets a trailing line
				' feed.
				strText = strText & CType(.Items(i), ListItem).ToString & Chr(10)
			Next i
		End With
		My.Computer.Clipboard.SetText(strText)
	End Sub

	Public Sub mnuLogToFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLogToFile.Click
		If (mnuLogToFile.Checked) Then
			Call SetLogging(False)
		Else
			Call SetLogging(True)
		End If
	End Sub

	Public Sub mnuRecording_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecording.Click
		If blnRecDebug Then
			blnRecDebug = False
			mnuRecording.Checked = False
		Else
			blnRecDebug = True
			mnuRecording.Checked = True
		End If
	End Sub
	
	Public Sub mnuResetSignal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuResetSignal.Click
		lngMaxSignal = 0
	End Sub
	
	Public Sub mnuSetLogSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetLogSize.Click
		Dim strInput As String
		Dim lngLines As Integer
		
		strInput = InputBox("Enter number of lines (100 to 10000):", "Set Debug Lines", CStr(intDebugLines))
		
		If Not String.IsNullOrEmpty(strInput) Then
			' Val reads leading digits, so "250abc" becomes 250, and text with no number becomes 0
			' and fails the range check. A cancelled InputBox returns an empty string, which
			' leaves the limit unchanged. A new limit takes effect at the next MsgWrite.
			lngLines = CInt(Val(strInput))
			If lngLines < 100 Or lngLines > 10000 Then
				MsgBox("Value must be between 100 and 10000.", , strAppTitle)
			Else
				intDebugLines = lngLines
			End If
		End If
	End Sub
	
	Public Sub mnuSkippedIDs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSkippedIDs.Click
		If blnSkipDebug Then
			blnSkipDebug = False
			mnuSkippedIDs.Checked = False
		Else
			blnSkipDebug = True
			mnuSkippedIDs.Checked = True
		End If
	End Sub
	
	Public Sub mnuWriteLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWriteLog.Click
		Dim fd As Short
		Dim strFileName As String
		Dim intIndex As Integer
		
		strFileName = ""
		
		Try
			' The name is stamped only to the minute and the file is opened in Append mode. Two
			' saves within the same minute therefore go to one file, each preceded by its own
			' header line.
			strFileName = strUserDataPath & "IDTracker" & Format(Now, "yyyyMMdd-HHmm") & ".log"
			fd = CShort(FreeFile())
			FileOpen(fd, strFileName, OpenMode.Append)
			With lstDebug
				PrintLine(fd, "ID Tracker III Debug Log")
				For intIndex = 0 To .Items.Count - 1
					PrintLine(fd, CType(.Items(intIndex), ListItem).ToString)
				Next intIndex
			End With
			iFileClose(fd)
			MsgBox("Log written to: " & strFileName, , strAppTitle)
		Catch excep As System.Exception
			frmError.Display(strAppTitle, "Write Log Error: " & strFileName, excep, Nothing, Nothing, Nothing)
			iFileClose(fd)
		End Try
	End Sub
	
	''' <summary>
	''' objDetails can be an Exception, a numeric error code, an ErrObject or a string, and each is
	''' turned into detail text. That text is split on vbCr and added as rows indented by eight
	''' spaces. With Nothing or any other type, strMsg stays empty.
	''' </summary>
	Public Sub DisplayError(ByRef strMessage As String, Optional ByVal strError As String = "", Optional ByVal objDetails As Object = Nothing, Optional ByRef strModule As String = "", Optional ByRef strRoutine As String = "", Optional ByRef blnForceDisplay As Boolean = False)
		Dim intLine, intLines As Integer
		Dim strMsg, strIndent As String
		Dim objException, objExceptionNext As System.Exception

		strMsg = ""
		objException = Nothing
		Dim strTextLines() As String = Nothing
		
		strIndent = Space(8)
		
		lstDebug.Items.Add(New ListItem(AppTime() & "  " & strMessage, 0))

		
		If Not String.IsNullOrEmpty(strError) Then lstDebug.Items.Add(New ListItem("Error: " & strError, 0))
		
		' TypeOf catches any Exception subclass first. The VarType branch below handles the other
		' kinds of details.
		If TypeOf objDetails Is System.Exception Then
			objException = objDetails
		Else
			Select Case VarType(objDetails)
				Case VariantType.Integer, VariantType.Short
					' Code 0 gets a fixed text; any other code is described by ErrorToString.
					If objDetails = 0 Then
						strMsg = "Error (0): No Error."
					Else
						strMsg = "Error (" & CStr(objDetails) & "): " & ErrorToString(CInt(objDetails))
					End If
				Case VariantType.Object
					If TypeName(objDetails) = "ErrObject" Then
						objException = CType(objDetails, ErrObject).GetException()
					ElseIf TypeName(objDetails) = "Exception" Then 
						objException = CType(objDetails, System.Exception)
					End If
					
				Case VariantType.String 
					strMsg = CStr(objDetails)
			End Select
		End If
		
		If Not objException Is Nothing Then
			' Lists the outer exception, then each inner exception in turn, and finally only the
			' outer exception's stack trace.
			strMsg = "Error: " & objException.Message & vbCr & "Source: " & objException.Source
			objExceptionNext = objException.InnerException
			Do While Not objExceptionNext Is Nothing
				strMsg = strMsg & vbCr & vbCr & "Error: " & objExceptionNext.Message & vbCr & "    Source: " & objExceptionNext.Source
				objExceptionNext = objExceptionNext.InnerException
			Loop
			strMsg = strMsg & vbCr & vbCr & "Stack Trace: " & vbCr & objException.StackTrace
		End If
		
		' Line feeds are removed so that CR+LF pairs become single vbCr breaks. ParseLine then
		' yields one row per line without blank rows.
		strMsg = Replace(strMsg, vbLf, "")

		intLines = ParseLine(strMsg, strTextLines, vbCr, False, False)
		For intLine = 0 To intLines - 1
			lstDebug.Items.Add(New ListItem(strIndent & strTextLines(intLine), 0))
		Next intLine
		
		If Not String.IsNullOrEmpty(strModule) Then
			strMsg = "Module: " & strModule
			If Not String.IsNullOrEmpty(strRoutine) Then
				strMsg = strMsg & "   Routine: " & strRoutine
			End If
			lstDebug.Items.Add(New ListItem(strIndent & strMsg, 0))
		End If
		
		If blnForceDisplay And (Not Me.Visible) Then Me.Visible = True
		
		ScrollBottom(lstDebug)
		Application.DoEvents()
	End Sub

	''' <summary>
	''' Adds the text exactly as given, with no timestamp, carriage-return replacement, file logging
	''' or trimming.
	''' </summary>
	Public Sub TraceMsg(ByRef strMessage As String)
		lstDebug.Items.Add(New ListItem(strMessage, 0))
		ScrollBottom(lstDebug)
		Application.DoEvents()
	End Sub

	Private Sub mnuCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopy.Click
		Dim intItem As Integer

		Dim strText As String = ""
		With lstDebug
			' With no rows selected, the whole list is copied. Rows are joined with CR+LF and
			' there is no trailing break. An empty result leaves the clipboard untouched.
			If .SelectedItems.Count = 0 Then
				For intItem = 0 To .Items.Count - 1
					If intItem > 0 Then strText = strText & vbCrLf
					strText = strText & .Items(intItem).ToString()
				Next intItem
			Else
				For intItem = 0 To .SelectedItems.Count - 1
					If intItem > 0 Then strText = strText & vbCrLf
					strText = strText & .SelectedItems(intItem).ToString()
				Next intItem
			End If
		End With

		If strText <> "" Then Clipboard.SetText(strText)
	End Sub
End Class
