<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedule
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
        Me.grpWeek = New System.Windows.Forms.GroupBox()
        Me.chkEveryWeek = New System.Windows.Forms.CheckBox()
        Me.chkWeek1 = New System.Windows.Forms.CheckBox()
        Me.chkWeek2 = New System.Windows.Forms.CheckBox()
        Me.chkWeek3 = New System.Windows.Forms.CheckBox()
        Me.chkWeek4 = New System.Windows.Forms.CheckBox()
        Me.chkWeek5 = New System.Windows.Forms.CheckBox()
        Me.lblDay = New System.Windows.Forms.Label()
        Me.dgvDay = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpWeek.SuspendLayout()
        CType(Me.dgvDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpWeek
        '
        Me.grpWeek.Controls.Add(Me.chkEveryWeek)
        Me.grpWeek.Controls.Add(Me.chkWeek1)
        Me.grpWeek.Controls.Add(Me.chkWeek2)
        Me.grpWeek.Controls.Add(Me.chkWeek3)
        Me.grpWeek.Controls.Add(Me.chkWeek4)
        Me.grpWeek.Controls.Add(Me.chkWeek5)
        Me.grpWeek.Location = New System.Drawing.Point(12, 8)
        Me.grpWeek.Name = "grpWeek"
        Me.grpWeek.Size = New System.Drawing.Size(560, 50)
        Me.grpWeek.TabIndex = 0
        Me.grpWeek.TabStop = False
        Me.grpWeek.Text = "実行する週"
        '
        'chkEveryWeek
        '
        Me.chkEveryWeek.AutoSize = True
        Me.chkEveryWeek.Location = New System.Drawing.Point(12, 20)
        Me.chkEveryWeek.Name = "chkEveryWeek"
        Me.chkEveryWeek.TabIndex = 0
        Me.chkEveryWeek.Text = "毎週"
        Me.chkEveryWeek.UseVisualStyleBackColor = True
        '
        'chkWeek1
        '
        Me.chkWeek1.AutoSize = True
        Me.chkWeek1.Location = New System.Drawing.Point(100, 20)
        Me.chkWeek1.Name = "chkWeek1"
        Me.chkWeek1.TabIndex = 1
        Me.chkWeek1.Text = "第1週"
        Me.chkWeek1.UseVisualStyleBackColor = True
        '
        'chkWeek2
        '
        Me.chkWeek2.AutoSize = True
        Me.chkWeek2.Location = New System.Drawing.Point(190, 20)
        Me.chkWeek2.Name = "chkWeek2"
        Me.chkWeek2.TabIndex = 2
        Me.chkWeek2.Text = "第2週"
        Me.chkWeek2.UseVisualStyleBackColor = True
        '
        'chkWeek3
        '
        Me.chkWeek3.AutoSize = True
        Me.chkWeek3.Location = New System.Drawing.Point(280, 20)
        Me.chkWeek3.Name = "chkWeek3"
        Me.chkWeek3.TabIndex = 3
        Me.chkWeek3.Text = "第3週"
        Me.chkWeek3.UseVisualStyleBackColor = True
        '
        'chkWeek4
        '
        Me.chkWeek4.AutoSize = True
        Me.chkWeek4.Location = New System.Drawing.Point(370, 20)
        Me.chkWeek4.Name = "chkWeek4"
        Me.chkWeek4.TabIndex = 4
        Me.chkWeek4.Text = "第4週"
        Me.chkWeek4.UseVisualStyleBackColor = True
        '
        'chkWeek5
        '
        Me.chkWeek5.AutoSize = True
        Me.chkWeek5.Location = New System.Drawing.Point(460, 20)
        Me.chkWeek5.Name = "chkWeek5"
        Me.chkWeek5.TabIndex = 5
        Me.chkWeek5.Text = "第5週"
        Me.chkWeek5.UseVisualStyleBackColor = True
        '
        'lblDay
        '
        Me.lblDay.AutoSize = True
        Me.lblDay.Location = New System.Drawing.Point(12, 68)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.TabIndex = 1
        Me.lblDay.Text = "曜日と時（列）ごとに、実行する分（0～59）を入力してください。空欄の時刻には実行しません。"
        '
        'dgvDay
        '
        Me.dgvDay.AllowUserToAddRows = False
        Me.dgvDay.AllowUserToDeleteRows = False
        Me.dgvDay.AllowUserToResizeColumns = False
        Me.dgvDay.AllowUserToResizeRows = False
        Me.dgvDay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDay.Location = New System.Drawing.Point(12, 90)
        Me.dgvDay.MultiSelect = False
        Me.dgvDay.Name = "dgvDay"
        Me.dgvDay.RowHeadersWidth = 44
        Me.dgvDay.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDay.Size = New System.Drawing.Size(720, 200)
        Me.dgvDay.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(546, 302)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 26)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(642, 302)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSchedule
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(744, 340)
        Me.Controls.Add(Me.grpWeek)
        Me.Controls.Add(Me.lblDay)
        Me.Controls.Add(Me.dgvDay)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSchedule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "予定表"
        Me.grpWeek.ResumeLayout(False)
        Me.grpWeek.PerformLayout()
        CType(Me.dgvDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpWeek As System.Windows.Forms.GroupBox
    Friend WithEvents chkEveryWeek As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeek1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeek2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeek3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeek4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeek5 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents dgvDay As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
