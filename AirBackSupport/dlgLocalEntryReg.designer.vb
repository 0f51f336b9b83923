<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLocalEntryReg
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLocalEntryReg))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.grpBoxMain = New System.Windows.Forms.GroupBox()
        Me.txtAKey = New System.Windows.Forms.TextBox()
        Me.lblMsg11 = New System.Windows.Forms.Label()
        Me.lblMsg10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpBoxMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(167, 162)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'grpBoxMain
        '
        Me.grpBoxMain.Controls.Add(Me.txtAKey)
        Me.grpBoxMain.Controls.Add(Me.lblMsg11)
        Me.grpBoxMain.Controls.Add(Me.lblMsg10)
        Me.grpBoxMain.Location = New System.Drawing.Point(14, 13)
        Me.grpBoxMain.Name = "grpBoxMain"
        Me.grpBoxMain.Size = New System.Drawing.Size(321, 142)
        Me.grpBoxMain.TabIndex = 1
        Me.grpBoxMain.TabStop = False
        '
        'txtAKey
        '
        Me.txtAKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAKey.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAKey.Location = New System.Drawing.Point(126, 112)
        Me.txtAKey.MaxLength = 12
        Me.txtAKey.Name = "txtAKey"
        Me.txtAKey.Size = New System.Drawing.Size(170, 20)
        Me.txtAKey.TabIndex = 3
        '
        'lblMsg11
        '
        Me.lblMsg11.AutoSize = True
        Me.lblMsg11.Location = New System.Drawing.Point(13, 115)
        Me.lblMsg11.Name = "lblMsg11"
        Me.lblMsg11.Size = New System.Drawing.Size(111, 13)
        Me.lblMsg11.TabIndex = 1
        Me.lblMsg11.Text = "ライセンス認証キー："
        '
        'lblMsg10
        '
        Me.lblMsg10.AutoSize = True
        Me.lblMsg10.Location = New System.Drawing.Point(13, 18)
        Me.lblMsg10.Name = "lblMsg10"
        Me.lblMsg10.Size = New System.Drawing.Size(296, 78)
        Me.lblMsg10.TabIndex = 0
        Me.lblMsg10.Text = "インターネットに接続ができませんでした。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "電話によるライセンス認証を行う場合は、ライセンスキーを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ご用意頂き下記までご連絡をお願い致します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0120" & _
            "-000-000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "受付時間　平日 9:00 ～ 18:00"
        '
        'dlgLocalEntryReg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(351, 198)
        Me.Controls.Add(Me.grpBoxMain)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgLocalEntryReg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電話によるライセンス登録"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpBoxMain.ResumeLayout(False)
        Me.grpBoxMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grpBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblMsg10 As System.Windows.Forms.Label
    Friend WithEvents lblMsg11 As System.Windows.Forms.Label
    Friend WithEvents txtAKey As System.Windows.Forms.TextBox
End Class
