' Lets the user pick one of three actions for a medium and reports the choice back through the
' Finished event. The caller must set SetLetterKindOwner before the form loads, because the third
' character of that string decides the radio button captions and how each button maps to a result
' code in RetMode. Closing the form raises Finished with the string's first three characters
' followed by the single-digit RetMode.
Option Strict Off
Option Explicit On
Public Class dlgMediaExe

    ''' <summary>
    ''' 処理終了時に発生するイベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event Finished(ByVal RetMsg As String)

    ''' <summary>
    ''' オーナーフォームとレターとメディアタイプを設定する
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend WriteOnly Property SetLetterKindOwner() As String
        Set(ByVal value As String)
            ' The value needs at least three characters, since Load, CheckedChanged and FormClosed
            ' all read up to index 2 of it.
            LetterKindOwner = value
        End Set
    End Property

    ''' <summary>
    ''' オーナーフォームとレターとメディアタイプ
    ''' </summary>
    ''' <remarks></remarks>
    Private LetterKindOwner As String

    ''' <summary>
    ''' フォームの戻り値をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private RetMode As Integer

    ''' <summary>
    ''' 終了時にOKが押されていた
    ''' </summary>
    ''' <remarks></remarks>
    Private IsOk As Boolean = False


    ''' <summary>
    ''' フォームが読み込まれる時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMediaExe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Substring throws if the value is Nothing or shorter than three characters, and the
            ' Catch then shows error M0701.
            Dim MediaType As String = LetterKindOwner.Substring(2, 1)
            ' For a media type other than "0" or "1", the captions stay as designed, but
            ' CheckedChanged still uses the network mapping.
            If MediaType = "0" Then
                ' リムーバブル用
                rdbSelect1.Text = "手動リストア"
                rdbSelect2.Text = "バックアップデータ削除"
                rdbSelect3.Text = "何もしない"
            ElseIf MediaType = "1" Then
                ' ネットワーク用
                rdbSelect1.Text = "手動リストア"
                rdbSelect2.Text = "オートリストア"
                rdbSelect3.Text = "何もしない"
            End If
            ' Checking the third button raises CheckedChanged, which sets RetMode to 0, so "do
            ' nothing" is the starting result.
            rdbSelect3.Checked = True
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0701]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' フォームが閉じられています、というイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>ここで閉じられれば何もしないに持っていく</remarks>
    Private Sub frmMediaExe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Me.Close() from btnOK_Click also arrives here as UserClosing, so IsOk is what keeps the
        ' chosen RetMode on OK while the title-bar close resets it to 0.
        If e.CloseReason = CloseReason.UserClosing AndAlso IsOk = False Then
            RetMode = 0
        End If
    End Sub
    ''' <summary>
    ''' フォームが閉じられた
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMediaExe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' For example, a value starting "XY1" with rdbSelect2 chosen and OK pressed sends
            ' "XY12".
            RaiseEvent Finished(LetterKindOwner.Substring(0, 3) & RetMode.ToString("0"))
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0702]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンが押されたイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' OKがここで押されたことにする
            IsOk = True
            ' IsOk must be set before Close, because FormClosing reads it during this call.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0703]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタンが押されたイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Cancel forces result 0 whatever button is checked.
            RetMode = 0
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0704]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' チェックボックスに何かあったイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbSelect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rdbSelect1.CheckedChanged, rdbSelect2.CheckedChanged, rdbSelect3.CheckedChanged
        Try
            ' Skips events raised before the owner string is set, when Substring would fail.
            If LetterKindOwner Is Nothing Then
                Exit Sub
            End If
            Dim MediaType As String = LetterKindOwner.Substring(2, 1)
            ' Each button raises this twice, once when checked and once when unchecked, and the
            ' Checked test ignores the unchecking call. Removable media maps the buttons to 1, 3
            ' and 0.
            If MediaType = "0" Then
                ' リムーバブル用
                If sender Is rdbSelect1 AndAlso rdbSelect1.Checked = True Then
                    RetMode = 1
                End If
                If sender Is rdbSelect2 AndAlso rdbSelect2.Checked = True Then
                    RetMode = 3
                End If
                If sender Is rdbSelect3 AndAlso rdbSelect3.Checked = True Then
                    RetMode = 0
                    Exit Sub
                End If
            Else
                ' ネットワーク用
                If sender Is rdbSelect1 AndAlso rdbSelect1.Checked = True Then
                    RetMode = 1
                End If
                If sender Is rdbSelect2 AndAlso rdbSelect2.Checked = True Then
                    RetMode = 2    ' オートリストア
                End If
                If sender Is rdbSelect3 AndAlso rdbSelect3.Checked = True Then
                    RetMode = 0
                End If
            End If
        Catch ex As Exception
            ' The error is not shown here; it is rethrown with this method's name appended to the
            ' message.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
