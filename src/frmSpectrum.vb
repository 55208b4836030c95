' Shows received signals as a bar graph over frequency: each reading becomes a vertical bar whose
' x comes from its frequency within a min–max range and whose height comes from a 0–100 signal
' value, with tic marks and frequency labels along the bottom. SetDataPoint is the entry point; it
' stores readings in udtDataPoints, widens and re-rounds the range when a reading falls outside
' it, and then either draws one bar directly or calls RefreshDisplay. RefreshDisplay clears the
' bitmap, rebuilds the label row through CreateGrid, recomputes the scales and draws the grid and
' bars. The Paint handler redraws the same grid and bars from the stored state. Peak hold, signal
' hold and line width are read from the INI file on load and written back on closing.
Option Strict Off
Option Explicit On
Friend Class frmSpectrum
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' One stored reading. intColor holds an ARGB value for Color.FromArgb, intSignal is on the
	''' 0–100 scale that dblScaleY maps to the plot height, and intPosX records the pixel column
	''' where the bar was last drawn.
	''' </summary>
	Private Structure DATA_POINT
		Dim intFreq As Integer
		Dim intColor As Integer
        Dim intSignal As Integer
		Dim intPosX As Integer
	End Structure
	
	
	''' <summary>
	''' Space the resize handler leaves below the picture box; the 16-pixel-high grid labels are
	''' placed there at picImage.Bottom.
	''' </summary>
	Private Const BORDER As Short = 16
	''' <summary>
	''' Height in pixels of the tic strip at the bottom of the plot; bars start TIC_LEN above the
	''' bottom edge and the tics fill that strip.
	''' </summary>
	Private Const TIC_LEN As Short = 8
	
	''' <summary>
	''' INI section and key names, shared by the load and closing handlers.
	''' </summary>
	Private Const iSecSpectrum As String = "Spectrum"
	Private Const iVarPeakHold As String = "PeakHold"
	Private Const iVarSignalHold As String = "SignalHold"
	Private Const iVarLineWidth As String = "LineWidth"
	
	Private blnPeakHold As Boolean
	Private blnSignalHold As Boolean
	''' <summary>
	''' Bar pen width, kept between 1 and 5 by the load handler and the line width menu.
	''' </summary>
	Private intLineWidth As Integer
	
	''' <summary>
	''' intTics is the number of tics in the current grid, and intMaxTics is the number of lblGridNN
	''' labels created so far. Labels are never removed, so intMaxTics only grows, and labels beyond
	''' intTics are hidden.
	''' </summary>
	Private intTics As Integer = 0
	Private intMaxTics As Integer = 0
	
	''' <summary>
	''' Plotted frequency range. intMinFreq = 0 means no range has been set yet, which SetDataPoint
	''' and the resize handler test for.
	''' </summary>
	Private intMaxFreq As Integer
	Private intMinFreq As Integer
	''' <summary>
	''' Frequency of the last bar drawn, kept so it can be painted over when signals are not held; 0
	''' means there is nothing to erase.
	''' </summary>
	Private intLastFreq As Integer
	
	''' <summary>
	''' Bottom and top y of the tic lines, set by CreateGrid.
	''' </summary>
	Private intGridY1 As Integer
	Private intGridY2 As Integer
	Private intGridSpacing As Integer
	
	''' <summary>
	''' Pixels per frequency unit and per signal unit, recomputed in RefreshDisplay.
	''' </summary>
	Private dblScaleX As Double = 1
	Private dblScaleY As Double = 1
	
	''' <summary>
	''' Count of valid entries in udtDataPoints. The array may be Nothing when the count is 0, and
	''' loops from 0 to count - 1 then do nothing.
	''' </summary>
	Private intDataPoints As Integer
	Private udtDataPoints() As DATA_POINT
	
	
	
	Private Function FormatLabel(ByRef intFrequency As UInteger) As String
		'*****************************************************************
		'*      Subroutine:     FormatLabel
		'*      Purpose:        formats a frequency for a grid label
		'*      Parameters:     intFrequency - frequency to format
		'*      Returns:        formatted frequency
		'*****************************************************************
		
		Dim dblFreq As Double
		
		' Dividing by the MHZ constant gives a Double, which is shown with three decimal places.
		dblFreq = intFrequency / MHZ
		FormatLabel = Format(dblFreq, "0.000")
	End Function
	
	
	Private Sub ClearImage()
		'*****************************************************************
		'*      Subroutine:     ClearImage
		'*      Purpose:        clears the image
		'*      Parameters:     None
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim objBrush As System.Drawing.Brush
		
		objBrush = Nothing
		
		Try
			objBrush = New System.Drawing.SolidBrush(BackgroundColor)
			With picImage
				' The old bitmap is held until the new one is assigned and is disposed only
				' afterwards, so the picture box is not left showing a disposed image.
				Dim objOldImage As System.Drawing.Image = .Image
				' The new bitmap matches the current client size, so a refresh after resizing also
				' resizes the backing image. A zero width or height makes the Bitmap constructor
				' throw; the exception is caught below and the brush is still disposed.
				.Image = New System.Drawing.Bitmap(.ClientRectangle.Width, .ClientRectangle.Height)
				Using objImageGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(.Image)
					objImageGraphics.FillRectangle(objBrush, 0, 0, .ClientRectangle.Width, .ClientRectangle.Height)
				End Using
				If Not objOldImage Is Nothing Then objOldImage.Dispose()
			End With
		Catch ex As Exception
		Finally
			If Not objBrush Is Nothing Then
				objBrush.Dispose()
			End If
		End Try
	End Sub
	
	''' <summary>
	''' Each call creates and disposes its own pen, so callers pass only a colour and no pen
	''' outlives the call.
	''' </summary>
	Private Sub DrawLine(ByVal objGraphics As System.Drawing.Graphics, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal LineColor As System.Drawing.Color)
		Dim objPen As System.Drawing.Pen
		
		objPen = New System.Drawing.Pen(LineColor)
		objGraphics.DrawLine(objPen, X1, Y1, X2, Y2)
		objPen.Dispose()
	End Sub
	
	''' <summary>
	''' Works like DrawLine but uses a pen of the given width; bars are drawn and erased through
	''' this method, so intLineWidth applies to both.
	''' </summary>
	Private Sub DrawLineWidth(ByVal objGraphics As System.Drawing.Graphics, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal LineColor As System.Drawing.Color, ByVal intWidth As Integer)
		Dim objPen As System.Drawing.Pen
		
		objPen = New System.Drawing.Pen(LineColor)
		objPen.Width = intWidth
		objGraphics.DrawLine(objPen, X1, Y1, X2, Y2)
		objPen.Dispose()
	End Sub
	
	Private Sub AddGridLabel()
		'*****************************************************************
		'*      Subroutine:     AddGridLabel
		'*      Purpose:        adds another label to use for the spectrum
		'*                              grid.  the labels are preserved once
		'*                              they are created.
		'*      Parameters:     None
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim objLabel As New System.Windows.Forms.Label
		
		With objLabel
			.BackColor = System.Drawing.SystemColors.Control
			.Cursor = System.Windows.Forms.Cursors.Default
			.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			.ForeColor = System.Drawing.SystemColors.ControlText
			.Location = New System.Drawing.Point(4, 100)
			' Labels are named lblGrid00, lblGrid01 and so on, numbered from intMaxTics;
			' CreateGrid and the clear handler find them by these names through GetControlByName.
			' They start hidden at a placeholder position, and CreateGrid shows and places them.
			.Name = "lblGrid" & Format(intMaxTics, "00")
			.RightToLeft = System.Windows.Forms.RightToLeft.No
			.Size = New System.Drawing.Size(48, 16)
			.TabIndex = 1
			.Text = ""
			.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
			.Visible = False
		End With
		
		Me.Controls.Add(objLabel)
		' Incrementing here keeps intMaxTics equal to the number of labels added to the form.
		intMaxTics = intMaxTics + 1
	End Sub
	
	Private Sub DrawGrid(ByVal objGraphics As System.Drawing.Graphics)
		Dim intPos As Integer
		Dim intTic As Integer
		
		intPos = 0
		
		' Draws edge tics at x = 0 and at the last client pixel, then intTics - 2 inner tics at
		' multiples of intGridSpacing. These are the same positions CreateGrid uses to centre the
		' labels.
		Call DrawLine(objGraphics, 0, intGridY1, 0, intGridY2, System.Drawing.Color.White)
		Call DrawLine(objGraphics, picImage.ClientRectangle.Right - 1, intGridY1, picImage.ClientRectangle.Right - 1, intGridY2, System.Drawing.Color.White)
		
		For intTic = 1 To intTics - 2
			intPos = intPos + intGridSpacing
			Call DrawLine(objGraphics, intPos, intGridY1, intPos, intGridY2, System.Drawing.Color.White)
		Next 
	End Sub
	
	Private Sub DrawSignals(ByVal objGraphics As System.Drawing.Graphics)
		'*****************************************************************
		'*      Subroutine:     DrawSignals
		'*      Purpose:        draws the signals onto the spectrum graph
		'*      Parameters:     objGraphics - graphics (image) object to draw on
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim intPoint As Integer
		Dim intX As Integer
		Dim intY1 As Integer
		Dim intY2 As Integer
		
		With picImage
			For intPoint = 0 To intDataPoints - 1
				' Example: with a range of 200,000 over a 600-pixel width, dblScaleX is 0.003, so
				' a frequency 50,000 above intMinFreq lands at x = 150.
				intX = (udtDataPoints(intPoint).intFreq - intMinFreq) * dblScaleX
				udtDataPoints(intPoint).intPosX = intX
				' Bars rise from the top of the tic strip. With a height of 208, dblScaleY is (208
				' - 8) / 100 = 2, so signal 50 reaches y = 108 and signal 100 reaches y = TIC_LEN.
				intY1 = .ClientRectangle.Height - TIC_LEN
				intY2 = .ClientRectangle.Height - (udtDataPoints(intPoint).intSignal * dblScaleY)
				Call DrawLineWidth(objGraphics, intX, intY1, intX, intY2, System.Drawing.Color.FromArgb(udtDataPoints(intPoint).intColor), intLineWidth)
			Next 
		End With
		
	End Sub
	
	Private Sub CreateGrid()
		'*****************************************************************
		'*      Subroutine:     CreateGrid
		'*      Purpose:        draws the tics for the spectrum graph
		'*      Parameters:     None
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim intCounter As Integer
		Dim intFreq As UInteger
		Dim intI As Integer
		Dim intIncrement As Integer
		Dim intPos As Integer
		
		' Tics run from the bottom edge up TIC_LEN pixels.
		intGridY1 = picImage.ClientRectangle.Height
		intGridY2 = picImage.ClientRectangle.Height - TIC_LEN
		
		' The tic count is how many labels fit across the form with 25% spacing: a 600-pixel form
		' and 48-pixel labels give 600 / 60 = 10 tics. This needs lblGrid00, which the load
		' handler creates.
		intIncrement = Me.ClientRectangle.Width / (GetControlByName(Me, "lblGrid00").Width * 1.25)
		
		' Creates only the labels that are not yet present; each AddGridLabel call raises
		' intMaxTics.
		For intI = intMaxTics To intIncrement - 1
			Call AddGridLabel()
		Next 
		
		intTics = intIncrement
		If intIncrement > intMaxTics Then
			intMaxTics = intIncrement
		End If
		
		' Spacing between tics, rounded to whole pixels on assignment: 600 / 9 = 66.7 becomes 67.
		intGridSpacing = Me.ClientRectangle.Width / (intTics - 1)
		
		' Frequency step between labels, also rounded to an integer: a 200,000 range over 9 gaps
		' gives 22,222.
		intIncrement = (intMaxFreq - intMinFreq) / (intTics - 1)
		intFreq = intMinFreq
		
		' The first intTics labels get frequencies counting up from intMinFreq. Labels past that
		' count are hidden, so a narrower form shows fewer labels.
		For intCounter = 0 To intMaxTics - 1
			If intCounter < intTics Then
				With GetControlByName(Me, "lblGrid" & Format(intCounter, "00"))
					.Visible = True
					.Text = FormatLabel(intFreq)
				End With
				intFreq = intFreq + intIncrement
			Else
				GetControlByName(Me, "lblGrid" & Format(intCounter, "00")).Visible = False
			End If
		Next 
		
		' The first label is left-aligned at the plot's left edge and the last is right-aligned at
		' its right edge, so neither is clipped; the inner labels are centred on their tics below.
		With CType(GetControlByName(Me, "lblGrid00"), System.Windows.Forms.Label)
			.Left = picImage.Left
			.Top = picImage.Bottom
			.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		End With
		
		With CType(GetControlByName(Me, "lblGrid" & Format(intTics - 1, "00")), System.Windows.Forms.Label)
			.Left = picImage.Right - .Width
			.Top = picImage.Bottom
			.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		End With
		
		intPos = 0
		For intCounter = 1 To intTics - 2
			intPos = intPos + intGridSpacing
			With CType(GetControlByName(Me, "lblGrid" & Format(intCounter, "00")), System.Windows.Forms.Label)
				' Centres the label on the tic at intPos; Width / 2 is a Double, and the result is
				' rounded when assigned to Left.
				.Left = intPos - (.Width / 2)
				.Top = picImage.Bottom
				.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
			End With
		Next 
	End Sub
	
	Private Sub RefreshDisplay()
		'*****************************************************************
		'*      Subroutine:     RefreshDisplay
		'*      Purpose:        clears the display and then redraws the
		'*                              grid
		'*      Parameters:     Nothing
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim objGraphics As System.Drawing.Graphics
		
		' Order matters: CreateGrid sets intTics, the grid y values and intGridSpacing that
		' DrawGrid uses. The scales must be set before DrawSignals converts frequencies and
		' signals to pixels.
		Call ClearImage()
		Call CreateGrid()
		
		With picImage
			' This divides by intMaxFreq - intMinFreq, so callers refresh only once a range
			' exists.
			dblScaleX = .ClientRectangle.Width / (intMaxFreq - intMinFreq)
			dblScaleY = (.ClientRectangle.Height - TIC_LEN) / 100
		End With
		
		' Drawing goes straight to the screen rather than into picImage.Image; the Paint handler
		' repeats the same grid and bar drawing whenever the control is repainted.
		objGraphics = picImage.CreateGraphics
		
		Call DrawGrid(objGraphics)
		Call DrawSignals(objGraphics)
		
		objGraphics.Dispose()
	End Sub
	
	Public Sub SetDataPoint(ByRef intFrequency As UInteger, ByRef intSignal As Integer, ByRef intSystem As Integer)
		'*****************************************************************
		'*      Subroutine:     SetDataPoint
		'*      Purpose:        draws the signals onto the spectrum graph
		'*      Parameters:     intFrequency - signal frequency
		'*      Returns:        Nothing
		'*****************************************************************
		
		Dim blnRescale As Boolean
		Dim intCounter As Integer
		Dim intI As Integer
		Dim intNewFreq As Integer
		Dim objGraphics As System.Drawing.Graphics
		Dim intX As Integer
		Dim intY1 As Integer
		Dim intY2 As Integer
		
		' A zero frequency (the UInteger parameter cannot be negative) removes the current bar
		' from the screen when signals are not held, by painting its column in the background
		' colour. The stored point itself stays in udtDataPoints.
		If intFrequency <= 0 Then
			If blnSignalHold = False And intLastFreq > 0 Then
				intX = (intLastFreq - intMinFreq) * dblScaleX
				objGraphics = picImage.CreateGraphics
				Call DrawLineWidth(objGraphics, intX, 0, intX, picImage.ClientRectangle.Height - TIC_LEN, BackgroundColor, intLineWidth)
				intLastFreq = 0
				objGraphics.Dispose()
			End If
		Else
			' First reading after load or Clear All: the range starts 100,000 either side of it,
			' and a full refresh lays out the grid.
			If intMinFreq = 0 Then
				intMinFreq = intFrequency - 100000
				intMaxFreq = intFrequency + 100000
				Call RefreshDisplay()
			End If
			
			objGraphics = picImage.CreateGraphics
			
			' gotta erase the signal is we aren't holding the signals
			If blnSignalHold = False And intLastFreq <> 0 And intLastFreq <> intFrequency Then
				' Erasing uses the old scale, before any rescale below, so the painted column
				' matches where the bar was drawn.
				intX = (intLastFreq - intMinFreq) * dblScaleX
				Call DrawLineWidth(objGraphics, intX, 0, intX, picImage.ClientRectangle.Height - TIC_LEN, BackgroundColor, intLineWidth)
			End If
			
			intLastFreq = intFrequency
			
			mnuFrequency.Text = FormatFrequency(intFrequency, False)
			
			' Only the bound that the reading exceeds is moved to it; both bounds are then rounded
			' below.
			If intFrequency < intMinFreq Then
				blnRescale = True
				intMinFreq = intFrequency
			ElseIf intFrequency > intMaxFreq Then 
				blnRescale = True
				intMaxFreq = intFrequency
			End If
			
			If blnRescale Then
				' Widens both bounds to multiples of 100,000. A minimum of 123,456,789 floors to
				' 123,400,000 and, because it was not already a multiple, moves one more step down
				' to 123,300,000. A maximum of 123,987,654 rises to 124,000,000. Bounds that are
				' already multiples stay as they are.
				intNewFreq = (intMinFreq \ 100000) * 100000
				If intMinFreq <> intNewFreq Then
					intMinFreq = intNewFreq - 100000
				End If
				
				intNewFreq = (intMaxFreq \ 100000) * 100000
				If intMaxFreq <> intNewFreq Then
					intMaxFreq = intNewFreq + 100000
				End If
			End If
			
			' With signal hold, each distinct frequency keeps its own entry, found by exact match;
			' intI = -1 means the frequency is new.
			If blnSignalHold Then
				intI = -1
				For intCounter = 0 To intDataPoints - 1
					If udtDataPoints(intCounter).intFreq = intFrequency Then
						intI = intCounter
						Exit For
					End If
				Next 
			Else
				' Without signal hold, only slot 0 is used and every reading overwrites it; ReDim
				' Preserve allocates the slot when the array is Nothing after a clear.
				intI = 0
				If intDataPoints = 0 Then
					intDataPoints = 1
					ReDim Preserve udtDataPoints(0)
				End If
				
				With udtDataPoints(0)
					.intFreq = intFrequency
					.intSignal = intSignal
					
					' A negative system index selects the inactive colour; otherwise the colour
					' comes from that entry of udtSystems.
					If intSystem < 0 Then
						.intColor = InactiveColor.ToArgb
					Else
						.intColor = udtSystems(intSystem).intSpectrumColor
					End If
				End With
			End If
			
			If intI < 0 Then
				' Grows the array by one element for each new frequency and appends at index
				' intDataPoints.
				ReDim Preserve udtDataPoints(intDataPoints)
				
				intI = intDataPoints
				udtDataPoints(intI).intFreq = intFrequency
                udtDataPoints(intI).intSignal = intSignal
				
				If intSystem < 0 Then
					udtDataPoints(intI).intColor = InactiveColor.ToArgb
				Else
					udtDataPoints(intI).intColor = udtSystems(intSystem).intSpectrumColor
				End If
				
				intDataPoints = intDataPoints + 1
				
			Else
				With udtDataPoints(intI)
					' Peak hold keeps the larger of the stored and new signal; otherwise the
					' latest reading replaces it. The colour of an existing entry is not changed
					' here.
					If blnPeakHold Then
                        If intSignal > .intSignal Then
                            .intSignal = intSignal
                        End If
                    Else
                        .intSignal = intSignal
                    End If
                End With
				
			End If
			
			' A changed range moves every bar, so everything is redrawn; otherwise only this
			' column is drawn.
			If blnRescale Then
				Call RefreshDisplay()
				
			Else
				intX = (intFrequency - intMinFreq) * dblScaleX
				udtDataPoints(intI).intPosX = intX
				
				With picImage
					intY1 = .ClientRectangle.Height - TIC_LEN
					intY2 = .ClientRectangle.Height - (intSignal * dblScaleY)
					' Without peak hold, the column is blanked first so a lower reading does not
					' leave the taller old bar showing. With peak hold, the new bar is drawn over
					' the old one, so the tallest bar stays visible.
					If Not blnPeakHold Then Call DrawLineWidth(objGraphics, intX, TIC_LEN, intX, .ClientRectangle.Height, .BackColor, intLineWidth)
					Call DrawLineWidth(objGraphics, intX, intY1, intX, intY2, System.Drawing.Color.FromArgb(udtDataPoints(intI).intColor), intLineWidth)
				End With
			End If
			
			objGraphics.Dispose()
		End If
	End Sub
	
	
	Public Sub mnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
		'*****************************************************************
		'*      Event:          mnuClearAll_Click
		'*      Purpose:        clear all
		'*****************************************************************
		
		Dim intCounter As Integer
		
		' Setting intMinFreq to 0 makes the next SetDataPoint start a new range around its
		' frequency. The labels stay on the form for reuse and are only hidden.
		intTics = 0
		intMinFreq = 0
		intMaxFreq = 0
		intLastFreq = 0
		
		dblScaleX = 1
		dblScaleY = 1
		
		intDataPoints = 0
		udtDataPoints = Nothing
		
		Call ClearImage()
		
		For intCounter = 0 To intMaxTics - 1
			GetControlByName(Me, "lblGrid" & Format(intCounter, "00")).Visible = False
		Next 
	End Sub
	
	Public Sub mnuClearDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearDisplay.Click
		'*****************************************************************
		'*      Event:          mnuClearDisplay_Click
		'*      Purpose:        clears the display
		'*****************************************************************
		
		intLastFreq = 0
		' Drops the stored readings but keeps the range and grid settings, so later readings plot
		' on the same scale.
		intDataPoints = 0
		udtDataPoints = Nothing
		
		Call ClearImage()
	End Sub
	
	Public Sub mnuColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColors.Click
		'*****************************************************************
		'*      Event:          mnuColors_Click
		'*      Purpose:        show spectrum colors options dialog
		'*****************************************************************
		
		frmSpectrumColors.ShowDialog()
		frmSpectrumColors.Close()
		frmSpectrumColors.Dispose()
	End Sub
	
	Public Sub mnuPeakHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPeakHold.Click
		'*****************************************************************
		'*      Event:          mnuPeakHold_Click
		'*      Purpose:        toggles the peak hold mode
		'*****************************************************************
		
		blnPeakHold = Not blnPeakHold
		' The new setting affects only later readings and is saved when the form closes.
		mnuPeakHold.Checked = blnPeakHold
	End Sub
	
	Private Sub frmSpectrum_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'*****************************************************************
		'*      Event:          frmSpectrum_Load
		'*      Purpose:        initialize this form
		'*****************************************************************
		
		Call SetFormCaption(Me)
		Call FormRestorePosition(Me, True)
		
		HTMLHelp.HelpNamespace = strHelpFile
		
		' Docks this window to frmIDTracker; the Move handler repeats this whenever the form
		' moves.
		Call DockForm(frmIDTracker, Me, 10)
		
		' Creates lblGrid00, whose width CreateGrid uses to decide how many tics fit.
		Call AddGridLabel()
		
		blnPeakHold = ReadIniBoolean(strIniFile, iSecSpectrum, iVarPeakHold, False)
		mnuPeakHold.Checked = blnPeakHold
		
		blnSignalHold = ReadIniBoolean(strIniFile, iSecSpectrum, iVarSignalHold, False)
		mnuSignalHold.Checked = blnSignalHold
		
		intLineWidth = ReadIniValue(strIniFile, iSecSpectrum, iVarLineWidth, 1)
		' Stored widths below 1 become 1 and widths above 5 become 5.
		If intLineWidth < 1 Then intLineWidth = 1
        If intLineWidth > 5 Then intLineWidth = 5
		
		' This flag is cleared again in the closing handler, along with the tracker's menu check.
		blnSpectrumView = True
	End Sub
	
	Private Sub frmSpectrum_FormClosing(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		'*****************************************************************
		'*      Event:          frmSpectrum_FormClosing
		'*      Purpose:        unload this form
		'*****************************************************************
		
		blnSpectrumView = False
		
		frmIDTracker.mnuSpectrumView.Checked = False
		
		' Settings are written under the Spectrum section with the same keys that are read at
		' load.
		Call FormSavePosition(Me)
		Call WriteIniBoolean(strIniFile, iSecSpectrum, iVarPeakHold, blnPeakHold)
		Call WriteIniBoolean(strIniFile, iSecSpectrum, iVarSignalHold, blnSignalHold)
		Call WriteIniValue(strIniFile, iSecSpectrum, iVarLineWidth, intLineWidth)
	End Sub
	
	Private Sub frmSpectrum_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		'*****************************************************************
		'*      Event:          frmSpectrum_Resize
		'*      Purpose:        handle a resizing of the form
		'*****************************************************************
		
		With Me
			picImage.Width = .ClientRectangle.Width
            ' The picture box spans the full width and stops BORDER pixels above the bottom,
            ' leaving space for the labels.
            picImage.Height = (.ClientRectangle.Height) - (picImage.Top + BORDER)
			' Redraws only once a range exists, since RefreshDisplay divides by the range width.
			If intMinFreq > 0 Then Call RefreshDisplay()
		End With
	End Sub
	
	Public Sub mnuSignalHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignalHold.Click
		
		blnSignalHold = Not blnSignalHold
		mnuSignalHold.Checked = blnSignalHold
		
		' Turning hold off drops all held entries and redraws the plot with the grid only. Turning
		' it on keeps the current slot 0 reading as the first held entry.
		If Not blnSignalHold Then
			intDataPoints = 0
			udtDataPoints = Nothing
			
			Call RefreshDisplay()
		End If
	End Sub
	
	Private Sub picImage_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picImage.Paint
		'*****************************************************************
		'*      Event:          picImage_Paint
		'*      Purpose:        re-draw the picture box
		'*****************************************************************
		
		Call DrawGrid(e.Graphics)
		' Redraws from the stored state alone; DrawSignals also updates each point's intPosX.
		Call DrawSignals(e.Graphics)
	End Sub
	
	Private Sub frmSpectrum_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
		'*****************************************************************
		'*      Event:          frmSpectrum_Move
		'*      Purpose:        handles repositioning of form
		'*****************************************************************
		
		Call DockForm(frmIDTracker, Me, 10)
	End Sub
	
    Private Sub mnuLineWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLineWidth.Click
		Dim intNewWidth As Integer
		Dim strNewWidth As String
		
		strNewWidth = InputBox("Line Width (1 - 5)", strAppTitle, intLineWidth.ToString)
		
		' Val reads the leading number, so an empty or cancelled box gives 0 and is rejected. A
		' fractional entry such as 3.7 is rounded to 4 when stored in the Integer.
		intNewWidth = Val(strNewWidth)
		If intNewWidth < 1 Or intNewWidth > 5 Then
			MsgBox("Line width must be between 1 and 5.", MsgBoxStyle.OkOnly, strAppTitle)
			
        Else
            ' Bars already drawn keep their old width until the next full redraw.
            intLineWidth = intNewWidth
        End If
    End Sub
End Class
