' Shows a list of strings and reports the chosen entry's array index through the shared
' intPLSelect, with -1 meaning cancelled. Each ListItem carries its array index as Data. Load
' refills the list from strPickList and strPLTitle, replacing anything SetInfo added before the
' form is first shown. The caller reads intPLSelect after the form hides.
Option Strict Off
Option Explicit On
Friend Class frmPickList
    Inherits System.Windows.Forms.Form
	Private intMargin As Integer = 4
	
	Private intItemIndex As Integer
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' -1 separates a cancel from a real choice of index 0.
		intPLSelect = - 1
		Me.Hide()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim objList As ListItem
		
		If lstItems.SelectedIndex < 0 Then
			MsgBox("Please select an entry.", MsgBoxStyle.OKOnly, strAppTitle)
			Return
		Else
			objList = lstItems.SelectedItem
		End If
		
		' Data is the array index, so choosing the third entry of a zero-based array gives 2.
		intPLSelect = objList.Data
		Me.Hide()
	End Sub
	
	Private Sub frmPickList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		
		FormRestorePosition(Me, True)
		Me.Text = strPLTitle
		
		With lstItems
			.Items.Clear()
			
			For i = LBound(strPickList) To UBound(strPickList)
				.Items.Add(New ListItem(strPickList(i), i))
			Next 
		End With
		
	End Sub

    Private Sub frmPickList_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		FormSavePosition(Me)
		
        ' Only a user close marks a cancel; other close reasons leave intPLSelect unchanged.
        If UnloadMode = CloseReason.UserClosing Then
            intPLSelect = -1
        End If
    End Sub

    Private Sub frmPickList_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		Dim intMid As Integer
		
		With Me
			If .WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
			
			lstItems.Width = .ClientRectangle.Width
			' Leaves room below the list for the buttons plus two margins.
			lstItems.Height = .ClientRectangle.Height - (lstItems.Top + cmdOK.Height + intMargin * 2)
			
			' With a width of 300, intMid is 150, OK ends at 146 and Cancel starts at 154,
			' centring both buttons.
			intMid = CInt(.ClientRectangle.Width / 2)
			
			cmdOK.Left = intMid - (cmdOK.Width + intMargin)
			cmdCancel.Left = intMid + intMargin
			cmdOK.Top = .ClientRectangle.Height - (cmdOK.Height + intMargin)
			cmdCancel.Top = cmdOK.Top
		End With
	End Sub
	
	Public Sub SetInfo(ByRef strTitle As String, ByRef strItems() As String)
		Dim i As Integer
		
		Me.Text = strTitle
		
		With lstItems
			.Items.Clear()
			
			For i = LBound(strItems) To UBound(strItems)
				.Items.Add(New ListItem(strItems(i), i))
			Next 
		End With
		
	End Sub
	
	Private Sub lstItems_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstItems.DoubleClick
		' Double-click goes through OK, so it also shows the no-selection prompt.
		cmdOK_Click(cmdOK, New System.EventArgs())
	End Sub
End Class
