<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEasySupport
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

    'Windows フォーム デザイナに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナに必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEasySupport))
        Me.UserControlSupport = New AirBackSupport.userControlSupport
        Me.pnlVector = New System.Windows.Forms.Panel
        Me.lblVector = New System.Windows.Forms.Label
        Me.btnAccessVector = New System.Windows.Forms.Button
        Me.pnlVector.SuspendLayout()
        Me.SuspendLayout()
        '
        'UserControlSupport
        '
        Me.UserControlSupport._Activation = Nothing
        Me.UserControlSupport.actMode = AirBackSupport.userControlSupport.enmMode.ALONE
        Me.UserControlSupport.BackColor = System.Drawing.Color.LightBlue
        Me.UserControlSupport.BaseColor = System.Drawing.Color.LightBlue
        Me.UserControlSupport.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UserControlSupport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UserControlSupport.kindVersion = AirBackSupport.userControlSupport.enmVersion.NORMAL
        Me.UserControlSupport.Location = New System.Drawing.Point(0, 77)
        Me.UserControlSupport.logDirectory = ""
        Me.UserControlSupport.MaximumSize = New System.Drawing.Size(432, 433)
        Me.UserControlSupport.MinimumSize = New System.Drawing.Size(370, 400)
        Me.UserControlSupport.ModeAirBack = AirBackSupport.clsActivation.enmAirBack.NORMAL
        Me.UserControlSupport.ModeDebug = False
        Me.UserControlSupport.Name = "UserControlSupport"
        Me.UserControlSupport.proxyPass = ""
        Me.UserControlSupport.proxyUser = ""
        Me.UserControlSupport.ShowVersion = True
        Me.UserControlSupport.Size = New System.Drawing.Size(431, 433)
        Me.UserControlSupport.TabIndex = 0
        Me.UserControlSupport.VersionMain = ""
        Me.UserControlSupport.VersionMSSQL = ""
        Me.UserControlSupport.VersionOption = ""
        Me.UserControlSupport.withMenuButton = True
        '
        'pnlVector
        '
        Me.pnlVector.BackColor = System.Drawing.Color.LightBlue
        Me.pnlVector.Controls.Add(Me.lblVector)
        Me.pnlVector.Controls.Add(Me.btnAccessVector)
        Me.pnlVector.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVector.Location = New System.Drawing.Point(0, 0)
        Me.pnlVector.Name = "pnlVector"
        Me.pnlVector.Size = New System.Drawing.Size(431, 78)
        Me.pnlVector.TabIndex = 1
        '
        'lblVector
        '
        Me.lblVector.AutoSize = True
        Me.lblVector.Location = New System.Drawing.Point(27, 14)
        Me.lblVector.Name = "lblVector"
        Me.lblVector.Size = New System.Drawing.Size(379, 13)
        Me.lblVector.TabIndex = 26
        Me.lblVector.Text = "機能制限のない Air Back Personal は、ベクターでご購入いただけます。"
        '
        'btnAccessVector
        '
        Me.btnAccessVector.Location = New System.Drawing.Point(120, 37)
        Me.btnAccessVector.Name = "btnAccessVector"
        Me.btnAccessVector.Size = New System.Drawing.Size(189, 32)
        Me.btnAccessVector.TabIndex = 25
        Me.btnAccessVector.Text = "ベクターPCショップを開く"
        Me.btnAccessVector.UseVisualStyleBackColor = True
        '
        'frmEasySupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 510)
        Me.Controls.Add(Me.pnlVector)
        Me.Controls.Add(Me.UserControlSupport)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmEasySupport", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmEasySupport
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEasySupport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Air Back Personal [サポート] "
        Me.pnlVector.ResumeLayout(False)
        Me.pnlVector.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UserControlSupport As AirBackSupport.userControlSupport
    Friend WithEvents pnlVector As System.Windows.Forms.Panel
    Friend WithEvents lblVector As System.Windows.Forms.Label
    Friend WithEvents btnAccessVector As System.Windows.Forms.Button
End Class
