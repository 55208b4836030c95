' Declares the fields and controls of a Windows Forms player window that lists WAV files, index
' entries and search results in grids, with buttons, scroll bars and a playback timer. The
' constructor calls InitializeComponent, which creates the control fields declared at the end. The
' private fields in the middle are form-level state shared by every member of the class: flags,
' layout measurements, current file paths, positions and dynamic arrays of segments, files and
' search items. Dispose releases the designer's component container only on an explicit dispose,
' then always passes the call on to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPlayer
	Inherits System.Windows.Forms.Form
	
	'constants for use in index list
	Private Const PLAYED As String = "*"
	
	''' <summary>
	''' Zero-based column positions: 0, 1 and 2 address the first three columns of a grid's Cells
	''' collection, in the order timestamp, length, comments.
	''' </summary>
	Private Const COL_TIMESTAMP As Integer = 0
	Private Const COL_LENGTH As Integer = 1
	Private Const COL_COMMENTS As Integer = 2
	
	'capture verification information
	Private blnWorking As Boolean
	Private blnInLoad As Boolean
	Private blnSearchEnabled As Boolean
	'resizing variables
	Private blnSingleSegment As Boolean
	''' <summary>
	''' Plain Integer and Double fields start at zero until assigned, so any measurement here reads
	''' as 0 if it is used before being set.
	''' </summary>
	Private intMinX As Integer
	Private intTitleBar As Integer
	Private intIndexMargin As Integer
	Private intFormBorder As Integer
	Private intVolumeMargin As Integer
	Private dblVolumeScale As Double
	Private intFrameMargin As Integer
	
	'index file (index list properties
	Private blnIndexChanged As Boolean
	Private strCurrWAVFile As String 'current wav file
	Private strCurrIDXFile As String 'current index file
	
	'playback information
	Private blnPlaying As Boolean
	Private intWAVLength As Integer
	
	'positioning control variables
	Private intScale As Integer
	Private intIndexRows As Integer
	''' <summary>
	''' Starts at -1, which no zero-based array index can equal, so the initial value cannot point
	''' at a real entry.
	''' </summary>
	Private intCurrentSegment As Integer = -1
	''' <summary>
	''' Both ends start at 0, so the initial range has zero width.
	''' </summary>
	Private intRepeatBeg As Integer = 0
	Private intRepeatEnd As Integer = 0
	Private intWAVSize As Integer
	Private intIndexSize As Integer
	Private udtIndexSelect As modDataGrid.GRID_SELECTION
	
	'current segments for playback
	'and file listing
	Private intCurrSegments As Integer
	''' <summary>
	''' Declared without bounds, so the array is Nothing until it is given a size; indexing it or
	''' calling UBound on it before then throws.
	''' </summary>
	Private udtCurrSegments() As SEGMENT
	
	'files information
	Private intFiles As Integer
	''' <summary>
	''' Like the segment array, this is Nothing until sized, so code must size it before touching
	''' any element.
	''' </summary>
	Private udtFiles() As FILE_INFO
	''' <summary>
	''' Same -1 starting value as intCurrentSegment, lying outside any zero-based index into
	''' udtFiles.
	''' </summary>
	Private intLoadedFile As Integer = -1
	
	'information for track related functions
	Private intSearchIndex As Integer
	Private intSearchItems As Integer
	''' <summary>
	''' Also Nothing until sized; its count and the current position are held in the two Integer
	''' fields above rather than taken from the array.
	''' </summary>
	Private udtSearchItems() As SEARCH_ITEM
	
	Public Sub New()
		' The base Form must be constructed first; InitializeComponent then creates the controls,
		' so every control field below is Nothing until that call returns.
		MyBase.New()
		
		InitializeComponent()
	End Sub
	
	'Form overrides dispose to clean up the component list
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call; on the finalizer path managed
		' objects may already be collected, so the container is left alone.
		If Disposing Then
			' The container can be Nothing, so the check avoids a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs on both paths so the base Form always releases its window handle and child
		' controls, even when the container was skipped.
		MyBase.Dispose(Disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no method can attach to its events through a Handles clause.
	''' </summary>
	Public tipPlayer As System.Windows.Forms.ToolTip
	Public WithEvents fraSplit As System.Windows.Forms.Panel
	Public WithEvents fraSearch As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrevSegment As System.Windows.Forms.Button
	Public WithEvents cmdNextSegment As System.Windows.Forms.Button
	Public WithEvents vsbVolume As System.Windows.Forms.VScrollBar
	Public WithEvents cmdComment As System.Windows.Forms.Button
	Public WithEvents cmdCutSegment As System.Windows.Forms.Button
	Public WithEvents cmdFastForward As System.Windows.Forms.Button
	Public WithEvents cmdReverse As System.Windows.Forms.Button
	Public WithEvents cmdPlay As System.Windows.Forms.Button
	Public WithEvents cmdStop As System.Windows.Forms.Button
	Public WithEvents cmdRewind As System.Windows.Forms.Button
	Public WithEvents hsbTime As System.Windows.Forms.HScrollBar
	Public WithEvents lblSegmentComment As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblSegmentPos As System.Windows.Forms.Label
	Public WithEvents lblVolume5 As System.Windows.Forms.Label
	Public WithEvents lblVolume4 As System.Windows.Forms.Label
	Public WithEvents lblVolume3 As System.Windows.Forms.Label
	Public WithEvents lblVolume2 As System.Windows.Forms.Label
	Public WithEvents lblVolume1 As System.Windows.Forms.Label
	Public WithEvents lblVolume0 As System.Windows.Forms.Label
	Public WithEvents lblPosition As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblLength As System.Windows.Forms.Label
	Public WithEvents fraSegments As System.Windows.Forms.GroupBox
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update these controls
	''' without marshalling across threads.
	''' </summary>
	Public WithEvents tmrPlayBack As System.Windows.Forms.Timer
	Public WithEvents cmdLockout As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	''' <summary>
	''' Friend limits these fields to the same assembly, while the Public ones above are reachable
	''' from any assembly that holds a reference to the form.
	''' </summary>
	Friend WithEvents grdIndex As System.Windows.Forms.DataGridView
	Friend WithEvents grdWavFiles As System.Windows.Forms.DataGridView
	Friend WithEvents lblComments As System.Windows.Forms.Label
	Friend WithEvents grdSearch As System.Windows.Forms.DataGridView
	Friend WithEvents colSrchSystem As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSrchID As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSrchTime As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSrchLength As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSrchDescription As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents mnuPlayStatus As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents colSystem As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSquelch As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colSize As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colStartTime As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colFileTime As System.Windows.Forms.DataGridViewTextBoxColumn
	''' <summary>
	''' Each ContextMenuStrip shows its items when opened; the ToolStripMenuItem fields that follow
	''' are its entries, with ToolStripSeparator fields drawing dividers between groups.
	''' </summary>
	Friend WithEvents cmsFiles As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuSquelch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuSize As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDescription As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDateTime As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuFilesCancel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents VisibleFieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents colTimeStamp As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colLength As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colComments As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents mnuSingleSegment As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmsSegments As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuTimeSearch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuSegmentsCancel As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' A HelpProvider supplies help for the controls it is configured for, typically when the user
	''' presses F1.
	''' </summary>
	Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
	Friend WithEvents mnuCopyComment As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuSearchAllUIDs As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuSearchSelectedUIDs As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents fraTGFilter As System.Windows.Forms.GroupBox
	Friend WithEvents fraSearchType As System.Windows.Forms.GroupBox
	Friend WithEvents cmdSearch As System.Windows.Forms.Button
	''' <summary>
	''' The two check boxes are separate controls, so either, both or neither can be checked at the
	''' same time.
	''' </summary>
	Friend WithEvents chkSearchUnitID As System.Windows.Forms.CheckBox
	Friend WithEvents chkSearchTime As System.Windows.Forms.CheckBox
	Friend WithEvents fraUnitID As System.Windows.Forms.GroupBox
	Friend WithEvents fraTime As System.Windows.Forms.GroupBox
	Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuCopyIndex As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmsSearch As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuCopySearch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CancelToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmsWavFiles As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuCopyWavFiles As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
