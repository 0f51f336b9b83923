''' <summary>
''' Asks how read-only items should be handled. Each button maps to a dialog result and closes the
''' form: btnAll gives Yes, btnPart gives Ignore and btnCancel gives Cancel. The caller reads the
''' choice from DialogResult.
''' </summary>
Public Class dlgDeleteReadonly

    Private Sub dlgDeleteReadonly_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click, btnPart.Click, btnCancel.Click

        ' Select Case True runs the first case whose identity test matches the sender, so each
        ' click sets exactly one result.
        Select Case True
            Case sender Is btnAll
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Case sender Is btnPart
                Me.DialogResult = Windows.Forms.DialogResult.Ignore
            Case sender Is btnCancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select


        Me.Close()
    End Sub
End Class
