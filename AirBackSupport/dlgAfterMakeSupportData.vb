''' <summary>
''' Dialog form whose only handled event, the Close button, closes it.
''' </summary>
Public Class dlgAfterMakeSupportData

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
