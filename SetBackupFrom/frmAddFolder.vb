' Lets the user pick one folder to add as a backup source, then hands its path to the listening
' form through the SendFolderPath event. The browse button fills the path text box from a folder
' dialog and enables the add button only when that box is not empty. The add button refuses a few
' system folders, raises the event and closes the form. Cancelling raises nothing, so the event is
' the only signal that a folder was chosen.
Imports System.Windows.Forms

Public Class frmAddFolder

    'イベントを定義し、メインフォームに取得フォルダパスを伝達する
    Public Event SendFolderPath(ByVal StrPath As String)

    ''' <summary>
    ''' フォームが閉じられた時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmAddFolder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '何もしない
    End Sub

    ''' <summary>
    ''' 参照ボタンをクリックしたときの処理。フォルダーブラウザーダイアログを開き、追加するフォルダーを指定させる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOpenFolderDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolderDialog.Click
        Try
            Dim fd As New FolderBrowserDialog()

            fd.Description = "追加するフォルダを指定してください。"
            fd.RootFolder = Environment.SpecialFolder.Desktop
            fd.ShowNewFolderButton = False

            ' Cancelling the dialog keeps the earlier text, so the add button state below follows
            ' whatever path was already shown.
            If fd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtAddFolder.Text = fd.SelectedPath
            End If

            If txtAddFolder.Text = "" Then
                btnAdd.Enabled = False
            Else
                btnAdd.Enabled = True
            End If

            fd.Dispose()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4001]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 追加ボタンをクリックしたときの処理。親画面にデータを渡す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' Both start from the same ProgramFiles path. On a 64-bit OS the second has " (x86)"
            ' removed, e.g. "C:\Program Files (x86)" becomes "C:\Program Files", so the check
            ' below covers both program folders.
            Dim ProgramFiles32 As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)
            Dim ProgramFiles64 As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles)

            If CommonVB.CommonFunc.Is64bitOS Then
                ProgramFiles64 = ProgramFiles64.Replace(" (x86)", "")
            End If

            ' This is an upper-cased whole-string match, so only the exact drive root (e.g.
            ' "C:\"), the Windows folder and the program folders are refused; their subfolders
            ' pass. Appending "" turns a missing environment variable into an empty string rather
            ' than Nothing.
            If txtAddFolder.Text.ToUpper = (System.Environment.GetEnvironmentVariable("SystemDrive") & "").ToUpper & "\" Or txtAddFolder.Text.ToUpper = (System.Environment.GetEnvironmentVariable("windir") & "").ToUpper Or txtAddFolder.Text.ToUpper = ProgramFiles32.ToUpper Or txtAddFolder.Text.ToUpper = ProgramFiles64.ToUpper Then
                MessageBox.Show(Me, "指定されたバックアップ元は許可されていません。" & _
                                ControlChars.NewLine & "別のフォルダを選択してください。", "AirBack 確認", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'イベント発生
            RaiseEvent SendFolderPath(txtAddFolder.Text)

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4002]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタンをクリックしたときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCansel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCansel.Click
        Me.Close()
    End Sub

End Class
