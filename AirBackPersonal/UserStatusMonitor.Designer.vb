<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserStatusMonitor
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvStatusBackup = New System.Windows.Forms.DataGridView()
        Me.grpBoxForDriveInfo = New System.Windows.Forms.GroupBox()
        Me.DispDriveInfoOne = New DispDriveInfo.DispDriveInfo()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvStatusBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxForDriveInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvStatusBackup
        '
        Me.dgvStatusBackup.AllowUserToAddRows = False
        Me.dgvStatusBackup.AllowUserToDeleteRows = False
        Me.dgvStatusBackup.AllowUserToResizeRows = False
        Me.dgvStatusBackup.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvStatusBackup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvStatusBackup.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvStatusBackup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvStatusBackup.ColumnHeadersHeight = 25
        Me.dgvStatusBackup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvStatusBackup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStatusBackup.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvStatusBackup.EnableHeadersVisualStyles = False
        Me.dgvStatusBackup.Location = New System.Drawing.Point(9, 97)
        Me.dgvStatusBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvStatusBackup.MultiSelect = False
        Me.dgvStatusBackup.Name = "dgvStatusBackup"
        Me.dgvStatusBackup.ReadOnly = True
        Me.dgvStatusBackup.RowHeadersVisible = False
        Me.dgvStatusBackup.RowTemplate.Height = 23
        Me.dgvStatusBackup.Size = New System.Drawing.Size(554, 314)
        Me.dgvStatusBackup.TabIndex = 24
        '
        'grpBoxForDriveInfo
        '
        Me.grpBoxForDriveInfo.Controls.Add(Me.DispDriveInfoOne)
        Me.grpBoxForDriveInfo.Location = New System.Drawing.Point(9, 1)
        Me.grpBoxForDriveInfo.Name = "grpBoxForDriveInfo"
        Me.grpBoxForDriveInfo.Size = New System.Drawing.Size(554, 88)
        Me.grpBoxForDriveInfo.TabIndex = 25
        Me.grpBoxForDriveInfo.TabStop = False
        '
        'DispDriveInfoOne
        '
        Me.DispDriveInfoOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DispDriveInfoOne.Checked = False
        Me.DispDriveInfoOne.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DispDriveInfoOne.Location = New System.Drawing.Point(23, 11)
        Me.DispDriveInfoOne.Name = "DispDriveInfoOne"
        Me.DispDriveInfoOne.Size = New System.Drawing.Size(424, 74)
        Me.DispDriveInfoOne.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "種別"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 154
        '
        'Column2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column2.HeaderText = "次回バックアップ予定時刻"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 166
        '
        'Column3
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column3.HeaderText = "成功数"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 76
        '
        'Column4
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column4.HeaderText = "失敗数"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 76
        '
        'Column5
        '
        Me.Column5.HeaderText = "詳細"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.Text = "詳細"
        Me.Column5.UseColumnTextForButtonValue = True
        Me.Column5.Width = 60
        '
        'Column6
        '
        Me.Column6.HeaderText = ""
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Visible = False
        '
        'UserStatusMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.grpBoxForDriveInfo)
        Me.Controls.Add(Me.dgvStatusBackup)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "UserStatusMonitor"
        Me.Size = New System.Drawing.Size(575, 426)
        CType(Me.dgvStatusBackup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxForDriveInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvStatusBackup As System.Windows.Forms.DataGridView
    Friend WithEvents grpBoxForDriveInfo As System.Windows.Forms.GroupBox
    Friend WithEvents DispDriveInfoOne As DispDriveInfo.DispDriveInfo
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
