' A dialog that shows a drive letter change from a source drive to a destination drive. The caller
' passes a coded string through SetInfo before showing the form, and the Load handler decodes it
' into the two labels. OK and Cancel only set DialogResult and close.
Imports System.Text

Public Class dlgChangeDriveLetter

    Dim Encord As Encoding = Encoding.ASCII
    Private _letterKindOwner As String = ""

    ''' <summary>
    ''' ドライブ文字の情報
    ''' </summary>
    ''' <param name="letterKindOwner"></param>
    Friend Sub SetInfo(ByVal letterKindOwner As String)
        ' Must be called before the form loads, because the Load handler reads this field only
        ' once.
        _letterKindOwner = letterKindOwner
    End Sub

    Private Sub dlgChangeDriveLetter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim owner As String
            Dim bk As String
            Dim srcKind As String
            Dim srcLetter As String
            lblDriveFrom.Text = ""
            lblDriveTo.Text = ""

            ' A blank value, or one shorter than four characters, leaves both labels empty.
            If _letterKindOwner.Trim = "" OrElse _letterKindOwner.Length < 4 Then
                Exit Sub
            End If

            ' Each position holds one character. For example, "efxc" shows C:\ as the source and
            ' E:\ as the destination; the second and third characters are extracted but not
            ' displayed.
            bk = _letterKindOwner.Substring(0, 1)
            srcKind = _letterKindOwner.Substring(1, 1)
            owner = _letterKindOwner.Substring(2, 1)
            srcLetter = _letterKindOwner.Substring(3, 1)

            lblDriveFrom.Text = srcLetter.ToUpper + ":\"
            lblDriveTo.Text = bk.ToUpper + ":\"

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0301]", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller gets this value back from ShowDialog.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
