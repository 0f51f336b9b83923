<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEasyMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEasyMenu))
        Me.PanelButton5 = New System.Windows.Forms.Panel
        Me.PanelButton4 = New System.Windows.Forms.Panel
        Me.PanelButton3 = New System.Windows.Forms.Panel
        Me.PanelButton2 = New System.Windows.Forms.Panel
        Me.PanelButton1 = New System.Windows.Forms.Panel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'PanelButton5
        '
        Me.PanelButton5.AutoSize = True
        Me.PanelButton5.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton5.BackgroundImage = My.Resources.menu_off_09
        Me.PanelButton5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton5.Location = New System.Drawing.Point(33, 264)
        Me.PanelButton5.Name = "PanelButton5"
        Me.PanelButton5.Size = New System.Drawing.Size(272, 46)
        Me.PanelButton5.TabIndex = 4
        Me.PanelButton5.TabStop = True
        '
        'PanelButton4
        '
        Me.PanelButton4.AutoSize = True
        Me.PanelButton4.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton4.BackgroundImage = My.Resources.menu_off_07
        Me.PanelButton4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton4.Location = New System.Drawing.Point(33, 215)
        Me.PanelButton4.Name = "PanelButton4"
        Me.PanelButton4.Size = New System.Drawing.Size(272, 46)
        Me.PanelButton4.TabIndex = 3
        Me.PanelButton4.TabStop = True
        '
        'PanelButton3
        '
        Me.PanelButton3.AutoSize = True
        Me.PanelButton3.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton3.BackgroundImage = My.Resources.menu_off_05
        Me.PanelButton3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton3.Location = New System.Drawing.Point(33, 166)
        Me.PanelButton3.Name = "PanelButton3"
        Me.PanelButton3.Size = New System.Drawing.Size(272, 46)
        Me.PanelButton3.TabIndex = 2
        Me.PanelButton3.TabStop = True
        '
        'PanelButton2
        '
        Me.PanelButton2.AutoSize = True
        Me.PanelButton2.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton2.BackgroundImage = My.Resources.menu_off_03
        Me.PanelButton2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton2.Location = New System.Drawing.Point(33, 117)
        Me.PanelButton2.Name = "PanelButton2"
        Me.PanelButton2.Size = New System.Drawing.Size(272, 46)
        Me.PanelButton2.TabIndex = 1
        Me.PanelButton2.TabStop = True
        '
        'PanelButton1
        '
        Me.PanelButton1.AutoSize = True
        Me.PanelButton1.BackColor = System.Drawing.Color.Transparent
        Me.PanelButton1.BackgroundImage = My.Resources.menu_off_01
        Me.PanelButton1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PanelButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelButton1.Location = New System.Drawing.Point(33, 68)
        Me.PanelButton1.Name = "PanelButton1"
        Me.PanelButton1.Size = New System.Drawing.Size(272, 46)
        Me.PanelButton1.TabIndex = 0
        Me.PanelButton1.TabStop = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(143, 339)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(51, 15)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "dummy"
        '
        'frmEasyMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(338, 327)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.PanelButton5)
        Me.Controls.Add(Me.PanelButton4)
        Me.Controls.Add(Me.PanelButton3)
        Me.Controls.Add(Me.PanelButton2)
        Me.Controls.Add(Me.PanelButton1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "LocationFrmEasyMenu", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.LocationFrmEasyMenu
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEasyMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Air Back Personal "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelButton5 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton4 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton3 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton2 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
