' Modal dialog that edits one ID limit entry: its name, low and high limits, include or exclude
' mode and enabled flag. Display fills the controls from its ByRef arguments and shows the form.
' On OK it writes the edited values back through the same arguments and returns True. Limits are
' converted between text and numbers by ConvertID and FormatID, using the ID type that Display
' stores in intIDType before showing the form.
Option Explicit On
Friend Class frmIDLimits
	
	''' <summary>
	''' ID type taken from Display; VerifyID and cmdOK_Click need it for their conversions.
	''' </summary>
	Dim intIDType As Integer
    ''' <summary>
    ''' Becomes vbOK only after cmdOK_Click accepts the range.
    ''' </summary>
    Dim intUserResponse As Short
    Dim intLimitsLo As Integer
    Dim intLimitsHi As Integer
	
	Private Sub VerifyID(ByRef objTextBox As System.Windows.Forms.TextBox)
		' Converting the text and formatting it again puts whatever was typed into the standard ID
		' text form.
		objTextBox.Text = FormatID(intIDType, ConvertID(intIDType, Trim(objTextBox.Text)))
	End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        intUserResponse = vbCancel
        DialogResult = DialogResult.Cancel
    End Sub
	
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'Convert values to machine limits for easy comparing

        intLimitsLo = ConvertID(intIDType, Trim(txtLimitsLo.Text))
        intLimitsHi = ConvertID(intIDType, Trim(txtLimitsHi.Text))

        ' Rejects a negative low limit, a zero high limit or a high below the low; low 10 with
        ' high 5 fails. On failure DialogResult is left unset, so the dialog stays open for
        ' correction.
        If intLimitsLo < 0 Or intLimitsHi = 0 Or intLimitsHi < intLimitsLo Then
            MsgBox("Invalid limit range!", vbOKOnly, Me.Text)
        Else
            intUserResponse = vbOK
            DialogResult = DialogResult.OK
        End If

    End Sub

    Public Function Display(ByRef strName As String, ByRef intType As Integer, ByRef intLimitLo As Integer, ByRef intLimitHi As Integer, ByRef blnExclude As Boolean, ByRef blnEnabled As Boolean) As Boolean

        intIDType = intType

        'Set initial response to cancel
        intUserResponse = vbCancel

        'Center the form on the system edit form
        CenterFormOnForm(frmSystemEdit, Me)

        'Initialise the combobox
        With cboMode
            .Items.Clear()
            ' The Data values 0 and 1 are what the output code tests to set blnExclude.
            .Items.Add(New ListItem("Include", 0))
            .Items.Add(New ListItem("Exclude", 1))
        End With

        'Input values
        txtName.Text = strName
        txtLimitsLo.Text = FormatID(intType, intLimitLo)
        txtLimitsHi.Text = FormatID(intType, intLimitHi)
        If blnExclude = True Then
            cboMode.SelectedIndex = 1
        Else
            cboMode.SelectedIndex = 0
        End If
        chkEnabled.Checked = blnEnabled

        ' Buttons set DialogResult, which hides rather than disposes, so the controls can still be
        ' read after ShowDialog returns. Closing the window any other way leaves the response at
        ' cancel.
        Me.ShowDialog()
        frmIDTracker.Refresh()

        If intUserResponse = vbOK Then

            Display = True

            'output values
            strName = txtName.Text
            ' These limits were converted in cmdOK_Click; the text boxes are not read again here.
            intLimitLo = intLimitsLo
            intLimitHi = intLimitsHi
            blnExclude = CBool(IIf(CType(cboMode.SelectedItem, ListItem).Data = 1, True, False))
            blnEnabled = chkEnabled.Checked

        Else

            Display = False

        End If

    End Function

    Private Sub txtLimitsHi_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitsHi.Enter
        TextBoxHiLite(CType(sender, System.Windows.Forms.TextBox))
    End Sub

    Private Sub txtLimitsHi_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitsHi.Leave
        VerifyID(txtLimitsHi)
    End Sub

    Private Sub txtLimitsLo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitsLo.Enter
        TextBoxHiLite(CType(sender, System.Windows.Forms.TextBox))
    End Sub

    Private Sub txtLimitsLo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitsLo.Leave
        VerifyID(txtLimitsLo)
    End Sub

End Class
