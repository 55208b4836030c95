Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Ports

Module modComm

'=========================================================================
' Serial port functions over System.IO.Ports.SerialPort.
' One byte is one character (code page 1252) both ways. Reads are polled:
' CommRead never blocks and the callers time out themselves.
'=========================================================================

    Public intSerialPorts() As Integer = New Integer() {}   'Port numbers found by CommBuildPortList

    Private objPorts As New Dictionary(Of Integer, SerialPort)
    Private strLastError As String = ""
    Private ReadOnly encComm As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)

    ' Opens strPort ("COMn") with a mode string such as "baud=9600 parity=N data=8 stop=1".
    ' Returns 0 on success, else nonzero with the error text kept for CommGetError.
    Public Function CommOpen(ByRef intPortID As Integer, ByVal strPort As String, ByVal strSettings As String, _
                             Optional ByVal blnNoFlow As Boolean = False) As Integer
        Dim objPort As New SerialPort(strPort)
        Dim strParts() As String
        Try
            For Each strSetting As String In Split(LCase(strSettings), " ")
                strParts = Split(strSetting, "=")
                If UBound(strParts) <> 1 Then Continue For
                Select Case strParts(0)
                    Case "baud" : objPort.BaudRate = CInt(strParts(1))
                    Case "data" : objPort.DataBits = CInt(strParts(1))
                    Case "parity" : objPort.Parity = Choose(InStr("noems", Left(strParts(1), 1)), Parity.None, Parity.Odd, Parity.Even, Parity.Mark, Parity.Space)
                    Case "stop" : objPort.StopBits = IIf(strParts(1) = "2", StopBits.Two, StopBits.One)
                End Select
            Next
            objPort.Handshake = IIf(blnNoFlow, Handshake.None, Handshake.RequestToSend)
            objPort.Encoding = encComm
            objPort.ReadTimeout = 1
            objPort.WriteTimeout = 2000
            objPort.Open()
            CommClose(intPortID)
            intPortID = CInt(Val(Mid(strPort, 4)))
            objPorts(intPortID) = objPort
            Return 0
        Catch ex As Exception
            strLastError = "Error opening " & strPort & ": " & ex.Message
            objPort.Dispose()
            Return -1
        End Try
    End Function

    Public Sub CommClose(ByVal intPortID As Integer)
        If objPorts.ContainsKey(intPortID) Then
            Try
                objPorts(intPortID).Close()
            Catch ex As Exception
                strLastError = ex.Message
            End Try
            objPorts.Remove(intPortID)
        End If
    End Sub

    ' Returns the count of characters written, -1 on error.
    Public Function CommWrite(ByVal intPortID As Integer, ByVal strData As String) As Integer
        Dim bytData() As Byte = encComm.GetBytes(strData)
        Try
            objPorts(intPortID).Write(bytData, 0, bytData.Length)
            Return bytData.Length
        Catch ex As Exception
            strLastError = "Write error: " & ex.Message
            Return -1
        End Try
    End Function

    ' Returns the count read into strData (up to intMax), 0 when nothing waits, -1 on error.
    Public Function CommRead(ByVal intPortID As Integer, ByRef strData As String, ByVal intMax As Integer) As Integer
        Dim bytData(intMax - 1) As Byte
        Dim intCount As Integer
        strData = ""
        Try
            With objPorts(intPortID)
                If .BytesToRead = 0 Then Return 0
                intCount = .Read(bytData, 0, Math.Min(intMax, .BytesToRead))
            End With
            strData = encComm.GetString(bytData, 0, intCount)
            Return intCount
        Catch ex As TimeoutException
            Return 0
        Catch ex As Exception
            strLastError = "Read error: " & ex.Message
            Return -1
        End Try
    End Function

    ' Reads a binary burst: waits up to intTimeout ms for the first byte and stops after
    ' intTimeout ms of silence. Returns the count read, 0 for no answer, -1 on error.
    Public Function CommReadHSB(ByVal intPortID As Integer, ByRef bytData() As Byte, ByVal intMax As Integer, _
                                ByVal intTimeout As Integer) As Integer
        Dim intCount As Integer
        Dim dtmLast As Date = Now
        Try
            With objPorts(intPortID)
                Do While intCount < intMax And Now.Subtract(dtmLast).TotalMilliseconds < intTimeout
                    If .BytesToRead > 0 Then
                        intCount += .Read(bytData, intCount, Math.Min(intMax - intCount, .BytesToRead))
                        dtmLast = Now
                    Else
                        Sleep(10)
                    End If
                Loop
            End With
            Return intCount
        Catch ex As Exception
            strLastError = "Read error: " & ex.Message
            Return -1
        End Try
    End Function

    Public Sub CommFlush(ByVal intPortID As Integer)
        Try
            objPorts(intPortID).DiscardInBuffer()
        Catch ex As Exception
            strLastError = ex.Message
        End Try
    End Sub

    ' Gives the last error's text; returns its length.
    Public Function CommGetError(ByRef strError As String) As Integer
        strError = strLastError
        Return Len(strError)
    End Function

    ' Raises or lowers a modem line: 3 = RTS, 2 = DTR. Returns 0, or -1 when it failed.
    Public Function CommSetLine(ByVal intPortID As Integer, ByVal intLine As Integer, ByVal blnState As Boolean) As Integer
        Try
            With objPorts(intPortID)
                If intLine = 3 Then
                    If .Handshake = Handshake.None Then .RtsEnable = blnState
                ElseIf intLine = 2 Then
                    .DtrEnable = blnState
                End If
            End With
            Return 0
        Catch ex As Exception
            strLastError = ex.Message
            Return -1
        End Try
    End Function

    ' True where the port exists (under Mono a port named COMn is the file COMn in the working folder).
    Public Function CommPortCheck(ByVal strPort As String) As Boolean
        Return Array.IndexOf(SerialPort.GetPortNames(), strPort) >= 0 OrElse File.Exists(strPort)
    End Function

    Public Sub CommBuildPortList()
        Dim intPorts As New List(Of Integer)
        For intPort As Integer = 1 To 255
            If CommPortCheck("COM" & intPort) Then intPorts.Add(intPort)
        Next
        intSerialPorts = intPorts.ToArray
    End Sub

    Public Function GetPortSettings(ByVal intPortID As Integer) As String
        With objPorts(intPortID)
            Return .PortName & ": " & .BaudRate & "," & Left(.Parity.ToString, 1) & "," & .DataBits & "," & _
                   IIf(.StopBits = StopBits.Two, 2, 1) & " Handshake=" & .Handshake.ToString
        End With
    End Function

End Module
