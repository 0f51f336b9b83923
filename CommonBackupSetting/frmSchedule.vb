''' <summary>
''' 予定表: the schedule of the "日にち指定する" backup method. It edits the weeks of the month and,
''' for each weekday and hour, the minute to start at. OK raises SendSchduleData with the result
''' and closes; CommonBackupSetting stores it as SchduleMode and DayOfWeek.
''' </summary>
Public Class frmSchedule

    ''' <summary>Row captions, Sunday first: row i is SettingDay(i, ) and typSetting.DayOfWeek(i).</summary>
    Private ReadOnly WeekDayName() As String = {"日", "月", "火", "水", "木", "金", "土"}

    ''' <summary>
    ''' The schedule. IsWeek(0 to 4) are weeks 1 to 5 of the month; SettingDay(weekday 0 to 6,
    ''' hour 0 to 23) holds the minute, or -1 when that hour is not set.
    ''' </summary>
    Public Structure typSchdule
        Dim IsEveryWeek As Boolean
        Dim IsWeek() As Boolean
        Dim SettingDay(,) As Integer

        Public Sub Initialize()
            ReDim IsWeek(4)
            ReDim SettingDay(6, 23)
            For i As Integer = 0 To 6
                For j As Integer = 0 To 23
                    SettingDay(i, j) = -1
                Next
            Next
        End Sub
    End Structure

    Public Event SendSchduleData(ByVal tSchdule As frmSchedule.typSchdule)

    Private _tSchedule As typSchdule
    Private _chkWeek() As CheckBox

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _chkWeek = New CheckBox() {chkWeek1, chkWeek2, chkWeek3, chkWeek4, chkWeek5}
        For j As Integer = 0 To 23
            dgvDay.Columns.Add("colHour" & j.ToString, j.ToString)
            dgvDay.Columns(j).Width = 28
            dgvDay.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgvDay.Rows.Add(7)
        For i As Integer = 0 To 6
            dgvDay.Rows(i).HeaderCell.Value = WeekDayName(i)
        Next
        _tSchedule.Initialize()
    End Sub

    ''' <summary>
    ''' Set shows the schedule in the form; Get gives the schedule last set or sent.
    ''' </summary>
    Public Property InfoSchedule() As typSchdule
        Get
            Return _tSchedule
        End Get
        Set(ByVal value As typSchdule)
            _tSchedule = value
            chkEveryWeek.Checked = value.IsEveryWeek
            For i As Integer = 0 To _chkWeek.Length - 1
                _chkWeek(i).Checked = value.IsWeek(i)
            Next
            For i As Integer = 0 To 6
                For j As Integer = 0 To 23
                    dgvDay(j, i).Value = IIf(value.SettingDay(i, j) >= 0, value.SettingDay(i, j).ToString, "")
                Next
            Next
        End Set
    End Property

    ''' <summary>
    ''' 毎週 covers every week, so the single weeks are locked while it is checked.
    ''' </summary>
    Private Sub chkEveryWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEveryWeek.CheckedChanged
        For Each chk As CheckBox In _chkWeek
            chk.Enabled = Not chkEveryWeek.Checked
        Next
    End Sub

    ''' <summary>
    ''' A blank cell is not set; any other cell must hold a minute from 0 to 59, else the form
    ''' stays open on that cell.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            dgvDay.EndEdit()
            Dim tSchdule As New typSchdule
            tSchdule.Initialize()
            tSchdule.IsEveryWeek = chkEveryWeek.Checked
            For i As Integer = 0 To _chkWeek.Length - 1
                tSchdule.IsWeek(i) = _chkWeek(i).Checked
            Next
            For i As Integer = 0 To 6
                For j As Integer = 0 To 23
                    Dim strMinute As String = (dgvDay(j, i).Value & "").ToString.Trim
                    If strMinute <> "" Then
                        Dim nMinute As Integer
                        If Not Integer.TryParse(strMinute, nMinute) OrElse nMinute < 0 OrElse nMinute > 59 Then
                            MessageBox.Show(Me, WeekDayName(i) & "曜日 " & j.ToString & "時の分は 0～59 で入力してください。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            dgvDay.CurrentCell = dgvDay(j, i)
                            Exit Sub
                        End If
                        tSchdule.SettingDay(i, j) = nMinute
                    End If
                Next
            Next

            _tSchedule = tSchdule
            RaiseEvent SendSchduleData(tSchdule)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3301]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
