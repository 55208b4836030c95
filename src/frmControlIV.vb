' Drives a scanner control window of keypad and function buttons, volume and squelch scroll bars
' and a five-line text display, turning each user action into a command code passed to AddCmdCode.
' Each button that sends a timed press records one shared timestamp on MouseDown. Its Click
' handler then calls SendKey, which measures the hold and chooses a long or plain press. Nothing
' is sent unless blnTracking is set. SetDisplayLine and ClearDisplay keep per-line caches of text
' and highlight state so unchanged lines are not rewritten, while Load, Resize and Move use guard
' flags so scaling and docking to frmIDTracker do not re-enter themselves.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmControlIV
	Inherits System.Windows.Forms.Form
	
	' *************************************************************************************************
	'  frmControlIV.frm - Form to control a Uniden Type IV scanner
	' *************************************************************************************************
	
	Private lngKeyTime As Integer
	
	''' <summary>
	''' True only while the Load handler sets up controls, so Resize ignores the size changes that
	''' setup causes.
	''' </summary>
	Private blnLoading As Boolean
	
	' Handle form size change
	Private udtFormProps As FORM_PROPS
	
	' Handle top of display format for bcd396xt
	Private blnLineSelect(4) As Boolean

    Private strLineBuffer(4) As String

    Public Sub ClearDisplay()
        ' Purpose - clears the display text boxes and display buffers

        txtDisplayLine1.Text = ""
        txtDisplayLine2.Text = ""
        txtDisplayLine3.Text = ""
        txtDisplayLine4.Text = ""
        txtDisplayLine5.Text = ""
        ' Emptying the caches means the next SetDisplayLine for a line compares against an empty
        ' buffer, so any non-empty padded text is written again; the highlight flags in
        ' blnLineSelect are left as they were.
        For i As Integer = 0 To 4
            strLineBuffer(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' intLine is 1-based (1 to 5) and maps to array index intLine - 1, so a value outside 1 to 5
    ''' raises an index error on the arrays before any control lookup.
    ''' </summary>
    Public Sub SetDisplayLine(ByVal intLine As Integer, ByVal strText As String, Optional ByVal blnSelect As Boolean = False)
        ' Purpose - sets the specified display text
        Dim txtTemp As TextBox = Nothing
        Dim strBuffer As String

        strBuffer = PadText(strText, 16)
        ' Nothing is touched when both the padded text and the highlight state match the cache,
        ' which keeps repeated identical updates from repainting the box.
        If blnLineSelect(intLine - 1) <> blnSelect Or _
            strLineBuffer(intLine - 1) <> strBuffer _
            Then
            txtTemp = CType(GetChildControlByName(pnlDisplay, "txtDisplayLine" & intLine.ToString), TextBox)
            If Not txtTemp Is Nothing Then
                txtTemp.Text = strBuffer
                ' A selected line is drawn inverted, with foreground and background colors
                ' swapped; the ForeColor test avoids setting both colors when the box is already
                ' in the wanted state.
                If blnSelect = True Then
                    If txtTemp.ForeColor <> BackgroundColor Then
                        txtTemp.ForeColor = BackgroundColor
                        txtTemp.BackColor = ForegroundColor
                    End If
                Else
                    If txtTemp.ForeColor <> ForegroundColor Then
                        txtTemp.ForeColor = ForegroundColor
                        txtTemp.BackColor = BackgroundColor
                    End If
                End If
            End If
            ' The caches are updated even when no control was found, so a later call with the same
            ' text and flag does not retry the lookup.
            blnLineSelect(intLine - 1) = blnSelect
            strLineBuffer(intLine - 1) = strBuffer
        End If
    End Sub

	Private Sub cmdFunction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFunction.Click
		SendKey(CODE_FUNC, -1)  ' use time since mouse down
	End Sub
	
	Private Sub cmdFunction_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdFunction.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdGPS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGPS.Click
        SendKey(CODE_GPS, -1)  ' use time since mouse down
	End Sub
	
	Private Sub cmdGPS_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdGPS.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdHold_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHold.Click
        SendKey(CODE_HOLD, -1)  ' use time since mouse down
	End Sub
	
	Private Sub cmdHold_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdHold.MouseDown
        lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdLight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLight.Click
		' Must be one click only
		' If clicked more than once when display light is on the 'ITT light key' (LIGHT + VOL UP) is sent
        SendKey(CODE_LIGHT, 0)  ' use no hold
	End Sub
	
	Private Sub cmdLockout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLockout.Click
        SendKey(CODE_LOCKOUT, -1)   ' use time since mouse down
	End Sub
	
	Private Sub cmdLockout_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLockout.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenu.Click
        SendKey(CODE_MENU, -1)  ' use time since mouse down
	End Sub
	
	Private Sub cmdMenu_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdMenu.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdPriority_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPriority.Click
        ' Radio type 12 has no priority key of its own, so the same function is reached by sending
        ' FUNC then 1, each as a plain press; types not listed in the Select send nothing.
        Select Case intRadioType
            Case 12  ' Uniden BCD396XT
                SendKey(CODE_FUNC, 0)
                SendKey(CODE_1, 0)
            Case BCD996T, BCD996XT
                SendKey(CODE_PRIORITY, -1) ' use time since mouse down
        End Select
	End Sub
	
	Private Sub cmdPriority_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPriority.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScan.Click
		SendKey(CODE_SCAN, -1)      ' use time since mouse down
	End Sub
	
	Private Sub cmdScan_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdScan.MouseDown
        lngKeyTime = GetMSTime()
    End Sub

    Private Sub cmdSoftwareLockout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSoftwareLockout.Click
        SendKey(CODE_SOFTLO, -1)      ' use time since mouse down
    End Sub

    Private Sub cmdSoftwareLockout_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSoftwareLockout.MouseDown
        lngKeyTime = GetMSTime()
    End Sub

	Private Sub cmdVFOLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVFOLeft.Click
		SendKey(CODE_LEFT, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdVFOLeft_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdVFOLeft.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdVFORight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVFORight.Click
		SendKey(CODE_RIGHT, -1)     ' use time since mouse down
	End Sub
	
	Private Sub cmdVFORight_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdVFORight.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdWeather_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWeather.Click
        ' As with Priority, radio type 12 reaches weather through FUNC then 2 as two plain
        ' presses, while the other listed types send the WX key with the measured hold; unlisted
        ' types send nothing.
        Select Case intRadioType
            Case 12  ' Uniden BCD396XT
                SendKey(CODE_FUNC, 0)
                SendKey(CODE_2, 0)
            Case BCD996T, BCD996XT
                SendKey(CODE_WX, -1)   ' use time since mouse down
        End Select
	End Sub
	
	Private Sub cmdWeather_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdWeather.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub frmControlIV_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		' Keeps focus on txtHold rather than on whichever button was last clicked; SendKey does
		' the same after every command.
		txtHold.Focus()
	End Sub
	
	''' <summary>
	''' blnUseTime is an Integer used as a flag: callers pass -1 (VB True) to time the press or 0
	''' for a plain press. lngKeyTime is shared by all buttons, so the elapsed time is measured from
	''' the most recent MouseDown on any of them.
	''' </summary>
	Private Sub SendKey(ByRef intCode As Integer, ByRef blnUseTime As Integer)
        Dim lngElapsedTime As Integer
        Dim eHold As Integer

        If blnTracking = False Then Exit Sub
		If blnUseTime Then
			' get time since mouse went down
			lngElapsedTime = GetMSTime() - lngKeyTime
			' Example: MouseDown at 10000 and Click at 12500 gives 2500, which is more than 2000,
			' so CODE_LONG is sent; a Click at 11500 gives 1500 and an elapsed time of exactly
			' 2000 still gives CODE_PRESS.
			eHold = IIf((lngElapsedTime > 2000), CODE_LONG, CODE_PRESS)
		Else
			eHold = CODE_PRESS
		End If
		AddCmdCode(intCode, eHold)
		txtHold.Focus()
	End Sub
	
	Private Sub frmControlIV_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		' Integer division of KeyData by &H10000 keeps only the modifier bits of the Keys value,
		' so Shift gives 1, Control 2 and Alt 4, and Ctrl+Shift+A (&H30041) gives 3.
		ProcessKeyPress(Me, eventArgs.KeyCode, eventArgs.KeyData \ &H10000)
	End Sub
	
	Private Sub frmControlIV_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try

            ' Raised for the whole setup so the resizes caused by setting colors and controls are
            ' ignored by the Resize handler.
            blnLoading = True
            ' Set colors
            ForeColor = ForegroundColor
            BackColor = BackgroundColor
            ' All five display lines start empty in normal (unselected) colors, which matches the
            ' unselected state held in blnLineSelect.
            txtDisplayLine1.Text = ""
            txtDisplayLine1.ForeColor = ForegroundColor
            txtDisplayLine1.BackColor = BackgroundColor
            txtDisplayLine2.Text = ""
            txtDisplayLine2.ForeColor = ForegroundColor
            txtDisplayLine2.BackColor = BackgroundColor
            txtDisplayLine3.Text = ""
            txtDisplayLine3.ForeColor = ForegroundColor
            txtDisplayLine3.BackColor = BackgroundColor
            txtDisplayLine4.Text = ""
            txtDisplayLine4.ForeColor = ForegroundColor
            txtDisplayLine4.BackColor = BackgroundColor
            txtDisplayLine5.Text = ""
            txtDisplayLine5.ForeColor = ForegroundColor
            txtDisplayLine5.BackColor = BackgroundColor

            ' Set form caption
            SetFormProps(Me, udtFormProps)

            ' Set form mask
            SetColorMask(cmdLight)
            SetColorMask(cmdVFOLeft)
            SetColorMask(cmdVFORight)

            ' Scroll bars and GPS button visibility are set here first; SetLevelControls runs only
            ' when tracking is active.
            InitializeControls()
            If blnTracking = True Then SetLevelControls()

            ' Cleared before FormRestorePosition so the size change from restoring the saved
            ' position is scaled by the Resize handler.
            blnLoading = False

            ' Set initial form size
            FormRestorePosition(Me, True)

            ' Controls always on top?
            TopMost = blnAlwaysOnTop
            ' Make this form owned by frmIDTracker
            If blnMinimizeControls = True Then Owner = frmIDTracker
            ' Dock the forms if necessary
            DockForm(frmIDTracker, Me, 10)
        Catch excError As Exception
            ' Any failure during setup is reported through frmError with this form's name instead
            ' of propagating out of the Load event.
            frmError.Display(strAppTitle, "Form load error!", excError, Me.Name, "Form_Load", Nothing)
        End Try

	End Sub
	
	Private Sub frmControlIV_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		' Save form size
		FormSavePosition(Me)
		
		' The position is saved before this test, so it is kept for every close reason; when the
		' owner form is closing, the DisplayControls call below is skipped.
		If UnloadMode = System.Windows.Forms.CloseReason.FormOwnerClosing Then
			' Closed by owner form
			Cancel = True
			
		Else
            ' During application exit (blnExiting True) the close goes ahead without calling
            ' DisplayControls.
            If blnExiting = False Then
                DisplayControls(False)

            End If
			
		End If
	End Sub
	
	Private Sub frmControlIV_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		' Static so the flag survives between calls; it stops the size changes that ScaleForm
		' itself causes from starting another scale.
		Static blnFormResizing As Boolean
		
		If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
		' Minimized windows are not scaled, and resizes during Load are skipped because controls
		' are still being set up.
		If blnLoading = True Or blnFormResizing = True Then Exit Sub
		
		blnFormResizing = True
		
		' Size form
		ScaleForm(Me, udtFormProps, SCALE_WIDTH)
		
		' Give form time to finish scaling
		Dim lngResizeTimer As Integer
        ' Pumping messages while the flag is still set lets pending resize events run and be
        ' ignored, instead of each one scaling the form again.
        For lngResizeTimer = 1 To 10
            DoEvents()
        Next
        blnFormResizing = False

	End Sub
	
	Public Sub InitializeControls()
        Dim intVariable As Integer

        With Me
            ' A maximum of zero hides the volume label and bar entirely, so the radio gets no
            ' volume control from this form.
            If intMaxVolume = 0 Then
                lblVolume.Visible = False
                vsbVolume.Visible = False
            Else
                intVariable = GetVolumeIV
                ' Only the upper bound is clamped; a negative reading is handled below by showing
                ' the bar at the level-zero end.
                If intVariable > intMaxVolume Then intVariable = intMaxVolume
                With lblVolume
                    .Visible = True
                End With
                With vsbVolume
                    .Visible = True
                    .Minimum = 0
                    .Maximum = intMaxVolume
                    ' With LargeChange 1, a WinForms scroll bar can be dragged all the way to
                    ' Maximum, because its highest user-reachable value is Maximum - LargeChange +
                    ' 1.
                    .LargeChange = 1
                    ' The bar is inverted so the top means more. Example: with maximum 15 and
                    ' level 10, Value is 5. Setting Value raises ValueChanged, which sends the
                    ' level back when tracking is on.
                    .Value = IIf(intVariable >= 0, intMaxVolume - intVariable, intMaxVolume)
                End With
            End If
            If intMaxSquelch = 0 Then
                lblSquelch.Visible = False
                vsbSquelch.Visible = False
            Else
                intVariable = GetSquelchIV
                If intVariable > intMaxSquelch Then intVariable = intMaxSquelch
                With lblSquelch
                    .Visible = True
                End With
                With vsbSquelch
                    .Visible = True
                    .Minimum = 0
                    .Maximum = intMaxSquelch
                    .LargeChange = 1
                    ' Same inversion as volume. Example: with maximum 15 and a negative reading,
                    ' Value is 15, which ValueChanged reads back as level 0.
                    .Value = IIf(intVariable >= 0, intMaxSquelch - intVariable, intMaxSquelch)
                End With
            End If

            ' Only these four radio types show the GPS button; for every other type it is hidden.
            If intRadioType = BCT15 Or intRadioType = BCT15X Or intRadioType = BCD996T Or intRadioType = BCD996XT Then
                cmdGPS.Visible = True
            Else
                cmdGPS.Visible = False
            End If
        End With

    End Sub
	
	Private Sub vsbVolume_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbVolume.ValueChanged
        Dim iLevel As Integer

        If blnTracking = False Then Exit Sub
        ' Undoes the inversion set in InitializeControls. Example: with maximum 15, dragging the
        ' bar to Value 3 sends a volume level of 12.
        iLevel = intMaxVolume - vsbVolume.Value  ' need to invert scroll bar value (so up is more)
        AddCmdCode(CMD_VOLUME, iLevel)

    End Sub

    Private Sub vsbSquelch_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsbSquelch.ValueChanged
        Dim iLevel As Integer

        If blnTracking = False Then Exit Sub
        ' Mirrors the volume handler. Example: with maximum 15, Value 0 at the top of the bar
        ' sends the highest squelch level, 15.
        iLevel = intMaxSquelch - vsbSquelch.Value  ' need to invert scroll bar value (so up is more)
        AddCmdCode(CMD_SQUELCH, iLevel)

    End Sub

    Private Sub frmControlIV_Move(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Move
        ' Static re-entrancy guard, because DockForm can move this form and raise Move again.
        Static blnBusy As Boolean

        ' Docking is skipped until IsFormLoaded reports this form by name, so moves that happen
        ' before that do nothing.
        If IsFormLoaded(Me.Name) = True Then

            If blnBusy = True Then Exit Sub
            blnBusy = True
            DockForm(frmIDTracker, Me, 10)

            Dim lngResizeTimer As Integer
            ' Lets pending move messages run while blnBusy is still set, so moves caused by
            ' docking are ignored instead of docking again.
            For lngResizeTimer = 1 To 10
                DoEvents()
            Next
            blnBusy = False

        End If
	End Sub
	
	Private Sub cmdKeyPad0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad0.Click
		' The keypad digits, the period and Enter all follow the same pattern: MouseDown stores
		' the time and Click sends the matching code with the measured hold.
		SendKey(CODE_0, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad0_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad0.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad1.Click
		SendKey(CODE_1, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad1.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad2.Click
		SendKey(CODE_2, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad2.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad3.Click
		SendKey(CODE_3, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad3_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad3.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad4.Click
		SendKey(CODE_4, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad4_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad4.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad5.Click
		SendKey(CODE_5, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad5_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad5.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad6.Click
		SendKey(CODE_6, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad6_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad6.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad7.Click
		SendKey(CODE_7, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad7_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad7.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad8.Click
		SendKey(CODE_8, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad8_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad8.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPad9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad9.Click
		SendKey(CODE_9, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPad9_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad9.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPadPeriod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPadPeriod.Click
		SendKey(CODE_POINT, -1)		' use time since mouse down
	End Sub
	
	Private Sub cmdKeyPadPeriod_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPadPeriod.MouseDown
		lngKeyTime = GetMSTime()
	End Sub
	
	Private Sub cmdKeyPadEnter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPadEnter.Click
		SendKey(CODE_ENTER, -1)	' use time since mouse down
	End Sub
	
	''' <summary>
	''' Handles MouseDown for cmdKeyPadEnter despite the lowercase name, so the Enter key is timed
	''' like the other keypad buttons.
	''' </summary>
	Private Sub cmdKeyPadenter_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPadEnter.MouseDown
		lngKeyTime = GetMSTime()
	End Sub

End Class
