' Shows the backup or restore access-log entries for one date in a list view. The entries are read
' on a background worker in batches and filtered to one backup folder. The caller sets the mode,
' date, log selection and folder through SetCondition before the form loads. Load builds the
' columns and arms a one-shot timer whose tick starts the worker. The worker reads the log in
' reverse, 500 records at a time, and DispLog filters each batch, passing every kept record to
' SetRowData on the UI thread through the shared _tLogBuffVar field.
Imports AccessLog.AccessLog
Imports System.ComponentModel
Imports System.Threading.Thread
Imports System.Windows.Forms.Application
Imports CommonVB.CommonFunc
Imports CommonVB.ListViewItemComparer

Public Class frmDispLog
    ''' <summary>
    ''' Number of records requested per ReadLogVarReverse call; the worker keeps looping until the
    ''' log is exhausted, so this only sets the batch size.
    ''' </summary>
    Private Const ONE_READ As Integer = 500

    Private _eMode As enmLogMode                       '処理モード（保存 or 復元）
    Private _dtDisp As Date                            '処理開始日時
    Private _Backup As String()                        'バックアップファイル格納配列
    Private _indexBackup As Integer                    'バックアップインデックス
    Private _PlusHeader As String                      'タイトル用
    ''' <summary>
    ''' Hand-off slot between the worker and SetRowData: a MethodInvoker takes no arguments, so
    ''' DispLog stores each record here just before a synchronous Invoke, and the next record is not
    ''' written until that row is built.
    ''' </summary>
    Private _tLogBuffVar As typLogRecordVar            'アクセスログより１行読込む
    Private _isDetail As Boolean = False               '詳細モードフラグ

    Private _BackupPath As String = ""
    Private _NickName As String = ""
    Private _Title As String = ""

    ''' <summary>
    ''' Shared by all columns; it starts at None, so the first header click sorts descending.
    ''' </summary>
    Private _ListViewSortOrder As SortOrder = SortOrder.None   'ソート順

    ''' <summary>
    ''' Must run before the form is shown: Load reads _PlusHeader for the title, and the worker
    ''' reads the other fields. BackupKind indexed by indexBackup picks the single log selection
    ''' passed to the reader.
    ''' </summary>
    Friend Sub SetCondition(eMode As enmLogMode,
                            dtDisp As Date,
                            BackupKind As String(),
                            indexBackup As Integer,
                            BackupPath As String,
                            Optional NickName As String = "",
                            Optional PlusHeader As String = "")

        _eMode = eMode
        _dtDisp = dtDisp
        _Backup = BackupKind
        _indexBackup = indexBackup
        _BackupPath = BackupPath
        _NickName = NickName
        _PlusHeader = PlusHeader

    End Sub

    Private Sub frmDispLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' _Title keeps the title without the mode suffix so the checkbox handler can reattach
            ' 概要 or 詳細.
            Me.Text = Me.Text + " [" & _PlusHeader & "]"
            _Title = Me.Text
            Me.Text = _Title & " 概要"

            ChangeColumns()

            bgwReadFile.WorkerSupportsCancellation = True

            ' The first read starts from the timer tick rather than here, so it begins only after
            ' Load has returned.
            tmrKick.Enabled = True

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0901]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmDispLog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The worker calls Invoke on UI controls, which blocks until the UI thread handles the
            ' call. Pumping messages with DoEvents here lets those calls complete, so the worker
            ' can reach its cancellation check and finish.
            If bgwReadFile.IsBusy Then
                bgwReadFile.CancelAsync()

                Do
                    System.Windows.Forms.Application.DoEvents()
                    Sleep(100)
                Loop Until Not bgwReadFile.IsBusy
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrKick_Tick(sender As Object, e As EventArgs) Handles tmrKick.Tick
        ' Disabled first so the tick runs only once.
        tmrKick.Enabled = False

        ' The list is cleared before every run because each read starts again from the newest
        ' record and only appends rows.
        ListViewLog.Items.Clear()

        bgwReadFile.RunWorkerAsync()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If Not bgwReadFile.IsBusy Then
            ListViewLog.Items.Clear()
            bgwReadFile.RunWorkerAsync()
        End If

    End Sub

    Private Sub chkBoxDetail_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoxDetail.CheckedChanged
        _isDetail = chkBoxDetail.Checked
        Select Case chkBoxDetail.Checked
            Case False
                chkBoxDetail.Text = "詳細モードへ切替"
                Me.Text = _Title & " 概要"
            Case True
                chkBoxDetail.Text = "概要モードへ切替"
                Me.Text = _Title & " 詳細"
        End Select

        ChangeColumns()

        ' While a read is running, the columns are still rebuilt but no reread starts; the
        ' checkbox is disabled during reads, so this normally reloads at once.
        If Not bgwReadFile.IsBusy Then
            ListViewLog.Items.Clear()

            bgwReadFile.RunWorkerAsync()
        End If

    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Example: the first click on column 1 sorts descending by date, and a following click on any
    ''' column sorts ascending. Column 1 is compared as a date and every other column with
    ''' GGFSNumeric.
    ''' </summary>
    Private Sub ListViewLog_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewLog.ColumnClick
        Try
            Select Case _ListViewSortOrder
                Case SortOrder.None
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Ascending
                    _ListViewSortOrder = SortOrder.Descending
                Case SortOrder.Descending
                    _ListViewSortOrder = SortOrder.Ascending
            End Select

            Dim enmSortItem As enmSortItem
            Select Case e.Column
                Case 1
                    enmSortItem = enmSortItem.FullDate
                Case Else
                    enmSortItem = enmSortItem.GGFSNumeric
            End Select
            ' Assigning the sorter sorts the items at once; clearing it right after keeps that
            ' order but stops the list from re-sorting as the worker appends rows.
            Me.ListViewLog.ListViewItemSorter = New CommonVB.ListViewItemComparer(e.Column, _ListViewSortOrder, enmSortItem)

            Me.ListViewLog.ListViewItemSorter = Nothing

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "AirBack エラー [M0902]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EnabledChkBox()
        chkBoxDetail.Enabled = True
    End Sub
    Private Sub DisabledChkBox()
        chkBoxDetail.Enabled = False
    End Sub

    Private Sub bgwReadFile_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwReadFile.DoWork
        Try
            ' Runs on the worker thread, so the checkbox is touched only through Invoke; it stays
            ' disabled until all batches are read.
            chkBoxDetail.Invoke(New MethodInvoker(AddressOf DisabledChkBox))

            Dim MaxCount As Long
            Dim StartCount As Long = 0
            ' StartCount is the position of the next batch and begins at 0. The value the reader
            ' leaves in MaxCount becomes the next start, and either a negative value or a False
            ' return ends the loop.
            Do
                If bgwReadFile.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If

                Dim tLogBuffVar As typLogRecordVar() = Nothing
                Dim eLogKind As enmLogKind
                ' Only the Backup and Restore modes map to a log kind; any other mode leaves
                ' eLogKind at its default.
                Select Case _eMode
                    Case enmLogMode.Backup
                        eLogKind = enmLogKind.BACKUP
                    Case enmLogMode.Restore
                        eLogKind = enmLogKind.RESTORE
                End Select

                If Not _AccessLog.ReadLogVarReverse(
                                                 eLogKind,
                                                 _dtDisp.ToString("yyyyMMdd"),
                                                 ONE_READ,
                                                 StartCount,
                                                 MaxCount,
                                                 tLogBuffVar,
                                                 _Backup(_indexBackup)) Then

                    Exit Do

                Else

                    ' A batch can come back empty or Nothing; then nothing is shown, but the loop
                    ' still advances.
                    If tLogBuffVar IsNot Nothing AndAlso tLogBuffVar.Length > 0 Then
                        DispLog(_isDetail, tLogBuffVar, _BackupPath, _NickName)
                    End If

                End If

                If MaxCount < 0 Then
                    Exit Do
                End If

                StartCount = MaxCount

            Loop

            chkBoxDetail.Invoke(New MethodInvoker(AddressOf EnabledChkBox))

        Catch ex As Exception
            ' Rethrown with this method's name appended; inside DoWork, the BackgroundWorker
            ' captures the exception instead of raising it on the UI thread.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Function DispLog(isDetail As Boolean,
                             tLogBuffVar As typLogRecordVar(),
                             BackupPath As String,
                             NickName As String) As Boolean
        Try
            ' Layout is suspended for the whole batch and resumed once at the end, so up to 500
            ' rows are added without a layout pass for each.
            ListViewLog.Invoke(New MethodInvoker(AddressOf SuspendListView))

            For i As Integer = 0 To tLogBuffVar.Length - 1
                If tLogBuffVar(i).DateEvent IsNot Nothing Then
                    ' Records without an event date or a destination folder are skipped.
                    If tLogBuffVar(i).BackupToFolder.Trim() = "" Then
                        Continue For
                    End If

                    ' A record is kept when its folder contains the selected backup path anywhere
                    ' as a substring, after both pass through AddFolderSlash, so records under
                    ' subfolders of that path also match.
                    If AddFolderSlash(tLogBuffVar(i).BackupToFolder).IndexOf(AddFolderSlash(_BackupPath)) >= 0 Then

                        ' In summary mode, backups show only failures and restores only successes;
                        ' detail mode shows all records. Example: a backup record with ErrorCode 0
                        ' is skipped in summary mode but listed in detail mode.
                        Select Case _eMode
                            Case enmLogMode.Backup
                                If Not isDetail AndAlso CInt(tLogBuffVar(i).ErrorCode) = 0 Then Continue For
                            Case enmLogMode.Restore
                                If Not isDetail AndAlso CInt(tLogBuffVar(i).ErrorCode) <> 0 Then Continue For
                        End Select

                        _tLogBuffVar = tLogBuffVar(i)
                        ListViewLog.Invoke(New MethodInvoker(AddressOf SetRowData))
                    End If

                End If
            Next i

            ListViewLog.Invoke(New MethodInvoker(AddressOf ResumeListView))

            Return True

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    Private Sub SuspendListView()
        ListViewLog.SuspendLayout()
    End Sub
    Private Sub ResumeListView()
        ListViewLog.ResumeLayout()
    End Sub

    Private Sub SetRowData()
        Try
            With (ListViewLog)
                Dim Row As Integer

                ' The count taken before Add is the index the new item receives.
                Row = .Items.Count

                ' The first cell is the message-level text, and its icon index is the level value;
                ' the sub-items then follow the column order ChangeColumns builds for the mode.
                .Items.Add(modCommon.ChgMsgLevelToString(_tLogBuffVar.MessageLevel, _tLogBuffVar.ErrorCode))
                .Items(Row).ImageIndex = CInt(_tLogBuffVar.MessageLevel)
                .Items(Row).SubItems.Add(_tLogBuffVar.DateEvent)
                Select Case _eMode
                    Case enmLogMode.Backup
                        .Items(Row).SubItems.Add(_tLogBuffVar.BackupFileName)
                        .Items(Row).SubItems.Add(_tLogBuffVar.SrcFileName)
                    Case enmLogMode.Restore
                        .Items(Row).SubItems.Add(_tLogBuffVar.SrcFileName)
                        .Items(Row).SubItems.Add(_tLogBuffVar.DstFileName)
                End Select
                ' An OS message is looked up only in detail mode and only for a nonzero runtime
                ' error code; otherwise an empty cell keeps the same sub-item count on every row.
                If _isDetail AndAlso CInt(_tLogBuffVar.RunTimeErrCode) <> 0 Then
                    .Items(Row).SubItems.Add(_AccessLog.GetCodeToMsgFromOS(_tLogBuffVar.RunTimeErrCode))
                Else
                    .Items(Row).SubItems.Add("")
                End If
                ' Tag records the row's insertion position as text, which stays with the item
                ' after sorting.
                .Items(Row).Tag = Row.ToString

            End With

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub ChangeColumns()
        ' Used as a Case label so the detail branch reads by name; it equals True.
        Const MODE_DETAIL = True
        Try
            ' Columns are removed from the end until none are left, then rebuilt for the current
            ' mode.
            While True
                If ListViewLog.Columns.Count = 0 Then Exit While
                ListViewLog.Columns.RemoveAt(ListViewLog.Columns.Count - 1)
            End While

            ListViewLog.Columns.Add("種類", 70, HorizontalAlignment.Left)
            ListViewLog.Columns.Add("日時", 160, HorizontalAlignment.Left)

            ' Every layout starts with the level and date columns. Both backup layouts add two
            ' 225-wide columns, summary restore adds one 450-wide column, and detail restore adds
            ' source, destination and detail columns of 216, 216 and 80.
            Select Case _isDetail
                Case False
                    Select Case _eMode
                        Case enmLogMode.Backup
                            ListViewLog.Columns.Add("内容", 225, HorizontalAlignment.Left)
                            ListViewLog.Columns.Add("対象ファイル", 225, HorizontalAlignment.Left)

                        Case enmLogMode.Restore
                            ListViewLog.Columns.Add("内容", 450, HorizontalAlignment.Left)

                    End Select
                Case MODE_DETAIL
                    Select Case _eMode
                        Case enmLogMode.Backup
                            ListViewLog.Columns.Add("内容", 225, HorizontalAlignment.Left)
                            ListViewLog.Columns.Add("対象ファイル", 225, HorizontalAlignment.Left)

                        Case enmLogMode.Restore
                            ListViewLog.Columns.Add("リストア元", 216, HorizontalAlignment.Left)
                            ListViewLog.Columns.Add("リストア先", 216, HorizontalAlignment.Left)
                            ListViewLog.Columns.Add("詳細", 80, HorizontalAlignment.Left)
                    End Select

            End Select

        Catch ex As Exception
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
