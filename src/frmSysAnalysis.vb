Public Class frmSysAnalysis
    Private blnStopping As Boolean = False
    Private blnProcessing As Boolean = False

    Private Sub mnuStart_Click(sender As Object, e As EventArgs) Handles mnuStart.Click
        Dim intPos As Integer
        Dim intBytes As Integer
        Dim strInput As String
        Dim strBuffer As String
        Dim strMsg As String

        strInput = ""
        strBuffer = ""
        strMsg = ""
        ' A second click only requests a stop; the running call does the cleanup.
        If blnProcessing = True Then
            blnStopping = True
            Exit Sub
        End If
        strCmdCodes = ""
        blnProcessing = True
        mnuStart.Text = "Stop"

        'Connect to the scanner
        If ConnectScanner(False) = True Then

            'Set this radio to Talkback mode for command debugging
            If (intRadioType = BCD396XT Or intRadioType = BCD996XT) Then
                ' Talkback is used only for radio types 13 and 15; other types skip the read loop.
                If SetCCOutput(2) = True Then

                    'Loop until told to stop
                    Do
                        intBytes = CommRead(intPortID, strBuffer, 64)
                        If intBytes > 0 Then
                            If blnDebug = True Then Call frmDebug.ToggleRX()
                            strInput = strInput & strBuffer
                            ' Reads arrive in chunks of up to 64 characters, so text builds up
                            ' until a carriage return. Every complete line is written per pass; "AB"
                            ' & vbCr & "CD" writes "AB" and keeps "CD".
                            intPos = InStr(strInput, vbCr)
                            Do While intPos > 0
                                strMsg = Strings.Left(strInput, intPos - 1)
                                strInput = Mid(strInput, intPos + 1)
                                Call frmDebug.MsgWrite(strMsg, "")
                                intPos = InStr(strInput, vbCr)
                            Loop
                        End If
                        Call Sleep(intSleep)
                        Call DoEvents()
                    Loop Until (blnStopping = True)
                End If
            End If
        End If

        'Reset talkback
        Try
            ' Runs even when connecting failed; errors are ignored so the flags below are always
            ' reset.
            Call SetCCOutput(0)

            'Disconnect from the scanner
            Call DisconnectScanner()
        Catch ex As Exception
        End Try

        blnStopping = False
        blnProcessing = False
        mnuStart.Text = "Start"
    End Sub

    Private Sub frmSysAnalysis_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormRestorePosition(Me, True)
    End Sub

    Private Sub frmSysAnalysis_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FormSavePosition(Me)
    End Sub
End Class
