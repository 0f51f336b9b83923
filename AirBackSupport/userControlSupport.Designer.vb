<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class userControlSupport
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpLicence = New System.Windows.Forms.GroupBox()
        Me.lblLicenceKey = New System.Windows.Forms.Label()
        Me.txtLKey1 = New System.Windows.Forms.TextBox()
        Me.txtLKey2 = New System.Windows.Forms.TextBox()
        Me.txtLKey3 = New System.Windows.Forms.TextBox()
        Me.txtLKey4 = New System.Windows.Forms.TextBox()
        Me.lblLicenceState = New System.Windows.Forms.Label()
        Me.btnEntry = New System.Windows.Forms.Button()
        Me.grpSupport = New System.Windows.Forms.GroupBox()
        Me.btnSendSupport = New System.Windows.Forms.Button()
        Me.btnProxy = New System.Windows.Forms.Button()
        Me.btnInformation = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnManual = New System.Windows.Forms.Button()
        Me.btnKickAgent = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnReturnMenu = New System.Windows.Forms.Button()
        Me.grpLicence.SuspendLayout()
        Me.grpSupport.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLicence
        '
        Me.grpLicence.Controls.Add(Me.lblLicenceKey)
        Me.grpLicence.Controls.Add(Me.txtLKey1)
        Me.grpLicence.Controls.Add(Me.txtLKey2)
        Me.grpLicence.Controls.Add(Me.txtLKey3)
        Me.grpLicence.Controls.Add(Me.txtLKey4)
        Me.grpLicence.Controls.Add(Me.lblLicenceState)
        Me.grpLicence.Controls.Add(Me.btnEntry)
        Me.grpLicence.Location = New System.Drawing.Point(8, 4)
        Me.grpLicence.Name = "grpLicence"
        Me.grpLicence.Size = New System.Drawing.Size(416, 100)
        Me.grpLicence.TabIndex = 0
        Me.grpLicence.TabStop = False
        Me.grpLicence.Text = "ライセンス登録"
        '
        'lblLicenceKey
        '
        Me.lblLicenceKey.AutoSize = True
        Me.lblLicenceKey.Location = New System.Drawing.Point(10, 25)
        Me.lblLicenceKey.Name = "lblLicenceKey"
        Me.lblLicenceKey.TabIndex = 0
        Me.lblLicenceKey.Text = "ライセンスキー："
        '
        'txtLKey1
        '
        Me.txtLKey1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLKey1.Location = New System.Drawing.Point(115, 22)
        Me.txtLKey1.Name = "txtLKey1"
        Me.txtLKey1.Size = New System.Drawing.Size(64, 20)
        Me.txtLKey1.TabIndex = 1
        '
        'txtLKey2
        '
        Me.txtLKey2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLKey2.Location = New System.Drawing.Point(189, 22)
        Me.txtLKey2.Name = "txtLKey2"
        Me.txtLKey2.Size = New System.Drawing.Size(64, 20)
        Me.txtLKey2.TabIndex = 2
        '
        'txtLKey3
        '
        Me.txtLKey3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLKey3.Location = New System.Drawing.Point(263, 22)
        Me.txtLKey3.Name = "txtLKey3"
        Me.txtLKey3.Size = New System.Drawing.Size(64, 20)
        Me.txtLKey3.TabIndex = 3
        '
        'txtLKey4
        '
        Me.txtLKey4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLKey4.Location = New System.Drawing.Point(337, 22)
        Me.txtLKey4.Name = "txtLKey4"
        Me.txtLKey4.Size = New System.Drawing.Size(64, 20)
        Me.txtLKey4.TabIndex = 4
        '
        'lblLicenceState
        '
        Me.lblLicenceState.AutoSize = True
        Me.lblLicenceState.Location = New System.Drawing.Point(10, 64)
        Me.lblLicenceState.Name = "lblLicenceState"
        Me.lblLicenceState.TabIndex = 5
        Me.lblLicenceState.Text = "未登録です。"
        '
        'btnEntry
        '
        Me.btnEntry.Location = New System.Drawing.Point(304, 58)
        Me.btnEntry.Name = "btnEntry"
        Me.btnEntry.Size = New System.Drawing.Size(100, 28)
        Me.btnEntry.TabIndex = 6
        Me.btnEntry.Text = "登録"
        Me.btnEntry.UseVisualStyleBackColor = True
        '
        'grpSupport
        '
        Me.grpSupport.Controls.Add(Me.btnSendSupport)
        Me.grpSupport.Controls.Add(Me.btnProxy)
        Me.grpSupport.Controls.Add(Me.btnInformation)
        Me.grpSupport.Controls.Add(Me.btnUpdate)
        Me.grpSupport.Controls.Add(Me.btnManual)
        Me.grpSupport.Controls.Add(Me.btnKickAgent)
        Me.grpSupport.Location = New System.Drawing.Point(8, 112)
        Me.grpSupport.Name = "grpSupport"
        Me.grpSupport.Size = New System.Drawing.Size(416, 140)
        Me.grpSupport.TabIndex = 1
        Me.grpSupport.TabStop = False
        Me.grpSupport.Text = "サポート"
        '
        'btnSendSupport
        '
        Me.btnSendSupport.Location = New System.Drawing.Point(12, 22)
        Me.btnSendSupport.Name = "btnSendSupport"
        Me.btnSendSupport.Size = New System.Drawing.Size(190, 30)
        Me.btnSendSupport.TabIndex = 0
        Me.btnSendSupport.Text = "サポート情報の送信"
        Me.btnSendSupport.UseVisualStyleBackColor = True
        '
        'btnProxy
        '
        Me.btnProxy.Location = New System.Drawing.Point(214, 22)
        Me.btnProxy.Name = "btnProxy"
        Me.btnProxy.Size = New System.Drawing.Size(190, 30)
        Me.btnProxy.TabIndex = 1
        Me.btnProxy.Text = "プロキシの設定"
        Me.btnProxy.UseVisualStyleBackColor = True
        '
        'btnInformation
        '
        Me.btnInformation.Location = New System.Drawing.Point(12, 60)
        Me.btnInformation.Name = "btnInformation"
        Me.btnInformation.Size = New System.Drawing.Size(190, 30)
        Me.btnInformation.TabIndex = 2
        Me.btnInformation.Text = "お知らせ"
        Me.btnInformation.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(214, 60)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(190, 30)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "アップデートの確認"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnManual
        '
        Me.btnManual.Location = New System.Drawing.Point(12, 98)
        Me.btnManual.Name = "btnManual"
        Me.btnManual.Size = New System.Drawing.Size(190, 30)
        Me.btnManual.TabIndex = 4
        Me.btnManual.Text = "オンラインマニュアル"
        Me.btnManual.UseVisualStyleBackColor = True
        '
        'btnKickAgent
        '
        Me.btnKickAgent.Location = New System.Drawing.Point(214, 98)
        Me.btnKickAgent.Name = "btnKickAgent"
        Me.btnKickAgent.Size = New System.Drawing.Size(190, 30)
        Me.btnKickAgent.TabIndex = 5
        Me.btnKickAgent.Text = "エージェントの再起動"
        Me.btnKickAgent.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(10, 266)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "バージョン："
        '
        'btnReturnMenu
        '
        Me.btnReturnMenu.Location = New System.Drawing.Point(304, 260)
        Me.btnReturnMenu.Name = "btnReturnMenu"
        Me.btnReturnMenu.Size = New System.Drawing.Size(120, 28)
        Me.btnReturnMenu.TabIndex = 3
        Me.btnReturnMenu.Text = "メニューに戻る"
        Me.btnReturnMenu.UseVisualStyleBackColor = True
        Me.btnReturnMenu.Visible = False
        '
        'userControlSupport
        '
        ' Not scaled: the hosts give the panel at most 432 pixels across.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.grpLicence)
        Me.Controls.Add(Me.grpSupport)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnReturnMenu)
        Me.Name = "userControlSupport"
        Me.Size = New System.Drawing.Size(432, 300)
        Me.grpLicence.ResumeLayout(False)
        Me.grpLicence.PerformLayout()
        Me.grpSupport.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpLicence As System.Windows.Forms.GroupBox
    Friend WithEvents lblLicenceKey As System.Windows.Forms.Label
    Friend WithEvents txtLKey1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLKey2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLKey3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLKey4 As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenceState As System.Windows.Forms.Label
    Friend WithEvents btnEntry As System.Windows.Forms.Button
    Friend WithEvents grpSupport As System.Windows.Forms.GroupBox
    Friend WithEvents btnSendSupport As System.Windows.Forms.Button
    Friend WithEvents btnProxy As System.Windows.Forms.Button
    Friend WithEvents btnInformation As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnManual As System.Windows.Forms.Button
    Friend WithEvents btnKickAgent As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnReturnMenu As System.Windows.Forms.Button
End Class
