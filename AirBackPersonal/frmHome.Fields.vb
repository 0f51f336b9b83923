' Holds the home form's state fields and caption tables, builds its controls in the constructor,
' and on disposal releases the designer's components container before the base form, even if that
' release throws.
Partial Public Class frmHome
    Inherits Form

    Private _eScrMode As enmScrMode = enmScrMode.OtherMode
    ''' <summary>
    ''' Each row holds three captions for one screen step: the first row offers add, edit and
    ''' delete, and the last ends the sequence with finish.
    ''' </summary>
    Private ButtonSet2 As String(,) = {{"追加", "編集", "削除"}, _
                                 {ConstFormHome.BTN_ALL_SELECT, "適用", "キャンセル"}, _
                                 {ConstFormHome.BTN_ALL_SELECT, "削除", "キャンセル"}, _
                                 {ConstFormHome.BTN_ALL_SELECT, "次へ", "キャンセル"}, _
                               {"戻る", "次へ", "キャンセル"}, _
                               {"戻る", "次へ", "キャンセル"}, _
                               {"戻る", "完了", "キャンセル"}}
    ''' <summary>
    ''' The row layout matches ButtonSet2, but the final step ends with save.
    ''' </summary>
    Private ButtonSet3 As String(,) = {{ConstFormHome.BTN_ALL_SELECT, "次へ", "キャンセル"}, _
                                     {"戻る", "次へ", "キャンセル"}, _
                                     {"戻る", "次へ", "キャンセル"}, _
                                     {"戻る", "次へ", "キャンセル"}, _
                                     {"戻る", "保存", "キャンセル"}}

    ''' <summary>
    ''' Starts at -1, which no tab can have, because tab indices begin at 0.
    ''' </summary>
    Private _IndexTabOfBackupTo As Integer = -1
    Private _IndexTabOfBackupFrom As Integer = -1
    Private _ListViewSortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' In VB the bound 3 is the upper index, so this holds four flags, indices 0 through 3.
    ''' </summary>
    Private _isOptionChanged(3) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 使用中のリソースをすべてクリーンアップします。
    ''' </summary>
    ''' <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are freed only on explicit disposal, not when the finalizer calls
            ' this with disposing set to false.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
