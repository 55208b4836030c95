Option Strict On
Option Explicit On 
Option Compare Binary

Imports System.IO

Module modHelp

'=========================================================================
' Help file functions.
' The help file is embedded as a resource and written out to
' strHelpFile when no external copy of the same size is present.
'=========================================================================

Const strModule As String = "modHelp"

Public Sub CreateHelp()
    ' Extracts the internally embedded help file to the
    ' external help location.  This allows external updating
    ' of the help file.

    Dim hndFile As Integer
    Dim intFileSize As Integer
    Dim flePresent As FileInfo

    Try
        '' if the external file exists, and is the right size,
        '' use it
        If FileExists(strHelpFile) Then
            '' determine embedded help file size
            intFileSize = My.Resources.IDTrackerIIIHelp.Length
            ' Only the size is compared, so an external copy with different content but the same
            ' byte count is kept as it is.
            flePresent = FileIO.FileSystem.GetFileInfo(strHelpFile)
            ' Only delete the file if the Help file is a different size than
            ' the embedded help file.
            If intFileSize = flePresent.Length Then
                Exit Sub
            End If
            ' Deleted first because Binary mode opens an existing file without truncating it, so a
            ' shorter copy would keep old trailing bytes.
            FileIO.FileSystem.DeleteFile(strHelpFile)
        End If

        '' embedded help file doesn't exist or needs updating
        '' create an external working copy from the embedded resource

        'assign the next file handle to hndFile
        hndFile = FreeFile()

        'open the file for binary access
        FileSystem.FileOpen(hndFile, strHelpFile, OpenMode.Binary)

        'put the resource data into a new file
        FileSystem.FilePut(hndFile, My.Resources.IDTrackerIIIHelp)

        'close the file
        FileSystem.FileClose(hndFile)

    Catch ex As Exception
        If hndFile <> 0 Then FileSystem.FileClose(hndFile)
        ' Failures are shown to the user, not rethrown, so the file may then be missing or partly
        ' written.
        frmError.Display(strAppTitle, "Error generating help file: " & strHelpFile, ex, strModule, "CreateHelp", Nothing)
    End Try
End Sub

End Module
