''' <summary>
''' Acts as an on-screen control panel: each button click passes one fixed command code to SendKey,
''' which queues it as a press through AddCmdCode while blnTracking is set and then returns focus to
''' txtHold. Load applies the colors, records layout data for scaling, restores the saved position
''' and docks the form to frmIDTracker. Move and FormMove dock it again, and Resize rescales it from
''' the layout data recorded at load. Key releases go to ProcessKeyPress, and closing saves the
''' position and, unless blnExiting is set, calls DisplayControls(False).
''' </summary>
Friend Class frmControlG
	Inherits System.Windows.Forms.Form
	
#Region "Windows Scaling Code"
	Private lngKeyTime As Integer
	''' <summary>
	''' True only while Load records layout data and sets colors, so Resize events raised during
	''' that time skip ScaleForm.
	''' </summary>
	Private blnLoading As Boolean
	''' <summary>
	''' Filled by SetFormProps in Load and read by ScaleForm in Resize, so it must be set before any
	''' scaling runs.
	''' </summary>
	Private udtFormProps As FORM_PROPS
#End Region
	
	
    ''' <summary>
    ''' Clicks are dropped when blnTracking is false. Otherwise the code is queued with CODE_PRESS
    ''' and focus moves from the clicked button to txtHold.
    ''' </summary>
    Private Sub SendKey(ByRef intCode As Integer)
        If Not blnTracking Then Exit Sub
        AddCmdCode(intCode, CODE_PRESS)
        txtHold.Focus()
    End Sub

	''' <summary>
	''' Docks with an argument of 200, where Load and Move pass 10. The static lock stops a nested
	''' FormMove while DoEvents runs. It is separate from the lock in frmControlG_Move, so Move
	''' events pumped here can still dock with 10.
	''' </summary>
	Public Sub FormMove()
        Static blnLock As Boolean
        Dim Ctr As Integer
        If blnLock Then Exit Sub
        blnLock = True
		
		Call DockForm(frmIDTracker, Me, 200)
		' Pumps pending messages before the lock is released, so moves caused by the docking are
		' handled while nested FormMove calls are still blocked.
		For Ctr = 1 To 10
            Call DoEvents()
        Next Ctr
		
		blnLock = False
	End Sub
		
	Private Sub frmControlG_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Keeps keyboard focus on txtHold each time the form is activated, which matches what
		' SendKey does after a click.
		txtHold.Focus()
	End Sub
	
	Private Sub frmControlG_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData keeps the key in its low 16 bits and the modifier flags above them, so integer
		' division by &H10000 leaves only the modifiers. For Ctrl+Shift+A, KeyData is &H30041, and
		' &H30041 \ &H10000 = 3 (Shift 1 + Control 2).
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Call ProcessKeyPress(Me, KeyCode, Shift)
	End Sub
	
	Private Sub frmControlG_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Set before SetFormProps so that any Resize raised while the form is being laid out does
		' not rescale it from half-recorded props.
		blnLoading = True
		Me.ForeColor = ForegroundColor
		Me.BackColor = BackgroundColor
		txtDisplay.Text = ""
		txtDisplay.ForeColor = ForegroundColor
		txtDisplay.BackColor = BackgroundColor
		
		Call SetFormProps(Me, udtFormProps)
		Call SetColorMask(cmdLight)
        Call SetColorMask(cmdLeft)
        Call SetColorMask(cmdRight)
        Call SetColorMask(cmdUp)
        Call SetColorMask(cmdDown)
		blnLoading = False
		
		' The position is restored only after the props are recorded and blnLoading is cleared, so
		' a resize caused by the restore is scaled normally.
		Call FormRestorePosition(Me, True)
		TopMost = blnAlwaysOnTop
		' When frmIDTracker owns this form, WinForms minimizes and closes it along with that form.
		If blnMinimizeControls Then Owner = frmIDTracker
		Call DockForm(frmIDTracker, Me, 10)
		
	End Sub
	
	Private Sub frmControlG_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' The position is saved on every close, before the close reason is checked.
        Call FormSavePosition(Me)
        ' When the owner is closing, the handler returns early and skips DisplayControls.
        If UnloadMode = System.Windows.Forms.CloseReason.FormOwnerClosing Then
            Cancel = True
            Exit Sub
        End If
        If Not blnExiting Then Call DisplayControls(False)
    End Sub
	
	Private Sub frmControlG_Move(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Move
        Static blnLock As Boolean
        Dim Ctr As Integer
		' Docks only once IsFormLoaded finds this form by name, so moves made during construction
		' are ignored.
		If IsFormLoaded(Me.Name) Then
            ' This static lock belongs to this handler alone. A Move raised while DockForm or the
            ' DoEvents loop is running returns here at once.
            If blnLock Then Exit Sub
            blnLock = True

            Call DockForm(frmIDTracker, Me, 10)
            For Ctr = 1 To 10
                Call DoEvents()
            Next Ctr

            blnLock = False
        End If
	End Sub
	
	Private Sub frmControlG_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Static blnReEntry As Boolean
        Dim Ctr As Integer

        With Me
            ' A minimized window is never scaled, so udtFormProps is not applied to a collapsed
            ' client area.
            If .WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
            ' Skips the resize while Load is running, and also when ScaleForm is already in
            ' progress, because its own size changes raise Resize again.
            If blnLoading Or blnReEntry Then Exit Sub
            blnReEntry = True
            Call ScaleForm(Me, udtFormProps, SCALE_WIDTH)
        End With

        ' Pending resize messages are handled before blnReEntry is cleared, so resizes raised by
        ' ScaleForm are dropped rather than scaled twice.
        For Ctr = 1 To 10
            Call DoEvents()
        Next Ctr

        blnReEntry = False
    End Sub
	
	''' <summary>
	''' Each button handler sends exactly one code. The button name and the constant do not always
	''' match, for example cmdPSE sends CODE_HOLD.
	''' </summary>
	Private Sub cmdATT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdATT.Click
		Call SendKey(CODE_ATT)
	End Sub
	
	Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
		Call SendKey(CODE_DOWN)
	End Sub
	
	Private Sub cmdENT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdENT.Click
		Call SendKey(CODE_ENTER)
	End Sub
	
	Private Sub cmdF1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdF1.Click
		Call SendKey(CODE_F1)
	End Sub
	
	Private Sub cmdF2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdF2.Click
		Call SendKey(CODE_F2)
	End Sub
	
	Private Sub cmdF3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdF3.Click
		Call SendKey(CODE_F3)
	End Sub
	
	Private Sub cmdFAV_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFAV.Click
		Call SendKey(CODE_FAV)
	End Sub
	
	Private Sub cmdFUNC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFUNC.Click
		Call SendKey(CODE_FUNC)
	End Sub
	
	Private Sub cmdLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLeft.Click
		Call SendKey(CODE_LEFT)
	End Sub
	
	Private Sub cmdLight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLight.Click
		Call SendKey(CODE_LIGHT)
	End Sub
	
	Private Sub cmdMAN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMAN.Click
		Call SendKey(CODE_MANUAL)
	End Sub
	
	Private Sub cmdPGM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPGM.Click
		Call SendKey(CODE_PROGRAM)
	End Sub
	
	Private Sub cmdPSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPSE.Click
		Call SendKey(CODE_HOLD)
	End Sub
	
	Private Sub cmdLockout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLockout.Click
		Call SendKey(CODE_LOCKOUT)
	End Sub
	
	Private Sub cmdPRI_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPRI.Click
		Call SendKey(CODE_PRIORITY)
	End Sub
	
	Private Sub cmdRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRight.Click
		Call SendKey(CODE_RIGHT)
	End Sub
	
	Private Sub cmdScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSCAN.Click
		Call SendKey(CODE_SCAN)
	End Sub
	
	Private Sub cmdSEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSEL.Click
		Call SendKey(CODE_SELECT)
	End Sub
	
	''' <summary>
	''' This handler and cmdLockout send separate codes, CODE_SOFTLO and CODE_LOCKOUT.
	''' </summary>
	Private Sub cmdSoftwareLockout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSoftwareLockout.Click
		Call SendKey(CODE_SOFTLO)
	End Sub
	
	Private Sub cmdSRCH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSRCH.Click
		Call SendKey(CODE_SEARCH)
	End Sub
	
	Private Sub cmdTUNE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTUNE.Click
		Call SendKey(CODE_TUNE)
	End Sub
	
	Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
		Call SendKey(CODE_UP)
	End Sub
	
	Private Sub cmdWX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWX.Click
		Call SendKey(CODE_WX)
	End Sub
	
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		Call SendKey(CODE_CLEAR)
	End Sub
	
	''' <summary>
	''' The keypad buttons 1 through 9, then 0, each send the matching CODE_ digit constant.
	''' </summary>
	Private Sub cmdKeyPad1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad1.Click
		Call SendKey(CODE_1)
	End Sub
	
	Private Sub cmdKeyPad2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad2.Click
		Call SendKey(CODE_2)
	End Sub
	
	Private Sub cmdKeyPad3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad3.Click
		Call SendKey(CODE_3)
	End Sub
	
	Private Sub cmdKeyPad4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad4.Click
		Call SendKey(CODE_4)
	End Sub
	
	Private Sub cmdKeyPad5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad5.Click
		Call SendKey(CODE_5)
	End Sub
	
	Private Sub cmdKeyPad6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad6.Click
		Call SendKey(CODE_6)
	End Sub
	
	Private Sub cmdKeyPad7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad7.Click
		Call SendKey(CODE_7)
	End Sub
	
	Private Sub cmdKeyPad8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad8.Click
		Call SendKey(CODE_8)
	End Sub
	
	Private Sub cmdKeyPad9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad9.Click
		Call SendKey(CODE_9)
	End Sub
	
	Private Sub cmdKeyPad0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKeyPad0.Click
		Call SendKey(CODE_0)
	End Sub
	
	''' <summary>
	''' The period button sends CODE_POINT, which completes the numeric keypad codes.
	''' </summary>
	Private Sub cmdPeriod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPeriod.Click
		Call SendKey(CODE_POINT)
	End Sub
End Class
