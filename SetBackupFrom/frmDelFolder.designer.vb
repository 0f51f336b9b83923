<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDelFolder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDelFolder))
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnCansel = New System.Windows.Forms.Button
        Me.lblAddFolder = New System.Windows.Forms.Label
        Me.cmbSelectPath = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(165, 74)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(90, 23)
        Me.btnDel.TabIndex = 78
        Me.btnDel.Text = "削除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnCansel
        '
        Me.btnCansel.Location = New System.Drawing.Point(261, 74)
        Me.btnCansel.Name = "btnCansel"
        Me.btnCansel.Size = New System.Drawing.Size(90, 23)
        Me.btnCansel.TabIndex = 77
        Me.btnCansel.Text = "キャンセル"
        Me.btnCansel.UseVisualStyleBackColor = True
        '
        'lblAddFolder
        '
        Me.lblAddFolder.AutoSize = True
        Me.lblAddFolder.Location = New System.Drawing.Point(12, 9)
        Me.lblAddFolder.Name = "lblAddFolder"
        Me.lblAddFolder.Size = New System.Drawing.Size(330, 15)
        Me.lblAddFolder.TabIndex = 81
        Me.lblAddFolder.Text = "バックアップ元から削除するフォルダを選択して下さい。"
        '
        'cmbSelectPath
        '
        Me.cmbSelectPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectPath.FormattingEnabled = True
        Me.cmbSelectPath.Location = New System.Drawing.Point(43, 35)
        Me.cmbSelectPath.Name = "cmbSelectPath"
        Me.cmbSelectPath.Size = New System.Drawing.Size(308, 23)
        Me.cmbSelectPath.TabIndex = 82
        '
        'frmDelFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 108)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbSelectPath)
        Me.Controls.Add(Me.lblAddFolder)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnCansel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDelFolder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "任意のフォルダを削除"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnCansel As System.Windows.Forms.Button
    Friend WithEvents lblAddFolder As System.Windows.Forms.Label
    Friend WithEvents cmbSelectPath As System.Windows.Forms.ComboBox
End Class
