<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMediaExe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgMediaExe))
        Me.rdbSelect3 = New System.Windows.Forms.RadioButton
        Me.rdbSelect2 = New System.Windows.Forms.RadioButton
        Me.rdbSelect1 = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdbSelect3
        '
        Me.rdbSelect3.AutoSize = True
        Me.rdbSelect3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbSelect3.Location = New System.Drawing.Point(22, 84)
        Me.rdbSelect3.Name = "rdbSelect3"
        Me.rdbSelect3.Size = New System.Drawing.Size(14, 13)
        Me.rdbSelect3.TabIndex = 6
        Me.rdbSelect3.UseVisualStyleBackColor = True
        '
        'rdbSelect2
        '
        Me.rdbSelect2.AutoSize = True
        Me.rdbSelect2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbSelect2.Location = New System.Drawing.Point(22, 54)
        Me.rdbSelect2.Name = "rdbSelect2"
        Me.rdbSelect2.Size = New System.Drawing.Size(14, 13)
        Me.rdbSelect2.TabIndex = 5
        Me.rdbSelect2.UseVisualStyleBackColor = True
        '
        'rdbSelect1
        '
        Me.rdbSelect1.AutoSize = True
        Me.rdbSelect1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbSelect1.Location = New System.Drawing.Point(22, 24)
        Me.rdbSelect1.Name = "rdbSelect1"
        Me.rdbSelect1.Size = New System.Drawing.Size(14, 13)
        Me.rdbSelect1.TabIndex = 4
        Me.rdbSelect1.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(123, 117)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(205, 117)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmMediaExe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 149)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdbSelect3)
        Me.Controls.Add(Me.rdbSelect2)
        Me.Controls.Add(Me.rdbSelect1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMediaExe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "挿入されたメディアに対しての動作選択"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbSelect3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelect2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelect1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
