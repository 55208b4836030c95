''' <summary>
''' Shows each scanner system with its sites and groups in the grid grdMap, built from the global
''' udtSystems table each time the form loads. Load copies every system into udtSystemMaps through
''' AddSite and AddGroup, orders the systems by their lowest site key using CopyMap to swap entries,
''' then writes one tab-separated row per site or group line. Resize keeps the grid filling the
''' client area, the window position is saved on closing and restored on load, and the menu hides
''' the form or copies the grid.
''' </summary>
Public Class frmScannerMap
#Region "Data"
    ''' <summary>
    ''' Key and name pair for one site or group; a key of -1 is shown as a blank cell and is skipped
    ''' when looking for a system's lowest site key.
    ''' </summary>
    Private Structure CONFIG
        Dim intKey As Integer
        Dim strName As String    'Name for system, site, group, etc
    End Structure

    ' Structure to hold configuration of a system. That is the system database - what sites are to be
    ' and what groups are to be scanned

    Private Structure SYSTEM_MAP
        Dim strName As String
        ''' <summary>
        ''' Count of filled entries in udtSites, which is also the next index AddSite writes to.
        ''' </summary>
        Dim intSites As Integer
        Dim udtSites() As CONFIG

        Dim intGroups As Integer
        Dim udtGroups() As CONFIG
    End Structure

    ''' <summary>
    ''' After Load the array udtSystemMaps holds exactly this many entries, since each one is added
    ''' with ReDim Preserve before the count goes up.
    ''' </summary>
    Private intSystemMaps As Integer        'Number of systems expected for map

    ' Array to hold the multi levels of site and group i.e. an expected database
    Private udtSystemMaps() As SYSTEM_MAP
#End Region
#Region "Utility Functions"

    ' Copy a system (site and group) configuration from one structure to another
    Private Sub CopyMap(ByVal udtSrc As SYSTEM_MAP, ByRef udtDst As SYSTEM_MAP)
        Dim intMap As Integer  ' Misc index

        With udtDst
            .strName = udtSrc.strName

            .intSites = udtSrc.intSites
            ' New arrays are made rather than assigning the source arrays, because arrays are
            ' reference types and a plain structure assignment would leave two maps sharing one
            ' array; a count of zero gives an empty array.
            ReDim .udtSites(.intSites - 1)

            For intMap = 0 To .intSites - 1
                .udtSites(intMap) = udtSrc.udtSites(intMap)
            Next

            .intGroups = udtSrc.intGroups
            ReDim .udtGroups(.intGroups - 1)

            For intMap = 0 To .intGroups - 1
                .udtGroups(intMap) = udtSrc.udtGroups(intMap)
            Next
        End With


    End Sub

    ' Add a site to the system database
    Private Sub AddSite(ByVal intSystem As Integer, ByVal intKey As Integer, ByVal strName As String)
        With udtSystemMaps(intSystem)
            ' Grows the array by one while keeping existing entries; this also works on the first
            ' call, when the array is still Nothing.
            ReDim Preserve .udtSites(.intSites)
            .udtSites(.intSites).intKey = intKey
            .udtSites(.intSites).strName = strName
            .intSites = .intSites + 1
        End With
    End Sub

    ' Add a group to the system database

    Private Sub AddGroup(ByVal intSystem As Integer, ByVal intKey As Integer, ByVal strName As String)
        With udtSystemMaps(intSystem)
            ReDim Preserve .udtGroups(.intGroups)
            .udtGroups(.intGroups).intKey = intKey
            .udtGroups(.intGroups).strName = strName
            .intGroups = .intGroups + 1
        End With
    End Sub
#End Region
#Region "Form Functions"
    Private Sub frmScannerMap_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the position that FormRestorePosition reads back in Load.
        FormSavePosition(Me)
    End Sub
    Private Sub frmScannerMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intSys As Integer           ' Misc index
        Dim intSite As Integer
        Dim intSubSite As Integer

        Dim intSystem As Integer        'Misc index
        Dim udtCopyOfMap As SYSTEM_MAP  ' Temp holder when sorting
        Dim fChanges As Boolean     ' Used with alorithm for sorting the map
        Dim intSite1 As Integer   ' Lowest site key for site set
        Dim intSite2 As Integer
        Dim strLine As String
        Dim strGroupCells As String
        Dim intLowestKey As Integer
        Dim intSplashTimeout As Integer

        udtCopyOfMap = New SYSTEM_MAP

        SetFormCaption(Me)
        FormRestorePosition(Me, True)

        ' load system map with sites and groups in order of (system) name
        intSystemMaps = 0
        ' Cleared on every load so the map is rebuilt from the current udtSystems rather than
        ' appended to.
        udtSystemMaps = Nothing

        For intSys = 0 To intSystems - 1
            With udtSystems(intSys)
                ReDim Preserve udtSystemMaps(intSystemMaps)
                udtSystemMaps(intSystemMaps).strName = .strSystemName

                For intSite = 0 To .intSites - 1
                    ' Sites are keyed by their quick key, groups below by their own key.
                    AddSite(intSystemMaps, .udtSites(intSite).intQuickKey, .udtSites(intSite).strName)
                Next

                For intSite = 0 To .intGroups - 1
                    AddGroup(intSystemMaps, .udtGroups(intSite).intKey, .udtGroups(intSite).strName)
                Next

                intSystemMaps = intSystemMaps + 1
            End With
        Next

        ' Now rearrange system in system map by site order
        Do
            fChanges = False

            ' Each pass compares neighbouring systems by lowest site key, with ties decided by a
            ' case-insensitive name compare; passes repeat until one ends with nothing flagged.
            For intSystem = 0 To intSystemMaps - 2
                With udtSystemMaps(intSystem)
                    ' 1000 is the start value, so a system with no sites, or only -1 keys, ranks
                    ' after any system with a key below 1000; for example keys -1, 7, 3 give 3.
                    intLowestKey = 100 * 10

                    For intSubSite = 0 To .intSites - 1
                        If .udtSites(intSubSite).intKey <> -1 Then
                            If .udtSites(intSubSite).intKey < intLowestKey Then intLowestKey = .udtSites(intSubSite).intKey
                        End If
                    Next

                    intSite1 = intLowestKey

                    With udtSystemMaps(intSystem + 1)
                        intLowestKey = 100 * 10

                        For intSubSite = 0 To .intSites - 1
                            If .udtSites(intSubSite).intKey <> -1 Then
                                If .udtSites(intSubSite).intKey < intLowestKey Then intLowestKey = .udtSites(intSubSite).intKey
                            End If
                        Next

                        intSite2 = intLowestKey
                    End With

                    If intSite2 = intSite1 Then
                        If StrComp(udtSystemMaps(intSystem).strName, udtSystemMaps(intSystem + 1).strName, vbTextCompare) > 0 Then
                            fChanges = True
                        End If
                    ElseIf intSite2 < intSite1 Then
                        fChanges = True
                    End If

                    If fChanges Then
                        ' Three-step swap through udtCopyOfMap, done with CopyMap so each slot
                        ' ends up owning its own arrays.
                        CopyMap(udtSystemMaps(intSystem), udtCopyOfMap)
                        CopyMap(udtSystemMaps(intSystem + 1), udtSystemMaps(intSystem))
                        CopyMap(udtCopyOfMap, udtSystemMaps(intSystem + 1))
                    End If
                End With
            Next
        Loop Until Not fChanges

        intSplashTimeout = 0
        For intSystem = 0 To intSystemMaps - 1
            intSubSite = 0
            intSite = 0

            With udtSystemMaps(intSystem)
                ' One row per entry of the longer list: 2 sites and 3 groups give 3 rows, the last
                ' with empty site cells.
                Do While ((intSubSite < .intSites) Or (intSite < .intGroups))

                    strLine = ""
                    strGroupCells = ""

                    If intSubSite < .intSites Then
                        strLine = "" & vbTab & .udtSites(intSubSite).strName & vbTab & _
                                  IIf(.udtSites(intSubSite).intKey = -1, "", .udtSites(intSubSite).intKey.ToString)
                        intSubSite = intSubSite + 1
                    End If

                    If intSite < .intGroups Then
                        ' With no site on this row, two tabs stand in for the site name and key
                        ' cells so the group still lands in the group columns.
                        If strLine.Length = 0 Then strGroupCells = vbTab & vbTab
                        strGroupCells = strGroupCells & "" & vbTab & .udtGroups(intSite).strName & vbTab & _
                                    IIf(.udtGroups(intSite).intKey = -1, "", .udtGroups(intSite).intKey.ToString)
                        intSite = intSite + 1
                    End If
                    ' Every row starts with the system name, so each line can be read without the
                    ' rows above it.
                    GridAddRow(grdMap, .strName & strLine & strGroupCells)
                Loop
            End With
        Next
    End Sub

    Private Sub frmScannerMap_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimized, the client area has no size and the sums below would give zero or negative
        ' grid sizes.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        With Me
            ' Keeps a margin equal to the grid's Left offset on both sides and at the bottom.
            grdMap.Width = .ClientRectangle.Width - (grdMap.Left * 2)
            grdMap.Height = .ClientRectangle.Height - (grdMap.Top + grdMap.Left)
        End With
    End Sub
#End Region

#Region "Menus Functions"
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        ' Hiding does not raise FormClosing, so the position is saved only when the form is really
        ' closed.
        Me.Hide()
    End Sub

    Private Sub mnuCopyGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyGrid.Click
        CopyGrid(grdMap, "")
    End Sub
#End Region
End Class
