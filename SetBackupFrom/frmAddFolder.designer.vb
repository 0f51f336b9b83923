<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddFolder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddFolder))
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCansel = New System.Windows.Forms.Button
        Me.txtAddFolder = New System.Windows.Forms.TextBox
        Me.btnOpenFolderDialog = New System.Windows.Forms.Button
        Me.lblAddFolder = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(294, 81)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 23)
        Me.btnAdd.TabIndex = 78
        Me.btnAdd.Text = "追加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnCansel
        '
        Me.btnCansel.Location = New System.Drawing.Point(390, 81)
        Me.btnCansel.Name = "btnCansel"
        Me.btnCansel.Size = New System.Drawing.Size(90, 23)
        Me.btnCansel.TabIndex = 77
        Me.btnCansel.Text = "キャンセル"
        Me.btnCansel.UseVisualStyleBackColor = True
        '
        'txtAddFolder
        '
        Me.txtAddFolder.BackColor = System.Drawing.Color.White
        Me.txtAddFolder.Location = New System.Drawing.Point(12, 41)
        Me.txtAddFolder.Name = "txtAddFolder"
        Me.txtAddFolder.ReadOnly = True
        Me.txtAddFolder.Size = New System.Drawing.Size(387, 22)
        Me.txtAddFolder.TabIndex = 79
        '
        'btnOpenFolderDialog
        '
        Me.btnOpenFolderDialog.Location = New System.Drawing.Point(405, 40)
        Me.btnOpenFolderDialog.Name = "btnOpenFolderDialog"
        Me.btnOpenFolderDialog.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenFolderDialog.TabIndex = 80
        Me.btnOpenFolderDialog.Text = "参照"
        Me.btnOpenFolderDialog.UseVisualStyleBackColor = True
        '
        'lblAddFolder
        '
        Me.lblAddFolder.AutoSize = True
        Me.lblAddFolder.Location = New System.Drawing.Point(12, 9)
        Me.lblAddFolder.Name = "lblAddFolder"
        Me.lblAddFolder.Size = New System.Drawing.Size(403, 15)
        Me.lblAddFolder.TabIndex = 81
        Me.lblAddFolder.Text = "参照ボタンよりバックアップ元に追加するフォルダを選択して下さい。"
        '
        'frmAddFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 116)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblAddFolder)
        Me.Controls.Add(Me.btnOpenFolderDialog)
        Me.Controls.Add(Me.txtAddFolder)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCansel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmAddFolder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "任意のフォルダを追加"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCansel As System.Windows.Forms.Button
    Friend WithEvents txtAddFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenFolderDialog As System.Windows.Forms.Button
    Friend WithEvents lblAddFolder As System.Windows.Forms.Label
End Class
