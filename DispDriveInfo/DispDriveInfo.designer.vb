<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DispDriveInfo
    Inherits System.Windows.Forms.UserControl

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DispDriveInfo))
        Me.lblFree = New System.Windows.Forms.Label
        Me.PanelAreaFree = New System.Windows.Forms.Panel
        Me.PanelBase = New System.Windows.Forms.Panel
        Me.rdbDrive = New System.Windows.Forms.RadioButton
        Me.ImageListForDrive = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelAreaUse = New System.Windows.Forms.Panel
        Me.picImage = New System.Windows.Forms.PictureBox
        Me.lblAlone = New System.Windows.Forms.Label
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFree
        '
        Me.lblFree.AutoSize = True
        Me.lblFree.Location = New System.Drawing.Point(81, 54)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(281, 13)
        Me.lblFree.TabIndex = 11
        Me.lblFree.Text = "ディスク領域（使用領域　60GB、空き領域　108GB）"
        '
        'PanelAreaFree
        '
        Me.PanelAreaFree.BackColor = System.Drawing.Color.Fuchsia
        Me.PanelAreaFree.Location = New System.Drawing.Point(367, 25)
        Me.PanelAreaFree.Name = "PanelAreaFree"
        Me.PanelAreaFree.Size = New System.Drawing.Size(41, 26)
        Me.PanelAreaFree.TabIndex = 10
        '
        'PanelBase
        '
        Me.PanelBase.BackColor = System.Drawing.Color.Transparent
        Me.PanelBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBase.Location = New System.Drawing.Point(77, 25)
        Me.PanelBase.Name = "PanelBase"
        Me.PanelBase.Size = New System.Drawing.Size(331, 26)
        Me.PanelBase.TabIndex = 9
        '
        'rdbDrive
        '
        Me.rdbDrive.AutoSize = True
        Me.rdbDrive.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDrive.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdbDrive.Location = New System.Drawing.Point(7, 3)
        Me.rdbDrive.Name = "rdbDrive"
        Me.rdbDrive.Size = New System.Drawing.Size(127, 17)
        Me.rdbDrive.TabIndex = 8
        Me.rdbDrive.TabStop = True
        Me.rdbDrive.Text = "ローカルディスク（D:）"
        Me.rdbDrive.UseVisualStyleBackColor = True
        '
        'ImageListForDrive
        '
        Me.ImageListForDrive.ImageStream = CType(resources.GetObject("ImageListForDrive.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListForDrive.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListForDrive.Images.SetKeyName(0, "HardDisk.ico")
        Me.ImageListForDrive.Images.SetKeyName(1, "USB.ico")
        Me.ImageListForDrive.Images.SetKeyName(2, "Network.ico")
        '
        'PanelAreaUse
        '
        Me.PanelAreaUse.BackColor = System.Drawing.Color.Blue
        Me.PanelAreaUse.Location = New System.Drawing.Point(77, 25)
        Me.PanelAreaUse.Name = "PanelAreaUse"
        Me.PanelAreaUse.Size = New System.Drawing.Size(156, 26)
        Me.PanelAreaUse.TabIndex = 12
        '
        'picImage
        '
        Me.picImage.Location = New System.Drawing.Point(14, 24)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(49, 46)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImage.TabIndex = 13
        Me.picImage.TabStop = False
        '
        'lblAlone
        '
        Me.lblAlone.AutoSize = True
        Me.lblAlone.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAlone.Location = New System.Drawing.Point(161, 5)
        Me.lblAlone.Name = "lblAlone"
        Me.lblAlone.Size = New System.Drawing.Size(43, 13)
        Me.lblAlone.TabIndex = 14
        Me.lblAlone.Text = "Label1"
        Me.lblAlone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DispDriveInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblAlone)
        Me.Controls.Add(Me.picImage)
        Me.Controls.Add(Me.PanelAreaUse)
        Me.Controls.Add(Me.lblFree)
        Me.Controls.Add(Me.PanelAreaFree)
        Me.Controls.Add(Me.PanelBase)
        Me.Controls.Add(Me.rdbDrive)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "DispDriveInfo"
        Me.Size = New System.Drawing.Size(416, 70)
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFree As System.Windows.Forms.Label
    Friend WithEvents PanelAreaFree As System.Windows.Forms.Panel
    Friend WithEvents PanelBase As System.Windows.Forms.Panel
    Friend WithEvents ImageListForDrive As System.Windows.Forms.ImageList
    Friend WithEvents PanelAreaUse As System.Windows.Forms.Panel
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblAlone As System.Windows.Forms.Label
    Friend WithEvents rdbDrive As System.Windows.Forms.RadioButton

End Class
