<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOverWrite
    Inherits System.Windows.Forms.Form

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
        Me.lblMsg1 = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.lblReadonly = New System.Windows.Forms.Label
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnAll = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMsg1
        '
        Me.lblMsg1.AutoSize = True
        Me.lblMsg1.Location = New System.Drawing.Point(12, 9)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Text = "リストア先に同じ名前のファイルがあります。上書きしますか？"
        '
        'lblFileName
        '
        Me.lblFileName.AutoEllipsis = True
        Me.lblFileName.Location = New System.Drawing.Point(12, 33)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(400, 18)
        '
        'lblReadonly
        '
        Me.lblReadonly.AutoSize = True
        Me.lblReadonly.ForeColor = System.Drawing.Color.Red
        Me.lblReadonly.Location = New System.Drawing.Point(12, 55)
        Me.lblReadonly.Name = "lblReadonly"
        Me.lblReadonly.Text = "このファイルは読み取り専用です。"
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(12, 82)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(95, 23)
        Me.btnYes.Text = "上書き"
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(113, 82)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(95, 23)
        Me.btnAll.Text = "すべて上書き"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(214, 82)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(95, 23)
        Me.btnNo.Text = "スキップ"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(315, 82)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(95, 23)
        Me.btnCancel.Text = "中止"
        '
        'dlgOverWrite
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 117)
        Me.Controls.Add(Me.lblMsg1)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.lblReadonly)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOverWrite"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AirBack 上書きの確認"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblReadonly As System.Windows.Forms.Label
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
