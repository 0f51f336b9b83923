Partial Class frmHome
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHome))
        Me.ToolStripMenuItem_File = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Import = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Export = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_End = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Backup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Folder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_MailAndInternet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Option = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_GenAndShutdown = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Security = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Log = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogBk = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogOp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_LogUd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_ChgMode = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Easy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_SubHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Version = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainerBackup = New System.Windows.Forms.SplitContainer
        Me.btnSetBackup1 = New System.Windows.Forms.Button
        Me.btnSetBackup2 = New System.Windows.Forms.Button
        Me.SplitContainerCommon = New System.Windows.Forms.SplitContainer
        Me.btnSetCommon1 = New System.Windows.Forms.Button
        Me.SplitContainerCommonSub = New System.Windows.Forms.SplitContainer
        Me.btnSetCommon2 = New System.Windows.Forms.Button
        Me.btnSetCommon3 = New System.Windows.Forms.Button
        Me.SplitContainerLog = New System.Windows.Forms.SplitContainer
        Me.btnLogKind1 = New System.Windows.Forms.Button
        Me.SplitContainerLogSub = New System.Windows.Forms.SplitContainer
        Me.btnLogKind2 = New System.Windows.Forms.Button
        Me.btnLogKind3 = New System.Windows.Forms.Button
        Me.SplitContainerWelcome = New System.Windows.Forms.SplitContainer
        Me.btnWelcome = New System.Windows.Forms.Button
        Me.btnEditSet = New System.Windows.Forms.Button
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListForIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListForLog = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrWatch = New System.Windows.Forms.Timer(Me.components)
        Me.ImageSelectIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListForSelect = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainerRestore = New System.Windows.Forms.SplitContainer
        Me.btnRestoreAndDel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLowerFolder = New System.Windows.Forms.Button
        Me.btnUpperFolder = New System.Windows.Forms.Button
        Me.ManagePanels = New PanelController.Controls.PanelManager
        Me.ManagedPanel1 = New PanelController.Controls.ManagedPanel
        Me.PanelHome = New System.Windows.Forms.Panel
        Me.lblFixVer = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.PanelButton6 = New System.Windows.Forms.Panel
        Me.PanelButton5 = New System.Windows.Forms.Panel
        Me.PanelButton4 = New System.Windows.Forms.Panel
        Me.PanelButton3 = New System.Windows.Forms.Panel
        Me.PanelButton2 = New System.Windows.Forms.Panel
        Me.PanelButton1 = New System.Windows.Forms.Panel
        Me.ManagedPanel2 = New PanelController.Controls.ManagedPanel
        Me.ProgressStep2 = New ProgressStep.ProgressStep
        Me.TabBackupFrom = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.SetBackupFrom1 = New SetBackupFrom.SetBackupFrom
        Me.btnComm31 = New System.Windows.Forms.Button
        Me.btnComm32 = New System.Windows.Forms.Button
        Me.btnComm33 = New System.Windows.Forms.Button
        Me.ManagedPanel3 = New PanelController.Controls.ManagedPanel
        Me.TabBackupTo = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnComm23 = New System.Windows.Forms.Button
        Me.btnComm22 = New System.Windows.Forms.Button
        Me.btnComm21 = New System.Windows.Forms.Button
        Me.ProgressStep1 = New ProgressStep.ProgressStep
        Me.ManagedPanel4 = New PanelController.Controls.ManagedPanel
        Me.PanelRestore1 = New System.Windows.Forms.Panel
        Me.btnDoDelete = New System.Windows.Forms.Button
        Me.btnDoRestore = New System.Windows.Forms.Button
        Me.grpBoxPanel3Dst = New System.Windows.Forms.GroupBox
        Me.txtRestoreFolderPath = New System.Windows.Forms.TextBox
        Me.rdbRestoreSelect2 = New System.Windows.Forms.RadioButton
        Me.rdbRestoreSelect1 = New System.Windows.Forms.RadioButton
        Me.btnRestoreOpenFolder = New System.Windows.Forms.Button
        Me.grpBoxPanel3Src = New System.Windows.Forms.GroupBox
        Me.lblCntGen = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.lblHit = New System.Windows.Forms.Label
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.btnReleaseKey = New System.Windows.Forms.Button
        Me.cmbSetHide = New System.Windows.Forms.ComboBox
        Me.lblFolderKeep = New System.Windows.Forms.Label
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.ListViewRestore2 = New System.Windows.Forms.ListView
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.lblGeneration = New System.Windows.Forms.Label
        Me.btnPanel4Rev = New System.Windows.Forms.Button
        Me.btnPanel4For = New System.Windows.Forms.Button
        Me.lblPanel3Fix1 = New System.Windows.Forms.Label
        Me.btnPanel4Next = New System.Windows.Forms.Button
        Me.btnPanel4Prev = New System.Windows.Forms.Button
        Me.btnPanel4Search = New System.Windows.Forms.Button
        Me.ListViewRestore1 = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.TreeViewRestore = New System.Windows.Forms.TreeView
        Me.lblPanel3Fix2 = New System.Windows.Forms.Label
        Me.cmbSelBackupSet = New System.Windows.Forms.ComboBox
        Me.ManagedPanel5 = New PanelController.Controls.ManagedPanel
        Me.PanelOption1 = New System.Windows.Forms.Panel
        Me.btnSetProxy = New System.Windows.Forms.Button
        Me.grpBoxPanel8Part2 = New System.Windows.Forms.GroupBox
        Me.chkBoxTimeStampFAT = New System.Windows.Forms.CheckBox
        Me.grpBoxPanel8Part7 = New System.Windows.Forms.GroupBox
        Me.btnOpenFolderForMailerTemp = New System.Windows.Forms.Button
        Me.lblPanel8Fix4 = New System.Windows.Forms.Label
        Me.txtMailTmpPath = New System.Windows.Forms.TextBox
        Me.grpBoxPanel8Part4 = New System.Windows.Forms.GroupBox
        Me.ListBoxExt = New System.Windows.Forms.ListBox
        Me.btnAddExt = New System.Windows.Forms.Button
        Me.txtAddExt = New System.Windows.Forms.TextBox
        Me.btnDelExt = New System.Windows.Forms.Button
        Me.btnPanel5OK = New System.Windows.Forms.Button
        Me.btnPanel5Cancel = New System.Windows.Forms.Button
        Me.grpBoxPanel8Part3 = New System.Windows.Forms.GroupBox
        Me.rdbGeneration2 = New System.Windows.Forms.RadioButton
        Me.rdbGeneration1 = New System.Windows.Forms.RadioButton
        Me.grpBoxPanel8Part1 = New System.Windows.Forms.GroupBox
        Me.chkBoxRejectHide = New System.Windows.Forms.CheckBox
        Me.ManagedPanel6 = New PanelController.Controls.ManagedPanel
        Me.PanelOption2 = New System.Windows.Forms.Panel
        Me.grpBoxPanel9Part2 = New System.Windows.Forms.GroupBox
        Me.picCurrentIcon = New System.Windows.Forms.PictureBox
        Me.lblPanel9Fix5 = New System.Windows.Forms.Label
        Me.ListViewIcon = New System.Windows.Forms.ListView
        Me.btnPanel6Apply = New System.Windows.Forms.Button
        Me.btnPanel6Cancel = New System.Windows.Forms.Button
        Me.grpBoxPanel9Part1 = New System.Windows.Forms.GroupBox
        Me.lblPanel9Fix4 = New System.Windows.Forms.Label
        Me.btnPanel6OK = New System.Windows.Forms.Button
        Me.lblPanel9Fix3 = New System.Windows.Forms.Label
        Me.txtNewPasswordR = New System.Windows.Forms.TextBox
        Me.lblPanel9Fix2 = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.lblPanel9Fix1 = New System.Windows.Forms.Label
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.ManagedPanel7 = New PanelController.Controls.ManagedPanel
        Me.PanelOption3 = New System.Windows.Forms.Panel
        Me.grpBoxAuto = New System.Windows.Forms.GroupBox
        Me.lblPanel8At0 = New System.Windows.Forms.Label
        Me.lblPanel8At1 = New System.Windows.Forms.Label
        Me.lblPanel8At2 = New System.Windows.Forms.Label
        Me.lblPanel8At3 = New System.Windows.Forms.Label
        Me.TrackBarAutoCompleter = New System.Windows.Forms.TrackBar
        Me.grpBoxSpeed = New System.Windows.Forms.GroupBox
        Me.lblPanel8Bk1 = New System.Windows.Forms.Label
        Me.lblPanel8Bk2 = New System.Windows.Forms.Label
        Me.lblPanel8Bk3 = New System.Windows.Forms.Label
        Me.TrackBarSpeed = New System.Windows.Forms.TrackBar
        Me.btnPanel7OK = New System.Windows.Forms.Button
        Me.btnPanel7Cancel = New System.Windows.Forms.Button
        Me.grpBoxLog = New System.Windows.Forms.GroupBox
        Me.picLoad = New System.Windows.Forms.PictureBox
        Me.lblLv0 = New System.Windows.Forms.Label
        Me.lblLv1 = New System.Windows.Forms.Label
        Me.lblLv2 = New System.Windows.Forms.Label
        Me.lblLv3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TrackBarLv = New System.Windows.Forms.TrackBar
        Me.btnOpenFolderForLog = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudSaveInterval = New System.Windows.Forms.NumericUpDown
        Me.lblFixLog2 = New System.Windows.Forms.Label
        Me.lblFilLog1 = New System.Windows.Forms.Label
        Me.txtSaveLogPath = New System.Windows.Forms.TextBox
        Me.ManagedPanel8 = New PanelController.Controls.ManagedPanel
        Me.PanelLog1 = New System.Windows.Forms.Panel
        Me.TabControlLogBk = New System.Windows.Forms.TabControl
        Me.btnPanel7Next = New System.Windows.Forms.Button
        Me.btnPanel7Prev = New System.Windows.Forms.Button
        Me.cmbPanel7SelectDay = New System.Windows.Forms.ComboBox
        Me.lblPanel7Msg = New System.Windows.Forms.Label
        Me.ManagedPanel9 = New PanelController.Controls.ManagedPanel
        Me.PanelLog2 = New System.Windows.Forms.Panel
        Me.TabControlLogRt = New System.Windows.Forms.TabControl
        Me.btnPanel8Next = New System.Windows.Forms.Button
        Me.btnPanel8Prev = New System.Windows.Forms.Button
        Me.cmbPanel8SelectDay = New System.Windows.Forms.ComboBox
        Me.lblPanel8Msg = New System.Windows.Forms.Label
        Me.ManagedPanel10 = New PanelController.Controls.ManagedPanel
        Me.PanelLog3 = New System.Windows.Forms.Panel
        Me.btnPanel9Next = New System.Windows.Forms.Button
        Me.btnPanel9Prev = New System.Windows.Forms.Button
        Me.cmbPanel9SelectDay = New System.Windows.Forms.ComboBox
        Me.grpBoxPanel7Normal = New System.Windows.Forms.GroupBox
        Me.ListViewPanel9 = New System.Windows.Forms.ListView
        Me.ColumnHeader91 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader92 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader93 = New System.Windows.Forms.ColumnHeader
        Me.lblPanel9Msg = New System.Windows.Forms.Label
        Me.ManagedPanel11 = New PanelController.Controls.ManagedPanel
        Me.PanelSupport = New System.Windows.Forms.Panel
        Me.lblVector = New System.Windows.Forms.Label
        Me.btnAccessVector = New System.Windows.Forms.Button
        Me.UserControlSupport = New AirBackSupport.userControlSupport
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSupport = New System.Windows.Forms.Button
        Me.btnLog = New System.Windows.Forms.Button
        Me.btnOption = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnChangeMode = New System.Windows.Forms.Button
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnHome = New System.Windows.Forms.Button
        Me.MenuStripHome = New System.Windows.Forms.MenuStrip
        Me.pnlGraphicLeft = New System.Windows.Forms.Panel
        Me.SplitContainerBackup.Panel1.SuspendLayout()
        Me.SplitContainerBackup.Panel2.SuspendLayout()
        Me.SplitContainerBackup.SuspendLayout()
        Me.SplitContainerCommon.Panel1.SuspendLayout()
        Me.SplitContainerCommon.Panel2.SuspendLayout()
        Me.SplitContainerCommon.SuspendLayout()
        Me.SplitContainerCommonSub.Panel1.SuspendLayout()
        Me.SplitContainerCommonSub.Panel2.SuspendLayout()
        Me.SplitContainerCommonSub.SuspendLayout()
        Me.SplitContainerLog.Panel1.SuspendLayout()
        Me.SplitContainerLog.Panel2.SuspendLayout()
        Me.SplitContainerLog.SuspendLayout()
        Me.SplitContainerLogSub.Panel1.SuspendLayout()
        Me.SplitContainerLogSub.Panel2.SuspendLayout()
        Me.SplitContainerLogSub.SuspendLayout()
        Me.SplitContainerWelcome.Panel1.SuspendLayout()
        Me.SplitContainerWelcome.SuspendLayout()
        Me.SplitContainerRestore.Panel1.SuspendLayout()
        Me.SplitContainerRestore.SuspendLayout()
        Me.ManagePanels.SuspendLayout()
        Me.ManagedPanel1.SuspendLayout()
        Me.PanelHome.SuspendLayout()
        Me.ManagedPanel2.SuspendLayout()
        Me.TabBackupFrom.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ManagedPanel3.SuspendLayout()
        Me.TabBackupTo.SuspendLayout()
        Me.ManagedPanel4.SuspendLayout()
        Me.PanelRestore1.SuspendLayout()
        Me.grpBoxPanel3Dst.SuspendLayout()
        Me.grpBoxPanel3Src.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel5.SuspendLayout()
        Me.PanelOption1.SuspendLayout()
        Me.grpBoxPanel8Part2.SuspendLayout()
        Me.grpBoxPanel8Part7.SuspendLayout()
        Me.grpBoxPanel8Part4.SuspendLayout()
        Me.grpBoxPanel8Part3.SuspendLayout()
        Me.grpBoxPanel8Part1.SuspendLayout()
        Me.ManagedPanel6.SuspendLayout()
        Me.PanelOption2.SuspendLayout()
        Me.grpBoxPanel9Part2.SuspendLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxPanel9Part1.SuspendLayout()
        Me.ManagedPanel7.SuspendLayout()
        Me.PanelOption3.SuspendLayout()
        Me.grpBoxAuto.SuspendLayout()
        CType(Me.TrackBarAutoCompleter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxSpeed.SuspendLayout()
        CType(Me.TrackBarSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxLog.SuspendLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSaveInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel8.SuspendLayout()
        Me.PanelLog1.SuspendLayout()
        Me.ManagedPanel9.SuspendLayout()
        Me.PanelLog2.SuspendLayout()
        Me.ManagedPanel10.SuspendLayout()
        Me.PanelLog3.SuspendLayout()
        Me.grpBoxPanel7Normal.SuspendLayout()
        Me.ManagedPanel11.SuspendLayout()
        Me.PanelSupport.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripMenuItem_File
        '
        Me.ToolStripMenuItem_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Import, Me.ToolStripMenuItem_Export, Me.ToolStripMenuItem_End})
        Me.ToolStripMenuItem_File.Name = "ToolStripMenuItem_File"
        Me.ToolStripMenuItem_File.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItem_File.Text = "ファイル"
        '
        'ToolStripMenuItem_Import
        '
        Me.ToolStripMenuItem_Import.Name = "ToolStripMenuItem_Import"
        Me.ToolStripMenuItem_Import.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_Import.Text = "設定ファイルの読込(インポート)"
        '
        'ToolStripMenuItem_Export
        '
        Me.ToolStripMenuItem_Export.Name = "ToolStripMenuItem_Export"
        Me.ToolStripMenuItem_Export.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_Export.Text = "設定ファイルの出力(エクスポート)"
        '
        'ToolStripMenuItem_End
        '
        Me.ToolStripMenuItem_End.Name = "ToolStripMenuItem_End"
        Me.ToolStripMenuItem_End.Size = New System.Drawing.Size(266, 22)
        Me.ToolStripMenuItem_End.Text = "終了"
        '
        'ToolStripMenuItem_Backup
        '
        Me.ToolStripMenuItem_Backup.Name = "ToolStripMenuItem_Backup"
        Me.ToolStripMenuItem_Backup.Size = New System.Drawing.Size(107, 20)
        Me.ToolStripMenuItem_Backup.Text = "バックアップ設定"
        '
        'ToolStripMenuItem_Restore
        '
        Me.ToolStripMenuItem_Restore.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Folder, Me.ToolStripMenuItem_MailAndInternet})
        Me.ToolStripMenuItem_Restore.Name = "ToolStripMenuItem_Restore"
        Me.ToolStripMenuItem_Restore.Size = New System.Drawing.Size(66, 20)
        Me.ToolStripMenuItem_Restore.Text = "リストア"
        '
        'ToolStripMenuItem_Folder
        '
        Me.ToolStripMenuItem_Folder.Name = "ToolStripMenuItem_Folder"
        Me.ToolStripMenuItem_Folder.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem_Folder.Text = "フォルダの復旧"
        '
        'ToolStripMenuItem_MailAndInternet
        '
        Me.ToolStripMenuItem_MailAndInternet.Name = "ToolStripMenuItem_MailAndInternet"
        Me.ToolStripMenuItem_MailAndInternet.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem_MailAndInternet.Text = "メールとインターネットの復旧"
        '
        'ToolStripMenuItem_Option
        '
        Me.ToolStripMenuItem_Option.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_GenAndShutdown, Me.ToolStripMenuItem_Security})
        Me.ToolStripMenuItem_Option.Name = "ToolStripMenuItem_Option"
        Me.ToolStripMenuItem_Option.Size = New System.Drawing.Size(76, 20)
        Me.ToolStripMenuItem_Option.Text = "オプション"
        '
        'ToolStripMenuItem_GenAndShutdown
        '
        Me.ToolStripMenuItem_GenAndShutdown.Name = "ToolStripMenuItem_GenAndShutdown"
        Me.ToolStripMenuItem_GenAndShutdown.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_GenAndShutdown.Text = "世代とシャットダウン設定"
        '
        'ToolStripMenuItem_Security
        '
        Me.ToolStripMenuItem_Security.Name = "ToolStripMenuItem_Security"
        Me.ToolStripMenuItem_Security.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_Security.Text = "セキュリティ設定"
        '
        'ToolStripMenuItem_Log
        '
        Me.ToolStripMenuItem_Log.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_LogBk, Me.ToolStripMenuItem_LogOp, Me.ToolStripMenuItem_LogUd})
        Me.ToolStripMenuItem_Log.Name = "ToolStripMenuItem_Log"
        Me.ToolStripMenuItem_Log.Size = New System.Drawing.Size(83, 20)
        Me.ToolStripMenuItem_Log.Text = "ログの確認"
        '
        'ToolStripMenuItem_LogBk
        '
        Me.ToolStripMenuItem_LogBk.Name = "ToolStripMenuItem_LogBk"
        Me.ToolStripMenuItem_LogBk.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogBk.Text = "バックアップログの確認"
        '
        'ToolStripMenuItem_LogOp
        '
        Me.ToolStripMenuItem_LogOp.Name = "ToolStripMenuItem_LogOp"
        Me.ToolStripMenuItem_LogOp.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogOp.Text = "オペレーションログの確認"
        '
        'ToolStripMenuItem_LogUd
        '
        Me.ToolStripMenuItem_LogUd.Name = "ToolStripMenuItem_LogUd"
        Me.ToolStripMenuItem_LogUd.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem_LogUd.Text = "アップデートログの確認"
        '
        'ToolStripMenuItem_ChgMode
        '
        Me.ToolStripMenuItem_ChgMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Easy})
        Me.ToolStripMenuItem_ChgMode.Name = "ToolStripMenuItem_ChgMode"
        Me.ToolStripMenuItem_ChgMode.Size = New System.Drawing.Size(86, 20)
        Me.ToolStripMenuItem_ChgMode.Text = "モード切替"
        '
        'ToolStripMenuItem_Easy
        '
        Me.ToolStripMenuItem_Easy.Name = "ToolStripMenuItem_Easy"
        Me.ToolStripMenuItem_Easy.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_Easy.Text = "かんたんモード"
        '
        'ToolStripMenuItem_Help
        '
        Me.ToolStripMenuItem_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_SubHelp, Me.ToolStripMenuItem_Version})
        Me.ToolStripMenuItem_Help.Name = "ToolStripMenuItem_Help"
        Me.ToolStripMenuItem_Help.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripMenuItem_Help.Text = "ヘルプ"
        '
        'ToolStripMenuItem_SubHelp
        '
        Me.ToolStripMenuItem_SubHelp.Name = "ToolStripMenuItem_SubHelp"
        Me.ToolStripMenuItem_SubHelp.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_SubHelp.Text = "ヘルプ"
        '
        'ToolStripMenuItem_Version
        '
        Me.ToolStripMenuItem_Version.Name = "ToolStripMenuItem_Version"
        Me.ToolStripMenuItem_Version.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem_Version.Text = "バージョン情報"
        '
        'SplitContainerBackup
        '
        Me.SplitContainerBackup.IsSplitterFixed = True
        Me.SplitContainerBackup.Location = New System.Drawing.Point(7, 271)
        Me.SplitContainerBackup.Name = "SplitContainerBackup"
        Me.SplitContainerBackup.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerBackup.Panel1
        '
        Me.SplitContainerBackup.Panel1.Controls.Add(Me.btnSetBackup1)
        Me.SplitContainerBackup.Panel1MinSize = 26
        '
        'SplitContainerBackup.Panel2
        '
        Me.SplitContainerBackup.Panel2.Controls.Add(Me.btnSetBackup2)
        Me.SplitContainerBackup.Panel2MinSize = 26
        Me.SplitContainerBackup.Size = New System.Drawing.Size(142, 56)
        Me.SplitContainerBackup.SplitterDistance = 26
        Me.SplitContainerBackup.SplitterWidth = 1
        Me.SplitContainerBackup.TabIndex = 3
        Me.SplitContainerBackup.TabStop = False
        '
        'btnSetBackup1
        '
        Me.btnSetBackup1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetBackup1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetBackup1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetBackup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetBackup1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetBackup1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetBackup1.Image = CType(resources.GetObject("btnSetBackup1.Image"), System.Drawing.Image)
        Me.btnSetBackup1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetBackup1.Location = New System.Drawing.Point(0, 0)
        Me.btnSetBackup1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetBackup1.Name = "btnSetBackup1"
        Me.btnSetBackup1.Size = New System.Drawing.Size(142, 26)
        Me.btnSetBackup1.TabIndex = 4
        Me.btnSetBackup1.Text = " バックアップ元設定"
        Me.btnSetBackup1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetBackup1.UseVisualStyleBackColor = False
        '
        'btnSetBackup2
        '
        Me.btnSetBackup2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetBackup2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetBackup2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetBackup2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetBackup2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetBackup2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetBackup2.Image = CType(resources.GetObject("btnSetBackup2.Image"), System.Drawing.Image)
        Me.btnSetBackup2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetBackup2.Location = New System.Drawing.Point(0, 0)
        Me.btnSetBackup2.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetBackup2.Name = "btnSetBackup2"
        Me.btnSetBackup2.Size = New System.Drawing.Size(142, 28)
        Me.btnSetBackup2.TabIndex = 5
        Me.btnSetBackup2.Text = " バックアップ先設定"
        Me.btnSetBackup2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetBackup2.UseVisualStyleBackColor = False
        '
        'SplitContainerCommon
        '
        Me.SplitContainerCommon.IsSplitterFixed = True
        Me.SplitContainerCommon.Location = New System.Drawing.Point(7, 350)
        Me.SplitContainerCommon.Name = "SplitContainerCommon"
        Me.SplitContainerCommon.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerCommon.Panel1
        '
        Me.SplitContainerCommon.Panel1.Controls.Add(Me.btnSetCommon1)
        Me.SplitContainerCommon.Panel1MinSize = 26
        '
        'SplitContainerCommon.Panel2
        '
        Me.SplitContainerCommon.Panel2.Controls.Add(Me.SplitContainerCommonSub)
        Me.SplitContainerCommon.Panel2MinSize = 52
        Me.SplitContainerCommon.Size = New System.Drawing.Size(142, 82)
        Me.SplitContainerCommon.SplitterDistance = 26
        Me.SplitContainerCommon.SplitterWidth = 1
        Me.SplitContainerCommon.TabIndex = 10
        Me.SplitContainerCommon.TabStop = False
        '
        'btnSetCommon1
        '
        Me.btnSetCommon1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon1.Image = CType(resources.GetObject("btnSetCommon1.Image"), System.Drawing.Image)
        Me.btnSetCommon1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon1.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon1.Name = "btnSetCommon1"
        Me.btnSetCommon1.Size = New System.Drawing.Size(142, 26)
        Me.btnSetCommon1.TabIndex = 11
        Me.btnSetCommon1.Text = " 共通設定"
        Me.btnSetCommon1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon1.UseVisualStyleBackColor = False
        '
        'SplitContainerCommonSub
        '
        Me.SplitContainerCommonSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerCommonSub.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerCommonSub.Name = "SplitContainerCommonSub"
        Me.SplitContainerCommonSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerCommonSub.Panel1
        '
        Me.SplitContainerCommonSub.Panel1.Controls.Add(Me.btnSetCommon2)
        Me.SplitContainerCommonSub.Panel1MinSize = 26
        '
        'SplitContainerCommonSub.Panel2
        '
        Me.SplitContainerCommonSub.Panel2.Controls.Add(Me.btnSetCommon3)
        Me.SplitContainerCommonSub.Panel2MinSize = 26
        Me.SplitContainerCommonSub.Size = New System.Drawing.Size(142, 55)
        Me.SplitContainerCommonSub.SplitterDistance = 26
        Me.SplitContainerCommonSub.SplitterWidth = 1
        Me.SplitContainerCommonSub.TabIndex = 12
        Me.SplitContainerCommonSub.TabStop = False
        '
        'btnSetCommon2
        '
        Me.btnSetCommon2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon2.Image = CType(resources.GetObject("btnSetCommon2.Image"), System.Drawing.Image)
        Me.btnSetCommon2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon2.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon2.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon2.Name = "btnSetCommon2"
        Me.btnSetCommon2.Size = New System.Drawing.Size(142, 26)
        Me.btnSetCommon2.TabIndex = 13
        Me.btnSetCommon2.Text = " セキュリティ設定"
        Me.btnSetCommon2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon2.UseVisualStyleBackColor = False
        '
        'btnSetCommon3
        '
        Me.btnSetCommon3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSetCommon3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetCommon3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetCommon3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCommon3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetCommon3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSetCommon3.Image = CType(resources.GetObject("btnSetCommon3.Image"), System.Drawing.Image)
        Me.btnSetCommon3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetCommon3.Location = New System.Drawing.Point(0, 0)
        Me.btnSetCommon3.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnSetCommon3.Name = "btnSetCommon3"
        Me.btnSetCommon3.Size = New System.Drawing.Size(142, 28)
        Me.btnSetCommon3.TabIndex = 14
        Me.btnSetCommon3.Text = " パフォーマンス設定"
        Me.btnSetCommon3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSetCommon3.UseVisualStyleBackColor = False
        '
        'SplitContainerLog
        '
        Me.SplitContainerLog.IsSplitterFixed = True
        Me.SplitContainerLog.Location = New System.Drawing.Point(8, 432)
        Me.SplitContainerLog.Name = "SplitContainerLog"
        Me.SplitContainerLog.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerLog.Panel1
        '
        Me.SplitContainerLog.Panel1.Controls.Add(Me.btnLogKind1)
        Me.SplitContainerLog.Panel1MinSize = 26
        '
        'SplitContainerLog.Panel2
        '
        Me.SplitContainerLog.Panel2.Controls.Add(Me.SplitContainerLogSub)
        Me.SplitContainerLog.Panel2MinSize = 52
        Me.SplitContainerLog.Size = New System.Drawing.Size(142, 82)
        Me.SplitContainerLog.SplitterDistance = 26
        Me.SplitContainerLog.SplitterWidth = 1
        Me.SplitContainerLog.TabIndex = 17
        Me.SplitContainerLog.TabStop = False
        '
        'btnLogKind1
        '
        Me.btnLogKind1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind1.Image = CType(resources.GetObject("btnLogKind1.Image"), System.Drawing.Image)
        Me.btnLogKind1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind1.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind1.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind1.Name = "btnLogKind1"
        Me.btnLogKind1.Size = New System.Drawing.Size(142, 26)
        Me.btnLogKind1.TabIndex = 18
        Me.btnLogKind1.Text = " バックアップ"
        Me.btnLogKind1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind1.UseVisualStyleBackColor = False
        '
        'SplitContainerLogSub
        '
        Me.SplitContainerLogSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLogSub.IsSplitterFixed = True
        Me.SplitContainerLogSub.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerLogSub.Name = "SplitContainerLogSub"
        Me.SplitContainerLogSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerLogSub.Panel1
        '
        Me.SplitContainerLogSub.Panel1.Controls.Add(Me.btnLogKind2)
        Me.SplitContainerLogSub.Panel1MinSize = 26
        '
        'SplitContainerLogSub.Panel2
        '
        Me.SplitContainerLogSub.Panel2.Controls.Add(Me.btnLogKind3)
        Me.SplitContainerLogSub.Panel2MinSize = 26
        Me.SplitContainerLogSub.Size = New System.Drawing.Size(142, 55)
        Me.SplitContainerLogSub.SplitterDistance = 26
        Me.SplitContainerLogSub.SplitterWidth = 1
        Me.SplitContainerLogSub.TabIndex = 19
        Me.SplitContainerLogSub.TabStop = False
        '
        'btnLogKind2
        '
        Me.btnLogKind2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind2.Image = CType(resources.GetObject("btnLogKind2.Image"), System.Drawing.Image)
        Me.btnLogKind2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind2.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind2.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind2.Name = "btnLogKind2"
        Me.btnLogKind2.Size = New System.Drawing.Size(142, 26)
        Me.btnLogKind2.TabIndex = 20
        Me.btnLogKind2.Text = " リストア"
        Me.btnLogKind2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind2.UseVisualStyleBackColor = False
        '
        'btnLogKind3
        '
        Me.btnLogKind3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLogKind3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogKind3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLogKind3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLogKind3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLogKind3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLogKind3.Image = CType(resources.GetObject("btnLogKind3.Image"), System.Drawing.Image)
        Me.btnLogKind3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogKind3.Location = New System.Drawing.Point(0, 0)
        Me.btnLogKind3.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnLogKind3.Name = "btnLogKind3"
        Me.btnLogKind3.Size = New System.Drawing.Size(142, 28)
        Me.btnLogKind3.TabIndex = 21
        Me.btnLogKind3.Text = " オペレーション"
        Me.btnLogKind3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLogKind3.UseVisualStyleBackColor = False
        '
        'SplitContainerWelcome
        '
        Me.SplitContainerWelcome.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerWelcome.IsSplitterFixed = True
        Me.SplitContainerWelcome.Location = New System.Drawing.Point(7, 245)
        Me.SplitContainerWelcome.Name = "SplitContainerWelcome"
        Me.SplitContainerWelcome.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerWelcome.Panel1
        '
        Me.SplitContainerWelcome.Panel1.Controls.Add(Me.btnWelcome)
        Me.SplitContainerWelcome.Panel1MinSize = 26
        '
        'SplitContainerWelcome.Panel2Collapsed
        '
        Me.SplitContainerWelcome.Panel2Collapsed = True
        Me.SplitContainerWelcome.Panel2MinSize = 0
        Me.SplitContainerWelcome.Size = New System.Drawing.Size(142, 26)
        Me.SplitContainerWelcome.SplitterDistance = 26
        Me.SplitContainerWelcome.TabIndex = 1
        Me.SplitContainerWelcome.TabStop = False
        '
        'btnWelcome
        '
        Me.btnWelcome.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnWelcome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnWelcome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWelcome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnWelcome.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnWelcome.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnWelcome.Image = CType(resources.GetObject("btnWelcome.Image"), System.Drawing.Image)
        Me.btnWelcome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnWelcome.Location = New System.Drawing.Point(0, 0)
        Me.btnWelcome.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnWelcome.Name = "btnWelcome"
        Me.btnWelcome.Size = New System.Drawing.Size(142, 26)
        Me.btnWelcome.TabIndex = 1
        Me.btnWelcome.Text = " ようこそ"
        Me.btnWelcome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnWelcome.UseVisualStyleBackColor = False
        '
        'btnEditSet
        '
        Me.btnEditSet.Location = New System.Drawing.Point(410, 478)
        Me.btnEditSet.Name = "btnEditSet"
        Me.btnEditSet.Size = New System.Drawing.Size(103, 26)
        Me.btnEditSet.TabIndex = 5
        Me.btnEditSet.Text = "編集"
        Me.btnEditSet.UseVisualStyleBackColor = True
        '
        'ImageListForTreeView
        '
        Me.ImageListForTreeView.ImageStream = CType(resources.GetObject("ImageListForTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForTreeView.Images.SetKeyName(0, "LockFolder.ico")
        Me.ImageListForTreeView.Images.SetKeyName(1, "Desktop.ico")
        Me.ImageListForTreeView.Images.SetKeyName(2, "My Documents.ico")
        Me.ImageListForTreeView.Images.SetKeyName(3, "Music.ico")
        Me.ImageListForTreeView.Images.SetKeyName(4, "Pictures.ico")
        Me.ImageListForTreeView.Images.SetKeyName(5, "Mail.ico")
        Me.ImageListForTreeView.Images.SetKeyName(6, "Internet.ico")
        Me.ImageListForTreeView.Images.SetKeyName(7, "CloseFolder.ico")
        Me.ImageListForTreeView.Images.SetKeyName(8, "OpenFolder.ico")
        '
        'ImageListForIcon
        '
        Me.ImageListForIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListForIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListForIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListForLog
        '
        Me.ImageListForLog.ImageStream = CType(resources.GetObject("ImageListForLog.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForLog.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForLog.Images.SetKeyName(0, "Information.ico")
        Me.ImageListForLog.Images.SetKeyName(1, "Alert.ico")
        Me.ImageListForLog.Images.SetKeyName(2, "Warning.ico")
        Me.ImageListForLog.Images.SetKeyName(3, "Error.ico")
        '
        'tmrWatch
        '
        Me.tmrWatch.Interval = 500
        '
        'ImageSelectIcon
        '
        Me.ImageSelectIcon.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageSelectIcon.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageSelectIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListForSelect
        '
        Me.ImageListForSelect.ImageStream = CType(resources.GetObject("ImageListForSelect.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForSelect.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForSelect.Images.SetKeyName(0, "HardDisk.ico")
        Me.ImageListForSelect.Images.SetKeyName(1, "USB.ico")
        Me.ImageListForSelect.Images.SetKeyName(2, "Network.ico")
        '
        'SplitContainerRestore
        '
        Me.SplitContainerRestore.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerRestore.IsSplitterFixed = True
        Me.SplitContainerRestore.Location = New System.Drawing.Point(7, 324)
        Me.SplitContainerRestore.Name = "SplitContainerRestore"
        Me.SplitContainerRestore.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerRestore.Panel1
        '
        Me.SplitContainerRestore.Panel1.Controls.Add(Me.btnRestoreAndDel)
        Me.SplitContainerRestore.Panel1MinSize = 26
        '
        'SplitContainerRestore.Panel2Collapsed
        '
        Me.SplitContainerRestore.Panel2Collapsed = True
        Me.SplitContainerRestore.Panel2MinSize = 0
        Me.SplitContainerRestore.Size = New System.Drawing.Size(142, 26)
        Me.SplitContainerRestore.SplitterDistance = 26
        Me.SplitContainerRestore.TabIndex = 7
        Me.SplitContainerRestore.TabStop = False
        '
        'btnRestoreAndDel
        '
        Me.btnRestoreAndDel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnRestoreAndDel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRestoreAndDel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestoreAndDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRestoreAndDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRestoreAndDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRestoreAndDel.Image = CType(resources.GetObject("btnRestoreAndDel.Image"), System.Drawing.Image)
        Me.btnRestoreAndDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestoreAndDel.Location = New System.Drawing.Point(0, 0)
        Me.btnRestoreAndDel.MaximumSize = New System.Drawing.Size(142, 28)
        Me.btnRestoreAndDel.Name = "btnRestoreAndDel"
        Me.btnRestoreAndDel.Size = New System.Drawing.Size(142, 26)
        Me.btnRestoreAndDel.TabIndex = 8
        Me.btnRestoreAndDel.Text = " リストアと削除"
        Me.btnRestoreAndDel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRestoreAndDel.UseVisualStyleBackColor = False
        '
        'btnLowerFolder
        '
        Me.btnLowerFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnLowerFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLowerFolder.Image = CType(resources.GetObject("btnLowerFolder.Image"), System.Drawing.Image)
        Me.btnLowerFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLowerFolder.Location = New System.Drawing.Point(175, 373)
        Me.btnLowerFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLowerFolder.Name = "btnLowerFolder"
        Me.btnLowerFolder.Size = New System.Drawing.Size(100, 26)
        Me.btnLowerFolder.TabIndex = 10
        Me.btnLowerFolder.Text = "下位フォルダ"
        Me.btnLowerFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnLowerFolder, "選択されたフォルダの下の階層へ移動します。")
        Me.btnLowerFolder.UseVisualStyleBackColor = False
        '
        'btnUpperFolder
        '
        Me.btnUpperFolder.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnUpperFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpperFolder.Image = CType(resources.GetObject("btnUpperFolder.Image"), System.Drawing.Image)
        Me.btnUpperFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpperFolder.Location = New System.Drawing.Point(175, 346)
        Me.btnUpperFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUpperFolder.Name = "btnUpperFolder"
        Me.btnUpperFolder.Size = New System.Drawing.Size(100, 26)
        Me.btnUpperFolder.TabIndex = 9
        Me.btnUpperFolder.Text = "上位フォルダ"
        Me.btnUpperFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnUpperFolder, "上の階層フォルダへ移動します。")
        Me.btnUpperFolder.UseVisualStyleBackColor = False
        '
        'ManagePanels
        '
        Me.ManagePanels.Controls.Add(Me.ManagedPanel1)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel2)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel3)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel4)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel5)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel6)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel7)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel8)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel9)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel10)
        Me.ManagePanels.Controls.Add(Me.ManagedPanel11)
        Me.ManagePanels.Location = New System.Drawing.Point(160, 28)
        Me.ManagePanels.Name = "ManagePanels"
        Me.ManagePanels.SelectedIndex = 3
        Me.ManagePanels.SelectedPanel = Me.ManagedPanel4
        Me.ManagePanels.Size = New System.Drawing.Size(632, 514)
        Me.ManagePanels.TabIndex = 91
        '
        'ManagedPanel1
        '
        Me.ManagedPanel1.Controls.Add(Me.PanelHome)
        Me.ManagedPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel1.Name = "ManagedPanel1"
        Me.ManagedPanel1.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel1.Text = "ManagedPanel1"
        '
        'PanelHome
        '
        Me.PanelHome.BackColor = System.Drawing.Color.Transparent
        Me.PanelHome.BackgroundImage = CType(resources.GetObject("PanelHome.BackgroundImage"), System.Drawing.Image)
        Me.PanelHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelHome.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelHome.Controls.Add(Me.lblFixVer)
        Me.PanelHome.Controls.Add(Me.lblVersion)
        Me.PanelHome.Controls.Add(Me.PanelButton6)
        Me.PanelHome.Controls.Add(Me.PanelButton5)
        Me.PanelHome.Controls.Add(Me.PanelButton4)
        Me.PanelHome.Controls.Add(Me.PanelButton3)
        Me.PanelHome.Controls.Add(Me.PanelButton2)
        Me.PanelHome.Controls.Add(Me.PanelButton1)
        Me.PanelHome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHome.Location = New System.Drawing.Point(0, 0)
        Me.PanelHome.Name = "PanelHome"
        Me.PanelHome.Size = New System.Drawing.Size(0, 0)
        Me.PanelHome.TabIndex = 93
        '
        'lblFixVer
        '
        Me.lblFixVer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblFixVer.AutoSize = True
        Me.lblFixVer.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixVer.Location = New System.Drawing.Point(464, 488)
        Me.lblFixVer.Name = "lblFixVer"
        Me.lblFixVer.Size = New System.Drawing.Size(57, 13)
        Me.lblFixVer.TabIndex = 37
        Me.lblFixVer.Text = "バージョン"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(531, 488)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 35
        Me.lblVersion.Text = "*****"
        '
        'PanelButton6
        '
        Me.PanelButton6.BackgroundImage = My.Resources.Resources.homemenu_off_11
        Me.PanelButton6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton6.Location = New System.Drawing.Point(323, 380)
        Me.PanelButton6.Name = "PanelButton6"
        Me.PanelButton6.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton6.TabIndex = 9
        '
        'PanelButton5
        '
        Me.PanelButton5.BackgroundImage = My.Resources.Resources.homemenu_off_10
        Me.PanelButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton5.Location = New System.Drawing.Point(28, 380)
        Me.PanelButton5.Name = "PanelButton5"
        Me.PanelButton5.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton5.TabIndex = 9
        '
        'PanelButton4
        '
        Me.PanelButton4.BackgroundImage = My.Resources.Resources.homemenu_off_07
        Me.PanelButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton4.Location = New System.Drawing.Point(323, 272)
        Me.PanelButton4.Name = "PanelButton4"
        Me.PanelButton4.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton4.TabIndex = 9
        '
        'PanelButton3
        '
        Me.PanelButton3.BackgroundImage = My.Resources.Resources.homemenu_off_06
        Me.PanelButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton3.Location = New System.Drawing.Point(28, 272)
        Me.PanelButton3.Name = "PanelButton3"
        Me.PanelButton3.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton3.TabIndex = 10
        '
        'PanelButton2
        '
        Me.PanelButton2.BackgroundImage = My.Resources.Resources.homemenu_off_03
        Me.PanelButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton2.Location = New System.Drawing.Point(323, 164)
        Me.PanelButton2.Name = "PanelButton2"
        Me.PanelButton2.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton2.TabIndex = 9
        '
        'PanelButton1
        '
        Me.PanelButton1.BackgroundImage = My.Resources.Resources.homemenu_off_01
        Me.PanelButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton1.Location = New System.Drawing.Point(28, 164)
        Me.PanelButton1.Name = "PanelButton1"
        Me.PanelButton1.Size = New System.Drawing.Size(277, 97)
        Me.PanelButton1.TabIndex = 8
        '
        'ManagedPanel2
        '
        Me.ManagedPanel2.Controls.Add(Me.ProgressStep2)
        Me.ManagedPanel2.Controls.Add(Me.TabBackupFrom)
        Me.ManagedPanel2.Controls.Add(Me.btnComm31)
        Me.ManagedPanel2.Controls.Add(Me.btnComm32)
        Me.ManagedPanel2.Controls.Add(Me.btnComm33)
        Me.ManagedPanel2.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel2.Name = "ManagedPanel2"
        Me.ManagedPanel2.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel2.Text = "ManagedPanel2"
        '
        'ProgressStep2
        '
        Me.ProgressStep2.BackColor = System.Drawing.Color.Transparent
        Me.ProgressStep2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProgressStep2.Location = New System.Drawing.Point(4, 471)
        Me.ProgressStep2.MaximumSize = New System.Drawing.Size(270, 38)
        Me.ProgressStep2.MinimumSize = New System.Drawing.Size(270, 38)
        Me.ProgressStep2.Name = "ProgressStep2"
        Me.ProgressStep2.Size = New System.Drawing.Size(270, 38)
        Me.ProgressStep2.TabIndex = 90
        '
        'TabBackupFrom
        '
        Me.TabBackupFrom.Controls.Add(Me.TabPage1)
        Me.TabBackupFrom.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabBackupFrom.Location = New System.Drawing.Point(0, 0)
        Me.TabBackupFrom.Name = "TabBackupFrom"
        Me.TabBackupFrom.SelectedIndex = 0
        Me.TabBackupFrom.Size = New System.Drawing.Size(0, 469)
        Me.TabBackupFrom.TabIndex = 85
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.SetBackupFrom1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(0, 440)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'SetBackupFrom1
        '
        Me.SetBackupFrom1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SetBackupFrom1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SetBackupFrom1.Location = New System.Drawing.Point(4, 3)
        Me.SetBackupFrom1.Margin = New System.Windows.Forms.Padding(4)
        Me.SetBackupFrom1.Name = "SetBackupFrom1"
        Me.SetBackupFrom1.Size = New System.Drawing.Size(623, 438)
        Me.SetBackupFrom1.TabIndex = 0
        '
        'btnComm31
        '
        Me.btnComm31.Location = New System.Drawing.Point(301, 478)
        Me.btnComm31.Name = "btnComm31"
        Me.btnComm31.Size = New System.Drawing.Size(103, 26)
        Me.btnComm31.TabIndex = 86
        Me.btnComm31.Text = "戻る"
        Me.btnComm31.UseVisualStyleBackColor = True
        '
        'btnComm32
        '
        Me.btnComm32.Location = New System.Drawing.Point(410, 478)
        Me.btnComm32.Name = "btnComm32"
        Me.btnComm32.Size = New System.Drawing.Size(103, 26)
        Me.btnComm32.TabIndex = 87
        Me.btnComm32.Text = "次へ"
        Me.btnComm32.UseVisualStyleBackColor = True
        '
        'btnComm33
        '
        Me.btnComm33.Location = New System.Drawing.Point(519, 478)
        Me.btnComm33.Name = "btnComm33"
        Me.btnComm33.Size = New System.Drawing.Size(103, 26)
        Me.btnComm33.TabIndex = 88
        Me.btnComm33.Text = "キャンセル"
        Me.btnComm33.UseVisualStyleBackColor = True
        '
        'ManagedPanel3
        '
        Me.ManagedPanel3.Controls.Add(Me.TabBackupTo)
        Me.ManagedPanel3.Controls.Add(Me.btnComm23)
        Me.ManagedPanel3.Controls.Add(Me.btnComm22)
        Me.ManagedPanel3.Controls.Add(Me.btnComm21)
        Me.ManagedPanel3.Controls.Add(Me.ProgressStep1)
        Me.ManagedPanel3.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel3.Name = "ManagedPanel3"
        Me.ManagedPanel3.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel3.Text = "ManagedPanel3"
        '
        'TabBackupTo
        '
        Me.TabBackupTo.Controls.Add(Me.TabPage2)
        Me.TabBackupTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabBackupTo.Location = New System.Drawing.Point(0, 0)
        Me.TabBackupTo.Name = "TabBackupTo"
        Me.TabBackupTo.SelectedIndex = 0
        Me.TabBackupTo.Size = New System.Drawing.Size(0, 468)
        Me.TabBackupTo.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(0, 439)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "TabPage2"
        '
        'btnComm23
        '
        Me.btnComm23.Location = New System.Drawing.Point(519, 478)
        Me.btnComm23.Name = "btnComm23"
        Me.btnComm23.Size = New System.Drawing.Size(103, 26)
        Me.btnComm23.TabIndex = 11
        Me.btnComm23.UseVisualStyleBackColor = True
        '
        'btnComm22
        '
        Me.btnComm22.Location = New System.Drawing.Point(410, 478)
        Me.btnComm22.Name = "btnComm22"
        Me.btnComm22.Size = New System.Drawing.Size(103, 26)
        Me.btnComm22.TabIndex = 10
        Me.btnComm22.UseVisualStyleBackColor = True
        '
        'btnComm21
        '
        Me.btnComm21.Location = New System.Drawing.Point(301, 478)
        Me.btnComm21.Name = "btnComm21"
        Me.btnComm21.Size = New System.Drawing.Size(103, 26)
        Me.btnComm21.TabIndex = 9
        Me.btnComm21.UseVisualStyleBackColor = True
        '
        'ProgressStep1
        '
        Me.ProgressStep1.BackColor = System.Drawing.Color.Transparent
        Me.ProgressStep1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ProgressStep1.Location = New System.Drawing.Point(10, 474)
        Me.ProgressStep1.MaximumSize = New System.Drawing.Size(240, 38)
        Me.ProgressStep1.MinimumSize = New System.Drawing.Size(240, 38)
        Me.ProgressStep1.Name = "ProgressStep1"
        Me.ProgressStep1.Size = New System.Drawing.Size(240, 38)
        Me.ProgressStep1.TabIndex = 7
        Me.ProgressStep1.TabStop = False
        Me.ProgressStep1.Visible = False
        '
        'ManagedPanel4
        '
        Me.ManagedPanel4.Controls.Add(Me.PanelRestore1)
        Me.ManagedPanel4.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel4.Name = "ManagedPanel4"
        Me.ManagedPanel4.Size = New System.Drawing.Size(632, 514)
        Me.ManagedPanel4.Text = "ManagedPanel4"
        '
        'PanelRestore1
        '
        Me.PanelRestore1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelRestore1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRestore1.Controls.Add(Me.btnDoDelete)
        Me.PanelRestore1.Controls.Add(Me.btnDoRestore)
        Me.PanelRestore1.Controls.Add(Me.grpBoxPanel3Dst)
        Me.PanelRestore1.Controls.Add(Me.grpBoxPanel3Src)
        Me.PanelRestore1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRestore1.Location = New System.Drawing.Point(0, 0)
        Me.PanelRestore1.Name = "PanelRestore1"
        Me.PanelRestore1.Size = New System.Drawing.Size(632, 514)
        Me.PanelRestore1.TabIndex = 79
        '
        'btnDoDelete
        '
        Me.btnDoDelete.Location = New System.Drawing.Point(541, 468)
        Me.btnDoDelete.Name = "btnDoDelete"
        Me.btnDoDelete.Size = New System.Drawing.Size(81, 26)
        Me.btnDoDelete.TabIndex = 3
        Me.btnDoDelete.Text = "削除"
        Me.btnDoDelete.UseVisualStyleBackColor = True
        '
        'btnDoRestore
        '
        Me.btnDoRestore.Location = New System.Drawing.Point(541, 434)
        Me.btnDoRestore.Name = "btnDoRestore"
        Me.btnDoRestore.Size = New System.Drawing.Size(81, 26)
        Me.btnDoRestore.TabIndex = 2
        Me.btnDoRestore.Text = "リストア"
        Me.btnDoRestore.UseVisualStyleBackColor = True
        '
        'grpBoxPanel3Dst
        '
        Me.grpBoxPanel3Dst.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel3Dst.Controls.Add(Me.txtRestoreFolderPath)
        Me.grpBoxPanel3Dst.Controls.Add(Me.rdbRestoreSelect2)
        Me.grpBoxPanel3Dst.Controls.Add(Me.rdbRestoreSelect1)
        Me.grpBoxPanel3Dst.Controls.Add(Me.btnRestoreOpenFolder)
        Me.grpBoxPanel3Dst.Location = New System.Drawing.Point(7, 422)
        Me.grpBoxPanel3Dst.Name = "grpBoxPanel3Dst"
        Me.grpBoxPanel3Dst.Size = New System.Drawing.Size(525, 80)
        Me.grpBoxPanel3Dst.TabIndex = 1
        Me.grpBoxPanel3Dst.TabStop = False
        Me.grpBoxPanel3Dst.Text = "リストア先を選択"
        '
        'txtRestoreFolderPath
        '
        Me.txtRestoreFolderPath.Location = New System.Drawing.Point(15, 47)
        Me.txtRestoreFolderPath.Name = "txtRestoreFolderPath"
        Me.txtRestoreFolderPath.ReadOnly = True
        Me.txtRestoreFolderPath.Size = New System.Drawing.Size(436, 22)
        Me.txtRestoreFolderPath.TabIndex = 2
        Me.txtRestoreFolderPath.TabStop = False
        '
        'rdbRestoreSelect2
        '
        Me.rdbRestoreSelect2.AutoSize = True
        Me.rdbRestoreSelect2.Checked = True
        Me.rdbRestoreSelect2.Location = New System.Drawing.Point(15, 20)
        Me.rdbRestoreSelect2.Name = "rdbRestoreSelect2"
        Me.rdbRestoreSelect2.Size = New System.Drawing.Size(184, 19)
        Me.rdbRestoreSelect2.TabIndex = 0
        Me.rdbRestoreSelect2.TabStop = True
        Me.rdbRestoreSelect2.Text = "一時フォルダに戻す（推奨）"
        Me.rdbRestoreSelect2.UseVisualStyleBackColor = True
        '
        'rdbRestoreSelect1
        '
        Me.rdbRestoreSelect1.AutoSize = True
        Me.rdbRestoreSelect1.Location = New System.Drawing.Point(209, 20)
        Me.rdbRestoreSelect1.Name = "rdbRestoreSelect1"
        Me.rdbRestoreSelect1.Size = New System.Drawing.Size(122, 19)
        Me.rdbRestoreSelect1.TabIndex = 1
        Me.rdbRestoreSelect1.Text = "元の場所に戻す"
        Me.rdbRestoreSelect1.UseVisualStyleBackColor = True
        '
        'btnRestoreOpenFolder
        '
        Me.btnRestoreOpenFolder.ImageIndex = 1
        Me.btnRestoreOpenFolder.Location = New System.Drawing.Point(457, 44)
        Me.btnRestoreOpenFolder.Name = "btnRestoreOpenFolder"
        Me.btnRestoreOpenFolder.Size = New System.Drawing.Size(53, 26)
        Me.btnRestoreOpenFolder.TabIndex = 3
        Me.btnRestoreOpenFolder.Text = "参照"
        Me.btnRestoreOpenFolder.UseVisualStyleBackColor = True
        '
        'grpBoxPanel3Src
        '
        Me.grpBoxPanel3Src.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel3Src.Controls.Add(Me.lblCntGen)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblMax)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblMin)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnLowerFolder)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblHit)
        Me.grpBoxPanel3Src.Controls.Add(Me.picIcon)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnReleaseKey)
        Me.grpBoxPanel3Src.Controls.Add(Me.cmbSetHide)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblFolderKeep)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnUpperFolder)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnSelectNone)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnSelectAll)
        Me.grpBoxPanel3Src.Controls.Add(Me.ListViewRestore2)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblGeneration)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnPanel4Rev)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnPanel4For)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblPanel3Fix1)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnPanel4Next)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnPanel4Prev)
        Me.grpBoxPanel3Src.Controls.Add(Me.btnPanel4Search)
        Me.grpBoxPanel3Src.Controls.Add(Me.ListViewRestore1)
        Me.grpBoxPanel3Src.Controls.Add(Me.TreeViewRestore)
        Me.grpBoxPanel3Src.Controls.Add(Me.lblPanel3Fix2)
        Me.grpBoxPanel3Src.Controls.Add(Me.cmbSelBackupSet)
        Me.grpBoxPanel3Src.Location = New System.Drawing.Point(7, 10)
        Me.grpBoxPanel3Src.Name = "grpBoxPanel3Src"
        Me.grpBoxPanel3Src.Size = New System.Drawing.Size(616, 406)
        Me.grpBoxPanel3Src.TabIndex = 0
        Me.grpBoxPanel3Src.TabStop = False
        Me.grpBoxPanel3Src.Text = "リストアするファイル（フォルダ）を選択"
        '
        'lblCntGen
        '
        Me.lblCntGen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCntGen.Location = New System.Drawing.Point(434, 379)
        Me.lblCntGen.Name = "lblCntGen"
        Me.lblCntGen.Size = New System.Drawing.Size(48, 20)
        Me.lblCntGen.TabIndex = 80
        Me.lblCntGen.Text = "0"
        Me.lblCntGen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCntGen.Visible = False
        '
        'lblMax
        '
        Me.lblMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMax.Location = New System.Drawing.Point(488, 379)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(48, 20)
        Me.lblMax.TabIndex = 79
        Me.lblMax.Text = "-1"
        Me.lblMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMax.Visible = False
        '
        'lblMin
        '
        Me.lblMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMin.Location = New System.Drawing.Point(380, 379)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(48, 20)
        Me.lblMin.TabIndex = 78
        Me.lblMin.Text = "-1"
        Me.lblMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMin.Visible = False
        '
        'lblHit
        '
        Me.lblHit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHit.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHit.Location = New System.Drawing.Point(10, 373)
        Me.lblHit.Name = "lblHit"
        Me.lblHit.Size = New System.Drawing.Size(158, 20)
        Me.lblHit.TabIndex = 77
        Me.lblHit.Visible = False
        '
        'picIcon
        '
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picIcon.Location = New System.Drawing.Point(190, 21)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(40, 40)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 77
        Me.picIcon.TabStop = False
        '
        'btnReleaseKey
        '
        Me.btnReleaseKey.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnReleaseKey.Image = My.Resources.Resources.key
        Me.btnReleaseKey.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReleaseKey.Location = New System.Drawing.Point(453, 346)
        Me.btnReleaseKey.Name = "btnReleaseKey"
        Me.btnReleaseKey.Size = New System.Drawing.Size(155, 26)
        Me.btnReleaseKey.TabIndex = 13
        Me.btnReleaseKey.Text = "元のファイル名を表示"
        Me.btnReleaseKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReleaseKey.UseVisualStyleBackColor = False
        '
        'cmbSetHide
        '
        Me.cmbSetHide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetHide.FormattingEnabled = True
        Me.cmbSetHide.Location = New System.Drawing.Point(496, 15)
        Me.cmbSetHide.Name = "cmbSetHide"
        Me.cmbSetHide.Size = New System.Drawing.Size(50, 23)
        Me.cmbSetHide.TabIndex = 75
        Me.cmbSetHide.TabStop = False
        Me.cmbSetHide.Visible = False
        '
        'lblFolderKeep
        '
        Me.lblFolderKeep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFolderKeep.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFolderKeep.Location = New System.Drawing.Point(10, 348)
        Me.lblFolderKeep.Name = "lblFolderKeep"
        Me.lblFolderKeep.Size = New System.Drawing.Size(158, 20)
        Me.lblFolderKeep.TabIndex = 76
        Me.lblFolderKeep.Text = "Label1"
        Me.lblFolderKeep.Visible = False
        '
        'btnSelectNone
        '
        Me.btnSelectNone.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSelectNone.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectNone.Location = New System.Drawing.Point(280, 373)
        Me.btnSelectNone.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(72, 26)
        Me.btnSelectNone.TabIndex = 12
        Me.btnSelectNone.Text = "全解除"
        Me.btnSelectNone.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(280, 346)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(72, 26)
        Me.btnSelectAll.TabIndex = 11
        Me.btnSelectAll.Text = "全選択"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'ListViewRestore2
        '
        Me.ListViewRestore2.CheckBoxes = True
        Me.ListViewRestore2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader21})
        Me.ListViewRestore2.Location = New System.Drawing.Point(303, 106)
        Me.ListViewRestore2.MultiSelect = False
        Me.ListViewRestore2.Name = "ListViewRestore2"
        Me.ListViewRestore2.Size = New System.Drawing.Size(269, 167)
        Me.ListViewRestore2.SmallImageList = Me.ImageListForIcon
        Me.ListViewRestore2.TabIndex = 8
        Me.ListViewRestore2.UseCompatibleStateImageBehavior = False
        Me.ListViewRestore2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "名前"
        Me.ColumnHeader21.Width = 400
        '
        'lblGeneration
        '
        Me.lblGeneration.BackColor = System.Drawing.Color.LightCyan
        Me.lblGeneration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGeneration.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGeneration.ForeColor = System.Drawing.Color.Magenta
        Me.lblGeneration.Location = New System.Drawing.Point(60, 40)
        Me.lblGeneration.Name = "lblGeneration"
        Me.lblGeneration.Size = New System.Drawing.Size(65, 22)
        Me.lblGeneration.TabIndex = 74
        Me.lblGeneration.Text = "最新"
        Me.lblGeneration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPanel4Rev
        '
        Me.btnPanel4Rev.Enabled = False
        Me.btnPanel4Rev.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPanel4Rev.Location = New System.Drawing.Point(10, 39)
        Me.btnPanel4Rev.Name = "btnPanel4Rev"
        Me.btnPanel4Rev.Size = New System.Drawing.Size(30, 23)
        Me.btnPanel4Rev.TabIndex = 2
        Me.btnPanel4Rev.Text = "<<"
        Me.btnPanel4Rev.UseVisualStyleBackColor = True
        '
        'btnPanel4For
        '
        Me.btnPanel4For.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPanel4For.Location = New System.Drawing.Point(145, 39)
        Me.btnPanel4For.Name = "btnPanel4For"
        Me.btnPanel4For.Size = New System.Drawing.Size(30, 23)
        Me.btnPanel4For.TabIndex = 5
        Me.btnPanel4For.Text = ">>"
        Me.btnPanel4For.UseVisualStyleBackColor = True
        '
        'lblPanel3Fix1
        '
        Me.lblPanel3Fix1.AutoSize = True
        Me.lblPanel3Fix1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel3Fix1.Location = New System.Drawing.Point(13, 23)
        Me.lblPanel3Fix1.Name = "lblPanel3Fix1"
        Me.lblPanel3Fix1.Size = New System.Drawing.Size(110, 12)
        Me.lblPanel3Fix1.TabIndex = 73
        Me.lblPanel3Fix1.Text = "世代を選択して下さい"
        '
        'btnPanel4Next
        '
        Me.btnPanel4Next.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPanel4Next.Location = New System.Drawing.Point(124, 39)
        Me.btnPanel4Next.Name = "btnPanel4Next"
        Me.btnPanel4Next.Size = New System.Drawing.Size(22, 23)
        Me.btnPanel4Next.TabIndex = 4
        Me.btnPanel4Next.Text = ">"
        Me.btnPanel4Next.UseVisualStyleBackColor = True
        '
        'btnPanel4Prev
        '
        Me.btnPanel4Prev.Enabled = False
        Me.btnPanel4Prev.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPanel4Prev.Location = New System.Drawing.Point(39, 39)
        Me.btnPanel4Prev.Name = "btnPanel4Prev"
        Me.btnPanel4Prev.Size = New System.Drawing.Size(22, 23)
        Me.btnPanel4Prev.TabIndex = 3
        Me.btnPanel4Prev.Text = "<"
        Me.btnPanel4Prev.UseVisualStyleBackColor = True
        '
        'btnPanel4Search
        '
        Me.btnPanel4Search.BackColor = System.Drawing.Color.Orange
        Me.btnPanel4Search.Enabled = False
        Me.btnPanel4Search.ForeColor = System.Drawing.Color.White
        Me.btnPanel4Search.Image = My.Resources.Resources.search
        Me.btnPanel4Search.Location = New System.Drawing.Point(552, 15)
        Me.btnPanel4Search.Name = "btnPanel4Search"
        Me.btnPanel4Search.Size = New System.Drawing.Size(53, 48)
        Me.btnPanel4Search.TabIndex = 8
        Me.btnPanel4Search.TabStop = False
        Me.btnPanel4Search.Text = "検索"
        Me.btnPanel4Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPanel4Search.UseVisualStyleBackColor = False
        '
        'ListViewRestore1
        '
        Me.ListViewRestore1.CheckBoxes = True
        Me.ListViewRestore1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.ListViewRestore1.Location = New System.Drawing.Point(175, 69)
        Me.ListViewRestore1.MultiSelect = False
        Me.ListViewRestore1.Name = "ListViewRestore1"
        Me.ListViewRestore1.Size = New System.Drawing.Size(433, 272)
        Me.ListViewRestore1.SmallImageList = Me.ImageListForIcon
        Me.ListViewRestore1.TabIndex = 7
        Me.ListViewRestore1.UseCompatibleStateImageBehavior = False
        Me.ListViewRestore1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "名前"
        Me.ColumnHeader11.Width = 152
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "サイズ(KB)"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "種類"
        Me.ColumnHeader13.Width = 87
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "更新日時"
        Me.ColumnHeader14.Width = 110
        '
        'TreeViewRestore
        '
        Me.TreeViewRestore.HideSelection = False
        Me.TreeViewRestore.ImageIndex = 0
        Me.TreeViewRestore.ImageList = Me.ImageListForTreeView
        Me.TreeViewRestore.Location = New System.Drawing.Point(10, 69)
        Me.TreeViewRestore.Name = "TreeViewRestore"
        Me.TreeViewRestore.SelectedImageIndex = 0
        Me.TreeViewRestore.Size = New System.Drawing.Size(164, 272)
        Me.TreeViewRestore.TabIndex = 6
        '
        'lblPanel3Fix2
        '
        Me.lblPanel3Fix2.AutoSize = True
        Me.lblPanel3Fix2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPanel3Fix2.Location = New System.Drawing.Point(236, 23)
        Me.lblPanel3Fix2.Name = "lblPanel3Fix2"
        Me.lblPanel3Fix2.Size = New System.Drawing.Size(148, 12)
        Me.lblPanel3Fix2.TabIndex = 51
        Me.lblPanel3Fix2.Text = "バックアップ先を選択して下さい"
        '
        'cmbSelBackupSet
        '
        Me.cmbSelBackupSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelBackupSet.FormattingEnabled = True
        Me.cmbSelBackupSet.Location = New System.Drawing.Point(238, 39)
        Me.cmbSelBackupSet.Name = "cmbSelBackupSet"
        Me.cmbSelBackupSet.Size = New System.Drawing.Size(308, 23)
        Me.cmbSelBackupSet.TabIndex = 1
        '
        'ManagedPanel5
        '
        Me.ManagedPanel5.Controls.Add(Me.PanelOption1)
        Me.ManagedPanel5.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel5.Name = "ManagedPanel5"
        Me.ManagedPanel5.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel5.Text = "ManagedPanel5"
        '
        'PanelOption1
        '
        Me.PanelOption1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption1.Controls.Add(Me.btnSetProxy)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part2)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part7)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part4)
        Me.PanelOption1.Controls.Add(Me.btnPanel5OK)
        Me.PanelOption1.Controls.Add(Me.btnPanel5Cancel)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part3)
        Me.PanelOption1.Controls.Add(Me.grpBoxPanel8Part1)
        Me.PanelOption1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption1.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption1.Name = "PanelOption1"
        Me.PanelOption1.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption1.TabIndex = 81
        '
        'btnSetProxy
        '
        Me.btnSetProxy.Location = New System.Drawing.Point(65, 480)
        Me.btnSetProxy.Name = "btnSetProxy"
        Me.btnSetProxy.Size = New System.Drawing.Size(104, 26)
        Me.btnSetProxy.TabIndex = 6
        Me.btnSetProxy.TabStop = False
        Me.btnSetProxy.Text = "プロキシ設定"
        Me.btnSetProxy.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part2
        '
        Me.grpBoxPanel8Part2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part2.Controls.Add(Me.chkBoxTimeStampFAT)
        Me.grpBoxPanel8Part2.Location = New System.Drawing.Point(321, 30)
        Me.grpBoxPanel8Part2.Name = "grpBoxPanel8Part2"
        Me.grpBoxPanel8Part2.Size = New System.Drawing.Size(237, 67)
        Me.grpBoxPanel8Part2.TabIndex = 1
        Me.grpBoxPanel8Part2.TabStop = False
        Me.grpBoxPanel8Part2.Text = "FATタイムスタンプオプション"
        '
        'chkBoxTimeStampFAT
        '
        Me.chkBoxTimeStampFAT.AutoSize = True
        Me.chkBoxTimeStampFAT.Location = New System.Drawing.Point(19, 30)
        Me.chkBoxTimeStampFAT.Name = "chkBoxTimeStampFAT"
        Me.chkBoxTimeStampFAT.Size = New System.Drawing.Size(203, 19)
        Me.chkBoxTimeStampFAT.TabIndex = 0
        Me.chkBoxTimeStampFAT.Text = "2秒の差を同一時刻として扱う"
        Me.chkBoxTimeStampFAT.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part7
        '
        Me.grpBoxPanel8Part7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part7.Controls.Add(Me.btnOpenFolderForMailerTemp)
        Me.grpBoxPanel8Part7.Controls.Add(Me.lblPanel8Fix4)
        Me.grpBoxPanel8Part7.Controls.Add(Me.txtMailTmpPath)
        Me.grpBoxPanel8Part7.Enabled = False
        Me.grpBoxPanel8Part7.Location = New System.Drawing.Point(65, 356)
        Me.grpBoxPanel8Part7.Name = "grpBoxPanel8Part7"
        Me.grpBoxPanel8Part7.Size = New System.Drawing.Size(493, 99)
        Me.grpBoxPanel8Part7.TabIndex = 5
        Me.grpBoxPanel8Part7.TabStop = False
        Me.grpBoxPanel8Part7.Text = "メールクライアントのテンポラリ領域設定"
        Me.grpBoxPanel8Part7.Visible = False
        '
        'btnOpenFolderForMailerTemp
        '
        Me.btnOpenFolderForMailerTemp.Location = New System.Drawing.Point(424, 64)
        Me.btnOpenFolderForMailerTemp.Name = "btnOpenFolderForMailerTemp"
        Me.btnOpenFolderForMailerTemp.Size = New System.Drawing.Size(53, 24)
        Me.btnOpenFolderForMailerTemp.TabIndex = 1
        Me.btnOpenFolderForMailerTemp.Text = "参照"
        Me.btnOpenFolderForMailerTemp.UseVisualStyleBackColor = True
        '
        'lblPanel8Fix4
        '
        Me.lblPanel8Fix4.AutoSize = True
        Me.lblPanel8Fix4.Location = New System.Drawing.Point(17, 23)
        Me.lblPanel8Fix4.Name = "lblPanel8Fix4"
        Me.lblPanel8Fix4.Size = New System.Drawing.Size(98, 15)
        Me.lblPanel8Fix4.TabIndex = 3
        Me.lblPanel8Fix4.Text = "テンポラリ領域："
        '
        'txtMailTmpPath
        '
        Me.txtMailTmpPath.BackColor = System.Drawing.Color.White
        Me.txtMailTmpPath.Location = New System.Drawing.Point(15, 41)
        Me.txtMailTmpPath.Name = "txtMailTmpPath"
        Me.txtMailTmpPath.ReadOnly = True
        Me.txtMailTmpPath.Size = New System.Drawing.Size(462, 22)
        Me.txtMailTmpPath.TabIndex = 0
        '
        'grpBoxPanel8Part4
        '
        Me.grpBoxPanel8Part4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part4.Controls.Add(Me.ListBoxExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.btnAddExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.txtAddExt)
        Me.grpBoxPanel8Part4.Controls.Add(Me.btnDelExt)
        Me.grpBoxPanel8Part4.Location = New System.Drawing.Point(65, 204)
        Me.grpBoxPanel8Part4.Name = "grpBoxPanel8Part4"
        Me.grpBoxPanel8Part4.Size = New System.Drawing.Size(493, 140)
        Me.grpBoxPanel8Part4.TabIndex = 3
        Me.grpBoxPanel8Part4.TabStop = False
        Me.grpBoxPanel8Part4.Text = "ファイル名、拡張子による除外"
        '
        'ListBoxExt
        '
        Me.ListBoxExt.FormattingEnabled = True
        Me.ListBoxExt.ItemHeight = 15
        Me.ListBoxExt.Location = New System.Drawing.Point(15, 47)
        Me.ListBoxExt.Name = "ListBoxExt"
        Me.ListBoxExt.Size = New System.Drawing.Size(261, 79)
        Me.ListBoxExt.TabIndex = 1
        '
        'btnAddExt
        '
        Me.btnAddExt.Location = New System.Drawing.Point(282, 78)
        Me.btnAddExt.Name = "btnAddExt"
        Me.btnAddExt.Size = New System.Drawing.Size(75, 23)
        Me.btnAddExt.TabIndex = 2
        Me.btnAddExt.Text = "追加"
        Me.btnAddExt.UseVisualStyleBackColor = True
        '
        'txtAddExt
        '
        Me.txtAddExt.BackColor = System.Drawing.Color.White
        Me.txtAddExt.Location = New System.Drawing.Point(15, 20)
        Me.txtAddExt.Name = "txtAddExt"
        Me.txtAddExt.Size = New System.Drawing.Size(261, 22)
        Me.txtAddExt.TabIndex = 0
        '
        'btnDelExt
        '
        Me.btnDelExt.Location = New System.Drawing.Point(282, 103)
        Me.btnDelExt.Name = "btnDelExt"
        Me.btnDelExt.Size = New System.Drawing.Size(75, 23)
        Me.btnDelExt.TabIndex = 3
        Me.btnDelExt.Text = "削除"
        Me.btnDelExt.UseVisualStyleBackColor = True
        '
        'btnPanel5OK
        '
        Me.btnPanel5OK.Location = New System.Drawing.Point(340, 480)
        Me.btnPanel5OK.Name = "btnPanel5OK"
        Me.btnPanel5OK.Size = New System.Drawing.Size(104, 26)
        Me.btnPanel5OK.TabIndex = 7
        Me.btnPanel5OK.Text = "適用"
        Me.btnPanel5OK.UseVisualStyleBackColor = True
        '
        'btnPanel5Cancel
        '
        Me.btnPanel5Cancel.Location = New System.Drawing.Point(454, 480)
        Me.btnPanel5Cancel.Name = "btnPanel5Cancel"
        Me.btnPanel5Cancel.Size = New System.Drawing.Size(104, 26)
        Me.btnPanel5Cancel.TabIndex = 8
        Me.btnPanel5Cancel.Text = "キャンセル"
        Me.btnPanel5Cancel.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part3
        '
        Me.grpBoxPanel8Part3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part3.Controls.Add(Me.rdbGeneration2)
        Me.grpBoxPanel8Part3.Controls.Add(Me.rdbGeneration1)
        Me.grpBoxPanel8Part3.Location = New System.Drawing.Point(65, 109)
        Me.grpBoxPanel8Part3.Name = "grpBoxPanel8Part3"
        Me.grpBoxPanel8Part3.Size = New System.Drawing.Size(493, 82)
        Me.grpBoxPanel8Part3.TabIndex = 2
        Me.grpBoxPanel8Part3.TabStop = False
        Me.grpBoxPanel8Part3.Text = "世代ファイルの保存方式の設定"
        '
        'rdbGeneration2
        '
        Me.rdbGeneration2.AutoSize = True
        Me.rdbGeneration2.Checked = True
        Me.rdbGeneration2.Location = New System.Drawing.Point(19, 53)
        Me.rdbGeneration2.Name = "rdbGeneration2"
        Me.rdbGeneration2.Size = New System.Drawing.Size(177, 19)
        Me.rdbGeneration2.TabIndex = 1
        Me.rdbGeneration2.TabStop = True
        Me.rdbGeneration2.Text = "無制限に世代を更新する"
        Me.rdbGeneration2.UseVisualStyleBackColor = True
        '
        'rdbGeneration1
        '
        Me.rdbGeneration1.AutoSize = True
        Me.rdbGeneration1.Location = New System.Drawing.Point(19, 25)
        Me.rdbGeneration1.Name = "rdbGeneration1"
        Me.rdbGeneration1.Size = New System.Drawing.Size(299, 19)
        Me.rdbGeneration1.TabIndex = 0
        Me.rdbGeneration1.Text = "1日に更新する世代を1世代目のみに制限する"
        Me.rdbGeneration1.UseVisualStyleBackColor = True
        '
        'grpBoxPanel8Part1
        '
        Me.grpBoxPanel8Part1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel8Part1.Controls.Add(Me.chkBoxRejectHide)
        Me.grpBoxPanel8Part1.Location = New System.Drawing.Point(65, 30)
        Me.grpBoxPanel8Part1.Name = "grpBoxPanel8Part1"
        Me.grpBoxPanel8Part1.Size = New System.Drawing.Size(237, 67)
        Me.grpBoxPanel8Part1.TabIndex = 0
        Me.grpBoxPanel8Part1.TabStop = False
        Me.grpBoxPanel8Part1.Text = "隠し属性ファイルの除外"
        '
        'chkBoxRejectHide
        '
        Me.chkBoxRejectHide.AutoSize = True
        Me.chkBoxRejectHide.Checked = True
        Me.chkBoxRejectHide.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoxRejectHide.Location = New System.Drawing.Point(19, 30)
        Me.chkBoxRejectHide.Name = "chkBoxRejectHide"
        Me.chkBoxRejectHide.Size = New System.Drawing.Size(189, 19)
        Me.chkBoxRejectHide.TabIndex = 0
        Me.chkBoxRejectHide.Text = "隠し属性ファイルを除外する"
        Me.chkBoxRejectHide.UseVisualStyleBackColor = True
        '
        'ManagedPanel6
        '
        Me.ManagedPanel6.Controls.Add(Me.PanelOption2)
        Me.ManagedPanel6.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel6.Name = "ManagedPanel6"
        Me.ManagedPanel6.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel6.Text = "ManagedPanel6"
        '
        'PanelOption2
        '
        Me.PanelOption2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption2.Controls.Add(Me.grpBoxPanel9Part2)
        Me.PanelOption2.Controls.Add(Me.grpBoxPanel9Part1)
        Me.PanelOption2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption2.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption2.Name = "PanelOption2"
        Me.PanelOption2.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption2.TabIndex = 82
        '
        'grpBoxPanel9Part2
        '
        Me.grpBoxPanel9Part2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel9Part2.Controls.Add(Me.picCurrentIcon)
        Me.grpBoxPanel9Part2.Controls.Add(Me.lblPanel9Fix5)
        Me.grpBoxPanel9Part2.Controls.Add(Me.ListViewIcon)
        Me.grpBoxPanel9Part2.Controls.Add(Me.btnPanel6Apply)
        Me.grpBoxPanel9Part2.Controls.Add(Me.btnPanel6Cancel)
        Me.grpBoxPanel9Part2.Location = New System.Drawing.Point(38, 182)
        Me.grpBoxPanel9Part2.Name = "grpBoxPanel9Part2"
        Me.grpBoxPanel9Part2.Size = New System.Drawing.Size(552, 302)
        Me.grpBoxPanel9Part2.TabIndex = 1
        Me.grpBoxPanel9Part2.TabStop = False
        Me.grpBoxPanel9Part2.Text = "バックアップファイルのアイコン"
        '
        'picCurrentIcon
        '
        Me.picCurrentIcon.Location = New System.Drawing.Point(452, 101)
        Me.picCurrentIcon.Name = "picCurrentIcon"
        Me.picCurrentIcon.Size = New System.Drawing.Size(40, 40)
        Me.picCurrentIcon.TabIndex = 69
        Me.picCurrentIcon.TabStop = False
        '
        'lblPanel9Fix5
        '
        Me.lblPanel9Fix5.AutoSize = True
        Me.lblPanel9Fix5.Location = New System.Drawing.Point(429, 68)
        Me.lblPanel9Fix5.Name = "lblPanel9Fix5"
        Me.lblPanel9Fix5.Size = New System.Drawing.Size(79, 15)
        Me.lblPanel9Fix5.TabIndex = 68
        Me.lblPanel9Fix5.Text = "現在の設定"
        Me.lblPanel9Fix5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListViewIcon
        '
        Me.ListViewIcon.HideSelection = False
        Me.ListViewIcon.Location = New System.Drawing.Point(17, 25)
        Me.ListViewIcon.MultiSelect = False
        Me.ListViewIcon.Name = "ListViewIcon"
        Me.ListViewIcon.Size = New System.Drawing.Size(379, 257)
        Me.ListViewIcon.TabIndex = 0
        Me.ListViewIcon.UseCompatibleStateImageBehavior = False
        '
        'btnPanel6Apply
        '
        Me.btnPanel6Apply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPanel6Apply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPanel6Apply.Location = New System.Drawing.Point(413, 212)
        Me.btnPanel6Apply.Name = "btnPanel6Apply"
        Me.btnPanel6Apply.Size = New System.Drawing.Size(123, 32)
        Me.btnPanel6Apply.TabIndex = 1
        Me.btnPanel6Apply.Text = "決定"
        Me.btnPanel6Apply.UseVisualStyleBackColor = True
        '
        'btnPanel6Cancel
        '
        Me.btnPanel6Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPanel6Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPanel6Cancel.Location = New System.Drawing.Point(413, 250)
        Me.btnPanel6Cancel.Name = "btnPanel6Cancel"
        Me.btnPanel6Cancel.Size = New System.Drawing.Size(123, 32)
        Me.btnPanel6Cancel.TabIndex = 2
        Me.btnPanel6Cancel.Text = "デフォルトに戻す"
        Me.btnPanel6Cancel.UseVisualStyleBackColor = True
        '
        'grpBoxPanel9Part1
        '
        Me.grpBoxPanel9Part1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix4)
        Me.grpBoxPanel9Part1.Controls.Add(Me.btnPanel6OK)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix3)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtNewPasswordR)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix2)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtNewPassword)
        Me.grpBoxPanel9Part1.Controls.Add(Me.lblPanel9Fix1)
        Me.grpBoxPanel9Part1.Controls.Add(Me.txtOldPassword)
        Me.grpBoxPanel9Part1.Location = New System.Drawing.Point(38, 28)
        Me.grpBoxPanel9Part1.Name = "grpBoxPanel9Part1"
        Me.grpBoxPanel9Part1.Size = New System.Drawing.Size(552, 141)
        Me.grpBoxPanel9Part1.TabIndex = 0
        Me.grpBoxPanel9Part1.TabStop = False
        Me.grpBoxPanel9Part1.Text = "セキュリティパスワードの管理"
        '
        'lblPanel9Fix4
        '
        Me.lblPanel9Fix4.AutoSize = True
        Me.lblPanel9Fix4.Location = New System.Drawing.Point(79, 112)
        Me.lblPanel9Fix4.Name = "lblPanel9Fix4"
        Me.lblPanel9Fix4.Size = New System.Drawing.Size(68, 15)
        Me.lblPanel9Fix4.TabIndex = 67
        Me.lblPanel9Fix4.Text = "（確認用）"
        Me.lblPanel9Fix4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPanel6OK
        '
        Me.btnPanel6OK.Location = New System.Drawing.Point(413, 90)
        Me.btnPanel6OK.Name = "btnPanel6OK"
        Me.btnPanel6OK.Size = New System.Drawing.Size(123, 23)
        Me.btnPanel6OK.TabIndex = 3
        Me.btnPanel6OK.Text = "適用"
        Me.btnPanel6OK.UseVisualStyleBackColor = True
        '
        'lblPanel9Fix3
        '
        Me.lblPanel9Fix3.AutoSize = True
        Me.lblPanel9Fix3.Location = New System.Drawing.Point(27, 93)
        Me.lblPanel9Fix3.Name = "lblPanel9Fix3"
        Me.lblPanel9Fix3.Size = New System.Drawing.Size(151, 15)
        Me.lblPanel9Fix3.TabIndex = 9
        Me.lblPanel9Fix3.Text = "新しいパスワードを入力："
        '
        'txtNewPasswordR
        '
        Me.txtNewPasswordR.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewPasswordR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPasswordR.Location = New System.Drawing.Point(183, 90)
        Me.txtNewPasswordR.MaxLength = 32
        Me.txtNewPasswordR.Name = "txtNewPasswordR"
        Me.txtNewPasswordR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPasswordR.Size = New System.Drawing.Size(167, 22)
        Me.txtNewPasswordR.TabIndex = 2
        '
        'lblPanel9Fix2
        '
        Me.lblPanel9Fix2.AutoSize = True
        Me.lblPanel9Fix2.Location = New System.Drawing.Point(27, 62)
        Me.lblPanel9Fix2.Name = "lblPanel9Fix2"
        Me.lblPanel9Fix2.Size = New System.Drawing.Size(151, 15)
        Me.lblPanel9Fix2.TabIndex = 7
        Me.lblPanel9Fix2.Text = "新しいパスワードを入力："
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNewPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNewPassword.Location = New System.Drawing.Point(183, 59)
        Me.txtNewPassword.MaxLength = 32
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(167, 22)
        Me.txtNewPassword.TabIndex = 1
        '
        'lblPanel9Fix1
        '
        Me.lblPanel9Fix1.AutoSize = True
        Me.lblPanel9Fix1.Location = New System.Drawing.Point(27, 25)
        Me.lblPanel9Fix1.Name = "lblPanel9Fix1"
        Me.lblPanel9Fix1.Size = New System.Drawing.Size(155, 15)
        Me.lblPanel9Fix1.TabIndex = 5
        Me.lblPanel9Fix1.Text = "現在のパスワードを入力："
        '
        'txtOldPassword
        '
        Me.txtOldPassword.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOldPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOldPassword.Location = New System.Drawing.Point(183, 22)
        Me.txtOldPassword.MaxLength = 32
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(167, 22)
        Me.txtOldPassword.TabIndex = 0
        '
        'ManagedPanel7
        '
        Me.ManagedPanel7.Controls.Add(Me.PanelOption3)
        Me.ManagedPanel7.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel7.Name = "ManagedPanel7"
        Me.ManagedPanel7.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel7.Text = "ManagedPanel7"
        '
        'PanelOption3
        '
        Me.PanelOption3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelOption3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOption3.Controls.Add(Me.grpBoxAuto)
        Me.PanelOption3.Controls.Add(Me.grpBoxSpeed)
        Me.PanelOption3.Controls.Add(Me.btnPanel7OK)
        Me.PanelOption3.Controls.Add(Me.btnPanel7Cancel)
        Me.PanelOption3.Controls.Add(Me.grpBoxLog)
        Me.PanelOption3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOption3.Location = New System.Drawing.Point(0, 0)
        Me.PanelOption3.Name = "PanelOption3"
        Me.PanelOption3.Size = New System.Drawing.Size(0, 0)
        Me.PanelOption3.TabIndex = 0
        '
        'grpBoxAuto
        '
        Me.grpBoxAuto.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxAuto.Controls.Add(Me.lblPanel8At0)
        Me.grpBoxAuto.Controls.Add(Me.lblPanel8At1)
        Me.grpBoxAuto.Controls.Add(Me.lblPanel8At2)
        Me.grpBoxAuto.Controls.Add(Me.lblPanel8At3)
        Me.grpBoxAuto.Controls.Add(Me.TrackBarAutoCompleter)
        Me.grpBoxAuto.Location = New System.Drawing.Point(323, 290)
        Me.grpBoxAuto.Name = "grpBoxAuto"
        Me.grpBoxAuto.Size = New System.Drawing.Size(272, 112)
        Me.grpBoxAuto.TabIndex = 3
        Me.grpBoxAuto.TabStop = False
        Me.grpBoxAuto.Text = "オートコンプリータ"
        '
        'lblPanel8At0
        '
        Me.lblPanel8At0.AutoSize = True
        Me.lblPanel8At0.Location = New System.Drawing.Point(69, 86)
        Me.lblPanel8At0.Name = "lblPanel8At0"
        Me.lblPanel8At0.Size = New System.Drawing.Size(31, 15)
        Me.lblPanel8At0.TabIndex = 17
        Me.lblPanel8At0.Text = "なし"
        '
        'lblPanel8At1
        '
        Me.lblPanel8At1.AutoSize = True
        Me.lblPanel8At1.Location = New System.Drawing.Point(69, 65)
        Me.lblPanel8At1.Name = "lblPanel8At1"
        Me.lblPanel8At1.Size = New System.Drawing.Size(37, 15)
        Me.lblPanel8At1.TabIndex = 16
        Me.lblPanel8At1.Text = "低速"
        '
        'lblPanel8At2
        '
        Me.lblPanel8At2.AutoSize = True
        Me.lblPanel8At2.Location = New System.Drawing.Point(69, 44)
        Me.lblPanel8At2.Name = "lblPanel8At2"
        Me.lblPanel8At2.Size = New System.Drawing.Size(102, 15)
        Me.lblPanel8At2.TabIndex = 15
        Me.lblPanel8At2.Text = "中速(デフォルト)"
        '
        'lblPanel8At3
        '
        Me.lblPanel8At3.AutoSize = True
        Me.lblPanel8At3.Location = New System.Drawing.Point(69, 24)
        Me.lblPanel8At3.Name = "lblPanel8At3"
        Me.lblPanel8At3.Size = New System.Drawing.Size(37, 15)
        Me.lblPanel8At3.TabIndex = 14
        Me.lblPanel8At3.Text = "高速"
        '
        'TrackBarAutoCompleter
        '
        Me.TrackBarAutoCompleter.AutoSize = False
        Me.TrackBarAutoCompleter.Location = New System.Drawing.Point(26, 18)
        Me.TrackBarAutoCompleter.Maximum = 3
        Me.TrackBarAutoCompleter.Name = "TrackBarAutoCompleter"
        Me.TrackBarAutoCompleter.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarAutoCompleter.Size = New System.Drawing.Size(35, 88)
        Me.TrackBarAutoCompleter.TabIndex = 0
        '
        'grpBoxSpeed
        '
        Me.grpBoxSpeed.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxSpeed.Controls.Add(Me.lblPanel8Bk1)
        Me.grpBoxSpeed.Controls.Add(Me.lblPanel8Bk2)
        Me.grpBoxSpeed.Controls.Add(Me.lblPanel8Bk3)
        Me.grpBoxSpeed.Controls.Add(Me.TrackBarSpeed)
        Me.grpBoxSpeed.Location = New System.Drawing.Point(30, 290)
        Me.grpBoxSpeed.Name = "grpBoxSpeed"
        Me.grpBoxSpeed.Size = New System.Drawing.Size(272, 112)
        Me.grpBoxSpeed.TabIndex = 2
        Me.grpBoxSpeed.TabStop = False
        Me.grpBoxSpeed.Text = "バックアップ速度"
        '
        'lblPanel8Bk1
        '
        Me.lblPanel8Bk1.AutoSize = True
        Me.lblPanel8Bk1.Location = New System.Drawing.Point(66, 64)
        Me.lblPanel8Bk1.Name = "lblPanel8Bk1"
        Me.lblPanel8Bk1.Size = New System.Drawing.Size(37, 15)
        Me.lblPanel8Bk1.TabIndex = 16
        Me.lblPanel8Bk1.Text = "低速"
        '
        'lblPanel8Bk2
        '
        Me.lblPanel8Bk2.AutoSize = True
        Me.lblPanel8Bk2.Location = New System.Drawing.Point(67, 45)
        Me.lblPanel8Bk2.Name = "lblPanel8Bk2"
        Me.lblPanel8Bk2.Size = New System.Drawing.Size(37, 15)
        Me.lblPanel8Bk2.TabIndex = 15
        Me.lblPanel8Bk2.Text = "中速"
        '
        'lblPanel8Bk3
        '
        Me.lblPanel8Bk3.AutoSize = True
        Me.lblPanel8Bk3.Location = New System.Drawing.Point(67, 25)
        Me.lblPanel8Bk3.Name = "lblPanel8Bk3"
        Me.lblPanel8Bk3.Size = New System.Drawing.Size(102, 15)
        Me.lblPanel8Bk3.TabIndex = 14
        Me.lblPanel8Bk3.Text = "高速(デフォルト)"
        '
        'TrackBarSpeed
        '
        Me.TrackBarSpeed.AutoSize = False
        Me.TrackBarSpeed.Location = New System.Drawing.Point(26, 18)
        Me.TrackBarSpeed.Maximum = 3
        Me.TrackBarSpeed.Minimum = 1
        Me.TrackBarSpeed.Name = "TrackBarSpeed"
        Me.TrackBarSpeed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarSpeed.Size = New System.Drawing.Size(35, 66)
        Me.TrackBarSpeed.TabIndex = 0
        Me.TrackBarSpeed.Value = 1
        '
        'btnPanel7OK
        '
        Me.btnPanel7OK.Location = New System.Drawing.Point(380, 481)
        Me.btnPanel7OK.Name = "btnPanel7OK"
        Me.btnPanel7OK.Size = New System.Drawing.Size(120, 26)
        Me.btnPanel7OK.TabIndex = 4
        Me.btnPanel7OK.Text = "適用"
        Me.btnPanel7OK.UseVisualStyleBackColor = True
        '
        'btnPanel7Cancel
        '
        Me.btnPanel7Cancel.Location = New System.Drawing.Point(506, 481)
        Me.btnPanel7Cancel.Name = "btnPanel7Cancel"
        Me.btnPanel7Cancel.Size = New System.Drawing.Size(120, 26)
        Me.btnPanel7Cancel.TabIndex = 5
        Me.btnPanel7Cancel.Text = "キャンセル"
        Me.btnPanel7Cancel.UseVisualStyleBackColor = True
        '
        'grpBoxLog
        '
        Me.grpBoxLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxLog.Controls.Add(Me.picLoad)
        Me.grpBoxLog.Controls.Add(Me.lblLv0)
        Me.grpBoxLog.Controls.Add(Me.lblLv1)
        Me.grpBoxLog.Controls.Add(Me.lblLv2)
        Me.grpBoxLog.Controls.Add(Me.lblLv3)
        Me.grpBoxLog.Controls.Add(Me.Label6)
        Me.grpBoxLog.Controls.Add(Me.TrackBarLv)
        Me.grpBoxLog.Controls.Add(Me.btnOpenFolderForLog)
        Me.grpBoxLog.Controls.Add(Me.Label7)
        Me.grpBoxLog.Controls.Add(Me.nudSaveInterval)
        Me.grpBoxLog.Controls.Add(Me.lblFixLog2)
        Me.grpBoxLog.Controls.Add(Me.lblFilLog1)
        Me.grpBoxLog.Controls.Add(Me.txtSaveLogPath)
        Me.grpBoxLog.Location = New System.Drawing.Point(30, 55)
        Me.grpBoxLog.Name = "grpBoxLog"
        Me.grpBoxLog.Size = New System.Drawing.Size(565, 223)
        Me.grpBoxLog.TabIndex = 1
        Me.grpBoxLog.TabStop = False
        Me.grpBoxLog.Text = "ログファイルの保存設定"
        '
        'picLoad
        '
        Me.picLoad.BackColor = System.Drawing.Color.Transparent
        Me.picLoad.Image = CType(resources.GetObject("picLoad.Image"), System.Drawing.Image)
        Me.picLoad.Location = New System.Drawing.Point(469, 27)
        Me.picLoad.Name = "picLoad"
        Me.picLoad.Size = New System.Drawing.Size(63, 120)
        Me.picLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLoad.TabIndex = 18
        Me.picLoad.TabStop = False
        '
        'lblLv0
        '
        Me.lblLv0.AutoSize = True
        Me.lblLv0.Location = New System.Drawing.Point(129, 113)
        Me.lblLv0.Name = "lblLv0"
        Me.lblLv0.Size = New System.Drawing.Size(265, 15)
        Me.lblLv0.TabIndex = 17
        Me.lblLv0.Text = "Lv0：何も記録しません。(サポートの対象外)"
        '
        'lblLv1
        '
        Me.lblLv1.AutoSize = True
        Me.lblLv1.Location = New System.Drawing.Point(129, 93)
        Me.lblLv1.Name = "lblLv1"
        Me.lblLv1.Size = New System.Drawing.Size(254, 15)
        Me.lblLv1.TabIndex = 16
        Me.lblLv1.Text = "Lv1：バックアップの失敗のみを記録します。"
        '
        'lblLv2
        '
        Me.lblLv2.AutoSize = True
        Me.lblLv2.Location = New System.Drawing.Point(129, 73)
        Me.lblLv2.Name = "lblLv2"
        Me.lblLv2.Size = New System.Drawing.Size(313, 15)
        Me.lblLv2.TabIndex = 15
        Me.lblLv2.Text = "Lv2：バックアップの成功/失敗を記録します。（推奨）"
        '
        'lblLv3
        '
        Me.lblLv3.AutoSize = True
        Me.lblLv3.Location = New System.Drawing.Point(129, 53)
        Me.lblLv3.Name = "lblLv3"
        Me.lblLv3.Size = New System.Drawing.Size(203, 15)
        Me.lblLv3.TabIndex = 14
        Me.lblLv3.Text = "Lv3：すべての情報を記録します。"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(39, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "記録レベル"
        '
        'TrackBarLv
        '
        Me.TrackBarLv.AutoSize = False
        Me.TrackBarLv.Location = New System.Drawing.Point(60, 48)
        Me.TrackBarLv.Maximum = 3
        Me.TrackBarLv.Name = "TrackBarLv"
        Me.TrackBarLv.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarLv.Size = New System.Drawing.Size(35, 88)
        Me.TrackBarLv.TabIndex = 0
        '
        'btnOpenFolderForLog
        '
        Me.btnOpenFolderForLog.Location = New System.Drawing.Point(497, 157)
        Me.btnOpenFolderForLog.Name = "btnOpenFolderForLog"
        Me.btnOpenFolderForLog.Size = New System.Drawing.Size(53, 24)
        Me.btnOpenFolderForLog.TabIndex = 2
        Me.btnOpenFolderForLog.Text = "参照"
        Me.btnOpenFolderForLog.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(219, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "日間"
        '
        'nudSaveInterval
        '
        Me.nudSaveInterval.Location = New System.Drawing.Point(146, 186)
        Me.nudSaveInterval.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudSaveInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSaveInterval.Name = "nudSaveInterval"
        Me.nudSaveInterval.Size = New System.Drawing.Size(66, 22)
        Me.nudSaveInterval.TabIndex = 3
        Me.nudSaveInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSaveInterval.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblFixLog2
        '
        Me.lblFixLog2.AutoSize = True
        Me.lblFixLog2.Location = New System.Drawing.Point(12, 189)
        Me.lblFixLog2.Name = "lblFixLog2"
        Me.lblFixLog2.Size = New System.Drawing.Size(110, 15)
        Me.lblFixLog2.TabIndex = 5
        Me.lblFixLog2.Text = "ログの保存期間："
        '
        'lblFilLog1
        '
        Me.lblFilLog1.AutoSize = True
        Me.lblFilLog1.Location = New System.Drawing.Point(12, 159)
        Me.lblFilLog1.Name = "lblFilLog1"
        Me.lblFilLog1.Size = New System.Drawing.Size(128, 15)
        Me.lblFilLog1.TabIndex = 3
        Me.lblFilLog1.Text = "ログのバックアップ先："
        '
        'txtSaveLogPath
        '
        Me.txtSaveLogPath.BackColor = System.Drawing.Color.White
        Me.txtSaveLogPath.Location = New System.Drawing.Point(146, 158)
        Me.txtSaveLogPath.Name = "txtSaveLogPath"
        Me.txtSaveLogPath.ReadOnly = True
        Me.txtSaveLogPath.Size = New System.Drawing.Size(348, 22)
        Me.txtSaveLogPath.TabIndex = 1
        '
        'ManagedPanel8
        '
        Me.ManagedPanel8.Controls.Add(Me.PanelLog1)
        Me.ManagedPanel8.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel8.Name = "ManagedPanel8"
        Me.ManagedPanel8.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel8.Text = "ManagedPanel8"
        '
        'PanelLog1
        '
        Me.PanelLog1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog1.Controls.Add(Me.TabControlLogBk)
        Me.PanelLog1.Controls.Add(Me.btnPanel7Next)
        Me.PanelLog1.Controls.Add(Me.btnPanel7Prev)
        Me.PanelLog1.Controls.Add(Me.cmbPanel7SelectDay)
        Me.PanelLog1.Controls.Add(Me.lblPanel7Msg)
        Me.PanelLog1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog1.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog1.Name = "PanelLog1"
        Me.PanelLog1.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog1.TabIndex = 0
        '
        'TabControlLogBk
        '
        Me.TabControlLogBk.Location = New System.Drawing.Point(16, 91)
        Me.TabControlLogBk.Name = "TabControlLogBk"
        Me.TabControlLogBk.SelectedIndex = 0
        Me.TabControlLogBk.Size = New System.Drawing.Size(596, 406)
        Me.TabControlLogBk.TabIndex = 4
        '
        'btnPanel7Next
        '
        Me.btnPanel7Next.Enabled = False
        Me.btnPanel7Next.Location = New System.Drawing.Point(373, 55)
        Me.btnPanel7Next.Name = "btnPanel7Next"
        Me.btnPanel7Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel7Next.TabIndex = 3
        Me.btnPanel7Next.Text = "次の日付 >"
        Me.btnPanel7Next.UseVisualStyleBackColor = True
        '
        'btnPanel7Prev
        '
        Me.btnPanel7Prev.Location = New System.Drawing.Point(152, 55)
        Me.btnPanel7Prev.Name = "btnPanel7Prev"
        Me.btnPanel7Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel7Prev.TabIndex = 1
        Me.btnPanel7Prev.Text = "< 前の日付"
        Me.btnPanel7Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel7SelectDay
        '
        Me.cmbPanel7SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel7SelectDay.FormattingEnabled = True
        Me.cmbPanel7SelectDay.Location = New System.Drawing.Point(258, 55)
        Me.cmbPanel7SelectDay.Name = "cmbPanel7SelectDay"
        Me.cmbPanel7SelectDay.Size = New System.Drawing.Size(109, 23)
        Me.cmbPanel7SelectDay.TabIndex = 2
        Me.cmbPanel7SelectDay.TabStop = False
        '
        'lblPanel7Msg
        '
        Me.lblPanel7Msg.AutoSize = True
        Me.lblPanel7Msg.Location = New System.Drawing.Point(25, 18)
        Me.lblPanel7Msg.Name = "lblPanel7Msg"
        Me.lblPanel7Msg.Size = New System.Drawing.Size(237, 15)
        Me.lblPanel7Msg.TabIndex = 21
        Me.lblPanel7Msg.Text = "バックアップのステータスを表示しています"
        '
        'ManagedPanel9
        '
        Me.ManagedPanel9.Controls.Add(Me.PanelLog2)
        Me.ManagedPanel9.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel9.Name = "ManagedPanel9"
        Me.ManagedPanel9.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel9.Text = "ManagedPanel9"
        '
        'PanelLog2
        '
        Me.PanelLog2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog2.Controls.Add(Me.TabControlLogRt)
        Me.PanelLog2.Controls.Add(Me.btnPanel8Next)
        Me.PanelLog2.Controls.Add(Me.btnPanel8Prev)
        Me.PanelLog2.Controls.Add(Me.cmbPanel8SelectDay)
        Me.PanelLog2.Controls.Add(Me.lblPanel8Msg)
        Me.PanelLog2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog2.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog2.Name = "PanelLog2"
        Me.PanelLog2.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog2.TabIndex = 0
        '
        'TabControlLogRt
        '
        Me.TabControlLogRt.Location = New System.Drawing.Point(16, 91)
        Me.TabControlLogRt.Name = "TabControlLogRt"
        Me.TabControlLogRt.SelectedIndex = 0
        Me.TabControlLogRt.Size = New System.Drawing.Size(596, 406)
        Me.TabControlLogRt.TabIndex = 4
        '
        'btnPanel8Next
        '
        Me.btnPanel8Next.Enabled = False
        Me.btnPanel8Next.Location = New System.Drawing.Point(373, 55)
        Me.btnPanel8Next.Name = "btnPanel8Next"
        Me.btnPanel8Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel8Next.TabIndex = 3
        Me.btnPanel8Next.Text = "次の日付 >"
        Me.btnPanel8Next.UseVisualStyleBackColor = True
        '
        'btnPanel8Prev
        '
        Me.btnPanel8Prev.Location = New System.Drawing.Point(152, 55)
        Me.btnPanel8Prev.Name = "btnPanel8Prev"
        Me.btnPanel8Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel8Prev.TabIndex = 1
        Me.btnPanel8Prev.Text = "< 前の日付"
        Me.btnPanel8Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel8SelectDay
        '
        Me.cmbPanel8SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel8SelectDay.FormattingEnabled = True
        Me.cmbPanel8SelectDay.Location = New System.Drawing.Point(258, 55)
        Me.cmbPanel8SelectDay.Name = "cmbPanel8SelectDay"
        Me.cmbPanel8SelectDay.Size = New System.Drawing.Size(109, 23)
        Me.cmbPanel8SelectDay.TabIndex = 2
        Me.cmbPanel8SelectDay.TabStop = False
        '
        'lblPanel8Msg
        '
        Me.lblPanel8Msg.AutoSize = True
        Me.lblPanel8Msg.Location = New System.Drawing.Point(25, 18)
        Me.lblPanel8Msg.Name = "lblPanel8Msg"
        Me.lblPanel8Msg.Size = New System.Drawing.Size(216, 15)
        Me.lblPanel8Msg.TabIndex = 31
        Me.lblPanel8Msg.Text = "リストアのステータスを表示しています"
        '
        'ManagedPanel10
        '
        Me.ManagedPanel10.Controls.Add(Me.PanelLog3)
        Me.ManagedPanel10.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel10.Name = "ManagedPanel10"
        Me.ManagedPanel10.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel10.Text = "ManagedPanel10"
        '
        'PanelLog3
        '
        Me.PanelLog3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelLog3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLog3.Controls.Add(Me.btnPanel9Next)
        Me.PanelLog3.Controls.Add(Me.btnPanel9Prev)
        Me.PanelLog3.Controls.Add(Me.cmbPanel9SelectDay)
        Me.PanelLog3.Controls.Add(Me.grpBoxPanel7Normal)
        Me.PanelLog3.Controls.Add(Me.lblPanel9Msg)
        Me.PanelLog3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLog3.Location = New System.Drawing.Point(0, 0)
        Me.PanelLog3.Name = "PanelLog3"
        Me.PanelLog3.Size = New System.Drawing.Size(0, 0)
        Me.PanelLog3.TabIndex = 0
        '
        'btnPanel9Next
        '
        Me.btnPanel9Next.Enabled = False
        Me.btnPanel9Next.Location = New System.Drawing.Point(522, 7)
        Me.btnPanel9Next.Name = "btnPanel9Next"
        Me.btnPanel9Next.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel9Next.TabIndex = 3
        Me.btnPanel9Next.Text = "次の日付 >"
        Me.btnPanel9Next.UseVisualStyleBackColor = True
        '
        'btnPanel9Prev
        '
        Me.btnPanel9Prev.Location = New System.Drawing.Point(301, 7)
        Me.btnPanel9Prev.Name = "btnPanel9Prev"
        Me.btnPanel9Prev.Size = New System.Drawing.Size(100, 23)
        Me.btnPanel9Prev.TabIndex = 1
        Me.btnPanel9Prev.Text = "< 前の日付"
        Me.btnPanel9Prev.UseVisualStyleBackColor = True
        '
        'cmbPanel9SelectDay
        '
        Me.cmbPanel9SelectDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPanel9SelectDay.FormattingEnabled = True
        Me.cmbPanel9SelectDay.Location = New System.Drawing.Point(407, 7)
        Me.cmbPanel9SelectDay.Name = "cmbPanel9SelectDay"
        Me.cmbPanel9SelectDay.Size = New System.Drawing.Size(109, 23)
        Me.cmbPanel9SelectDay.TabIndex = 2
        Me.cmbPanel9SelectDay.TabStop = False
        '
        'grpBoxPanel7Normal
        '
        Me.grpBoxPanel7Normal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxPanel7Normal.Controls.Add(Me.ListViewPanel9)
        Me.grpBoxPanel7Normal.Location = New System.Drawing.Point(6, 30)
        Me.grpBoxPanel7Normal.Name = "grpBoxPanel7Normal"
        Me.grpBoxPanel7Normal.Size = New System.Drawing.Size(616, 450)
        Me.grpBoxPanel7Normal.TabIndex = 4
        Me.grpBoxPanel7Normal.TabStop = False
        Me.grpBoxPanel7Normal.Text = "ログ"
        '
        'ListViewPanel9
        '
        Me.ListViewPanel9.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader91, Me.ColumnHeader92, Me.ColumnHeader93})
        Me.ListViewPanel9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewPanel9.FullRowSelect = True
        Me.ListViewPanel9.Location = New System.Drawing.Point(10, 21)
        Me.ListViewPanel9.MultiSelect = False
        Me.ListViewPanel9.Name = "ListViewPanel9"
        Me.ListViewPanel9.Size = New System.Drawing.Size(596, 423)
        Me.ListViewPanel9.SmallImageList = Me.ImageListForLog
        Me.ListViewPanel9.TabIndex = 5
        Me.ListViewPanel9.UseCompatibleStateImageBehavior = False
        Me.ListViewPanel9.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader91
        '
        Me.ColumnHeader91.Text = "種類"
        '
        'ColumnHeader92
        '
        Me.ColumnHeader92.Text = "日時"
        Me.ColumnHeader92.Width = 140
        '
        'ColumnHeader93
        '
        Me.ColumnHeader93.Text = "詳細"
        Me.ColumnHeader93.Width = 370
        '
        'lblPanel9Msg
        '
        Me.lblPanel9Msg.AutoSize = True
        Me.lblPanel9Msg.Location = New System.Drawing.Point(8, 8)
        Me.lblPanel9Msg.Name = "lblPanel9Msg"
        Me.lblPanel9Msg.Size = New System.Drawing.Size(218, 15)
        Me.lblPanel9Msg.TabIndex = 18
        Me.lblPanel9Msg.Text = "操作に関する履歴を表示しています"
        '
        'ManagedPanel11
        '
        Me.ManagedPanel11.Controls.Add(Me.PanelSupport)
        Me.ManagedPanel11.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel11.Name = "ManagedPanel11"
        Me.ManagedPanel11.Size = New System.Drawing.Size(632, 514)
        Me.ManagedPanel11.Text = "ManagedPanel11"
        '
        'PanelSupport
        '
        Me.PanelSupport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelSupport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSupport.Controls.Add(Me.lblVector)
        Me.PanelSupport.Controls.Add(Me.btnAccessVector)
        Me.PanelSupport.Controls.Add(Me.UserControlSupport)
        Me.PanelSupport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelSupport.Location = New System.Drawing.Point(0, 0)
        Me.PanelSupport.Name = "PanelSupport"
        Me.PanelSupport.Size = New System.Drawing.Size(632, 514)
        Me.PanelSupport.TabIndex = 0
        '
        'lblVector
        '
        Me.lblVector.AutoSize = True
        Me.lblVector.Location = New System.Drawing.Point(128, 25)
        Me.lblVector.Name = "lblVector"
        Me.lblVector.Size = New System.Drawing.Size(379, 13)
        Me.lblVector.TabIndex = 24
        Me.lblVector.Text = "機能制限のない Air Back Personal は、ベクターでご購入いただけます。"
        '
        'btnAccessVector
        '
        Me.btnAccessVector.Location = New System.Drawing.Point(215, 46)
        Me.btnAccessVector.Name = "btnAccessVector"
        Me.btnAccessVector.Size = New System.Drawing.Size(189, 32)
        Me.btnAccessVector.TabIndex = 23
        Me.btnAccessVector.Text = "ベクターPCショップを開く"
        Me.btnAccessVector.UseVisualStyleBackColor = True
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.KeepMode
        Me.UserControlSupport.BackColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.BaseColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.Personal
        Me.UserControlSupport.Location = New System.Drawing.Point(94, 86)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(370, 400)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.Standard
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.proxyPass = ""
        Me.UserControlSupport.proxyUser = ""
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(432, 415)
        Me.UserControlSupport.TabIndex = 0
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = My.Resources.Resources.smenu_off_21
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.Location = New System.Drawing.Point(3, 507)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(150, 32)
        Me.btnClose.TabIndex = 24
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSupport
        '
        Me.btnSupport.BackColor = System.Drawing.Color.Transparent
        Me.btnSupport.BackgroundImage = My.Resources.Resources.smenu_off_17
        Me.btnSupport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSupport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSupport.Location = New System.Drawing.Point(3, 182)
        Me.btnSupport.Name = "btnSupport"
        Me.btnSupport.Size = New System.Drawing.Size(150, 32)
        Me.btnSupport.TabIndex = 22
        Me.btnSupport.Text = "サポート"
        Me.btnSupport.UseVisualStyleBackColor = False
        '
        'btnLog
        '
        Me.btnLog.BackColor = System.Drawing.Color.Transparent
        Me.btnLog.BackgroundImage = My.Resources.Resources.smenu_off_15
        Me.btnLog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLog.Location = New System.Drawing.Point(3, 151)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(150, 32)
        Me.btnLog.TabIndex = 16
        Me.btnLog.Text = "   ステータス＆ログ"
        Me.btnLog.UseVisualStyleBackColor = False
        '
        'btnOption
        '
        Me.btnOption.BackColor = System.Drawing.Color.Transparent
        Me.btnOption.BackgroundImage = My.Resources.Resources.smenu_off_13
        Me.btnOption.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOption.Location = New System.Drawing.Point(3, 120)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(150, 32)
        Me.btnOption.TabIndex = 9
        Me.btnOption.Text = "オプション"
        Me.btnOption.UseVisualStyleBackColor = False
        '
        'btnRestore
        '
        Me.btnRestore.BackColor = System.Drawing.Color.Transparent
        Me.btnRestore.BackgroundImage = My.Resources.Resources.smenu_off_11
        Me.btnRestore.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRestore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestore.Location = New System.Drawing.Point(3, 89)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(150, 32)
        Me.btnRestore.TabIndex = 6
        Me.btnRestore.Text = " リストアと削除"
        Me.btnRestore.UseVisualStyleBackColor = False
        '
        'btnChangeMode
        '
        Me.btnChangeMode.BackColor = System.Drawing.Color.Transparent
        Me.btnChangeMode.BackgroundImage = My.Resources.Resources.smenu_off_19
        Me.btnChangeMode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnChangeMode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChangeMode.Location = New System.Drawing.Point(3, 213)
        Me.btnChangeMode.Name = "btnChangeMode"
        Me.btnChangeMode.Size = New System.Drawing.Size(150, 32)
        Me.btnChangeMode.TabIndex = 23
        Me.btnChangeMode.Text = "   かんたんモードへ"
        Me.btnChangeMode.UseVisualStyleBackColor = False
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Transparent
        Me.btnBackup.BackgroundImage = My.Resources.Resources.smenu_off_03
        Me.btnBackup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBackup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackup.Location = New System.Drawing.Point(3, 58)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(150, 32)
        Me.btnBackup.TabIndex = 2
        Me.btnBackup.Text = "バックアップ"
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'btnHome
        '
        Me.btnHome.BackColor = System.Drawing.Color.Transparent
        Me.btnHome.BackgroundImage = My.Resources.Resources.smenu_off_01
        Me.btnHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHome.Location = New System.Drawing.Point(3, 27)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(150, 32)
        Me.btnHome.TabIndex = 0
        Me.btnHome.Text = "ホーム"
        Me.btnHome.UseVisualStyleBackColor = False
        '
        'MenuStripHome
        '
        Me.MenuStripHome.BackColor = System.Drawing.Color.LightSkyBlue
        Me.MenuStripHome.BackgroundImage = CType(resources.GetObject("MenuStripHome.BackgroundImage"), System.Drawing.Image)
        Me.MenuStripHome.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuStripHome.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripHome.Name = "MenuStripHome"
        Me.MenuStripHome.Size = New System.Drawing.Size(794, 24)
        Me.MenuStripHome.TabIndex = 89
        Me.MenuStripHome.Text = "MenuStrip1"
        '
        'pnlGraphicLeft
        '
        Me.pnlGraphicLeft.BackgroundImage = CType(resources.GetObject("pnlGraphicLeft.BackgroundImage"), System.Drawing.Image)
        Me.pnlGraphicLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlGraphicLeft.Location = New System.Drawing.Point(0, 24)
        Me.pnlGraphicLeft.Name = "pnlGraphicLeft"
        Me.pnlGraphicLeft.Size = New System.Drawing.Size(156, 518)
        Me.pnlGraphicLeft.TabIndex = 94
        '
        'frmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(794, 546)
        Me.Controls.Add(Me.SplitContainerLog)
        Me.Controls.Add(Me.SplitContainerRestore)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.SplitContainerWelcome)
        Me.Controls.Add(Me.SplitContainerBackup)
        Me.Controls.Add(Me.SplitContainerCommon)
        Me.Controls.Add(Me.ManagePanels)
        Me.Controls.Add(Me.btnSupport)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.btnChangeMode)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.MenuStripHome)
        Me.Controls.Add(Me.pnlGraphicLeft)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmHome", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmHome
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(800, 574)
        Me.MinimumSize = New System.Drawing.Size(800, 574)
        Me.Name = "frmHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Air Back Personal [標準モード] "
        Me.SplitContainerBackup.Panel1.ResumeLayout(False)
        Me.SplitContainerBackup.Panel2.ResumeLayout(False)
        Me.SplitContainerBackup.ResumeLayout(False)
        Me.SplitContainerCommon.Panel1.ResumeLayout(False)
        Me.SplitContainerCommon.Panel2.ResumeLayout(False)
        Me.SplitContainerCommon.ResumeLayout(False)
        Me.SplitContainerCommonSub.Panel1.ResumeLayout(False)
        Me.SplitContainerCommonSub.Panel2.ResumeLayout(False)
        Me.SplitContainerCommonSub.ResumeLayout(False)
        Me.SplitContainerLog.Panel1.ResumeLayout(False)
        Me.SplitContainerLog.Panel2.ResumeLayout(False)
        Me.SplitContainerLog.ResumeLayout(False)
        Me.SplitContainerLogSub.Panel1.ResumeLayout(False)
        Me.SplitContainerLogSub.Panel2.ResumeLayout(False)
        Me.SplitContainerLogSub.ResumeLayout(False)
        Me.SplitContainerWelcome.Panel1.ResumeLayout(False)
        Me.SplitContainerWelcome.ResumeLayout(False)
        Me.SplitContainerRestore.Panel1.ResumeLayout(False)
        Me.SplitContainerRestore.ResumeLayout(False)
        Me.ManagePanels.ResumeLayout(False)
        Me.ManagedPanel1.ResumeLayout(False)
        Me.PanelHome.ResumeLayout(False)
        Me.PanelHome.PerformLayout()
        Me.ManagedPanel2.ResumeLayout(False)
        Me.TabBackupFrom.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ManagedPanel3.ResumeLayout(False)
        Me.TabBackupTo.ResumeLayout(False)
        Me.ManagedPanel4.ResumeLayout(False)
        Me.PanelRestore1.ResumeLayout(False)
        Me.grpBoxPanel3Dst.ResumeLayout(False)
        Me.grpBoxPanel3Dst.PerformLayout()
        Me.grpBoxPanel3Src.ResumeLayout(False)
        Me.grpBoxPanel3Src.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel5.ResumeLayout(False)
        Me.PanelOption1.ResumeLayout(False)
        Me.grpBoxPanel8Part2.ResumeLayout(False)
        Me.grpBoxPanel8Part2.PerformLayout()
        Me.grpBoxPanel8Part7.ResumeLayout(False)
        Me.grpBoxPanel8Part7.PerformLayout()
        Me.grpBoxPanel8Part4.ResumeLayout(False)
        Me.grpBoxPanel8Part4.PerformLayout()
        Me.grpBoxPanel8Part3.ResumeLayout(False)
        Me.grpBoxPanel8Part3.PerformLayout()
        Me.grpBoxPanel8Part1.ResumeLayout(False)
        Me.grpBoxPanel8Part1.PerformLayout()
        Me.ManagedPanel6.ResumeLayout(False)
        Me.PanelOption2.ResumeLayout(False)
        Me.grpBoxPanel9Part2.ResumeLayout(False)
        Me.grpBoxPanel9Part2.PerformLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxPanel9Part1.ResumeLayout(False)
        Me.grpBoxPanel9Part1.PerformLayout()
        Me.ManagedPanel7.ResumeLayout(False)
        Me.PanelOption3.ResumeLayout(False)
        Me.grpBoxAuto.ResumeLayout(False)
        Me.grpBoxAuto.PerformLayout()
        CType(Me.TrackBarAutoCompleter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxSpeed.ResumeLayout(False)
        Me.grpBoxSpeed.PerformLayout()
        CType(Me.TrackBarSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxLog.ResumeLayout(False)
        Me.grpBoxLog.PerformLayout()
        CType(Me.picLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarLv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSaveInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel8.ResumeLayout(False)
        Me.PanelLog1.ResumeLayout(False)
        Me.PanelLog1.PerformLayout()
        Me.ManagedPanel9.ResumeLayout(False)
        Me.PanelLog2.ResumeLayout(False)
        Me.PanelLog2.PerformLayout()
        Me.ManagedPanel10.ResumeLayout(False)
        Me.PanelLog3.ResumeLayout(False)
        Me.PanelLog3.PerformLayout()
        Me.grpBoxPanel7Normal.ResumeLayout(False)
        Me.ManagedPanel11.ResumeLayout(False)
        Me.PanelSupport.ResumeLayout(False)
        Me.PanelSupport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
