''' <summary>
''' Shows a passphrase in clear text so the user can check it (the key buttons of SetBackupTo).
''' </summary>
Public Class dlgCheckPassphrase

    WriteOnly Property SetPassphrase() As String
        Set(ByVal value As String)
            txtPassphrase.Text = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
