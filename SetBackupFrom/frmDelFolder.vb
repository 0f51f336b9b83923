' Lets the user choose one registered backup source path and, after an OK/Cancel confirmation,
' hands it to the listening form through the SendFolderPath event for removal. The path list comes
' in through the constructor and fills the combo box on load; this form only reads it.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class frmDelFolder

    'イベントを定義し、メインフォームに取得フォルダパスを伝達する
    Public Event SendFolderPath(ByVal StrPath As String)

    'メインフォームリストボックスに登録済みのパスリストを保持する
    Private _PahtList As List(Of String)

    'コンストラクタでパスリストを取得する
    Public Sub New(ByVal PathList As List(Of String))

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _PahtList = PathList

    End Sub

    ''' <summary>
    ''' フォームロード時の処理。コンボボックスにパスを登録する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDelFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Dim Path As String

            'コンボボックスのアイテムをクリア
            cmbSelectPath.Items.Clear()

            '値をコンボボックスに登録
            For Each Path In _PahtList
                cmbSelectPath.Items.Add(Path)
            Next

            ' With an empty list no item is selected, so the delete button would pass whatever
            ' text the combo box holds.
            If cmbSelectPath.Items.Count > 0 Then
                'デフォルト選択アイテムを先頭に
                cmbSelectPath.SelectedIndex = 0
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4101]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' フォームが閉じた時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDelFolder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '何もしない
    End Sub

    ''' <summary>
    ''' 削除ボタンをクリックしたときの処理。親画面にデータを渡す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try

            If MessageBox.Show(Me, "削除しますか？", "AirBack 確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            'イベント発生
            RaiseEvent SendFolderPath(cmbSelectPath.Text)

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S4102]", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
