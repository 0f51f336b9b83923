''' <summary>
''' Is a confirmation form with no choice that raises Finished when it closes, however it is closed.
''' </summary>
Public Class dlgMediaFind

    ''' <summary>
    ''' 処理終了時に発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Finished()

    ''' <summary>
    ''' フォームが閉じられた
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMediaFind_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' The event carries no result, so listeners learn only that the form closed.
            RaiseEvent Finished()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0801]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing raises FormClosed, which raises Finished.
        Me.Close()
    End Sub
End Class
