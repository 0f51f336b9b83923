''' <summary>
''' Asks whether a restored file may replace the one at the target. Yes overwrites this file, OK
''' overwrites it and all later ones, No skips it and Cancel stops the restore.
''' </summary>
Public Class dlgOverWrite

    Public Sub New(ByVal isReadonly As Boolean, ByVal fileName As String, ByVal location As Point)
        InitializeComponent()
        lblFileName.Text = fileName
        lblReadonly.Visible = isReadonly
        Me.Location = location
    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click, btnAll.Click, btnNo.Click, btnCancel.Click
        Select Case True
            Case sender Is btnYes
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Case sender Is btnAll
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case sender Is btnNo
                Me.DialogResult = Windows.Forms.DialogResult.No
            Case sender Is btnCancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
        Me.Close()
    End Sub
End Class
