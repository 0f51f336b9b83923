<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls directly, and WithEvents lets
    ''' methods bind to their events through Handles clauses, so storing a different control in one
    ''' of these fields moves those handlers to that control.
    ''' </summary>
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPanel9Fix1 As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents MenuStripHome As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainerLog As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerLogSub As System.Windows.Forms.SplitContainer
    Friend WithEvents btnLogKind1 As System.Windows.Forms.Button
    Friend WithEvents btnLogKind2 As System.Windows.Forms.Button
    Friend WithEvents btnLogKind3 As System.Windows.Forms.Button
    Friend WithEvents SplitContainerCommon As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerBackup As System.Windows.Forms.SplitContainer
    Friend WithEvents btnSetCommon1 As System.Windows.Forms.Button
    Friend WithEvents btnSetBackup1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainerWelcome As System.Windows.Forms.SplitContainer
    Friend WithEvents btnWelcome As System.Windows.Forms.Button
    Friend WithEvents ManagedPanel3 As PanelController.Controls.ManagedPanel
    Friend WithEvents ToolStripMenuItem_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Backup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Restore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Option As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Log As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_ChgMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_SubHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogBk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Easy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_GenAndShutdown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Security As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogOp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_LogUd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Folder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_MailAndInternet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnComm23 As System.Windows.Forms.Button
    Friend WithEvents btnComm22 As System.Windows.Forms.Button
    Friend WithEvents btnComm21 As System.Windows.Forms.Button
    Friend WithEvents btnEditSet As System.Windows.Forms.Button
    ''' <summary>
    ''' ProgressStep is both the namespace and the class name here, so both parts are written to
    ''' reach the control type; SetBackupFrom and SetBackupTo below are named the same way.
    ''' </summary>
    Friend WithEvents ProgressStep1 As ProgressStep.ProgressStep
    Friend WithEvents btnComm31 As System.Windows.Forms.Button
    Friend WithEvents btnComm32 As System.Windows.Forms.Button
    Friend WithEvents btnComm33 As System.Windows.Forms.Button
    Friend WithEvents TabBackupFrom As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The enmPage enum that eButtonSet3 uses is nested inside this same SetBackupFrom class.
    ''' </summary>
    Friend WithEvents SetBackupFrom1 As SetBackupFrom.SetBackupFrom
    Friend WithEvents ProgressStep2 As ProgressStep.ProgressStep
    Friend WithEvents btnSetBackup2 As System.Windows.Forms.Button
    Friend WithEvents lblGeneration As System.Windows.Forms.Label
    ''' <summary>
    ''' ImageList entries are looked up by position, so reordering or removing images shifts every
    ''' ImageIndex that refers to them.
    ''' </summary>
    Friend WithEvents ImageListForTreeView As System.Windows.Forms.ImageList
    ''' <summary>
    ''' An ImageList can also be looked up by key, and keys survive reordering; only lookups by
    ''' index shift when images move.
    ''' </summary>
    Friend WithEvents ImageListForIcon As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ColumnHeader21 is the only column field declared for this list view, and in Details view a
    ''' subitem past the last column is not shown, so the columns must keep pace with the subitems
    ''' added to each item.
    ''' </summary>
    Friend WithEvents ListViewRestore2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnUpperFolder As System.Windows.Forms.Button
    Friend WithEvents grpBoxPanel8Part4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ListBox accepts duplicate items, and Items.Remove takes out only the first equal item, so
    ''' duplicates stay out only if they are checked for before an item is added.
    ''' </summary>
    Friend WithEvents ListBoxExt As System.Windows.Forms.ListBox
    Friend WithEvents btnAddExt As System.Windows.Forms.Button
    Friend WithEvents txtAddExt As System.Windows.Forms.TextBox
    Friend WithEvents btnDelExt As System.Windows.Forms.Button
    Friend WithEvents btnPanel5OK As System.Windows.Forms.Button
    Friend WithEvents btnPanel5Cancel As System.Windows.Forms.Button
    Friend WithEvents grpBoxPanel8Part3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons that share one parent container clear each other when one is checked, so these
    ''' two act as a single choice only while they have the same parent.
    ''' </summary>
    Friend WithEvents rdbGeneration2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGeneration1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpBoxPanel8Part1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxRejectHide As System.Windows.Forms.CheckBox
    Friend WithEvents PanelOption3 As System.Windows.Forms.Panel
    Friend WithEvents btnPanel7OK As System.Windows.Forms.Button
    Friend WithEvents btnPanel7Cancel As System.Windows.Forms.Button
    Friend WithEvents grpBoxLog As System.Windows.Forms.GroupBox
    Friend WithEvents picLoad As System.Windows.Forms.PictureBox
    Friend WithEvents lblLv0 As System.Windows.Forms.Label
    Friend WithEvents lblLv1 As System.Windows.Forms.Label
    Friend WithEvents lblLv2 As System.Windows.Forms.Label
    Friend WithEvents lblLv3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' TrackBar.Value is an Integer held between Minimum and Maximum, and setting it outside that
    ''' range throws an ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents TrackBarLv As System.Windows.Forms.TrackBar
    Friend WithEvents btnOpenFolderForLog As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, so it must be converted
    ''' before it goes into an integer setting, and that conversion rounds away any fraction.
    ''' </summary>
    Friend WithEvents nudSaveInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFixLog2 As System.Windows.Forms.Label
    Friend WithEvents lblFilLog1 As System.Windows.Forms.Label
    Friend WithEvents txtSaveLogPath As System.Windows.Forms.TextBox
    Friend WithEvents grpBoxAuto As System.Windows.Forms.GroupBox
    Friend WithEvents lblPanel8At0 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At1 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At2 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8At3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Integer Value fits the UInt16 fields below without overflow only while Minimum is at
    ''' least 0 and Maximum is at most 65535.
    ''' </summary>
    Friend WithEvents TrackBarAutoCompleter As System.Windows.Forms.TrackBar
    Friend WithEvents grpBoxSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents lblPanel8Bk1 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Bk2 As System.Windows.Forms.Label
    Friend WithEvents lblPanel8Bk3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents grpBoxPanel8Part2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkBoxTimeStampFAT As System.Windows.Forms.CheckBox
    Friend WithEvents pnlGraphicLeft As System.Windows.Forms.Panel
    Friend WithEvents UserControlSupport As AirBackSupport.userControlSupport
    Friend WithEvents btnLowerFolder As System.Windows.Forms.Button
    ''' <summary>
    ''' A ToolTip is a component, not a control: the tip text for each control is registered through
    ''' it with SetToolTip rather than set as a property of the control itself.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblCntGen As System.Windows.Forms.Label
    Friend WithEvents btnSetProxy As System.Windows.Forms.Button
    Friend WithEvents lblVector As System.Windows.Forms.Label
    Friend WithEvents btnAccessVector As System.Windows.Forms.Button

#Region "Declare/Enum"

    ''' <summary>
    ''' These start at the zero value of their enmPage enums until they are assigned.
    ''' </summary>
    Private eButtonSet2 As SetBackupTo.SetBackupTo.enmPage
    Private eButtonSet3 As SetBackupFrom.SetBackupFrom.enmPage

    ''' <summary>
    ''' Both lists stay Nothing until they are constructed, so Count or Add on them before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Private _SetBackupTo As List(Of SetBackupTo.SetBackupTo)
    Private _SetBackupFrom As List(Of SetBackupFrom.SetBackupFrom)
    ''' <summary>
    ''' Both tab page managers are reference fields too, so they also stay Nothing until they are
    ''' assigned.
    ''' </summary>
    Private _TabPageManagerTo As TabPageManager
    Private _TabPageManagerFrom As TabPageManager
    ''' <summary>
    ''' Point is a value type and starts as (0, 0), which is indistinguishable from a real hit at
    ''' the top-left corner.
    ''' </summary>
    Private _ListViewHitPoint As Point
    ''' <summary>
    ''' Like the other unbounded arrays here, these stay Nothing until they are assigned or ReDim'd.
    ''' </summary>
    Private _lstDrive() As String
    Private _StatusMonitorBk() As UserStatusMonitor
    Private _StatusMonitorRt() As UserStatusMonitor
    ''' <summary>
    ''' UInt16 holds only 0 to 65535, so converting a negative or larger Integer into this field (a
    ''' TrackBar value, for example) throws an OverflowException unless integer overflow checks are
    ''' turned off; it starts at 0.
    ''' </summary>
    Private _autoCompleter As UInt16
    ''' <summary>
    ''' _backupSpeed has the same 0 to 65535 range and the same overflow rule as _autoCompleter, and
    ''' it also starts at 0.
    ''' </summary>
    Private _backupSpeed As UInt16
    ''' <summary>
    ''' Starts False until it is assigned.
    ''' </summary>
    Private _timeStampFAT As Boolean
    ''' <summary>
    ''' Image holds GDI+ resources until it is disposed, and replacing this reference does not
    ''' dispose the earlier image.
    ''' </summary>
    Private _imgPanelHomeSave As Image
#End Region

End Class
