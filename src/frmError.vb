Imports System.Windows.Forms.Application
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.MessageBox
Imports System.Reflection.Assembly
Imports System.Windows.Forms.Cursors
Imports System.Media.SystemSounds
Imports System.Drawing.Size
Imports System.Drawing.Point
Imports System.Drawing.Image
Imports System.Windows.Forms.DialogResult
Imports System.Drawing.Rectangle
Imports System.Windows.Forms.Screen
Imports System.Windows.Forms.BoundsSpecified

Friend Class frmError ' Error Display Screen
	Inherits System.Windows.Forms.Form

    '**************************************************
    '*                     frmError                   *
    '*                                                *
    '* This module contains the Error Dispaly Screen. *
    '*                                                *
    '**************************************************

    Private Const SOUND_ENABLED As Boolean = True ' Constant used to enable system sounds

	Private blnDetailsOn As Boolean = False ' True if Details section is displayed
    Private blnShowCopyButton As Boolean = True ' True if Copy Button is shown (True by Default),
    ' Set this property to False to hide the Copy button
    Private blnInitialized As Boolean = False ' True if Load Event Occurred
    Private strViewFile As String ' Location of History File
    Private intMinDetailHeight As Integer ' Min Size with Details displayed
    Private intBorderSize As Integer 'Size of the borders
    Private intTitleBarSize As Integer ' Size of the Title bar

    'Window position constants
    Const HWND_NOTOPMOST As Short = -2
    Const HWND_TOP As Short = 0
    Const HWND_TOPMOST As Short = -1

    ' Sound flags
    Private Const SND_ALIAS As Integer = &H10000
    Private Const SND_NODEFAULT As Short = &H2
    Private Const SND_NOWAIT As Short = &H2000
    Private Const SND_ASYNC As Short = &H1

    ' Sets the Details Section (displayed or hidden)
    ' Parameters:
    ' blnDisplayOn: True if details are to be displayed ON
    Private Sub SetDetails(ByVal blnDisplayOn As Boolean)

        ' Static, so the flag lasts between calls. Changing Height raises Resize, which runs
        ' DoEvents, so a second Details click can arrive before this call ends and would be
        ' dropped.
        Static Active As Boolean ' This variable is used to Block Re-entrant calls

        ' Check for Re-entrant calls
        If Active Then Exit Sub
        Active = True

        blnDetailsOn = blnDisplayOn ' Set Details Status
        If blnDisplayOn Then ' Turn Details ON
            lblDetails.Visible = True ' Show Details Label and Field
            txtDetails.Visible = True
            If WindowState <> System.Windows.Forms.FormWindowState.Minimized Then ' Not if Minimized
                ' Expanded height is the minimum height plus the label, the details box and a
                ' margin of twice its left offset. With the designer values that is 105 + 13 + 84
                ' + 8 = 210.
                Height = MinimumSize.Height + lblDetails.Height + txtDetails.Height + (txtDetails.Left * 2) ' Increase the Size of this window to show Details
                ' Called directly because a Resize event is only raised when the height actually
                ' changes. This keeps txtDetails fitted even when the form is already at that
                ' size.
                frmError_Resize(Me, New System.EventArgs()) ' Adjust size
            End If
        Else ' Details Off
            lblDetails.Visible = False ' Hide Details Label and Field
            txtDetails.Visible = False
            If WindowState <> System.Windows.Forms.FormWindowState.Minimized Then ' Not if Minimized
                ' Collapsing also resets the width to the minimum, so a widened form shrinks back.
                Height = MinimumSize.Height ' Restore Size of this dialog box
                Width = MinimumSize.Width ' Restore the Width
            End If
        End If

        ' Reset Re-entrant variable and Exit
        Active = False

    End Sub

    ' Copy Command Button Click Event
    ' Parameters:
    '   Click Event
    Private Sub cmdCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim strText As String ' String to Copy to Clipboard

        ' The copied text includes the details even when they are hidden, with the current date
        ' and time beside the title.
        With My.Application.Info ' Application Information

            ' Build the String to copy
            strText = Me.Text & "  " & FormatDateTime(Now, DateFormat.GeneralDate) & _
                vbCrLf & vbCrLf & _
                "Module ID: " & .ProductName & vbCrLf & _
                "Module Version: " & .Version.Major & "." & .Version.Minor & "." & .Version.Build & vbCrLf & vbCrLf & _
                New String("-"c, 70) & vbCrLf & _
                "ERROR" & vbCrLf & _
                New String("-"c, 70) & vbCrLf & _
                txtMessage.Text & vbCrLf & vbCrLf & _
                New String("-"c, 70) & vbCrLf & _
                "DETAILS" & vbCrLf & _
                New String("-"c, 70) & vbCrLf & _
                txtDetails.Text & vbCrLf

        End With

        ' Copy the String to the Clipboard
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(strText)

    End Sub

    ' Details Command Button Click Event
    Private Sub cmdDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        SetDetails(Not blnDetailsOn) ' Toggle Details Status
    End Sub

    ' OK Command Button Click Event
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        With Me
            .Cursor = [Default] ' Cursor to Default
            ' The dialog result hides the form and ends ShowDialog in Display without disposing it;
            ' under Mono a modal form that is only hidden leaves the other windows disabled.
            .DialogResult = System.Windows.Forms.DialogResult.OK ' Hide the Form
        End With
    End Sub

    ' Form Activated Event
    ' Moves the form BACK if it extends beyond the edge of the screen which
    ' can happen because of the Resize Event
    Private Sub frmError_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Dim blnMoved As Boolean ' Set to True if the form is to be moved
        Dim intLeft As Integer ' Left Position
        Dim intTop As Integer ' Top Position
        Dim intMaxWidth As Integer ' Max Screen Width
        Dim intMaxHeight As Integer ' Max Screen Heights
        Dim intMinLeft As Integer ' Left edge of the Screen
        Dim intMinTop As Integer ' Top edge of the Screen

        ' Nothing is moved before Load has run.
        If Not blnInitialized Then Exit Sub ' Exit unless Initialization Completed

        blnMoved = False

        ' Obtain Screen Size
        With Screen.FromControl(Me).Bounds()
            intMaxWidth = .Right ' Right edge of Screen
            intMaxHeight = .Bottom ' Bottom edge of Screen
            intMinLeft = .Left
            intMinTop = .Top
        End With

        ' Check Dimensions, Move form if required
        With Me
            intLeft = .Left ' Get Left Position
            intTop = .Top ' Get Top
            If intLeft + .Width > intMaxWidth Then
                blnMoved = True
                ' The extra 1 leaves a one pixel gap. A 400 wide form at Left 700 on a 1024 wide
                ' screen moves to 1024 - 401 = 623.
                intLeft = intMaxWidth - (.Width + 1)
            End If
            If intTop + .Height > intMaxHeight Then
                blnMoved = True
                intTop = intMaxHeight - (.Height + 1)
            End If
        End With

        ' Move if Required
        If intLeft < intMinLeft Then ' Check for illegal Left
            intLeft = intMinLeft
            blnMoved = True
        End If
        If intTop < intMinTop Then ' Check for illegal Top
            intTop = intMinTop
            blnMoved = True
        End If
        If blnMoved Then ' Adjust Position
            ' Only the location is applied, so the zero width and height are ignored.
            Me.SetBounds(intLeft, intTop, 0, 0, BoundsSpecified.Location)
        End If


    End Sub

    ' Public Methods

    ' Function to Return the File name of the Log File
    ReadOnly Property ViewFileName() As String
        Get
            ViewFileName = strViewFile
        End Get
    End Property

    ' Property to get/set whether Copy button is to be shown
    Property ShowCopyButton() As Boolean
        Get
            Return blnShowCopyButton
        End Get
        Set(ByVal Value As Boolean)
            blnShowCopyButton = Value
        End Set
    End Property

    ' Form Load Event, performs any setup operations required
    Private Sub frmError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Resize and Activated do nothing until this is set, so sizes set by the designer code and
        ' by Display before ShowDialog leave txtDetails alone.
        blnInitialized = True ' Initialization Complete

    End Sub

    ' Resize Event, this is nessary to keep the Details Text Box properly size
    ' and within the form at all times
    Private Sub frmError_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Static boolActive As Boolean ' Boolean to prevent re-entrancy

        If Not blnInitialized Then Exit Sub
        If boolActive Then Exit Sub
        boolActive = True ' Lock out re-entrant calls

        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            If blnDetailsOn Then
                ' The box keeps a margin equal to its Left offset on both sides and at the bottom.
                ' With a 392x188 client area that gives 392 - 8 = 384 wide and 188 - (100 + 4) =
                ' 84 high, which matches the designer size.
                txtDetails.Width = Me.ClientRectangle.Width - (txtDetails.Left * 2)
                txtDetails.Height = Me.ClientRectangle.Height - (txtDetails.Top + txtDetails.Left)
            End If
        End If
        ' Pumping messages here can raise further Resize events. Those return at once while
        ' boolActive is set.
        Application.DoEvents() ' Leads to Recursive Call
        boolActive = False
    End Sub

    ' This procedure displays an error dialog box with a standard Title, Standard Message
    ' Custom Details Message, and and a plain ok button.
    ' Input Parameters
    '   strTitle = Dialog Box Title
    '   strMessage = Message to be displaying in the top section of the dialog box
    '   objDetails = can be one of the following:
    '       an exception from a try catch block
    '       a string containing custom details or
    '       an integer with an error number from the err object
    '   strModule = Name of the module where the error has occutred
    '   strRoutine = name of the Routine where the error has occured
    '   blnShowDetails = IF True, the details will be displayed on program start up
    Public Sub Display(ByVal strTitle As String, ByVal strMessage As String, _
        Optional ByVal objDetails As Object = Nothing, Optional ByVal strModule As Object = Nothing, _
        Optional ByVal strRoutine As Object = Nothing, Optional ByVal blnShowDetails As Object = Nothing)

        Dim objException As Exception = Nothing ' Exception Object
        Dim objInner As Exception ' Inner Exception Object
        Dim strDetails As String ' Custom Details String
        Dim strStartupInfo As String ' Application Information String

        Me.Text = strTitle ' Set the Title
        txtMessage.Text = strMessage ' Set the message
        strDetails = "" ' Set details to blank

        ' Ensure Form is Viewable
        With Me
            ' SetDetails skips resizing while minimized, so the form is restored first.
            .WindowState = Windows.Forms.FormWindowState.Normal ' make sure it is not Minimized
            ' Display always starts collapsed, because OK only hides the form and the same
            ' instance can be shown again.
            SetDetails(False) ' Turn Details Off by Default
        End With


        ' Set Up the Details
        If IsNothing(objDetails) Then ' Value is NULL
            Me.cmdDetails.Visible = False ' Hide the Details Button
            Me.txtDetails.Text = "None" ' Set the details message to None

        ElseIf TypeOf objDetails Is Exception Then ' Exception
            Me.cmdDetails.Visible = True ' Show the Details Button
            objException = CType(objDetails, Exception) ' Obtain the Exception Object

        Else ' Show the Details Button
            Me.cmdDetails.Visible = True ' Show the Details Button
            ' Only Integer and Short numbers are decoded. Other numeric types match no case and
            ' leave strDetails empty.
            Select Case VarType(objDetails)
                Case VariantType.Integer, VariantType.Short ' Integer, No Error if Zero
                    If objDetails = 0 Then ' Zero with nothing returned
                        strDetails = "Error (0): No Error."
                    Else
                        ' ErrorToString supplies the VB message text for the error number.
                        strDetails = "Error (" & CStr(objDetails) & "): " & ErrorToString(CInt(objDetails))
                    End If
                Case VariantType.Object ' Error Object from VB
                    ' An ErrObject has VarType Object, so it is matched by its type name and
                    ' turned into an exception.
                    If TypeName(objDetails) = "ErrObject" Then
                        objException = CType(objDetails, ErrObject).GetException()
                    ElseIf TypeName(objDetails) = "Exception" Then
                        objException = CType(objDetails, Exception)
                    End If
                Case VariantType.String ' User Defined String
                    strDetails = CType(objDetails, String)
            End Select
        End If
        If Not objException Is Nothing Then
            ' The outer error is listed first, then each inner error in its own block. Only the
            ' outer exception's stack trace is added.
            strDetails = "Error: " & objException.Message & vbCrLf & "Source: " & objException.Source
            objInner = objException.InnerException
            Do While Not objInner Is Nothing
                strDetails = strDetails & vbCrLf & vbCrLf & "Error: " & objInner.Message & vbCrLf & "    Source: " & objInner.Source
                objInner = objInner.InnerException
            Loop
            strDetails = strDetails & vbCrLf & vbCrLf & "Stack Trace: " & vbCrLf & objException.StackTrace
        End If

        ' Information
        With My.Application.Info
            ' All four version parts appear here, while the copied text in cmdCopy_Click has only
            ' three.
            strStartupInfo = .ProductName & _
            "    Version: " & .Version.Major.ToString & "." & .Version.Minor.ToString & _
            "." & .Version.Build.ToString & "." & .Version.Revision.ToString
        End With

        If Not IsNothing(strModule) Then 'A Module was passed into here
            strStartupInfo = strStartupInfo & vbCrLf & "Module: " & strModule
            ' A routine is only shown when a module is also given.
            If Not IsNothing(strRoutine) Then ' A Routine was passed in here
                strStartupInfo = strStartupInfo & "   Routine: " & strRoutine
            End If
            ' This line break plus the one at 478 leaves a blank line before the details.
            strStartupInfo = strStartupInfo & vbCrLf
        End If

        Me.txtDetails.Text = strStartupInfo & vbCrLf & strDetails

        ' Nothing keeps details collapsed. Any other value is converted to Boolean at run time.
        If Not IsNothing(blnShowDetails) Then ' If not nothing then bool value was passed in then set the value
            If blnShowDetails Then
                SetDetails(True) ' Show the details 
            Else
                SetDetails(False)
            End If
        End If

        'This hiderestrat is done in the Display program because the flow of the Display program is halted
        If blnShowCopyButton Then
            ' ShowCopyButton is read only here, so a change takes effect on the next Display call.
            Me.cmdCopy.Visible = True
        Else ' Hide the Copy button is disabled
            Me.cmdCopy.Visible = False
        End If

        My.Computer.Audio.PlaySystemSound(Exclamation) ' Beep the PC Speaker
        ShowDialog() ' Must use ShowDialog in order for it to Process the Resize events with Trap Errors Off

    End Sub
End Class
