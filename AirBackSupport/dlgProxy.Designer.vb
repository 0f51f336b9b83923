<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgProxy
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgProxy))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblPass = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.txtPass = New System.Windows.Forms.TextBox
        Me.rdbProxy2 = New System.Windows.Forms.RadioButton
        Me.rdbProxy3 = New System.Windows.Forms.RadioButton
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.txtIP1 = New System.Windows.Forms.TextBox
        Me.lblProxyPort = New System.Windows.Forms.Label
        Me.lblProxyIP = New System.Windows.Forms.Label
        Me.txtIP2 = New System.Windows.Forms.TextBox
        Me.txtIP3 = New System.Windows.Forms.TextBox
        Me.txtIP4 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblFix1 = New System.Windows.Forms.Label
        Me.lblFix2 = New System.Windows.Forms.Label
        Me.rdbProxy1 = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(230, 233)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Location = New System.Drawing.Point(12, 13)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(287, 26)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "経由するプロキシサーバのIPアドレス、ポート、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "必要な場合はユーザ名とパスワードを入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(52, 180)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(68, 13)
        Me.lblUser.TabIndex = 2
        Me.lblUser.Text = "ユーザ名  ："
        '
        'lblPass
        '
        Me.lblPass.AutoSize = True
        Me.lblPass.Location = New System.Drawing.Point(52, 203)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.Size = New System.Drawing.Size(69, 13)
        Me.lblPass.TabIndex = 3
        Me.lblPass.Text = "パスワード ："
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(165, 176)
        Me.txtUser.MaxLength = 256
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(134, 20)
        Me.txtUser.TabIndex = 8
        '
        'txtPass
        '
        Me.txtPass.Location = New System.Drawing.Point(165, 200)
        Me.txtPass.MaxLength = 256
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(134, 20)
        Me.txtPass.TabIndex = 9
        '
        'rdbProxy2
        '
        Me.rdbProxy2.AutoSize = True
        Me.rdbProxy2.Location = New System.Drawing.Point(36, 75)
        Me.rdbProxy2.Name = "rdbProxy2"
        Me.rdbProxy2.Size = New System.Drawing.Size(224, 17)
        Me.rdbProxy2.TabIndex = 1
        Me.rdbProxy2.Text = "Internet Explorerの設定を使用します"
        Me.rdbProxy2.UseVisualStyleBackColor = True
        '
        'rdbProxy3
        '
        Me.rdbProxy3.AutoSize = True
        Me.rdbProxy3.Location = New System.Drawing.Point(36, 99)
        Me.rdbProxy3.Name = "rdbProxy3"
        Me.rdbProxy3.Size = New System.Drawing.Size(118, 17)
        Me.rdbProxy3.TabIndex = 2
        Me.rdbProxy3.Text = "手動で設定します"
        Me.rdbProxy3.UseVisualStyleBackColor = True
        '
        'txtPort
        '
        Me.txtPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPort.Location = New System.Drawing.Point(166, 149)
        Me.txtPort.MaxLength = 5
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(83, 20)
        Me.txtPort.TabIndex = 7
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIP1
        '
        Me.txtIP1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIP1.Location = New System.Drawing.Point(166, 125)
        Me.txtIP1.MaxLength = 3
        Me.txtIP1.Name = "txtIP1"
        Me.txtIP1.Size = New System.Drawing.Size(34, 20)
        Me.txtIP1.TabIndex = 3
        Me.txtIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblProxyPort
        '
        Me.lblProxyPort.AutoSize = True
        Me.lblProxyPort.Location = New System.Drawing.Point(53, 152)
        Me.lblProxyPort.Name = "lblProxyPort"
        Me.lblProxyPort.Size = New System.Drawing.Size(71, 13)
        Me.lblProxyPort.TabIndex = 9
        Me.lblProxyPort.Text = "ポート番号："
        '
        'lblProxyIP
        '
        Me.lblProxyIP.AutoSize = True
        Me.lblProxyIP.Location = New System.Drawing.Point(53, 129)
        Me.lblProxyIP.Name = "lblProxyIP"
        Me.lblProxyIP.Size = New System.Drawing.Size(107, 13)
        Me.lblProxyIP.TabIndex = 8
        Me.lblProxyIP.Text = "プロキシサーバ IP ："
        '
        'txtIP2
        '
        Me.txtIP2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIP2.Location = New System.Drawing.Point(215, 125)
        Me.txtIP2.MaxLength = 3
        Me.txtIP2.Name = "txtIP2"
        Me.txtIP2.Size = New System.Drawing.Size(34, 20)
        Me.txtIP2.TabIndex = 4
        Me.txtIP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIP3
        '
        Me.txtIP3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIP3.Location = New System.Drawing.Point(265, 125)
        Me.txtIP3.MaxLength = 3
        Me.txtIP3.Name = "txtIP3"
        Me.txtIP3.Size = New System.Drawing.Size(34, 20)
        Me.txtIP3.TabIndex = 5
        Me.txtIP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIP4
        '
        Me.txtIP4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIP4.Location = New System.Drawing.Point(316, 125)
        Me.txtIP4.MaxLength = 3
        Me.txtIP4.Name = "txtIP4"
        Me.txtIP4.Size = New System.Drawing.Size(34, 20)
        Me.txtIP4.TabIndex = 6
        Me.txtIP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(203, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(253, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(304, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "."
        '
        'lblFix1
        '
        Me.lblFix1.AutoSize = True
        Me.lblFix1.Location = New System.Drawing.Point(305, 180)
        Me.lblFix1.Name = "lblFix1"
        Me.lblFix1.Size = New System.Drawing.Size(101, 13)
        Me.lblFix1.TabIndex = 18
        Me.lblFix1.Text = "(必要な場合のみ)"
        '
        'lblFix2
        '
        Me.lblFix2.AutoSize = True
        Me.lblFix2.Location = New System.Drawing.Point(304, 203)
        Me.lblFix2.Name = "lblFix2"
        Me.lblFix2.Size = New System.Drawing.Size(101, 13)
        Me.lblFix2.TabIndex = 19
        Me.lblFix2.Text = "(必要な場合のみ)"
        '
        'rdbProxy1
        '
        Me.rdbProxy1.AutoSize = True
        Me.rdbProxy1.Location = New System.Drawing.Point(36, 50)
        Me.rdbProxy1.Name = "rdbProxy1"
        Me.rdbProxy1.Size = New System.Drawing.Size(143, 17)
        Me.rdbProxy1.TabIndex = 0
        Me.rdbProxy1.Text = "プロキシを使用しません"
        Me.rdbProxy1.UseVisualStyleBackColor = True
        '
        'dlgProxy
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(414, 274)
        Me.Controls.Add(Me.rdbProxy1)
        Me.Controls.Add(Me.lblFix2)
        Me.Controls.Add(Me.lblFix1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtIP4)
        Me.Controls.Add(Me.txtIP3)
        Me.Controls.Add(Me.txtIP2)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtIP1)
        Me.Controls.Add(Me.lblProxyPort)
        Me.Controls.Add(Me.lblProxyIP)
        Me.Controls.Add(Me.rdbProxy3)
        Me.Controls.Add(Me.rdbProxy2)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblPass)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgProxy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Air Back プロキシの設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPass As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPass As System.Windows.Forms.TextBox
    Friend WithEvents rdbProxy2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbProxy3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents lblProxyPort As System.Windows.Forms.Label
    Friend WithEvents lblProxyIP As System.Windows.Forms.Label
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP4 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblFix1 As System.Windows.Forms.Label
    Friend WithEvents lblFix2 As System.Windows.Forms.Label
    Friend WithEvents rdbProxy1 As System.Windows.Forms.RadioButton
End Class
