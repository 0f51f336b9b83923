Partial Class frmFirstTime
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFirstTime))
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.lblProgress2 = New System.Windows.Forms.Label()
        Me.lblProgress10 = New System.Windows.Forms.Label()
        Me.lblProgress9 = New System.Windows.Forms.Label()
        Me.lblProgress8 = New System.Windows.Forms.Label()
        Me.lblProgress3 = New System.Windows.Forms.Label()
        Me.lblProgress7 = New System.Windows.Forms.Label()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.picArrow = New System.Windows.Forms.PictureBox()
        Me.lblProgress6 = New System.Windows.Forms.Label()
        Me.lblProgress5 = New System.Windows.Forms.Label()
        Me.lblProgress4 = New System.Windows.Forms.Label()
        Me.lblProgress1 = New System.Windows.Forms.Label()
        Me.SplitContainerSub = New System.Windows.Forms.SplitContainer()
        Me.PanelManager = New PanelController.Controls.PanelManager()
        Me.ManagedPanel2 = New PanelController.Controls.ManagedPanel()
        Me.lblVector = New System.Windows.Forms.Label()
        Me.btnAccessVector = New System.Windows.Forms.Button()
        Me.UserControlSupport = New AirBackSupport.userControlSupport()
        Me.lblGuide = New System.Windows.Forms.Label()
        Me.ManagedPanel3 = New PanelController.Controls.ManagedPanel()
        Me.lblMsg53 = New System.Windows.Forms.Label()
        Me.lblMsg52 = New System.Windows.Forms.Label()
        Me.rdbNormal = New System.Windows.Forms.RadioButton()
        Me.rdbEasy = New System.Windows.Forms.RadioButton()
        Me.lblMsg51 = New System.Windows.Forms.Label()
        Me.ManagedPanel4 = New PanelController.Controls.ManagedPanel()
        Me.PanelDrives = New System.Windows.Forms.Panel()
        Me.lblMsg21 = New System.Windows.Forms.Label()
        Me.ManagedPanel5 = New PanelController.Controls.ManagedPanel()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.DispDriveInfoOne = New DispDriveInfo.DispDriveInfo()
        Me.lblFixAdd21 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.lblMsg33 = New System.Windows.Forms.Label()
        Me.txtNick = New System.Windows.Forms.TextBox()
        Me.lblMsg32 = New System.Windows.Forms.Label()
        Me.lblMsg31 = New System.Windows.Forms.Label()
        Me.btnRefer = New System.Windows.Forms.Button()
        Me.ManagedPanel6 = New PanelController.Controls.ManagedPanel()
        Me.grpBox3 = New System.Windows.Forms.GroupBox()
        Me.btnAddFolder = New System.Windows.Forms.Button()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.btnBrawseFolder = New System.Windows.Forms.Button()
        Me.TreeViewSelect = New System.Windows.Forms.TreeView()
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRelease = New System.Windows.Forms.Button()
        Me.lblMsg41 = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.ManagedPanel1 = New PanelController.Controls.ManagedPanel()
        Me.ManagedPanel7 = New PanelController.Controls.ManagedPanel()
        Me.lblExplain2 = New System.Windows.Forms.Label()
        Me.rdbUsePass2 = New System.Windows.Forms.RadioButton()
        Me.rdbUsePass1 = New System.Windows.Forms.RadioButton()
        Me.lblFix52 = New System.Windows.Forms.Label()
        Me.txtNewPasswordR = New System.Windows.Forms.TextBox()
        Me.lblFix51 = New System.Windows.Forms.Label()
        Me.txtNewPassword = New System.Windows.Forms.TextBox()
        Me.ManagedPanel8 = New PanelController.Controls.ManagedPanel()
        Me.lblFix70 = New System.Windows.Forms.Label()
        Me.txtReEnter = New System.Windows.Forms.TextBox()
        Me.PanelAdd3Compression = New System.Windows.Forms.Panel()
        Me.rdbCompression1 = New System.Windows.Forms.RadioButton()
        Me.rdbCompression2 = New System.Windows.Forms.RadioButton()
        Me.PanelAdd3Encryption = New System.Windows.Forms.Panel()
        Me.rdbEncryption1 = New System.Windows.Forms.RadioButton()
        Me.rdbEncryption2 = New System.Windows.Forms.RadioButton()
        Me.lblFixAdd34 = New System.Windows.Forms.Label()
        Me.txtPassphrase = New System.Windows.Forms.TextBox()
        Me.lblFix73 = New System.Windows.Forms.Label()
        Me.lblFix72 = New System.Windows.Forms.Label()
        Me.lblFix71 = New System.Windows.Forms.Label()
        Me.ManagedPanel9 = New PanelController.Controls.ManagedPanel()
        Me.lblFix86 = New System.Windows.Forms.Label()
        Me.picCurrentIcon = New System.Windows.Forms.PictureBox()
        Me.lblFix85 = New System.Windows.Forms.Label()
        Me.lblFix83 = New System.Windows.Forms.Label()
        Me.lblFix81 = New System.Windows.Forms.Label()
        Me.lblFix80 = New System.Windows.Forms.Label()
        Me.cmbCnvFileName = New System.Windows.Forms.ComboBox()
        Me.cmbDelMethod = New System.Windows.Forms.ComboBox()
        Me.lblFix82 = New System.Windows.Forms.Label()
        Me.numUpDwGeneration = New System.Windows.Forms.NumericUpDown()
        Me.cmbGeneration = New System.Windows.Forms.ComboBox()
        Me.ManagedPanel10 = New PanelController.Controls.ManagedPanel()
        Me.lblDisp710 = New System.Windows.Forms.Label()
        Me.lblMsg710 = New System.Windows.Forms.Label()
        Me.lblDisp79 = New System.Windows.Forms.Label()
        Me.lblMsg79 = New System.Windows.Forms.Label()
        Me.lblDisp78 = New System.Windows.Forms.Label()
        Me.lblMsg78 = New System.Windows.Forms.Label()
        Me.lblDisp77 = New System.Windows.Forms.Label()
        Me.lblMsg77 = New System.Windows.Forms.Label()
        Me.lblDisp76 = New System.Windows.Forms.Label()
        Me.lblMsg76 = New System.Windows.Forms.Label()
        Me.lblMsg7E2 = New System.Windows.Forms.Label()
        Me.lblDisp75 = New System.Windows.Forms.Label()
        Me.lblMsg75 = New System.Windows.Forms.Label()
        Me.lblDisp71 = New System.Windows.Forms.Label()
        Me.lblMsg71 = New System.Windows.Forms.Label()
        Me.lblDisp74 = New System.Windows.Forms.Label()
        Me.lblMsg74 = New System.Windows.Forms.Label()
        Me.lblDisp73 = New System.Windows.Forms.Label()
        Me.lblMsg73 = New System.Windows.Forms.Label()
        Me.lblDisp72 = New System.Windows.Forms.Label()
        Me.lblMsg72 = New System.Windows.Forms.Label()
        Me.lblMsg7E1 = New System.Windows.Forms.Label()
        Me.lblMsg70 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.tmrWatch = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerSub.Panel1.SuspendLayout()
        Me.SplitContainerSub.Panel2.SuspendLayout()
        Me.SplitContainerSub.SuspendLayout()
        Me.PanelManager.SuspendLayout()
        Me.ManagedPanel2.SuspendLayout()
        Me.ManagedPanel3.SuspendLayout()
        Me.ManagedPanel4.SuspendLayout()
        Me.ManagedPanel5.SuspendLayout()
        Me.ManagedPanel6.SuspendLayout()
        Me.grpBox3.SuspendLayout()
        Me.ManagedPanel7.SuspendLayout()
        Me.ManagedPanel8.SuspendLayout()
        Me.PanelAdd3Compression.SuspendLayout()
        Me.PanelAdd3Encryption.SuspendLayout()
        Me.ManagedPanel9.SuspendLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.IsSplitterFixed = True
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerMain.Panel1.BackgroundImage = CType(resources.GetObject("SplitContainerMain.Panel1.BackgroundImage"), System.Drawing.Image)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress2)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress10)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress9)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress8)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress3)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress7)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.btnEnd)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.picArrow)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress6)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress5)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress4)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lblProgress1)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.SplitContainerSub)
        Me.SplitContainerMain.Size = New System.Drawing.Size(647, 450)
        Me.SplitContainerMain.SplitterDistance = 204
        Me.SplitContainerMain.SplitterWidth = 1
        Me.SplitContainerMain.TabIndex = 0
        '
        'lblProgress2
        '
        Me.lblProgress2.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress2.Location = New System.Drawing.Point(24, 42)
        Me.lblProgress2.Name = "lblProgress2"
        Me.lblProgress2.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress2.TabIndex = 33
        Me.lblProgress2.Text = "2.ライセンスの入力"
        Me.lblProgress2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress10
        '
        Me.lblProgress10.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress10.Location = New System.Drawing.Point(24, 282)
        Me.lblProgress10.Name = "lblProgress10"
        Me.lblProgress10.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress10.TabIndex = 32
        Me.lblProgress10.Text = "10.設定確認と完了"
        Me.lblProgress10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress9
        '
        Me.lblProgress9.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress9.Location = New System.Drawing.Point(24, 252)
        Me.lblProgress9.Name = "lblProgress9"
        Me.lblProgress9.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress9.TabIndex = 31
        Me.lblProgress9.Text = "9.その他の設定"
        Me.lblProgress9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress8
        '
        Me.lblProgress8.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress8.Location = New System.Drawing.Point(24, 222)
        Me.lblProgress8.Name = "lblProgress8"
        Me.lblProgress8.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress8.TabIndex = 30
        Me.lblProgress8.Text = "8.圧縮/暗号化設定"
        Me.lblProgress8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress3
        '
        Me.lblProgress3.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress3.Location = New System.Drawing.Point(24, 72)
        Me.lblProgress3.Name = "lblProgress3"
        Me.lblProgress3.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress3.TabIndex = 29
        Me.lblProgress3.Text = "3.起動モードの選択"
        Me.lblProgress3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress7
        '
        Me.lblProgress7.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress7.Location = New System.Drawing.Point(24, 192)
        Me.lblProgress7.Name = "lblProgress7"
        Me.lblProgress7.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress7.TabIndex = 28
        Me.lblProgress7.Text = "7.セキュリティパスワードの設定"
        Me.lblProgress7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEnd
        '
        Me.btnEnd.Location = New System.Drawing.Point(12, 408)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(170, 30)
        Me.btnEnd.TabIndex = 27
        Me.btnEnd.Text = "設定を中断して終了"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'picArrow
        '
        Me.picArrow.Image = My.Resources.Resources.step_on
        Me.picArrow.Location = New System.Drawing.Point(5, 15)
        Me.picArrow.Name = "picArrow"
        Me.picArrow.Size = New System.Drawing.Size(16, 24)
        Me.picArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picArrow.TabIndex = 26
        Me.picArrow.TabStop = False
        '
        'lblProgress6
        '
        Me.lblProgress6.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress6.Location = New System.Drawing.Point(24, 162)
        Me.lblProgress6.Name = "lblProgress6"
        Me.lblProgress6.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress6.TabIndex = 25
        Me.lblProgress6.Text = "6.バックアップ元の設定"
        Me.lblProgress6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress5
        '
        Me.lblProgress5.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress5.Location = New System.Drawing.Point(24, 132)
        Me.lblProgress5.Name = "lblProgress5"
        Me.lblProgress5.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress5.TabIndex = 24
        Me.lblProgress5.Text = "5.バックアップ先の設定"
        Me.lblProgress5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress4
        '
        Me.lblProgress4.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress4.Location = New System.Drawing.Point(24, 102)
        Me.lblProgress4.Name = "lblProgress4"
        Me.lblProgress4.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress4.TabIndex = 23
        Me.lblProgress4.Text = "4.バックアップ先の選択"
        Me.lblProgress4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProgress1
        '
        Me.lblProgress1.BackColor = System.Drawing.Color.White
        Me.lblProgress1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress1.Location = New System.Drawing.Point(24, 14)
        Me.lblProgress1.Name = "lblProgress1"
        Me.lblProgress1.Size = New System.Drawing.Size(172, 26)
        Me.lblProgress1.TabIndex = 22
        Me.lblProgress1.Text = "1.ようこそ"
        Me.lblProgress1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplitContainerSub
        '
        Me.SplitContainerSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerSub.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerSub.IsSplitterFixed = True
        Me.SplitContainerSub.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerSub.Name = "SplitContainerSub"
        Me.SplitContainerSub.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerSub.Panel1
        '
        Me.SplitContainerSub.Panel1.Controls.Add(Me.PanelManager)
        '
        'SplitContainerSub.Panel2
        '
        Me.SplitContainerSub.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerSub.Panel2.BackgroundImage = CType(resources.GetObject("SplitContainerSub.Panel2.BackgroundImage"), System.Drawing.Image)
        Me.SplitContainerSub.Panel2.Controls.Add(Me.btnNext)
        Me.SplitContainerSub.Panel2.Controls.Add(Me.btnPrev)
        Me.SplitContainerSub.Size = New System.Drawing.Size(442, 450)
        Me.SplitContainerSub.SplitterDistance = 406
        Me.SplitContainerSub.SplitterWidth = 1
        Me.SplitContainerSub.TabIndex = 0
        '
        'PanelManager
        '
        Me.PanelManager.BackColor = System.Drawing.Color.White
        Me.PanelManager.Controls.Add(Me.ManagedPanel2)
        Me.PanelManager.Controls.Add(Me.ManagedPanel3)
        Me.PanelManager.Controls.Add(Me.ManagedPanel4)
        Me.PanelManager.Controls.Add(Me.ManagedPanel5)
        Me.PanelManager.Controls.Add(Me.ManagedPanel6)
        Me.PanelManager.Controls.Add(Me.ManagedPanel1)
        Me.PanelManager.Controls.Add(Me.ManagedPanel7)
        Me.PanelManager.Controls.Add(Me.ManagedPanel8)
        Me.PanelManager.Controls.Add(Me.ManagedPanel9)
        Me.PanelManager.Controls.Add(Me.ManagedPanel10)
        Me.PanelManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelManager.Location = New System.Drawing.Point(0, 0)
        Me.PanelManager.Name = "PanelManager"
        Me.PanelManager.SelectedIndex = 0
        Me.PanelManager.SelectedPanel = Me.ManagedPanel2
        Me.PanelManager.Size = New System.Drawing.Size(438, 402)
        Me.PanelManager.TabIndex = 0
        '
        'ManagedPanel2
        '
        Me.ManagedPanel2.Controls.Add(Me.lblVector)
        Me.ManagedPanel2.Controls.Add(Me.btnAccessVector)
        Me.ManagedPanel2.Controls.Add(Me.UserControlSupport)
        Me.ManagedPanel2.Controls.Add(Me.lblGuide)
        Me.ManagedPanel2.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel2.Name = "ManagedPanel2"
        Me.ManagedPanel2.Size = New System.Drawing.Size(438, 402)
        Me.ManagedPanel2.Text = "ManagedPanel2"
        '
        'lblVector
        '
        Me.lblVector.AutoSize = True
        Me.lblVector.Location = New System.Drawing.Point(90, 257)
        Me.lblVector.Name = "lblVector"
        Me.lblVector.Size = New System.Drawing.Size(251, 30)
        Me.lblVector.TabIndex = 22
        Me.lblVector.Text = "機能制限のない Air Back Personal は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ベクターでご購入いただけます。"
        '
        'btnAccessVector
        '
        Me.btnAccessVector.Location = New System.Drawing.Point(113, 304)
        Me.btnAccessVector.Name = "btnAccessVector"
        Me.btnAccessVector.Size = New System.Drawing.Size(189, 32)
        Me.btnAccessVector.TabIndex = 21
        Me.btnAccessVector.Text = "ベクターPCショップを開く"
        Me.btnAccessVector.UseVisualStyleBackColor = True
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.Copy
        Me.UserControlSupport.BackColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.BaseColor = System.Drawing.Color.Transparent
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.Personal
        Me.UserControlSupport.Location = New System.Drawing.Point(3, 107)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(432, 120)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.Personal
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.proxyPass = ""
        Me.UserControlSupport.proxyUser = ""
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(432, 120)
        Me.UserControlSupport.TabIndex = 20
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = False
        '
        'lblGuide
        '
        Me.lblGuide.AutoSize = True
        Me.lblGuide.Location = New System.Drawing.Point(35, 24)
        Me.lblGuide.Name = "lblGuide"
        Me.lblGuide.Size = New System.Drawing.Size(295, 45)
        Me.lblGuide.TabIndex = 19
        Me.lblGuide.Text = "ライセンスキーを入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "無料評価版の場合はライセンスキーを入力せずに" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[次へ]をクリックしてくださ" & _
            "い。"
        '
        'ManagedPanel3
        '
        Me.ManagedPanel3.Controls.Add(Me.lblMsg53)
        Me.ManagedPanel3.Controls.Add(Me.lblMsg52)
        Me.ManagedPanel3.Controls.Add(Me.rdbNormal)
        Me.ManagedPanel3.Controls.Add(Me.rdbEasy)
        Me.ManagedPanel3.Controls.Add(Me.lblMsg51)
        Me.ManagedPanel3.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel3.Name = "ManagedPanel3"
        Me.ManagedPanel3.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel3.Text = "ManagedPanel3"
        '
        'lblMsg53
        '
        Me.lblMsg53.AutoSize = True
        Me.lblMsg53.Location = New System.Drawing.Point(56, 219)
        Me.lblMsg53.Name = "lblMsg53"
        Me.lblMsg53.Size = New System.Drawing.Size(237, 15)
        Me.lblMsg53.TabIndex = 21
        Me.lblMsg53.Text = "中級者・上級者にお勧めのモードです。"
        '
        'lblMsg52
        '
        Me.lblMsg52.AutoSize = True
        Me.lblMsg52.Location = New System.Drawing.Point(56, 120)
        Me.lblMsg52.Name = "lblMsg52"
        Me.lblMsg52.Size = New System.Drawing.Size(184, 15)
        Me.lblMsg52.TabIndex = 20
        Me.lblMsg52.Text = "初級者にお勧めのモードです。"
        '
        'rdbNormal
        '
        Me.rdbNormal.AutoSize = True
        Me.rdbNormal.Checked = True
        Me.rdbNormal.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbNormal.Location = New System.Drawing.Point(39, 190)
        Me.rdbNormal.Name = "rdbNormal"
        Me.rdbNormal.Size = New System.Drawing.Size(109, 23)
        Me.rdbNormal.TabIndex = 19
        Me.rdbNormal.TabStop = True
        Me.rdbNormal.Text = "標準モード"
        Me.rdbNormal.UseVisualStyleBackColor = True
        '
        'rdbEasy
        '
        Me.rdbEasy.AutoSize = True
        Me.rdbEasy.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbEasy.Location = New System.Drawing.Point(39, 87)
        Me.rdbEasy.Name = "rdbEasy"
        Me.rdbEasy.Size = New System.Drawing.Size(134, 23)
        Me.rdbEasy.TabIndex = 18
        Me.rdbEasy.Text = "かんたんモード"
        Me.rdbEasy.UseVisualStyleBackColor = True
        '
        'lblMsg51
        '
        Me.lblMsg51.AutoSize = True
        Me.lblMsg51.Location = New System.Drawing.Point(36, 29)
        Me.lblMsg51.Name = "lblMsg51"
        Me.lblMsg51.Size = New System.Drawing.Size(172, 15)
        Me.lblMsg51.TabIndex = 17
        Me.lblMsg51.Text = "起動モードを選択して下さい"
        '
        'ManagedPanel4
        '
        Me.ManagedPanel4.BackColor = System.Drawing.Color.LightSkyBlue
        Me.ManagedPanel4.Controls.Add(Me.PanelDrives)
        Me.ManagedPanel4.Controls.Add(Me.lblMsg21)
        Me.ManagedPanel4.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel4.Name = "ManagedPanel4"
        Me.ManagedPanel4.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel4.Text = "ManagedPanel4"
        '
        'PanelDrives
        '
        Me.PanelDrives.AutoScroll = True
        Me.PanelDrives.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelDrives.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDrives.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelDrives.Location = New System.Drawing.Point(0, -369)
        Me.PanelDrives.MinimumSize = New System.Drawing.Size(440, 369)
        Me.PanelDrives.Name = "PanelDrives"
        Me.PanelDrives.Size = New System.Drawing.Size(440, 369)
        Me.PanelDrives.TabIndex = 7
        '
        'lblMsg21
        '
        Me.lblMsg21.AutoSize = True
        Me.lblMsg21.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg21.Location = New System.Drawing.Point(23, 10)
        Me.lblMsg21.Name = "lblMsg21"
        Me.lblMsg21.Size = New System.Drawing.Size(186, 15)
        Me.lblMsg21.TabIndex = 6
        Me.lblMsg21.Text = "バックアップ先を選択して下さい"
        '
        'ManagedPanel5
        '
        Me.ManagedPanel5.Controls.Add(Me.txtFolder)
        Me.ManagedPanel5.Controls.Add(Me.DispDriveInfoOne)
        Me.ManagedPanel5.Controls.Add(Me.lblFixAdd21)
        Me.ManagedPanel5.Controls.Add(Me.txtMemo)
        Me.ManagedPanel5.Controls.Add(Me.lblMsg33)
        Me.ManagedPanel5.Controls.Add(Me.txtNick)
        Me.ManagedPanel5.Controls.Add(Me.lblMsg32)
        Me.ManagedPanel5.Controls.Add(Me.lblMsg31)
        Me.ManagedPanel5.Controls.Add(Me.btnRefer)
        Me.ManagedPanel5.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel5.Name = "ManagedPanel5"
        Me.ManagedPanel5.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel5.Text = "ManagedPanel5"
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Control
        Me.txtFolder.Location = New System.Drawing.Point(23, 154)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(329, 22)
        Me.txtFolder.TabIndex = 20
        Me.txtFolder.TabStop = False
        '
        'DispDriveInfoOne
        '
        Me.DispDriveInfoOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispDriveInfoOne.Checked = False
        Me.DispDriveInfoOne.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispDriveInfoOne.Location = New System.Drawing.Point(9, 45)
        Me.DispDriveInfoOne.Name = "DispDriveInfoOne"
        Me.DispDriveInfoOne.SetTimeOut = 5000
        Me.DispDriveInfoOne.Size = New System.Drawing.Size(418, 78)
        Me.DispDriveInfoOne.TabIndex = 88
        '
        'lblFixAdd21
        '
        Me.lblFixAdd21.AutoSize = True
        Me.lblFixAdd21.Location = New System.Drawing.Point(17, 21)
        Me.lblFixAdd21.Name = "lblFixAdd21"
        Me.lblFixAdd21.Size = New System.Drawing.Size(166, 15)
        Me.lblFixAdd21.TabIndex = 87
        Me.lblFixAdd21.Text = "現在選択されているメディア"
        '
        'txtMemo
        '
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.Location = New System.Drawing.Point(23, 276)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(401, 108)
        Me.txtMemo.TabIndex = 25
        Me.txtMemo.Text = "バックアップ先メモ"
        '
        'lblMsg33
        '
        Me.lblMsg33.AutoSize = True
        Me.lblMsg33.Location = New System.Drawing.Point(20, 258)
        Me.lblMsg33.Name = "lblMsg33"
        Me.lblMsg33.Size = New System.Drawing.Size(318, 15)
        Me.lblMsg33.TabIndex = 24
        Me.lblMsg33.Text = "バックアップ先に付けるメモを設定して下さい（省略可）"
        '
        'txtNick
        '
        Me.txtNick.BackColor = System.Drawing.Color.White
        Me.txtNick.Location = New System.Drawing.Point(23, 213)
        Me.txtNick.MaxLength = 64
        Me.txtNick.Name = "txtNick"
        Me.txtNick.Size = New System.Drawing.Size(401, 22)
        Me.txtNick.TabIndex = 23
        Me.txtNick.Text = "バックアップ先設定１"
        '
        'lblMsg32
        '
        Me.lblMsg32.AutoSize = True
        Me.lblMsg32.Location = New System.Drawing.Point(20, 195)
        Me.lblMsg32.Name = "lblMsg32"
        Me.lblMsg32.Size = New System.Drawing.Size(357, 15)
        Me.lblMsg32.TabIndex = 22
        Me.lblMsg32.Text = "バックアップ先設定に付ける名称を設定して下さい（省略可）"
        '
        'lblMsg31
        '
        Me.lblMsg31.AutoSize = True
        Me.lblMsg31.Location = New System.Drawing.Point(20, 136)
        Me.lblMsg31.Name = "lblMsg31"
        Me.lblMsg31.Size = New System.Drawing.Size(241, 15)
        Me.lblMsg31.TabIndex = 19
        Me.lblMsg31.Text = "バックアップ先フォルダの設定をして下さい"
        '
        'btnRefer
        '
        Me.btnRefer.Location = New System.Drawing.Point(358, 153)
        Me.btnRefer.Name = "btnRefer"
        Me.btnRefer.Size = New System.Drawing.Size(66, 23)
        Me.btnRefer.TabIndex = 21
        Me.btnRefer.Text = "変更"
        Me.btnRefer.UseVisualStyleBackColor = True
        '
        'ManagedPanel6
        '
        Me.ManagedPanel6.Controls.Add(Me.grpBox3)
        Me.ManagedPanel6.Controls.Add(Me.TreeViewSelect)
        Me.ManagedPanel6.Controls.Add(Me.btnRelease)
        Me.ManagedPanel6.Controls.Add(Me.lblMsg41)
        Me.ManagedPanel6.Controls.Add(Me.btnSelect)
        Me.ManagedPanel6.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel6.Name = "ManagedPanel6"
        Me.ManagedPanel6.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel6.Text = "ManagedPanel6"
        '
        'grpBox3
        '
        Me.grpBox3.Controls.Add(Me.btnAddFolder)
        Me.grpBox3.Controls.Add(Me.txtFolderPath)
        Me.grpBox3.Controls.Add(Me.btnBrawseFolder)
        Me.grpBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpBox3.Location = New System.Drawing.Point(19, 338)
        Me.grpBox3.Name = "grpBox3"
        Me.grpBox3.Size = New System.Drawing.Size(404, 55)
        Me.grpBox3.TabIndex = 30
        Me.grpBox3.TabStop = False
        Me.grpBox3.Text = "参照ボタンよりバックアップ元に追加するフォルダを選択してください"
        '
        'btnAddFolder
        '
        Me.btnAddFolder.BackColor = System.Drawing.Color.White
        Me.btnAddFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddFolder.Location = New System.Drawing.Point(350, -5)
        Me.btnAddFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(47, 24)
        Me.btnAddFolder.TabIndex = 3
        Me.btnAddFolder.Text = "追加"
        Me.btnAddFolder.UseVisualStyleBackColor = False
        Me.btnAddFolder.Visible = False
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderPath.Location = New System.Drawing.Point(16, 22)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(327, 22)
        Me.txtFolderPath.TabIndex = 0
        Me.txtFolderPath.TabStop = False
        '
        'btnBrawseFolder
        '
        Me.btnBrawseFolder.BackColor = System.Drawing.Color.White
        Me.btnBrawseFolder.Location = New System.Drawing.Point(350, 20)
        Me.btnBrawseFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBrawseFolder.Name = "btnBrawseFolder"
        Me.btnBrawseFolder.Size = New System.Drawing.Size(47, 26)
        Me.btnBrawseFolder.TabIndex = 1
        Me.btnBrawseFolder.Text = "参照"
        Me.btnBrawseFolder.UseVisualStyleBackColor = False
        '
        'TreeViewSelect
        '
        Me.TreeViewSelect.CheckBoxes = True
        Me.TreeViewSelect.ImageIndex = 0
        Me.TreeViewSelect.ImageList = Me.ImageListForTreeView
        Me.TreeViewSelect.ItemHeight = 20
        Me.TreeViewSelect.Location = New System.Drawing.Point(19, 55)
        Me.TreeViewSelect.Name = "TreeViewSelect"
        Me.TreeViewSelect.SelectedImageIndex = 0
        Me.TreeViewSelect.Size = New System.Drawing.Size(404, 274)
        Me.TreeViewSelect.TabIndex = 26
        '
        'ImageListForTreeView
        '
        Me.ImageListForTreeView.ImageStream = CType(resources.GetObject("ImageListForTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForTreeView.Images.SetKeyName(0, "Computer.ico")
        Me.ImageListForTreeView.Images.SetKeyName(1, "Desktop.ico")
        Me.ImageListForTreeView.Images.SetKeyName(2, "My Documents.ico")
        Me.ImageListForTreeView.Images.SetKeyName(3, "Music.ico")
        Me.ImageListForTreeView.Images.SetKeyName(4, "Pictures.ico")
        Me.ImageListForTreeView.Images.SetKeyName(5, "Mail.ico")
        Me.ImageListForTreeView.Images.SetKeyName(6, "Internet.ico")
        Me.ImageListForTreeView.Images.SetKeyName(7, "OpenFolder.ico")
        Me.ImageListForTreeView.Images.SetKeyName(8, "CloseFolder.ico")
        '
        'btnRelease
        '
        Me.btnRelease.BackColor = System.Drawing.Color.White
        Me.btnRelease.Location = New System.Drawing.Point(333, 24)
        Me.btnRelease.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(90, 23)
        Me.btnRelease.TabIndex = 25
        Me.btnRelease.Text = "全解除"
        Me.btnRelease.UseVisualStyleBackColor = False
        '
        'lblMsg41
        '
        Me.lblMsg41.AutoSize = True
        Me.lblMsg41.Location = New System.Drawing.Point(23, 14)
        Me.lblMsg41.Name = "lblMsg41"
        Me.lblMsg41.Size = New System.Drawing.Size(186, 15)
        Me.lblMsg41.TabIndex = 22
        Me.lblMsg41.Text = "バックアップ元を設定して下さい"
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.White
        Me.btnSelect.Location = New System.Drawing.Point(235, 24)
        Me.btnSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 23)
        Me.btnSelect.TabIndex = 24
        Me.btnSelect.Text = "全選択"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'ManagedPanel1
        '
        Me.ManagedPanel1.BackgroundImage = CType(resources.GetObject("ManagedPanel1.BackgroundImage"), System.Drawing.Image)
        Me.ManagedPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ManagedPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel1.Name = "ManagedPanel1"
        Me.ManagedPanel1.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel1.Text = "ManagedPanel1"
        '
        'ManagedPanel7
        '
        Me.ManagedPanel7.Controls.Add(Me.lblExplain2)
        Me.ManagedPanel7.Controls.Add(Me.rdbUsePass2)
        Me.ManagedPanel7.Controls.Add(Me.rdbUsePass1)
        Me.ManagedPanel7.Controls.Add(Me.lblFix52)
        Me.ManagedPanel7.Controls.Add(Me.txtNewPasswordR)
        Me.ManagedPanel7.Controls.Add(Me.lblFix51)
        Me.ManagedPanel7.Controls.Add(Me.txtNewPassword)
        Me.ManagedPanel7.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel7.Name = "ManagedPanel7"
        Me.ManagedPanel7.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel7.Text = "ManagedPanel7"
        '
        'lblExplain2
        '
        Me.lblExplain2.AutoSize = True
        Me.lblExplain2.Location = New System.Drawing.Point(21, 25)
        Me.lblExplain2.Name = "lblExplain2"
        Me.lblExplain2.Size = New System.Drawing.Size(308, 30)
        Me.lblExplain2.TabIndex = 71
        Me.lblExplain2.Text = "セキュリティパスワードを設定しておくと、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "バックアップの設定や保護を確認することができます。"
        '
        'rdbUsePass2
        '
        Me.rdbUsePass2.AutoSize = True
        Me.rdbUsePass2.Location = New System.Drawing.Point(27, 140)
        Me.rdbUsePass2.Name = "rdbUsePass2"
        Me.rdbUsePass2.Size = New System.Drawing.Size(273, 19)
        Me.rdbUsePass2.TabIndex = 70
        Me.rdbUsePass2.Text = "AirBack用セキュリティパスワードを設定する"
        Me.rdbUsePass2.UseVisualStyleBackColor = True
        '
        'rdbUsePass1
        '
        Me.rdbUsePass1.AutoSize = True
        Me.rdbUsePass1.Checked = True
        Me.rdbUsePass1.Location = New System.Drawing.Point(27, 85)
        Me.rdbUsePass1.Name = "rdbUsePass1"
        Me.rdbUsePass1.Size = New System.Drawing.Size(285, 19)
        Me.rdbUsePass1.TabIndex = 69
        Me.rdbUsePass1.TabStop = True
        Me.rdbUsePass1.Text = "AirBack用セキュリティパスワードを設定しない"
        Me.rdbUsePass1.UseVisualStyleBackColor = True
        '
        'lblFix52
        '
        Me.lblFix52.AutoSize = True
        Me.lblFix52.Enabled = False
        Me.lblFix52.Location = New System.Drawing.Point(48, 228)
        Me.lblFix52.Name = "lblFix52"
        Me.lblFix52.Size = New System.Drawing.Size(212, 15)
        Me.lblFix52.TabIndex = 68
        Me.lblFix52.Text = "新しいパスワードを入力（確認用）："
        '
        'txtNewPasswordR
        '
        Me.txtNewPasswordR.Enabled = False
        Me.txtNewPasswordR.Location = New System.Drawing.Point(60, 250)
        Me.txtNewPasswordR.MaxLength = 32
        Me.txtNewPasswordR.Name = "txtNewPasswordR"
        Me.txtNewPasswordR.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPasswordR.Size = New System.Drawing.Size(350, 22)
        Me.txtNewPasswordR.TabIndex = 67
        '
        'lblFix51
        '
        Me.lblFix51.AutoSize = True
        Me.lblFix51.Enabled = False
        Me.lblFix51.Location = New System.Drawing.Point(48, 175)
        Me.lblFix51.Name = "lblFix51"
        Me.lblFix51.Size = New System.Drawing.Size(151, 15)
        Me.lblFix51.TabIndex = 66
        Me.lblFix51.Text = "新しいパスワードを入力："
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Enabled = False
        Me.txtNewPassword.Location = New System.Drawing.Point(60, 197)
        Me.txtNewPassword.MaxLength = 32
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(350, 22)
        Me.txtNewPassword.TabIndex = 65
        '
        'ManagedPanel8
        '
        Me.ManagedPanel8.Controls.Add(Me.lblFix70)
        Me.ManagedPanel8.Controls.Add(Me.txtReEnter)
        Me.ManagedPanel8.Controls.Add(Me.PanelAdd3Compression)
        Me.ManagedPanel8.Controls.Add(Me.PanelAdd3Encryption)
        Me.ManagedPanel8.Controls.Add(Me.lblFixAdd34)
        Me.ManagedPanel8.Controls.Add(Me.txtPassphrase)
        Me.ManagedPanel8.Controls.Add(Me.lblFix73)
        Me.ManagedPanel8.Controls.Add(Me.lblFix72)
        Me.ManagedPanel8.Controls.Add(Me.lblFix71)
        Me.ManagedPanel8.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel8.Name = "ManagedPanel8"
        Me.ManagedPanel8.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel8.Text = "ManagedPanel8"
        '
        'lblFix70
        '
        Me.lblFix70.AutoSize = True
        Me.lblFix70.Location = New System.Drawing.Point(18, 16)
        Me.lblFix70.Name = "lblFix70"
        Me.lblFix70.Size = New System.Drawing.Size(120, 15)
        Me.lblFix70.TabIndex = 62
        Me.lblFix70.Text = "圧縮/暗号化設定"
        '
        'txtReEnter
        '
        Me.txtReEnter.Enabled = False
        Me.txtReEnter.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtReEnter.Location = New System.Drawing.Point(41, 281)
        Me.txtReEnter.MaxLength = 16
        Me.txtReEnter.Name = "txtReEnter"
        Me.txtReEnter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtReEnter.ReadOnly = True
        Me.txtReEnter.Size = New System.Drawing.Size(368, 22)
        Me.txtReEnter.TabIndex = 57
        '
        'PanelAdd3Compression
        '
        Me.PanelAdd3Compression.Controls.Add(Me.rdbCompression1)
        Me.PanelAdd3Compression.Controls.Add(Me.rdbCompression2)
        Me.PanelAdd3Compression.Location = New System.Drawing.Point(41, 73)
        Me.PanelAdd3Compression.Name = "PanelAdd3Compression"
        Me.PanelAdd3Compression.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Compression.TabIndex = 54
        '
        'rdbCompression1
        '
        Me.rdbCompression1.AutoSize = True
        Me.rdbCompression1.Checked = True
        Me.rdbCompression1.Location = New System.Drawing.Point(5, 4)
        Me.rdbCompression1.Name = "rdbCompression1"
        Me.rdbCompression1.Size = New System.Drawing.Size(91, 19)
        Me.rdbCompression1.TabIndex = 2
        Me.rdbCompression1.TabStop = True
        Me.rdbCompression1.Text = "圧縮しない"
        Me.rdbCompression1.UseVisualStyleBackColor = True
        '
        'rdbCompression2
        '
        Me.rdbCompression2.AutoSize = True
        Me.rdbCompression2.Location = New System.Drawing.Point(5, 29)
        Me.rdbCompression2.Name = "rdbCompression2"
        Me.rdbCompression2.Size = New System.Drawing.Size(79, 19)
        Me.rdbCompression2.TabIndex = 3
        Me.rdbCompression2.Text = "圧縮する"
        Me.rdbCompression2.UseVisualStyleBackColor = True
        '
        'PanelAdd3Encryption
        '
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbEncryption1)
        Me.PanelAdd3Encryption.Controls.Add(Me.rdbEncryption2)
        Me.PanelAdd3Encryption.Location = New System.Drawing.Point(41, 162)
        Me.PanelAdd3Encryption.Name = "PanelAdd3Encryption"
        Me.PanelAdd3Encryption.Size = New System.Drawing.Size(180, 53)
        Me.PanelAdd3Encryption.TabIndex = 55
        '
        'rdbEncryption1
        '
        Me.rdbEncryption1.AutoSize = True
        Me.rdbEncryption1.Checked = True
        Me.rdbEncryption1.Location = New System.Drawing.Point(5, 4)
        Me.rdbEncryption1.Name = "rdbEncryption1"
        Me.rdbEncryption1.Size = New System.Drawing.Size(106, 19)
        Me.rdbEncryption1.TabIndex = 5
        Me.rdbEncryption1.TabStop = True
        Me.rdbEncryption1.Text = "暗号化しない"
        Me.rdbEncryption1.UseVisualStyleBackColor = True
        '
        'rdbEncryption2
        '
        Me.rdbEncryption2.AutoSize = True
        Me.rdbEncryption2.Location = New System.Drawing.Point(5, 29)
        Me.rdbEncryption2.Name = "rdbEncryption2"
        Me.rdbEncryption2.Size = New System.Drawing.Size(94, 19)
        Me.rdbEncryption2.TabIndex = 6
        Me.rdbEncryption2.Text = "暗号化する"
        Me.rdbEncryption2.UseVisualStyleBackColor = True
        '
        'lblFixAdd34
        '
        Me.lblFixAdd34.AutoSize = True
        Me.lblFixAdd34.Enabled = False
        Me.lblFixAdd34.ForeColor = System.Drawing.Color.Red
        Me.lblFixAdd34.Location = New System.Drawing.Point(43, 308)
        Me.lblFixAdd34.Name = "lblFixAdd34"
        Me.lblFixAdd34.Size = New System.Drawing.Size(332, 15)
        Me.lblFixAdd34.TabIndex = 61
        Me.lblFixAdd34.Text = "※暗号パスワードを忘れるとデータの復元が出来ません。"
        '
        'txtPassphrase
        '
        Me.txtPassphrase.Enabled = False
        Me.txtPassphrase.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassphrase.Location = New System.Drawing.Point(41, 255)
        Me.txtPassphrase.MaxLength = 16
        Me.txtPassphrase.Name = "txtPassphrase"
        Me.txtPassphrase.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassphrase.ReadOnly = True
        Me.txtPassphrase.Size = New System.Drawing.Size(368, 22)
        Me.txtPassphrase.TabIndex = 56
        '
        'lblFix73
        '
        Me.lblFix73.AutoSize = True
        Me.lblFix73.Enabled = False
        Me.lblFix73.Location = New System.Drawing.Point(38, 234)
        Me.lblFix73.Name = "lblFix73"
        Me.lblFix73.Size = New System.Drawing.Size(136, 15)
        Me.lblFix73.TabIndex = 60
        Me.lblFix73.Text = "暗号パスワードの設定"
        '
        'lblFix72
        '
        Me.lblFix72.AutoSize = True
        Me.lblFix72.Location = New System.Drawing.Point(38, 144)
        Me.lblFix72.Name = "lblFix72"
        Me.lblFix72.Size = New System.Drawing.Size(206, 15)
        Me.lblFix72.TabIndex = 59
        Me.lblFix72.Text = "バックアップ元データの暗号化設定"
        '
        'lblFix71
        '
        Me.lblFix71.AutoSize = True
        Me.lblFix71.Location = New System.Drawing.Point(38, 55)
        Me.lblFix71.Name = "lblFix71"
        Me.lblFix71.Size = New System.Drawing.Size(191, 15)
        Me.lblFix71.TabIndex = 58
        Me.lblFix71.Text = "バックアップ元データの圧縮設定"
        '
        'ManagedPanel9
        '
        Me.ManagedPanel9.Controls.Add(Me.lblFix86)
        Me.ManagedPanel9.Controls.Add(Me.picCurrentIcon)
        Me.ManagedPanel9.Controls.Add(Me.lblFix85)
        Me.ManagedPanel9.Controls.Add(Me.lblFix83)
        Me.ManagedPanel9.Controls.Add(Me.lblFix81)
        Me.ManagedPanel9.Controls.Add(Me.lblFix80)
        Me.ManagedPanel9.Controls.Add(Me.cmbCnvFileName)
        Me.ManagedPanel9.Controls.Add(Me.cmbDelMethod)
        Me.ManagedPanel9.Controls.Add(Me.lblFix82)
        Me.ManagedPanel9.Controls.Add(Me.numUpDwGeneration)
        Me.ManagedPanel9.Controls.Add(Me.cmbGeneration)
        Me.ManagedPanel9.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel9.Name = "ManagedPanel9"
        Me.ManagedPanel9.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel9.Text = "ManagedPanel9"
        '
        'lblFix86
        '
        Me.lblFix86.AutoSize = True
        Me.lblFix86.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix86.ForeColor = System.Drawing.Color.Red
        Me.lblFix86.Location = New System.Drawing.Point(51, 297)
        Me.lblFix86.Name = "lblFix86"
        Me.lblFix86.Size = New System.Drawing.Size(301, 26)
        Me.lblFix86.TabIndex = 71
        Me.lblFix86.Text = "バックアップ元ごとに個別の設定をする場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ウィザード終了後にバックアップ元設定で変更してください。"
        '
        'picCurrentIcon
        '
        Me.picCurrentIcon.Location = New System.Drawing.Point(198, 205)
        Me.picCurrentIcon.Name = "picCurrentIcon"
        Me.picCurrentIcon.Size = New System.Drawing.Size(40, 40)
        Me.picCurrentIcon.TabIndex = 70
        Me.picCurrentIcon.TabStop = False
        '
        'lblFix85
        '
        Me.lblFix85.AutoSize = True
        Me.lblFix85.Location = New System.Drawing.Point(40, 198)
        Me.lblFix85.Name = "lblFix85"
        Me.lblFix85.Size = New System.Drawing.Size(134, 15)
        Me.lblFix85.TabIndex = 67
        Me.lblFix85.Text = "ファイルアイコンの設定"
        '
        'lblFix83
        '
        Me.lblFix83.AutoSize = True
        Me.lblFix83.Location = New System.Drawing.Point(40, 137)
        Me.lblFix83.Name = "lblFix83"
        Me.lblFix83.Size = New System.Drawing.Size(109, 15)
        Me.lblFix83.TabIndex = 66
        Me.lblFix83.Text = "削除方式の設定"
        '
        'lblFix81
        '
        Me.lblFix81.AutoSize = True
        Me.lblFix81.Location = New System.Drawing.Point(40, 74)
        Me.lblFix81.Name = "lblFix81"
        Me.lblFix81.Size = New System.Drawing.Size(109, 15)
        Me.lblFix81.TabIndex = 65
        Me.lblFix81.Text = "世代保存の設定"
        '
        'lblFix80
        '
        Me.lblFix80.AutoSize = True
        Me.lblFix80.Location = New System.Drawing.Point(20, 15)
        Me.lblFix80.Name = "lblFix80"
        Me.lblFix80.Size = New System.Drawing.Size(87, 15)
        Me.lblFix80.TabIndex = 63
        Me.lblFix80.Text = "その他の設定"
        '
        'cmbCnvFileName
        '
        Me.cmbCnvFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCnvFileName.FormattingEnabled = True
        Me.cmbCnvFileName.Items.AddRange(New Object() {"変換しない", "変換する"})
        Me.cmbCnvFileName.Location = New System.Drawing.Point(43, 216)
        Me.cmbCnvFileName.Name = "cmbCnvFileName"
        Me.cmbCnvFileName.Size = New System.Drawing.Size(110, 23)
        Me.cmbCnvFileName.TabIndex = 18
        '
        'cmbDelMethod
        '
        Me.cmbDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelMethod.FormattingEnabled = True
        Me.cmbDelMethod.Items.AddRange(New Object() {"削除しない", "削除する", "時間をあけて削除する"})
        Me.cmbDelMethod.Location = New System.Drawing.Point(43, 154)
        Me.cmbDelMethod.Name = "cmbDelMethod"
        Me.cmbDelMethod.Size = New System.Drawing.Size(160, 23)
        Me.cmbDelMethod.TabIndex = 17
        '
        'lblFix82
        '
        Me.lblFix82.AutoSize = True
        Me.lblFix82.Location = New System.Drawing.Point(223, 96)
        Me.lblFix82.Name = "lblFix82"
        Me.lblFix82.Size = New System.Drawing.Size(37, 15)
        Me.lblFix82.TabIndex = 16
        Me.lblFix82.Text = "世代"
        '
        'numUpDwGeneration
        '
        Me.numUpDwGeneration.Location = New System.Drawing.Point(173, 92)
        Me.numUpDwGeneration.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numUpDwGeneration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUpDwGeneration.Name = "numUpDwGeneration"
        Me.numUpDwGeneration.Size = New System.Drawing.Size(46, 22)
        Me.numUpDwGeneration.TabIndex = 15
        Me.numUpDwGeneration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUpDwGeneration.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cmbGeneration
        '
        Me.cmbGeneration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneration.FormattingEnabled = True
        Me.cmbGeneration.Items.AddRange(New Object() {"保存しない", "保存する"})
        Me.cmbGeneration.Location = New System.Drawing.Point(43, 92)
        Me.cmbGeneration.Name = "cmbGeneration"
        Me.cmbGeneration.Size = New System.Drawing.Size(115, 23)
        Me.cmbGeneration.TabIndex = 14
        '
        'ManagedPanel10
        '
        Me.ManagedPanel10.Controls.Add(Me.lblDisp710)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg710)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp79)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg79)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp78)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg78)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp77)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg77)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp76)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg76)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg7E2)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp75)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg75)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp71)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg71)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp74)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg74)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp73)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg73)
        Me.ManagedPanel10.Controls.Add(Me.lblDisp72)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg72)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg7E1)
        Me.ManagedPanel10.Controls.Add(Me.lblMsg70)
        Me.ManagedPanel10.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel10.Name = "ManagedPanel10"
        Me.ManagedPanel10.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel10.Text = "ManagedPanel10"
        '
        'lblDisp710
        '
        Me.lblDisp710.AutoSize = True
        Me.lblDisp710.BackColor = System.Drawing.Color.White
        Me.lblDisp710.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp710.Location = New System.Drawing.Point(159, 295)
        Me.lblDisp710.Name = "lblDisp710"
        Me.lblDisp710.Size = New System.Drawing.Size(73, 15)
        Me.lblDisp710.TabIndex = 50
        Me.lblDisp710.Text = "変換しない"
        '
        'lblMsg710
        '
        Me.lblMsg710.AutoSize = True
        Me.lblMsg710.Location = New System.Drawing.Point(24, 295)
        Me.lblMsg710.Name = "lblMsg710"
        Me.lblMsg710.Size = New System.Drawing.Size(130, 15)
        Me.lblMsg710.TabIndex = 49
        Me.lblMsg710.Text = "ファイルアイコン設定："
        '
        'lblDisp79
        '
        Me.lblDisp79.AutoSize = True
        Me.lblDisp79.BackColor = System.Drawing.Color.White
        Me.lblDisp79.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp79.Location = New System.Drawing.Point(159, 268)
        Me.lblDisp79.Name = "lblDisp79"
        Me.lblDisp79.Size = New System.Drawing.Size(186, 15)
        Me.lblDisp79.TabIndex = 48
        Me.lblDisp79.Text = "バックアップ先からは削除しない"
        '
        'lblMsg79
        '
        Me.lblMsg79.AutoSize = True
        Me.lblMsg79.Location = New System.Drawing.Point(24, 268)
        Me.lblMsg79.Name = "lblMsg79"
        Me.lblMsg79.Size = New System.Drawing.Size(105, 15)
        Me.lblMsg79.TabIndex = 47
        Me.lblMsg79.Text = "削除方式設定："
        '
        'lblDisp78
        '
        Me.lblDisp78.AutoSize = True
        Me.lblDisp78.BackColor = System.Drawing.Color.White
        Me.lblDisp78.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp78.Location = New System.Drawing.Point(159, 241)
        Me.lblDisp78.Name = "lblDisp78"
        Me.lblDisp78.Size = New System.Drawing.Size(114, 15)
        Me.lblDisp78.TabIndex = 46
        Me.lblDisp78.Text = "保存する (3世代)"
        '
        'lblMsg78
        '
        Me.lblMsg78.AutoSize = True
        Me.lblMsg78.Location = New System.Drawing.Point(24, 241)
        Me.lblMsg78.Name = "lblMsg78"
        Me.lblMsg78.Size = New System.Drawing.Size(105, 15)
        Me.lblMsg78.TabIndex = 45
        Me.lblMsg78.Text = "世代保存設定："
        '
        'lblDisp77
        '
        Me.lblDisp77.AutoSize = True
        Me.lblDisp77.BackColor = System.Drawing.Color.White
        Me.lblDisp77.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp77.Location = New System.Drawing.Point(159, 214)
        Me.lblDisp77.Name = "lblDisp77"
        Me.lblDisp77.Size = New System.Drawing.Size(88, 15)
        Me.lblDisp77.TabIndex = 44
        Me.lblDisp77.Text = "暗号化しない"
        '
        'lblMsg77
        '
        Me.lblMsg77.AutoSize = True
        Me.lblMsg77.Location = New System.Drawing.Point(24, 214)
        Me.lblMsg77.Name = "lblMsg77"
        Me.lblMsg77.Size = New System.Drawing.Size(90, 15)
        Me.lblMsg77.TabIndex = 43
        Me.lblMsg77.Text = "暗号化設定："
        '
        'lblDisp76
        '
        Me.lblDisp76.AutoSize = True
        Me.lblDisp76.BackColor = System.Drawing.Color.White
        Me.lblDisp76.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp76.Location = New System.Drawing.Point(159, 187)
        Me.lblDisp76.Name = "lblDisp76"
        Me.lblDisp76.Size = New System.Drawing.Size(73, 15)
        Me.lblDisp76.TabIndex = 42
        Me.lblDisp76.Text = "圧縮しない"
        '
        'lblMsg76
        '
        Me.lblMsg76.AutoSize = True
        Me.lblMsg76.Location = New System.Drawing.Point(24, 187)
        Me.lblMsg76.Name = "lblMsg76"
        Me.lblMsg76.Size = New System.Drawing.Size(75, 15)
        Me.lblMsg76.TabIndex = 41
        Me.lblMsg76.Text = "圧縮設定："
        '
        'lblMsg7E2
        '
        Me.lblMsg7E2.AutoSize = True
        Me.lblMsg7E2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg7E2.ForeColor = System.Drawing.Color.Red
        Me.lblMsg7E2.Location = New System.Drawing.Point(33, 367)
        Me.lblMsg7E2.Name = "lblMsg7E2"
        Me.lblMsg7E2.Size = New System.Drawing.Size(382, 26)
        Me.lblMsg7E2.TabIndex = 40
        Me.lblMsg7E2.Text = "バックアップ方式（リアルタイム/インターバル/スケジュール/シャットダウン）は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "標準モードのバックアップ元設定にて設定で" & _
            "きます。"
        '
        'lblDisp75
        '
        Me.lblDisp75.AutoSize = True
        Me.lblDisp75.BackColor = System.Drawing.Color.White
        Me.lblDisp75.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp75.Location = New System.Drawing.Point(159, 160)
        Me.lblDisp75.Name = "lblDisp75"
        Me.lblDisp75.Size = New System.Drawing.Size(267, 15)
        Me.lblDisp75.TabIndex = 39
        Me.lblDisp75.Text = "AirBack用セキュリティパスワードを設定しない"
        '
        'lblMsg75
        '
        Me.lblMsg75.AutoSize = True
        Me.lblMsg75.Location = New System.Drawing.Point(24, 160)
        Me.lblMsg75.Name = "lblMsg75"
        Me.lblMsg75.Size = New System.Drawing.Size(134, 15)
        Me.lblMsg75.TabIndex = 38
        Me.lblMsg75.Text = "セキュリティパスワード："
        '
        'lblDisp71
        '
        Me.lblDisp71.AutoSize = True
        Me.lblDisp71.BackColor = System.Drawing.Color.White
        Me.lblDisp71.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp71.Location = New System.Drawing.Point(159, 52)
        Me.lblDisp71.Name = "lblDisp71"
        Me.lblDisp71.Size = New System.Drawing.Size(213, 15)
        Me.lblDisp71.TabIndex = 37
        Me.lblDisp71.Text = "設定した起動モードが表示されます"
        '
        'lblMsg71
        '
        Me.lblMsg71.AutoSize = True
        Me.lblMsg71.Location = New System.Drawing.Point(27, 52)
        Me.lblMsg71.Name = "lblMsg71"
        Me.lblMsg71.Size = New System.Drawing.Size(79, 15)
        Me.lblMsg71.TabIndex = 36
        Me.lblMsg71.Text = "起動モード："
        '
        'lblDisp74
        '
        Me.lblDisp74.AutoSize = True
        Me.lblDisp74.BackColor = System.Drawing.Color.White
        Me.lblDisp74.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp74.Location = New System.Drawing.Point(159, 133)
        Me.lblDisp74.Name = "lblDisp74"
        Me.lblDisp74.Size = New System.Drawing.Size(272, 15)
        Me.lblDisp74.TabIndex = 35
        Me.lblDisp74.Text = "設定したバックアップ先設定名が表示されます"
        '
        'lblMsg74
        '
        Me.lblMsg74.AutoSize = True
        Me.lblMsg74.Location = New System.Drawing.Point(24, 133)
        Me.lblMsg74.Name = "lblMsg74"
        Me.lblMsg74.Size = New System.Drawing.Size(138, 15)
        Me.lblMsg74.TabIndex = 34
        Me.lblMsg74.Text = "バックアップ先設定名："
        '
        'lblDisp73
        '
        Me.lblDisp73.AutoSize = True
        Me.lblDisp73.BackColor = System.Drawing.Color.White
        Me.lblDisp73.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp73.Location = New System.Drawing.Point(159, 106)
        Me.lblDisp73.Name = "lblDisp73"
        Me.lblDisp73.Size = New System.Drawing.Size(207, 15)
        Me.lblDisp73.TabIndex = 33
        Me.lblDisp73.Text = "設定したフォルダ名が表示されます"
        '
        'lblMsg73
        '
        Me.lblMsg73.AutoSize = True
        Me.lblMsg73.Location = New System.Drawing.Point(24, 106)
        Me.lblMsg73.Name = "lblMsg73"
        Me.lblMsg73.Size = New System.Drawing.Size(136, 15)
        Me.lblMsg73.TabIndex = 32
        Me.lblMsg73.Text = "バックアップ先フォルダ："
        '
        'lblDisp72
        '
        Me.lblDisp72.AutoSize = True
        Me.lblDisp72.BackColor = System.Drawing.Color.White
        Me.lblDisp72.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblDisp72.Location = New System.Drawing.Point(159, 79)
        Me.lblDisp72.Name = "lblDisp72"
        Me.lblDisp72.Size = New System.Drawing.Size(205, 15)
        Me.lblDisp72.TabIndex = 31
        Me.lblDisp72.Text = "設定したメディア名が表示されます"
        '
        'lblMsg72
        '
        Me.lblMsg72.AutoSize = True
        Me.lblMsg72.Location = New System.Drawing.Point(24, 79)
        Me.lblMsg72.Name = "lblMsg72"
        Me.lblMsg72.Size = New System.Drawing.Size(93, 15)
        Me.lblMsg72.TabIndex = 30
        Me.lblMsg72.Text = "バックアップ先："
        '
        'lblMsg7E1
        '
        Me.lblMsg7E1.AutoSize = True
        Me.lblMsg7E1.Location = New System.Drawing.Point(67, 334)
        Me.lblMsg7E1.Name = "lblMsg7E1"
        Me.lblMsg7E1.Size = New System.Drawing.Size(301, 15)
        Me.lblMsg7E1.TabIndex = 29
        Me.lblMsg7E1.Text = "以上の内容でよろしければ完了をクリックして下さい"
        '
        'lblMsg70
        '
        Me.lblMsg70.AutoSize = True
        Me.lblMsg70.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg70.Location = New System.Drawing.Point(22, 20)
        Me.lblMsg70.Name = "lblMsg70"
        Me.lblMsg70.Size = New System.Drawing.Size(161, 15)
        Me.lblMsg70.TabIndex = 28
        Me.lblMsg70.Text = "設定の確認をして下さい"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(331, 5)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 26)
        Me.btnNext.TabIndex = 27
        Me.btnNext.Text = "次へ"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Enabled = False
        Me.btnPrev.Location = New System.Drawing.Point(225, 5)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(100, 26)
        Me.btnPrev.TabIndex = 26
        Me.btnPrev.Text = "戻る"
        Me.btnPrev.UseVisualStyleBackColor = True
        Me.btnPrev.Visible = False
        '
        'tmrWatch
        '
        Me.tmrWatch.Interval = 500
        '
        'frmFirstTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(647, 450)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Air Back Personal [初回設定ウィザード] "
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.picArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerSub.Panel1.ResumeLayout(False)
        Me.SplitContainerSub.Panel2.ResumeLayout(False)
        Me.SplitContainerSub.ResumeLayout(False)
        Me.PanelManager.ResumeLayout(False)
        Me.ManagedPanel2.ResumeLayout(False)
        Me.ManagedPanel2.PerformLayout()
        Me.ManagedPanel3.ResumeLayout(False)
        Me.ManagedPanel3.PerformLayout()
        Me.ManagedPanel4.ResumeLayout(False)
        Me.ManagedPanel4.PerformLayout()
        Me.ManagedPanel5.ResumeLayout(False)
        Me.ManagedPanel5.PerformLayout()
        Me.ManagedPanel6.ResumeLayout(False)
        Me.ManagedPanel6.PerformLayout()
        Me.grpBox3.ResumeLayout(False)
        Me.grpBox3.PerformLayout()
        Me.ManagedPanel7.ResumeLayout(False)
        Me.ManagedPanel7.PerformLayout()
        Me.ManagedPanel8.ResumeLayout(False)
        Me.ManagedPanel8.PerformLayout()
        Me.PanelAdd3Compression.ResumeLayout(False)
        Me.PanelAdd3Compression.PerformLayout()
        Me.PanelAdd3Encryption.ResumeLayout(False)
        Me.PanelAdd3Encryption.PerformLayout()
        Me.ManagedPanel9.ResumeLayout(False)
        Me.ManagedPanel9.PerformLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel10.ResumeLayout(False)
        Me.ManagedPanel10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
