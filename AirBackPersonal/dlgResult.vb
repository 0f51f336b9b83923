''' <summary>
''' Shows the outcome of a restore or delete run. The constructor stores the mode and six counts
''' (total, OK and NG for both F and D) in fields. The Load handler then sets the title from the
''' mode and writes each count into its label. Counts must therefore be given at construction,
''' before the form is shown.
''' </summary>
Public Class dlgResult

    ' Windows メンバー
    Private _eActMode As RestoreOrDelete.enmActModeUI
    Private _cntSumF As Long = 0
    Private _cntOkF As Long = 0
    Private _cntNgF As Long = 0
    Private _cntSumD As Long = 0
    Private _cntOkD As Long = 0
    Private _cntNgD As Long = 0

    ' Windows メソッド
    Public Sub New(ByVal eActMode As RestoreOrDelete.enmActModeUI, _
                   ByVal cntSumF As Long, ByVal cntOkF As Long, ByVal cntNgF As Long, _
                   ByVal cntSumD As Long, ByVal cntOkD As Long, ByVal cntNgD As Long)
        InitializeComponent()

        ' メンバーの取り込み
        Me._eActMode = eActMode

        Me._cntSumF = cntSumF
        Me._cntOkF = cntOkF
        Me._cntNgF = cntNgF

        Me._cntSumD = cntSumD
        Me._cntOkD = cntOkD
        Me._cntNgD = cntNgD

    End Sub
    Private Sub dlgResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' タイトル文字
        Select Case Me._eActMode
            ' If the mode is neither Restore nor Delete, the title is left unchanged.
            Case RestoreOrDelete.enmActModeUI.Restore
                Me.Text = "リストア処理結果"
            Case RestoreOrDelete.enmActModeUI.Delete
                Me.Text = "削除処理結果"
        End Select

        ' 集計表示
        Me.lblSumF.Text = Me._cntSumF.ToString()
        ' Each count is shown as a plain number, with no formatting.
        Me.lblOkF.Text = Me._cntOkF.ToString()
        Me.lblNgF.Text = Me._cntNgF.ToString()
        Me.lblSumD.Text = Me._cntSumD.ToString()
        Me.lblOkD.Text = Me._cntOkD.ToString()
        Me.lblNgD.Text = Me._cntNgD.ToString()

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
