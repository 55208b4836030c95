' Handles the settings dialog's clicks and selection changes: enabling the options that fit the
' chosen radio, clearing or deleting a system, picking a data path and alert sounds, and restoring
' preview colors. The radio selection handler first sets a baseline with image reload, the
' chkDisableCC box and the record-level group disabled and flow control enabled. It then
' re-enables what applies to the selected radio class, and hands the record-level sub-controls to
' the check-state handler so both paths follow one rule. The clear and delete handlers read a
' udtSystems index from the selected grid row's Tag, ask for confirmation, change the shared
' system data and call LoadSystemList to refresh the grid. The browse handlers leave their fields
' unchanged when the picker returns an empty result.
Option Strict On
Option Explicit On

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses, such as those for
    ''' chkRecordLevel and cmdDefaultColors below, can bind to their events.
    ''' </summary>
    Public WithEvents chkDisableCC As System.Windows.Forms.CheckBox
    Public WithEvents fraLogging As System.Windows.Forms.GroupBox
    Public WithEvents txtRecordLevel As System.Windows.Forms.TextBox
    Public WithEvents chkSingleAudio As System.Windows.Forms.CheckBox
    Public WithEvents chkAudioRollover As System.Windows.Forms.CheckBox
    Public WithEvents cmdUseCurrent As System.Windows.Forms.Button
    ''' <summary>
    ''' Its CheckStateChanged handler runs both on user clicks and when the radio selection handler
    ''' calls it directly.
    ''' </summary>
    Public WithEvents chkRecordLevel As System.Windows.Forms.CheckBox
    Public WithEvents txtMaxRecordTime As System.Windows.Forms.TextBox
    Public WithEvents cboPlayback As System.Windows.Forms.ComboBox
    Public WithEvents cboRecord As System.Windows.Forms.ComboBox
    Public WithEvents txtPlaybackTimer As System.Windows.Forms.TextBox
    Public WithEvents cboSampleRate As System.Windows.Forms.ComboBox
    Public WithEvents chkRecordOn As System.Windows.Forms.CheckBox
    Public WithEvents chkLogOn As System.Windows.Forms.CheckBox
    Public WithEvents lblRecordLevel As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents fraDisplay As System.Windows.Forms.GroupBox
    Public WithEvents cboIndicatorRows As System.Windows.Forms.ComboBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents chkMinimizeControls As System.Windows.Forms.CheckBox
    Public WithEvents cmdBackground As System.Windows.Forms.Button
    Public WithEvents cmdForeground As System.Windows.Forms.Button
    Public WithEvents cboListTime As System.Windows.Forms.ComboBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents txtIDHoldTime As System.Windows.Forms.TextBox
    Public WithEvents cboTitleBar As System.Windows.Forms.ComboBox
    Public WithEvents cmdDefaultColors As System.Windows.Forms.Button
    Public WithEvents cmdUnidentified As System.Windows.Forms.Button
    Public WithEvents chkAlwaysOnTop As System.Windows.Forms.CheckBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkTitleBarHold As System.Windows.Forms.CheckBox

#Region " Variables "
#End Region

#Region " Properties "
    ''' <summary>
    ''' Stores and returns the value with no range check, so callers must pass a valid tab index.
    ''' </summary>
    Public Property DisplayTab() As Integer
        Get
            Return _DisplayTab
        End Get
        Set(value As Integer)
            _DisplayTab = value
        End Set
    End Property
#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' The radio class taken from the selected item's Data decides which setting groups the user
    ''' may change.
    ''' </summary>
    Private Sub cboRadio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRadio.SelectedIndexChanged

        Dim intClass As Integer
        Dim intType As Integer

        chkReloadImage.Enabled = False

        'flow control
        chkFlowControl.Enabled = True

        chkDisableCC.Enabled = False

        'record level
        chkRecordLevel.Enabled = False
        lblRecordLevel.Enabled = False
        txtRecordLevel.Enabled = False
        cmdUseCurrent.Enabled = False

        ' With no selection the baseline stays in place, and the bank-mapping and system-control
        ' frames keep whatever state they had before.
        If cboRadio.SelectedIndex < 0 Then Exit Sub

        ' Each item must be a ListItem, or CType throws here.
        intType = CType(cboRadio.SelectedItem, ListItem).Data
        intClass = GetRadioClass(intType)

        ' Only these three classes are handled. For any other class the frames keep their previous
        ' enabled state and the record-level group stays disabled.
        If intClass = UNIDEN_III Then
            fraBankMapping.Enabled = True
            fraSystemControl.Enabled = False
        ElseIf intClass = GRE Then 'AOR/BCD

            ' For this class flow control is forced on and then locked, so the user cannot turn it
            ' off.
            SetCheckedState(chkFlowControl, True)
            chkFlowControl.Enabled = False

            chkReloadImage.Enabled = True

            ' Selects the last entry in the baud list. If the list is empty this sets the index to
            ' -1, which clears the selection.
            cboBaud.SelectedIndex = cboBaud.Items.Count - 1

            ' Image reload defaults to checked only when strImageFile does not exist yet, so an
            ' existing image is not rebuilt unless the user asks.
            If modUtility.FileExists(strImageFile) Then
                SetCheckedState(chkReloadImage, False)
            Else
                SetCheckedState(chkReloadImage, True)
            End If
            fraBankMapping.Enabled = False ' Aug 7, 2015 - Users request to hide banks which are not applicable for certain types of scanner !!
            fraSystemControl.Enabled = True
        ElseIf intClass = UNIDEN_IV Then 'icom standard
            chkRecordLevel.Enabled = True
            ' The record level handler is called directly to bring the label, text box and
            ' button in line with the box's current state after the baseline disabled them.
            chkRecordLevel_CheckStateChanged(sender, e)
            fraBankMapping.Enabled = False ' Aug 7, 2015 - Users request to hide banks which are not applicable for certain types of scanner !!
            fraSystemControl.Enabled = True

            ' Within this class, only these two radio types may disable the channel-control
            ' option.
            If intType = BCD396XT Or intType = BCD996XT Then 'pro 96/97
                chkDisableCC.Enabled = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Keeps the label, text box and Use Current button enabled exactly when the box is checked.
    ''' </summary>
    Private Sub chkRecordLevel_CheckStateChanged(sender As Object, e As EventArgs) Handles chkRecordLevel.CheckStateChanged
        'show record level options if necessary
        If GetCheckedState(chkRecordLevel) Then
            lblRecordLevel.Enabled = True
            txtRecordLevel.Enabled = True
            cmdUseCurrent.Enabled = True
        Else
            lblRecordLevel.Enabled = False
            txtRecordLevel.Enabled = False
            cmdUseCurrent.Enabled = False
        End If
    End Sub
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        Dim I As Integer
        Dim intResult As Short

        ' Only the first selected row is used, even if several rows are selected.
        If grdSystems.SelectedRows.Count = 0 Then
            MsgBox("Please select a system.", , strAppTitle)
            Exit Sub
        End If
        ' The row Tag holds the index into udtSystems, not the row's position in the grid.
        I = CInt(grdSystems.SelectedRows(0).Tag)

        intResult = CShort(MsgBox("This will clear all system Frequencies / IDs for " & udtSystems(I).strSystemName & vbNewLine & vbNewLine & "Do you wish to continue?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strAppTitle))
        If (intResult <> vbYes) Then Exit Sub

        With udtSystems(I)
            .intChannels = 0
            ' Setting the count to zero and erasing the array keep the two in step. The system
            ' itself, with its name, stays in the list.
            Erase .udtChannels
            ' The system is flagged as modified so the change counts as unsaved.
            .blnModified = True
        End With

        'update list box
        LoadSystemList()
    End Sub
    Private Sub cmdBankMap_Click(sender As Object, e As EventArgs)
        LoadSystemList()
    End Sub
    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim strPath As String

        ' An empty result means the user cancelled, so the current path text is kept.
        strPath = modUtility.BrowseForPath("Set Data Path", "")
        If (String.IsNullOrEmpty(strPath)) Then Exit Sub

        ' Only the combo box text changes here. The path is normalized before it is shown.
        cboDataPath.Text = modUtility.NormalizePath(strPath)

    End Sub
    Private Sub cmdBrowseSound1_Click(sender As Object, e As EventArgs) Handles cmdBrowseSound1.Click
        Dim strTitle As String
        Dim strFilter As String
        Dim strStartPath As String
        Dim strFile As String


        strTitle = "Select New ID Alert WAV File"
        strFilter = "WAV Files (*.wav)|*.wav"
        ' The picker opens in the application's own folder.
        strStartPath = My.Application.Info.DirectoryPath

        strFile = modUtility.GetFileDialog(strTitle, strFilter, strStartPath)
        If (String.IsNullOrEmpty(strFile)) Then Exit Sub

        txtSound1.Text = strFile

    End Sub
    Private Sub cmdBrowseSound2_Click(sender As Object, e As EventArgs) Handles cmdBrowseSound2.Click
        Dim strTitle As String
        Dim strFilter As String
        Dim strStartPath As String
        Dim strFile As String

        strTitle = "Select Priority Alert WAV File"
        strFilter = "WAV Files (*.wav)|*.wav"
        strStartPath = My.Application.Info.DirectoryPath

        strFile = modUtility.GetFileDialog(strTitle, strFilter, strStartPath)
        If (String.IsNullOrEmpty(strFile)) Then Exit Sub

        ' Only the text box is updated. The sound file is not checked or played here.
        txtSound2.Text = strFile

    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Setting DialogResult hides the dialog rather than disposing it, so the form instance and its
        ' control values stay alive for the next show.
        Me.DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Resets the identified and unidentified preview boxes to lime-on-black and yellow-on-black.
    ''' </summary>
    Private Sub cmdDefaultColors_Click(sender As Object, e As EventArgs) Handles cmdDefaultColors.Click
        With txtColorSample
            .ForeColor = Color.Lime
            .BackColor = Color.Black
        End With

        With txtUnidentified
            .ForeColor = Color.Yellow
            .BackColor = Color.Black
        End With

    End Sub

    Private Sub cmdDeleteSystem_Click(sender As Object, e As EventArgs) Handles cmdDeleteSystem.Click

        Dim intSystem As Integer
        Dim intResult As Short


        If grdSystems.SelectedRows.Count = 0 Then
            MsgBox("Please select a system.", , strAppTitle)
            Exit Sub
        End If
        ' Same selection rule as the clear handler: the Tag of the first selected row gives the
        ' udtSystems index.
        intSystem = CInt(grdSystems.SelectedRows(0).Tag)

        intResult = CShort(MsgBox("This will delete the selected system and associated files!" & vbNewLine & "System: " & udtSystems(intSystem).strSystemName & vbNewLine & vbNewLine & "Do you wish to continue?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, strAppTitle))
        If (intResult <> vbYes) Then Exit Sub

        ' After the deletion the grid is reloaded so its rows and Tags match the new system data.
        DeleteSystem(intSystem)

        LoadSystemList()


    End Sub
#End Region

End Class
