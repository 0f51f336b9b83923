<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEasyRestore
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEasyRestore))
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.grpBox3 = New System.Windows.Forms.GroupBox
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.btnSelcetFolder = New System.Windows.Forms.Button
        Me.rdbAction2 = New System.Windows.Forms.RadioButton
        Me.rdbAction1 = New System.Windows.Forms.RadioButton
        Me.grpBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSelectSet = New System.Windows.Forms.ComboBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.grpBox2 = New System.Windows.Forms.GroupBox
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.TreeViewSelect = New System.Windows.Forms.TreeView
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.btnGoback = New System.Windows.Forms.Button
        Me.btnAction = New System.Windows.Forms.Button
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ImageListForSelect = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMain.SuspendLayout()
        Me.grpBox3.SuspendLayout()
        Me.grpBox1.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelMain.Controls.Add(Me.grpBox3)
        Me.PanelMain.Controls.Add(Me.grpBox1)
        Me.PanelMain.Controls.Add(Me.grpBox2)
        Me.PanelMain.Location = New System.Drawing.Point(12, 17)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(568, 382)
        Me.PanelMain.TabIndex = 0
        '
        'grpBox3
        '
        Me.grpBox3.Controls.Add(Me.txtFolderPath)
        Me.grpBox3.Controls.Add(Me.btnSelcetFolder)
        Me.grpBox3.Controls.Add(Me.rdbAction2)
        Me.grpBox3.Controls.Add(Me.rdbAction1)
        Me.grpBox3.Location = New System.Drawing.Point(15, 317)
        Me.grpBox3.Name = "grpBox3"
        Me.grpBox3.Size = New System.Drawing.Size(540, 54)
        Me.grpBox3.TabIndex = 3
        Me.grpBox3.TabStop = False
        Me.grpBox3.Text = "リストアする場所を指定（一時フォルダに戻す）"
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderPath.Location = New System.Drawing.Point(15, 22)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(444, 22)
        Me.txtFolderPath.TabIndex = 0
        Me.txtFolderPath.TabStop = False
        '
        'btnSelcetFolder
        '
        Me.btnSelcetFolder.BackColor = System.Drawing.Color.White
        Me.btnSelcetFolder.ImageIndex = 1
        Me.btnSelcetFolder.Location = New System.Drawing.Point(480, 20)
        Me.btnSelcetFolder.Name = "btnSelcetFolder"
        Me.btnSelcetFolder.Size = New System.Drawing.Size(50, 26)
        Me.btnSelcetFolder.TabIndex = 2
        Me.btnSelcetFolder.Text = "参照"
        Me.btnSelcetFolder.UseVisualStyleBackColor = False
        '
        'rdbAction2
        '
        Me.rdbAction2.AutoSize = True
        Me.rdbAction2.Checked = True
        Me.rdbAction2.Enabled = False
        Me.rdbAction2.Location = New System.Drawing.Point(335, 11)
        Me.rdbAction2.Name = "rdbAction2"
        Me.rdbAction2.Size = New System.Drawing.Size(162, 20)
        Me.rdbAction2.TabIndex = 0
        Me.rdbAction2.TabStop = True
        Me.rdbAction2.Text = "任意のフォルダを指定"
        Me.rdbAction2.UseVisualStyleBackColor = True
        Me.rdbAction2.Visible = False
        '
        'rdbAction1
        '
        Me.rdbAction1.AutoSize = True
        Me.rdbAction1.Enabled = False
        Me.rdbAction1.Location = New System.Drawing.Point(472, 11)
        Me.rdbAction1.Name = "rdbAction1"
        Me.rdbAction1.Size = New System.Drawing.Size(130, 20)
        Me.rdbAction1.TabIndex = 1
        Me.rdbAction1.Text = "元の場所に戻す"
        Me.rdbAction1.UseVisualStyleBackColor = True
        Me.rdbAction1.Visible = False
        '
        'grpBox1
        '
        Me.grpBox1.Controls.Add(Me.cmbSelectSet)
        Me.grpBox1.Controls.Add(Me.picIcon)
        Me.grpBox1.Location = New System.Drawing.Point(15, 9)
        Me.grpBox1.Name = "grpBox1"
        Me.grpBox1.Size = New System.Drawing.Size(540, 66)
        Me.grpBox1.TabIndex = 1
        Me.grpBox1.TabStop = False
        Me.grpBox1.Text = "リストア元を指定"
        '
        'cmbSelectSet
        '
        Me.cmbSelectSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectSet.FormattingEnabled = True
        Me.cmbSelectSet.Location = New System.Drawing.Point(84, 27)
        Me.cmbSelectSet.Name = "cmbSelectSet"
        Me.cmbSelectSet.Size = New System.Drawing.Size(375, 24)
        Me.cmbSelectSet.TabIndex = 0
        '
        'picIcon
        '
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picIcon.Location = New System.Drawing.Point(29, 19)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(40, 40)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 4
        Me.picIcon.TabStop = False
        '
        'grpBox2
        '
        Me.grpBox2.Controls.Add(Me.btnSelectNone)
        Me.grpBox2.Controls.Add(Me.btnSelectAll)
        Me.grpBox2.Controls.Add(Me.TreeViewSelect)
        Me.grpBox2.Location = New System.Drawing.Point(15, 81)
        Me.grpBox2.Name = "grpBox2"
        Me.grpBox2.Size = New System.Drawing.Size(540, 230)
        Me.grpBox2.TabIndex = 2
        Me.grpBox2.TabStop = False
        Me.grpBox2.Text = "リストアする対象を指定"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.BackColor = System.Drawing.Color.White
        Me.btnSelectNone.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectNone.Location = New System.Drawing.Point(433, 16)
        Me.btnSelectNone.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(90, 26)
        Me.btnSelectNone.TabIndex = 2
        Me.btnSelectNone.Text = "全解除"
        Me.btnSelectNone.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.Color.White
        Me.btnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(334, 16)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 26)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "全選択"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'TreeViewSelect
        '
        Me.TreeViewSelect.CheckBoxes = True
        Me.TreeViewSelect.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeViewSelect.ImageIndex = 0
        Me.TreeViewSelect.ImageList = Me.ImageListForTreeView
        Me.TreeViewSelect.ItemHeight = 20
        Me.TreeViewSelect.Location = New System.Drawing.Point(15, 48)
        Me.TreeViewSelect.Name = "TreeViewSelect"
        Me.TreeViewSelect.SelectedImageIndex = 0
        Me.TreeViewSelect.Size = New System.Drawing.Size(508, 176)
        Me.TreeViewSelect.TabIndex = 0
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
        'btnGoback
        '
        Me.btnGoback.BackColor = System.Drawing.Color.White
        Me.btnGoback.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGoback.Location = New System.Drawing.Point(459, 408)
        Me.btnGoback.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGoback.Name = "btnGoback"
        Me.btnGoback.Size = New System.Drawing.Size(120, 30)
        Me.btnGoback.TabIndex = 2
        Me.btnGoback.Text = "メニューに戻る"
        Me.btnGoback.UseVisualStyleBackColor = False
        '
        'btnAction
        '
        Me.btnAction.BackColor = System.Drawing.Color.White
        Me.btnAction.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAction.Location = New System.Drawing.Point(331, 408)
        Me.btnAction.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(120, 30)
        Me.btnAction.TabIndex = 1
        Me.btnAction.Text = "実行"
        Me.btnAction.UseVisualStyleBackColor = False
        '
        'ImageListForSelect
        '
        Me.ImageListForSelect.ImageStream = CType(resources.GetObject("ImageListForSelect.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForSelect.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForSelect.Images.SetKeyName(0, "HardDisk.ico")
        Me.ImageListForSelect.Images.SetKeyName(1, "USB.ico")
        Me.ImageListForSelect.Images.SetKeyName(2, "Network.ico")
        '
        'frmEasyRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(594, 452)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.btnGoback)
        Me.Controls.Add(Me.btnAction)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmEasyRestore", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmEasyRestore
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 480)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 480)
        Me.Name = "frmEasyRestore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Air Back Personal [リストア]"
        Me.PanelMain.ResumeLayout(False)
        Me.grpBox3.ResumeLayout(False)
        Me.grpBox3.PerformLayout()
        Me.grpBox1.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents grpBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeViewSelect As System.Windows.Forms.TreeView
    Friend WithEvents btnGoback As System.Windows.Forms.Button
    Friend WithEvents btnAction As System.Windows.Forms.Button
    Friend WithEvents grpBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAction2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAction1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelcetFolder As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents dlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImageListForTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ImageListForSelect As System.Windows.Forms.ImageList
    Friend WithEvents cmbSelectSet As System.Windows.Forms.ComboBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
End Class
