' Helpers for WinForms list boxes, grids, check boxes and control lookup. Two list item structures
' show their Text in a list while carrying an integer or string payload. The grid routines work
' directly on the DataGridView passed in: one writes visible columns to the clipboard as
' tab-separated text, one appends a row from a tab-delimited line, and one scrolls a row into
' view. The routines keep no shared state between calls.
Option Explicit On

Imports System.Text

Module modControls
	Private Const strModule As String = "modControls"
	
	'  Structures to pass data to ListBoxes as combo box
	'  The default ToString method returns the Text value.
	Public Structure ListItem
		Public Text As String
		Public Data As Integer
		
		Public Sub New(ByVal _Text As String, ByVal _Data As Integer)
			Text = _Text
			Data = _Data
		End Sub
		
		''' <summary>
		''' List controls display an item through ToString, so the user sees Text while Data stays
		''' with the selected item for the code to read back.
		''' </summary>
		Overrides Function ToString() As String
			Return Text
		End Function
	End Structure
	
	'  Structures to pass data to ListBoxes as combo box of text items
	'  The default ToString method returns the Text value.
	Public Structure ItemDataText
		Public Text As String
		Public Data As String
		
		Public Sub New(ByVal _Text As String, ByVal _Data As String)
			Text = _Text
			Data = _Data
		End Sub
		
		Overrides Function ToString() As String
			Return Text
		End Function
	End Structure
	
	''' <summary>
	''' Builds a header line of visible column headers, then one CrLf-terminated line per grid row,
	''' skipping hidden columns; any exception, including clipboard failure, returns False with its
	''' message in strErrMsg.
	''' </summary>
	Public Function CopyGrid(ByRef objGrid As DataGridView, Optional ByRef strErrMsg As String = "") As Boolean
		Dim i, j As Integer
		Dim blnFirst As Boolean
		Dim objCell As DataGridViewCell
		Dim sb As New StringBuilder()
		
		Try
			With objGrid
				blnFirst = True
				For j = 0 To objGrid.ColumnCount - 1
					If objGrid.Columns(j).Visible = True Then
						' blnFirst puts a tab before every visible column except the first, so
						' lines have no leading or trailing tab.
						If blnFirst = False Then
							sb.Append(ControlChars.Tab)
						Else
							blnFirst = False
						End If
						sb.Append(objGrid.Columns(j).HeaderText)
					End If
				Next
				sb.Append(ControlChars.CrLf)
				'
				'for every row in the data grid add them to the clipboard.
				'
				For i = 0 To objGrid.Rows.Count - 1
					blnFirst = True
					For j = 0 To objGrid.ColumnCount - 1
						If objGrid.Columns(j).Visible = True Then
							If blnFirst = False Then
								sb.Append(ControlChars.Tab)
							Else
								blnFirst = False
							End If
							If objGrid.Rows(i).Cells(j).Value Is Nothing Then
								sb.Append("")
							ElseIf TypeOf objGrid.Rows(i).Cells(j) Is DataGridViewCheckBoxCell Then
								objCell = objGrid.Rows(i).Cells(j)
								If CnvBool(objCell.Value) Then
									sb.Append("Y")
								Else
									sb.Append("N")
								End If
							Else
								sb.Append(objGrid.Rows(i).Cells(j).Value.ToString)
							End If
						End If
					Next
					sb.Append(ControlChars.CrLf)
				Next
				Clipboard.Clear()
				Call Clipboard.SetText(sb.ToString)
			End With
			
			CopyGrid = True
			
		Catch ex As Exception
			strErrMsg = ex.Message
			CopyGrid = False
		End Try
	End Function
	
	''' <summary>
	''' Returns the new row index, or -1 when the grid has no columns or the line yields no fields;
	''' fields beyond the column count are dropped and missing trailing cells stay empty, e.g. five
	''' fields into a three-column grid fill cells 0 to 2.
	''' </summary>
	Public Function GridAddRow(ByRef objGrid As DataGridView, ByVal strLine As String) As Integer
		Dim i As Integer = 0
		Dim intRowCount As Integer = 0
		Dim intIndex As Integer
		Dim vntColumns() As String = Nothing
		
		GridAddRow = -1
		
		If objGrid.ColumnCount = 0 Then Exit Function
		
		intRowCount = ParseLine(strLine, vntColumns, vbTab, False, False)
		If intRowCount = 0 Then Exit Function
		
		With objGrid
			intIndex = .Rows.Add
			' The earlier exits guarantee at least one field and one column, which the first pass
			' of this bottom-tested loop needs.
			Do
				.Rows(intIndex).Cells(i).Value = vntColumns(i)
				i = i + 1
			Loop While i < intRowCount And i < .ColumnCount
		End With
		
		GridAddRow = intIndex
	End Function
	
	Public Sub GridSetVisibleRow(ByVal intRow As Integer, ByVal objGrid As DataGridView)
		Dim intFirstRow As Integer
		Dim intLastRow As Integer
		Dim intNewFirst As Integer
		
		With objGrid
			intFirstRow = .FirstDisplayedScrollingRowIndex
			intLastRow = intFirstRow + .DisplayedRowCount(False) - 1
			If intRow < intFirstRow Or intRow > intLastRow Then
				' Places the row one above the last fully displayed row, e.g. 10 rows shown and
				' intRow 50 gives first row 42, showing 42 to 51; rows near the top clamp to 0.
				intNewFirst = intRow - (.DisplayedRowCount(False) - 2)
				If intNewFirst < 0 Then intNewFirst = 0
				.FirstDisplayedScrollingRowIndex = intNewFirst
			End If
		End With
	End Sub
	
	Public Function GetCheckedState(ByRef objCheckBox As CheckBox) As Boolean
		' Only Checked reads as True; Indeterminate reads as False.
		GetCheckedState = CBool(IIf(objCheckBox.CheckState = CheckState.Checked, True, False))
	End Function
	
	Public Sub SetCheckedState(ByRef objCheckBox As CheckBox, ByVal blnChecked As Boolean)
		objCheckBox.CheckState = CType(IIf(blnChecked = True, CheckState.Checked, CheckState.Unchecked), CheckState)
	End Sub
	
	''' <summary>
	''' Searches only the direct children of objCtrl; the first name match in collection order wins.
	''' </summary>
	Public Function GetChildControlByName(ByVal objCtrl As Control, ByVal strControlName As String) As Control
		Dim But As Control
		
		For Each But In objCtrl.Controls
			If strControlName = But.Name Then
				Return But
			End If
		Next
		Return Nothing
	End Function
	
	''' <summary>
	''' Looks at the form's own controls and one level into each container, so a control nested two
	''' containers deep is not found.
	''' </summary>
	Public Function GetControlByName(ByVal objForm As Form, ByVal strControlName As String) As Control
		Dim Ctl, But As Control
		
		For Each Ctl In objForm.Controls
			If strControlName = Ctl.Name Then
				Return Ctl
			ElseIf Ctl.HasChildren Then
				But = GetChildControlByName(Ctl, strControlName)
				If But IsNot Nothing Then Return But
			End If
		Next
		Return Nothing
	End Function
End Module
