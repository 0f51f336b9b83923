' Lets the user choose which top-level folders and files of one backup setting's source folder are
' included, then reports the unticked ones to whoever handles SendRejectData. Loading disables the
' form and starts a one-shot timer, whose tick runs DispItems after the form has appeared.
' DispItems resolves the root folder from the setting's BackupKind, filters out system, rejected
' and recovery entries, and fills the list. It then unticks entries already named in the setting's
' RejectFolder and RejectFile lists. Apply collects the unticked items, adjusts the working copy's
' BackupObject, raises the event and closes.
Imports ReadWriteSettingFiles.ReadWriteSettingFiles
Public Class frmSelectFolderAndFile
    ''' <summary>
    ''' Carries the unticked folder paths, the unticked file paths, the working BackupObject list,
    ''' and whether every listed item was unticked.
    ''' </summary>
    Public Event SendRejectData(ByVal lstFolder As List(Of String), _
                                ByVal lstFile As List(Of String), ByVal lstBackup As List(Of String), ByVal IsRejectAll As Boolean)

    ''' <summary>
    ''' Both settings fields hold the values returned by CloneCopy in the constructor; btnApply
    ''' edits _tSetting.BackupObject and passes that list out through the event.
    ''' </summary>
    Private _tMain As typSettingMain            '全体の設定
    Private _tSetting As typSetting             'この設定において

    ''' <summary>
    ''' Starts at None, so the first header click sorts descending, and later clicks alternate
    ''' between the two directions.
    ''' </summary>
    Private _ListViewSortOrder As SortOrder = Windows.Forms.SortOrder.None

#Region " 外部公開の関数 "
    Public Sub New( _
                        ByVal tMain As typSettingMain, _
                        ByVal tSet As typSetting _
                   )

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _tMain = tMain.CloneCopy()
        _tSetting = tSet.CloneCopy()
    End Sub
#End Region

#Region " フォームイベント "

    Private Sub frmSelectFolderAndFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The form stays disabled with a wait cursor until tmrOneShot_Tick re-enables it in
            ' its Finally block.
            Me.Enabled = False
            Application.UseWaitCursor = True
            tmrOneShot.Enabled = True
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3101]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSelectFolderAndFile_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub ListViewExclude_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewExclude.ColumnClick
        Try
            ' Columns other than 0 and 1 keep this default sort item.
            Dim sortItem As CommonVB.ListViewItemComparer.enmSortItem = 5

            Select Case _ListViewSortOrder
                Case Windows.Forms.SortOrder.None
                    _ListViewSortOrder = Windows.Forms.SortOrder.Descending
                Case Windows.Forms.SortOrder.Ascending
                    _ListViewSortOrder = Windows.Forms.SortOrder.Descending
                Case Windows.Forms.SortOrder.Descending
                    _ListViewSortOrder = Windows.Forms.SortOrder.Ascending
            End Select

            Select Case e.Column
                Case 0
                    sortItem = CommonVB.ListViewItemComparer.enmSortItem.strText
                Case 1
                    sortItem = CommonVB.ListViewItemComparer.enmSortItem.Size
            End Select

            ' Assigning a comparer makes the ListView sort at once; clearing it straight after
            ' stops later item changes from being re-sorted automatically.
            ListViewExclude.ListViewItemSorter = New CommonVB.ListViewItemComparer(e.Column, _ListViewSortOrder, sortItem)
            ListViewExclude.ListViewItemSorter = Nothing
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3102]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllCheck.Click, btnAllCancel.Click
        Dim blnValue As Boolean
        Try
            ' Any other sender leaves blnValue False, which unticks every item.
            Select Case True
                Case (sender Is btnAllCheck)
                    blnValue = True
                Case (sender Is btnAllCancel)
                    blnValue = False
            End Select

            ' Every row is set to the same state, folders and files alike.
            For Each lvw As ListViewItem In ListViewExclude.Items
                lvw.Checked = blnValue
            Next
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3103]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Dim blnIsReject As Boolean
            Dim lstRejectFolder As List(Of String) = New List(Of String)
            Dim lstRejectFile As List(Of String) = New List(Of String)

            ' A Name of "0" marks a folder row and "1" a file row, matching DispItems; rows with
            ' any other Name are never collected.
            For Each lvw As ListViewItem In ListViewExclude.Items
                Select Case True
                    Case (lvw.Name = "0" And lvw.Checked = False)

                        lstRejectFolder.Add(lvw.Text)

                    Case (lvw.Name = "1" And lvw.Checked = False)

                        lstRejectFile.Add(lvw.Text)

                End Select
            Next

            ' Runs only when at least one row stays ticked. For 5 rows with 2 unticked, 2 ≠ 5, so
            ' BackupObject is rebuilt. If every row is unticked, or the list is empty (0 = 0),
            ' BackupObject is left untouched.
            If (lstRejectFolder.Count + lstRejectFile.Count) <> ListViewExclude.Items.Count Then
                ' For FolderAtc the list keeps its existing entries, because DispItems reads the
                ' root from its first item. Every other kind has its list cleared and, for the
                ' four special kinds, refilled with the current special-folder path.
                If _tSetting.BackupKind <> CommonVB.CommonFunc.enmBackupKind.FolderAtc Then
                    _tSetting.BackupObject.Clear()
                End If

                Select Case _tSetting.BackupKind
                    Case CommonVB.CommonFunc.enmBackupKind.Desktop
                        _tSetting.BackupObject.Add(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
                    Case CommonVB.CommonFunc.enmBackupKind.MyDocuments
                        _tSetting.BackupObject.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                    Case CommonVB.CommonFunc.enmBackupKind.MyMusic
                        _tSetting.BackupObject.Add(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic))
                    Case CommonVB.CommonFunc.enmBackupKind.MyPictures
                        _tSetting.BackupObject.Add(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))
                    Case Else
                End Select
            End If

            blnIsReject = (lstRejectFolder.Count + lstRejectFile.Count) = ListViewExclude.Items.Count

            ' The event is raised before Close, so handlers run while the form is still open. They
            ' receive the same BackupObject list instance held in _tSetting.
            RaiseEvent SendRejectData(lstRejectFolder, lstRejectFile, _tSetting.BackupObject, blnIsReject)

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "Air Back エラー [S3104]", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tmrOneShot_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneShot.Tick
        ' The timer is stopped first, so the listing runs exactly once.
        tmrOneShot.Enabled = False
        Try
            DispItems()
        Catch ex As Exception
            ' DispItems wraps its errors in an ApplicationException, so this handler reports
            ' failures from the whole listing.
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, ex.Message, "Air Back エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Application.UseWaitCursor = False
            Me.Enabled = True
        End Try
    End Sub
#End Region


#Region " pvt Function "
    Private Sub DispItems()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The list and icon images are cleared together so that old icons do not pile up
            ' across reloads.
            ListViewExclude.Items.Clear()
            ImageListForIcon.Images.Clear()

            Dim DirInfo As System.IO.DirectoryInfo = Nothing
            Dim strRootPath As String = ""
            Try
                'Backupする場所を決める
                Select Case _tSetting.BackupKind
                    Case CommonVB.CommonFunc.enmBackupKind.Desktop
                        strRootPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
                    Case CommonVB.CommonFunc.enmBackupKind.MyDocuments
                        strRootPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                    Case CommonVB.CommonFunc.enmBackupKind.MyMusic
                        strRootPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
                    Case CommonVB.CommonFunc.enmBackupKind.MyPictures
                        strRootPath = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
                    Case CommonVB.CommonFunc.enmBackupKind.FolderAtc
                        ' Item(0) throws when BackupObject is empty; the Catch below reports S3105
                        ' and leaves the list empty.
                        strRootPath = _tSetting.BackupObject.Item(0)
                    ' Unlisted kinds leave strRootPath empty, so the method returns with no rows.
                    Case Else

                End Select

            Catch ex As Exception
                Me.Cursor = Cursors.Default

                MessageBox.Show(Me, ex.Message, "Air Back エラー [S3105]", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Exit Sub
            End Try

            If strRootPath.Trim = "" Then
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' UNC paths are pinged before listing. Splitting "\\srv\share" on "\" gives "",
                ' "", "srv", "share", so element 2 is the server name.
                If strRootPath.Substring(0, 2) = "\\" Then
                    Dim strPath() As String = strRootPath.Split("\")
                    Dim ping As System.Net.NetworkInformation.Ping = New System.Net.NetworkInformation.Ping()
                    Try
                        Dim pingrep As System.Net.NetworkInformation.PingReply = ping.Send(strPath(2))
                        If pingrep.Status <> Net.NetworkInformation.IPStatus.Success Then
                            Me.Cursor = Windows.Forms.Cursors.Default
                            MessageBox.Show(Me, "ネットワーク接続ができませんでした。", "AirBack 注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Finally
                        ping.Dispose()
                    End Try
                End If
                ' DirInfo is only ever set here. The empty-path branch above returns first, so
                ' DirInfo is not Nothing at the Exists test.
                DirInfo = New System.IO.DirectoryInfo(CommonVB.CommonFunc.AddFolderSlash(strRootPath))

            End If
            If DirInfo.Exists = False Then
                Me.Cursor = Windows.Forms.Cursors.Default
                Exit Sub
            Else
                If DirInfo.GetDirectories.Length = 0 AndAlso DirInfo.GetFiles.Length = 0 Then
                    Me.Cursor = Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            End If


            Dim index As Integer = 0
            ' Passed unchanged to every AddItemToListView call. It is True except for Desktop
            ' settings whose BackupObject is empty.
            Dim IsExclude As Boolean = True
            Dim lstItemIcon As List(Of IntPtr) = New List(Of IntPtr)
            ' The array gets one slot per direct subfolder and file, for example 4 + 6 = 10. Every
            ' entry that is skipped, or that AddItemToListView declines, adds one to RejectCount.
            ' The array is then cut by that count, so 3 skips leave 7 slots.
            Dim lvwItem(DirInfo.GetDirectories.Length + _
                        DirInfo.GetFiles.Length - 1) As ListViewItem
            Dim RejectCount As Integer = 0

            If _tSetting.BackupKind = CommonVB.CommonFunc.enmBackupKind.Desktop Then
                IsExclude = _tSetting.BackupObject.Count <> 0
            End If

            'フォルダを一覧に追加する
            For Each FolderInfo As System.IO.DirectoryInfo In DirInfo.GetDirectories

                If (FolderInfo.Attributes And IO.FileAttributes.System) = IO.FileAttributes.System Then
                    RejectCount += 1
                ElseIf _tMain.RejectFolderName.IndexOf(FolderInfo.FullName.ToLower) >= 0 Then
                    RejectCount += 1
                ElseIf CommonVB.CommonFunc.SystemRecoveryFolder.IndexOf(FolderInfo.FullName.Replace(System.IO.Path.GetPathRoot(strRootPath), "")) >= 0 Then
                    RejectCount += 1
                Else
                    Select Case _tSetting.BackupKind
                        Case CommonVB.CommonFunc.enmBackupKind.MyDocuments '個人フォルダ配下にあるマイミュージックとマイピクチャは除外する
                            ' Under MyDocuments, the music and picture folders are skipped only
                            ' when they sit directly inside it with an identical path string.
                            If (FolderInfo.FullName = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic) = True) Or _
                              (FolderInfo.FullName = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) = True) Then
                                RejectCount += 1
                            Else
                                If CommonVB.CommonFunc.AddItemToListView(IsExclude, FolderInfo.FullName, FolderInfo.LastWriteTime, _
                                                    lvwItem, ImageListForIcon, lstItemIcon, index) = False Then
                                    RejectCount += 1
                                End If
                            End If
                        Case Else
                            If CommonVB.CommonFunc.AddItemToListView(IsExclude, FolderInfo.FullName, FolderInfo.LastWriteTime, _
                                                    lvwItem, ImageListForIcon, lstItemIcon, index) = False Then
                                RejectCount += 1
                            End If
                    End Select
                End If
            Next

            Dim FileNames() As String
            Dim IsExt As Boolean
            For Each FileInfo As System.IO.FileInfo In DirInfo.GetFiles

                FileNames = Nothing
                IsExt = False
                ' Each reject pattern is run as a Directory.GetFiles search on the root. A file is
                ' rejected if its name equals one of the results, ignoring case. The first hit
                ' stops both loops.
                For extIndex As Integer = 0 To _tMain.RejectExtName.Count - 1
                    FileNames = System.IO.Directory.GetFiles(DirInfo.FullName, _tMain.RejectExtName.Item(extIndex))
                    If FileNames Is Nothing Then Exit For

                    For index2 = 0 To FileNames.Length - 1
                        If System.IO.Path.GetFileName(FileNames(index2)).ToLower = FileInfo.Name.ToLower Then
                            RejectCount += 1
                            IsExt = True
                            Exit For
                        End If
                    Next

                    If IsExt = True Then Exit For
                Next

                If IsExt = False Then
                    ' A file with the System attribute is counted as rejected even though no
                    ' pattern matched it.
                    If (FileInfo.Attributes And IO.FileAttributes.System) <> IO.FileAttributes.System Then
                        If CommonVB.CommonFunc.AddItemToListView(IsExclude, FileInfo.FullName, FileInfo.LastWriteTime, _
                                               lvwItem, ImageListForIcon, lstItemIcon, index) = False Then
                            RejectCount += 1
                        End If
                    Else
                        RejectCount += 1
                    End If
                End If
            Next

            If RejectCount > 0 Then
                ' Array.Resize keeps the leading slots and drops the trailing ones by RejectCount.
                Array.Resize(lvwItem, lvwItem.Length - RejectCount)
            End If

            ListViewExclude.BeginUpdate()
            ListViewExclude.Items.Clear()
            ListViewExclude.Items.AddRange(lvwItem)
            ListViewExclude.EndUpdate()


            'フォルダ除外項目があるなら
            For Each FolderInfo As String In _tSetting.RejectFolder
                ' The index variable that served as the fill counter is reused here as a plain
                ' loop counter. Only the first row with matching text and kind is unticked for
                ' each saved entry, and the match is exact and case-sensitive.
                For index = 0 To ListViewExclude.Items.Count - 1
                    If ListViewExclude.Items(index).Name = "0" Then
                        If ListViewExclude.Items(index).Text = FolderInfo Then
                            ListViewExclude.Items(index).Checked = False
                            Exit For
                        End If
                    End If
                Next
            Next
            'ファイル除外項目があるなら
            For Each FileInfo As String In _tSetting.RejectFile
                For index = 0 To ListViewExclude.Items.Count - 1
                    If ListViewExclude.Items(index).Name = "1" Then
                        If ListViewExclude.Items(index).Text = FileInfo Then
                            ListViewExclude.Items(index).Checked = False
                            Exit For
                        End If
                    End If

                Next
            Next
            lvwItem = Nothing

            Me.Cursor = Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' The method name is appended to the message, and the exception is handed to
            ' tmrOneShot_Tick, which shows it.
            Throw New ApplicationException(ex.Message & vbCrLf & System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

End Class
