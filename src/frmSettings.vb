' Holds the control and field declarations for the settings form, plus its constructor and
' disposal. The constructor runs InitializeComponent before anything else touches the declared
' controls. Dispose releases the components container and then the base form. The column constants
' and the loading flag are private state shared by the form's other members.
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public tipGlobalSettings As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handler methods attach to these buttons through Handles clauses.
    ''' </summary>
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents colUser As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fraBankMapping As System.Windows.Forms.GroupBox
    Friend WithEvents tabLogRecord As System.Windows.Forms.TabPage
    Friend WithEvents fraUserFormat As System.Windows.Forms.GroupBox
    Friend WithEvents lstTitleBarFormat As System.Windows.Forms.ListBox
    Friend WithEvents lstFormatItems As System.Windows.Forms.ListBox
    Friend WithEvents cmdFormatDown As System.Windows.Forms.Button
    Friend WithEvents cmdFormatUp As System.Windows.Forms.Button
    Friend WithEvents cmdFormatRight As System.Windows.Forms.Button
    Friend WithEvents cmdFormatLeft As System.Windows.Forms.Button
    Friend WithEvents chkTranslateUIDs As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnidentified As System.Windows.Forms.TextBox
    Friend WithEvents txtColorSample As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents HTMLHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lblAudioPath As System.Windows.Forms.Label
    Friend WithEvents lblDataPath As System.Windows.Forms.Label
    Friend WithEvents lblIniFile As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each of the two context menus pairs a copy item with a separator and a cancel item.
    ''' </summary>
    Friend WithEvents cmsSystems As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopySystems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsKeyMap As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyKeyMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

    'Tracks whether all systems are being loaded into frmSettings
    Private blnLoadingSystems As Boolean = False

    'Columns in grdSystems
    Private Const CS_SYSTEM As Integer = 0
    ''' <summary>
    ''' These indices must match the order of the columns in grdSystems, so CS_SELECTED = 3 reads
    ''' the fourth column; reordering columns without updating them reads the wrong cells.
    ''' </summary>
    Private Const CS_IDs As Integer = 1
    Private Const CS_SYSTYPE As Integer = 2
    Private Const CS_SELECTED As Integer = 3

    Private _DisplayTab As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False the call comes from finalization, so managed components are left
        ' alone; components can also be Nothing when no component used the container.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path so the form's own resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
