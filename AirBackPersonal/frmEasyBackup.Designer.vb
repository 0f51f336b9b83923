<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEasyBackup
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEasyBackup))
        Me.btnGoMenu = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnOpenPrintDialog = New System.Windows.Forms.Button
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.grpBox3 = New System.Windows.Forms.GroupBox
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.btnDelFolder = New System.Windows.Forms.Button
        Me.btnBrawseFolder = New System.Windows.Forms.Button
        Me.btnAddFolder = New System.Windows.Forms.Button
        Me.grpBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSetHide = New System.Windows.Forms.ComboBox
        Me.cmbSelectSet = New System.Windows.Forms.ComboBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.grpBox2 = New System.Windows.Forms.GroupBox
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.TreeViewSelect = New System.Windows.Forms.TreeView
        Me.ImageListForTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDialogForSetting = New System.Windows.Forms.PrintDialog
        Me.dlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ImageListForSelect = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelMain.SuspendLayout()
        Me.grpBox3.SuspendLayout()
        Me.grpBox1.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGoMenu
        '
        Me.btnGoMenu.BackColor = System.Drawing.Color.White
        Me.btnGoMenu.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGoMenu.Location = New System.Drawing.Point(444, 409)
        Me.btnGoMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGoMenu.Name = "btnGoMenu"
        Me.btnGoMenu.Size = New System.Drawing.Size(136, 30)
        Me.btnGoMenu.TabIndex = 6
        Me.btnGoMenu.Text = "メニューに戻る"
        Me.btnGoMenu.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.Color.White
        Me.btnApply.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnApply.Location = New System.Drawing.Point(301, 409)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(4)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(136, 30)
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "設定完了"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'btnOpenPrintDialog
        '
        Me.btnOpenPrintDialog.BackColor = System.Drawing.Color.White
        Me.btnOpenPrintDialog.Enabled = False
        Me.btnOpenPrintDialog.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOpenPrintDialog.Location = New System.Drawing.Point(157, 409)
        Me.btnOpenPrintDialog.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOpenPrintDialog.Name = "btnOpenPrintDialog"
        Me.btnOpenPrintDialog.Size = New System.Drawing.Size(136, 30)
        Me.btnOpenPrintDialog.TabIndex = 4
        Me.btnOpenPrintDialog.Text = "印刷"
        Me.btnOpenPrintDialog.UseVisualStyleBackColor = False
        Me.btnOpenPrintDialog.Visible = False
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
        Me.grpBox3.Controls.Add(Me.btnDelFolder)
        Me.grpBox3.Controls.Add(Me.btnBrawseFolder)
        Me.grpBox3.Controls.Add(Me.btnAddFolder)
        Me.grpBox3.Location = New System.Drawing.Point(15, 318)
        Me.grpBox3.Name = "grpBox3"
        Me.grpBox3.Size = New System.Drawing.Size(540, 55)
        Me.grpBox3.TabIndex = 3
        Me.grpBox3.TabStop = False
        Me.grpBox3.Text = "参照ボタンよりバックアップ元に追加するフォルダを選択してください"
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderPath.Location = New System.Drawing.Point(16, 22)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(444, 22)
        Me.txtFolderPath.TabIndex = 0
        Me.txtFolderPath.TabStop = False
        '
        'btnDelFolder
        '
        Me.btnDelFolder.BackColor = System.Drawing.Color.White
        Me.btnDelFolder.Enabled = False
        Me.btnDelFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelFolder.Location = New System.Drawing.Point(503, 36)
        Me.btnDelFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelFolder.Name = "btnDelFolder"
        Me.btnDelFolder.Size = New System.Drawing.Size(67, 24)
        Me.btnDelFolder.TabIndex = 3
        Me.btnDelFolder.Text = "削除"
        Me.btnDelFolder.UseVisualStyleBackColor = False
        Me.btnDelFolder.Visible = False
        '
        'btnBrawseFolder
        '
        Me.btnBrawseFolder.BackColor = System.Drawing.Color.White
        Me.btnBrawseFolder.Location = New System.Drawing.Point(466, 21)
        Me.btnBrawseFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBrawseFolder.Name = "btnBrawseFolder"
        Me.btnBrawseFolder.Size = New System.Drawing.Size(57, 26)
        Me.btnBrawseFolder.TabIndex = 1
        Me.btnBrawseFolder.Text = "参照"
        Me.btnBrawseFolder.UseVisualStyleBackColor = False
        '
        'btnAddFolder
        '
        Me.btnAddFolder.BackColor = System.Drawing.Color.White
        Me.btnAddFolder.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddFolder.Location = New System.Drawing.Point(503, 4)
        Me.btnAddFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(67, 24)
        Me.btnAddFolder.TabIndex = 2
        Me.btnAddFolder.Text = "追加"
        Me.btnAddFolder.UseVisualStyleBackColor = False
        Me.btnAddFolder.Visible = False
        '
        'grpBox1
        '
        Me.grpBox1.Controls.Add(Me.cmbSetHide)
        Me.grpBox1.Controls.Add(Me.cmbSelectSet)
        Me.grpBox1.Controls.Add(Me.picIcon)
        Me.grpBox1.Location = New System.Drawing.Point(15, 8)
        Me.grpBox1.Name = "grpBox1"
        Me.grpBox1.Size = New System.Drawing.Size(540, 67)
        Me.grpBox1.TabIndex = 1
        Me.grpBox1.TabStop = False
        Me.grpBox1.Text = "現在設定されているバックアップ先"
        '
        'cmbSetHide
        '
        Me.cmbSetHide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSetHide.FormattingEnabled = True
        Me.cmbSetHide.Location = New System.Drawing.Point(466, 28)
        Me.cmbSetHide.Name = "cmbSetHide"
        Me.cmbSetHide.Size = New System.Drawing.Size(50, 24)
        Me.cmbSetHide.TabIndex = 2
        Me.cmbSetHide.TabStop = False
        Me.cmbSetHide.Visible = False
        '
        'cmbSelectSet
        '
        Me.cmbSelectSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectSet.FormattingEnabled = True
        Me.cmbSelectSet.Location = New System.Drawing.Point(82, 28)
        Me.cmbSelectSet.Name = "cmbSelectSet"
        Me.cmbSelectSet.Size = New System.Drawing.Size(378, 24)
        Me.cmbSelectSet.TabIndex = 0
        '
        'picIcon
        '
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picIcon.Location = New System.Drawing.Point(27, 19)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(40, 40)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 1
        Me.picIcon.TabStop = False
        '
        'grpBox2
        '
        Me.grpBox2.Controls.Add(Me.btnSelectNone)
        Me.grpBox2.Controls.Add(Me.btnSelectAll)
        Me.grpBox2.Controls.Add(Me.TreeViewSelect)
        Me.grpBox2.Location = New System.Drawing.Point(15, 82)
        Me.grpBox2.Name = "grpBox2"
        Me.grpBox2.Size = New System.Drawing.Size(540, 230)
        Me.grpBox2.TabIndex = 2
        Me.grpBox2.TabStop = False
        Me.grpBox2.Text = "現在バックアップ元に設定されているもの"
        '
        'btnSelectNone
        '
        Me.btnSelectNone.BackColor = System.Drawing.Color.White
        Me.btnSelectNone.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectNone.Location = New System.Drawing.Point(433, 15)
        Me.btnSelectNone.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(90, 26)
        Me.btnSelectNone.TabIndex = 3
        Me.btnSelectNone.Text = "全解除"
        Me.btnSelectNone.UseVisualStyleBackColor = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.Color.White
        Me.btnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(335, 16)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 26)
        Me.btnSelectAll.TabIndex = 2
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
        Me.TreeViewSelect.TabIndex = 1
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
        'PrintDialogForSetting
        '
        Me.PrintDialogForSetting.UseEXDialog = True
        '
        'ImageListForSelect
        '
        Me.ImageListForSelect.ImageStream = CType(resources.GetObject("ImageListForSelect.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForSelect.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForSelect.Images.SetKeyName(0, "HardDisk.ico")
        Me.ImageListForSelect.Images.SetKeyName(1, "USB.ico")
        Me.ImageListForSelect.Images.SetKeyName(2, "Network.ico")
        '
        'frmEasyBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.ClientSize = New System.Drawing.Size(594, 452)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.btnGoMenu)
        Me.Controls.Add(Me.btnOpenPrintDialog)
        Me.Controls.Add(Me.btnApply)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmEasyBackup", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmEasyBackup
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 480)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 480)
        Me.Name = "frmEasyBackup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Air Back Personal [バックアップ設定]"
        Me.PanelMain.ResumeLayout(False)
        Me.grpBox3.ResumeLayout(False)
        Me.grpBox3.PerformLayout()
        Me.grpBox1.ResumeLayout(False)
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnGoMenu As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOpenPrintDialog As System.Windows.Forms.Button
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents grpBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents grpBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TreeViewSelect As System.Windows.Forms.TreeView
    Friend WithEvents grpBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrawseFolder As System.Windows.Forms.Button
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents btnSelectNone As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents PrintDialogForSetting As System.Windows.Forms.PrintDialog
    Friend WithEvents dlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ImageListForTreeView As System.Windows.Forms.ImageList
    Friend WithEvents cmbSelectSet As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListForSelect As System.Windows.Forms.ImageList
    Friend WithEvents btnDelFolder As System.Windows.Forms.Button
    Friend WithEvents cmbSetHide As System.Windows.Forms.ComboBox
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
End Class
