<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgResult))
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblSumF = New System.Windows.Forms.Label
        Me.lblOkF = New System.Windows.Forms.Label
        Me.lblNgF = New System.Windows.Forms.Label
        Me.lblNgD = New System.Windows.Forms.Label
        Me.lblOkD = New System.Windows.Forms.Label
        Me.lblSumD = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(186, 103)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(109, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ファイル"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(189, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "フォルダ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "処理対象数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "成功数"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "失敗数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumF
        '
        Me.lblSumF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumF.Location = New System.Drawing.Point(90, 27)
        Me.lblSumF.Name = "lblSumF"
        Me.lblSumF.Size = New System.Drawing.Size(80, 22)
        Me.lblSumF.TabIndex = 6
        Me.lblSumF.Text = "***"
        Me.lblSumF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOkF
        '
        Me.lblOkF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOkF.Location = New System.Drawing.Point(90, 50)
        Me.lblOkF.Name = "lblOkF"
        Me.lblOkF.Size = New System.Drawing.Size(80, 22)
        Me.lblOkF.TabIndex = 7
        Me.lblOkF.Text = "***"
        Me.lblOkF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNgF
        '
        Me.lblNgF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNgF.Location = New System.Drawing.Point(90, 73)
        Me.lblNgF.Name = "lblNgF"
        Me.lblNgF.Size = New System.Drawing.Size(80, 22)
        Me.lblNgF.TabIndex = 8
        Me.lblNgF.Text = "***"
        Me.lblNgF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNgD
        '
        Me.lblNgD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNgD.Location = New System.Drawing.Point(171, 73)
        Me.lblNgD.Name = "lblNgD"
        Me.lblNgD.Size = New System.Drawing.Size(80, 22)
        Me.lblNgD.TabIndex = 11
        Me.lblNgD.Text = "***"
        Me.lblNgD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOkD
        '
        Me.lblOkD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOkD.Location = New System.Drawing.Point(171, 50)
        Me.lblOkD.Name = "lblOkD"
        Me.lblOkD.Size = New System.Drawing.Size(80, 22)
        Me.lblOkD.TabIndex = 10
        Me.lblOkD.Text = "***"
        Me.lblOkD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumD
        '
        Me.lblSumD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumD.Location = New System.Drawing.Point(171, 27)
        Me.lblSumD.Name = "lblSumD"
        Me.lblSumD.Size = New System.Drawing.Size(80, 22)
        Me.lblSumD.TabIndex = 9
        Me.lblSumD.Text = "***"
        Me.lblSumD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dlgResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(262, 134)
        Me.Controls.Add(Me.lblNgD)
        Me.Controls.Add(Me.lblOkD)
        Me.Controls.Add(Me.lblSumD)
        Me.Controls.Add(Me.lblNgF)
        Me.Controls.Add(Me.lblOkF)
        Me.Controls.Add(Me.lblSumF)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSumF As System.Windows.Forms.Label
    Friend WithEvents lblOkF As System.Windows.Forms.Label
    Friend WithEvents lblNgF As System.Windows.Forms.Label
    Friend WithEvents lblNgD As System.Windows.Forms.Label
    Friend WithEvents lblOkD As System.Windows.Forms.Label
    Friend WithEvents lblSumD As System.Windows.Forms.Label
End Class
