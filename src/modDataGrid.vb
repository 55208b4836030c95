' Sizing and selection helpers for DataGridView. Two routines widen one column to fill the client
' width left over after the other visible columns and any visible vertical scroll bar.
' GetGridSelection fills a GRID_SELECTION with row and column bounds and an ascending list of
' distinct selected row indices, excluding the new-row placeholder. RemoveSelectedRows relies on
' that ascending order, so its structure should come from GetGridSelection on the same grid before
' rows change.
Option Strict On
Option Explicit On

Module modDataGrid
	Private Const strModule As String = "modDataGrid"
	
    ''' <summary>
    ''' Bounds of -1 mean nothing was selected; only the first intSelectCount entries of
    ''' intSelectedRows are meaningful.
    ''' </summary>
    Public Structure GRID_SELECTION
        Public intRowLo As Integer
        Public intRowHi As Integer
        Public intColLo As Integer
        Public intColHi As Integer
        Public intSelectCount As Integer
        Public intSelectedRows() As Integer

        Public Sub Initialize()
            intRowLo = -1
            intRowHi = -1
            intColLo = -1
            intColHi = -1
            intSelectCount = 0

            '  Just in case
            intSelectedRows = Nothing
        End Sub
    End Structure
	
	Public Sub FitColumn(ByVal objGrid As DataGridView, ByVal intColumn As Integer)
		'*************************************************************************************************
		' Description:  Adjust the width of the specified column so as to fit the column snugly to the
		'               grid's viewing size.
		'
		' Parameters:   objGrid         - (Input) The grid object
		'               intColumn       - (Input) Column to adjust
		'*************************************************************************************************
		Dim intCol As Integer
		Dim intColIndex As Integer
		Dim intToFit As Integer
		Dim intWidth As Integer = 0
		Dim intVScrWidth As Integer
		Dim objCtlVScroll As Control
		
		intColIndex = -1
		
		intVScrWidth = 0
		' The vertical scroll bar is found among the grid's child controls; its width counts only
		' while it is visible, otherwise 0.
		For Each objCtlVScroll In objGrid.Controls
			If TypeOf objCtlVScroll Is VScrollBar Then
				If objCtlVScroll.Visible = False Then
					'VScrollBar = invisible
					Exit For
				Else
					intVScrWidth = objCtlVScroll.Width
					Exit For
				End If
			End If
		Next objCtlVScroll
		
		With objGrid
			For intCol = 0 To .Columns.Count - 1
				If .Columns(intCol).Visible = True Then
					' If intColumn is hidden or out of range, intColIndex stays -1 and no width
					' changes; every other visible column, left or right, adds to intWidth.
					If intCol = intColumn Then
						intColIndex = intCol
					Else
						intWidth = intWidth + .Columns(intCol).Width
					End If
				End If
			Next intCol
			
			If intColIndex >= 0 Then
				' E.g. client width 600, other visible columns 400, visible scroll bar 17: 600 -
				' (400 + 17 + 3) = 180. A result of zero or less leaves the width unchanged.
				intToFit = .ClientSize.Width - (intWidth + intVScrWidth + 3)
				If intToFit > 0 Then .Columns(intColIndex).Width = intToFit
			End If
		End With
	End Sub

    Public Sub FitLastColumn(ByVal objGrid As DataGridView)
        '*************************************************************************************************
        ' Description:  Adjust the width of the last visible column so as to fit the column snugly to
        '               the grid's viewing size.
        '
        ' Parameters:   objGrid         - (Input) The grid object
        '*************************************************************************************************
        Dim intCol As Integer
        Dim intColIndex As Integer
        Dim intToFit As Integer
        Dim intWidth As Integer = 0
        Dim intVScrWidth As Integer
        Dim objCtlVScroll As Control

        intColIndex = -1

        intVScrWidth = 0
        For Each objCtlVScroll In objGrid.Controls
            If TypeOf objCtlVScroll Is VScrollBar Then
                If objCtlVScroll.Visible = False Then
                    'VScrollBar = invisible
                    Exit For
                Else
                    intVScrWidth = objCtlVScroll.Width
                    Exit For
                End If
            End If
        Next objCtlVScroll

        With objGrid
            For intCol = 0 To .Columns.Count - 1
                If .Columns(intCol).Visible = True Then
                    ' Ends holding the highest visible index, so the columns summed below are all
                    ' the other visible columns.
                    intColIndex = intCol
                End If
            Next intCol

            If intColIndex >= 0 Then
                For intCol = 0 To intColIndex - 1
                    If .Columns(intCol).Visible = True Then
                        intWidth = intWidth + .Columns(intCol).Width
                    End If
                Next intCol

                intToFit = .ClientSize.Width - (intWidth + intVScrWidth + 3)
                If intToFit > 0 Then .Columns(intColIndex).Width = intToFit
            End If
        End With
    End Sub
	
	''' <summary>
	''' Returns the number of distinct selected rows, 0 when nothing but the new row is selected.
	''' </summary>
	Public Function GetGridSelection(ByVal objGrid As DataGridView, ByRef udtSelection As GRID_SELECTION) As Integer
		Dim blnFound As Boolean
		Dim intRowIndex As Integer
		Dim intColIndex As Integer
		Dim i As Integer
		Dim objCell As DataGridViewCell
		
		GetGridSelection = 0
		
		udtSelection.Initialize()
		With objGrid
			If .SelectedCells.Count = 0 Then Exit Function
			' In full row mode the column bounds are the first and last visible columns, and rows
			' come from SelectedRows; the array is sized for all of them, then trimmed to the
			' count kept after dropping the new row.
			If .SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
				'  Get column index
				For i = 0 To .ColumnCount - 1
					If .Columns(i).Visible = True Then
						If udtSelection.intColLo < 0 Then udtSelection.intColLo = i
						udtSelection.intColHi = i
					End If
				Next i
				
				'  Get rows
				ReDim udtSelection.intSelectedRows(.SelectedRows.Count - 1)
				
				For i = 0 To .SelectedRows.Count - 1
					If Not .SelectedRows(i).IsNewRow Then
						udtSelection.intSelectedRows(udtSelection.intSelectCount) = .SelectedRows(i).Index
						udtSelection.intSelectCount = udtSelection.intSelectCount + 1
					End If
				Next 
				ReDim Preserve udtSelection.intSelectedRows(udtSelection.intSelectCount - 1)
			Else
				'  This code assumes that all rows from min row to max row are selected
				' (which is correct in this application)
				For Each objCell In .SelectedCells
					intRowIndex = objCell.RowIndex
					intColIndex = objCell.ColumnIndex
					If Not .Rows(intRowIndex).IsNewRow Then
						If udtSelection.intSelectCount = 0 Then
							udtSelection.intRowLo = intRowIndex
							udtSelection.intRowHi = intRowIndex
							udtSelection.intColLo = intColIndex
							udtSelection.intColHi = intColIndex
						End If
						intRowIndex = objCell.RowIndex
						intColIndex = objCell.ColumnIndex
						'  Only need to look at each selected row once
						blnFound = False
						' Linear check keeps each row once; the array grows by one slot only for a
						' new row.
						For i = 0 To udtSelection.intSelectCount - 1
							If intRowIndex = udtSelection.intSelectedRows(i) Then
								blnFound = True
								Exit For
							End If
						Next i
						
						If Not blnFound Then
							ReDim Preserve udtSelection.intSelectedRows(udtSelection.intSelectCount)
							udtSelection.intSelectedRows(udtSelection.intSelectCount) = intRowIndex
							udtSelection.intSelectCount = udtSelection.intSelectCount + 1
						End If
						
						If intRowIndex < udtSelection.intRowLo Then udtSelection.intRowLo = intRowIndex
						If intRowIndex > udtSelection.intRowHi Then udtSelection.intRowHi = intRowIndex
						If intColIndex < udtSelection.intColLo Then udtSelection.intColLo = intColIndex
						If intColIndex > udtSelection.intColHi Then udtSelection.intColHi = intColIndex
					End If
				Next 
			End If
			
			' Enumeration order of selected cells or rows is not sorted, so the list is put in
			' ascending order here.
			Call SortSelectedRows(udtSelection)
			GetGridSelection = udtSelection.intSelectCount
		End With
	End Function
	
	Public Sub RemoveSelectedRows(ByVal objGrid As DataGridView, ByVal udtSelection As GRID_SELECTION)
		Dim i As Integer
		
		With objGrid
			' Deleting from the highest index down keeps the lower indices in the list pointing at
			' the same rows.
			For i = udtSelection.intSelectCount - 1 To 0 Step -1
				.Rows.RemoveAt(udtSelection.intSelectedRows(i))
			Next i
		End With
	End Sub
	
	''' <summary>
	''' Shell sort with gaps 1, 4, 13, 40 and so on; lists shorter than two need no sorting.
	''' </summary>
	Private Sub SortSelectedRows(ByRef udtSelection As GRID_SELECTION)
		Dim exError As Exception
		Dim i As Integer
		Dim j As Integer
		Dim intInc As Integer
		Dim intRow As Integer
		
		If udtSelection.intSelectCount < 2 Then Exit Sub
		
		Try
			Do 
				' intInc starts at 0 and grows until it passes the count; each pass divides by 3
				' first, e.g. a count of 5 stops at 13, then sorts with gaps 4 and 1.
				intInc = (intInc * 3) + 1
			Loop Until intInc > udtSelection.intSelectCount
			
			'  Loop through sort array as required by shell sort
			Do 
				intInc = intInc \ 3
				For i = intInc To udtSelection.intSelectCount - 1
					intRow = udtSelection.intSelectedRows(i)
					j = i
					' j starts at i, which is at least intInc, and the exit below stops before j -
					' intInc goes negative.
					While udtSelection.intSelectedRows(j - intInc) > intRow
						udtSelection.intSelectedRows(j) = udtSelection.intSelectedRows(j - intInc)
						j = j - intInc
						If j - intInc < 0 Then Exit While
					End While
					udtSelection.intSelectedRows(j) = intRow
				Next i
			Loop Until intInc = 1
			
		Catch exError
			' Errors are reported through frmError with the module and routine name; the list is
			' left partly sorted.
			frmError.Display(strAppTitle, "Application Error!", exError, strModule, "SortSelected", Nothing)
		End Try
	End Sub
End Module
