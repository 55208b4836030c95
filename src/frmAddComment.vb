Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmAddComment
    Inherits System.Windows.Forms.Form

    Private intUIDs As Integer
    Private udtUIDs As UNIT_ID() = Nothing
    Private intUIDIndex As Integer
    Private blnInitialized As Boolean
    ''' <summary>
    ''' Holds 1 for OK and 2 for Cancel; it starts at 2, so closing the window any other way counts
    ''' as Cancel.
    ''' </summary>
    Private intUserResponse As Integer

    Public Function Display(ByRef strComment As String) As Integer
        ' Purpose: Add comment information to the call history database

        Dim strTemp As String, strUIDs As String
        Dim X As Integer

        ' Init
        strUIDs = "" : strTemp = ""
        intUIDIndex = -1
        cboUnitIDs.Items.Clear()
        ' Kept False while the list is filled, so setting SelectedIndex below does not copy the
        ' stale description box into udtUIDs.
        blnInitialized = False

        ' Default to cancel
        intUserResponse = 2

        Try

            ' Break comment into the UNITS and COMMENT field
            ParseComment(strComment, strTemp, strUIDs)

            ' Expand userstr
            Call ExpandUIDs(intLoadedSystem, strUIDs, intUIDs, udtUIDs)

            ' Init form with current
            lstTalkGroups.Items.Clear()
            txtComment.Text = strTemp
            ' With no tagged units, DisplayUnit finds no selection and clears the description box.
            If intUIDs = 0 Then
                cboUnitIDs.Enabled = False : txtUnitDesc.Enabled = False
            Else
                ' Load U/IDs
                With cboUnitIDs
                    For X = 0 To intUIDs - 1
                        ' The list is sorted, so each item carries X, its index into udtUIDs,
                        ' instead of relying on its position.
                        .Items.Add(New modControls.ListItem(udtUIDs(X).intID.ToString & " - " & udtUIDs(X).strDescription, X))
                    Next
                End With
                cboUnitIDs.Enabled = True : txtUnitDesc.Enabled = True
                cboUnitIDs.SelectedIndex = (0)
            End If

            ' Display unit info
            DisplayUnit()

            DoEvents()

            ' Init done
            blnInitialized = True

            ' Display form
            ShowDialog()

            ' Reshow last form
            frmIDTracker.Refresh()

            ' Did user want the changes?
            If intUserResponse = 1 Then

                ' Init
                strUIDs = ""

                ' Update current comment
                strComment = Trim(txtComment.Text)
                ' Descriptions are otherwise saved only when the selection changes, so the one
                ' still shown must be saved here first.
                If intUIDIndex >= 0 Then udtUIDs(intUIDIndex).strDescription = Trim(txtUnitDesc.Text)

                ' Use current info
                For X = 0 To intUIDs - 1
                    With udtUIDs(X)
                        ' For example, unit 101 "Car 5" and unit 202 with no description give "101
                        ' - Car 5;202".
                        If X > 0 Then strUIDs = strUIDs & ";"
                        strUIDs = strUIDs & .intID.ToString
                        If Not String.IsNullOrEmpty(.strDescription) Then strUIDs = strUIDs & " - " & .strDescription
                    End With
                Next

                ' Build tag, if any
                If Not String.IsNullOrEmpty(strUIDs) Then strComment = strComment & " UID:" & strUIDs

            End If

        Catch ex As Exception
            frmError.Display(strAppTitle, "Application Error!", Err, Me.Name, "Display", Nothing)
        End Try

        ' strComment is changed only when OK was chosen.
        Display = intUserResponse

    End Function

    Private Function GetUIDIndex() As Integer
        If cboUnitIDs.SelectedIndex < 0 Then Return -1
        ' Returns the udtUIDs index stored with the item, not the list position.
        Return CType(cboUnitIDs.Items(cboUnitIDs.SelectedIndex), modControls.ListItem).Data
    End Function
    Private Sub DisplayUnit()
        'Purpose: Display talkgroup description
        Dim intChannel As Integer
        Dim intTG As Integer
        Dim intUID As Integer
        Dim intUnit As Integer
        Dim strDescription As String

        Dim X As Integer

        ' Update indexes
        intUIDIndex = GetUIDIndex()

        ' Clear talkgroup list
        lstTalkGroups.Items.Clear()

        ' Display channel info
        If intUIDIndex < 0 Then txtUnitDesc.Text = "" : Exit Sub
        intUnit = CInt(udtUIDs(intUIDIndex).intID)
        txtUnitDesc.Text = udtUIDs(intUIDIndex).strDescription
        ' An AllSystems recording has no system whose unit IDs could list talkgroups.
        If intLoadedSystem < 0 Then Exit Sub

        ' Find UID
        With udtSystems(intLoadedSystem)
            intUID = -1
            For X = 0 To .intUIDs - 1
                ' A unit missing from the loaded system's list shows no talkgroups.
                If intUnit = .udtUIDs(X).intID Then intUID = X : Exit For
            Next
            ' Show talkgroups
            If intUID >= 0 Then

                ' Loop though talkgroups
                For X = 0 To .udtUIDs(intUID).intTGCount - 1
                    intTG = .udtUIDs(intUID).intTalkGroups(X)

                    ' Look up talkgroup name
                    strDescription = ""
                    For intChannel = 0 To .intChannels - 1
                        If intTG = .udtChannels(intChannel).intID Then
                            strDescription = .udtChannels(intChannel).strDescription
                            Exit For
                        End If
                    Next

                    ' Add talkgroup with no description?
                    lstTalkGroups.Items.Add(FormatID(.intSystemType, intTG) & " - " & IIf(String.IsNullOrEmpty(strDescription), "Unknown", strDescription))
                Next
            End If
        End With
    End Sub

    Private Sub cboUnitIDs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitIDs.SelectedIndexChanged
        ' Purpose: Handle unit id selection

        ' Skip any current field clean up, if not ready for the event
        If Not blnInitialized Then Exit Sub

        ' Current field cleanup
        If intUIDIndex >= 0 Then udtUIDs(intUIDIndex).strDescription = Trim(txtUnitDesc.Text)

        ' Display unit
        DisplayUnit()

    End Sub

    Private Sub frmAddComment_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' Set focus to the comment textbox
        txtComment.Focus()

    End Sub

    ''' <summary>
    ''' The dialog result, not Hide, ends ShowDialog (under Mono a modal form that is only hidden
    ''' leaves the other windows disabled); the form is hidden, not disposed, so the text boxes stay
    ''' readable in Display.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        ' User accepted the changes
        intUserResponse = 1

        ' Hide Form
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' Default to cancel
        intUserResponse = 2

        ' Hide Form
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub
End Class
