<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommonBackupSetting
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Me.chkBox = New System.Windows.Forms.CheckBox()
        Me.ToolTipPath = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelManagerSet = New PanelController.Controls.PanelManager()
        Me.ManagedPanel11 = New PanelController.Controls.ManagedPanel()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.lblChange = New System.Windows.Forms.Label()
        Me.ManagedPanel12 = New PanelController.Controls.ManagedPanel()
        Me.lblFix1 = New System.Windows.Forms.Label()
        Me.numUpDwInterval = New System.Windows.Forms.NumericUpDown()
        Me.cmbBackupMethod = New System.Windows.Forms.ComboBox()
        Me.btnSchedule = New System.Windows.Forms.Button()
        Me.ManagedPanel13 = New PanelController.Controls.ManagedPanel()
        Me.lblFix2 = New System.Windows.Forms.Label()
        Me.numUpDwGeneration = New System.Windows.Forms.NumericUpDown()
        Me.cmbGeneration = New System.Windows.Forms.ComboBox()
        Me.ManagedPanel14 = New PanelController.Controls.ManagedPanel()
        Me.cmbDelMethod = New System.Windows.Forms.ComboBox()
        Me.ManagedPanel15 = New PanelController.Controls.ManagedPanel()
        Me.cmbCnvFileName = New System.Windows.Forms.ComboBox()
        Me.PanelManagerSet.SuspendLayout()
        Me.ManagedPanel11.SuspendLayout()
        Me.ManagedPanel12.SuspendLayout()
        CType(Me.numUpDwInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel13.SuspendLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManagedPanel14.SuspendLayout()
        Me.ManagedPanel15.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBox
        '
        Me.chkBox.AutoSize = True
        Me.chkBox.BackColor = System.Drawing.Color.Transparent
        Me.chkBox.Location = New System.Drawing.Point(7, 4)
        Me.chkBox.Name = "chkBox"
        Me.chkBox.Size = New System.Drawing.Size(100, 19)
        Me.chkBox.TabIndex = 0
        Me.chkBox.Text = "CheckBox1"
        Me.chkBox.UseVisualStyleBackColor = False
        '
        'ToolTipPath
        '
        Me.ToolTipPath.AutomaticDelay = 250
        Me.ToolTipPath.AutoPopDelay = 0
        Me.ToolTipPath.InitialDelay = 200
        Me.ToolTipPath.ReshowDelay = 50
        Me.ToolTipPath.ShowAlways = True
        '
        'PanelManagerSet
        '
        Me.PanelManagerSet.BackColor = System.Drawing.Color.White
        Me.PanelManagerSet.Controls.Add(Me.ManagedPanel11)
        Me.PanelManagerSet.Controls.Add(Me.ManagedPanel12)
        Me.PanelManagerSet.Controls.Add(Me.ManagedPanel13)
        Me.PanelManagerSet.Controls.Add(Me.ManagedPanel14)
        Me.PanelManagerSet.Controls.Add(Me.ManagedPanel15)
        Me.PanelManagerSet.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelManagerSet.Location = New System.Drawing.Point(220, 0)
        Me.PanelManagerSet.Name = "PanelManagerSet"
        Me.PanelManagerSet.SelectedIndex = 3
        Me.PanelManagerSet.SelectedPanel = Me.ManagedPanel14
        Me.PanelManagerSet.Size = New System.Drawing.Size(280, 28)
        Me.PanelManagerSet.TabIndex = 1
        '
        'ManagedPanel11
        '
        Me.ManagedPanel11.BackColor = System.Drawing.Color.White
        Me.ManagedPanel11.Controls.Add(Me.btnSet)
        Me.ManagedPanel11.Controls.Add(Me.lblChange)
        Me.ManagedPanel11.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel11.Name = "ManagedPanel11"
        Me.ManagedPanel11.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel11.Text = "ManagedPanel11"
        '
        'btnSet
        '
        Me.btnSet.Enabled = False
        Me.btnSet.Location = New System.Drawing.Point(119, 2)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(108, 23)
        Me.btnSet.TabIndex = 0
        Me.btnSet.Text = "詳細設定"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'lblChange
        '
        Me.lblChange.AutoSize = True
        Me.lblChange.Location = New System.Drawing.Point(7, 6)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(106, 15)
        Me.lblChange.TabIndex = 19
        Me.lblChange.Text = "設定がありません"
        '
        'ManagedPanel12
        '
        Me.ManagedPanel12.BackColor = System.Drawing.Color.White
        Me.ManagedPanel12.Controls.Add(Me.lblFix1)
        Me.ManagedPanel12.Controls.Add(Me.numUpDwInterval)
        Me.ManagedPanel12.Controls.Add(Me.cmbBackupMethod)
        Me.ManagedPanel12.Controls.Add(Me.btnSchedule)
        Me.ManagedPanel12.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel12.Name = "ManagedPanel12"
        Me.ManagedPanel12.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel12.Text = "ManagedPanel12"
        '
        'lblFix1
        '
        Me.lblFix1.Location = New System.Drawing.Point(175, 17)
        Me.lblFix1.Name = "lblFix1"
        Me.lblFix1.Size = New System.Drawing.Size(67, 23)
        Me.lblFix1.TabIndex = 3
        Me.lblFix1.Text = "時間間隔"
        Me.lblFix1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numUpDwInterval
        '
        Me.numUpDwInterval.Location = New System.Drawing.Point(124, 15)
        Me.numUpDwInterval.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numUpDwInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUpDwInterval.Name = "numUpDwInterval"
        Me.numUpDwInterval.Size = New System.Drawing.Size(45, 22)
        Me.numUpDwInterval.TabIndex = 4
        Me.numUpDwInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUpDwInterval.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmbBackupMethod
        '
        Me.cmbBackupMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBackupMethod.FormattingEnabled = True
        Me.cmbBackupMethod.Location = New System.Drawing.Point(3, 2)
        Me.cmbBackupMethod.Name = "cmbBackupMethod"
        Me.cmbBackupMethod.Size = New System.Drawing.Size(115, 23)
        Me.cmbBackupMethod.TabIndex = 0
        '
        'btnSchedule
        '
        Me.btnSchedule.Location = New System.Drawing.Point(124, 2)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(80, 23)
        Me.btnSchedule.TabIndex = 1
        Me.btnSchedule.Text = "予定表"
        Me.btnSchedule.UseVisualStyleBackColor = True
        '
        'ManagedPanel13
        '
        Me.ManagedPanel13.BackColor = System.Drawing.Color.White
        Me.ManagedPanel13.Controls.Add(Me.lblFix2)
        Me.ManagedPanel13.Controls.Add(Me.numUpDwGeneration)
        Me.ManagedPanel13.Controls.Add(Me.cmbGeneration)
        Me.ManagedPanel13.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel13.Name = "ManagedPanel13"
        Me.ManagedPanel13.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel13.Text = "ManagedPanel13"
        '
        'lblFix2
        '
        Me.lblFix2.AutoSize = True
        Me.lblFix2.Location = New System.Drawing.Point(183, 6)
        Me.lblFix2.Name = "lblFix2"
        Me.lblFix2.Size = New System.Drawing.Size(37, 15)
        Me.lblFix2.TabIndex = 13
        Me.lblFix2.Text = "世代"
        '
        'numUpDwGeneration
        '
        Me.numUpDwGeneration.Location = New System.Drawing.Point(133, 2)
        Me.numUpDwGeneration.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numUpDwGeneration.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUpDwGeneration.Name = "numUpDwGeneration"
        Me.numUpDwGeneration.Size = New System.Drawing.Size(46, 22)
        Me.numUpDwGeneration.TabIndex = 1
        Me.numUpDwGeneration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUpDwGeneration.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'cmbGeneration
        '
        Me.cmbGeneration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGeneration.FormattingEnabled = True
        Me.cmbGeneration.Location = New System.Drawing.Point(3, 2)
        Me.cmbGeneration.Name = "cmbGeneration"
        Me.cmbGeneration.Size = New System.Drawing.Size(115, 23)
        Me.cmbGeneration.TabIndex = 0
        '
        'ManagedPanel14
        '
        Me.ManagedPanel14.BackColor = System.Drawing.Color.White
        Me.ManagedPanel14.Controls.Add(Me.cmbDelMethod)
        Me.ManagedPanel14.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel14.Name = "ManagedPanel14"
        Me.ManagedPanel14.Size = New System.Drawing.Size(280, 28)
        Me.ManagedPanel14.Text = "ManagedPanel14"
        '
        'cmbDelMethod
        '
        Me.cmbDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelMethod.FormattingEnabled = True
        Me.cmbDelMethod.Location = New System.Drawing.Point(3, 2)
        Me.cmbDelMethod.Name = "cmbDelMethod"
        Me.cmbDelMethod.Size = New System.Drawing.Size(160, 23)
        Me.cmbDelMethod.TabIndex = 0
        '
        'ManagedPanel15
        '
        Me.ManagedPanel15.Controls.Add(Me.cmbCnvFileName)
        Me.ManagedPanel15.Location = New System.Drawing.Point(0, 0)
        Me.ManagedPanel15.Name = "ManagedPanel15"
        Me.ManagedPanel15.Size = New System.Drawing.Size(0, 0)
        Me.ManagedPanel15.Text = "ManagedPanel15"
        '
        'cmbCnvFileName
        '
        Me.cmbCnvFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCnvFileName.FormattingEnabled = True
        Me.cmbCnvFileName.Location = New System.Drawing.Point(3, 2)
        Me.cmbCnvFileName.Name = "cmbCnvFileName"
        Me.cmbCnvFileName.Size = New System.Drawing.Size(110, 23)
        Me.cmbCnvFileName.TabIndex = 1
        '
        'CommonBackupSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkBox)
        Me.Controls.Add(Me.PanelManagerSet)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximumSize = New System.Drawing.Size(500, 28)
        Me.MinimumSize = New System.Drawing.Size(500, 28)
        Me.Name = "CommonBackupSetting"
        Me.Size = New System.Drawing.Size(500, 28)
        Me.PanelManagerSet.ResumeLayout(False)
        Me.ManagedPanel11.ResumeLayout(False)
        Me.ManagedPanel11.PerformLayout()
        Me.ManagedPanel12.ResumeLayout(False)
        CType(Me.numUpDwInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel13.ResumeLayout(False)
        Me.ManagedPanel13.PerformLayout()
        CType(Me.numUpDwGeneration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManagedPanel14.ResumeLayout(False)
        Me.ManagedPanel15.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelManagerSet As PanelController.Controls.PanelManager
    Friend WithEvents ManagedPanel12 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanel13 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanel14 As PanelController.Controls.ManagedPanel
    Friend WithEvents ManagedPanel11 As PanelController.Controls.ManagedPanel
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents lblChange As System.Windows.Forms.Label
    Friend WithEvents cmbBackupMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents numUpDwGeneration As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbGeneration As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents chkBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipPath As System.Windows.Forms.ToolTip
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents numUpDwInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents ManagedPanel15 As PanelController.Controls.ManagedPanel
    Friend WithEvents cmbCnvFileName As System.Windows.Forms.ComboBox

End Class
