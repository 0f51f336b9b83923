<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetBackupTo
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetBackupTo))
        Me.FolderBrowserDialogForBackupTo = New System.Windows.Forms.FolderBrowserDialog
        Me.PanelManagerBackupTo = New PanelController.Controls.PanelManager
        Me.ManagedPanelConfirm = New PanelController.Controls.ManagedPanel
        Me.grpBoxConfirm = New System.Windows.Forms.GroupBox
        Me.btnConfirmPassphrase2 = New System.Windows.Forms.Button
        Me.lblVarConfirm6 = New System.Windows.Forms.Label
        Me.lblFixConfirm6 = New System.Windows.Forms.Label
        Me.lblVarConfirmDiskFree = New System.Windows.Forms.Label
        Me.lblVarConfirm5 = New System.Windows.Forms.Label
        Me.lblVarConfirmPassphrase = New System.Windows.Forms.Label
        Me.lblFixConfirm8 = New System.Windows.Forms.Label
        Me.lblFixConfirm5 = New System.Windows.Forms.Label
        Me.lblFixConfirm7 = New System.Windows.Forms.Label
        Me.lblVarConfirm4 = New System.Windows.Forms.Label
        Me.lblFixConfirm4 = New System.Windows.Forms.Label
        Me.lblFixConfirm1 = New System.Windows.Forms.Label
        Me.lblVarConfirm3 = New System.Windows.Forms.Label
        Me.lblVarConfirm2 = New System.Windows.Forms.Label
        Me.lblFixConfirm3 = New System.Windows.Forms.Label
        Me.lblFixConfirm2 = New System.Windows.Forms.Label
        Me.ManagedPanelEdit = New PanelController.Controls.ManagedPanel
        Me.grpBoxEdit = New System.Windows.Forms.GroupBox
        Me.btnEditRefer = New System.Windows.Forms.Button
        Me.txtEditBackupTo = New System.Windows.Forms.TextBox
        Me.lblFixEdit8 = New System.Windows.Forms.Label
        Me.txtEditReEnter = New System.Windows.Forms.TextBox
        Me.lblFixEdit81 = New System.Windows.Forms.Label
        Me.txtEditPassphrase = New System.Windows.Forms.TextBox
        Me.chkBoxEditCompression = New System.Windows.Forms.CheckBox
        Me.lblFixEdit5 = New System.Windows.Forms.Label
        Me.chkBoxEditEncryption = New System.Windows.Forms.CheckBox
        Me.txtEditComment = New System.Windows.Forms.TextBox
        Me.txtEditNickName = New System.Windows.Forms.TextBox
        Me.lblFixEdit6 = New System.Windows.Forms.Label
        Me.lblFixEdit4 = New System.Windows.Forms.Label
        Me.lblFixEdit1 = New System.Windows.Forms.Label
        Me.lblFixEdit7 = New System.Windows.Forms.Label
        Me.lblFixEdit3 = New System.Windows.Forms.Label
        Me.lblFixEdit2 = New System.Windows.Forms.Label
        Me.ManagedPanelDelete = New PanelController.Controls.ManagedPanel
        Me.grpBoxDelete = New System.Windows.Forms.GroupBox
        Me.lblFix31 = New System.Windows.Forms.Label
        Me.PanelDelete1 = New System.Windows.Forms.Panel
        Me.rdbDestroyData1 = New System.Windows.Forms.RadioButton
        Me.rdbDestroyData2 = New System.Windows.Forms.RadioButton
        Me.PanelDelete2 = New System.Windows.Forms.Panel
        Me.rdbExport1 = New System.Windows.Forms.RadioButton
        Me.rdbExport2 = New System.Windows.Forms.RadioButton
        Me.lblFix32 = New System.Windows.Forms.Label
        Me.btnRefer = New System.Windows.Forms.Button
        Me.txtOutFile = New System.Windows.Forms.TextBox
        Me.lblFix34 = New System.Windows.Forms.Label
        Me.lblFix33 = New System.Windows.Forms.Label
        Me.ManagedPanelAdd1 = New PanelController.Controls.ManagedPanel
        Me.grpBoxAdd1 = New System.Windows.Forms.GroupBox
        Me.lblFixAdd1 = New System.Windows.Forms.Label
        Me.PanelAdd1 = New System.Windows.Forms.Panel
        Me.ManagedPanelAdd2 = New PanelController.Controls.ManagedPanel
        Me.grpBoxAdd2 = New System.Windows.Forms.GroupBox
        Me.DispDriveInfoAlone = New DispDriveInfo.DispDriveInfo
        Me.txtAdd2Commnet = New System.Windows.Forms.TextBox
        Me.lblFixAdd24 = New System.Windows.Forms.Label
        Me.btnAdd2Refer = New System.Windows.Forms.Button
        Me.txtAdd2Folder = New System.Windows.Forms.TextBox
        Me.lblFixAdd22 = New System.Windows.Forms.Label
        Me.txtAdd2Nickname = New System.Windows.Forms.TextBox
        Me.lblFixAdd23 = New System.Windows.Forms.Label
        Me.lblFixAdd21 = New System.Windows.Forms.Label
        Me.ManagedPanelAdd3 = New PanelController.Controls.ManagedPanel
        Me.grpBoxAdd3 = New System.Windows.Forms.GroupBox
        Me.txtAdd3ReEnter = New System.Windows.Forms.TextBox
        Me.PanelAdd3Compression = New System.Windows.Forms.Panel
        Me.rdbAdd3Compression1 = New System.Windows.Forms.RadioButton
        Me.rdbAdd3Compression2 = New System.Windows.Forms.RadioButton
        Me.PanelAdd3Encryption = New System.Windows.Forms.Panel
        Me.rdbAdd3Encryption1 = New System.Windows.Forms.RadioButton
        Me.rdbAdd3Encryption2 = New System.Windows.Forms.RadioButton
        Me.lblFixAdd34 = New System.Windows.Forms.Label
        Me.txtAdd3Passphrase = New System.Windows.Forms.TextBox
        Me.lblFixAdd33 = New System.Windows.Forms.Label
        Me.lblFixAdd32 = New System.Windows.Forms.Label
        Me.lblFixAdd31 = New System.Windows.Forms.Label
        Me.ManagedPanelAdd4 = New PanelController.Controls.ManagedPanel
        Me.grpBoxAdd4 = New System.Windows.Forms.GroupBox
        Me.btnConfirmPassphrase1 = New System.Windows.Forms.Button
        Me.lblVarAdd46 = New System.Windows.Forms.Label
        Me.lblFixAdd46 = New System.Windows.Forms.Label
        Me.lblVarAdd44 = New System.Windows.Forms.Label
        Me.lblFixAdd44 = New System.Windows.Forms.Label
        Me.lblFixAdd41 = New System.Windows.Forms.Label
        Me.lblVarAdd4Free = New System.Windows.Forms.Label
        Me.lblVarAdd45 = New System.Windows.Forms.Label
        Me.lblVarAddPass = New System.Windows.Forms.Label
        Me.lblVarAdd43 = New System.Windows.Forms.Label
        Me.lblVarAdd42 = New System.Windows.Forms.Label
        Me.lblFixAdd48 = New System.Windows.Forms.Label
        Me.lblFixAdd45 = New System.Windows.Forms.Label
        Me.lblFixAdd47 = New System.Windows.Forms.Label
        Me.lblFixAdd43 = New System.Windows.Forms.Label
        Me.lblFixAdd42 = New System.Windows.Forms.Label
        Me.PanelManagerBackupTo.SuspendLayout()
        Me.ManagedPanelConfirm.SuspendLayout()
        Me.grpBoxConfirm.SuspendLayout()
        Me.ManagedPanelEdit.SuspendLayout()
        Me.grpBoxEdit.SuspendLayout()
        Me.ManagedPanelDelete.SuspendLayout()
        Me.grpBoxDelete.SuspendLayout()
        Me.PanelDelete1.SuspendLayout()
        Me.PanelDelete2.SuspendLayout()
        Me.ManagedPanelAdd1.SuspendLayout()
        Me.grpBoxAdd1.SuspendLayout()
        Me.ManagedPanelAdd2.SuspendLayout()
        Me.grpBoxAdd2.SuspendLayout()
        Me.ManagedPanelAdd3.SuspendLayout()
        Me.grpBoxAdd3.SuspendLayout()
        Me.PanelAdd3Compression.SuspendLayout()
        Me.PanelAdd3Encryption.SuspendLayout()
        Me.ManagedPanelAdd4.SuspendLayout()
        Me.grpBoxAdd4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelManagerBackupTo
        '
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelConfirm)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelEdit)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelDelete)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelAdd1)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelAdd2)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelAdd3)
        Me.PanelManagerBackupTo.Controls.Add(Me.ManagedPanelAdd4)
        Me.PanelManagerBackupTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelManagerBackupTo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PanelManagerBackupTo.Location = New System.Drawing.Point(0, 0)
        Me.PanelManagerBackupTo.Name = "PanelManagerBackupTo"
        Me.PanelManagerBackupTo.SelectedIndex = 4
        Me.PanelManagerBackupTo.SelectedPanel = Me.ManagedPanelAdd2
        Me.PanelManagerBackupTo.Size = New System.Drawing.Size(614, 438)
        Me.PanelManagerBackupTo.TabIndex = 0
        '
        'ManagedPanelConfirm
        '
        Me.ManagedPanelConfirm.Controls.Add(Me.grpBoxConfirm)
        Me.ManagedPanelConfirm.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelConfirm.Name = "ManagedPanelConfirm"
        Me.ManagedPanelConfirm.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanelConfirm.Text = "ManagedPanelConfirm"
        '
        'grpBoxConfirm
        '
        Me.grpBoxConfirm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxConfirm.Controls.Add(Me.btnConfirmPassphrase2)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirm6)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm6)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirmDiskFree)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirm5)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirmPassphrase)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm8)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm5)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm7)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirm4)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm4)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm1)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirm3)
        Me.grpBoxConfirm.Controls.Add(Me.lblVarConfirm2)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm3)
        Me.grpBoxConfirm.Controls.Add(Me.lblFixConfirm2)
        Me.grpBoxConfirm.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxConfirm.Name = "grpBoxConfirm"
        Me.grpBoxConfirm.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxConfirm.TabIndex = 0
        Me.grpBoxConfirm.TabStop = False
        Me.grpBoxConfirm.Text = "バックアップ先の確認"
        '
        'btnConfirmPassphrase2
        '
        Me.btnConfirmPassphrase2.Enabled = False
        Me.btnConfirmPassphrase2.Image = My.Resources.Resources.key
        Me.btnConfirmPassphrase2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfirmPassphrase2.Location = New System.Drawing.Point(461, 312)
        Me.btnConfirmPassphrase2.Name = "btnConfirmPassphrase2"
        Me.btnConfirmPassphrase2.Size = New System.Drawing.Size(93, 33)
        Me.btnConfirmPassphrase2.TabIndex = 55
        Me.btnConfirmPassphrase2.Text = "確認"
        Me.btnConfirmPassphrase2.UseVisualStyleBackColor = True
        '
        'lblVarConfirm6
        '
        Me.lblVarConfirm6.AutoSize = True
        Me.lblVarConfirm6.Location = New System.Drawing.Point(168, 292)
        Me.lblVarConfirm6.Name = "lblVarConfirm6"
        Me.lblVarConfirm6.Size = New System.Drawing.Size(86, 15)
        Me.lblVarConfirm6.TabIndex = 53
        Me.lblVarConfirm6.Text = "暗号化　有り"
        '
        'lblFixConfirm6
        '
        Me.lblFixConfirm6.AutoSize = True
        Me.lblFixConfirm6.Location = New System.Drawing.Point(64, 292)
        Me.lblFixConfirm6.Name = "lblFixConfirm6"
        Me.lblFixConfirm6.Size = New System.Drawing.Size(90, 15)
        Me.lblFixConfirm6.TabIndex = 52
        Me.lblFixConfirm6.Text = "暗号化設定："
        '
        'lblVarConfirmDiskFree
        '
        Me.lblVarConfirmDiskFree.AutoSize = True
        Me.lblVarConfirmDiskFree.Location = New System.Drawing.Point(170, 387)
        Me.lblVarConfirmDiskFree.Name = "lblVarConfirmDiskFree"
        Me.lblVarConfirmDiskFree.Size = New System.Drawing.Size(108, 15)
        Me.lblVarConfirmDiskFree.TabIndex = 50
        Me.lblVarConfirmDiskFree.Text = "使用領域 13GB"
        '
        'lblVarConfirm5
        '
        Me.lblVarConfirm5.AutoSize = True
        Me.lblVarConfirm5.Location = New System.Drawing.Point(168, 263)
        Me.lblVarConfirm5.Name = "lblVarConfirm5"
        Me.lblVarConfirm5.Size = New System.Drawing.Size(71, 15)
        Me.lblVarConfirm5.TabIndex = 49
        Me.lblVarConfirm5.Text = "圧縮　有り"
        '
        'lblVarConfirmPassphrase
        '
        Me.lblVarConfirmPassphrase.AutoSize = True
        Me.lblVarConfirmPassphrase.Location = New System.Drawing.Point(168, 321)
        Me.lblVarConfirmPassphrase.Name = "lblVarConfirmPassphrase"
        Me.lblVarConfirmPassphrase.Size = New System.Drawing.Size(167, 15)
        Me.lblVarConfirmPassphrase.TabIndex = 48
        Me.lblVarConfirmPassphrase.Text = "********************"
        '
        'lblFixConfirm8
        '
        Me.lblFixConfirm8.AutoSize = True
        Me.lblFixConfirm8.Location = New System.Drawing.Point(68, 387)
        Me.lblFixConfirm8.Name = "lblFixConfirm8"
        Me.lblFixConfirm8.Size = New System.Drawing.Size(86, 15)
        Me.lblFixConfirm8.TabIndex = 47
        Me.lblFixConfirm8.Text = "ディスク領域："
        '
        'lblFixConfirm5
        '
        Me.lblFixConfirm5.AutoSize = True
        Me.lblFixConfirm5.Location = New System.Drawing.Point(79, 263)
        Me.lblFixConfirm5.Name = "lblFixConfirm5"
        Me.lblFixConfirm5.Size = New System.Drawing.Size(75, 15)
        Me.lblFixConfirm5.TabIndex = 46
        Me.lblFixConfirm5.Text = "圧縮設定："
        '
        'lblFixConfirm7
        '
        Me.lblFixConfirm7.AutoSize = True
        Me.lblFixConfirm7.Location = New System.Drawing.Point(52, 321)
        Me.lblFixConfirm7.Name = "lblFixConfirm7"
        Me.lblFixConfirm7.Size = New System.Drawing.Size(102, 15)
        Me.lblFixConfirm7.TabIndex = 45
        Me.lblFixConfirm7.Text = "暗号パスワード："
        '
        'lblVarConfirm4
        '
        Me.lblVarConfirm4.Location = New System.Drawing.Point(168, 150)
        Me.lblVarConfirm4.Name = "lblVarConfirm4"
        Me.lblVarConfirm4.Size = New System.Drawing.Size(409, 113)
        Me.lblVarConfirm4.TabIndex = 26
        Me.lblVarConfirm4.Text = "このバックアップ先には" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "社外秘の機密データが保管されています。"
        '
        'lblFixConfirm4
        '
        Me.lblFixConfirm4.AutoSize = True
        Me.lblFixConfirm4.Location = New System.Drawing.Point(117, 150)
        Me.lblFixConfirm4.Name = "lblFixConfirm4"
        Me.lblFixConfirm4.Size = New System.Drawing.Size(36, 15)
        Me.lblFixConfirm4.TabIndex = 25
        Me.lblFixConfirm4.Text = "メモ："
        '
        'lblFixConfirm1
        '
        Me.lblFixConfirm1.AutoSize = True
        Me.lblFixConfirm1.Location = New System.Drawing.Point(12, 34)
        Me.lblFixConfirm1.Name = "lblFixConfirm1"
        Me.lblFixConfirm1.Size = New System.Drawing.Size(202, 15)
        Me.lblFixConfirm1.TabIndex = 23
        Me.lblFixConfirm1.Text = "以下の内容で設定されています。"
        '
        'lblVarConfirm3
        '
        Me.lblVarConfirm3.AutoSize = True
        Me.lblVarConfirm3.Location = New System.Drawing.Point(168, 121)
        Me.lblVarConfirm3.Name = "lblVarConfirm3"
        Me.lblVarConfirm3.Size = New System.Drawing.Size(71, 15)
        Me.lblVarConfirm3.TabIndex = 6
        Me.lblVarConfirm3.Text = "機密データ"
        '
        'lblVarConfirm2
        '
        Me.lblVarConfirm2.AutoSize = True
        Me.lblVarConfirm2.Location = New System.Drawing.Point(168, 92)
        Me.lblVarConfirm2.Name = "lblVarConfirm2"
        Me.lblVarConfirm2.Size = New System.Drawing.Size(93, 15)
        Me.lblVarConfirm2.TabIndex = 5
        Me.lblVarConfirm2.Text = "D:\MyBackup"
        '
        'lblFixConfirm3
        '
        Me.lblFixConfirm3.AutoSize = True
        Me.lblFixConfirm3.Location = New System.Drawing.Point(15, 121)
        Me.lblFixConfirm3.Name = "lblFixConfirm3"
        Me.lblFixConfirm3.Size = New System.Drawing.Size(138, 15)
        Me.lblFixConfirm3.TabIndex = 1
        Me.lblFixConfirm3.Text = "バックアップ先設定名："
        '
        'lblFixConfirm2
        '
        Me.lblFixConfirm2.AutoSize = True
        Me.lblFixConfirm2.Location = New System.Drawing.Point(17, 92)
        Me.lblFixConfirm2.Name = "lblFixConfirm2"
        Me.lblFixConfirm2.Size = New System.Drawing.Size(127, 15)
        Me.lblFixConfirm2.TabIndex = 0
        Me.lblFixConfirm2.Text = "データバックアップ先："
        '
        'ManagedPanelEdit
        '
        Me.ManagedPanelEdit.Controls.Add(Me.grpBoxEdit)
        Me.ManagedPanelEdit.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelEdit.Name = "ManagedPanelEdit"
        Me.ManagedPanelEdit.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanelEdit.Text = "ManagedPanelEdit"
        '
        'grpBoxEdit
        '
        Me.grpBoxEdit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxEdit.Controls.Add(Me.btnEditRefer)
        Me.grpBoxEdit.Controls.Add(Me.txtEditBackupTo)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit8)
        Me.grpBoxEdit.Controls.Add(Me.txtEditReEnter)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit81)
        Me.grpBoxEdit.Controls.Add(Me.txtEditPassphrase)
        Me.grpBoxEdit.Controls.Add(Me.chkBoxEditCompression)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit5)
        Me.grpBoxEdit.Controls.Add(Me.chkBoxEditEncryption)
        Me.grpBoxEdit.Controls.Add(Me.txtEditComment)
        Me.grpBoxEdit.Controls.Add(Me.txtEditNickName)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit6)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit4)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit1)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit7)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit3)
        Me.grpBoxEdit.Controls.Add(Me.lblFixEdit2)
        Me.grpBoxEdit.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxEdit.Name = "grpBoxEdit"
        Me.grpBoxEdit.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxEdit.TabIndex = 0
        Me.grpBoxEdit.TabStop = False
        Me.grpBoxEdit.Text = "バックアップ先の編集"
        '
        'btnEditRefer
        '
        Me.btnEditRefer.Location = New System.Drawing.Point(519, 88)
        Me.btnEditRefer.Name = "btnEditRefer"
        Me.btnEditRefer.Size = New System.Drawing.Size(55, 23)
        Me.btnEditRefer.TabIndex = 2
        Me.btnEditRefer.Text = "参照"
        Me.btnEditRefer.UseVisualStyleBackColor = True
        '
        'txtEditBackupTo
        '
        Me.txtEditBackupTo.Location = New System.Drawing.Point(169, 89)
        Me.txtEditBackupTo.Name = "txtEditBackupTo"
        Me.txtEditBackupTo.ReadOnly = True
        Me.txtEditBackupTo.Size = New System.Drawing.Size(344, 22)
        Me.txtEditBackupTo.TabIndex = 1
        Me.txtEditBackupTo.TabStop = False
        '
        'lblFixEdit8
        '
        Me.lblFixEdit8.AutoSize = True
        Me.lblFixEdit8.Enabled = False
        Me.lblFixEdit8.Location = New System.Drawing.Point(53, 343)
        Me.lblFixEdit8.Name = "lblFixEdit8"
        Me.lblFixEdit8.Size = New System.Drawing.Size(101, 30)
        Me.lblFixEdit8.TabIndex = 39
        Me.lblFixEdit8.Text = "暗号パスワード" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　 （確認用）："
        '
        'txtEditReEnter
        '
        Me.txtEditReEnter.Enabled = False
        Me.txtEditReEnter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEditReEnter.Location = New System.Drawing.Point(169, 354)
        Me.txtEditReEnter.MaxLength = 16
        Me.txtEditReEnter.Name = "txtEditReEnter"
        Me.txtEditReEnter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEditReEnter.Size = New System.Drawing.Size(325, 22)
        Me.txtEditReEnter.TabIndex = 8
        '
        'lblFixEdit81
        '
        Me.lblFixEdit81.AutoSize = True
        Me.lblFixEdit81.ForeColor = System.Drawing.Color.Red
        Me.lblFixEdit81.Location = New System.Drawing.Point(172, 387)
        Me.lblFixEdit81.Name = "lblFixEdit81"
        Me.lblFixEdit81.Size = New System.Drawing.Size(332, 15)
        Me.lblFixEdit81.TabIndex = 37
        Me.lblFixEdit81.Text = "※暗号パスワードを忘れるとデータの復元が出来ません。"
        '
        'txtEditPassphrase
        '
        Me.txtEditPassphrase.Enabled = False
        Me.txtEditPassphrase.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEditPassphrase.Location = New System.Drawing.Point(169, 318)
        Me.txtEditPassphrase.MaxLength = 16
        Me.txtEditPassphrase.Name = "txtEditPassphrase"
        Me.txtEditPassphrase.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEditPassphrase.Size = New System.Drawing.Size(325, 22)
        Me.txtEditPassphrase.TabIndex = 7
        '
        'chkBoxEditCompression
        '
        Me.chkBoxEditCompression.AutoSize = True
        Me.chkBoxEditCompression.Location = New System.Drawing.Point(171, 262)
        Me.chkBoxEditCompression.Name = "chkBoxEditCompression"
        Me.chkBoxEditCompression.Size = New System.Drawing.Size(80, 19)
        Me.chkBoxEditCompression.TabIndex = 5
        Me.chkBoxEditCompression.Text = "圧縮する"
        Me.chkBoxEditCompression.UseVisualStyleBackColor = True
        '
        'lblFixEdit5
        '
        Me.lblFixEdit5.AutoSize = True
        Me.lblFixEdit5.Location = New System.Drawing.Point(79, 263)
        Me.lblFixEdit5.Name = "lblFixEdit5"
        Me.lblFixEdit5.Size = New System.Drawing.Size(75, 15)
        Me.lblFixEdit5.TabIndex = 34
        Me.lblFixEdit5.Text = "圧縮設定："
        '
        'chkBoxEditEncryption
        '
        Me.chkBoxEditEncryption.AutoSize = True
        Me.chkBoxEditEncryption.Location = New System.Drawing.Point(171, 291)
        Me.chkBoxEditEncryption.Name = "chkBoxEditEncryption"
        Me.chkBoxEditEncryption.Size = New System.Drawing.Size(95, 19)
        Me.chkBoxEditEncryption.TabIndex = 6
        Me.chkBoxEditEncryption.Text = "暗号化する"
        Me.chkBoxEditEncryption.UseVisualStyleBackColor = True
        '
        'txtEditComment
        '
        Me.txtEditComment.Location = New System.Drawing.Point(169, 147)
        Me.txtEditComment.Multiline = True
        Me.txtEditComment.Name = "txtEditComment"
        Me.txtEditComment.Size = New System.Drawing.Size(405, 109)
        Me.txtEditComment.TabIndex = 4
        Me.txtEditComment.Text = "このバックアップ先には社外秘の機密データが保管されています。"
        '
        'txtEditNickName
        '
        Me.txtEditNickName.Location = New System.Drawing.Point(169, 118)
        Me.txtEditNickName.Name = "txtEditNickName"
        Me.txtEditNickName.Size = New System.Drawing.Size(405, 22)
        Me.txtEditNickName.TabIndex = 3
        Me.txtEditNickName.Text = "機密データ"
        '
        'lblFixEdit6
        '
        Me.lblFixEdit6.AutoSize = True
        Me.lblFixEdit6.Location = New System.Drawing.Point(64, 292)
        Me.lblFixEdit6.Name = "lblFixEdit6"
        Me.lblFixEdit6.Size = New System.Drawing.Size(90, 15)
        Me.lblFixEdit6.TabIndex = 27
        Me.lblFixEdit6.Text = "暗号化設定："
        '
        'lblFixEdit4
        '
        Me.lblFixEdit4.AutoSize = True
        Me.lblFixEdit4.Location = New System.Drawing.Point(120, 150)
        Me.lblFixEdit4.Name = "lblFixEdit4"
        Me.lblFixEdit4.Size = New System.Drawing.Size(36, 15)
        Me.lblFixEdit4.TabIndex = 25
        Me.lblFixEdit4.Text = "メモ："
        '
        'lblFixEdit1
        '
        Me.lblFixEdit1.AutoSize = True
        Me.lblFixEdit1.Location = New System.Drawing.Point(12, 34)
        Me.lblFixEdit1.Name = "lblFixEdit1"
        Me.lblFixEdit1.Size = New System.Drawing.Size(192, 15)
        Me.lblFixEdit1.TabIndex = 23
        Me.lblFixEdit1.Text = "以下の内容で設定されています"
        '
        'lblFixEdit7
        '
        Me.lblFixEdit7.AutoSize = True
        Me.lblFixEdit7.Enabled = False
        Me.lblFixEdit7.Location = New System.Drawing.Point(52, 320)
        Me.lblFixEdit7.Name = "lblFixEdit7"
        Me.lblFixEdit7.Size = New System.Drawing.Size(102, 15)
        Me.lblFixEdit7.TabIndex = 3
        Me.lblFixEdit7.Text = "暗号パスワード："
        '
        'lblFixEdit3
        '
        Me.lblFixEdit3.AutoSize = True
        Me.lblFixEdit3.Location = New System.Drawing.Point(18, 121)
        Me.lblFixEdit3.Name = "lblFixEdit3"
        Me.lblFixEdit3.Size = New System.Drawing.Size(138, 15)
        Me.lblFixEdit3.TabIndex = 1
        Me.lblFixEdit3.Text = "バックアップ先設定名："
        '
        'lblFixEdit2
        '
        Me.lblFixEdit2.AutoSize = True
        Me.lblFixEdit2.Location = New System.Drawing.Point(17, 92)
        Me.lblFixEdit2.Name = "lblFixEdit2"
        Me.lblFixEdit2.Size = New System.Drawing.Size(93, 15)
        Me.lblFixEdit2.TabIndex = 0
        Me.lblFixEdit2.Text = "バックアップ先："
        '
        'ManagedPanelDelete
        '
        Me.ManagedPanelDelete.Controls.Add(Me.grpBoxDelete)
        Me.ManagedPanelDelete.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelDelete.Name = "ManagedPanelDelete"
        Me.ManagedPanelDelete.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanelDelete.Text = "ManagedPanelDelete"
        '
        'grpBoxDelete
        '
        Me.grpBoxDelete.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxDelete.Controls.Add(Me.lblFix31)
        Me.grpBoxDelete.Controls.Add(Me.PanelDelete1)
        Me.grpBoxDelete.Controls.Add(Me.PanelDelete2)
        Me.grpBoxDelete.Controls.Add(Me.lblFix32)
        Me.grpBoxDelete.Controls.Add(Me.btnRefer)
        Me.grpBoxDelete.Controls.Add(Me.txtOutFile)
        Me.grpBoxDelete.Controls.Add(Me.lblFix34)
        Me.grpBoxDelete.Controls.Add(Me.lblFix33)
        Me.grpBoxDelete.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxDelete.Name = "grpBoxDelete"
        Me.grpBoxDelete.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxDelete.TabIndex = 0
        Me.grpBoxDelete.TabStop = False
        Me.grpBoxDelete.Text = "バックアップ先設定の削除"
        '
        'lblFix31
        '
        Me.lblFix31.AutoSize = True
        Me.lblFix31.Location = New System.Drawing.Point(22, 35)
        Me.lblFix31.Name = "lblFix31"
        Me.lblFix31.Size = New System.Drawing.Size(189, 15)
        Me.lblFix31.TabIndex = 58
        Me.lblFix31.Text = "バックアップ先の削除を行います"
        '
        'PanelDelete1
        '
        Me.PanelDelete1.Controls.Add(Me.rdbDestroyData1)
        Me.PanelDelete1.Controls.Add(Me.rdbDestroyData2)
        Me.PanelDelete1.Location = New System.Drawing.Point(63, 113)
        Me.PanelDelete1.Name = "PanelDelete1"
        Me.PanelDelete1.Size = New System.Drawing.Size(219, 54)
        Me.PanelDelete1.TabIndex = 1
        '
        'rdbDestroyData1
        '
        Me.rdbDestroyData1.AutoSize = True
        Me.rdbDestroyData1.Checked = True
        Me.rdbDestroyData1.Location = New System.Drawing.Point(6, 5)
        Me.rdbDestroyData1.Name = "rdbDestroyData1"
        Me.rdbDestroyData1.Size = New System.Drawing.Size(201, 19)
        Me.rdbDestroyData1.TabIndex = 2
        Me.rdbDestroyData1.TabStop = True
        Me.rdbDestroyData1.Text = "保存されたデータを破棄しない"
        Me.rdbDestroyData1.UseVisualStyleBackColor = True
        '
        'rdbDestroyData2
        '
        Me.rdbDestroyData2.AutoSize = True
        Me.rdbDestroyData2.Location = New System.Drawing.Point(6, 30)
        Me.rdbDestroyData2.Name = "rdbDestroyData2"
        Me.rdbDestroyData2.Size = New System.Drawing.Size(189, 19)
        Me.rdbDestroyData2.TabIndex = 3
        Me.rdbDestroyData2.Text = "保存されたデータを破棄する"
        Me.rdbDestroyData2.UseVisualStyleBackColor = True
        '
        'PanelDelete2
        '
        Me.PanelDelete2.Controls.Add(Me.rdbExport1)
        Me.PanelDelete2.Controls.Add(Me.rdbExport2)
        Me.PanelDelete2.Enabled = False
        Me.PanelDelete2.Location = New System.Drawing.Point(63, 225)
        Me.PanelDelete2.Name = "PanelDelete2"
        Me.PanelDelete2.Size = New System.Drawing.Size(219, 54)
        Me.PanelDelete2.TabIndex = 4
        Me.PanelDelete2.Visible = False
        '
        'rdbExport1
        '
        Me.rdbExport1.AutoSize = True
        Me.rdbExport1.Checked = True
        Me.rdbExport1.Enabled = False
        Me.rdbExport1.Location = New System.Drawing.Point(6, 5)
        Me.rdbExport1.Name = "rdbExport1"
        Me.rdbExport1.Size = New System.Drawing.Size(169, 19)
        Me.rdbExport1.TabIndex = 5
        Me.rdbExport1.TabStop = True
        Me.rdbExport1.Text = "設定をエクスポートしない"
        Me.rdbExport1.UseVisualStyleBackColor = True
        Me.rdbExport1.Visible = False
        '
        'rdbExport2
        '
        Me.rdbExport2.AutoSize = True
        Me.rdbExport2.Enabled = False
        Me.rdbExport2.Location = New System.Drawing.Point(6, 30)
        Me.rdbExport2.Name = "rdbExport2"
        Me.rdbExport2.Size = New System.Drawing.Size(157, 19)
        Me.rdbExport2.TabIndex = 6
        Me.rdbExport2.Text = "設定をエクスポートする"
        Me.rdbExport2.UseVisualStyleBackColor = True
        Me.rdbExport2.Visible = False
        '
        'lblFix32
        '
        Me.lblFix32.AutoSize = True
        Me.lblFix32.Location = New System.Drawing.Point(22, 88)
        Me.lblFix32.Name = "lblFix32"
        Me.lblFix32.Size = New System.Drawing.Size(113, 15)
        Me.lblFix32.TabIndex = 6
        Me.lblFix32.Text = "保存データの破棄"
        '
        'btnRefer
        '
        Me.btnRefer.Enabled = False
        Me.btnRefer.Location = New System.Drawing.Point(420, 359)
        Me.btnRefer.Name = "btnRefer"
        Me.btnRefer.Size = New System.Drawing.Size(75, 23)
        Me.btnRefer.TabIndex = 8
        Me.btnRefer.Text = "参照"
        Me.btnRefer.UseVisualStyleBackColor = True
        Me.btnRefer.Visible = False
        '
        'txtOutFile
        '
        Me.txtOutFile.Enabled = False
        Me.txtOutFile.Location = New System.Drawing.Point(67, 331)
        Me.txtOutFile.Name = "txtOutFile"
        Me.txtOutFile.ReadOnly = True
        Me.txtOutFile.Size = New System.Drawing.Size(428, 22)
        Me.txtOutFile.TabIndex = 7
        Me.txtOutFile.TabStop = False
        Me.txtOutFile.Visible = False
        '
        'lblFix34
        '
        Me.lblFix34.AutoSize = True
        Me.lblFix34.Enabled = False
        Me.lblFix34.Location = New System.Drawing.Point(22, 303)
        Me.lblFix34.Name = "lblFix34"
        Me.lblFix34.Size = New System.Drawing.Size(151, 15)
        Me.lblFix34.TabIndex = 1
        Me.lblFix34.Text = "設定ファイルの出力場所"
        Me.lblFix34.Visible = False
        '
        'lblFix33
        '
        Me.lblFix33.AutoSize = True
        Me.lblFix33.Enabled = False
        Me.lblFix33.Location = New System.Drawing.Point(22, 202)
        Me.lblFix33.Name = "lblFix33"
        Me.lblFix33.Size = New System.Drawing.Size(228, 15)
        Me.lblFix33.TabIndex = 0
        Me.lblFix33.Text = "バックアップ元データ設定のエクスポート"
        Me.lblFix33.Visible = False
        '
        'ManagedPanelAdd1
        '
        Me.ManagedPanelAdd1.Controls.Add(Me.grpBoxAdd1)
        Me.ManagedPanelAdd1.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelAdd1.Name = "ManagedPanelAdd1"
        Me.ManagedPanelAdd1.Size = New System.Drawing.Size(614, 438)
        Me.ManagedPanelAdd1.Text = "ManagedPanelAdd1"
        '
        'grpBoxAdd1
        '
        Me.grpBoxAdd1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxAdd1.Controls.Add(Me.lblFixAdd1)
        Me.grpBoxAdd1.Controls.Add(Me.PanelAdd1)
        Me.grpBoxAdd1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpBoxAdd1.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxAdd1.Name = "grpBoxAdd1"
        Me.grpBoxAdd1.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxAdd1.TabIndex = 0
        Me.grpBoxAdd1.TabStop = False
        Me.grpBoxAdd1.Text = "バックアップ先の設定"
        '
        'lblFixAdd1
        '
        Me.lblFixAdd1.AutoSize = True
        Me.lblFixAdd1.Location = New System.Drawing.Point(12, 27)
        Me.lblFixAdd1.Name = "lblFixAdd1"
        Me.lblFixAdd1.Size = New System.Drawing.Size(293, 15)
        Me.lblFixAdd1.TabIndex = 81
        Me.lblFixAdd1.Text = "バックアップ先に指定するメディアを選択して下さい"
        '
        'PanelAdd1
        '
        Me.PanelAdd1.AutoScroll = True
        Me.PanelAdd1.BackColor = System.Drawing.Color.White
        Me.PanelAdd1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelAdd1.Location = New System.Drawing.Point(28, 52)
        Me.PanelAdd1.Name = "PanelAdd1"
        Me.PanelAdd1.Size = New System.Drawing.Size(543, 351)
        Me.PanelAdd1.TabIndex = 1
        '
        'ManagedPanelAdd2
        '
        Me.ManagedPanelAdd2.Controls.Add(Me.grpBoxAdd2)
        Me.ManagedPanelAdd2.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelAdd2.Name = "ManagedPanelAdd2"
        Me.ManagedPanelAdd2.Size = New System.Drawing.Size(614, 438)
        Me.ManagedPanelAdd2.Text = "ManagedPanelAdd2"
        '
        'grpBoxAdd2
        '
        Me.grpBoxAdd2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxAdd2.Controls.Add(Me.DispDriveInfoAlone)
        Me.grpBoxAdd2.Controls.Add(Me.txtAdd2Commnet)
        Me.grpBoxAdd2.Controls.Add(Me.lblFixAdd24)
        Me.grpBoxAdd2.Controls.Add(Me.btnAdd2Refer)
        Me.grpBoxAdd2.Controls.Add(Me.txtAdd2Folder)
        Me.grpBoxAdd2.Controls.Add(Me.lblFixAdd22)
        Me.grpBoxAdd2.Controls.Add(Me.txtAdd2Nickname)
        Me.grpBoxAdd2.Controls.Add(Me.lblFixAdd23)
        Me.grpBoxAdd2.Controls.Add(Me.lblFixAdd21)
        Me.grpBoxAdd2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpBoxAdd2.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxAdd2.Name = "grpBoxAdd2"
        Me.grpBoxAdd2.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxAdd2.TabIndex = 0
        Me.grpBoxAdd2.TabStop = False
        Me.grpBoxAdd2.Text = "バックアップ先フォルダの設定"
        '
        'DispDriveInfoAlone
        '
        Me.DispDriveInfoAlone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispDriveInfoAlone.Checked = False
        Me.DispDriveInfoAlone.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispDriveInfoAlone.Location = New System.Drawing.Point(35, 48)
        Me.DispDriveInfoAlone.Name = "DispDriveInfoAlone"
        Me.DispDriveInfoAlone.Size = New System.Drawing.Size(474, 70)
        Me.DispDriveInfoAlone.TabIndex = 86
        '
        'txtAdd2Commnet
        '
        Me.txtAdd2Commnet.Location = New System.Drawing.Point(35, 294)
        Me.txtAdd2Commnet.Multiline = True
        Me.txtAdd2Commnet.Name = "txtAdd2Commnet"
        Me.txtAdd2Commnet.Size = New System.Drawing.Size(543, 110)
        Me.txtAdd2Commnet.TabIndex = 4
        '
        'lblFixAdd24
        '
        Me.lblFixAdd24.AutoSize = True
        Me.lblFixAdd24.Location = New System.Drawing.Point(12, 271)
        Me.lblFixAdd24.Name = "lblFixAdd24"
        Me.lblFixAdd24.Size = New System.Drawing.Size(189, 15)
        Me.lblFixAdd24.TabIndex = 84
        Me.lblFixAdd24.Text = "バックアップ先設定のメモを設定"
        '
        'btnAdd2Refer
        '
        Me.btnAdd2Refer.Location = New System.Drawing.Point(503, 155)
        Me.btnAdd2Refer.Name = "btnAdd2Refer"
        Me.btnAdd2Refer.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd2Refer.TabIndex = 2
        Me.btnAdd2Refer.Text = "変更"
        Me.btnAdd2Refer.UseVisualStyleBackColor = True
        '
        'txtAdd2Folder
        '
        Me.txtAdd2Folder.Location = New System.Drawing.Point(35, 156)
        Me.txtAdd2Folder.Name = "txtAdd2Folder"
        Me.txtAdd2Folder.ReadOnly = True
        Me.txtAdd2Folder.Size = New System.Drawing.Size(458, 22)
        Me.txtAdd2Folder.TabIndex = 1
        Me.txtAdd2Folder.TabStop = False
        '
        'lblFixAdd22
        '
        Me.lblFixAdd22.AutoSize = True
        Me.lblFixAdd22.Location = New System.Drawing.Point(12, 133)
        Me.lblFixAdd22.Name = "lblFixAdd22"
        Me.lblFixAdd22.Size = New System.Drawing.Size(169, 15)
        Me.lblFixAdd22.TabIndex = 81
        Me.lblFixAdd22.Text = "バックアップ先フォルダを設定"
        '
        'txtAdd2Nickname
        '
        Me.txtAdd2Nickname.Location = New System.Drawing.Point(35, 221)
        Me.txtAdd2Nickname.MaxLength = 64
        Me.txtAdd2Nickname.Name = "txtAdd2Nickname"
        Me.txtAdd2Nickname.Size = New System.Drawing.Size(458, 22)
        Me.txtAdd2Nickname.TabIndex = 3
        '
        'lblFixAdd23
        '
        Me.lblFixAdd23.AutoSize = True
        Me.lblFixAdd23.Location = New System.Drawing.Point(12, 198)
        Me.lblFixAdd23.Name = "lblFixAdd23"
        Me.lblFixAdd23.Size = New System.Drawing.Size(186, 15)
        Me.lblFixAdd23.TabIndex = 79
        Me.lblFixAdd23.Text = "バックアップ先設定名称を設定"
        '
        'lblFixAdd21
        '
        Me.lblFixAdd21.AutoSize = True
        Me.lblFixAdd21.Location = New System.Drawing.Point(12, 26)
        Me.lblFixAdd21.Name = "lblFixAdd21"
        Me.lblFixAdd21.Size = New System.Drawing.Size(166, 15)
        Me.lblFixAdd21.TabIndex = 78
        Me.lblFixAdd21.Text = "現在選択されているメディア"
        '
        'ManagedPanelAdd3
        '
        Me.ManagedPanelAdd3.Controls.Add(Me.grpBoxAdd3)
        Me.ManagedPanelAdd3.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelAdd3.Name = "ManagedPanelAdd3"
        Me.ManagedPanelAdd3.Size = New System.Drawing.Size(614, 438)
        Me.ManagedPanelAdd3.Text = "ManagedPanelAdd3"
        '
        'grpBoxAdd3
        '
        Me.grpBoxAdd3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxAdd3.Controls.Add(Me.txtAdd3ReEnter)
        Me.grpBoxAdd3.Controls.Add(Me.PanelAdd3Compression)
        Me.grpBoxAdd3.Controls.Add(Me.PanelAdd3Encryption)
        Me.grpBoxAdd3.Controls.Add(Me.lblFixAdd34)
        Me.grpBoxAdd3.Controls.Add(Me.txtAdd3Passphrase)
        Me.grpBoxAdd3.Controls.Add(Me.lblFixAdd33)
        Me.grpBoxAdd3.Controls.Add(Me.lblFixAdd32)
        Me.grpBoxAdd3.Controls.Add(Me.lblFixAdd31)
        Me.grpBoxAdd3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpBoxAdd3.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxAdd3.Name = "grpBoxAdd3"
        Me.grpBoxAdd3.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxAdd3.TabIndex = 0
        Me.grpBoxAdd3.TabStop = False
        Me.grpBoxAdd3.Text = "データの圧縮と暗号化設定"
        '
        'txtAdd3ReEnter
        '
        Me.txtAdd3ReEnter.Enabled = False
        Me.txtAdd3ReEnter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAdd3ReEnter.Location = New System.Drawing.Point(66, 293)
        Me.txtAdd3ReEnter.MaxLength = 16
        Me.txtAdd3ReEnter.Name = "txtAdd3ReEnter"
        Me.txtAdd3ReEnter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAdd3ReEnter.ReadOnly = True
        Me.txtAdd3ReEnter.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd3ReEnter.TabIndex = 8
        '
        'PanelAdd3Compression
        '
        Me.PanelAdd3Compression.Controls.Add(Me.rdbAdd3Compression1)
        Me.PanelAdd3Compression.Controls.Add(Me.rdbAdd3Compression2)
        Me.PanelAdd3Compression.Location = New System.Drawing.Point(66, 63)
        Me.PanelAdd3Compression.Name = "PanelAdd3Compression"
        Me.PanelAdd3Compression.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Compression.TabIndex = 1
        '
        'rdbAdd3Compression1
        '
        Me.rdbAdd3Compression1.AutoSize = True
        Me.rdbAdd3Compression1.Checked = True
        Me.rdbAdd3Compression1.Location = New System.Drawing.Point(5, 4)
        Me.rdbAdd3Compression1.Name = "rdbAdd3Compression1"
        Me.rdbAdd3Compression1.Size = New System.Drawing.Size(91, 19)
        Me.rdbAdd3Compression1.TabIndex = 2
        Me.rdbAdd3Compression1.TabStop = True
        Me.rdbAdd3Compression1.Text = "圧縮しない"
        Me.rdbAdd3Compression1.UseVisualStyleBackColor = True
        '
        'rdbAdd3Compression2
        '
        Me.rdbAdd3Compression2.AutoSize = True
        Me.rdbAdd3Compression2.Location = New System.Drawing.Point(5, 29)
        Me.rdbAdd3Compression2.Name = "rdbAdd3Compression2"
        Me.rdbAdd3Compression2.Size = New System.Drawing.Size(79, 19)
        Me.rdbAdd3Compression2.TabIndex = 3
        Me.rdbAdd3Compression2.Text = "圧縮する"
        Me.rdbAdd3Compression2.UseVisualStyleBackColor = True
        '
        'PanelAdd3Encryption
        '
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbAdd3Encryption1)
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbAdd3Encryption2)
        Me.PanelAdd3Encryption.Location = New System.Drawing.Point(66, 167)
        Me.PanelAdd3Encryption.Name = "PanelAdd3Encryption"
        Me.PanelAdd3Encryption.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Encryption.TabIndex = 4
        '
        'rdbAdd3Encryption1
        '
        Me.rdbAdd3Encryption1.AutoSize = True
        Me.rdbAdd3Encryption1.Checked = True
        Me.rdbAdd3Encryption1.Location = New System.Drawing.Point(5, 4)
        Me.rdbAdd3Encryption1.Name = "rdbAdd3Encryption1"
        Me.rdbAdd3Encryption1.Size = New System.Drawing.Size(106, 19)
        Me.rdbAdd3Encryption1.TabIndex = 5
        Me.rdbAdd3Encryption1.TabStop = True
        Me.rdbAdd3Encryption1.Text = "暗号化しない"
        Me.rdbAdd3Encryption1.UseVisualStyleBackColor = True
        '
        'rdbAdd3Encryption2
        '
        Me.rdbAdd3Encryption2.AutoSize = True
        Me.rdbAdd3Encryption2.Location = New System.Drawing.Point(5, 29)
        Me.rdbAdd3Encryption2.Name = "rdbAdd3Encryption2"
        Me.rdbAdd3Encryption2.Size = New System.Drawing.Size(94, 19)
        Me.rdbAdd3Encryption2.TabIndex = 6
        Me.rdbAdd3Encryption2.Text = "暗号化する"
        Me.rdbAdd3Encryption2.UseVisualStyleBackColor = True
        '
        'lblFixAdd34
        '
        Me.lblFixAdd34.AutoSize = True
        Me.lblFixAdd34.Enabled = False
        Me.lblFixAdd34.ForeColor = System.Drawing.Color.Red
        Me.lblFixAdd34.Location = New System.Drawing.Point(72, 318)
        Me.lblFixAdd34.Name = "lblFixAdd34"
        Me.lblFixAdd34.Size = New System.Drawing.Size(332, 15)
        Me.lblFixAdd34.TabIndex = 53
        Me.lblFixAdd34.Text = "※暗号パスワードを忘れるとデータの復元が出来ません。"
        '
        'txtAdd3Passphrase
        '
        Me.txtAdd3Passphrase.Enabled = False
        Me.txtAdd3Passphrase.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAdd3Passphrase.Location = New System.Drawing.Point(66, 265)
        Me.txtAdd3Passphrase.MaxLength = 16
        Me.txtAdd3Passphrase.Name = "txtAdd3Passphrase"
        Me.txtAdd3Passphrase.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAdd3Passphrase.ReadOnly = True
        Me.txtAdd3Passphrase.Size = New System.Drawing.Size(373, 22)
        Me.txtAdd3Passphrase.TabIndex = 7
        '
        'lblFixAdd33
        '
        Me.lblFixAdd33.AutoSize = True
        Me.lblFixAdd33.Enabled = False
        Me.lblFixAdd33.Location = New System.Drawing.Point(12, 237)
        Me.lblFixAdd33.Name = "lblFixAdd33"
        Me.lblFixAdd33.Size = New System.Drawing.Size(136, 15)
        Me.lblFixAdd33.TabIndex = 51
        Me.lblFixAdd33.Text = "暗号パスワードの設定"
        '
        'lblFixAdd32
        '
        Me.lblFixAdd32.AutoSize = True
        Me.lblFixAdd32.Location = New System.Drawing.Point(12, 138)
        Me.lblFixAdd32.Name = "lblFixAdd32"
        Me.lblFixAdd32.Size = New System.Drawing.Size(206, 15)
        Me.lblFixAdd32.TabIndex = 48
        Me.lblFixAdd32.Text = "バックアップ元データの暗号化設定"
        '
        'lblFixAdd31
        '
        Me.lblFixAdd31.AutoSize = True
        Me.lblFixAdd31.Location = New System.Drawing.Point(12, 34)
        Me.lblFixAdd31.Name = "lblFixAdd31"
        Me.lblFixAdd31.Size = New System.Drawing.Size(191, 15)
        Me.lblFixAdd31.TabIndex = 45
        Me.lblFixAdd31.Text = "バックアップ元データの圧縮設定"
        '
        'ManagedPanelAdd4
        '
        Me.ManagedPanelAdd4.Controls.Add(Me.grpBoxAdd4)
        Me.ManagedPanelAdd4.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanelAdd4.Name = "ManagedPanelAdd4"
        Me.ManagedPanelAdd4.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanelAdd4.Text = "ManagedPanelAdd4"
        '
        'grpBoxAdd4
        '
        Me.grpBoxAdd4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxAdd4.Controls.Add(Me.btnConfirmPassphrase1)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd46)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd46)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd44)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd44)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd41)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd4Free)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd45)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAddPass)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd43)
        Me.grpBoxAdd4.Controls.Add(Me.lblVarAdd42)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd48)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd45)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd47)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd43)
        Me.grpBoxAdd4.Controls.Add(Me.lblFixAdd42)
        Me.grpBoxAdd4.Location = New System.Drawing.Point(6, 6)
        Me.grpBoxAdd4.Name = "grpBoxAdd4"
        Me.grpBoxAdd4.Size = New System.Drawing.Size(596, 418)
        Me.grpBoxAdd4.TabIndex = 0
        Me.grpBoxAdd4.TabStop = False
        Me.grpBoxAdd4.Text = "設定内容の確認"
        '
        'btnConfirmPassphrase1
        '
        Me.btnConfirmPassphrase1.Enabled = False
        Me.btnConfirmPassphrase1.Image = CType(resources.GetObject("btnConfirmPassphrase1.Image"), System.Drawing.Image)
        Me.btnConfirmPassphrase1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfirmPassphrase1.Location = New System.Drawing.Point(461, 312)
        Me.btnConfirmPassphrase1.Name = "btnConfirmPassphrase1"
        Me.btnConfirmPassphrase1.Size = New System.Drawing.Size(93, 33)
        Me.btnConfirmPassphrase1.TabIndex = 45
        Me.btnConfirmPassphrase1.Text = "確認"
        Me.btnConfirmPassphrase1.UseVisualStyleBackColor = True
        '
        'lblVarAdd46
        '
        Me.lblVarAdd46.AutoSize = True
        Me.lblVarAdd46.Location = New System.Drawing.Point(168, 292)
        Me.lblVarAdd46.Name = "lblVarAdd46"
        Me.lblVarAdd46.Size = New System.Drawing.Size(86, 15)
        Me.lblVarAdd46.TabIndex = 44
        Me.lblVarAdd46.Text = "暗号化　有り"
        '
        'lblFixAdd46
        '
        Me.lblFixAdd46.AutoSize = True
        Me.lblFixAdd46.Location = New System.Drawing.Point(64, 292)
        Me.lblFixAdd46.Name = "lblFixAdd46"
        Me.lblFixAdd46.Size = New System.Drawing.Size(90, 15)
        Me.lblFixAdd46.TabIndex = 43
        Me.lblFixAdd46.Text = "暗号化設定："
        '
        'lblVarAdd44
        '
        Me.lblVarAdd44.AutoSize = True
        Me.lblVarAdd44.Location = New System.Drawing.Point(168, 150)
        Me.lblVarAdd44.Name = "lblVarAdd44"
        Me.lblVarAdd44.Size = New System.Drawing.Size(376, 15)
        Me.lblVarAdd44.TabIndex = 42
        Me.lblVarAdd44.Text = "このバックアップ先には社外秘の機密データが保管されています。"
        '
        'lblFixAdd44
        '
        Me.lblFixAdd44.AutoSize = True
        Me.lblFixAdd44.Location = New System.Drawing.Point(121, 150)
        Me.lblFixAdd44.Name = "lblFixAdd44"
        Me.lblFixAdd44.Size = New System.Drawing.Size(36, 15)
        Me.lblFixAdd44.TabIndex = 41
        Me.lblFixAdd44.Text = "メモ："
        '
        'lblFixAdd41
        '
        Me.lblFixAdd41.AutoSize = True
        Me.lblFixAdd41.Location = New System.Drawing.Point(12, 34)
        Me.lblFixAdd41.Name = "lblFixAdd41"
        Me.lblFixAdd41.Size = New System.Drawing.Size(386, 15)
        Me.lblFixAdd41.TabIndex = 39
        Me.lblFixAdd41.Text = "以下の内容で設定します。よろしければ完了をクリックして下さい。"
        '
        'lblVarAdd4Free
        '
        Me.lblVarAdd4Free.AutoSize = True
        Me.lblVarAdd4Free.Location = New System.Drawing.Point(170, 386)
        Me.lblVarAdd4Free.Name = "lblVarAdd4Free"
        Me.lblVarAdd4Free.Size = New System.Drawing.Size(108, 15)
        Me.lblVarAdd4Free.TabIndex = 38
        Me.lblVarAdd4Free.Text = "使用領域 13GB"
        '
        'lblVarAdd45
        '
        Me.lblVarAdd45.AutoSize = True
        Me.lblVarAdd45.Location = New System.Drawing.Point(168, 263)
        Me.lblVarAdd45.Name = "lblVarAdd45"
        Me.lblVarAdd45.Size = New System.Drawing.Size(71, 15)
        Me.lblVarAdd45.TabIndex = 37
        Me.lblVarAdd45.Text = "圧縮　有り"
        '
        'lblVarAddPass
        '
        Me.lblVarAddPass.Location = New System.Drawing.Point(168, 321)
        Me.lblVarAddPass.Name = "lblVarAddPass"
        Me.lblVarAddPass.Size = New System.Drawing.Size(167, 15)
        Me.lblVarAddPass.TabIndex = 36
        Me.lblVarAddPass.Text = "1234567890123456"
        '
        'lblVarAdd43
        '
        Me.lblVarAdd43.AutoSize = True
        Me.lblVarAdd43.Location = New System.Drawing.Point(168, 121)
        Me.lblVarAdd43.Name = "lblVarAdd43"
        Me.lblVarAdd43.Size = New System.Drawing.Size(71, 15)
        Me.lblVarAdd43.TabIndex = 35
        Me.lblVarAdd43.Text = "機密データ"
        '
        'lblVarAdd42
        '
        Me.lblVarAdd42.AutoSize = True
        Me.lblVarAdd42.Location = New System.Drawing.Point(168, 92)
        Me.lblVarAdd42.Name = "lblVarAdd42"
        Me.lblVarAdd42.Size = New System.Drawing.Size(93, 15)
        Me.lblVarAdd42.TabIndex = 34
        Me.lblVarAdd42.Text = "D:\MyBackup"
        '
        'lblFixAdd48
        '
        Me.lblFixAdd48.AutoSize = True
        Me.lblFixAdd48.Location = New System.Drawing.Point(68, 386)
        Me.lblFixAdd48.Name = "lblFixAdd48"
        Me.lblFixAdd48.Size = New System.Drawing.Size(86, 15)
        Me.lblFixAdd48.TabIndex = 33
        Me.lblFixAdd48.Text = "ディスク領域："
        '
        'lblFixAdd45
        '
        Me.lblFixAdd45.AutoSize = True
        Me.lblFixAdd45.Location = New System.Drawing.Point(79, 263)
        Me.lblFixAdd45.Name = "lblFixAdd45"
        Me.lblFixAdd45.Size = New System.Drawing.Size(75, 15)
        Me.lblFixAdd45.TabIndex = 32
        Me.lblFixAdd45.Text = "圧縮設定："
        '
        'lblFixAdd47
        '
        Me.lblFixAdd47.AutoSize = True
        Me.lblFixAdd47.Location = New System.Drawing.Point(52, 321)
        Me.lblFixAdd47.Name = "lblFixAdd47"
        Me.lblFixAdd47.Size = New System.Drawing.Size(102, 15)
        Me.lblFixAdd47.TabIndex = 31
        Me.lblFixAdd47.Text = "暗号パスワード："
        '
        'lblFixAdd43
        '
        Me.lblFixAdd43.AutoSize = True
        Me.lblFixAdd43.Location = New System.Drawing.Point(18, 121)
        Me.lblFixAdd43.Name = "lblFixAdd43"
        Me.lblFixAdd43.Size = New System.Drawing.Size(138, 15)
        Me.lblFixAdd43.TabIndex = 30
        Me.lblFixAdd43.Text = "バックアップ先設定名："
        '
        'lblFixAdd42
        '
        Me.lblFixAdd42.AutoSize = True
        Me.lblFixAdd42.Location = New System.Drawing.Point(19, 92)
        Me.lblFixAdd42.Name = "lblFixAdd42"
        Me.lblFixAdd42.Size = New System.Drawing.Size(136, 15)
        Me.lblFixAdd42.TabIndex = 29
        Me.lblFixAdd42.Text = "バックアップ先フォルダ："
        '
        'SetBackupTo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.PanelManagerBackupTo)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximumSize = New System.Drawing.Size(614, 438)
        Me.MinimumSize = New System.Drawing.Size(614, 438)
        Me.Name = "SetBackupTo"
        Me.Size = New System.Drawing.Size(614, 438)
        Me.PanelManagerBackupTo.ResumeLayout(False)
        Me.ManagedPanelConfirm.ResumeLayout(False)
        Me.grpBoxConfirm.ResumeLayout(False)
        Me.grpBoxConfirm.PerformLayout()
        Me.ManagedPanelEdit.ResumeLayout(False)
        Me.grpBoxEdit.ResumeLayout(False)
        Me.grpBoxEdit.PerformLayout()
        Me.ManagedPanelDelete.ResumeLayout(False)
        Me.grpBoxDelete.ResumeLayout(False)
        Me.grpBoxDelete.PerformLayout()
        Me.PanelDelete1.ResumeLayout(False)
        Me.PanelDelete1.PerformLayout()
        Me.PanelDelete2.ResumeLayout(False)
        Me.PanelDelete2.PerformLayout()
        Me.ManagedPanelAdd1.ResumeLayout(False)
        Me.grpBoxAdd1.ResumeLayout(False)
        Me.grpBoxAdd1.PerformLayout()
        Me.ManagedPanelAdd2.ResumeLayout(False)
        Me.grpBoxAdd2.ResumeLayout(False)
        Me.grpBoxAdd2.PerformLayout()
        Me.ManagedPanelAdd3.ResumeLayout(False)
        Me.grpBoxAdd3.ResumeLayout(False)
        Me.grpBoxAdd3.PerformLayout()
        Me.PanelAdd3Compression.ResumeLayout(False)
        Me.PanelAdd3Compression.PerformLayout()
        Me.PanelAdd3Encryption.ResumeLayout(False)
        Me.PanelAdd3Encryption.PerformLayout()
        Me.ManagedPanelAdd4.ResumeLayout(False)
        Me.grpBoxAdd4.ResumeLayout(False)
        Me.grpBoxAdd4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelManagerBackupTo As PanelController.Controls.PanelManager
    Friend WithEvents ManagedPanelConfirm As PanelController.Controls.ManagedPanel
    Friend WithEvents grpBoxConfirm As System.Windows.Forms.GroupBox
    Friend WithEvents lblVarConfirm6 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm6 As System.Windows.Forms.Label
    Friend WithEvents lblVarConfirmDiskFree As System.Windows.Forms.Label
    Friend WithEvents lblVarConfirm5 As System.Windows.Forms.Label
    Friend WithEvents lblVarConfirmPassphrase As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm8 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm5 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm7 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm4 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm1 As System.Windows.Forms.Label
    Friend WithEvents lblVarConfirm3 As System.Windows.Forms.Label
    Friend WithEvents lblVarConfirm2 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm3 As System.Windows.Forms.Label
    Friend WithEvents lblFixConfirm2 As System.Windows.Forms.Label
    Friend WithEvents ManagedPanelEdit As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanelDelete As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanelAdd1 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanelAdd2 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanelAdd3 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanelAdd4 As PanelController.Controls.ManagedPanel
    Friend WithEvents grpBoxEdit As System.Windows.Forms.GroupBox
    Friend WithEvents lblFixEdit8 As System.Windows.Forms.Label
    Friend WithEvents txtEditReEnter As System.Windows.Forms.TextBox
    Friend WithEvents lblFixEdit81 As System.Windows.Forms.Label
    Friend WithEvents txtEditPassphrase As System.Windows.Forms.TextBox
    Friend WithEvents chkBoxEditCompression As System.Windows.Forms.CheckBox
    Friend WithEvents lblFixEdit5 As System.Windows.Forms.Label
    Friend WithEvents chkBoxEditEncryption As System.Windows.Forms.CheckBox
    Friend WithEvents txtEditComment As System.Windows.Forms.TextBox
    Friend WithEvents txtEditNickName As System.Windows.Forms.TextBox
    Friend WithEvents lblFixEdit6 As System.Windows.Forms.Label
    Friend WithEvents lblFixEdit4 As System.Windows.Forms.Label
    Friend WithEvents lblFixEdit1 As System.Windows.Forms.Label
    Friend WithEvents lblFixEdit7 As System.Windows.Forms.Label
    Friend WithEvents lblFixEdit3 As System.Windows.Forms.Label
    Friend WithEvents lblFixEdit2 As System.Windows.Forms.Label
    Friend WithEvents grpBoxDelete As System.Windows.Forms.GroupBox
    Friend WithEvents lblFix31 As System.Windows.Forms.Label
    Friend WithEvents PanelDelete1 As System.Windows.Forms.Panel
    Friend WithEvents rdbDestroyData1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDestroyData2 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelDelete2 As System.Windows.Forms.Panel
    Friend WithEvents rdbExport1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbExport2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblFix32 As System.Windows.Forms.Label
    Friend WithEvents btnRefer As System.Windows.Forms.Button
    Friend WithEvents txtOutFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFix34 As System.Windows.Forms.Label
    Friend WithEvents lblFix33 As System.Windows.Forms.Label
    Friend WithEvents grpBoxAdd1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFixAdd1 As System.Windows.Forms.Label
    Friend WithEvents PanelAdd1 As System.Windows.Forms.Panel
    Friend WithEvents grpBoxAdd2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAdd2Commnet As System.Windows.Forms.TextBox
    Friend WithEvents lblFixAdd24 As System.Windows.Forms.Label
    Friend WithEvents btnAdd2Refer As System.Windows.Forms.Button
    Friend WithEvents txtAdd2Folder As System.Windows.Forms.TextBox
    Friend WithEvents lblFixAdd22 As System.Windows.Forms.Label
    Friend WithEvents txtAdd2Nickname As System.Windows.Forms.TextBox
    Friend WithEvents lblFixAdd23 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd21 As System.Windows.Forms.Label
    Friend WithEvents grpBoxAdd3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAdd3ReEnter As System.Windows.Forms.TextBox
    Friend WithEvents PanelAdd3Compression As System.Windows.Forms.Panel
    Friend WithEvents rdbAdd3Compression1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAdd3Compression2 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelAdd3Encryption As System.Windows.Forms.Panel
    Friend WithEvents rdbAdd3Encryption1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAdd3Encryption2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblFixAdd34 As System.Windows.Forms.Label
    Friend WithEvents txtAdd3Passphrase As System.Windows.Forms.TextBox
    Friend WithEvents lblFixAdd33 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd32 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd31 As System.Windows.Forms.Label
    Friend WithEvents grpBoxAdd4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVarAdd46 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd46 As System.Windows.Forms.Label
    Friend WithEvents lblVarAdd44 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd44 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd41 As System.Windows.Forms.Label
    Friend WithEvents lblVarAdd4Free As System.Windows.Forms.Label
    Friend WithEvents lblVarAdd45 As System.Windows.Forms.Label
    Friend WithEvents lblVarAddPass As System.Windows.Forms.Label
    Friend WithEvents lblVarAdd43 As System.Windows.Forms.Label
    Friend WithEvents lblVarAdd42 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd48 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd45 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd47 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd43 As System.Windows.Forms.Label
    Friend WithEvents lblFixAdd42 As System.Windows.Forms.Label
    Friend WithEvents DispDriveInfoAlone As DispDriveInfo.DispDriveInfo
    Friend WithEvents txtEditBackupTo As System.Windows.Forms.TextBox
    Friend WithEvents btnEditRefer As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialogForBackupTo As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblVarConfirm4 As System.Windows.Forms.Label
    Friend WithEvents btnConfirmPassphrase1 As System.Windows.Forms.Button
    Friend WithEvents btnConfirmPassphrase2 As System.Windows.Forms.Button
End Class
