<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.ListViewResult = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colFolder = New System.Windows.Forms.ColumnHeader
        Me.colDate = New System.Windows.Forms.ColumnHeader
        Me.lblCount = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMsg1
        '
        Me.lblMsg1.AutoSize = True
        Me.lblMsg1.Location = New System.Drawing.Point(12, 15)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Text = "ファイル名："
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(80, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(400, 19)
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(490, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.Text = "検索"
        '
        'ListViewResult
        '
        Me.ListViewResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colFolder, Me.colDate})
        Me.ListViewResult.FullRowSelect = True
        Me.ListViewResult.Location = New System.Drawing.Point(12, 42)
        Me.ListViewResult.Name = "ListViewResult"
        Me.ListViewResult.Size = New System.Drawing.Size(553, 300)
        Me.ListViewResult.View = System.Windows.Forms.View.Details
        Me.colName.Text = "名前"
        Me.colName.Width = 150
        Me.colFolder.Text = "場所"
        Me.colFolder.Width = 280
        Me.colDate.Text = "更新日時"
        Me.colDate.Width = 110
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(12, 355)
        Me.lblCount.Name = "lblCount"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(490, 350)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "閉じる"
        '
        'frmSearch
        '
        Me.AcceptButton = Me.btnSearch
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(577, 385)
        Me.Controls.Add(Me.lblMsg1)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.ListViewResult)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AirBack バックアップ内の検索"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents ListViewResult As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
