' Declares the shared records that import code fills. There are two module-level instances: one
' holds a flat channel list, and the other holds a three-level tree of categories, subcategories
' and IDs. Each array sits beside an integer count field.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modImport

    ''' <summary>
    ''' Import mode constants; both import records carry an intImportMode field.
    ''' </summary>
    Public Const IMPORT_ADDNEW As Integer = 0
    Public Const IMPORT_OVERWRITE As Integer = 1

    Public udtFileImport As FILE_IMPORT
    Public udtRRImport As RR_IMPORT

    Public Structure FILE_IMPORT
        Dim strSystemName As String
        Dim intSystemType As Integer
        Dim intImportMode As Integer
        Dim intChannels As Integer
        Dim udtChannels() As CHANNEL
    End Structure

    Public Structure RR_IMPORT
        Dim strSystemName As String
        Dim intSystemType As Integer
        Dim intSystemID As Integer
        Dim intImportMode As Integer
        Dim intCATs As Integer
        Dim udtCATs() As CAT
        ''' <summary>
        ''' Resets the ID, name and category list but leaves intSystemType and intImportMode as they
        ''' were, so callers must set those separately.
        ''' </summary>
        Public Sub Initialize()
            intSystemID = 0
            strSystemName = ""
            intCATs = 0
            udtCATs = Nothing
        End Sub
    End Structure

    Public Structure CAT
        Dim intCID As Integer
        Dim strName As String
        Dim intSUBCATs As Integer
        Dim udtSUBCATs() As SUBCAT
    End Structure

    Public Structure SUBCAT
        Dim intSCID As Integer
        Dim strName As String
        Dim intIDs As Integer
        Dim udtIDs() As RR_ID
    End Structure

    Public Structure RR_ID
        ''' <summary>
        ''' Unsigned, so IDs above the signed Integer range still fit.
        ''' </summary>
        Dim intID As UInteger
        Dim strDescription As String
        Dim blnSelected As Boolean
    End Structure

End Module
