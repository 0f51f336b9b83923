<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetBackupFrom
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
        Me.grpBoxMain = New System.Windows.Forms.GroupBox()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.picCurrentIcon = New System.Windows.Forms.PictureBox()
        Me.CommonBackupSetting6 = New CommonBackupSetting.CommonBackupSetting()
        Me.CommonBackupSetting5 = New CommonBackupSetting.CommonBackupSetting()
        Me.lblExplanation = New System.Windows.Forms.Label()
        Me.lblVar = New System.Windows.Forms.Label()
        Me.lblFix = New System.Windows.Forms.Label()
        Me.CommonBackupSetting4 = New CommonBackupSetting.CommonBackupSetting()
        Me.CommonBackupSetting3 = New CommonBackupSetting.CommonBackupSetting()
        Me.CommonBackupSetting2 = New CommonBackupSetting.CommonBackupSetting()
        Me.CommonBackupSetting1 = New CommonBackupSetting.CommonBackupSetting()
        Me.grpBoxMain.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpBoxMain
        '
        Me.grpBoxMain.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpBoxMain.Controls.Add(Me.btnDel)
        Me.grpBoxMain.Controls.Add(Me.btnAdd)
        Me.grpBoxMain.Controls.Add(Me.PanelMain)
        Me.grpBoxMain.Location = New System.Drawing.Point(10, 13)
        Me.grpBoxMain.Margin = New System.Windows.Forms.Padding(4)
        Me.grpBoxMain.Name = "grpBoxMain"
        Me.grpBoxMain.Padding = New System.Windows.Forms.Padding(4)
        Me.grpBoxMain.Size = New System.Drawing.Size(596, 412)
        Me.grpBoxMain.TabIndex = 2
        Me.grpBoxMain.TabStop = False
        Me.grpBoxMain.Text = "バックアップ元データ"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(181, 373)
        Me.btnDel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(150, 28)
        Me.btnDel.TabIndex = 90
        Me.btnDel.Text = "任意のフォルダを削除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(23, 373)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(150, 28)
        Me.btnAdd.TabIndex = 89
        Me.btnAdd.Text = "任意のフォルダを追加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.BackColor = System.Drawing.Color.White
        Me.PanelMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMain.Controls.Add(Me.picCurrentIcon)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting6)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting5)
        Me.PanelMain.Controls.Add(Me.lblExplanation)
        Me.PanelMain.Controls.Add(Me.lblVar)
        Me.PanelMain.Controls.Add(Me.lblFix)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting4)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting3)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting2)
        Me.PanelMain.Controls.Add(Me.CommonBackupSetting1)
        Me.PanelMain.Location = New System.Drawing.Point(21, 29)
        Me.PanelMain.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(555, 336)
        Me.PanelMain.TabIndex = 0
        '
        'picCurrentIcon
        '
        Me.picCurrentIcon.Location = New System.Drawing.Point(505, 7)
        Me.picCurrentIcon.Name = "picCurrentIcon"
        Me.picCurrentIcon.Size = New System.Drawing.Size(40, 40)
        Me.picCurrentIcon.TabIndex = 70
        Me.picCurrentIcon.TabStop = False
        '
        'CommonBackupSetting6
        '
        Me.CommonBackupSetting6.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting6.Checked = False
        Me.CommonBackupSetting6.Deleted = False
        Me.CommonBackupSetting6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting6.Location = New System.Drawing.Point(30, 199)
        Me.CommonBackupSetting6.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting6.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting6.Name = "CommonBackupSetting6"
        Me.CommonBackupSetting6.SelectedIndex = 0
        Me.CommonBackupSetting6.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting6.TabIndex = 8
        Me.CommonBackupSetting6.Tag = "FIX"
        '
        'CommonBackupSetting5
        '
        Me.CommonBackupSetting5.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting5.Checked = False
        Me.CommonBackupSetting5.Deleted = False
        Me.CommonBackupSetting5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting5.Location = New System.Drawing.Point(30, 169)
        Me.CommonBackupSetting5.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting5.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting5.Name = "CommonBackupSetting5"
        Me.CommonBackupSetting5.SelectedIndex = 0
        Me.CommonBackupSetting5.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting5.TabIndex = 7
        Me.CommonBackupSetting5.Tag = "FIX"
        '
        'lblExplanation
        '
        Me.lblExplanation.AutoSize = True
        Me.lblExplanation.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblExplanation.Location = New System.Drawing.Point(7, 7)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.Size = New System.Drawing.Size(55, 15)
        Me.lblExplanation.TabIndex = 6
        Me.lblExplanation.Text = "******"
        '
        'lblVar
        '
        Me.lblVar.AutoSize = True
        Me.lblVar.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblVar.Location = New System.Drawing.Point(248, 30)
        Me.lblVar.Name = "lblVar"
        Me.lblVar.Size = New System.Drawing.Size(55, 15)
        Me.lblVar.TabIndex = 5
        Me.lblVar.Text = "******"
        '
        'lblFix
        '
        Me.lblFix.AutoSize = True
        Me.lblFix.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblFix.Location = New System.Drawing.Point(30, 30)
        Me.lblFix.Name = "lblFix"
        Me.lblFix.Size = New System.Drawing.Size(85, 15)
        Me.lblFix.TabIndex = 4
        Me.lblFix.Text = "バックアップ元"
        '
        'CommonBackupSetting4
        '
        Me.CommonBackupSetting4.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting4.Checked = False
        Me.CommonBackupSetting4.Deleted = False
        Me.CommonBackupSetting4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting4.Location = New System.Drawing.Point(30, 139)
        Me.CommonBackupSetting4.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting4.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting4.Name = "CommonBackupSetting4"
        Me.CommonBackupSetting4.SelectedIndex = 0
        Me.CommonBackupSetting4.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting4.TabIndex = 3
        Me.CommonBackupSetting4.Tag = "FIX"
        '
        'CommonBackupSetting3
        '
        Me.CommonBackupSetting3.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting3.Checked = False
        Me.CommonBackupSetting3.Deleted = False
        Me.CommonBackupSetting3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting3.Location = New System.Drawing.Point(30, 109)
        Me.CommonBackupSetting3.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting3.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting3.Name = "CommonBackupSetting3"
        Me.CommonBackupSetting3.SelectedIndex = 0
        Me.CommonBackupSetting3.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting3.TabIndex = 2
        Me.CommonBackupSetting3.Tag = "FIX"
        '
        'CommonBackupSetting2
        '
        Me.CommonBackupSetting2.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting2.Checked = False
        Me.CommonBackupSetting2.Deleted = False
        Me.CommonBackupSetting2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting2.Location = New System.Drawing.Point(30, 79)
        Me.CommonBackupSetting2.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting2.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting2.Name = "CommonBackupSetting2"
        Me.CommonBackupSetting2.SelectedIndex = 0
        Me.CommonBackupSetting2.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting2.TabIndex = 1
        Me.CommonBackupSetting2.Tag = "FIX"
        '
        'CommonBackupSetting1
        '
        Me.CommonBackupSetting1.BackColor = System.Drawing.Color.White
        Me.CommonBackupSetting1.Checked = False
        Me.CommonBackupSetting1.Deleted = False
        Me.CommonBackupSetting1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonBackupSetting1.Location = New System.Drawing.Point(30, 49)
        Me.CommonBackupSetting1.MaximumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting1.MinimumSize = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting1.Name = "CommonBackupSetting1"
        Me.CommonBackupSetting1.SelectedIndex = 0
        Me.CommonBackupSetting1.Size = New System.Drawing.Size(500, 28)
        Me.CommonBackupSetting1.TabIndex = 0
        Me.CommonBackupSetting1.Tag = "FIX"
        '
        'SetBackupFrom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.grpBoxMain)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "SetBackupFrom"
        Me.Size = New System.Drawing.Size(614, 438)
        Me.grpBoxMain.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.picCurrentIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents CommonBackupSetting4 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents CommonBackupSetting3 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents CommonBackupSetting2 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents CommonBackupSetting1 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents lblVar As System.Windows.Forms.Label
    Friend WithEvents lblFix As System.Windows.Forms.Label
    Friend WithEvents lblExplanation As System.Windows.Forms.Label
    Friend WithEvents CommonBackupSetting6 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents CommonBackupSetting5 As CommonBackupSetting.CommonBackupSetting
    Friend WithEvents picCurrentIcon As System.Windows.Forms.PictureBox

End Class
