''' <summary>
''' Checks a typed passphrase before the caller may proceed. The caller must set SetPassPhrase and
''' SetPassPhraseMedia before the form is shown, because OK compares the input against them. The
''' input box is cleared on each load. OK accepts either the stored passphrase or a non-empty
''' one-day password from frmStartup and returns OK. The stored passphrase is restored through
''' DoDecryptPassphrase and confirmed by ChallengePassphrase against the media value. Cancel returns
''' Cancel.
''' </summary>
Public Class dlgInputPassPhrase

    '暗号パスワード
    Private _PassPhrase As String = ""
    ''' <summary>
    ''' Both fields start empty and are written only through the write-only properties below, so the
    ''' form never exposes them back.
    ''' </summary>
    Private _PassPhraseMedia As String = ""

    Friend WriteOnly Property SetPassPhrase() As String
        Set(ByVal value As String)
            Me._PassPhrase = value
        End Set
    End Property

    Friend WriteOnly Property SetPassPhraseMedia() As String
        Set(ByVal value As String)
            Me._PassPhraseMedia = value
        End Set
    End Property

    ''' <summary>
    ''' [機能]
    '''     フォームロード時に行う
    ''' [備考]
    '''     暗号パスワード入力ボックスを初期化する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dlgInputPassPhrase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 入力欄ブランク表示
        Me.txtPassphrese.Text = ""

    End Sub

    ''' <summary>
    ''' [機能]
    '''     OKボタンを押された時に行う
    ''' [備考]
    '''     入力した暗号パスワードの正当性チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Any exception from the decrypt, challenge or one-day lookup is caught and shown with
        ' code M0601, and the form stays open.
        Try

            Dim PassPhraseTrue As String
            Dim OneDayPassword As String
            Dim Separater(0) As Char
            Separater(0) = ControlChars.NullChar

            '暗号パスワードの元を戻す
            PassPhraseTrue = CommonVB.CommonFunc.DoDecryptPassphrase(Me._PassPhrase)

            'デフォルトの暗号パスワード
            If (Me.txtPassphrese.Text = PassPhraseTrue And CommonVB.CommonFunc.ChallengePassphrase(Me._PassPhraseMedia, Me.txtPassphrese.Text) = True) Then
                ' Both checks must pass: the input equals the restored passphrase, and
                ' ChallengePassphrase returns True for the media value.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                Exit Sub
            End If

            '当日限りのパスワード
            OneDayPassword = frmStartup.GetOneDayPassword()
            ' An empty one-day password is skipped, so an empty input cannot be accepted through
            ' this path.
            If (OneDayPassword <> "") Then
                If (Me.txtPassphrese.Text = OneDayPassword) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' Reached only when neither check succeeded; this handler does not close the form, so
            ' the user can re-enter.
            Windows.Forms.MessageBox.Show(Me, "暗号パスワードが一致しません。" & vbCrLf & "確認の上、再入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception

            Windows.Forms.MessageBox.Show(Me, ex.Message, "AirBack エラー [M0601]", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' [機能]
    '''     ダイアログを閉じる
    ''' [備考]
    '''     キャンセルコードを返す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
