' Keeps Windows Forms windows laid out. It records a form's original size and the bounds and font
' size of its controls, rescales them as the form is resized, pulls forms back onto their screen,
' centers them, and saves each form's position either through SaveSetting or an INI file.
' ScaleForm needs SetFormProps to fill a FORM_PROPS baseline first, and it scales from that
' baseline rather than from current sizes, so repeated resizes never compound rounding. Docking
' snaps a corner of one form onto a corner of another and records the pair in a module-level
' table, which DockCheck later replays against the parent's current position.
Imports System.Reflection

''' <summary>
''' Standard code for form control, sizing, position, docking and other stuff
''' </summary>
Module modForms

    Private Const strModule As String = "modForms"

    ''' <summary>
    ''' Scale modes for ScaleForm. Any value other than SCALE_BOTH or SCALE_WIDTH is handled the
    ''' same way as SCALE_HEIGHT.
    ''' </summary>
    Public Const SCALE_BOTH As Integer = 0
    Public Const SCALE_WIDTH As Integer = 1
    Public Const SCALE_HEIGHT As Integer = 2

    ''' <summary>
    ''' One baseline entry per recorded control. ScaleControls matches entries to live controls by
    ''' strName alone, so two controls with the same Name share and overwrite each other's scaling.
    ''' </summary>
    Public Structure CONTROL_PROPS
        Public strName As String
        Public intLeft As Integer
        Public intTop As Integer
        Public intWidth As Integer
        Public intHeight As Integer
        Public intFontSize As Integer
    End Structure

    ''' <summary>
    ''' Baseline filled by SetFormProps and read by ScaleForm. An intWidth of 0 marks a baseline
    ''' that was never captured, and ScaleForm then does nothing.
    ''' </summary>
    Public Structure FORM_PROPS
        Public intWidth As Integer
        Public intHeight As Integer
        Public intTitleBar As Integer
        Public intClientWidth As Integer
        Public intClientHeight As Integer
        Public udtControls() As CONTROL_PROPS
    End Structure

    ''' <summary>
    ''' Rectangle, center and center-to-center distance for either the form or one screen. GetScreen
    ''' uses intDistance to choose the nearest screen.
    ''' </summary>
    Private Structure WINDOW
        Public Structure POINT
            Public X As Integer
            Public Y As Integer
        End Structure
        Public Structure RECT
            Public X1 As Integer
            Public Y1 As Integer
            Public X2 As Integer
            Public Y2 As Integer
        End Structure
        Public udtCenter As POINT
        Public udtLimits As RECT
        Public intDistance As Integer
    End Structure

    ''' <summary>
    ''' Docking record for one child form: the parent it is docked to (empty when undocked) and the
    ''' parent and child corner codes that DockFormMove understands.
    ''' </summary>
    Private Structure FORM_STATUS
        Public strName As String
        Public strDockedTo As String
        Public intDockPt1 As Integer
        Public intDockPt2 As Integer
    End Structure

    ''' <summary>
    ''' When empty, positions go through SaveSetting under strAppTitle. Otherwise they are read from
    ''' and written to this INI path.
    ''' </summary>
    Private strFormsINIFile As String

    ''' <summary>
    ''' Set by the first FormsInitialize call, so later calls cannot change the INI file.
    ''' </summary>
    Private blnFormsInitialized As Boolean
    Private Const FORMS_SECTION As String = "Forms"

    Private Const SBBOTTOM As Integer = 7
    Private Const WMVSCROLL As Integer = &H115

    ''' <summary>
    ''' Number of used entries in udtFormStatus. The array grows one slot at a time as DockSetStatus
    ''' adds new form names.
    ''' </summary>
    Private intFormStatus As Integer
    Private udtFormStatus() As FORM_STATUS

    ''' <summary>
    ''' Controls that SetBusy itself disabled. Because only these are re-enabled, a control the
    ''' caller had already disabled stays disabled after the busy state ends. The list is shared by
    ''' all forms.
    ''' </summary>
    Private colBusyDisabled As New List(Of Control)

    ''' <summary>
    ''' Returns True when the form's cursor was already not the default before a busy request. A
    ''' caller that nests busy sections can use this to skip the matching SetBusy(False). Only the
    ''' form's direct controls are checked, not controls inside panels.
    ''' </summary>
    Public Function SetBusy(ByRef objForm As Form, ByRef blnState As Boolean) As Boolean

        'Set mouse to WAIT, disable controls

        Dim objControl As Control
        Dim blnSet As Boolean
        Dim blnOldState As Boolean

        ' Turning busy on sets the wait cursor only if the default cursor is showing. Turning it
        ' off always restores the default cursor and reports False.
        If blnState Then
            If objForm.Cursor = Cursors.Default Then
                blnOldState = False
                objForm.Cursor = Cursors.WaitCursor
            Else
                blnOldState = True
            End If
        Else
            blnOldState = False
            objForm.Cursor = Cursors.Default
        End If

        For Each objControl In objForm.Controls
            blnSet = False
            If TypeOf objControl Is Button Then
                blnSet = True
            End If
            If TypeOf objControl Is ComboBox Then
                blnSet = True
            End If
            If TypeOf objControl Is CheckBox Then
                blnSet = True
            End If
            If TypeOf objControl Is TextBox Then
                blnSet = True
            End If
            If blnSet Then
                If blnState Then
                    ' Only controls that are currently enabled are disabled and recorded. A second
                    ' busy call therefore does not record the same control twice.
                    If objControl.Enabled Then
                        objControl.Enabled = False
                        colBusyDisabled.Add(objControl)
                    End If
                ElseIf colBusyDisabled.Remove(objControl) Then
                    objControl.Enabled = True
                End If
            End If
        Next

        ' Repaint and pump messages so the cursor and disabled state appear before the caller
        ' starts its long-running work.
        objForm.Refresh()
        Application.DoEvents()

        SetBusy = blnOldState

    End Function

    ''' <summary>
    ''' Create form class and return instance of it by name
    ''' </summary>
    Public Function GetFormByName(ByVal strFormName As String) As Form

        'Create form class and return instance of it

        Dim assemThis As [Assembly]
        Dim objThis As Object
        assemThis = [Assembly].GetExecutingAssembly()
        Try
            ' The type name is built as the assembly name, with spaces changed to underscores,
            ' plus "." and the form name. For example, assembly "My App" and form "frmMain" give
            ' "My_App.frmMain". CreateInstance returns Nothing when no such type exists.
            objThis = assemThis.CreateInstance(assemThis.GetName().Name.Replace(" ", "_") & "." & strFormName)
            ' A type that exists but is not a Form makes the cast throw. The Catch then returns
            ' Nothing.
            GetFormByName = CType(objThis, System.Windows.Forms.Form)
        Catch excep As Exception
            GetFormByName = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Walks the control tree depth-first and appends one CONTROL_PROPS entry to udtControls for
    ''' each Button, Label, Panel, PictureBox, TextBox, MenuStrip or VScrollBar. The result is a
    ''' flat list with parents before their children.
    ''' </summary>
    Private Sub SetControlProps(ByRef udtControls() As CONTROL_PROPS, ByVal colControls As System.Windows.Forms.Control.ControlCollection)

        Dim curIndex As Integer
        Dim blnGet As Boolean
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intHeight As Integer
        Dim intWidth As Integer
        Dim intFontSize As Integer
        Dim strName As String = ""

        Dim objControl As Control

        For Each objControl In colControls

            blnGet = True

            If TypeOf objControl Is Button Then
                With CType(objControl, Button)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    ' CInt rounds the point size to a whole number. For example, 8.25pt is stored
                    ' as 8, so after scaling the fonts become slightly smaller than the designed
                    ' ones.
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is Label Then
                With CType(objControl, Label)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is Panel Then
                With CType(objControl, Panel)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is PictureBox Then
                With CType(objControl, PictureBox)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is TextBox Then
                With CType(objControl, TextBox)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is MenuStrip Then
                With CType(objControl, MenuStrip)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            ElseIf TypeOf objControl Is VScrollBar Then
                With CType(objControl, VScrollBar)
                    strName = .Name
                    intLeft = .Left
                    intTop = .Top
                    intHeight = .Height
                    intWidth = .Width
                    intFontSize = CInt(.Font.SizeInPoints)
                End With
            Else
                ' Controls of other types are not stored, but their children are still visited by
                ' the recursion below.
                blnGet = False
            End If

            If blnGet Then
                ' A Nothing array means this is the first entry. Otherwise the array grows by one
                ' and keeps its existing entries.
                If udtControls Is Nothing Then
                    curIndex = 0
                    ReDim udtControls(curIndex)
                Else
                    curIndex = UBound(udtControls) + 1
                    ReDim Preserve udtControls(curIndex)
                End If
                With udtControls(curIndex)
                    .strName = strName
                    .intLeft = intLeft
                    .intTop = intTop
                    .intWidth = intWidth
                    .intHeight = intHeight
                    .intFontSize = intFontSize
                End With
            End If

            ' Recursion runs for every control that has children, whether or not the control
            ' itself was recorded.
            If objControl.HasChildren Then
                SetControlProps(udtControls, objControl.Controls)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns 0 on success or the error number on failure. Call this once while the form is at its
    ''' designed size; ScaleForm measures every later resize against these values.
    ''' </summary>
    Public Function SetFormProps(ByVal objForm As Form, ByRef udtFormProps As FORM_PROPS) As Integer

        'Save initial form position and size and scale factor

        Try

            udtFormProps.intWidth = objForm.Width
            udtFormProps.intHeight = objForm.Height

            'Get titlebar height
            udtFormProps.intTitleBar = objForm.Height - objForm.ClientRectangle.Height
            udtFormProps.intClientWidth = objForm.ClientRectangle.Width
            udtFormProps.intClientHeight = objForm.ClientRectangle.Height
            ' Erase clears any earlier snapshot, so SetControlProps starts again at index 0
            ' instead of appending duplicates.
            Erase udtFormProps.udtControls

            'Set object origins and extents
            SetControlProps(udtFormProps.udtControls, objForm.Controls)

            SetFormProps = 0

        Catch excep As Exception
            SetFormProps = Err.Number
        End Try

    End Function

    ''' <summary>
    ''' Places each control by multiplying its recorded original values by dblScale. For example, at
    ''' 1.5 a Left of 20 becomes 30 and an 8pt font becomes 12pt. Panel and PictureBox fonts are not
    ''' changed.
    ''' </summary>
    Private Sub ScaleControls(ByVal dblScale As Double, ByVal udtControls() As CONTROL_PROPS, ByVal colControls As System.Windows.Forms.Control.ControlCollection)

        'Scale form controls

        Dim curIndex As Integer
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intHeight As Integer
        Dim intWidth As Integer
        Dim intFontSize As Integer
        Dim strName As String
        Dim objControl As Control

        For Each objControl In colControls

            strName = objControl.Name

            ' Linear search by name. Every matching entry is applied in turn, so for duplicate
            ' names the last entry wins. udtControls must not be Nothing, because UBound needs an
            ' array.
            For curIndex = 0 To UBound(udtControls)
                If strName = udtControls(curIndex).strName Then
                    intLeft = udtControls(curIndex).intLeft
                    intTop = udtControls(curIndex).intTop
                    intWidth = udtControls(curIndex).intWidth
                    intHeight = udtControls(curIndex).intHeight
                    intFontSize = udtControls(curIndex).intFontSize

                    If TypeOf objControl Is Button Then
                        With CType(objControl, Button)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                            .Font = New Font(.Font.Name, CSng(intFontSize * dblScale), .Font.Style)
                        End With
                    ElseIf TypeOf objControl Is Label Then
                        With CType(objControl, Label)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                            .Font = New Font(.Font.Name, CSng(intFontSize * dblScale), .Font.Style)
                        End With
                    ElseIf TypeOf objControl Is MenuStrip Then
                        With CType(objControl, MenuStrip)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                            .Font = New Font(.Font.Name, CSng(intFontSize * dblScale), .Font.Style)
                        End With
                    ElseIf TypeOf objControl Is Panel Then
                        With CType(objControl, Panel)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                        End With
                    ElseIf TypeOf objControl Is PictureBox Then
                        With CType(objControl, PictureBox)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                        End With
                    ElseIf TypeOf objControl Is TextBox Then
                        With CType(objControl, TextBox)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                            .Font = New Font(.Font.Name, CSng(intFontSize * dblScale), .Font.Style)
                        End With
                    ElseIf TypeOf objControl Is VScrollBar Then
                        With CType(objControl, VScrollBar)
                            .Left = CInt(intLeft * dblScale)
                            .Top = CInt(intTop * dblScale)
                            .Height = CInt(intHeight * dblScale)
                            .Width = CInt(intWidth * dblScale)
                            .Font = New Font(.Font.Name, CSng(intFontSize * dblScale), .Font.Style)
                        End With
                    End If

                    ' Children are scaled only when their parent matched a recorded entry. A child
                    ' inside an unrecorded container keeps its current layout.
                    If objControl.HasChildren Then
                        ScaleControls(dblScale, udtControls, objControl.Controls)
                    End If

                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Resizes the form to keep its original proportions and then scales the controls. Returns the
    ''' client-area factor that was used, or 0 when the call was blocked, had no baseline, or
    ''' failed.
    ''' </summary>
    Public Function ScaleForm(ByVal objForm As Form, ByVal udtFormProps As FORM_PROPS, ByVal intScaleMode As Integer) As Single

        'Scale form and all its child controls based on original form configuration

        Static blnBusy As Boolean

        Dim sngXScaleFactor As Single
        Dim sngYScaleFactor As Single
        Dim sngXCtlScaleFactor As Single
        Dim sngYCtlScaleFactor As Single
        Dim sngScale As Single

        If blnBusy Or (udtFormProps.intWidth = 0) Then
            ScaleForm = 0
            Exit Function
        End If

        Try

            blnBusy = True

            ' Outer factors pick the dimension that leads and set the form's new size. Client
            ' factors scale the controls, because controls sit inside the client area.
            sngXScaleFactor = objForm.Width / udtFormProps.intWidth
            sngYScaleFactor = objForm.Height / udtFormProps.intHeight
            sngXCtlScaleFactor = objForm.ClientRectangle.Width / udtFormProps.intClientWidth
            sngYCtlScaleFactor = objForm.ClientRectangle.Height / udtFormProps.intClientHeight

            If intScaleMode = SCALE_BOTH Then
                ' The larger factor wins and the other dimension follows it. For example, a
                ' 400x300 form dragged to 600x300 gives X 1.5 over Y 1.0, so its height is set to
                ' 450.
                If sngXScaleFactor > sngYScaleFactor Then
                    sngScale = sngXScaleFactor
                    ScaleForm = sngXCtlScaleFactor
                    objForm.Height = CInt(udtFormProps.intHeight * sngScale)
                Else
                    sngScale = sngYScaleFactor
                    ScaleForm = sngYCtlScaleFactor
                    objForm.Width = CInt(udtFormProps.intWidth * sngScale)
                End If
            ElseIf intScaleMode = SCALE_WIDTH Then
                sngScale = sngXScaleFactor
                ScaleForm = sngXCtlScaleFactor
                ' This equals (intHeight − intTitleBar) × scale + intTitleBar, so only the part
                ' below the title bar grows. For example, height 300, title bar 30 and scale 1.5
                ' give 435.
                objForm.Height = CInt(udtFormProps.intHeight * sngScale - (udtFormProps.intTitleBar * sngScale - udtFormProps.intTitleBar))
            Else
                sngScale = sngYScaleFactor
                ScaleForm = sngYCtlScaleFactor
                objForm.Width = CInt(udtFormProps.intWidth * sngScale)

            End If

            ' ScaleForm here is the client factor already assigned in the chosen branch above.
            ScaleControls(ScaleForm, udtFormProps.udtControls, objForm.Controls)

        Catch excep As Exception
            ScaleForm = 0
        End Try

        Application.DoEvents()

        ' The flag is cleared only after DoEvents, so resize messages handled during DoEvents
        ' still find the function busy and are ignored.
        blnBusy = False

    End Function

    ''' <summary>
    ''' Fills udtForm with the form's bounds and center, fills udtScreens with one entry per
    ''' attached screen, and returns the index of the screen to use. That index refers into
    ''' udtScreens.
    ''' </summary>
    Private Function GetScreen(ByVal objForm As Form, ByRef udtForm As WINDOW, ByRef udtScreens() As WINDOW) As Integer

        Dim objThisScreen As System.Windows.Forms.Screen
        Dim X As Integer

        Dim intThisScreen As Integer
        Dim intMinDistance As Integer

        Dim d As Integer

        intThisScreen = -1
        X = 0

        'Get form limits
        udtForm.udtLimits.X1 = objForm.Left
        udtForm.udtLimits.Y1 = objForm.Top
        udtForm.udtLimits.X2 = objForm.Right
        udtForm.udtLimits.Y2 = objForm.Bottom

        'Get form center
        udtForm.udtCenter.X = CInt((udtForm.udtLimits.X1 + udtForm.udtLimits.X2) / 2)
        udtForm.udtCenter.Y = CInt((udtForm.udtLimits.Y1 + udtForm.udtLimits.Y2) / 2)

        'Get screen limits
        For Each objThisScreen In Screen.AllScreens
            ReDim Preserve udtScreens(X)
            With udtScreens(X)
                'Get screen limits
                .udtLimits.X1 = objThisScreen.Bounds.Left
                .udtLimits.Y1 = objThisScreen.Bounds.Top
                .udtLimits.X2 = objThisScreen.Bounds.Right
                .udtLimits.Y2 = objThisScreen.Bounds.Bottom
                .udtCenter.X = CInt((.udtLimits.X1 + .udtLimits.X2) / 2)
                .udtCenter.Y = CInt((.udtLimits.Y1 + .udtLimits.Y2) / 2)
                ' Straight-line distance between the form center and this screen's center. For
                ' example, a form center at (100,100) and a screen center at (960,540) give about
                ' 966.
                .intDistance = CInt(Math.Sqrt((udtForm.udtCenter.X - .udtCenter.X) ^ 2 + (udtForm.udtCenter.Y - .udtCenter.Y) ^ 2))
            End With

            X += 1

        Next

        'see if form center is on this screen
        For d = 0 To X - 1
            With udtScreens(d)
                ' Bounds checks include both edges, and the first screen in Screen.AllScreens
                ' order that contains the form center wins.
                If udtForm.udtCenter.X >= .udtLimits.X1 And udtForm.udtCenter.X <= .udtLimits.X2 Then
                    If udtForm.udtCenter.Y >= .udtLimits.Y1 And udtForm.udtCenter.Y <= .udtLimits.Y2 Then
                        intThisScreen = d
                        Exit For
                    End If
                End If
            End With
        Next

        'Find closest screen
        If intThisScreen = -1 Then
            intThisScreen = 0
            intMinDistance = udtScreens(0).intDistance
            For d = 1 To X - 1
                If udtScreens(d).intDistance < intMinDistance Then
                    intThisScreen = d
                    intMinDistance = udtScreens(d).intDistance
                End If
            Next

        End If

        GetScreen = intThisScreen

    End Function

    ''' <summary>
    ''' Moves the form the smallest distance that brings it inside the full bounds of its screen. It
    ''' returns False on success and True if an exception was caught.
    ''' </summary>
    Public Function FormFit(ByVal objForm As Form) As Boolean

        Dim intScreen As Integer
        Dim udtSave As WINDOW
        Dim udtScreen() As WINDOW

        Dim NewX As Integer
        Dim NewY As Integer

        Try

            With objForm

                NewX = .Left
                NewY = .Top

                'Get current screen
                intScreen = GetScreen(objForm, udtSave, udtScreen)

                With udtScreen(intScreen)

                    'See if window is fully on current screen

                    If udtSave.udtLimits.X1 < .udtLimits.X1 Then
                        NewX = .udtLimits.X1

                    ElseIf udtSave.udtLimits.X2 > .udtLimits.X2 Then
                        NewX = NewX - (udtSave.udtLimits.X2 - .udtLimits.X2)

                    End If

                    If udtSave.udtLimits.Y1 < .udtLimits.Y1 Then
                        NewY = .udtLimits.Y1

                    ElseIf udtSave.udtLimits.Y2 > .udtLimits.Y2 Then
                        NewY = NewY - (udtSave.udtLimits.Y2 - .udtLimits.Y2)

                    End If

                    ' The form is moved only when something changed, which avoids an extra move
                    ' event.
                    If (NewX <> objForm.Left) Or (NewY <> objForm.Top) Then
                        objForm.Left = NewX
                        objForm.Top = NewY
                    End If

                End With

                FormFit = False

            End With


        Catch excep As Exception
            FormFit = (Err.Number <> 0)
        End Try

    End Function

    ''' <summary>
    ''' Places the form's center on the center of the screen chosen by GetScreen, using full screen
    ''' bounds. For example, an 800x600 form on a 1920x1080 screen at the origin moves to (560,240).
    ''' </summary>
    Public Sub FormCenter(ByVal objForm As Form)
        'Center form on its current screen

        Dim intScreen As Integer
        Dim udtSave As WINDOW
        Dim udtScreen() As WINDOW

        Dim NewX As Integer
        Dim NewY As Integer

        NewX = objForm.Left
        NewY = objForm.Top

        'Get current screen
        intScreen = GetScreen(objForm, udtSave, udtScreen)

        With udtScreen(intScreen)

            NewX = CInt(.udtCenter.X - (objForm.Width / 2))
            NewY = CInt(.udtCenter.Y - (objForm.Height / 2))
            If (NewX <> objForm.Left) Or (NewY <> objForm.Top) Then
                objForm.Left = NewX
                objForm.Top = NewY
            End If

        End With

    End Sub

    ''' <summary>
    ''' Set global INI file name
    ''' </summary>
    ''' <param name="IniFile">INI file to save data.  Can be registry.  See SaveSetting in online help</param>
    ''' <returns>Zero if success, Error number of error</returns>
    Public Function FormsInitialize(Optional ByRef IniFile As String = "") As Integer

        'Inititialize global forms INI file
        'to set forms INI file for initialization
        '   call with INI file

        If blnFormsInitialized Then Exit Function

        Try

            ' An empty or missing IniFile leaves strFormsINIFile empty, so positions are then
            ' stored with SaveSetting.
            If Not String.IsNullOrEmpty(IniFile) Then
                strFormsINIFile = IniFile
            End If

            blnFormsInitialized = True

            FormsInitialize = 0

        Catch excep As Exception
            FormsInitialize = Err.Number
        End Try

    End Function

    Public Sub FormSavePosition(ByRef objForm As Form)

        'Save form position in global forms INI file

        Dim strKey As String
        Dim strValue As String

        ' Minimized and maximized forms are skipped, so the stored value is always a normal-window
        ' bounds.
        If objForm.WindowState <> FormWindowState.Normal Then Exit Sub

        With objForm
            'Position key is formname_POS
            strKey = .Name & "_POS"
            ' Stored as "left,top,width,height", for example "100,50,640,480". FormRestorePosition
            ' reads fields back in this order.
            strValue = CStr(.Left) & "," & CStr(.Top) & "," & CStr(.Width) & "," & CStr(.Height)
        End With

        If String.IsNullOrEmpty(strFormsINIFile) Then
            SaveSetting(strAppTitle, FORMS_SECTION, strKey, strValue)
        Else
            WriteIniString(strFormsINIFile, FORMS_SECTION, strKey, strValue)
        End If

    End Sub

    ''' <summary>
    ''' Reads the "name_POS" value written by FormSavePosition and applies it. It always ends by
    ''' pulling the form fully onto a screen, even when no value was found.
    ''' </summary>
    Public Sub FormRestorePosition(ByRef objForm As Form, ByRef blnSetSize As Boolean)

        'Get form position from global forms INI file

        Dim intTop As Integer
        Dim intLeft As Integer
        Dim intHeight As Integer
        Dim intWidth As Integer

        Dim intSegment As Integer
        Dim strKey As String
        Dim strBuffer As String
        Dim strTemp As String
        Dim intStringLen As Integer


        Dim intStart As Integer

        strKey = objForm.Name & "_POS"

        If String.IsNullOrEmpty(strFormsINIFile) Then
            strBuffer = GetSetting(strAppTitle, FORMS_SECTION, strKey, "")
        Else
            ' The read uses a buffer of 128 characters. Anything from the first null character
            ' onward is removed before trimming.
            strTemp = ReadIniString(strFormsINIFile, FORMS_SECTION, strKey, "", 128)
            intStringLen = InStr(1, strTemp, vbNullChar)
            If intStringLen > 0 Then
                strBuffer = Trim(Left(strTemp, intStringLen - 1))
            Else
                strBuffer = Trim(strTemp)
            End If
        End If

        If Not String.IsNullOrEmpty(strBuffer) Then
            intSegment = 0
            intStart = 1

            Do
                ' InStr returns 0 when no comma is left. The last field is then taken to the end
                ' of the string, and intStart = 0 ends the loop.
                intStringLen = InStr(intStart, strBuffer, ",")

                If intStringLen > 0 Then
                    strTemp = Trim(Mid(strBuffer, intStart, intStringLen - intStart))
                    intStart = intStringLen + 1
                Else
                    strTemp = Trim(Mid(strBuffer, intStart))
                    intStart = 0
                End If

                ' Empty fields are skipped and not counted. For example, "100,,50,640,480" yields
                ' left 100, top 50, width 640 and height 480. Fields after the fourth are ignored.
                If Not String.IsNullOrEmpty(strTemp) Then
                    intSegment = intSegment + 1
                    Select Case intSegment
                        Case 1
                            ' Val reads the leading number and gives 0 for text that is not
                            ' numeric.
                            intLeft = CInt(Val(strTemp))
                        Case 2
                            intTop = CInt(Val(strTemp))
                        Case 3
                            intWidth = CInt(Val(strTemp))
                        Case 4
                            intHeight = CInt(Val(strTemp))
                    End Select
                End If

            Loop While intStart > 0

        End If

        ' A stored position of exactly 0,0 cannot be told apart from a missing value, so it is not
        ' applied. Size is also applied only when at least one of left or top is non-zero.
        If (intLeft <> 0) Or (intTop <> 0) Then
            With objForm
                .Left = intLeft
                .Top = intTop

                If blnSetSize Then
                    If intWidth > 0 Then .Width = intWidth
                    If intHeight > 0 Then .Height = intHeight
                End If
            End With
        End If

        FormFit(objForm)

    End Sub

    ''' <summary>
    ''' Lines up the two forms' outer centers. For example, a 400x300 parent at (100,100) and a
    ''' 200x100 child place the child at (200,200). The child is not clamped to any screen.
    ''' </summary>
    Public Sub CenterFormOnForm(ByRef frmParent As Form, ByRef frmChild As Form)
        'Center Form1 on main form
        Dim dblX As Double
        Dim dblY As Double

        With frmParent
            dblX = .Left + (.Width / 2)
            dblY = .Top + (.Height / 2)
        End With

        With frmChild
            .Left = CInt(dblX - (.Width / 2))
            .Top = CInt(dblY - (.Height / 2))
        End With

    End Sub

    Public Sub TextBoxHiLite(ByVal objTextBox As TextBox)

        'Highlights text in textbox when it gets focus

        Try
            With objTextBox
                ' The text is trimmed as well as selected, so leading and trailing spaces are
                ' removed from the contents.
                .Text = Trim(.Text)
                .SelectAll()
            End With
        Catch excep As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Compares names without regard to case and checks open forms plus their owned forms, one
    ''' level deep.
    ''' </summary>
    Public Function IsFormLoaded(ByVal strFormName As String) As Boolean

        'Is form open?

        For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If StrComp(strFormName, frm.Name, vbTextCompare) = 0 Then Return True
            For Each frmChild As System.Windows.Forms.Form In frm.OwnedForms
                If StrComp(strFormName, frmChild.Name, vbTextCompare) = 0 Then Return True
            Next
        Next

        Return False

    End Function

    Public Sub UnloadForms()

        Dim d As Integer

        ' Walks backward because each Close removes the form from OpenForms, which would shift the
        ' indices of a forward walk.
        For d = System.Windows.Forms.Application.OpenForms.Count - 1 To 0 Step -1
            System.Windows.Forms.Application.OpenForms.Item(d).Close()
        Next

    End Sub

    ''' <summary>
    ''' Inserts or updates the docking record for a form. Names are matched without regard to case,
    ''' and a new name is added at index intFormStatus.
    ''' </summary>
    Private Sub DockSetStatus(ByVal strFormName As String, ByVal strDockedTo As String, ByVal intPt1 As Integer, ByVal intPt2 As Integer)

        'Save form docking configuration

        Dim d As Integer
        Dim intIndex As Integer

        intIndex = -1

        For d = 0 To intFormStatus - 1
            If StrComp(strFormName, udtFormStatus(d).strName, vbTextCompare) = 0 Then
                intIndex = d
                Exit For
            End If
        Next

        If intIndex = -1 Then
            ReDim Preserve udtFormStatus(intFormStatus)
            intIndex = intFormStatus
            udtFormStatus(intIndex).strName = strFormName
            intFormStatus += 1
        End If

        With udtFormStatus(intIndex)
            .strDockedTo = strDockedTo
            .intDockPt1 = intPt1
            .intDockPt2 = intPt2
        End With


    End Sub

    ''' <summary>
    ''' For each recorded form docked to objParent, moves every open form or owned form with that
    ''' name so the saved corners line up again.
    ''' </summary>
    Public Sub DockCheck(ByRef objParent As Form)

        Dim d As Integer

        For d = 0 To intFormStatus - 1
            With udtFormStatus(d)
                If IsFormLoaded(.strName) Then
                    ' The parent name is compared case-sensitively here, unlike IsFormLoaded. A
                    ' record with both corners 0 marks an undocked form and is skipped.
                    If (.strDockedTo = objParent.Name) And ((.intDockPt1 <> 0) Or (.intDockPt2 <> 0)) Then
                        Dim frmOwner As Form
                        For Each frmOwner In System.Windows.Forms.Application.OpenForms
                            'check to see if this one is it too
                            If frmOwner.Name = .strName Then
                                DockFormMove(objParent, frmOwner, .intDockPt1, .intDockPt2)
                            Else
                                Dim frmChild As Form
                                For Each frmChild In frmOwner.OwnedForms
                                    If frmChild.Name = .strName Then
                                        DockFormMove(objParent, frmChild, .intDockPt1, .intDockPt2)
                                    End If
                                Next
                            End If
                        Next

                    End If

                End If

            End With
        Next

    End Sub

    ''' <summary>
    ''' Corner codes are 0 upper-left, 1 upper-right, 2 lower-right and 3 lower-left. The child is
    ''' placed so its intPt2 corner meets the parent's intPt1 corner. Equal codes or codes outside
    ''' 0–3 leave the child where it is and return False.
    ''' </summary>
    Public Function DockFormMove(ByRef objParent As Form, ByRef objChild As Form, ByVal intPt1 As Integer, ByVal intPt2 As Integer) As Boolean

        'Position objChild so that Pt1 of parent aligns with Pt2 of objChild

        Dim blnReturn As Boolean
        blnReturn = False

        'Pt1 = 0 = UL
        'Pt1 = 1 = UR
        'Pt1 = 2 = LR
        'Pt1 = 3 = LL

        If (intPt1 = 0) And (intPt2 = 1) Then
            blnReturn = True
            objChild.Top = objParent.Top
            objChild.Left = objParent.Left - objChild.Width
        ElseIf (intPt1 = 0) And (intPt2 = 2) Then
            blnReturn = True
            objChild.Top = objParent.Top - objChild.Height + 1
            objChild.Left = objParent.Left - objChild.Width + 1
        ElseIf (intPt1 = 0) And (intPt2 = 3) Then
            blnReturn = True
            objChild.Top = objParent.Top - objChild.Height
            objChild.Left = objParent.Left
        ElseIf (intPt1 = 1) And (intPt2 = 0) Then
            ' For example, a 200-wide parent at (100,100) with upper-right (1) meeting the child's
            ' upper-left (0) puts the child at top 100, left 300.
            blnReturn = True
            objChild.Top = objParent.Top
            objChild.Left = objParent.Left + objParent.Width
        ElseIf (intPt1 = 1) And (intPt2 = 2) Then
            blnReturn = True
            objChild.Top = objParent.Top - objChild.Height
            objChild.Left = objParent.Left + objParent.Width - objChild.Width
        ElseIf (intPt1 = 1) And (intPt2 = 3) Then
            blnReturn = True
            objChild.Top = objParent.Top - objChild.Height
            objChild.Left = objParent.Left + objParent.Width
        ElseIf (intPt1 = 2) And (intPt2 = 0) Then
            blnReturn = True
            ' The ±1 terms in the diagonal and lower-edge cases make the touching edges overlap by
            ' one pixel instead of sitting side by side.
            objChild.Top = objParent.Top + objParent.Height - 1
            objChild.Left = objParent.Left + objParent.Width - 1
        ElseIf (intPt1 = 2) And (intPt2 = 1) Then
            blnReturn = True
            objChild.Top = objParent.Top + objParent.Height
            objChild.Left = objParent.Left + objParent.Width - objChild.Width
        ElseIf (intPt1 = 2) And (intPt2 = 3) Then
            blnReturn = True
            objChild.Top = objParent.Top + objParent.Height - objChild.Height + 1
            objChild.Left = objParent.Left + objParent.Width
        ElseIf (intPt1 = 3) And (intPt2 = 0) Then
            blnReturn = True
            objChild.Top = objParent.Top + objParent.Height
            objChild.Left = objParent.Left
        ElseIf (intPt1 = 3) And (intPt2 = 1) Then
            blnReturn = True
            objChild.Top = objParent.Top + objParent.Height
            objChild.Left = objParent.Left - objChild.Width
        ElseIf (intPt1 = 3) And (intPt2 = 2) Then
            blnReturn = True
            objChild.Top = objParent.Top + objParent.Height - objChild.Height + 1
            objChild.Left = objParent.Left - objChild.Width
        End If

        DockFormMove = blnReturn

    End Function

    ''' <summary>
    ''' Searches for a parent corner and a child corner closer together than sngTolerance, snaps the
    ''' child to that pair, and records the pairing. When no pair snaps, it records the child as
    ''' undocked.
    ''' </summary>
    Public Function DockForm(ByRef objParent As Form, ByRef objChild As Form, ByRef sngTolerance As Single) As Boolean

        'Dock 2 forms at closest corners within tolerance

        Dim udtParentPoints(3) As Point
        Dim udtChildPoints(3) As Point

        Dim blnReturn As Boolean

        Dim X As Integer
        Dim Y As Integer

        Dim intParentCorner As Integer
        Dim intChildCorner As Integer

        Dim sngDist As Single

        blnReturn = False

        'Get corner points of each
        GetCorners(objParent, udtParentPoints)
        GetCorners(objChild, udtChildPoints)

        intParentCorner = -1
        intChildCorner = -1
        ' Parent corners are scanned in order upper-left, upper-right, lower-right, lower-left,
        ' with each one tried against all child corners. The first pair under the tolerance is
        ' used, not necessarily the closest. For example, a parent's upper-right at (300,100) and
        ' a child's upper-left at (305,102) are about 5.4 apart, so they match at tolerance 10.
        For Y = 0 To 3
            For X = 0 To 3
                sngDist = CSng(Math.Sqrt(((udtParentPoints(Y).X - udtChildPoints(X).X) ^ 2) + ((udtParentPoints(Y).Y - udtChildPoints(X).Y) ^ 2)))
                If Math.Abs(sngDist) < sngTolerance Then
                    intParentCorner = Y
                    intChildCorner = X
                    'get out of inner loop
                    Exit For
                End If
            Next

            If intParentCorner >= 0 Then Exit For

        Next

        'Move child
        blnReturn = DockFormMove(objParent, objChild, intParentCorner, intChildCorner)

        If blnReturn Then
            DockSetStatus(objChild.Name, objParent.Name, intParentCorner, intChildCorner)
        Else
            DockSetStatus(objChild.Name, "", 0, 0)
        End If

        DockForm = blnReturn

    End Function

    ''' <summary>
    ''' udtPoints must already hold at least four elements. Indices follow the corner codes used by
    ''' DockFormMove.
    ''' </summary>
    Private Sub GetCorners(ByRef objForm As Form, ByRef udtPoints() As Point)

        'Get window corners
        'udtPoints(0) = UL
        'udtPoints(1) = UR
        'udtPoints(2) = LR
        'udtPoints(3) = LL

        With objForm
            udtPoints(0).X = .Left
            udtPoints(0).Y = .Top
            udtPoints(1).X = .Right
            udtPoints(1).Y = .Top
            udtPoints(2).X = .Right
            udtPoints(2).Y = .Bottom
            udtPoints(3).X = .Left
            udtPoints(3).Y = .Bottom
        End With

    End Sub

    Public Sub DoEvents()

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Copies the button's background image into a new Bitmap and makes exactly-white pixels
    ''' transparent. BackgroundImage must be set, because a new Bitmap cannot be made from Nothing.
    ''' </summary>
    Public Sub SetColorMask(ByVal objButton As Button)
        'Apply transparent mask to image

        Dim bm As Bitmap

        bm = New Bitmap(objButton.BackgroundImage)

        bm.MakeTransparent(Color.White)

        objButton.BackgroundImage = bm

    End Sub


End Module
