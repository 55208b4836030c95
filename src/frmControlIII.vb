''' <summary>
''' Turns clicks on a grid of command and keypad buttons into command codes passed to AddCmdCode,
''' and keeps the window docked beside frmIDTracker. Each button's MouseDown stores the current
''' GetMSTime value in lngKeyTime. Its Click then calls SendKey, which compares that stored time
''' with the current one to choose between CODE_LONG and CODE_PRESS. Keyboard input on the form goes
''' to ProcessKeyPress instead. Load applies colours and captures the layout into udtFormProps,
''' which Resize later uses for scaling. Move, Resize and FormMove each guard against re-entry with
''' a Static flag while they redock or rescale and call DoEvents.
''' </summary>
Friend Class frmControlIII
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Time stamp from the latest MouseDown on a button or on the form itself; SendKey subtracts it
    ''' from the current GetMSTime value to measure how long the button was held before the Click.
    ''' </summary>
    Private lngKeyTime As Integer
	
	''' <summary>
	''' True only while Load sets up colours and properties, so that Resize events raised by that
	''' setup do not call ScaleForm before udtFormProps has been filled.
	''' </summary>
	Private blnLoading As Boolean
	''' <summary>
	''' Layout captured by SetFormProps in Load and handed back to ScaleForm on each Resize; it must
	''' be filled before any scaling happens.
	''' </summary>
	Private udtFormProps As FORM_PROPS
    ''' <summary>
    ''' Public entry for redocking this form against frmIDTracker; the Static blnLock makes nested
    ''' calls, such as ones raised during the DoEvents loop, return at once.
    ''' </summary>
    Public Sub FormMove()
        Static blnLock As Boolean
        If blnLock Then Exit Sub
        blnLock = True
        DockForm(frmIDTracker, Me, 200)
        Dim intIdx As Integer
        ' The ten DoEvents calls run while blnLock is still True, so any call that arrives during
        ' them is dropped rather than docking again.
        For intIdx = 1 To 10 : DoEvents() : Next
        blnLock = False
    End Sub
    ''' <summary>
    ''' Sends intCode only while blnTracking is set. blnUseTime is an Integer used as a Boolean:
    ''' callers pass -1 for True and 0 for False.
    ''' </summary>
    Private Sub SendKey(ByRef intCode As Integer, ByRef blnUseTime As Integer)
        If Not blnTracking Then Exit Sub
        Dim intParam As Integer
        If blnUseTime Then
            ' Example: MouseDown at 10000 and Click at 12500 gives 2500, above 2000, so CODE_LONG
            ' is sent; a Click at 11500 gives 1500 and sends CODE_PRESS, as does exactly 2000. A
            ' Click with no fresh MouseDown measures from whatever time was stored last.
            Dim lngDiff As Integer = (GetMSTime() - lngKeyTime)
            intParam = IIf(lngDiff > 2000, CODE_LONG, CODE_PRESS)
        Else
            intParam = CODE_PRESS
        End If
        AddCmdCode(intCode, intParam)
        ' Moves focus off the clicked button and back to txtHold, matching what Activated does.
        txtHold.Focus()
    End Sub

    Private Sub cmdDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        ' Press-or-hold buttons pass -1, so the time since their own MouseDown decides between a
        ' long press and a short one.
        SendKey(CODE_DOWN, -1)
    End Sub
    Private Sub cmdDown_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDown.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdHold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHold.Click
        SendKey(CODE_HOLD, -1)
    End Sub
    Private Sub cmdHold_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdHold.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdLight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLight.Click
        ' cmdLight passes 0, so it always sends CODE_PRESS however long it is held.
        SendKey(CODE_LIGHT, 0)
    End Sub
    Private Sub cmdLimit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLimit.Click
        SendKey(CODE_LIMIT, -1)
    End Sub
    Private Sub cmdLimit_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLimit.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdLockout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLockout.Click
        SendKey(CODE_LOCKOUT, -1)
    End Sub
    Private Sub cmdLockout_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLockout.MouseDown
        'SL or LO
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdManual.Click
        SendKey(CODE_MANUAL, -1)
    End Sub
    Private Sub cmdManual_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdManual.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        SendKey(CODE_MENU, -1)
    End Sub
    Private Sub cmdMenu_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdMenu.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdPriority_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPriority.Click
        SendKey(CODE_PRIORITY, -1)
    End Sub
    Private Sub cmdPriority_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPriority.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdResume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdResume.Click
        SendKey(CODE_RESUME, -1)
    End Sub
    Private Sub cmdResume_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdResume.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdScan.Click
        SendKey(CODE_SCAN, -1)
    End Sub
    Private Sub cmdScan_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdScan.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        SendKey(CODE_SEARCH, -1)
    End Sub
    Private Sub cmdSearch_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSearch.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        SendKey(CODE_SELECT, -1)
    End Sub
    Private Sub cmdSelect_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSelect.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdService.Click
        SendKey(CODE_SERVICE, -1)
    End Sub
    Private Sub cmdService_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdService.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    ''' <summary>
    ''' Sends CODE_SOFTLO with timing off, so it is always a short press, unlike cmdLockout, which
    ''' times the hold.
    ''' </summary>
    Private Sub cmdSoftwareLockout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSoftwareLockout.Click
        'SL or LO
        SendKey(CODE_SOFTLO, 0)
    End Sub
    Private Sub cmdTrunk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTrunk.Click
        SendKey(CODE_TRUNK, -1)
    End Sub
    Private Sub cmdTrunk_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdTrunk.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        SendKey(CODE_UP, -1)
    End Sub
    Private Sub cmdUp_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdUp.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdWeather_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWeather.Click
        SendKey(CODE_WX, -1)
    End Sub
    Private Sub cmdWeather_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdWeather.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub frmControlIII_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtHold.Focus()
    End Sub
	Private Sub frmControlIII_KeyUp(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
        ' WinForms stores modifier flags above the low 16 bits of KeyData (Shift &H10000, Control
        ' &H20000, Alt &H40000), so integer division leaves 1, 2 or 4, or their sum; for example
        ' Ctrl+Shift+F1 gives 3.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ProcessKeyPress(Me, KeyCode, Shift)
    End Sub
    Private Sub frmControlIII_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' blnLoading stays True through the colour and SetFormProps steps and is cleared before
        ' FormRestorePosition, so resizes caused by restoring the saved position are scaled.
        blnLoading = True
        Me.ForeColor = ForegroundColor
        Me.BackColor = BackgroundColor
        txtDisplay.Text = ""
        txtDisplay.ForeColor = ForegroundColor
        txtDisplay.BackColor = BackgroundColor
        SetColorMask(cmdLight)
        SetColorMask(cmdUp)
        SetColorMask(cmdDown)
        SetFormProps(Me, udtFormProps)
        blnLoading = False
        FormRestorePosition(Me, True)
        Me.TopMost = blnAlwaysOnTop
        If blnMinimizeControls Then
            ' An owned form is minimized and closed along with frmIDTracker; that owner-driven
            ' close arrives in FormClosing with CloseReason FormOwnerClosing.
            Me.Owner = frmIDTracker
        End If
        DockForm(frmIDTracker, Me, 10)
    End Sub
    ''' <summary>
    ''' Clicks on the form background also restart the hold timer, though no code is sent until a
    ''' button's Click.
    ''' </summary>
    Private Sub frmControlIII_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
		lngKeyTime = GetMSTime()
	End Sub

    Private Sub frmControlIII_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
		Dim CloseReason As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Position is saved before any other check, so it is stored on every close, including an
        ' owner-driven one.
        FormSavePosition(Me)
        ' For an owner-driven close the handler returns here and skips DisplayControls.
        If CloseReason = System.Windows.Forms.CloseReason.FormOwnerClosing Then
            Cancel = True
            Exit Sub
        End If
        ' On any other close, DisplayControls(False) is called unless the program is already
        ' exiting.
        If Not blnExiting Then DisplayControls(False)
    End Sub
    Private Sub frmControlIII_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Static blnResizing As Boolean
        ' Minimizing also raises Resize; scaling is skipped then so the layout is not rescaled to
        ' a collapsed window.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
        If blnLoading Or blnResizing Then Exit Sub
        blnResizing = True
        ' ScaleForm rescales from the captured udtFormProps; blnResizing blocks the nested Resize
        ' events its changes raise, including any during the DoEvents loop.
        ScaleForm(Me, udtFormProps, SCALE_WIDTH)
        Dim intIdx As Integer
        For intIdx = 1 To 10 : DoEvents() : Next
        blnResizing = False
    End Sub
    Private Sub frmControlIII_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
		Static blnLock As Boolean
        ' The IsFormLoaded check skips Move events raised while the form is still being created;
        ' Load docks the form itself at its end.
        If IsFormLoaded(Me.Name) Then
            If blnLock Then Exit Sub
            blnLock = True
            DockForm(frmIDTracker, Me, 10)
            Dim intIdx As Integer
            For intIdx = 1 To 10 : DoEvents() : Next
            blnLock = False
        End If
    End Sub
    ''' <summary>
    ''' Every keypad button times the hold, so a keypad key held past 2000 is sent with CODE_LONG.
    ''' </summary>
    Private Sub cmdKeyPad0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad0.Click
        'Not an error
        SendKey(CODE_0, -1)
    End Sub
    Private Sub cmdKeyPad0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad0.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad1.Click
        ' Wrapping the constant in parentheses makes VB pass a temporary copy to the ByRef
        ' parameter, which is also what happens to a bare constant such as CODE_0 above.
        SendKey((CODE_1), -1)
    End Sub
    Private Sub cmdKeyPad1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad1.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad2.Click
        SendKey((CODE_2), -1)
    End Sub
    Private Sub cmdKeyPad2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad2.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad3.Click
        SendKey((CODE_3), -1)
    End Sub
    Private Sub cmdKeyPad3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad3.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad4.Click
        SendKey((CODE_4), -1)
    End Sub
    Private Sub cmdKeyPad4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad4.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad5.Click
        SendKey((CODE_5), -1)
    End Sub
    Private Sub cmdKeyPad5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad5.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad6.Click
        SendKey((CODE_6), -1)
    End Sub
    Private Sub cmdKeyPad6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad6.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad7.Click
        SendKey((CODE_7), -1)
    End Sub
    Private Sub cmdKeyPad7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad7.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad8.Click
        SendKey((CODE_8), -1)
    End Sub
    Private Sub cmdKeyPad8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad8.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPad9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPad9.Click
        SendKey((CODE_9), -1)
    End Sub
    Private Sub cmdKeyPad9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPad9.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    Private Sub cmdKeyPadPeriod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPadPeriod.Click
        SendKey((CODE_POINT), -1)
    End Sub
    Private Sub cmdKeyPadPeriod_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPadPeriod.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
    ''' <summary>
    ''' Enter is timed like the digits; its MouseDown handler name differs only in case, which VB
    ''' ignores, and the Handles clause ties it to cmdKeyPadEnter.
    ''' </summary>
    Private Sub cmdKeyPadEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKeyPadEnter.Click
        SendKey((CODE_ENTER), -1)
    End Sub
    Private Sub cmdKeyPadenter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdKeyPadEnter.MouseDown
        lngKeyTime = GetMSTime()
    End Sub
End Class
