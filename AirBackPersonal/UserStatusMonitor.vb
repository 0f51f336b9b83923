' Shows in a grid the backup or restore status recorded for one day, with one row for each data
' type that has an entry in that day's status log. The constructor fixes the mode, adjusts display
' names and hands the drive to the drive display. SetData then reads the log and fills the rows,
' and ClearData or DispRowHeader reset the row count. Each filled row keeps its type index in
' column 5, which the click handler on column 4 reads to open a frmDispLog window for that type
' and the date last given to SetData.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Imports CommonVB.CommonFunc

Public Class UserStatusMonitor
    ''' <summary>
    ''' The grid height always fits this many rows, whatever the row count.
    ''' </summary>
    Private Const MAX_ROWS As Integer = 10

    ''' <summary>
    ''' Group number for each position in _Backup: positions 4 to 9 share group 4 and positions 10
    ''' to 11 share group 5. SetData stops at the first position whose group exceeds the number of
    ''' settings, so with 5 settings position 12 (group 6) is never shown.
    ''' </summary>
    Private _BackupIndex() As Integer = _
            {                          _
             0,                        _
             1,                        _
             2,                        _
             3,                        _
             4, 4, 4, 4, 4, 4,         _
             5, 5,                     _
             6                         _
            }
    ''' <summary>
    ''' Display names, matched to _Backup by position and written into column 0.
    ''' </summary>
    Private _Name() As String = _
            {                          _
             "デスクトップ",           _
             "ドキュメント",           _
             "ミュージック",           _
             "ピクチャ",               _
             "Outlook Express",        _
             "Outlook"       ,         _
             "Thunderbird"   ,         _
             "Windows Mail"  ,         _
             "Windows Live Mail"  ,    _
             "Becky!"        ,         _
             "インターネットエクスプローラーのお気に入り",         _
             "Firefox"       ,         _
             "任意のフォルダ"          _
            }

    Private _eLogMode As enmLogMode
    Private _dtDisp As Date
    Private _DrivePath As String = ""
    Private _NickName As String = ""
    Private _tSettings As List(Of typSetting)

    Public Sub New(ByVal eLogMode As enmLogMode, ByVal DrivePath As String, ByVal NickName As String, ByVal tSetting As List(Of typSetting), ByVal timeOut As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' For Mono: it draws a cell's text only if a whole line fits in the row less 3 pixels, and a
        ' line of Japanese in this font is taller than 20 there, so the rows grow to fit one.
        dgvStatusBackup.RowTemplate.Height = Math.Max(dgvStatusBackup.RowTemplate.Height, TextRenderer.MeasureText("種別", dgvStatusBackup.DefaultCellStyle.Font).Height + 4)
        _eLogMode = eLogMode
        If (_eLogMode = enmLogMode.Restore) Then
            dgvStatusBackup.Columns(1).Visible = False      '次回予定非表示
        End If
        Select Case GetOsVersion()
            Case enmOsKind.WindowsXpOrOther, enmOsKind.XP64
                ' The array is a per-instance field, so each monitor prefixes only its own copy,
                ' and only once.
                _Name(1) = "マイ " + _Name(1)       'ドキュメント
                _Name(2) = "マイ " + _Name(2)       'ミュージック
                _Name(3) = "マイ " + _Name(3)       'ピクチャ
        End Select
        DispDriveInfoOne.SetTimeOut = timeOut
        DispDriveInfoOne.SetDriveName(True) = DrivePath
        _DrivePath = DrivePath
        _NickName = NickName
        _tSettings = tSetting

    End Sub

    Private Sub dgvStatusBackup_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStatusBackup.CellContentClick
        Try
            ' Only clicks on data rows in column 4 act; header clicks have RowIndex -1.
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex <> 4 Then Exit Sub

            ' Column 5 holds the type index written by SetData; a row without one has nothing to
            ' open.
            Dim sIndex As String = Convert.ToString(dgvStatusBackup(5, e.RowIndex).Value)
            If sIndex Is Nothing Then Exit Sub
            If sIndex = "" Then Exit Sub

            Dim SuccessCount As Integer = CInt(dgvStatusBackup(2, e.RowIndex).Value)
            Dim FaultCount As Integer = CInt(dgvStatusBackup(3, e.RowIndex).Value)
            ' Combined counts decide the warning: 480 successes and 30 failures give 510, so the
            ' user is asked, and Cancel stops here.
            If SuccessCount + FaultCount >= 500 Then
                If MessageBox.Show(Me, "ログ件数が500件を超えているために、" + vbCrLf + _
                                   "表示に時間が掛かる場合があります。" + vbCrLf + _
                                   "続行しますか?", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            Dim frm As frmDispLog = New frmDispLog
            Dim fType As Integer = CInt(sIndex)
            ' The window gets the date from the last SetData call, the type index and the row's
            ' display name.
            frm.SetCondition(_eLogMode, _dtDisp, _Backup, fType, _DrivePath, _NickName, dgvStatusBackup(0, e.RowIndex).Value.ToString)
            frm.Show()
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Friend Sub DispRowHeader()
        Try
            With dgvStatusBackup
                .RowCount = _Backup.Length
                ' Header plus MAX_ROWS rows plus 3: with a 23-pixel header and 24-pixel rows this
                ' is 23 + 240 + 3 = 266, regardless of RowCount.
                .Height = .ColumnHeadersHeight + (.RowTemplate.Height * MAX_ROWS) + 3         '='.Location.Y' (=枠)
            End With

        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
    Friend Sub ClearData()
        '前回までのテキストデータをクリア
        dgvStatusBackup.RowCount = 0
    End Sub
    Friend Sub SetData(ByVal eLogMode As enmLogMode, ByVal dtDisp As Date, ByVal BackUpToFolder As String)
        Try
            _dtDisp = dtDisp
            Dim baT() As String
            Dim LogName As String
            Dim row As Integer
            Dim dispDate As String = dtDisp.ToString("yyyyMMdd")
            Dim today As String = Now.ToString("yyyyMMdd")
            LogName = ""
            Select Case eLogMode
                Case enmLogMode.Backup
                    ' The name is a prefix, the shown date as yyyyMMdd, then the status extension,
                    ' so each day and mode has its own file.
                    LogName = Path.Combine(_LogPath, AccessLog.AccessLog.LOG_BK + dispDate + AccessLog.AccessLog.EXT_STATUS)
                Case enmLogMode.Restore
                    LogName = Path.Combine(_LogPath, AccessLog.AccessLog.LOG_RT + dispDate + AccessLog.AccessLog.EXT_STATUS)
            End Select

            ' A missing file empties the grid instead of leaving the previous day's rows in place.
            If (File.Exists(LogName) = False) Then
                dgvStatusBackup.RowCount = 0
                Exit Sub        '今日のログがない
            End If

            'セクション名(Root)->キー名(Desktop, Document, Music, Picture・OE・Thunderbird)
            Dim s1 As String = ""
            ' row is the next free grid row. Skipped types leave no gaps.
            row = 0
            With dgvStatusBackup
                ' Rows are reserved for every type first, so the writes below, whose row never
                ' exceeds ix, stay in range.
                .RowCount = _Backup.Length        '行数充分にとる
                For ix As Integer = 0 To _Backup.Length - 1
                    If (_BackupIndex(ix) > _tSettings.Count) Then Exit For          '任意〶以降は登録された分表示
                    ' The section is the backup destination folder and the key is the type's entry
                    ' in _Backup; a blank value gives no row for that type.
                    s1 = ReadStringFromIni(LogName, BackUpToFolder, _Backup(ix), "")
                    If s1.Trim = "" Then Continue For
                    ' A value of "12,1" puts 12 in column 2, 1 in column 3 and "-----" in column
                    ' 1, because it has no third field.
                    baT = s1.Split(",")                             '成功, 失敗, 日付, 種別
                    If baT Is Nothing Then Continue For
                    .Item(0, row).Value = _Name(ix)        '名前
                    .Item(2, row).Value = baT(0)           '成功数
                    .Item(3, row).Value = baT(1)           '失敗数
                    .Item(5, row).Value = ix.ToString      '種別(数値)
                    If baT.Length > 2 Then
                        If dispDate = today AndAlso baT(2).Trim <> "" Then
                            .Item(1, row).Value = baT(2)       '次回日付(今日の時のみ表示)
                        Else
                            .Item(1, row).Value = "-----"     '次回日付(表示しない)
                        End If
                    Else
                        .Item(1, row).Value = "-----"          '次回日付(表示しない)
                    End If
                    row += 1
                Next
                ' Drops the reserved rows that were never filled.
                .RowCount = row
                .Height = .ColumnHeadersHeight + (.RowTemplate.Height * MAX_ROWS) + 3         '='.Location.Y' (=枠)
                ' Leaves no cell current, so no row shows as selected after filling.
                .CurrentCell = Nothing
            End With
        Catch ex As System.Exception
            Throw New ApplicationException(ex.Message + vbCrLf + Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

End Class
