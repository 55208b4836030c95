' A stand-in scanner (a device these machines lack) for IDTracker III's tracking code.
'
' Scanner.exe MODEL PTYPATH DATAFILE [LOGFILE]
'
' It opens PTYPATH, its end of a socat pty pair whose other end is linked as COMn in the
' program's working folder, and plays the scanner MODEL there: Uniden IV (BCT15 ... BCD996XT,
' UnidenIV.vb), Uniden III (BCT8, BC250D ... BC898T, UnidenIII.vb) or GRE (PSR500, Gre.vb). The
' systems, sites, talkgroups and frequencies come from DATAFILE (format below), and calls are
' walked through over time from them. Every command received is logged, one line each, on the
' console or in LOGFILE.
'
' Data file (Uniden classes), one entry a line, fields split by "|", "#" starts a comment:
'   TIMING|active seconds|idle seconds
'   GPS|latitude ddmm.mmmm|N or S|longitude dddmm.mmmm|E or W
'   SYSTEM|type|name|quick key (or .)      type: CNV, MOT1, MOT2, EDACS, SCAT, LTR, P25,
'                                          CSP (custom search), SEARCH, SERVICE
'   SITE|name|quick key (or .)|control channel MHz
'   GROUP|name|quick key (or .)
'   TG|id|description|voice channel MHz|unit id|ENC
'   CHANNEL|MHz|description|tone code|NAC (hex)
' SITE, GROUP, TG and CHANNEL belong to the SYSTEM above them, TG and CHANNEL to the GROUP above
' them. Trailing fields may be left out.

Imports System.Threading

Module Program

    Private objLogLock As New Object

    Function Main(ByVal args() As String) As Integer
        Dim strModel As String
        Dim objPort As Stream

        If args.Length < 3 Then
            Console.Error.WriteLine("Usage: Scanner.exe MODEL PTYPATH DATAFILE [LOGFILE]")
            Return 2
        End If
        strModel = UCase(args(0))
        If args.Length > 3 Then
            Dim objLog As New StreamWriter(args(3), True)
            objLog.AutoFlush = True
            Console.SetOut(objLog)
        End If

        objPort = New PortStream(args(1))
        LogLine("Stand-in scanner " & strModel & " on " & args(1) & " with " & args(2))

        Select Case strModel
            Case "BCT15", "BCT15X", "BR330T", "BC346XT", "BCD396T", "BCD396XT", "BCD996T", "BCD996XT"
                UnidenIV.Run(objPort, args(2), strModel)
            Case "BCT8", "BC250D", "BC296D", "BC780XLT", "BC785D", "BC796D", "BC898T"
                UnidenIII.Run(objPort, args(2), strModel)
            Case "PSR500", "PSR600", "PRO106", "PRO197"
                GreScanner.Run(objPort, args(2), strModel)
            Case Else
                Console.Error.WriteLine("Unknown model: " & strModel)
                Return 2
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Writes one log line with the time in front.
    ''' </summary>
    Public Sub LogLine(ByVal strText As String)
        SyncLock objLogLock
            Console.WriteLine(Format(Now, "HH:mm:ss.fff") & " " & strText)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Shows control and glyph characters as \xNN so a log line stays on one line.
    ''' </summary>
    Public Function Escape(ByVal strText As String) As String
        Dim objOut As New StringBuilder
        For Each c As Char In strText
            If AscW(c) < 32 Or AscW(c) > 126 Then
                objOut.Append("\x" & Hex(AscW(c)).PadLeft(2, "0"c))
            Else
                objOut.Append(c)
            End If
        Next
        Return objOut.ToString
    End Function

End Module

''' <summary>
''' The pty as one read/write stream. Reads and writes go through separate handles, so a thread
''' can wait in Read while another writes.
''' </summary>
Public Class PortStream
    Inherits Stream

    Private objIn As FileStream
    Private objOut As FileStream

    Public Sub New(ByVal strPath As String)
        objIn = New FileStream(strPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        objOut = New FileStream(strPath, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
    End Sub

    Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
        Return objIn.Read(buffer, offset, count)
    End Function

    Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
        objOut.Write(buffer, offset, count)
        objOut.Flush()
    End Sub

    Public Overrides Sub Flush()
        objOut.Flush()
    End Sub

    Public Overrides ReadOnly Property CanRead As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property CanWrite As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property CanSeek As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property Length As Long
        Get
            Throw New NotSupportedException
        End Get
    End Property

    Public Overrides Property Position As Long
        Get
            Throw New NotSupportedException
        End Get
        Set(ByVal value As Long)
            Throw New NotSupportedException
        End Set
    End Property

    Public Overrides Function Seek(ByVal offset As Long, ByVal origin As SeekOrigin) As Long
        Throw New NotSupportedException
    End Function

    Public Overrides Sub SetLength(ByVal value As Long)
        Throw New NotSupportedException
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            objIn.Dispose()
            objOut.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class

''' <summary>
''' Carriage-return command lines from the port, and replies back to it. Characters map 1:1 to
''' bytes (ISO-8859-1), so the scanner's glyph codes 128-255 go out as single bytes.
''' </summary>
Public Class UnidenLink

    Private objPort As Stream
    Private objLines As New Queue(Of String)
    Private objLock As New Object
    Private blnClosed As Boolean
    Private objText As Encoding = Encoding.GetEncoding("iso-8859-1")

    Public Sub New(ByVal port As Stream)
        objPort = port
        Dim objThread As New Thread(AddressOf ReadLoop)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Public ReadOnly Property Closed As Boolean
        Get
            SyncLock objLock
                Return blnClosed And objLines.Count = 0
            End SyncLock
        End Get
    End Property

    Private Sub ReadLoop()
        Dim bytBuffer(255) As Byte
        Dim intCount As Integer
        Dim objLine As New StringBuilder
        Try
            Do
                intCount = objPort.Read(bytBuffer, 0, bytBuffer.Length)
                If intCount <= 0 Then Exit Do
                For intIndex As Integer = 0 To intCount - 1
                    If bytBuffer(intIndex) = 13 Then
                        SyncLock objLock
                            objLines.Enqueue(objLine.ToString)
                            Monitor.PulseAll(objLock)
                        End SyncLock
                        objLine.Length = 0
                    ElseIf bytBuffer(intIndex) <> 10 And bytBuffer(intIndex) <> 0 Then
                        objLine.Append(ChrW(bytBuffer(intIndex)))
                    End If
                Next
            Loop
        Catch ex As Exception
            Program.LogLine("Port read ended: " & ex.Message)
        End Try
        SyncLock objLock
            blnClosed = True
            Monitor.PulseAll(objLock)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The next command line, or Nothing when none came within intTimeout milliseconds.
    ''' </summary>
    Public Function ReadLine(ByVal intTimeout As Integer) As String
        SyncLock objLock
            If objLines.Count = 0 And Not blnClosed Then Monitor.Wait(objLock, intTimeout)
            If objLines.Count > 0 Then Return objLines.Dequeue()
        End SyncLock
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the text as it is; each line in it must already end in a carriage return.
    ''' </summary>
    Public Sub Send(ByVal strText As String)
        Dim bytData() As Byte = objText.GetBytes(strText)
        Try
            objPort.Write(bytData, 0, bytData.Length)
            objPort.Flush()
        Catch ex As Exception
            Program.LogLine("Port write failed: " & ex.Message)
        End Try
    End Sub

End Class

Public Class ScanItem
    Public blnTalkgroup As Boolean
    Public strID As String = ""
    Public strDescription As String = ""
    Public lngFrequency As Long
    Public intTone As Integer
    Public strNAC As String = ""
    Public strUID As String = ""
    Public blnEncrypted As Boolean
    Public objSystem As ScanSystem
    Public objGroup As ScanGroup
    Public blnLockedOut As Boolean
    ''' <summary>Signal strength of this item's calls, 0 to 100.</summary>
    Public intSignal As Integer
End Class

Public Class ScanGroup
    Public strName As String = ""
    Public strKey As String = "."
    Public intLocation As Integer
    Public objItems As New List(Of ScanItem)
End Class

Public Class ScanSite
    Public strName As String = ""
    Public strKey As String = "."
    Public lngControl As Long
    Public intLocation As Integer
End Class

Public Class ScanSystem
    Public strType As String = "CNV"
    Public strName As String = ""
    Public strKey As String = "."
    Public intLocation As Integer
    Public objSites As New List(Of ScanSite)
    Public objGroups As New List(Of ScanGroup)

    Public ReadOnly Property Trunked As Boolean
        Get
            Select Case strType
                Case "MOT1", "MOT2", "EDACS", "SCAT", "LTR", "P25"
                    Return True
            End Select
            Return False
        End Get
    End Property
End Class

''' <summary>
''' The data file: systems with their sites, groups, talkgroups and channels, the call timing and
''' an optional GPS position.
''' </summary>
Public Class ScanData
    Public objSystems As New List(Of ScanSystem)
    Public objItems As New List(Of ScanItem)
    Public intActiveMs As Integer = 4000
    Public intIdleMs As Integer = 2000
    Public strLatitude As String = ""
    Public strNS As String = ""
    Public strLongitude As String = ""
    Public strEW As String = ""

    Public Sub New(ByVal strFile As String)
        Dim objSystem As ScanSystem = Nothing
        Dim objGroup As ScanGroup = Nothing
        Dim intLocation As Integer = 1
        Dim intLine As Integer = 0

        For Each strRaw As String In File.ReadAllLines(strFile)
            intLine += 1
            Dim strText As String = strRaw
            If strText.IndexOf("#"c) >= 0 Then strText = strText.Substring(0, strText.IndexOf("#"c))
            strText = strText.Trim
            If strText.Length = 0 Then Continue For
            Dim strField() As String = strText.Split("|"c)
            For intField As Integer = 0 To strField.Length - 1
                strField(intField) = strField(intField).Trim
            Next
            Select Case UCase(strField(0))
                Case "TIMING"
                    intActiveMs = CInt(Val(Field(strField, 1)) * 1000)
                    intIdleMs = CInt(Val(Field(strField, 2)) * 1000)
                Case "GPS"
                    strLatitude = Field(strField, 1)
                    strNS = Field(strField, 2)
                    strLongitude = Field(strField, 3)
                    strEW = Field(strField, 4)
                Case "SYSTEM"
                    objSystem = New ScanSystem
                    objSystem.strType = UCase(Field(strField, 1))
                    objSystem.strName = Field(strField, 2)
                    objSystem.strKey = KeyField(strField, 3)
                    objSystem.intLocation = intLocation
                    intLocation += 1
                    objSystems.Add(objSystem)
                    objGroup = Nothing
                Case "SITE"
                    Dim objSite As New ScanSite
                    objSite.strName = Field(strField, 1)
                    objSite.strKey = KeyField(strField, 2)
                    objSite.lngControl = MHzToHz(Field(strField, 3))
                    objSite.intLocation = intLocation
                    intLocation += 1
                    NeedSystem(objSystem, intLine).objSites.Add(objSite)
                Case "GROUP"
                    objGroup = New ScanGroup
                    objGroup.strName = Field(strField, 1)
                    objGroup.strKey = KeyField(strField, 2)
                    objGroup.intLocation = intLocation
                    intLocation += 1
                    NeedSystem(objSystem, intLine).objGroups.Add(objGroup)
                Case "TG", "CHANNEL"
                    Dim objItem As New ScanItem
                    NeedSystem(objSystem, intLine)
                    If objGroup Is Nothing Then
                        objGroup = New ScanGroup
                        objGroup.strName = objSystem.strName
                        objGroup.intLocation = intLocation
                        intLocation += 1
                        objSystem.objGroups.Add(objGroup)
                    End If
                    objItem.objSystem = objSystem
                    objItem.objGroup = objGroup
                    If UCase(strField(0)) = "TG" Then
                        objItem.blnTalkgroup = True
                        objItem.strID = Field(strField, 1)
                        objItem.strDescription = Field(strField, 2)
                        objItem.lngFrequency = MHzToHz(Field(strField, 3))
                        objItem.strUID = Field(strField, 4)
                        objItem.blnEncrypted = (UCase(Field(strField, 5)) = "ENC")
                    Else
                        objItem.lngFrequency = MHzToHz(Field(strField, 1))
                        objItem.strID = FormatMHz(objItem.lngFrequency)
                        objItem.strDescription = Field(strField, 2)
                        objItem.intTone = CInt(Val(Field(strField, 3)))
                        objItem.strNAC = Field(strField, 4)
                    End If
                    ' A spread of strengths between 50 and 99, fixed per item.
                    objItem.intSignal = 50 + ((objItems.Count * 37 + 11) Mod 50)
                    objGroup.objItems.Add(objItem)
                    objItems.Add(objItem)
                Case Else
                    Throw New InvalidDataException(strFile & " line " & intLine & ": unknown entry " & strField(0))
            End Select
        Next
    End Sub

    Private Shared Function NeedSystem(ByVal objSystem As ScanSystem, ByVal intLine As Integer) As ScanSystem
        If objSystem Is Nothing Then Throw New InvalidDataException("line " & intLine & ": no SYSTEM above this entry")
        Return objSystem
    End Function

    Private Shared Function Field(ByVal strField() As String, ByVal intIndex As Integer) As String
        If intIndex < strField.Length Then Return strField(intIndex)
        Return ""
    End Function

    Private Shared Function KeyField(ByVal strField() As String, ByVal intIndex As Integer) As String
        Dim strKey As String = Field(strField, intIndex)
        If strKey = "" Then strKey = "."
        Return strKey
    End Function

    Public Shared Function MHzToHz(ByVal strMHz As String) As Long
        Return CLng(Math.Round(Val(strMHz) * 1000000.0))
    End Function

    ''' <summary>
    ''' MHz with four decimals, e.g. 154430000 gives "154.4300".
    ''' </summary>
    Public Shared Function FormatMHz(ByVal lngHz As Long) As String
        Return (lngHz / 1000000.0).ToString("0.0000", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Eight digits in 100 Hz steps, e.g. 154430000 gives "01544300".
    ''' </summary>
    Public Shared Function FormatSteps(ByVal lngHz As Long) As String
        Return (lngHz \ 100).ToString("00000000")
    End Function
End Class

''' <summary>
''' Walks through calls over time: an item becomes active, holds ActiveMs, goes idle for IdleMs,
''' then the next item that Eligible accepts comes. While Holding, the same item comes again.
''' </summary>
Public Class CallWalk

    Public objItems As List(Of ScanItem)
    Public intActiveMs As Integer
    Public intIdleMs As Integer
    Public Eligible As Func(Of ScanItem, Boolean)
    ''' <summary>The item being heard, or the last one heard.</summary>
    Public objCurrent As ScanItem
    Public blnActive As Boolean
    Public blnHolding As Boolean
    ''' <summary>No calls while paused (program mode).</summary>
    Public blnPaused As Boolean
    Public intCalls As Integer
    Public Event CallStarted(ByVal objItem As ScanItem)
    Public Event CallEnded(ByVal objItem As ScanItem)

    Private dtmPhase As DateTime = DateTime.Now
    Private intPosition As Integer = -1
    Private blnMoveOn As Boolean

    Public Sub New(ByVal objData As ScanData, ByVal objAccept As Func(Of ScanItem, Boolean))
        objItems = objData.objItems
        intActiveMs = objData.intActiveMs
        intIdleMs = objData.intIdleMs
        Eligible = objAccept
    End Sub

    Public Sub Update()
        Dim dblElapsed As Double = (DateTime.Now - dtmPhase).TotalMilliseconds
        If blnPaused Then
            If blnActive Then EndCall()
            Exit Sub
        End If
        If blnActive Then
            If dblElapsed >= intActiveMs Or objCurrent.blnLockedOut Or (Not blnHolding And Not Eligible(objCurrent)) Then EndCall()
        ElseIf dblElapsed >= intIdleMs Then
            Dim objNext As ScanItem
            If blnHolding And Not blnMoveOn And objCurrent IsNot Nothing AndAlso Not objCurrent.blnLockedOut Then
                objNext = objCurrent
            Else
                objNext = NextItem(True)
            End If
            blnMoveOn = False
            If objNext IsNot Nothing Then
                objCurrent = objNext
                blnActive = True
                dtmPhase = DateTime.Now
                intCalls += 1
                RaiseEvent CallStarted(objCurrent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The next item to be heard after the current one; Nothing when none is eligible.
    ''' </summary>
    Public Function NextItem(ByVal blnAdvance As Boolean) As ScanItem
        Dim intTry As Integer
        For intTry = 1 To objItems.Count
            Dim intIndex As Integer = (intPosition + intTry) Mod objItems.Count
            If Not objItems(intIndex).blnLockedOut AndAlso Eligible(objItems(intIndex)) Then
                If blnAdvance Then intPosition = intIndex
                Return objItems(intIndex)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Ends the call now and moves on to the next item after a short gap, also while holding
    ''' (the hold then moves with it).
    ''' </summary>
    Public Sub MoveOn()
        If blnActive Then EndCall()
        blnMoveOn = True
        dtmPhase = DateTime.Now.AddMilliseconds(500 - intIdleMs)
    End Sub

    Private Sub EndCall()
        blnActive = False
        dtmPhase = DateTime.Now
        RaiseEvent CallEnded(objCurrent)
    End Sub

End Class
