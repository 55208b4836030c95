' Keeps the in-memory list of scanner systems and moves each one to and from text files in
' strUserDataPath. Each file is named after FixSystemName of the system name: .sys holds settings
' and channels, .sit site frequencies, .uid (or .rid when reading) unit IDs, and .lo lockouts.
' LoadSystems walks the .sys files, gives each new name a cleared SYSTEM_STRUCT, fills it through
' LoadSystemFile and then sorts the array by name, while SaveSystems writes back only systems
' flagged blnModified through SaveSystemFile. The shared state is intSystems with udtSystems, and
' the nested lists inside a system are kept as a count plus an array sized to it, or Nothing at
' zero. Each file routine records its current step in strStep, so frmError.Display can report
' where a failure happened.
Imports System.IO

Module modSystems
    ''' <summary>
    ''' Module name handed to frmError.Display with each error report, so the report shows where it
    ''' came from.
    ''' </summary>
    Private Const strModule As String = "modSystems"

    ''' <summary>
    ''' Number of systems in use; the loops here run on this count rather than on the array length,
    ''' and LoadSystems and DeleteSystem keep udtSystems sized to it.
    ''' </summary>
    Public intSystems As Integer
    ''' <summary>
    ''' Becomes Nothing when DeleteSystem removes the last system, so callers must check intSystems
    ''' before indexing.
    ''' </summary>
    Public udtSystems() As SYSTEM_STRUCT

    ''' <summary>
    ''' A named site of a system; udtFrequencies holds intFrequencies entries, filled from the .sit
    ''' file and sorted by SortFrequencies as each one is added, and intQuickKey is set to -1 when
    ''' the site is first read.
    ''' </summary>
    Public Structure SITE
        Dim strName As String
        Dim intQuickKey As Integer
        Dim intFrequencies As Integer
        Dim udtFrequencies() As FREQUENCY
    End Structure

    ''' <summary>
    ''' Key and name pair; within this module the list is only cleared and copied element by element
    ''' by CopySystem.
    ''' </summary>
    Public Structure GROUP
        Dim intKey As Integer
        Dim strName As String
    End Structure

    ''' <summary>
    ''' One channel row of a system; intID is the frequency for system types up to SYS_CUSTOM and a
    ''' converted ID for higher types, and together with intSquelchCode it identifies the channel,
    ''' since LoadSystemFile drops a second row with the same pair.
    ''' </summary>
    Public Structure CHANNEL
        Dim intID As UInteger
        Dim intTrueID As UInteger
        Dim intSquelchCode As Integer
        Dim intFlags As Integer
        ''' <summary>
        ''' Set to the same value as intID for types up to SYS_CUSTOM when loaded, and to 0 for
        ''' higher types.
        ''' </summary>
        Dim intFrequency As UInteger
        ''' <summary>
        ''' Bit mask of site indices: bit j set means udtSites(j) of the owning system, so 5 (binary
        ''' 101) names sites 0 and 2.
        ''' </summary>
        Dim intSites As Integer
        Dim intHits As Integer
        Dim intColor As Integer
        Dim dtmTime As DateTime
        Dim strDescription As String
        Dim strComments As String
        Dim intSignalTotal As Integer
        Dim intSignalCount As Integer
        Dim strLocation As String
        Dim dtmAudioDate As DateTime
        Dim strUIDs As String
        Dim intBegTime As Integer
        Dim intEndTime As Integer
        Dim intObjectID As Integer
        Dim intScanList As Integer
    End Structure
    ''' <summary>
    ''' Everything kept for one system; each list is a count field followed by its array, and the
    ''' load, copy and save code loops on the count, not on the array length.
    ''' </summary>
    Public Structure SYSTEM_STRUCT
        ''' <summary>
        ''' Set True at the start of LoadSystemFile, even when the .sys file turns out to be
        ''' missing.
        ''' </summary>
        Dim blnLoaded As Boolean
        Dim blnInScanner As Boolean
        ''' <summary>
        ''' Tells SaveSystems which systems to write; LoadSystemFile also sets it when the file used
        ''' the old keyword form, had duplicate channel rows, or SortUIDs returned True.
        ''' </summary>
        Dim blnModified As Boolean
        Dim blnSelected As Boolean
        Dim strSystemName As String
        Dim strSystemFile As String
        ''' <summary>
        ''' -1 until known, which makes LoadSystemFile read it from the file; values up to
        ''' SYS_CUSTOM mean channel IDs are frequencies.
        ''' </summary>
        Dim intSystemType As Integer
        Dim intAlerts As Integer
        Dim blnAutoLockout As Boolean
        Dim intTimeout As Integer
        Dim blnTimeLockout As Boolean
        Dim blnScannerLockout As Boolean
        Dim blnSkipIdentified As Boolean
        Dim blnSkipEncrypted As Boolean
        Dim blnTrackSquelch As Boolean
        Dim blnSeparateAudio As Boolean
        Dim blnStatusBit As Boolean
        Dim blnIDLimits As Boolean
        ''' <summary>
        ''' Derived on load and not saved: 0 when any enabled include limit exists, otherwise 1.
        ''' </summary>
        Dim intLimitMode As Integer
        Dim intIDLimits As Integer
        Dim udtIDLimits() As LIMIT
        Dim intLogMode As Integer
        Dim strLogFile As String
        Dim intMinLogTime As Integer
        Dim intRecordMode As Integer
        Dim blnSingleAudio As Boolean
        Dim dtmAudioDate As DateTime
        Dim intSites As Integer
        ''' <summary>
        ''' Order matters, because bit j of each channel's intSites refers to udtSites(j).
        ''' </summary>
        Dim udtSites() As SITE
        Dim intChannels As Integer
        Dim udtChannels() As CHANNEL
        Dim intLockouts As Integer
        Dim udtLockouts() As LOCKOUT_ID
        Dim intUIDs As Integer
        Dim udtUIDs() As UNIT_ID
        Dim intGroups As Integer
        Dim udtGroups() As GROUP
        Dim intSpectrumColor As Integer
        Dim blnConventional As Boolean
        Dim intScanList As Integer
        Dim intObjectID As Integer
        Dim intWildcards As Integer
        Dim udtWildcards() As WILDCARD_OBJ
    End Structure

    ''' <summary>
    ''' Copies every field of udtSrc into udtDst and gives udtDst new arrays sized to the source
    ''' counts. Elements are copied by assignment except unit IDs, which go through CopyUnitID;
    ''' since SITE contains an array, each copied site still refers to the same udtFrequencies array
    ''' as its source. DeleteSystem uses this to shift systems down one slot.
    ''' </summary>
    Public Sub CopySystem(ByVal udtSrc As SYSTEM_STRUCT, ByRef udtDst As SYSTEM_STRUCT)
        Dim i As Integer

        udtDst.blnLoaded = udtSrc.blnLoaded
        udtDst.blnInScanner = udtSrc.blnInScanner
        udtDst.blnModified = udtSrc.blnModified
        udtDst.blnSelected = udtSrc.blnSelected
        udtDst.strSystemName = udtSrc.strSystemName
        udtDst.strSystemFile = udtSrc.strSystemFile
        udtDst.intSystemType = udtSrc.intSystemType
        udtDst.intAlerts = udtSrc.intAlerts
        udtDst.blnAutoLockout = udtSrc.blnAutoLockout
        udtDst.intTimeout = udtSrc.intTimeout
        udtDst.blnTimeLockout = udtSrc.blnTimeLockout
        udtDst.blnScannerLockout = udtSrc.blnScannerLockout
        udtDst.blnSkipIdentified = udtSrc.blnSkipIdentified
        udtDst.blnSkipEncrypted = udtSrc.blnSkipEncrypted
        udtDst.blnTrackSquelch = udtSrc.blnTrackSquelch
        udtDst.blnSeparateAudio = udtSrc.blnSeparateAudio
        udtDst.blnStatusBit = udtSrc.blnStatusBit
        udtDst.blnIDLimits = udtSrc.blnIDLimits
        udtDst.intLimitMode = udtSrc.intLimitMode
        udtDst.intLogMode = udtSrc.intLogMode
        udtDst.strLogFile = udtSrc.strLogFile
        udtDst.intMinLogTime = udtSrc.intMinLogTime
        udtDst.intRecordMode = udtSrc.intRecordMode
        udtDst.blnSingleAudio = udtSrc.blnSingleAudio
        udtDst.dtmAudioDate = udtSrc.dtmAudioDate
        udtDst.intSpectrumColor = udtSrc.intSpectrumColor
        udtDst.blnConventional = udtSrc.blnConventional
        udtDst.intScanList = udtSrc.intScanList
        udtDst.intObjectID = udtSrc.intObjectID

        udtDst.intIDLimits = udtSrc.intIDLimits
        ' A zero count sets the destination array to Nothing instead of keeping whatever udtDst
        ' held, so the count and the array agree after the copy; the same holds for each list
        ' below.
        If udtDst.intIDLimits = 0 Then
            udtDst.udtIDLimits = Nothing
        Else
            ' The source array must hold at least intIDLimits elements, and likewise for every
            ' list copied below.
            ReDim udtDst.udtIDLimits(udtDst.intIDLimits - 1)
            For i = 0 To udtDst.intIDLimits - 1
                udtDst.udtIDLimits(i) = udtSrc.udtIDLimits(i)
            Next i
        End If

        udtDst.intSites = udtSrc.intSites
        If udtDst.intSites = 0 Then
            udtDst.udtSites = Nothing
        Else
            ReDim udtDst.udtSites(udtDst.intSites - 1)
            For i = 0 To udtDst.intSites - 1
                udtDst.udtSites(i) = udtSrc.udtSites(i)
            Next i
        End If

        udtDst.intChannels = udtSrc.intChannels
        If udtDst.intChannels = 0 Then
            udtDst.udtChannels = Nothing
        Else
            ReDim udtDst.udtChannels(udtDst.intChannels - 1)
            For i = 0 To udtDst.intChannels - 1
                udtDst.udtChannels(i) = udtSrc.udtChannels(i)
            Next i
        End If

        udtDst.intLockouts = udtSrc.intLockouts
        If udtDst.intLockouts = 0 Then
            udtDst.udtLockouts = Nothing
        Else
            ReDim udtDst.udtLockouts(udtDst.intLockouts - 1)
            For i = 0 To udtDst.intLockouts - 1
                udtDst.udtLockouts(i) = udtSrc.udtLockouts(i)
            Next i
        End If

        udtDst.intUIDs = udtSrc.intUIDs
        If udtDst.intUIDs = 0 Then
            udtDst.udtUIDs = Nothing
        Else
            ReDim udtDst.udtUIDs(udtDst.intUIDs - 1)
            For i = 0 To udtDst.intUIDs - 1
                CopyUnitID(udtSrc.udtUIDs(i), udtDst.udtUIDs(i))
            Next i
        End If

        udtDst.intGroups = udtSrc.intGroups
        If udtDst.intGroups = 0 Then
            udtDst.udtGroups = Nothing
        Else
            ReDim udtDst.udtGroups(udtDst.intGroups - 1)
            For i = 0 To udtDst.intGroups - 1
                udtDst.udtGroups(i) = udtSrc.udtGroups(i)
            Next i
        End If

        udtDst.intWildcards = udtSrc.intWildcards
        If udtDst.intWildcards = 0 Then
            udtDst.udtWildcards = Nothing
        Else
            ReDim udtDst.udtWildcards(udtDst.intWildcards - 1)
            For i = 0 To udtDst.intWildcards - 1
                udtDst.udtWildcards(i) = udtSrc.udtWildcards(i)
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Runs the system editor for one system index, optionally starting at channel intID, then
    ''' closes and disposes the form so the next call gets a new default instance.
    ''' </summary>
    Public Sub SystemEdit(ByVal intSystem As Integer,
                          Optional ByVal intID As UInteger = 0UI,
                          Optional ByVal intSquelchCode As Integer = 0)

        frmSystemEdit.StartEdit(intSystem, intID)
        frmSystemEdit.Close()
        frmSystemEdit.Dispose()

    End Sub

    ''' <summary>
    ''' Writes every system flagged blnModified; unmodified systems are left on disk as they are.
    ''' </summary>
    Public Sub SaveSystems()
        Dim i As Integer
        Dim strMsg As String

        For i = 0 To intSystems - 1
            If udtSystems(i).blnModified Then

                If blnDebug Then
                    ' Debug output appears only when blnDebug is set; the status line is shown
                    ' either way.
                    frmDebug.MsgWrite("Saving System " & udtSystems(i).strSystemName, "")
                End If

                strMsg = "Saving System " & udtSystems(i).strSystemName & " ..."
                DisplayStatus(strMsg)

                ' Channels are sorted first, so the .sys file lists them in SortChannels order.
                SortChannels(udtSystems(i).intChannels, udtSystems(i).udtChannels)

                SaveSystemFile(i)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Rewrites the data files of udtSystems(intSystem) from memory: the .sys file always, the .sit
    ''' file for types above SYS_CUSTOM, and the .uid and .lo files when those lists are non-empty.
    ''' An empty list deletes its file instead, so a stale list is not read back by LoadSystemFile.
    ''' Any exception is reported with the current step and the .sys path, and the routine returns
    ''' without rethrowing.
    ''' </summary>
    Public Sub SaveSystemFile(ByRef intSystem As Integer)
        Dim intFile As Integer
        Dim i As Integer
        Dim j As Integer
        Dim intType As Integer
        Dim strID As String
        Dim strLine As String
        Dim strSquelch As String
        Dim strFile As String
        Dim strFileS As String
        Dim strFileL As String
        Dim strFileU As String
        Dim strList As String
        Dim strStep As String
        Dim strFixName As String

        intFile = 0
        strFile = ""

        ' strStep holds the step name shown in the error report.
        strStep = "Initialize"

        Try

            ' All four paths share the fixed name, the same derivation LoadSystemFile,
            ' DeleteSystem and RenameSystem use, so the files of one system stay together.
            strFixName = FixSystemName(udtSystems(intSystem).strSystemName)

            strFile = strUserDataPath & strFixName & ".sys"
            strFileS = strUserDataPath & strFixName & ".sit"
            strFileU = strUserDataPath & strFixName & ".uid"
            strFileL = strUserDataPath & strFixName & ".lo"

            strStep = "Open System File"

            intFile = FreeFile()
            ' Output mode replaces any existing file, so each save writes the whole system again.
            FileOpen(intFile, strFile, OpenMode.Output)

            strStep = "Write System File Header"

            With udtSystems(intSystem)

                ' Header keys are the long names LoadSystemFile matches; AutoLoad carries
                ' blnAutoLockout and IDLimitMode carries blnIDLimits, and these pairings must stay
                ' the same in the loader.
                PrintLine(intFile, "$Updated=" & FormatDateTime(Now, DateFormat.GeneralDate))
                PrintLine(intFile, "$SystemName=" & .strSystemName)
                PrintLine(intFile, "$SystemType=" & CStr(.intSystemType))
                PrintLine(intFile, "$Conventional=" & BoolToString(.blnConventional))
                PrintLine(intFile, "$Selected=" & BoolToString(.blnSelected))
                PrintLine(intFile, "$Alert=" & CStr(.intAlerts))
                PrintLine(intFile, "$AutoLoad=" & BoolToString(.blnAutoLockout))
                PrintLine(intFile, "$Timeout=" & CStr(.intTimeout))
                PrintLine(intFile, "$TimeLockout=" & BoolToString(.blnTimeLockout))
                PrintLine(intFile, "$ScannerLockout=" & BoolToString(.blnScannerLockout))
                PrintLine(intFile, "$StatusBit=" & BoolToString(.blnStatusBit))
                PrintLine(intFile, "$SkipIdentified=" & BoolToString(.blnSkipIdentified))
                PrintLine(intFile, "$SkipEncrypted=" & BoolToString(.blnSkipEncrypted))
                PrintLine(intFile, "$TrackSquelch=" & BoolToString(.blnTrackSquelch))
                PrintLine(intFile, "$SeparateAudio=" & BoolToString(.blnSeparateAudio))
                PrintLine(intFile, "$IDLimitMode=" & BoolToString(.blnIDLimits))
                PrintLine(intFile, "$LogMode=" & CStr(.intLogMode))
                PrintLine(intFile, "$MinLogTime=" & CStr(.intMinLogTime))
                PrintLine(intFile, "$LogFile=" & .strLogFile)
                PrintLine(intFile, "$RecordMode=" & CStr(.intRecordMode))
                PrintLine(intFile, "$SingleAudio=" & BoolToString(.blnSingleAudio))
                PrintLine(intFile, "$SpectrumColor=" & CStr(.intSpectrumColor))

                ' One line per ID limit as lo,hi,sign,enabled,name, for example 100,200,-,1,Fire
                ' for an enabled exclude range; the loader reads '-' as exclude and keeps only
                ' ranges with lo >= 0 and hi > lo.
                For j = 0 To .intIDLimits - 1
                    PrintLine(intFile, "$IDLimits=" &
                              CStr(.udtIDLimits(j).intLo) & "," &
                              CStr(.udtIDLimits(j).intHi) & "," &
                              IIf(.udtIDLimits(j).blnExclude, "-", "+") & "," &
                              IIf(.udtIDLimits(j).blnEnabled, 1, 0) & "," &
                              .udtIDLimits(j).strName)
                Next j

                ' This legend line starts with '!' and has no '=', so the loader skips it instead
                ' of reading it as a channel row.
                PrintLine(intFile, "!id,flags,hits,description,comments,color,site,CTCSS/DCS")

                strStep = "Write System Data"

                intType = .intSystemType
                For i = 0 To .intChannels - 1
                    strList = ""
                    ' Types up to SYS_CUSTOM write the ID as a frequency; other types format it
                    ' with FormatID and also list the names of the sites whose bits are set in
                    ' intSites.
                    If intType <= SYS_CUSTOM Then
                        strID = FormatFrequency(.udtChannels(i).intID, False)
                    Else
                        strID = FormatID(intType, .udtChannels(i).intID)
                        For j = 0 To udtSystems(intSystem).intSites - 1
                            ' Bit j of intSites selects site j; with intSites = 6 (binary 110) and
                            ' sites North, South, East, the list becomes South,East.
                            If (.udtChannels(i).intSites And CLng(2 ^ j)) Then
                                If Not String.IsNullOrEmpty(strList) Then
                                    strList &= ","
                                End If
                                strList &= udtSystems(intSystem).udtSites(j).strName
                            End If
                        Next j

                    End If

                    ' Columns follow the legend line: id, flags, hits, quoted description, quoted
                    ' comments, color, quoted site list, and squelch text from CodeToSquelch.
                    PrintLine(intFile, strID & "," &
                                       CStr(.udtChannels(i).intFlags) & "," &
                                       CStr(.udtChannels(i).intHits) & "," &
                                       vbQuote & .udtChannels(i).strDescription & vbQuote & "," &
                                       vbQuote & .udtChannels(i).strComments & vbQuote & "," &
                                       CStr(.udtChannels(i).intColor) & "," &
                                       vbQuote & strList & vbQuote & "," &
                                       CodeToSquelch(.udtChannels(i).intSquelchCode))
                Next i

                strStep = "Close System File"

                ' The .sys file is closed before intFile is reused through FreeFile for the next
                ' file.
                FileClose(intFile)

                ' Each frequency of a site becomes its own line of quoted name and frequency; the
                ' loader groups these lines back into sites by name.
                If (intType > SYS_CUSTOM) Then

                    strStep = "Open Site File"

                    intFile = FreeFile()
                    FileOpen(intFile, strFileS, OpenMode.Output)

                    strStep = "Write Site File"

                    With udtSystems(intSystem)
                        For i = 0 To .intSites - 1
                            With .udtSites(i)
                                For j = 0 To .intFrequencies - 1
                                    PrintLine(intFile, vbQuote & .strName & vbQuote & "," & FormatFrequency(.udtFrequencies(j).intFrequency, False))
                                Next j
                            End With
                        Next i
                    End With

                    strStep = "Close Site File"

                    FileClose(intFile)

                End If

                If udtSystems(intSystem).intUIDs <> 0 Then

                    strStep = "Open Unit ID File"

                    intFile = FreeFile()
                    FileOpen(intFile, strFileU, OpenMode.Output)

                    strStep = "Write Unit ID File"

                    With udtSystems(intSystem)
                        For i = 0 To .intUIDs - 1
                            With .udtUIDs(i)
                                strLine = ""
                                ' Talk groups are appended after the description, each preceded by
                                ' a comma, so a unit with none writes just its ID and description.
                                For j = 0 To .intTGCount - 1
                                    strLine = strLine & "," & CStr(.intTalkGroups(j))
                                Next j
                                PrintLine(intFile, CStr(.intID) & "," & vbQuote & .strDescription & vbQuote & strLine)
                            End With
                        Next i
                    End With

                    FileClose(intFile)
                Else
                    strStep = "Kill Unit ID File"
                    If FileExists(strFileU) Then Kill(strFileU)
                End If

                If udtSystems(intSystem).intLockouts <> 0 Then

                    strStep = "Open Lockout File"

                    intFile = FreeFile()
                    FileOpen(intFile, strFileL, OpenMode.Output)

                    strStep = "Write Lockout File"

                    With udtSystems(intSystem)
                        For i = 0 To .intLockouts - 1
                            With .udtLockouts(i)
                                ' Lockout IDs use the same frequency-or-ID formatting as channels,
                                ' chosen by the system type.
                                If intType <= SYS_CUSTOM Then
                                    strID = FormatFrequency(.intID, False)
                                Else
                                    strID = FormatID(intType, .intID)
                                End If
                                strSquelch = CodeToSquelch(.intSquelch)
                                ' Four fields: id, squelch, time and quoted comment; the loader
                                ' needs all four and uses Now when the time does not parse as a
                                ' date.
                                PrintLine(intFile, strID & "," &
                                          strSquelch & "," &
                                          Format(.dtmTime, "") & "," &
                                          vbQuote & .strComment & vbQuote)
                            End With
                        Next i
                    End With

                    FileClose(intFile)
                Else
                    strStep = "Kill Lockout File"
                    If FileExists(strFileL) Then Kill(strFileL)
                End If

            End With

        Catch ex As Exception

            frmError.Display(strAppTitle, "Save Data Error - Step: " & strStep & vbCrLf &
                             "File: " & strFile, ex, strModule, "SaveSystemFile", Nothing)

        End Try

        ' Runs after both success and failure, so a file opened by a step that threw is handed to
        ' iFileClose; intFile starts at 0 for the case where nothing was opened.
        iFileClose(intFile)

    End Sub

    ''' <summary>
    ''' Resets a channel to the state LoadSystemFile starts each new row from: no ID, unidentified,
    ''' no sites, zero counts and times, empty text, and the foreground color, which stays when a
    ''' row gives color 0.
    ''' </summary>
    Public Sub ClearChannel(ByRef udtChannel As CHANNEL)

        With udtChannel
            .intID = 0
            .intSquelchCode = 0
            .intFlags = FLAG_UNIDENTIFIED
            .intFrequency = 0
            .intSites = 0
            .intHits = 0
            .intColor = ColorToInt(ForegroundColor)
            .dtmTime = DATE_ZERO
            .strDescription = ""
            .strComments = ""
            .intSignalTotal = 0
            .intSignalCount = 0
            .dtmAudioDate = DATE_ZERO
            .strLocation = ""
            .intBegTime = 0
            .intEndTime = 0
        End With

    End Sub

    ''' <summary>
    ''' Resets a system to defaults: selected, type SYS_CONV, spectrum color from ForegroundColor,
    ''' every count 0 and every array Nothing. blnLoaded is not touched, and LoadSystems overrides
    ''' intSystemType with -1 right after calling this.
    ''' </summary>
    Public Sub ClearSystem(ByRef udtSystem As SYSTEM_STRUCT)

        With udtSystem
            .blnInScanner = False
            .blnSelected = True
            .strSystemName = ""
            .strSystemFile = ""
            .intSystemType = SYS_CONV
            .intAlerts = 0
            .blnModified = False
            .blnAutoLockout = False
            .intTimeout = 0
            .blnTimeLockout = False
            .blnScannerLockout = False
            .blnSkipIdentified = False
            .blnSkipEncrypted = False
            .blnTrackSquelch = False
            .blnSeparateAudio = False
            .blnStatusBit = False
            .blnIDLimits = False
            .intLimitMode = 0
            .intIDLimits = 0
            .udtIDLimits = Nothing
            .intLogMode = 0
            .strLogFile = ""
            .intMinLogTime = 0
            .intRecordMode = 0
            .intSpectrumColor = ForegroundColor.ToArgb
            .blnSingleAudio = False
            .dtmAudioDate = DATE_ZERO
            .intSites = 0
            .udtSites = Nothing
            .intChannels = 0
            .udtChannels = Nothing
            .intLockouts = 0
            .udtLockouts = Nothing
            .intUIDs = 0
            .udtUIDs = Nothing
            .intGroups = 0
            .udtGroups = Nothing
            .blnConventional = False
            .intScanList = 0
            .intObjectID = 0
            .intWildcards = 0
            .udtWildcards = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Deletes a system's recordings and data files, then removes its entry from udtSystems by
    ''' shifting later entries down one slot, so each index above intSystem drops by one. Files are
    ''' deleted before the array changes, so a failure while deleting leaves the entry in the list
    ''' and the report names the step and file.
    ''' </summary>
    Public Sub DeleteSystem(ByRef intSystem As Integer)
        Dim intRet As Integer
        Dim intPos As Integer
        Dim strAudioFile As String
        Dim strLockoutFile As String
        Dim strSiteFile As String
        Dim strUnitIDFile As String
        Dim strRadioIDFile As String
        Dim strSystemFile As String
        Dim strFChar As String
        Dim strFixName As String
        Dim strName As String
        Dim strFile As String
        Dim filSys As FileInfo
        Dim filAudio As DirectoryInfo
        Dim strStep As String

        strFile = ""
        strStep = "Initialize"

        Try

            strName = udtSystems(intSystem).strSystemName
            strFixName = FixSystemName(strName)

            strSystemFile = strUserDataPath & strFixName & ".sys"

            strSiteFile = strUserDataPath & strFixName & ".sit"
            strUnitIDFile = strUserDataPath & strFixName & ".uid"
            strRadioIDFile = strUserDataPath & strFixName & ".rid"
            strLockoutFile = strUserDataPath & strFixName & ".lo"

            strStep = "Delete Audio File"

            strFile = strLockoutFile

            filAudio = FileIO.FileSystem.GetDirectoryInfo(strAudioPath)

            For Each filSys In filAudio.GetFiles
                strFChar = filSys.Name
                ' A recording belongs to the system when the text before its first hyphen equals
                ' the fixed name, ignoring case: for fixed name County, county-0412.wav matches,
                ' while County2-0412.wav and names without a hyphen do not.
                intPos = InStr(1, strFChar, "-", vbBinaryCompare)
                If (intPos > 0) AndAlso
                   (StrComp(strFixName, Left(strFChar, intPos - 1), vbTextCompare) = 0) Then

                    strAudioFile = NormalizePath(strAudioPath) & strFChar
                    strFile = strAudioFile
                    Kill(strFile)

                End If
            Next filSys

            strStep = "Delete Lockout File"

            strFile = strLockoutFile
            ' Each data file is removed only if present, since a system need not have a site, unit
            ' ID, radio ID or lockout file.
            If FileExists(strFile) Then Kill(strFile)

            strStep = "Delete Unit ID File"
            strFile = strUnitIDFile
            If FileExists(strFile) Then Kill(strFile)

            strStep = "Delete Radio ID File"
            strFile = strRadioIDFile
            If FileExists(strFile) Then Kill(strFile)

            strStep = "Delete Site File"
            strFile = strSiteFile
            If FileExists(strFile) Then Kill(strFile)

            strStep = "Delete System File"
            strFile = strSystemFile
            If FileExists(strFile) Then Kill(strFile)

            ' Shifts entries intSystem+1 to intSystems-1 down one place; with 4 systems and
            ' intSystem 1, entries 2 and 3 move to 1 and 2, and the duplicate last slot is cut off
            ' below.
            For intRet = intSystem To intSystems - 2
                CopySystem(udtSystems(intRet + 1), udtSystems(intRet))
            Next intRet

            intSystems = intSystems - 1

            ' With no systems left the array becomes Nothing, which matches a count of 0.
            If intSystems = 0 Then
                udtSystems = Nothing
                Exit Sub
            End If

            ' Preserve keeps the shifted entries and drops only the last slot.
            ReDim Preserve udtSystems(intSystems - 1)

        Catch ex As Exception

            frmError.Display(strAppTitle, "Delete System - Step: " & strStep & vbCrLf &
                             "File: " & strFile, ex, strModule, "DeleteSystem", Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Asks for a new name, renames the system's recordings and data files to it and writes the
    ''' system file again under that name. The system keeps its index.
    ''' </summary>
    Public Sub RenameSystem(ByRef intSystem As Integer)
        Dim intRet As Integer
        Dim intPos As Integer
        Dim strFChar As String
        Dim strFixName As String
        Dim strNewFix As String
        Dim strName As String
        Dim strNewName As String
        Dim strFile As String
        Dim strExt As String
        Dim filSys As FileInfo
        Dim filAudio As DirectoryInfo
        Dim strStep As String

        strFile = ""
        strStep = "Initialize"

        Try

            strName = udtSystems(intSystem).strSystemName
            strFixName = FixSystemName(strName)

            ' Trim runs before the checks, so a blank answer, Cancel (which InputBox returns as an
            ' empty string) or an unchanged name ends the routine with nothing renamed.
            strNewName = Trim(InputBox("New name for system " & strName & ":", strAppTitle, strName))
            If String.IsNullOrEmpty(strNewName) Or (strNewName = strName) Then Exit Sub

            ' A name whose files would be those of another system is refused.
            intRet = SysToIndexFix(strNewName)
            ' The system itself may match, so a new name whose fixed form equals the system's own
            ' still goes ahead.
            If (intRet >= 0) And (intRet <> intSystem) Then
                MsgBox("System " & udtSystems(intRet).strSystemName & " already exists.", MsgBoxStyle.Exclamation, strAppTitle)
                Exit Sub
            End If
            strNewFix = FixSystemName(strNewName)

            strStep = "Rename Audio File"

            filAudio = FileIO.FileSystem.GetDirectoryInfo(strAudioPath)

            ' Every audio file whose prefix before the first hyphen equals the fixed name,
            ' ignoring case, takes the new prefix.
            For Each filSys In filAudio.GetFiles
                strFChar = filSys.Name
                intPos = InStr(1, strFChar, "-", vbBinaryCompare)
                If (intPos > 0) AndAlso
                   (StrComp(strFixName, Left(strFChar, intPos - 1), vbTextCompare) = 0) Then

                    strFile = NormalizePath(strAudioPath) & strFChar
                    ' Mid from the hyphen keeps the rest of the name, so with fixed names Old and
                    ' New, Old-0412.wav becomes New-0412.wav.
                    Rename(strFile, NormalizePath(strAudioPath) & strNewFix & Mid(strFChar, intPos))

                End If
            Next filSys

            strStep = "Rename System Files"

            ' Each of the five data files is renamed only if it exists; .rid is included because
            ' LoadSystemFile falls back to it.
            For Each strExt In New String() {".lo", ".uid", ".rid", ".sit", ".sys"}
                strFile = strUserDataPath & strFixName & strExt
                If FileExists(strFile) Then Rename(strFile, strUserDataPath & strNewFix & strExt)
            Next strExt

            With udtSystems(intSystem)
                .strSystemName = strNewName
                .strSystemFile = strNewFix & ".sys"
            End With

            ' The system file holds the name, so it is written again.
            strStep = "Save System File"
            strFile = strUserDataPath & strNewFix & ".sys"
            SaveSystemFile(intSystem)

            ' Menus are rebuilt so they show the new name.
            frmIDTracker.AddSystemMenus()

        Catch ex As Exception

            frmError.Display(strAppTitle, "Rename System - Step: " & strStep & vbCrLf &
                             "File: " & strFile, ex, strModule, "RenameSystem", Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Searches the loaded systems in order for a system or site whose name equals strSiteName,
    ''' ignoring case, and returns that system's index or -1. Within each system the system name is
    ''' checked before its sites. intSite receives the site index when a site matched, and -1 when a
    ''' system name matched first or nothing matched; an empty name returns -1 at once.
    ''' </summary>
    Public Function GetSiteIndex(ByRef strSiteName As String, ByRef intSite As Integer) As Integer
        Dim intFound As Integer
        Dim intSys As Integer
        Dim intPos As Integer

        intSite = -1
        intFound = -1

        If Not String.IsNullOrEmpty(strSiteName) Then
            For intSys = 0 To intSystems - 1
                If StrComp(strSiteName, udtSystems(intSys).strSystemName, vbTextCompare) = 0 Then
                    intFound = intSys
                    ' Exit For here leaves the system loop directly, with intSite still -1.
                    Exit For
                End If
                With udtSystems(intSys)
                    For intPos = 0 To .intSites - 1
                        If StrComp(strSiteName, .udtSites(intPos).strName, vbTextCompare) = 0 Then
                            intSite = intPos
                            intFound = intSys
                            ' This exits only the site loop; the intSite check below ends the
                            ' system loop as well.
                            Exit For
                        End If
                    Next intPos
                End With
                If intSite >= 0 Then
                    Exit For
                End If
            Next intSys
        End If

        Return intFound

    End Function

    ''' <summary>
    ''' Fills udtSystem from the fixed name's files in this order: a type probe of the .sys file
    ''' when intSystemType is -1, then the .sit sites, the .sys settings and channels, the derived
    ''' limit mode, the .uid (or .rid) unit IDs, and the .lo lockouts. Sites are read before
    ''' channels because a channel's site list is matched by name against udtSystem.udtSites. Every
    ''' list is appended to from its current count, so udtSystem should arrive cleared, as
    ''' LoadSystems does with ClearSystem. Nothing further is loaded when the .sys file is missing
    ''' or no type is found.
    ''' </summary>
    Public Sub LoadSystemFile(ByRef intSystem As Integer,
                              ByRef udtSystem As SYSTEM_STRUCT)
        Dim intFile As Short = 0
        Dim strINILine As String
        Dim strParameter As String
        Dim strKeyword As String
        Dim intPos As Integer
        Dim strParse() As String = Nothing
        Dim strIDLimits() As String = Nothing
        Dim strSystemFile As String
        Dim strSiteFile As String
        Dim strUnitIDFile As String
        Dim strRadioIDFile As String
        Dim strLockoutFile As String
        Dim strComments As String
        Dim strSitesList As String
        Dim strFixName As String
        Dim intFlags As Integer
        Dim intColor As Integer
        Dim intFreqID As UInteger
        Dim intIndex As Integer
        Dim intSquelchCode As Integer
        Dim intHits As Integer
        Dim intFrequency As UInteger
        Dim dtmTime As DateTime
        Dim blnExclude As Boolean
        Dim blnEnabled As Boolean
        Dim strM As String
        Dim blnOldFormat As Boolean
        Dim blnDup As Boolean
        Dim intDupCount As Integer
        Dim intNewType As Integer
        Dim strSites() As String = Nothing
        Dim strChans() As String = Nothing
        Dim strIDs() As String
        Dim blnAutoRename As Boolean
        Dim intLimitLo As Integer
        Dim intLimitHi As Integer
        Dim strStep As String = ""

        intDupCount = 0
        blnDup = False

        Erase strIDs
        Erase strChans

        strStep = "Initialize"

        Try

            udtSystem.blnLoaded = True
            udtSystem.blnModified = False

            ' -1 asks for the type to be read from the file; any other value is used as given and
            ' the probe is skipped.
            intNewType = udtSystem.intSystemType

            strFixName = FixSystemName(udtSystem.strSystemName)
            udtSystem.strSystemFile = strFixName & ".sys"

            strSystemFile = strUserDataPath & strFixName & ".sys"

            strSiteFile = strUserDataPath & strFixName & ".sit"
            strUnitIDFile = strUserDataPath & strFixName & ".uid"
            strLockoutFile = strUserDataPath & strFixName & ".lo"
            strRadioIDFile = strUserDataPath & strFixName & ".rid"

            If Not FileExists(strSystemFile) Then
                GoTo Leave_Sub
            End If

            ' The probe stops at the first $SystemType= or old-style !%SysT%= line; only the old
            ' form sets blnOldFormat, which later turns on color conversion for channel rows.
            If (intNewType = -1) Then

                strStep = "Determine System Type (Open)"

                intFile = FreeFile()
                FileOpen(intFile, strSystemFile, OpenMode.Input)
                strStep = "Determine System Type (Read)"
                intNewType = -1
                Do While Not EOF(intFile)
                    strINILine = Trim(LineInput(intFile))
                    If Left(strINILine, 12) = "$SystemType=" Then
                        strParameter = Trim(Mid(strINILine, 13))
                        intNewType = CInt(Val(strParameter))
                        udtSystem.intSystemType = intNewType
                        Exit Do
                    ElseIf Left(strINILine, 8) = "!%SysT%=" Then
                        blnOldFormat = True
                        strParameter = Trim(Mid(strINILine, 9))
                        intNewType = CInt(Val(strParameter))
                        udtSystem.intSystemType = intNewType
                        Exit Do
                    End If
                Loop
                If (intNewType = -1) Then
                    frmError.Display(strAppTitle, "Unable to determine system type: " & strSystemFile, Nothing, strModule, "LoadSystemFile", Nothing)
                    ' Leave_Sub still passes intFile to iFileClose, and the probe file is open at
                    ' this point.
                    GoTo Leave_Sub
                End If
                strStep = "Determine System Type (Close)"
                FileClose(intFile)
            End If

            strStep = "Open Site File"

            If FileExists(strSiteFile) Then

                intFile = FreeFile()
                FileOpen(intFile, strSiteFile, OpenMode.Input)

                strStep = "Read Site File"

                Do While Not EOF(intFile)

                    strINILine = LineInput(intFile)
                    strINILine = Trim(strINILine)

                    ' A site line is quoted name, then frequency; the frequency text is scaled by
                    ' MHZ, and rows with an empty name or a zero result are dropped.
                    intPos = ParseLine(strINILine, strParse, ",", False, False)
                    If intPos >= 2 Then

                        strM = strParse(0)
                        intFreqID = CUInt(Val(strParse(1)) * MHZ)

                        If (Not String.IsNullOrEmpty(strM) And (intFreqID > 0)) Then

                            intLimitHi = -1
                            ' intLimitHi serves as the site index here: an existing site with the
                            ' same name, ignoring case, gets the frequency, and otherwise a new
                            ' site is appended with intQuickKey -1.
                            For intIndex = 0 To udtSystem.intSites - 1
                                If StrComp(strM, udtSystem.udtSites(intIndex).strName, vbTextCompare) = 0 Then
                                    intLimitHi = intIndex
                                    Exit For
                                End If
                            Next intIndex

                            If intLimitHi = -1 Then
                                ReDim Preserve udtSystem.udtSites(udtSystem.intSites)
                                intLimitHi = udtSystem.intSites
                                udtSystem.udtSites(intLimitHi).strName = strM
                                udtSystem.udtSites(intLimitHi).intQuickKey = -1
                                udtSystem.intSites = udtSystem.intSites + 1
                            End If

                            With udtSystem.udtSites(intLimitHi)
                                ReDim Preserve .udtFrequencies(.intFrequencies)
                                With .udtFrequencies(.intFrequencies)
                                    .intType = CStr(2)
                                    .intFrequency = intFreqID
                                End With
                                .intFrequencies = .intFrequencies + 1
                                ' Sorting after every insert keeps each site's frequency list
                                ' ordered, whatever order the file uses.
                                SortFrequencies(.intFrequencies, .udtFrequencies)
                            End With

                        End If

                    End If

                Loop

                FileClose(intFile)

            End If

            strStep = "Open System File"

            If Not FileExists(strSystemFile) Then
            Else

                intFile = FreeFile()
                FileOpen(intFile, strSystemFile, OpenMode.Input)

                strStep = "Read System File"

                Do While Not EOF(intFile)

                    strINILine = Trim(LineInput(intFile))
                    ' A settings line is $Keyword=value, or the old form !%Abcd%=value whose
                    ' keyword is the four characters after '!%'; !%Alrt%=2 gives keyword Alrt and
                    ' value 2, and $Timeout=5 gives Timeout and 5.
                    intPos = InStr(strINILine, "=", vbBinaryCompare)

                    If (intPos > 0) And
                       ((Left(strINILine, 1) = "$") Or
                        (Left(strINILine, 2) = "!%")) Then

                        strKeyword = Mid(strINILine, 2, intPos - 2)
                        strParameter = Mid(strINILine, intPos + 1)

                        If (Left(strINILine, 2) = "!%") And
                            (Mid(strINILine, 7, 2) = "%=") Then
                            ' Reading the old form marks the system modified, so SaveSystems
                            ' writes it back in the $ form.
                            udtSystem.blnModified = True
                            strKeyword = Mid(strINILine, 3, 4)
                        End If

                        ' Each setting accepts the long name SaveSystemFile writes and, for most,
                        ' a four-letter old name, both compared through StrIComp.
                        If StrIComp(strKeyword, "SystemName") Or
                            StrIComp(strKeyword, "SysN") Then
                            udtSystem.strSystemName = strParameter
                        ElseIf StrIComp(strKeyword, "Alert") Or
                            StrIComp(strKeyword, "Alrt") Then
                            udtSystem.intAlerts = CInt(Val(strParameter))
                        ElseIf StrIComp(strKeyword, "AutoLoad") Or
                            StrIComp(strKeyword, "AULO") Then
                            udtSystem.blnAutoLockout = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "Conventional") Then
                            udtSystem.blnConventional = CnvBool(strParameter)
                            ' For radio class UNIDEN_III a conventional flag also forces the type
                            ' to SYS_CONV, and intNewType follows so the rows below are parsed for
                            ' that type.
                            If udtSystem.blnConventional And (intRadioClass = UNIDEN_III) Then
                                intNewType = SYS_CONV
                                udtSystem.intSystemType = SYS_CONV
                            End If
                        ElseIf StrIComp(strKeyword, "Timeout") Or
                            StrIComp(strKeyword, "TOut") Then
                            udtSystem.intTimeout = CInt(Val(strParameter))
                        ElseIf StrIComp(strKeyword, "TimeLockout") Or
                            StrIComp(strKeyword, "TiLO") Then
                            udtSystem.blnTimeLockout = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "ScannerLockout") Or
                            StrIComp(strKeyword, "ScLO") Then
                            udtSystem.blnScannerLockout = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "StatusBit") Or
                            StrIComp(strKeyword, "SBit") Then
                            udtSystem.blnStatusBit = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "SkipIdentified") Or
                            StrIComp(strKeyword, "Skip") Then
                            udtSystem.blnSkipIdentified = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "TrackSquelch") Or
                            StrIComp(strKeyword, "TSql") Then
                            udtSystem.blnTrackSquelch = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "SeparateAudio") Or
                            StrIComp(strKeyword, "SepA") Then
                            udtSystem.blnSeparateAudio = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "SkipEncrypted") Or
                            StrIComp(strKeyword, "SEnc") Then
                            udtSystem.blnSkipEncrypted = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "Selected") Then
                            udtSystem.blnSelected = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "IDLimitMode") Or
                            StrIComp(strKeyword, "IDLm") Then
                            udtSystem.blnIDLimits = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "LogMode") Or
                            StrIComp(strKeyword, "LogM") Then
                            udtSystem.intLogMode = CInt(Val(strParameter))
                        ElseIf StrIComp(strKeyword, "MinLogTime") Or
                            StrIComp(strKeyword, "LogT") Then
                            udtSystem.intMinLogTime = CInt(Val(strParameter))
                            ' range check
                            If udtSystem.intMinLogTime < LOG_TIME_MIN Then udtSystem.intMinLogTime = LOG_TIME_DEFAULT
                            If udtSystem.intMinLogTime > LOG_TIME_MAX Then udtSystem.intMinLogTime = LOG_TIME_DEFAULT
                        ElseIf StrIComp(strKeyword, "LogFile") Or
                            StrIComp(strKeyword, "LogF") Then
                            udtSystem.strLogFile = strParameter
                        ElseIf StrIComp(strKeyword, "RecordMode") Or
                            StrIComp(strKeyword, "RecM") Then
                            udtSystem.intRecordMode = CInt(Val(strParameter))
                        ElseIf StrIComp(strKeyword, "SingleAudio") Or
                            StrIComp(strKeyword, "SAud") Then
                            udtSystem.blnSingleAudio = CnvBool(strParameter)
                        ElseIf StrIComp(strKeyword, "SpectrumColor") Then
                            udtSystem.intSpectrumColor = CInt(Val(strParameter))
                            ' range check
                            If udtSystem.intSpectrumColor = 0 Then udtSystem.intSpectrumColor = ForegroundColor.ToArgb
                        ElseIf StrIComp(strKeyword, "IDLimits") Or
                            StrIComp(strKeyword, "ILmt") Then
                            ' An ID limit needs at least lo and hi; sign, enabled flag and name
                            ' are optional and default to include, enabled and empty. A range is
                            ' kept only when lo >= 0 and hi > lo, so 200,100 is dropped.
                            intPos = ParseLine(strParameter, strIDLimits, ",", False, False)
                            If intPos >= 2 Then
                                strM = ""
                                intLimitLo = CInt(Val(strIDLimits(0)))
                                intLimitHi = CInt(Val(strIDLimits(1)))
                                blnExclude = False
                                blnEnabled = True
                                If intPos >= 3 Then
                                    blnExclude = CBool(IIf(strIDLimits(2) = "-", True, False))
                                    If intPos >= 4 Then
                                        blnEnabled = CnvBool(strIDLimits(3))
                                        If intPos >= 5 Then
                                            strM = strIDLimits(4)
                                        End If
                                    End If
                                End If
                                If intLimitLo >= 0 And intLimitHi > intLimitLo Then
                                    ReDim Preserve udtSystem.udtIDLimits(udtSystem.intIDLimits)
                                    With udtSystem.udtIDLimits(udtSystem.intIDLimits)
                                        .strName = strM
                                        .intLo = intLimitLo
                                        .intHi = intLimitHi
                                        .blnExclude = blnExclude
                                        .blnEnabled = blnEnabled
                                    End With
                                    udtSystem.intIDLimits = udtSystem.intIDLimits + 1
                                End If
                            End If
                        End If

                    ElseIf (Not String.IsNullOrEmpty(strINILine)) And
                            (Left(strINILine, 1) <> "!") Then

                        ' Any other non-empty line not starting with '!' is a channel row; the
                        ' legend line SaveSystemFile writes starts with '!' and is skipped.
                        blnAutoRename = False
                        intPos = ParseLine(strINILine, strParse, ",", False, False)

                        ' Rows with fewer than three fields get ID 0 and are dropped below. For
                        ' types up to SYS_CUSTOM the first field is a frequency scaled by MHZ and
                        ' stored in both intID and intFrequency; for higher types ConvertID turns
                        ' it into an ID and intFrequency stays 0.
                        If intPos >= 3 Then
                            If intNewType <= SYS_CUSTOM Then
                                intFrequency = CUInt(Val(strParse(0)) * MHZ)
                                intFreqID = intFrequency
                            Else
                                intFreqID = ConvertID(intNewType, strParse(0))
                                intFrequency = 0
                            End If
                            If strParse(1) = "I" Then
                                intFlags = FLAG_IDENTIFIED
                            ElseIf strParse(1) = "?" Then
                                intFlags = FLAG_UNIDENTIFIED
                            Else
                                intFlags = CInt(Val(strParse(1)))
                                If intFlags And FLAG_IDENTIFIED Then
                                    blnAutoRename = True
                                    intFlags = SetIdentified(intFlags, blnAutoRename)
                                Else
                                    blnAutoRename = False
                                    intFlags = SetIdentified(intFlags, blnAutoRename)
                                End If
                            End If
                            If intFlags = 0 Then
                                intFlags = FLAG_UNIDENTIFIED
                            End If
                            intHits = CInt(Val(strParse(2)))
                        Else
                            intFreqID = 0
                        End If

                        If intPos >= 4 Then
                            strM = strParse(3)
                        Else
                            strM = ""
                        End If

                        If intPos >= 5 Then
                            strComments = strParse(4)
                        Else
                            strComments = ""
                        End If

                        ' Color 0 or a missing column leaves the foreground color that
                        ' ClearChannel gives the new channel.
                        If intPos >= 6 Then
                            intColor = CInt(Val(strParse(5)))
                            ' convert older format
                            If blnOldFormat And (intColor <> 0) Then
                                intColor = RGBToARGB(intColor)
                            End If
                        Else
                            intColor = 0
                        End If

                        If intPos >= 7 Then
                            strSitesList = strParse(6)
                        Else
                            strSitesList = ""
                        End If

                        If intPos >= 8 Then
                            intSquelchCode = SquelchToCode(strParse(7))
                        Else
                            intSquelchCode = 0
                        End If

                        ' A row is a duplicate when an earlier channel has the same ID and squelch
                        ' code; the first row is kept, and later ones are only listed for the
                        ' report at the end.
                        If (intFreqID > 0) Then
                            intPos = -1
                            For intIndex = 0 To udtSystem.intChannels - 1
                                If (intFreqID = udtSystem.udtChannels(intIndex).intID) And intSquelchCode = udtSystem.udtChannels(intIndex).intSquelchCode Then
                                    intPos = intIndex
                                    Exit For
                                End If
                            Next intIndex

                            If intPos = -1 Then
                                ReDim Preserve udtSystem.udtChannels(udtSystem.intChannels)
                                ClearChannel(udtSystem.udtChannels(udtSystem.intChannels))
                                With udtSystem.udtChannels(udtSystem.intChannels)
                                    .intID = intFreqID
                                    .intSquelchCode = intSquelchCode
                                    .intFrequency = intFrequency
                                    .intHits = intHits
                                    .intFlags = intFlags
                                    .strDescription = strM
                                    .strComments = strComments
                                    If intColor Then
                                        .intColor = intColor
                                    End If
                                    .intObjectID = -1
                                End With

                                ' Each site name in the row sets the bit of the matching site
                                ' index, ignoring case; with sites North, South, East, the list
                                ' North,East gives 1 Or 4 = 5, and names matching no site from the
                                ' .sit file set no bit.
                                intPos = ParseLine(strSitesList, strSites, ",", False, False)
                                For intIndex = 0 To intPos - 1
                                    For intLimitHi = 0 To udtSystem.intSites - 1
                                        If StrComp(strSites(intIndex), udtSystem.udtSites(intLimitHi).strName, vbTextCompare) = 0 Then
                                            udtSystem.udtChannels(udtSystem.intChannels).intSites = udtSystem.udtChannels(udtSystem.intChannels).intSites Or CLng(2 ^ intLimitHi)
                                        End If
                                    Next intLimitHi
                                Next intIndex

                                udtSystem.intChannels = udtSystem.intChannels + 1

                            Else
                                ' Marking the system modified makes the next save rewrite the file
                                ' without the dropped rows.
                                udtSystem.blnModified = True
                                ReDim Preserve strIDs(intDupCount)
                                ReDim Preserve strChans(intDupCount)
                                If intNewType <= SYS_CUSTOM Then
                                    strIDs(intDupCount) = FormatFrequency(intFreqID, False)
                                Else
                                    strIDs(intDupCount) = FormatID(intNewType, intFreqID)
                                End If
                                strChans(intDupCount) = strM
                                intDupCount = intDupCount + 1
                            End If
                        End If
                    End If
                Loop
                FileClose(intFile)
            End If

            strStep = "Sort Channels"

            ' SortChannels runs once after all rows are in, the same ordering SaveSystems applies
            ' before writing.
            SortChannels(udtSystem.intChannels, udtSystem.udtChannels)

            strStep = "Set Limit Search Mode"

            ' intLimitMode is derived rather than read: 1 unless an enabled include limit exists,
            ' then 0; limits 100-200 exclude and 300-400 include but disabled give 1.
            udtSystem.intLimitMode = 1
            For intIndex = 0 To udtSystem.intIDLimits - 1
                If (Not udtSystem.udtIDLimits(intIndex).blnExclude) And
                   (udtSystem.udtIDLimits(intIndex).blnEnabled) Then
                    udtSystem.intLimitMode = 0
                    Exit For
                End If
            Next intIndex

            strStep = "Open Unit ID File"

            ' An older .rid file is read in place of the .uid file only when no .uid file exists;
            ' a later SaveSystemFile writes the list as .uid.
            If (FileExists(strRadioIDFile) AndAlso
                Not FileExists(strUnitIDFile)) Then
                strUnitIDFile = strRadioIDFile
            End If

            If FileExists(strUnitIDFile) Then

                intFile = FreeFile()
                FileOpen(intFile, strUnitIDFile, OpenMode.Input)

                strStep = "Read Unit ID File"

                Do While Not EOF(intFile)

                    strINILine = LineInput(intFile)
                    strINILine = Trim(strINILine)

                    intPos = ParseLine(strINILine, strParse, ",", False, False)

                    ' A unit ID line is ID, quoted description, then talk groups; an ID or talk
                    ' group of 0 is skipped, and talk groups are sorted when there are two or
                    ' more.
                    If intPos >= 2 Then

                        intFreqID = CUInt(Val(strParse(0)))
                        strM = strParse(1)

                        If intFreqID > 0 Then

                            ReDim Preserve udtSystem.udtUIDs(udtSystem.intUIDs)

                            With udtSystem.udtUIDs(udtSystem.intUIDs)

                                .intID = intFreqID
                                .strDescription = strM

                                For intIndex = 2 To intPos - 1
                                    intFreqID = CUInt(Val(strParse(intIndex)))
                                    If intFreqID > 0 Then
                                        ReDim Preserve .intTalkGroups(.intTGCount)
                                        .intTalkGroups(.intTGCount) = CInt(intFreqID)
                                        .intTGCount = .intTGCount + 1
                                    End If
                                Next intIndex

                                If .intTGCount > 1 Then
                                    Array.Sort(.intTalkGroups)
                                End If

                            End With

                            udtSystem.intUIDs = udtSystem.intUIDs + 1

                        End If

                    End If

                Loop

                ' A True result from SortUIDs marks the system modified.
                If SortUIDs(udtSystem.intUIDs, udtSystem.udtUIDs) Then
                    udtSystem.blnModified = True
                End If

                FileClose(intFile)

            End If

            strStep = "Open Lockout File"

            If FileExists(strLockoutFile) Then

                intFile = FreeFile()
                FileOpen(intFile, strLockoutFile, OpenMode.Input)

                strStep = "Read Lockout File"

                Do While Not EOF(intFile)

                    strINILine = LineInput(intFile)
                    strINILine = Trim(strINILine)

                    intPos = ParseLine(strINILine, strParse, ",", False, False)
                    ' A lockout needs four fields: ID in the same frequency-or-ID form as
                    ' channels, squelch text, time and comment; a time that IsDate rejects becomes
                    ' the current time.
                    If intPos >= 4 Then

                        If intNewType <= SYS_CUSTOM Then
                            intFreqID = CUInt(Val(strParse(0)) * MHZ)
                        Else
                            intFreqID = ConvertID(intNewType, strParse(0))
                        End If

                        intSquelchCode = SquelchToCode(strParse(1))

                        If IsDate(strParse(2)) Then
                            dtmTime = CDate(strParse(2))
                        Else
                            dtmTime = Now
                        End If

                        strComments = strParse(3)

                        ReDim Preserve udtSystem.udtLockouts(udtSystem.intLockouts)

                        With udtSystem.udtLockouts(udtSystem.intLockouts)
                            .intID = intFreqID
                            .intSquelch = intSquelchCode
                            .dtmTime = dtmTime
                            .strComment = strComments
                        End With

                        udtSystem.intLockouts = udtSystem.intLockouts + 1

                    End If
                Loop

                FileClose(intFile)
            End If

            ' Checked again because a .sys file with no MinLogTime line never reaches the check in
            ' the keyword branch, leaving the value the caller supplied.
            If (udtSystem.intMinLogTime < LOG_TIME_MIN) Or (udtSystem.intMinLogTime > LOG_TIME_MAX) Then
                udtSystem.intMinLogTime = LOG_TIME_DEFAULT
            End If

            ' Duplicates collected while reading channels are reported once, one line of ID and
            ' description each.
            If intDupCount Then
                strM = Nothing
                For intIndex = 0 To intDupCount - 1
                    strM = strM & strIDs(intIndex) & "  " & strChans(intIndex) & vbCrLf
                Next
                frmError.Display(strAppTitle, "Duplicate IDs Ignored." & vbCrLf &
                                 "System: " & udtSystem.strSystemName & vbCrLf &
                                 "File: " & strSystemFile, strM, strModule, "LoadSystemFile", True)
            End If

        Catch ex As Exception

            frmError.Display(strAppTitle, "Load System Error - Step: " & strStep, ex, strModule, "LoadSystemFile", Nothing)

        End Try

Leave_Sub:
        ' Normal completion, the early GoTo jumps and a caught exception all end here, so the last
        ' opened handle is passed to iFileClose on every path.
        iFileClose(intFile)

    End Sub

    ''' <summary>
    ''' Builds udtSystems from every .sys file in strUserDataPath, sorts it by system name,
    ''' refreshes the ID list and system menus, and returns 0, or Err.Number after reporting a
    ''' failure. It appends from the current intSystems, so it expects the list to start empty.
    ''' </summary>
    Public Function LoadSystems() As Integer
        Dim intRet As Integer
        Dim intFound As Integer
        Dim strFile As String = ""
        Dim strName As String = ""
        Dim strTemp As String = ""
        Dim objSysInf As New SystemCompare

        Try

            ' Dir with a pattern starts the search, and each later Dir() call returns the next
            ' match until an empty string ends the loop.
            strTemp = Dir(strUserDataPath & "*.sys", FileAttribute.Normal)
            Do
                If String.IsNullOrEmpty(strTemp) Then Exit Do
                strFile = strUserDataPath & strTemp
                strName = GetSystemName(strFile)
                If Not String.IsNullOrEmpty(strName) Then
                    ' A name is skipped when it already equals a loaded system's name or any site
                    ' name in one, since GetSiteIndex checks both; intFound only receives the site
                    ' index and is not used afterwards.
                    If GetSiteIndex(strName, intFound) < 0 Then
                        ReDim Preserve udtSystems(intSystems)
                        ClearSystem(udtSystems(intSystems))
                        With udtSystems(intSystems)
                            .blnInScanner = False
                            ' -1 makes LoadSystemFile read the type from the file.
                            .intSystemType = -1
                            .strSystemName = strName
                        End With
                        ' The count is raised only after loading, so LoadSystemFile works on the
                        ' new last slot while intSystems still excludes it.
                        LoadSystemFile(intSystems, udtSystems(intSystems))
                        intSystems = intSystems + 1
                    End If
                End If
                strTemp = Dir()
            Loop

            ' Sorting moves entries, so an index taken before this point may no longer point at
            ' the same system.
            If intSystems > 1 Then
                Array.Sort(udtSystems, objSysInf)
            End If

            ' ID List rows take the system indices as sorted.
            SyncIDList()

            frmIDTracker.AddSystemMenus()

            intRet = 0

        Catch ex As Exception

            frmError.Display(strAppTitle, "Systems Load Error!", ex, strModule, "LoadSystems", Nothing)

            ' In a Catch block Err reflects the caught exception, so its number becomes the return
            ' value.
            intRet = Err.Number

        End Try

        Return intRet

    End Function

    ''' <summary>
    ''' Orders systems by name with a text comparison that ignores case; used by the sort in
    ''' LoadSystems.
    ''' </summary>
    Private Class SystemCompare
        Implements IComparer(Of SYSTEM_STRUCT)

        Public Function Compare(ByVal udtSystem1 As SYSTEM_STRUCT,
                                ByVal udtSystem2 As SYSTEM_STRUCT
                                ) As Integer Implements IComparer(Of SYSTEM_STRUCT).Compare
            Return StrComp(udtSystem1.strSystemName,
                           udtSystem2.strSystemName,
                           CompareMethod.Text)
        End Function 'Compare
    End Class 'SystemCompare

    ''' <summary>
    ''' Returns the index of the system named strSystemName, ignoring case; failing that, of the
    ''' system whose strSystemFile equals the fixed name plus .sys; -1 when neither matches.
    ''' </summary>
    Public Function SysToIndex(ByRef strSystemName As String) As Integer
        Dim intFound As Integer = -1
        Dim strFile As String
        Dim intPos As Integer

        For intPos = 0 To intSystems - 1
            If StrComp(strSystemName, udtSystems(intPos).strSystemName, vbTextCompare) = 0 Then
                intFound = intPos
                Exit For
            End If
        Next intPos

        If (intFound = -1) Then
            strFile = FixSystemName(strSystemName) & ".sys"
            For intPos = 0 To intSystems - 1
                If StrComp(strFile, udtSystems(intPos).strSystemFile, vbTextCompare) = 0 Then
                    intFound = intPos
                    Exit For
                End If
            Next intPos
        End If

        Return intFound

    End Function

    ''' <summary>
    ''' Returns the first system whose fixed name equals the fixed form of strSystemName, ignoring
    ''' case, or -1; two names match here exactly when they map to the same data files, which is how
    ''' RenameSystem refuses a clash.
    ''' </summary>
    Public Function SysToIndexFix(ByRef strSystemName As String) As Integer
        Dim intFound As Integer = -1
        Dim strFile As String
        Dim intPos As Integer

        strFile = FixSystemName(strSystemName)

        For intPos = 0 To intSystems - 1
            If StrComp(strFile, FixSystemName(udtSystems(intPos).strSystemName), vbTextCompare) = 0 Then
                intFound = intPos
                Exit For
            End If
        Next intPos

        Return intFound

    End Function

End Module
