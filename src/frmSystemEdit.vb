' Declares the designer-managed half of a Windows Forms dialog. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container
' before the base form. The fields hold the form's controls: buttons, labels, a display checkbox,
' a checked list, grid column objects, and four context menus, each with a copy item, a separator
' and a cancel item. The private fields after them hold the dialog's editing state and grid column
' indexes.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSystemEdit
    Inherits System.Windows.Forms.Form
    'Dialog for editing system information

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates the child controls
        ' and adds them to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on explicit disposal, when Disposing is True,
        ' because during finalization they may already have been collected; the Nothing check
        ' covers a form whose container was never created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, whichever branch was taken, so the window handle and child
        ' controls are released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public tipSystemSettings As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents lblSystemFile As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lblSystemType As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblSystemName As System.Windows.Forms.Label
    Friend WithEvents chkDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIdentified As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPriority As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colSquelch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComments As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSites As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdViewLog As System.Windows.Forms.Button
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents lstIDLimits As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmsUnitIDs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyUIDs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdFrequencies As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyFrequencies As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsChannels As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyChannels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdLockouts As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyLockouts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The fields from here on are plain private state, not designer controls, so the designer does
    ''' not rewrite them.
    ''' </summary>
    Private udtEditSys As modSystems.SYSTEM_STRUCT
    Private blnModified As Boolean = False
    Private blnLoadingIDs As Boolean = False
    Private intEditSystem As Integer
    Private intEditID As Integer
    Private intListType As Integer
    Private intSystemType As Integer

    Private intChannels As Integer
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until an array is assigned or ReDim'd; indexing it
    ''' before then throws.
    ''' </summary>
    Private udtChannels() As modSystems.CHANNEL
    Private udtChanSelect As modDataGrid.GRID_SELECTION
    Private udtFreqSelect As modDataGrid.GRID_SELECTION
    Private udtRadioSelect As modDataGrid.GRID_SELECTION

    'datagridview columns
    Private Const CS_ID As Integer = 0
    ''' <summary>
    ''' The column constants are zero-based positions 0 through 6, so a row's cells can be addressed
    ''' by index; for example, Cells(CS_SQUELCH) is the fifth cell. Reordering the grid's columns
    ''' means changing these values to match.
    ''' </summary>
    Private Const CS_DESCRIPTION As Integer = 1
    Private Const CS_IDENTIFY As Integer = 2
    Private Const CS_PRIORITY As Integer = 3
    Private Const CS_SQUELCH As Integer = 4
    Private Const CS_COMMENTS As Integer = 5
    Private Const CS_SITES As Integer = 6

End Class
