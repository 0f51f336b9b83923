''' <summary>
''' Takes an activation key typed by the user and checks it against the four-part license key
''' supplied beforehand through LicenseKey. It then stores both keys in the registry through
''' modActivation._Activation. Each failed check shows a message and clears _isCanClosing, which
''' makes FormClosing cancel the close. Only a full success closes the dialog with OK.
''' </summary>
Public Class dlgLocalEntryReg
    ''' <summary>
    ''' Holds four parts, indices 0 to 3. The whole array goes to CompareAKey, and each element goes
    ''' separately to SetLicenseKeyToRegistry.
    ''' </summary>
    Private _Lkey(3) As String
    Private _supportID As UInt32
    Private _isCanClosing As Boolean = True
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub
    Public WriteOnly Property Activation() As clsActivation
        Set(ByVal value As clsActivation)
            _Activation = value
        End Set
    End Property
    Public WriteOnly Property LicenseKey() As String()
        Set(ByVal value As String())
            ' Copies at most four parts. A 5-element array gives Math.Min(4, 3) = 3, so only
            ' indices 0 to 3 are copied. A shorter array leaves the remaining slots as they were.
            For idx As Integer = 0 To Math.Min(value.Length - 1, _Lkey.Length - 1)
                Me._Lkey(idx) = value(idx)
            Next
        End Set
    End Property
    ''' <summary>
    ''' Keeps the form open after a failed check, because the close that follows the click would
    ''' otherwise go through.
    ''' </summary>
    Private Sub dlgLocalEntryReg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me._isCanClosing = False Then
            e.Cancel = True
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The flag is set back to True at the start of each attempt, so an earlier failure cannot
        ' block the close after a successful one.
        Try


            ' 入力されているかチェック
            Me._isCanClosing = True
            If txtAKey.Text.Trim() = "" Then
                MessageBox.Show(Me, "アクティベーションキー情報を入力してください。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me._isCanClosing = False
                Me.txtAKey.Focus()
                Return
            End If

            ' 桁数チェック
            If txtAKey.Text.Length < 12 Then
                ' The 12-character minimum applies to the untrimmed text, so 11 characters are
                ' rejected. No upper limit is checked here.
                MessageBox.Show(Me, "入力桁数が不足しています。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me._isCanClosing = False
                Me.txtAKey.Focus()
                Return
            End If

            ' アクティベーション
            If modActivation._Activation Is Nothing Then
                MessageBox.Show( _
                    Me, _
                    "アクティベーションクラスが存在しません。", _
                    "情報", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
                Me._isCanClosing = False
                Return
            Else
                ' ライセンスキーとアクティベーションキーのチェック
                If Not (modActivation._Activation.CompareAKey(Me._Lkey, Me.txtAKey.Text)) Then
                    ' The comparison uses the text as typed, while the key saved further down is
                    ' trimmed.
                    MessageBox.Show(Me, "入力されたアクティベーションキーに誤りがあります。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me._isCanClosing = False
                    Return
                End If
                ' ライセンスキーとアクティベーションキーを登録する
                If Not (modActivation._Activation.SetLicenseKeyToRegistry(Me._Lkey(0), Me._Lkey(1), Me._Lkey(2), Me._Lkey(3))) Then
                    ' The license key is saved before the activation key. If the second save
                    ' fails, the license key stays stored.
                    MessageBox.Show(Me, "ライセンスキーの登録ができません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me._isCanClosing = False
                    Return
                End If
                If Not (modActivation._Activation.SetActivationKeyToRegistry(Me.txtAKey.Text.Trim)) Then
                    MessageBox.Show(Me, "アクティベーションキーの登録ができません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me._isCanClosing = False
                    Return
                End If

                ' すべて完了したらクローズ してＯＫ を返す
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception is only logged with the method name and message, and the form is not
            ' closed here.
            WriteLogForSupport(System.Reflection.MethodBase.GetCurrentMethod.Name & ":" & ex.Message)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting the flag to True lets Cancel close the form even after a failed OK attempt.
        Me._isCanClosing = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtAKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAKey.KeyPress
        '0～9、a～z、A～Z、バックスペース以外の時は、イベントをキャンセルする
        If ((e.KeyChar < "0"c Or "9"c < e.KeyChar) And _
            (e.KeyChar < "A"c Or "Z"c < e.KeyChar) And _
            (e.KeyChar < "a"c Or "z"c < e.KeyChar) And _
            (e.KeyChar <> ChrW(System.Windows.Forms.Keys.Back))) Then
            ' Marking the key as handled stops the character from reaching the box. Only ASCII
            ' digits, ASCII letters and Backspace get through, so a "-" typed between key groups
            ' is dropped.
            e.Handled = True
        End If
    End Sub
End Class
