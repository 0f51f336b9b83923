<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayInfomation
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisplayInfomation))
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnDw = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.webBrowser = New System.Windows.Forms.WebBrowser
        Me.grpBoxInfo = New System.Windows.Forms.GroupBox
        Me.lblVar1 = New System.Windows.Forms.Label
        Me.lblVar2 = New System.Windows.Forms.Label
        Me.lblVar3 = New System.Windows.Forms.Label
        Me.lblFix3 = New System.Windows.Forms.Label
        Me.lblFix2 = New System.Windows.Forms.Label
        Me.lblFix1 = New System.Windows.Forms.Label
        Me.tmrReturn = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.grpBoxInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRefresh
        '
        Me.btnRefresh.Enabled = False
        Me.btnRefresh.Location = New System.Drawing.Point(12, 272)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(81, 28)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "更新"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnDw
        '
        Me.btnDw.BackgroundImage = CType(resources.GetObject("btnDw.BackgroundImage"), System.Drawing.Image)
        Me.btnDw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDw.Enabled = False
        Me.btnDw.Location = New System.Drawing.Point(439, 179)
        Me.btnDw.Name = "btnDw"
        Me.btnDw.Size = New System.Drawing.Size(31, 23)
        Me.btnDw.TabIndex = 3
        Me.btnDw.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Enabled = False
        Me.btnDel.Location = New System.Drawing.Point(166, 272)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(107, 28)
        Me.btnDel.TabIndex = 5
        Me.btnDel.Text = "履歴から削除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(350, 272)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(81, 28)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.Enabled = False
        Me.btnUp.Location = New System.Drawing.Point(439, 149)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(31, 23)
        Me.btnUp.TabIndex = 2
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMain.Controls.Add(Me.webBrowser)
        Me.pnlMain.Location = New System.Drawing.Point(12, 90)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(419, 172)
        Me.pnlMain.TabIndex = 22
        '
        'webBrowser
        '
        Me.webBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBrowser.Location = New System.Drawing.Point(0, 0)
        Me.webBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser.Name = "webBrowser"
        Me.webBrowser.Size = New System.Drawing.Size(415, 168)
        Me.webBrowser.TabIndex = 1
        Me.webBrowser.TabStop = False
        '
        'grpBoxInfo
        '
        Me.grpBoxInfo.Controls.Add(Me.lblVar1)
        Me.grpBoxInfo.Controls.Add(Me.lblVar2)
        Me.grpBoxInfo.Controls.Add(Me.lblVar3)
        Me.grpBoxInfo.Controls.Add(Me.lblFix3)
        Me.grpBoxInfo.Controls.Add(Me.lblFix2)
        Me.grpBoxInfo.Controls.Add(Me.lblFix1)
        Me.grpBoxInfo.Location = New System.Drawing.Point(6, 2)
        Me.grpBoxInfo.Name = "grpBoxInfo"
        Me.grpBoxInfo.Size = New System.Drawing.Size(467, 76)
        Me.grpBoxInfo.TabIndex = 0
        Me.grpBoxInfo.TabStop = False
        '
        'lblVar1
        '
        Me.lblVar1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVar1.Location = New System.Drawing.Point(117, 16)
        Me.lblVar1.Name = "lblVar1"
        Me.lblVar1.Size = New System.Drawing.Size(340, 13)
        Me.lblVar1.TabIndex = 25
        Me.lblVar1.Text = "*****"
        '
        'lblVar2
        '
        Me.lblVar2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVar2.Location = New System.Drawing.Point(117, 35)
        Me.lblVar2.Name = "lblVar2"
        Me.lblVar2.Size = New System.Drawing.Size(340, 13)
        Me.lblVar2.TabIndex = 26
        Me.lblVar2.Text = "*****"
        '
        'lblVar3
        '
        Me.lblVar3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVar3.Location = New System.Drawing.Point(117, 54)
        Me.lblVar3.Name = "lblVar3"
        Me.lblVar3.Size = New System.Drawing.Size(340, 13)
        Me.lblVar3.TabIndex = 27
        Me.lblVar3.Text = "*****"
        '
        'lblFix3
        '
        Me.lblFix3.AutoSize = True
        Me.lblFix3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix3.Location = New System.Drawing.Point(10, 54)
        Me.lblFix3.Name = "lblFix3"
        Me.lblFix3.Size = New System.Drawing.Size(105, 13)
        Me.lblFix3.TabIndex = 24
        Me.lblFix3.Text = "配信タイトル："
        '
        'lblFix2
        '
        Me.lblFix2.AutoSize = True
        Me.lblFix2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix2.Location = New System.Drawing.Point(10, 35)
        Me.lblFix2.Name = "lblFix2"
        Me.lblFix2.Size = New System.Drawing.Size(105, 13)
        Me.lblFix2.TabIndex = 23
        Me.lblFix2.Text = "配信者　　　："
        '
        'lblFix1
        '
        Me.lblFix1.AutoSize = True
        Me.lblFix1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFix1.Location = New System.Drawing.Point(10, 16)
        Me.lblFix1.Name = "lblFix1"
        Me.lblFix1.Size = New System.Drawing.Size(105, 13)
        Me.lblFix1.TabIndex = 22
        Me.lblFix1.Text = "配信日時　　："
        '
        'tmrReturn
        '
        Me.tmrReturn.Interval = 500
        '
        'frmDisplayInfomation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 315)
        Me.Controls.Add(Me.grpBoxInfo)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnDw)
        Me.Controls.Add(Me.btnRefresh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDisplayInfomation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contosoからのお知らせ"
        Me.TopMost = True
        Me.pnlMain.ResumeLayout(False)
        Me.grpBoxInfo.ResumeLayout(False)
        Me.grpBoxInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDw As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents webBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents grpBoxInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblVar1 As System.Windows.Forms.Label
    Friend WithEvents lblVar2 As System.Windows.Forms.Label
    Friend WithEvents lblVar3 As System.Windows.Forms.Label
    Friend WithEvents lblFix3 As System.Windows.Forms.Label
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents tmrReturn As System.Windows.Forms.Timer
End Class
