' Shows a ten-by-ten grid of buttons, each mapped to a quick key, and forwards button clicks to
' the connected radio as keystrokes. The constructor builds the 100 buttons and a parallel array
' of indicator records. Load then lays out the grid, and callers set each indicator's mode,
' visibility and text by key or by array index. DrawSysIndicator paints each visible button's
' background bitmap from its mode bits and the system record state. SysIndicatorClick turns the
' clicked button's key into commands for the radio class in use.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class frmSysControl
    Private Const SYSIND_HEIGHT As Integer = 44
    Private Const SYSIND_OFFSET As Integer = 2
    ''' <summary>
    ''' One record per grid cell; intMode holds the SYSIND_* bit flags, and intCtrlIndex is the
    ''' button's position in Me.Controls.
    ''' </summary>
    Private Structure SYS_INDICATOR
        Dim intKey As Integer
        Dim intMode As Integer
        Dim blnVisible As Boolean
        Dim intCtrlIndex As Integer
        Dim strText As String
    End Structure
    ''' <summary>
    ''' Slots 0 to 99, in grid order: row times ten plus column.
    ''' </summary>
    Private udtSysIndicators(99) As SYS_INDICATOR
    Private intBaseHeight As Integer
    Private intSysIndHeight As Integer
    Private udtFormProps As FORM_PROPS

    Public Sub New()
        InitializeComponent()
        CreateSysIndicators()
    End Sub

    ''' <summary>
    ''' Returns Controls.Count read before the add, which is the new button's position in the
    ''' collection; later lookups by intCtrlIndex depend on no control before it being removed or
    ''' reordered.
    ''' </summary>
    Private Function AddSysIndicator(ByVal intIndex As Integer) As Integer
        Dim cmd As New Button
        Dim lngIndex As Integer
        With cmd
            lngIndex = Me.Controls.Count
            ' The two-digit suffix is how SysIndicatorClick recovers the array index from the
            ' sender.
            .Name = "cmdSysInd" & Format(intIndex, "00")
            .Top = 0
            .Left = 0
            .Visible = False
        End With
        Me.Controls.Add(cmd)
        AddHandler cmd.Click, AddressOf SysIndicatorClick
        AddSysIndicator = lngIndex
    End Function

    Private Sub CreateSysIndicators()
        Dim intCount As Integer
        For intCount = 0 To 99
            With udtSysIndicators(intCount)
                .intMode = 0
                .intCtrlIndex = AddSysIndicator(intCount)
                .blnVisible = False
                ' Each row of ten gets keys 1 to 9 and then the row's multiple of ten; for example
                ' index 0 is key 1, index 9 is key 0, index 18 is key 19 and index 19 is key 10.
                .intKey = If(((intCount Mod 10) < 9), intCount + 1, intCount - 9)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Linear search returning the first index holding the key, or -1 when no slot has it; for
    ''' example key 0 gives index 9.
    ''' </summary>
    Public Function KeyToIndex(ByVal intKey As Integer) As Integer
        Dim intCount As Integer
        Dim intFoundAt As Integer
        intFoundAt = -1
        For intCount = 0 To 99
            If (udtSysIndicators(intCount).intKey = intKey) Then intFoundAt = intCount : Exit For
        Next
        KeyToIndex = intFoundAt
    End Function
    Public Function IndexToKey(ByVal intIndex As Integer) As Integer
        IndexToKey = udtSysIndicators(intIndex).intKey
    End Function

    ''' <summary>
    ''' Paints every button as mode 0 without changing the stored mode or visibility, so a later
    ''' redraw restores the real look.
    ''' </summary>
    Public Sub ClearIndicators()
        Dim intCount As Integer
        For intCount = 0 To 99
            DrawSysIndicator(intCount, 0)
        Next
    End Sub

    ''' <summary>
    ''' Only indicators flagged visible are repainted, each with its stored mode.
    ''' </summary>
    Public Sub RedrawIndicators()
        Dim intCount As Integer
        For intCount = 0 To 99
            With udtSysIndicators(intCount)
                If (.blnVisible) Then
                    DrawSysIndicator(intCount, .intMode)
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Keys with no slot are ignored silently.
    ''' </summary>
    Public Sub SetIndicatorText(ByVal intKey As Integer, ByVal strText As String)
        Dim cmdSysInd As Button
        Dim intIndex As Integer
        intIndex = KeyToIndex(intKey)
        If (intIndex < 0) Then Exit Sub
        cmdSysInd = DirectCast(Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex), System.Windows.Forms.Button)
        cmdSysInd.Text = strText
    End Sub

    ''' <summary>
    ''' Takes an array index rather than a key, so it does no range check and no key lookup.
    ''' </summary>
    Public Sub SetIndicatorTextDirect(ByVal intIndex As Integer, ByVal strText As String)
        Dim cmdSysInd As Button
        cmdSysInd = DirectCast(Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex), System.Windows.Forms.Button)
        cmdSysInd.Text = strText
    End Sub

    ''' <summary>
    ''' The mode is always stored, but it is painted only if the indicator is visible;
    ''' SetIndicatorVisible paints the stored mode later.
    ''' </summary>
    Public Sub SetIndicatorMode(ByVal intKey As Integer, ByVal intMode As Integer)
        Dim intIndex As Integer
        intIndex = KeyToIndex(intKey)
        If (intIndex < 0) Then Exit Sub
        With udtSysIndicators(intIndex)
            .intMode = intMode
            If (.blnVisible) Then
                DrawSysIndicator(intIndex, intMode)
            End If
        End With
    End Sub

    Public Sub SetIndicatorModeDirect(ByVal intIndex As Integer, ByVal intMode As Integer)
        With udtSysIndicators(intIndex)
            .intMode = intMode
            If (.blnVisible) Then
                DrawSysIndicator(intIndex, intMode)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The button and the record flag are set together, and hiding does no redraw.
    ''' </summary>
    Public Sub SetIndicatorVisible(ByVal intKey As Integer, ByVal blnVisible As Boolean)
        Dim cmdSysInd As Button
        Dim intIndex As Integer
        intIndex = KeyToIndex(intKey)
        If (intIndex < 0) Then Exit Sub
        cmdSysInd = DirectCast(Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex), System.Windows.Forms.Button)
        cmdSysInd.Visible = blnVisible
        udtSysIndicators(intIndex).blnVisible = blnVisible
        If (blnVisible) Then
            DrawSysIndicator(intIndex, udtSysIndicators(intIndex).intMode)
        End If
    End Sub

    Private Sub RedrawSysIndicators()
        Dim intCount As Integer
        For intCount = 0 To 99
            With udtSysIndicators(intCount)
                If (.blnVisible) Then
                    DrawSysIndicator(intCount, .intMode)
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Mode bits are tested in priority order: active, enabled, loaded, then none. Active and
    ''' enabled get a gradient, and only enabled keeps the record mark.
    ''' </summary>
    Private Sub DrawSysIndicator(ByVal intIndex As Integer, ByVal intMode As Integer)
        Dim blnGradient As Boolean = False
        Dim blnRecordMark As Boolean = False
        Dim cmdSysInd As Button
        Dim color1 As Drawing.Color
        Dim color2 As Drawing.Color
        Dim brush As Brush
        Dim gr As Drawing.Graphics
        Dim pn As Drawing.Pen
        Dim point1 As Drawing.Point
        Dim point2 As Drawing.Point
        Dim brush1 As LinearGradientBrush
        Dim intWidth As Integer
        Dim intHeight As Integer
        Dim intKey As Integer
        Dim intSysIndex As Integer = -1
        Dim strText As String

        '//Save text as we need to redraw it
        strText = udtSysIndicators(intIndex).strText
        '//Translate control index to the corresponding system index
        If (intRadioClass = UNIDEN_III) Then
            '//Bank grouping
            If ((intIndex >= 0) And (intIndex <= 19)) Then
                intSysIndex = udtBanks(intIndex).intSystemIndex
            End If
        Else
            intKey = IndexToKey(intIndex)
            If ((intKey >= 0) AndAlso (udtKeyMap(intKey).intSystems > 0)) Then
                intSysIndex = udtKeyMap(intKey).udtSystems(0).intSystem
            End If
        End If
        '//Check if record mode is enabled
        If ((intSysIndex >= 0) And (intSysIndex < intSystems)) Then
            blnRecordMark = IIf(udtSystems(intSysIndex).intRecordMode <> RECORD_NONE, True, False)
        End If
        '//Get the correct Button instance
        cmdSysInd = DirectCast(Me.Controls.Item(udtSysIndicators(intIndex).intCtrlIndex), System.Windows.Forms.Button)
        '//Erase the control and re-instantiate the image object
        intWidth = cmdSysInd.ClientRectangle.Width
        intHeight = cmdSysInd.ClientRectangle.Height
        pn = New Drawing.Pen(Drawing.Color.White)
        '//Get the proper background colour
        If Not ((intMode And SYSIND_ACTIVE) = 0) Then
            blnRecordMark = False
            blnGradient = True
            color2 = ActiveColor
            cmdSysInd.ForeColor = Me.ForeColor
        ElseIf Not ((intMode And SYSIND_ENABLED) = 0) Then
            blnGradient = True
            color2 = EnabledColor
            cmdSysInd.ForeColor = Me.ForeColor
        ElseIf Not ((intMode And SYSIND_LOADED) = 0) Then
            blnRecordMark = False
            color2 = LoadedColor
            cmdSysInd.ForeColor = Me.ForeColor
        Else
            blnRecordMark = False
            color2 = BackgroundColor
            cmdSysInd.ForeColor = ForegroundColor
        End If
        '//Responsible for typical backcolour/backcolor disappearance
        If (cmdSysInd.BackgroundImage IsNot Nothing) Then cmdSysInd.BackgroundImage.Dispose()
        cmdSysInd.BackgroundImage = New Drawing.Bitmap(intWidth, intHeight)
        gr = Drawing.Graphics.FromImage(cmdSysInd.BackgroundImage)
        If (blnGradient) Then
            point1.X = 0
            point1.Y = 0
            point2.X = intWidth - 1
            point2.Y = 0
            color1 = DarkenColor(color2, 1.8)
            brush1 = New LinearGradientBrush(point1, point2, color1, color2)
            ' The triangular blend puts color2 at the middle and the darkened color1 at both
            ' edges.
            brush1.SetBlendTriangularShape(0.5!)
            gr.FillRectangle(brush1, 0, 0, intWidth - 1, intHeight - 1)
            brush1.Dispose()
        Else
            brush = New Drawing.SolidBrush(color2)
            gr.FillRectangle(brush, 0, 0, intWidth - 1, intHeight - 1)
            brush.Dispose()
        End If
        If (blnRecordMark) Then
            brush = New Drawing.SolidBrush(ActiveColor)
            ' An 8-by-8 square in the top-right corner marks a system whose record mode is not
            ' RECORD_NONE.
            gr.FillRectangle(brush, intWidth - 8, 0, 8, 8)
            brush.Dispose()
        End If
        gr.DrawRectangle(pn, New Rectangle(0, 0, intWidth - 1, intHeight - 1))
        pn.Dispose()
        gr.Dispose()
    End Sub

    ''' <summary>
    ''' Zero rows restores the full height. Otherwise one button row plus its gap is removed for
    ''' each unused row, so 4 rows subtracts 6 times 46, which is 276. It relies on Load having set
    ''' intBaseHeight and intSysIndHeight.
    ''' </summary>
    Public Sub SetControlRows(ByVal intRows As Integer)
        If (intRows = 0) Then
            udtFormProps.intHeight = intBaseHeight
        Else
            udtFormProps.intHeight = intBaseHeight - (((10 - intRows) * (intSysIndHeight + SYSIND_OFFSET)))
        End If
        ScaleForm(Me, udtFormProps, 1)
    End Sub

    Private Sub frmSysControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intX, intY As Integer
        Dim intKeyIndex As Integer
        Dim cmdSysInd As Button
        Dim intIndXOff As Integer
        Dim intIndWidth As Integer
        Dim intRow As Integer
        Dim intColumn As Integer
        SetFormCaption(Me)
        FormRestorePosition(Me, False)
        With Me
            intIndXOff = SYSIND_OFFSET
            ' The 22 pixels are the eleven 2-pixel gaps around ten columns; with Option Strict Off
            ' the Double quotient is rounded to Integer, so a client width of 822 gives 80.
            intIndWidth = (.ClientRectangle.Width - 22) / 10
            For intRow = 0 To 9
                For intColumn = 0 To 9
                    intKeyIndex = ((intRow * 10) + intColumn)
                    cmdSysInd = DirectCast(.Controls.Item(udtSysIndicators(intKeyIndex).intCtrlIndex), Windows.Forms.Button)
                    With cmdSysInd
                        .Height = SYSIND_HEIGHT
                        .Width = intIndWidth
                        ' Rows are spaced 46 pixels apart, so row 3 starts at 2 plus 138, which is
                        ' 140.
                        .Top = SYSIND_OFFSET + (intRow * (SYSIND_HEIGHT + SYSIND_OFFSET))
                        .Left = intIndXOff + ((intIndWidth + SYSIND_OFFSET) * intColumn)
                        .Visible = True
                    End With
                Next
            Next
        End With
        intSysIndHeight = SYSIND_HEIGHT
        ' The base height is captured after layout so SetControlRows can shrink from it.
        SetFormProps(Me, udtFormProps)
        intBaseHeight = udtFormProps.intHeight
        SetIndicators()
        RedrawIndicators()
    End Sub
    ''' <summary>
    ''' Minimized windows are skipped; after rescaling, the bitmaps are redrawn because
    ''' DrawSysIndicator sizes them from each button's current client area.
    ''' </summary>
    Private Sub frmSysControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If (Me.WindowState = Windows.Forms.FormWindowState.Minimized) Then Exit Sub
        ScaleForm(Me, udtFormProps, 1)
        RedrawIndicators()
    End Sub

    Private Sub frmSysControl_FormClosing(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim eReasonForClose As CloseReason = eventArgs.CloseReason
        FormSavePosition(Me)

        ' A user close is cancelled and passed to DisplaySysControls(False), so the form instance
        ' survives; other close reasons proceed. The position is saved either way.
        If eReasonForClose = CloseReason.UserClosing Then
            eventArgs.Cancel = True

            DisplaySysControls(False)
        End If
    End Sub

    Private Sub SysIndicatorClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim intSystem As Integer
        Dim strBuffer As String = ""
        Dim strData As String
        Dim intIndicator As Integer
        Dim intCount As Integer
        Dim intNumber As Integer
        Dim intCmdValue As Integer
        Dim intCmdCount As Integer
        Dim intKey As Integer
        Dim intIndex As Integer
        Dim intIndex2 As Integer
        Dim blnShift As Boolean

        Dim cmdSysInd As Button
        cmdSysInd = CType(sender, Button)

        ' Get the key number.
        intIndicator = CInt(Microsoft.VisualBasic.Right(cmdSysInd.Name, 2))
        intKey = udtSysIndicators(intIndicator).intKey

        ' Return if unassigned.
        If (intRadioClass <> GRE) Then
            If (udtKeyMap(intKey).intSystems > 0) Then
                intSystem = udtKeyMap(intKey).udtSystems(0).intSystem
                If ((intSystem < 0) Or (intSystem >= intSystems)) Then Exit Sub
            End If
        End If

        ' Keys 10 to 19 are sent as command 104 followed by the digit, with digit 0 sent as 10;
        ' for example key 10 sends 104 and then 10. Keys 20 and above match no case, so intNumber
        ' stays 0.
        If (intRadioClass = GRE) Then
            If (intKey < 10) Then
                blnShift = False
            Else
                blnShift = True
                intKey = intKey - 10
            End If
            Select Case intKey
                Case 1 : intNumber = 1
                Case 2 : intNumber = 2
                Case 3 : intNumber = 3
                Case 4 : intNumber = 4
                Case 5 : intNumber = 5
                Case 6 : intNumber = 6
                Case 7 : intNumber = 7
                Case 8 : intNumber = 8
                Case 9 : intNumber = 9
                Case 0 : intNumber = 10
            End Select
            ' Shift if necessary.
            If (blnShift) Then
                intCmdValue = 104
                intCmdCount = 1
                AddCmdCode(intCmdValue, intCmdCount)
            End If
            ' Send keystroke.
            intCmdCount = 1
            AddCmdCode(intNumber, intCmdCount)
        ElseIf (intRadioClass = UNIDEN_III) Then
            ' Key 0 is sent as 10, and every other key is sent as its own value.
            If (intKey = 0) Then
                intNumber = 10
            Else
                intNumber = intKey
            End If
            ' Send keystroke.
            intCmdCount = 1
            AddCmdCode(intNumber, intCmdCount)
        ElseIf (intRadioClass = UNIDEN_IV) Then
            ' A keystroke is sent only if some site of some system has this quick key; the search
            ' stops at the first match.
            intSystem = -1
            For intIndex = 0 To intSystems - 1
                With udtSystems(intIndex)
                    For intIndex2 = 0 To .intSites - 1
                        If (.udtSites(intIndex2).intQuickKey = intKey) Then
                            intSystem = intIndex
                            Exit For
                        End If
                    Next
                End With
                If (intSystem >= 0) Then Exit For
            Next
            If (intSystem >= 0) Then
                ' Single-digit keys are one KEY press. Two-digit keys are sent as ".", then the
                ' tens digit, then the units digit, each only if the previous send returned True;
                ' for example key 42 sends ".", "4" and "2".
                If (intKey < 10) Then
                    BCSendIV("KEY," & intKey & ",P", strBuffer)
                Else
                    strData = CStr(intKey)
                    If (BCSendIV("KEY,.,P", strBuffer)) Then
                        If (BCSendIV("KEY," & Microsoft.VisualBasic.Left(strData, 1) & ",P", strBuffer)) Then
                            BCSendIV("KEY," & Microsoft.VisualBasic.Right(strData, 1) & ",P", strBuffer)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
